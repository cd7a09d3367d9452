''' <summary>
''' Checks editing of the loaded drawing through the first line's end points. Scaling and mirroring
''' both work about the drawing's middle. A line added after the last one was deleted is not removed
''' along with it.
''' </summary>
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
                        ' The middle of 0 0 20 10 is 10, 5. Scaling by 2 gives 10 - 2 × 10 = -10,
                        ' 5 - 2 × 5 = -5, and likewise 30, 15.
                        Assert.Equal("-10 -5 30 15", linie())
                        h.mnu_zeichnung_spiegeln_h.PerformClick()
                        ' Mirroring about y 5 swaps the two ends' y values, -5 and 15.
                        Assert.Equal("-10 15 30 -5", linie())
                        h.mnu_zeichnung_spiegeln_v.PerformClick()
                        Assert.Equal("30 15 -10 -5", linie())
                        Assert.Equal(2, gezeigt.Count)
                        ' Put back to 1 so later tests start from that factor.
                        hauptklasse.standardskalierung = 1
                    End Sub)
    End Sub

    <Fact>
    Public Sub geloeschte_letzte_linie_nimmt_keine_neue_mit()
        Dim p = datei("drei.dxf", dxf_linien({0, 0, 10, 0}, {10, 0, 10, 10}, {10, 10, 0, 10}))
        im_programm(Sub()
                        Dim d = hauptklasse.dxf
                        haupt().open_file(p)
                        ' The last line is marked as split marks a line it has cut.
                        d.deleted(2) = True
                        ' The first delete leaves 2 lines. After addline there are 3, and the
                        ' second delete must keep the new one in the freed slot.
                        d.delete_selected()
                        d.addline(convert2linie(convert2point(0, 10), convert2point(0, 0)), True)
                        d.delete_selected()
                        Assert.Equal(3, d.linienzeiger)
                    End Sub)
    End Sub
End Class
