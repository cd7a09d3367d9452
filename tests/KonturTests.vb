' Contours made by clicking in the view, the magic wand, drill points and the origin.

''' <summary>Mouse, keys and the NC program as the running program gets them.</summary>
Public Module Bedienung
    Public Sub enter_druecken()
        ' The main window's KeyDown handler is called directly, with the view as sender, as if
        ' Enter were pressed over the view.
        haupt().mainwindow_KeyDown(haupt().Anzeige, New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>
    ''' Writes the NC program as the NC menu does once its file dialog gave a name, and returns its
    ''' moves: x, y, z after each move line and 1 for a feed move, 0 for a rapid one.
    ''' </summary>
    Public Function nc_bahn() As List(Of Single())
        ' A new name per call keeps earlier NC files from being read.
        Dim p = Path.Combine(datenordner, Guid.NewGuid().ToString("N") & ".nc")
        arbeitsmodusstarten(hauptklasse.am_vorschau)
        programmieren(p)
        ' G-code coordinates are modal, so pos carries each axis forward until a line sets it
        ' again. An axis not yet given stays NaN, and the fourth slot holds the feed flag.
        Dim pos() As Single = {Single.NaN, Single.NaN, Single.NaN, 0}
        Dim bahn As New List(Of Single())
        For Each zeile In File.ReadAllLines(p)
            ' Lines that do not start with "G0" carry no moves for this list and are skipped.
            If Not zeile.StartsWith("G0") Then Continue For
            ' Each match is an axis letter and a signed number. For example, "X60.000 Y-20.000"
            ' sets X to 60 and Y to -20. The invariant culture reads the decimal point whatever
            ' the machine's culture is.
            For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(zeile, "([XYZ])(-?[0-9.]+)")
                ' IndexOf maps X, Y and Z to slots 0, 1 and 2.
                pos("XYZ".IndexOf(m.Groups(1).Value)) = Single.Parse(m.Groups(2).Value, Globalization.CultureInfo.InvariantCulture)
            Next
            ' A line is a feed move when it starts with the text of the move command field; any
            ' other G0 line counts as rapid.
            pos(3) = If(zeile.StartsWith(haupt().edt_bewegungsbefehl.Text), 1, 0)
            ' Clone gives each entry its own array; without it, every entry would share pos and
            ' show only the last values.
            bahn.Add(pos.Clone())
        Next
        Return bahn
    End Function

    Public Function kontur(ByVal i As Integer) As class_konturen
        Return hauptklasse.fräsobjekte.konturen(i)
    End Function

    ''' <summary>The original points of a contour as "x;y" text, rounded to 0.01.</summary>
    Public Function punkte(ByVal k As class_konturen) As String
        Dim s As New List(Of String)
        For i = 0 To k.originalpunktzeiger - 1
            ' The format rounds to at most two decimals and drops trailing zeros, so 12.345
            ' becomes "12.35" and 50 becomes "50". Only the first originalpunktzeiger points are
            ' used.
            s.Add(String.Format(Globalization.CultureInfo.InvariantCulture, "{0:0.##};{1:0.##}", k.originalpunkte(i).x, k.originalpunkte(i).y))
        Next
        Return String.Join(" ", s)
    End Function

    Public Function radius(ByVal k As class_konturen) As Single
        Return werkzeuginfo(k.werkzeug).durchmesser / 2
    End Function
End Module

Public Class KonturTests
    ''' <summary>
    ''' A 100 by 50 plate with a 20 by 10 hole from (40,20) to (60,30).
    ''' </summary>
    Private Shared ReadOnly rechteck_mit_loch As String = dxf_linien({0, 0, 100, 0}, {100, 0, 100, 50}, {100, 50, 0, 50}, {0, 50, 0, 0}, {40, 20, 60, 20}, {60, 20, 60, 30}, {60, 30, 40, 30}, {40, 30, 40, 20})

    <Fact>
    Public Sub automatik_macht_teile_und_loecher()
        Dim p = datei("platte.dxf", rechteck_mit_loch)
        im_programm(Sub()
                        haupt().open_file(p)
                        haupt().btn_zauberstab.PerformClick()
                        Assert.Equal(2, hauptklasse.fräsobjekte.konturenzeiger)
                        Dim teil = kontur(0), loch = kontur(1)
                        ' The magic wand's contour order is not fixed, so the two are swapped when
                        ' the first one is the hole (typ 2).
                        If teil.typ = 2 Then teil = kontur(1) : loch = kontur(0)
                        Assert.Equal({1, 2}, {teil.typ, loch.typ})
                        Dim r = radius(teil)
                        Dim a = teil.get_kontur_bereich(), b = loch.get_kontur_bereich()
                        ' The part's bounds lie r outside the drawing and the hole's lie r inside
                        ' it. With r 3, for example, they are (-3,-3)-(103,53) and
                        ' (43,23)-(57,27).
                        Assert.Equal({-r, -r, 100 + r, 50 + r}, {a.p1.x, a.p1.y, a.p2.x, a.p2.y})
                        Assert.Equal({40 + r, 20 + r, 60 - r, 30 - r}, {b.p1.x, b.p1.y, b.p2.x, b.p2.y})
                        ' A hole runs the other way round than the part.
                        Assert.NotEqual(hauptklasse.fräsobjekte.konturfräsrichtung(teil.originalpunkte, teil.originalpunktzeiger),
                                        hauptklasse.fräsobjekte.konturfräsrichtung(loch.originalpunkte, loch.originalpunktzeiger))
                    End Sub)
    End Sub

    <Fact>
    Public Sub automatik_macht_teile_auf_gemeinsamer_grundlinie()
        ' Two 40 by 30 rectangles stand 10 apart on the line y 0; both must come out as parts (typ
        ' 1).
        Dim p = datei("nebeneinander.dxf", dxf_linien({0, 0, 40, 0}, {40, 0, 40, 30}, {40, 30, 0, 30}, {0, 30, 0, 0},
                                                      {50, 0, 90, 0}, {90, 0, 90, 30}, {90, 30, 50, 30}, {50, 30, 50, 0}))
        im_programm(Sub()
                        haupt().open_file(p)
                        haupt().btn_zauberstab.PerformClick()
                        Assert.Equal(2, hauptklasse.fräsobjekte.konturenzeiger)
                        Assert.Equal({1, 1}, {kontur(0).typ, kontur(1).typ})
                    End Sub)
    End Sub

    <Fact>
    Public Sub teil_loch_und_gravur_automatisch_per_klick()
        ' Two squares and an open L-shaped line from (0,60) over (50,60) to (50,80).
        Dim p = datei("teile.dxf", dxf_linien({0, 0, 40, 0}, {40, 0, 40, 40}, {40, 40, 0, 40}, {0, 40, 0, 0},
                                               {60, 0, 100, 0}, {100, 0, 100, 40}, {100, 40, 60, 40}, {60, 40, 60, 0},
                                               {0, 60, 50, 60}, {50, 60, 50, 80}))
        im_programm(Sub()
                        Dim h = haupt()
                        h.open_file(p)
                        h.btn_teil.PerformClick()
                        klick(20, 1)
                        h.btn_loch.PerformClick()
                        klick(80, 1)
                        h.btn_gravur.PerformClick()
                        h.btn_ohne.PerformClick()
                        klick(20, 61)
                        ' An open engraving waits for Enter.
                        Assert.Equal(2, hauptklasse.fräsobjekte.konturenzeiger)
                        enter_druecken()
                        Assert.Equal(3, hauptklasse.fräsobjekte.konturenzeiger)
                        Dim r = radius(kontur(0))
                        Assert.Equal({1, 2, 3}, {kontur(0).typ, kontur(1).typ, kontur(2).typ})
                        ' The part's bounds start r left of x 0, while the hole's start r right of
                        ' x 60.
                        Assert.Equal(-r, kontur(0).get_kontur_bereich().p1.x)
                        Assert.Equal(60 + r, kontur(1).get_kontur_bereich().p1.x)
                        ' The engraving keeps the drawing's points without offset.
                        Assert.Equal("0;60 50;60 50;80", punkte(kontur(2)))
                    End Sub)
        ' No message may have been shown during the whole run.
        Assert.Empty(gezeigt)
    End Sub

    <Fact>
    Public Sub gravur_versatz_links_ohne_rechts()
        Dim p = datei("linie.dxf", dxf_linien({0, 0, 100, 0}))
        im_programm(Sub()
                        Dim h = haupt()
                        h.open_file(p)
                        ' Each case pairs an offset button with the expected sign of the offset:
                        ' left +r, right -r, none 0.
                        For Each fall In {Tuple.Create(h.btn_links, 1), Tuple.Create(h.btn_rechts, -1), Tuple.Create(h.btn_ohne, 0)}
                            h.btn_gravur.PerformClick()
                            fall.Item1.PerformClick()
                            klick(50, 0)
                            enter_druecken()
                            ' The line runs to +x, so left of it is +y.
                            Dim k = kontur(hauptklasse.fräsobjekte.konturenzeiger - 1)
                            Dim y = fall.Item2 * radius(k)
                            Assert.Equal({y, y}, {k.offsetpunkte(0).y, k.offsetpunkte(1).y})
                        Next
                    End Sub)
    End Sub

    <Fact>
    Public Sub halbautomatik_folgt_dem_gewaehlten_zweig()
        ' Two squares side by side sharing the middle line.
        Dim p = datei("zwei.dxf", dxf_linien({0, 0, 50, 0}, {50, 0, 100, 0}, {100, 0, 100, 50}, {50, 50, 0, 50},
                                              {100, 50, 50, 50}, {0, 50, 0, 0}, {50, 0, 50, 50}))
        im_programm(Sub()
                        Dim h = haupt()
                        h.open_file(p)
                        h.btn_teil.PerformClick()
                        h.btn_halbautomatisch.PerformClick()
                        klick(25, 0)
                        ' At the middle line the chain waits for a branch to be chosen.
                        Assert.Equal(2, hauptklasse.halbautomatikverzweigungenzeiger)
                        ' The click on the middle line picks the branch that closes the left
                        ' square, which the expected bounds (-r,-r)-(50+r,50+r) confirm.
                        klick(50, 45)
                        klick(5, 50)
                        Assert.Equal(1, hauptklasse.fräsobjekte.konturenzeiger)
                        Dim b = kontur(0).get_kontur_bereich(), r = radius(kontur(0))
                        Assert.Equal({-r, -r, 50 + r, 50 + r}, {b.p1.x, b.p1.y, b.p2.x, b.p2.y})
                    End Sub)
    End Sub

    <Fact>
    Public Sub punktweise_faengt_auf_punkt_raster_oder_frei()
        Dim p = datei("platte.dxf", rechteck_mit_loch)
        im_programm(Sub()
                        Dim h = haupt()
                        h.open_file(p)
                        ' Part on the drawing's points, closed by clicking the first point again.
                        h.btn_teil.PerformClick()
                        h.btn_punktweise.PerformClick()
                        ' Each click lands near a corner and is caught on the drawing's point
                        ' there; the fifth click repeats the first point and closes the part.
                        klick(1, 1) : klick(99, 1) : klick(99, 49) : klick(1, 49) : klick(1, 1)
                        Assert.Equal(1, hauptklasse.fräsobjekte.konturenzeiger)
                        Assert.Equal(1, kontur(0).typ)
                        ' Duplicates and order are removed, because the closing point repeats a
                        ' corner and the order of the stored points is not checked.
                        Assert.Equal({"0;0", "0;50", "100;0", "100;50"}, punkte(kontur(0)).Split(" "c).Distinct().OrderBy(Function(s) s))
                        ' Engraving on the grid, ended with Enter.
                        hauptklasse.rasterx = 10 : hauptklasse.rastery = 10
                        h.btn_gravur.PerformClick()
                        h.btn_punktweise.PerformClick()
                        h.btn_auf_raster.PerformClick()
                        ' On the 10 grid, (21,19) goes to (20,20) and (48,22) to (50,20).
                        klick(21, 19) : klick(48, 22)
                        enter_druecken()
                        Assert.Equal("20;20 50;20", punkte(kontur(1)))
                        ' Hole where the mouse is.
                        h.btn_loch.PerformClick()
                        h.btn_punktweise.PerformClick()
                        h.btn_frei.PerformClick()
                        klick(13.3, 7.7) : klick(31.6, 7.7) : klick(13.3, 17.2)
                        enter_druecken()
                        Assert.Equal(2, kontur(2).typ)
                        ' Free points are stored as the mouse position converted back from pixels,
                        ' so the expected value takes the same round trip from world to screen and
                        ' back.
                        Dim x = screen2x(x2screen(13.3)), y = screen2y(y2screen(7.7))
                        Assert.Contains(kontur(2).originalpunkte.Take(3), Function(q) q.x = x AndAlso q.y = y)
                        ' A value that is not whole shows that no snapping took place.
                        Assert.NotEqual(Math.Round(x), x)
                    End Sub)
    End Sub

    <Fact>
    Public Sub bohrung_per_klick_bohrt_in_zustellungen()
        Dim p = datei("platte.dxf", rechteck_mit_loch)
        im_programm(Sub()
                        haupt().open_file(p)
                        haupt().btn_bohrung.PerformClick()
                        ' The click near the corner is caught on the drawing point (100,50), and
                        ' the drill hole is typ 4.
                        klick(99, 49)
                        Assert.Equal(1, hauptklasse.fräsobjekte.konturenzeiger)
                        Dim k = kontur(0)
                        Assert.Equal({4, 100, 50}, {k.typ, k.originalpunkte(0).x, k.originalpunkte(0).y})
                        k.tiefe = 5
                        ' The expected depths step by the tool's infeed, with the last step cut at
                        ' depth 5. An infeed of 2, for example, gives -2, -4, -5.
                        Dim erwartet As New List(Of Single), z As Single = 0
                        Do While z < 5
                            z = Math.Min(z + werkzeuginfo(k.werkzeug).zustellung, 5)
                            erwartet.Add(-z)
                        Loop
                        ' Only feed moves count as plunges; each must stay at (100,50).
                        Dim bohrhübe = nc_bahn().Where(Function(b) b(3) = 1)
                        Assert.All(bohrhübe, Sub(b) Assert.Equal({100, 50}, {b(0), b(1)}))
                        Assert.Equal(erwartet, bohrhübe.Select(Function(b) b(2)))
                    End Sub)
    End Sub

    <Fact>
    Public Sub nullpunkt_per_klick_verschiebt_das_nc_programm()
        Dim p = datei("platte.dxf", rechteck_mit_loch)
        im_programm(Sub()
                        Try
                            haupt().open_file(p)
                            haupt().btn_nullpunkt.PerformClick()
                            ' The click near the hole's corner is caught on (40,20).
                            klick(41, 21)
                            Assert.Equal({40, 20}, {hauptklasse.nullpunkt.x, hauptklasse.nullpunkt.y})
                            haupt().btn_bohrung.PerformClick()
                            klick(99, 1)
                            kontur(0).tiefe = 1
                            Dim bahn = nc_bahn()
                            ' The drill at (100,0) lies at (60,-20) relative to the origin
                            ' (40,20).
                            Assert.Equal({60, -20}, {bahn.First(Function(b) b(3) = 1)(0), bahn.First(Function(b) b(3) = 1)(1)})
                            ' The program's last move ends at (0,0) in these coordinates, which is
                            ' the chosen origin.
                            Assert.Equal({0, 0}, {bahn.Last()(0), bahn.Last()(1)})
                        Finally
                            ' The origin is reset even when an assertion fails, so later tests do
                            ' not inherit it.
                            hauptklasse.nullpunkt = Nothing
                        End Try
                    End Sub)
    End Sub
End Class
