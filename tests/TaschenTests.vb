''' <summary>
''' Checks pocket clearing, corner clean-out, tabs and entry points through the generated NC
''' program. loch draws an outer square of 100 with an inner square from 40 to 60, makes the hole
''' from the outer line, selects its path and sets depth 2. The 6 mm default tool puts each path 3
''' from its line, so clicks at 3 from an edge land on a path. Each test builds contours with
''' kontur_machen, selects them with wähle, and reads the result with nc, schritte and block. A test
''' that changes the tool list reloads keine.wzl in Finally.
''' </summary>
Public Class TaschenTests
    ''' <summary>A square hole 0 to 100, selected, cut 2 deep.</summary>
    Private Sub loch()
        zeichnung({0, 0, 100, 100}, {40, 40, 60, 60})
        kontur_machen(haupt().btn_loch, 50, 0)
        wähle(50, 3)
        haupt().edt_tiefe.Text = "2"
    End Sub

    <Fact>
    Public Sub tasche_wird_um_die_insel_geraeumt()
        im_programm(Sub()
                        Dim h = haupt()
                        loch()
                        kontur_machen(h.btn_teil, 50, 40)
                        wähle(50, 3)
                        h.btn_räumen.PerformClick()
                        h.btn_räuminsel.PerformClick()
                        ' 50, 37 lies one tool radius below the island's lower edge at y 40, on
                        ' the island's path, and picks that contour as the island.
                        klick(50, 37)
                        h.edt_tiefe.Text = "2"
                        Dim z = nc()
                        Assert.Empty(gezeigt)
                        Assert.Contains("(Raeumen)", z)
                        Dim s = schritte(z)
                        ' A cutting move between x 5 and 35 clears the ring between the outer wall
                        ' and the island at x 40.
                        Assert.True(s.Exists(Function(p) Not p.eilgang And p.x > 5 And p.x < 35))
                        ' No cut crosses the island's middle line.
                        For x = 42 To 58
                            Assert.False(geschnitten(s, x, 50))
                        Next
                    End Sub)
    End Sub

    <Fact>
    Public Sub rampe_raeumt_nur_die_neu_berechneten_punkte()
        im_programm(Sub()
                        Try
                            loch()
                            haupt().btn_räumen.PerformClick()
                            ' Ramped entry with a 2 mm tool first yields a program with many
                            ' clearing points. The 8 mm run after it must not reuse any of them.
                            werkzeugliste(0).senkrechteintauchen = False
                            werkzeugliste(0).durchmesser = 2
                            nc()
                            ' The larger tool gives fewer clearing points than the last program.
                            werkzeugliste(0).durchmesser = 8
                            arbeitsmodusstarten(1)
                            Dim s = block(nc(), "(Raeumen)")
                            Dim k = hauptklasse.fräsobjekte.konturen(0)
                            Dim punkte = k.räumpunkte.Take(k.räumpunktzeiger)
                            ' Every step in the clearing block must match one of the first
                            ' räumpunktzeiger points computed for the 8 mm tool.
                            Assert.All(s, Sub(p) Assert.Contains(punkte, Function(r) bei(p, r.x, r.y)))
                        Finally
                            werkzeugliste_öffnen(Path.Combine(datenordner, "keine.wzl"), False)
                        End Try
                    End Sub)
    End Sub

    <Fact>
    Public Sub ecke_wird_freigefraest()
        im_programm(Sub()
                        loch()
                        haupt().btn_eckenfreifräsen.PerformClick()
                        klick(1, 1)
                        ' One tool radius from the corner, on the way to the path's corner at 3, 3.
                        Assert.True(schritte(nc()).Exists(Function(p) bei(p, 2.121, 2.121)))
                    End Sub)
    End Sub

    <Fact>
    Public Sub automatisch_anbinden_verteilt_die_stege()
        im_programm(Sub()
                        Dim h = haupt()
                        zeichnung({0, 0, 100, 50})
                        kontur_machen(h.btn_teil, 50, 0)
                        ' -3 lies one radius outside the bottom edge, on the part's path. That
                        ' path is the rectangle grown by 3 on each side, 2 × (106 + 56) = 324
                        ' long.
                        wähle(50, -3)
                        h.edt_tiefe.Text = "2"
                        bei_dialog(Sub(f)
                                       Dim d = CType(f, dialog_anbinden)
                                       d.edt_zusatzlänge_teil.Text = "100"
                                       d.btn_OK.PerformClick()
                                   End Sub)
                        h.mnu_anbinden.PerformClick()
                        ' A path of 324 gets 3 tabs, so the tool plunges three times.
                        Assert.Equal(3, Array.FindAll(nc(), Function(l) l.StartsWith("G01 Z-2.000")).Length)
                    End Sub)
    End Sub

    <Fact>
    Public Sub start_und_anfahrpunkt_bestimmen_den_einstieg()
        im_programm(Sub()
                        Dim h = haupt()
                        zeichnung({0, 0, 40, 30}, {100, 0, 140, 30})
                        kontur_machen(h.btn_teil, 20, 0)
                        kontur_machen(h.btn_teil, 120, 0)
                        wähle(20, -3)
                        h.btn_Startpunkt.PerformClick()
                        ' The start point 30, -3 is on Part 1's path, and the check below expects
                        ' Part 1's block to begin there.
                        klick(30, -3)
                        wähle(120, -3)
                        h.btn_anfahrpunkt.PerformClick()
                        klick(130, -3)
                        ' The first click picks the path point, the second the approach point away
                        ' from the part.
                        klick(130, -15)
                        antworte("2")
                        Dim z = nc()
                        Assert.True(bei(block(z, "(Part 1)")(0), 30, -3))
                        Dim b = block(z, "(Part 2)")
                        ' The approach point lies where the click's pixel lies.
                        Dim a = screen2y(y2screen(-15))
                        Assert.True(bei(b(0), 130, a))
                        ' Leaving the approach point, the tool reaches the path at 130, -3. Its
                        ' last visit to the approach point comes after the last visit to the path
                        ' point, so it also leaves the part that way.
                        Assert.True(bei(b.Find(Function(p) Not bei(p, 130, a)), 130, -3))
                        Assert.True(b.FindLastIndex(Function(p) bei(p, 130, a)) > b.FindLastIndex(Function(p) bei(p, 130, -3)))
                    End Sub)
    End Sub
End Class
