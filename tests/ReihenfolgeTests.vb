''' <summary>
''' Draws three 40 by 30 rectangles side by side, turns each into a part, and in order mode clicks
''' the third, then the first, just below their bottom edge. Checks the resulting order, the crimson
''' labels and the order of the parts in the NC code.
''' </summary>
Public Class ReihenfolgeTests
    <Fact>
    Public Sub reihenfolge_wird_gezeigt_und_per_klick_neu_gesetzt()
        im_programm(Sub()
                        Dim h = haupt()
                        zeichnung({0, 0, 40, 30}, {100, 0, 140, 30}, {200, 0, 240, 30})
                        For Each x In {20, 120, 220}
                            kontur_machen(h.btn_teil, x, 0)
                        Next
                        h.mnu_fräsreihenfolge.PerformClick()
                        klick(220, -3)
                        klick(20, -3)
                        h.mnu_fräsreihenfolgeanzeigen.PerformClick()
                        ' Showing the order asks no depth and cuts "Auto" 1 deep.
                        Assert.Empty(gezeigt)
                        Assert.Contains("Z-1.000", File.ReadAllText(Path.Combine(datenordner, "Ixrefen", "temp.nc")))
                        Dim k = hauptklasse.fräsobjekte.konturen
                        ' The clicked third contour gets 1 and the clicked first gets 2. The
                        ' unclicked middle one follows with 3, giving {2, 3, 1}.
                        Assert.Equal({2, 3, 1}, {k(0).tatsächlichereihenfolge, k(1).tatsächlichereihenfolge, k(2).tatsächlichereihenfolge})
                        ' The labels are painted in crimson at each contour's start.
                        Dim b = malen()
                        For i = 0 To 2
                            Dim p = k(i).offsetpunkte(0)
                            Assert.True(pixel(b, p.x, p.y - 15 / zoom, p.x + 40 / zoom, p.y, Function(c) c.R > 150 And c.G < 100) > 0)
                        Next
                        antworte("2")
                        Dim z = nc()
                        Dim n = {Array.IndexOf(z, "(Part 3)"), Array.IndexOf(z, "(Part 1)"), Array.IndexOf(z, "(Part 2)")}
                        Assert.True(0 < n(0) And n(0) < n(1) And n(1) < n(2))
                    End Sub)
    End Sub
End Class
