Public Class ZeichnungBearbeitenTests
    Private Function linie() As String
        Dim l = hauptklasse.dxf.linien(0)
        Return String.Join(" ", {l.p1.x, l.p1.y, l.p2.x, l.p2.y}.Select(Function(v) Math.Round(v, 3)))
    End Function

    <Fact>
    Public Sub zeichnung_skalieren_und_spiegeln_um_die_mitte()
        Dim p = datei("l.dxf", dxf_linien({0, 0, 20, 10}))
        im_programm(Sub()
                        Dim h = haupt()
                        h.open_file(p)
                        h.mnu_zeichnungskalieren.PerformClick()
                        Assert.Equal("0 0 20 10", linie())
                        antworte("2")
                        h.mnu_zeichnungskalieren.PerformClick()
                        Assert.Equal("-10 -5 30 15", linie())
                        h.mnu_zeichnung_spiegeln_h.PerformClick()
                        Assert.Equal("-10 15 30 -5", linie())
                        h.mnu_zeichnung_spiegeln_v.PerformClick()
                        Assert.Equal("30 15 -10 -5", linie())
                        Assert.Equal(2, gezeigt.Count)
                        hauptklasse.standardskalierung = 1
                    End Sub)
    End Sub
End Class
