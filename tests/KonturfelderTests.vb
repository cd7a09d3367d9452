''' <summary>
''' Each test builds a drawing of rectangles, makes part contours by clicking their lower edges and
''' edits the fields of a selected contour. It then writes the program through the preview with nc()
''' and checks it. The name, order and depth fields are checked against the comment blocks and cut
''' depths. A depth typed without a leading zero is checked as well. The tab length is checked
''' against the uncut gap in the tool path.
''' </summary>
Public Class KonturfelderTests
    <Fact>
    Public Sub name_tiefen_und_reihenfolge_erreichen_das_programm()
        im_programm(Sub()
                        Dim h = haupt()
                        ' Contours made at x 20, 120 and 220 are "Part 1", "Part 2" and "Part 3"
                        ' until renamed; the tool path lies 3 outside, so selecting clicks at y
                        ' -3.
                        zeichnung({0, 0, 40, 30}, {100, 0, 140, 30}, {200, 0, 240, 30})
                        For Each x In {20, 120, 220}
                            kontur_machen(h.btn_teil, x, 0)
                        Next
                        wähle(20, -3)
                        h.edt_konturname.Text = "Links"
                        h.edt_tiefe.Text = "5"
                        h.edt_starttiefe.Text = "1"
                        h.edt_reihenfolge.Text = "2"
                        wähle(120, -3)
                        ' The middle contour gets order 1 and the renamed left one order 2, so
                        ' Part 2 must come first, then Links, then Part 3.
                        h.edt_reihenfolge.Text = "1"
                        ' The answer 3 is given to the depth question for the two contours left
                        ' without a typed depth.
                        antworte("3")
                        Dim z = nc()
                        ' "Auto" depth is asked once for both contours that carry it.
                        Assert.Equal(1, gezeigt.Count)
                        Dim links = Array.IndexOf(z, "(Links)"), mitte = Array.IndexOf(z, "(Part 2)")
                        Assert.True(mitte < links And links < Array.IndexOf(z, "(Part 3)"))
                        ' With start depth 1 and depth 5 the left contour cuts at 3 and then 5;
                        ' the others cut at 2 and 3 down to the answered depth 3.
                        Assert.Equal("3 5", tiefen(block(z, "(Links)")))
                        Assert.Equal("2 3", tiefen(block(z, "(Part 2)")))
                        Assert.Equal("2 3", tiefen(block(z, "(Part 3)")))
                    End Sub)
    End Sub

    <Fact>
    Public Sub tiefe_ohne_ziffer_vor_dem_komma()
        im_programm(Sub()
                        zeichnung({0, 0, 40, 30})
                        kontur_machen(haupt().btn_teil, 20, 0)
                        wähle(20, -3)
                        haupt().edt_tiefe.Text = ".5"
                        ' ".5" must be read as 0.5 and written with three decimals and a minus
                        ' sign.
                        Assert.Contains(nc(), Function(l) l.StartsWith("G01 Z-0.500"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub anbindungslaenge_bestimmt_die_luecke()
        im_programm(Sub()
                        Dim h = haupt()
                        zeichnung({0, 0, 100, 50})
                        kontur_machen(h.btn_teil, 50, 0)
                        wähle(50, -3)
                        h.edt_tiefe.Text = "2"
                        ' A tab set by click in the middle of the lower side.
                        h.btn_anbinden.PerformClick()
                        klick(50, -3)
                        h.edt_unterbrechungslänge.Text = "4"
                        Dim s = schritte(nc())
                        ' The gap is the tab length plus the tool diameter 6.
                        Assert.True(s.Exists(Function(p) bei(p, 45, -3)))
                        Assert.True(s.Exists(Function(p) bei(p, 55, -3)))
                        Assert.False(geschnitten(s, 50, -3))
                        Assert.True(geschnitten(s, 60, -3))
                    End Sub)
    End Sub
End Class
