Public Class StartTests
    <Fact>
    Public Sub start_laedt_sprache_werkzeuge_einstellungen_und_schrift()
        im_programm(Sub()
                        Dim h = haupt()
                        Assert.True(h.initialisiert)
                        Assert.Equal(Path.Combine(datenordner, "Ixrefen"), h.datenverzeichnis.Replace("\", "/"))
                        Assert.True(Directory.Exists(Path.Combine(datenordner, "Ixrefen")))
                        Assert.True(h.lst_voreinstellungen.Items.Count = 10)
                        Assert.True(h.schrift.buchstaben(Asc("A")).zeichenbreite > 0)
                    End Sub)
    End Sub

    <Fact>
    Public Sub dxf_oeffnen_importiert_die_linien()
        Dim p = datei("platte.dxf", dxf_linien({0, 0, 100, 0}, {100, 0, 100, 50}, {100, 50, 0, 50}, {0, 50, 0, 0}))
        im_programm(Sub()
                        Dim h = haupt()
                        h.open_file(p)
                        Assert.Equal(4, h.dxf.linienzeiger)
                        Assert.EndsWith("platte", h.projektname)
                    End Sub)
    End Sub
End Class
