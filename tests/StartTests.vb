''' <summary>
''' Checks the program's start-up and file opening. After start it expects the preview dialog's
''' language, the data folder, a nonempty tool list, ten presets and a font that has the letter A.
''' It also checks that the first-start dialog, closed without input, keeps the controller setting.
''' A DXF file is imported and names the project. Opening a file with an unknown extension shows one
''' notice and keeps the drawing already loaded, which persists across separate im_programm calls.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub start_laedt_sprache_werkzeuge_einstellungen_und_schrift()
        im_programm(Sub()
                        Dim h = haupt()
                        Assert.True(h.initialisiert)
                        Assert.Equal("Preview", Global.Ixrefen.My.MyProject.Forms.dialog_preview.Text)
                        ' Backslashes in the stored folder are turned into slashes before it is
                        ' compared with the combined expected path.
                        Assert.Equal(Path.Combine(datenordner, "Ixrefen"), hauptklasse.datenverzeichnis.Replace("\", "/"))
                        Assert.True(Directory.Exists(Path.Combine(datenordner, "Ixrefen")))
                        Assert.True(werkzeuglistenzeiger > 0)
                        Assert.Equal(10, h.lst_voreinstellungen.Items.Count)
                        Assert.True(h.schrift.buchstaben(Asc("A")).linienzeiger > 0)
                    End Sub)
    End Sub

    <Fact>
    Public Sub erstdialog_ohne_eingabe_laesst_die_steuerung()
        im_programm(Sub()
                        hauptklasse.steuerung = "Testfraese"
                        hauptklasse.grundkonfigurationabgefragt = False
                        haupt().check_erstaufruf()
                        Assert.Single(gezeigt)
                        Assert.Equal("Testfraese", hauptklasse.steuerung)
                    End Sub)
    End Sub

    <Fact>
    Public Sub dxf_oeffnen_importiert_die_linien()
        Dim p = datei("platte.dxf", dxf_linien({0, 0, 100, 0}, {100, 0, 100, 50}, {100, 50, 0, 50}, {0, 50, 0, 0}))
        im_programm(Sub()
                        Dim h = haupt()
                        h.open_file(p)
                        Assert.Equal(4, hauptklasse.dxf.linienzeiger)
                        Assert.EndsWith("platte", hauptklasse.projektname)
                    End Sub)
    End Sub

    <Fact>
    Public Sub unbekannte_endung_meldet_und_laesst_die_zeichnung()
        Dim p = datei("platte.dxf", dxf_linien({0, 0, 10, 0}, {10, 0, 10, 10}))
        Dim q = datei("bild.abc", "nix")
        im_programm(Sub() haupt().open_file(p))
        ' The failed open runs in its own im_programm call, and the line count is checked in a
        ' third, so the earlier drawing must survive between them.
        im_programm(Sub() haupt().open_file(q))
        Assert.Equal(1, gezeigt.Count)
        ' The notice holds language string 4.
        Assert.Contains(languagestring(4), gezeigt(0))
        im_programm(Sub() Assert.Equal(2, hauptklasse.dxf.linienzeiger))
    End Sub
End Class
