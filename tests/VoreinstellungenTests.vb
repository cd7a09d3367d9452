''' <summary>
''' Checks that choosing a preset fills the NC fields and that the written program follows the
''' preset. The current NC settings are saved to a memory stream first. A second tool, number 7, is
''' added and given to contour 1, then presets 0 and 1 each write a program. Both programs have the
''' same length, and the line where preset 0 changes tools with "T7 M6" holds a pause with the tool
''' name in preset 1. Finally restores the tool count and the saved settings.
''' </summary>
Public Class VoreinstellungenTests
    <Fact>
    Public Sub voreinstellung_fuellt_felder_und_das_nc_programm_folgt_ihr()
        Dim p = datei("zwei.dxf", dxf_linien({0, 10, 40, 10}, {40, 10, 40, 50}, {40, 50, 0, 50}, {0, 50, 0, 10}, {60, 0, 90, 0}, {90, 0, 90, 30}, {90, 30, 60, 30}, {60, 30, 60, 0}))
        Dim ordner = Path.GetDirectoryName(p)
        Dim vorher As New MemoryStream()
        im_programm(Sub()
                        Dim h = haupt()
                        h.save_nc_settings(New BinaryWriter(vorher))
                        h.open_file(p)
                        h.btn_zauberstab.PerformClick()
                        ' The new tool takes the next free slot, and the count then grows to
                        ' include it.
                        werkzeugliste(werkzeuglistenzeiger) = New werkzeugstruktur With {.name = "Zweiter", .nummer = 7, .durchmesser = 3, .zustellung = 2, .lvorschub = 100, .zvorschub = 50}
                        werkzeuglistenzeiger += 1
                        hauptklasse.fräsobjekte.konturen(1).werkzeug = "Zweiter"
                    End Sub)
        Try
            For Each k In {0, 1}
                Dim v = k
                im_programm(Sub()
                                Dim h = haupt()
                                h.lst_voreinstellungen.SelectedIndex = v
                                Assert.Equal("tap", h.edt_dateiendung.Text)
                                antworte("3")
                                programmieren(Path.Combine(ordner, "prog" & v & ".tap"))
                            End Sub)
            Next
            Dim mit = File.ReadAllLines(Path.Combine(ordner, "prog0.tap"))
            Dim ohne = File.ReadAllLines(Path.Combine(ordner, "prog1.tap"))
            Assert.Equal("G21 G90 M03", String.Join(" ", mit, 0, 3))
            Assert.Equal("M05 M30", String.Join(" ", ohne, ohne.Length - 2, 2))
            Assert.Equal(mit.Length, ohne.Length)
            Dim i = Array.IndexOf(mit, "T7 M6")
            Assert.True(i > 0)
            Assert.Equal("M00 (Zweiter)", ohne(i))
            ' Preset 1 stops the spindle before the pause and starts it again after it.
            Assert.Equal({"M05", "M03"}, {ohne(i - 1), ohne(i + 1)})
        Finally
            im_programm(Sub()
                            werkzeuglistenzeiger -= 1
                            vorher.Position = 0
                            haupt().load_nc_settings(New BinaryReader(vorher))
                        End Sub)
        End Try
    End Sub
End Class
