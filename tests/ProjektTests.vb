' Saving projects, opening them again and adding a project's contours.
Public Class ProjektTests
    ''' <summary>
    ''' Pairs consecutive values into points through convert2point, so (0, 70, 100, 70) gives two
    ''' points; integer division drops an odd trailing value.
    ''' </summary>
    Private Shared Function punktliste(ByVal ParamArray xy() As Single) As hauptklasse.punktstruktur()
        Return Enumerable.Range(0, xy.Length \ 2).Select(Function(i) convert2point(xy(2 * i), xy(2 * i + 1))).ToArray()
    End Function

    ''' <summary>
    ''' The five points close the outline by returning to (x1, y1), which is why newline gets the
    ''' count 5. The first tool's name is used, and the result is read back as the last contour in
    ''' the list.
    ''' </summary>
    Private Shared Function rechteck(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal typ As Integer) As class_konturen
        hauptklasse.fräsobjekte.newline(punktliste(x1, y1, x2, y1, x2, y2, x1, y2, x1, y1), 5, werkzeugliste(0).name, typ)
        Return kontur(hauptklasse.fräsobjekte.konturenzeiger - 1)
    End Function

    ''' <summary>Everything a project file holds, as text.</summary>
    Private Shared Function abbild() As String
        ' Values are gathered in a fixed order and joined with spaces. The "|" markers separate
        ' the drawing, each contour, each tool and the final settings, so a value moving into
        ' another section changes the text.
        Dim s As New List(Of Object)
        Dim d = hauptklasse.dxf, h = haupt()
        s.AddRange({d.linienzeiger, d.max_x, d.max_y})
        For i = 0 To d.linienzeiger - 1
            s.AddRange({d.linien(i).p1.x, d.linien(i).p1.y, d.linien(i).p2.x, d.linien(i).p2.y})
        Next
        For i = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
            Dim k = kontur(i)
            s.AddRange({"|", k.name, k.typ, k.tiefe, k.starttiefe, k.reihenfolge, k.unterbrechungslänge, k.werkzeug, k.räumen,
                        k.gravuroffsetrichtung, k.has_startpunkt, k.has_anfahrpunkt, k.anfahrpunkt.x, k.anfahrpunkt.y, punkte(k)})
            ' Only entries below each pointer are taken, so leftovers in the arrays beyond them do
            ' not affect the comparison.
            s.AddRange(k.unterbrechungen.Take(k.unterbrechungszeiger).Cast(Of Object))
            s.AddRange(k.eckfreifräsungen.Take(k.eckfreifräsungszeiger).Cast(Of Object))
            s.AddRange(k.räumausschlussobjekte.Take(k.räumausschlussobjektzeiger).Cast(Of Object))
        Next
        For i = 0 To werkzeuglistenzeiger - 1
            Dim w = werkzeugliste(i)
            s.AddRange({"|", w.nummer, w.name, w.durchmesser, w.zustellung, w.lvorschub, w.zvorschub, w.senkrechteintauchen, w.drehzahl})
        Next
        s.AddRange({"|", h.chk_gleichlauf.Checked, h.chk_gegenlauf.Checked, hauptklasse.nullpunkt.x, hauptklasse.nullpunkt.y})
        Return String.Join(" ", s)
    End Function

    <Fact>
    Public Sub speichern_und_oeffnen_gibt_dasselbe_projekt()
        Dim p = datei("platte.dxf", dxf_linien({0, 0, 100, 0}, {100, 0, 100, 60}, {100, 60, 0, 60}, {0, 60, 0, 0}, {0, 70, 100, 70}))
        Dim e25 = Path.Combine(Path.GetDirectoryName(p), "platte.e25")
        im_programm(Sub()
                        Dim h = haupt()
                        ' The program instance is shared by every test, so the tool list is copied
                        ' here and restored in Finally.
                        Dim werkzeuge = werkzeugliste.Take(werkzeuglistenzeiger).ToArray()
                        Try
                            h.open_file(p)
                            ' Tool slot 1 is replaced and the pointer set to 2, so the saved
                            ' project holds exactly two tools.
                            werkzeugliste(1) = New werkzeugstruktur With {.name = "Bohrer 3", .nummer = 7, .durchmesser = 3, .zustellung = 1.5, .lvorschub = 12.5, .zvorschub = 3, .drehzahl = 12000}
                            werkzeuglistenzeiger = 2
                            Dim teil = rechteck(0, 0, 100, 60, 1)
                            With teil
                                .name = "Außen" : .tiefe = 6 : .starttiefe = 1 : .reihenfolge = 20 : .unterbrechungslänge = 2.5
                                .addunterbrechung(convert2point(50, -3))
                                .has_anfahrpunkt = True : .anfahrpunkt = convert2point(-10, -10)
                            End With
                            Dim tasche = rechteck(20, 10, 80, 50, 2)
                            rechteck(40, 25, 60, 35, 1)
                            ' Contour 2, the small rectangle inside the pocket, is excluded from
                            ' clearing contour 1.
                            hauptklasse.fräsobjekte.add_räumausschluss(1, 2)
                            tasche.addfreifräsecke(convert2point(20, 10))
                            tasche.addunterbrechung(convert2point(50, 10)) : tasche.has_startpunkt = True
                            ' The lone line at y 70 becomes kontur(3), because three rectangles
                            ' precede it.
                            hauptklasse.fräsobjekte.newline(punktliste(0, 70, 100, 70), 2, "Bohrer 3", 3)
                            With kontur(3)
                                .gravuroffsetrichtung = -1
                                .addunterbrechung(convert2point(30, 70)) : .addunterbrechung(convert2point(70, 70))
                            End With
                            hauptklasse.fräsobjekte.addbohrung(convert2point(90, 65), "Bohrer 3")
                            h.chk_gleichlauf.Checked = True
                            hauptklasse.nullpunkt = convert2point(5, 7)
                            h.allesneuberechnen()
                            Dim vorher = abbild()
                            projektdatei_speichern(e25)

                            ' Another drawing is opened, then the tool diameter, milling direction
                            ' and origin are changed. The equality below can only hold if opening
                            ' the project restores each of them.
                            h.open_file(datei("leer.dxf", dxf_linien({0, 0, 1, 1})))
                            werkzeugliste(0).durchmesser = 9
                            h.chk_gegenlauf.Checked = True
                            hauptklasse.nullpunkt = Nothing
                            h.open_file(e25)
                            Assert.Equal(vorher, abbild())
                        Finally
                            ' The tools are put back and the list refreshed, and the direction and
                            ' origin are reset, so later tests start from the same state.
                            werkzeuge.CopyTo(werkzeugliste, 0)
                            werkzeuglistenzeiger = werkzeuge.Length
                            werkzeuglistenupdate()
                            h.chk_gegenlauf.Checked = True
                            hauptklasse.nullpunkt = Nothing
                        End Try
                    End Sub)
        ' Any dialog would have been cancelled automatically and recorded in gezeigt, so an empty
        ' list means none appeared.
        Assert.Empty(gezeigt)
    End Sub

    <Fact>
    Public Sub objekte_hinzufuegen_legt_konturen_ueber_die_offenen()
        Dim p = datei("platte.dxf", dxf_linien({0, 0, 100, 0}, {100, 0, 100, 50}, {100, 50, 0, 50}, {0, 50, 0, 0}))
        Dim e25 = Path.Combine(Path.GetDirectoryName(p), "tasche.e25")
        im_programm(Sub()
                        Dim h = haupt()
                        h.open_file(p)
                        ' Pocket from (0, 0) to (40, 20) with an island from (15, 5) to (25, 15)
                        ' that is excluded from its clearing.
                        rechteck(0, 0, 40, 20, 2)
                        rechteck(15, 5, 25, 15, 1)
                        hauptklasse.fräsobjekte.add_räumausschluss(0, 1)
                        projektdatei_speichern(e25)

                        ' After reopening the plain drawing, the wand button leaves one contour,
                        ' kontur(0), whose points are kept for comparison.
                        h.open_file(p)
                        h.btn_zauberstab.PerformClick()
                        Dim offen = punkte(kontur(0))
                        ' True adds the project's contours to the open ones. Three contours are
                        ' then expected and the drawing's four lines are unchanged.
                        projektdatei_öffnen(e25, True)
                        Assert.Equal(3, hauptklasse.fräsobjekte.konturenzeiger)
                        Assert.Equal(4, hauptklasse.dxf.linienzeiger)
                        Assert.Equal(offen, punkte(kontur(0)))
                        ' Placed 10 above the highest point of the open contours, the island still
                        ' belonging to its pocket.
                        Assert.Equal(60, kontur(1).originalpunkte.Take(5).Min(Function(q) q.y))
                        ' The pocket's lowest y moves from 0 to 60, a shift of 60, so the island's
                        ' lowest y moves from 5 to 65.
                        Assert.Equal(65, kontur(2).originalpunkte.Take(5).Min(Function(q) q.y))
                        ' The exclusion index moves from 1 to 2 because the added contours come
                        ' after the existing one.
                        Assert.Equal({2}, kontur(1).räumausschlussobjekte.Take(kontur(1).räumausschlussobjektzeiger))
                    End Sub)
        Assert.Empty(gezeigt)
    End Sub

    <Fact>
    Public Sub speichern_ist_ohne_lizenz_gesperrt()
        im_programm(Sub()
                        ' Without a licence the save item is disabled and shows languagestring(2).
                        ' The click below must not lead to any dialog.
                        Assert.False(haupt().mnu_dateispeichern.Enabled)
                        Assert.Equal(languagestring(2), haupt().mnu_dateispeichern.Text)
                        haupt().mnu_dateispeichern.PerformClick()
                    End Sub)
        Assert.Empty(gezeigt)
    End Sub
End Class
