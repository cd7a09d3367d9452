''' <summary>
''' Keeps the milling objects as a growable array of class_konturen entries, counted by
''' konturenzeiger, and creates, duplicates, selects, orders, deletes and NC-programs them. Contours
''' come from point lists: manual clicks through addkonturpunkt, automatic chaining of DXF lines in
''' erzeuge_geschlossene_objektkonturkette, or click-guided chaining through
''' halbautomatik_verzweigungensuchen. All three collect points in hauptklasse.tempkontur and pass
''' them through speichere_temp_kontur to newline, which orients them with konturfräsrichtung and
''' the chk_gleichlauf and chk_gegenlauf checkboxes. Contours refer to each other by array index in
''' their räumausschluss lists, so delete_kontur and duplizieren rewrite those indices, and
''' selection and ordering spread along them. Every creator calls prüfe_arrayspeicher before writing
''' slot konturenzeiger and raises the count only after the slot is filled.
''' </summary>
Public Class class_fräsobjekte

    ''' <summary>
    ''' Orientation codes returned by konturfräsrichtung and compared in newline to decide whether a
    ''' point list is reversed.
    ''' </summary>
    Public Const drehrichtung_uhrzeigersinn = 0
    Public Const drehrichtung_gegenuhrzeigersinn = 1

    ''' <summary>
    ''' Declared with upper bound 10, so there are 11 slots to start with. Only indices 0 to
    ''' konturenzeiger - 1 are live. Slots above that may still hold references left over from
    ''' deletions, and prüfe_arrayspeicher grows the array in steps of 10.
    ''' </summary>
    Public konturen(10) As class_konturen
    ''' <summary>
    ''' Number of live contours and also the index of the next free slot. Every loop in the class
    ''' runs from 0 to konturenzeiger - 1.
    ''' </summary>
    Public konturenzeiger As Integer

    ''' <summary>
    ''' Turns each selected contour's offset polyline into plain DXF lines and then removes those
    ''' contours, so the milling path goes back into the drawing as geometry.
    ''' </summary>
    Public Sub tozeichnung()

        Dim konturcount As Integer
        Dim linecount As Integer
        Dim tempdxfline As hauptklasse.linienstruktur

        For konturcount = 0 To konturenzeiger - 1
            If konturen(konturcount).selected Then
                For linecount = 1 To konturen(konturcount).offsetpunktzeiger - 1
                    tempdxfline.p1.x = konturen(konturcount).offsetpunkte(linecount - 1).x
                    tempdxfline.p1.y = konturen(konturcount).offsetpunkte(linecount - 1).y
                    tempdxfline.p2.x = konturen(konturcount).offsetpunkte(linecount).x
                    tempdxfline.p2.y = konturen(konturcount).offsetpunkte(linecount).y

                    Call hauptklasse.dxf.addline(tempdxfline, False)
                Next
            End If
        Next

        ' Must run after the export loop, because delete_selected also clears the selected flags
        ' that the loop relies on.
        Call delete_selected()

        hauptklasse.Refresh()

    End Sub

    ''' <summary>
    ''' Clears the selected flag on every live contour. Callers use it before creating a new contour
    ''' so that only the new one ends up selected.
    ''' </summary>
    Public Sub deselect_all()

        Dim konturcount As Integer

        For konturcount = 0 To konturenzeiger - 1
            konturen(konturcount).selected = False
        Next

    End Sub

    ''' <summary>
    ''' Clears the temporary flag on every live contour, so a later delete_temporary no longer
    ''' removes contours created as temporary by duplizieren.
    ''' </summary>
    Public Sub temporary_2_normal()

        Dim konturcount As Integer

        For konturcount = 0 To konturenzeiger - 1
            konturen(konturcount).temporary = False
        Next

    End Sub

    ''' <summary>
    ''' Removes every selected contour, together with the index fix-ups that delete_kontur performs,
    ''' and redraws.
    ''' </summary>
    Public Sub delete_selected()

        Dim konturcount As Integer

        For konturcount = 0 To konturenzeiger - 1
            If konturen(konturcount).selected Then
                ' The flag is cleared before deletion so the removed object no longer counts as
                ' selected if a stale reference to it remains in a higher slot.
                konturen(konturcount).selected = False
                Call delete_kontur(konturcount)
                ' delete_kontur shifts all later contours down by one, so the scan restarts.
                ' Setting -1 makes the following Next continue at index 0.
                konturcount = -1
            End If
        Next

        ' Clears any selection flags that remain, which also covers contours that were never
        ' deleted.
        Call deselect_all()

        hauptklasse.Refresh()

    End Sub

    ''' <summary>
    ''' Same restart scan as delete_selected, but driven by the temporary flag. It is used to throw
    ''' away contours that duplizieren created as temporary.
    ''' </summary>
    Public Sub delete_temporary()

        Dim konturcount As Integer

        For konturcount = 0 To konturenzeiger - 1
            If konturen(konturcount).temporary Then
                konturen(konturcount).temporary = False
                Call delete_kontur(konturcount)
                konturcount = -1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Removes one contour by shifting later entries down one slot and lowering the count. It then
    ''' rewrites every remaining contour's räumausschluss index list to match the new positions.
    ''' </summary>
    Public Sub delete_kontur(ByVal konturnummer As Integer)

        Dim konturcount As Integer
        Dim counter As Integer
        Dim ausschlusskonturcount As Integer

        ' When konturnummer is the last live index, the loop body does not run and only the count
        ' drops.
        For konturcount = konturnummer To konturenzeiger - 2
            konturen(konturcount) = konturen(konturcount + 1)
        Next
        konturenzeiger = konturenzeiger - 1

        For konturcount = 0 To konturenzeiger - 1
            For ausschlusskonturcount = 0 To konturen(konturcount).räumausschlussobjektzeiger - 1

                ' A reference to the deleted contour is removed by shifting the rest of that list
                ' left and shortening it. For example, the list [1, 2, 4] with konturnummer 2
                ' becomes [1, 4].
                If konturen(konturcount).räumausschlussobjekte(ausschlusskonturcount) = konturnummer Then
                    For counter = ausschlusskonturcount To konturen(konturcount).räumausschlussobjektzeiger - 2
                        konturen(konturcount).räumausschlussobjekte(counter) = konturen(konturcount).räumausschlussobjekte(counter + 1)
                    Next
                    konturen(konturcount).räumausschlussobjektzeiger = konturen(konturcount).räumausschlussobjektzeiger - 1
                End If

                ' References above the deleted index drop by one, because those contours moved
                ' down one slot. For example, a reference to 4 becomes 3 after contour 2 is
                ' deleted.
                If konturen(konturcount).räumausschlussobjekte(ausschlusskonturcount) > konturnummer Then
                    konturen(konturcount).räumausschlussobjekte(ausschlusskonturcount) = konturen(konturcount).räumausschlussobjekte(ausschlusskonturcount) - 1
                End If

            Next
        Next

    End Sub

    ''' <summary>
    ''' Returns the largest tiefe among contours whose depth is set, skipping the c_automatik
    ''' marker. If no contour has a set depth, the result stays hauptklasse.c_min. Example: depths
    ''' 2, automatic and 5 give 5.
    ''' </summary>
    Public Function get_deepest_z_level() As Single

        Dim deepest_z_level As Single
        Dim konturcount As Integer

        deepest_z_level = hauptklasse.c_min
        For konturcount = 0 To konturenzeiger - 1
            If konturen(konturcount).tiefe > deepest_z_level And konturen(konturcount).tiefe <> hauptklasse.c_automatik Then deepest_z_level = konturen(konturcount).tiefe
        Next

        get_deepest_z_level = deepest_z_level

    End Function
    ''' <summary>
    ''' Returns the smallest contour depth that is strictly greater than actual_z, which lets a
    ''' caller step through depth levels one after another. Example: depths 1, 3 and 5 with actual_z
    ''' = 3 give 5. When no depth is greater, the result is hauptklasse.c_max.
    ''' </summary>
    Public Function get_next_z_level(ByVal actual_z As Single) As Single

        Dim next_z_level As Single
        Dim konturcount As Integer

        next_z_level = hauptklasse.c_max
        For konturcount = 0 To konturenzeiger - 1
            If konturen(konturcount).tiefe < next_z_level And konturen(konturcount).tiefe > actual_z Then next_z_level = konturen(konturcount).tiefe
        Next

        get_next_z_level = next_z_level

    End Function

    ''' <summary>
    ''' Bounding box of the original points of all selected contours. p1 holds the minimum x and y,
    ''' and p2 holds the maximum x and y.
    ''' </summary>
    Public Function get_selected_objects_range() As hauptklasse.bereichsstruktur

        Dim range As hauptklasse.bereichsstruktur
        Dim konturcount As Integer
        Dim punktcount As Integer

        ' The box starts inverted, with the minimums at c_max and the maximums at c_min, so the
        ' first point sets both corners. With nothing selected, the inverted box is returned
        ' unchanged.
        range.p1.x = hauptklasse.c_max
        range.p1.y = hauptklasse.c_max
        range.p2.x = hauptklasse.c_min
        range.p2.y = hauptklasse.c_min

        For konturcount = 0 To konturenzeiger - 1

            If konturen(konturcount).selected Then

                For punktcount = 0 To konturen(konturcount).originalpunktzeiger - 1

                    If konturen(konturcount).originalpunkte(punktcount).x < range.p1.x Then range.p1.x = konturen(konturcount).originalpunkte(punktcount).x
                    If konturen(konturcount).originalpunkte(punktcount).y < range.p1.y Then range.p1.y = konturen(konturcount).originalpunkte(punktcount).y
                    If konturen(konturcount).originalpunkte(punktcount).x > range.p2.x Then range.p2.x = konturen(konturcount).originalpunkte(punktcount).x
                    If konturen(konturcount).originalpunkte(punktcount).y > range.p2.y Then range.p2.y = konturen(konturcount).originalpunkte(punktcount).y

                Next

            End If

        Next

        get_selected_objects_range = range

    End Function

    ''' <summary>
    ''' Copies starttiefe, tiefe, reihenfolge and werkzeug from a contour to every contour in its
    ''' räumausschluss list. It then clears their unterbrechungszeiger and recalculates them, so the
    ''' listed contours are machined with the same settings as the contour that lists them.
    ''' </summary>
    Public Sub räumausschlussobjekteaktualisieren(ByVal kontur As Integer)

        Dim konturcount As Integer

        For konturcount = 0 To hauptklasse.fräsobjekte.konturen(kontur).räumausschlussobjektzeiger - 1
            hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturen(kontur).räumausschlussobjekte(konturcount)).starttiefe = hauptklasse.fräsobjekte.konturen(kontur).starttiefe
            hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturen(kontur).räumausschlussobjekte(konturcount)).tiefe = hauptklasse.fräsobjekte.konturen(kontur).tiefe
            hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturen(kontur).räumausschlussobjekte(konturcount)).reihenfolge = hauptklasse.fräsobjekte.konturen(kontur).reihenfolge
            hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturen(kontur).räumausschlussobjekte(konturcount)).werkzeug = hauptklasse.fräsobjekte.konturen(kontur).werkzeug
            hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturen(kontur).räumausschlussobjekte(konturcount)).unterbrechungszeiger = 0
            hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturen(kontur).räumausschlussobjekte(konturcount)).neuberechnen()
        Next

    End Sub

    ''' <summary>
    ''' Assigns the next manual machining order to the contour found within distance 5 of punkt. The
    ''' counter advances by 10 for each hit, so successive clicks give n, n + 10, n + 20, and so on.
    ''' A click with no contour in range changes nothing.
    ''' </summary>
    Public Sub reihenfolgefestlegen(ByVal punkt As hauptklasse.punktstruktur)

        Dim nearest As get_nearest_struktur

        nearest = get_nearest(punkt, 5)

        If nearest.nearestkontur > -1 Then
            hauptklasse.fräsobjekte.konturen(nearest.nearestkontur).reihenfolge = hauptklasse.reihenfolge
            ' Passes the new order on to the contour's räumausschluss contours, so each of them
            ' carries the same order value.
            Call räumausschlussobjekteaktualisieren(nearest.nearestkontur)
            hauptklasse.reihenfolge = hauptklasse.reihenfolge + 10
        End If

    End Sub
    ''' <summary>
    ''' Highest manually set reihenfolge. maxwert starts at the Integer default of 0, so the result
    ''' is 0 when every order is automatic or when there are no contours, and negative orders never
    ''' win.
    ''' </summary>
    Public Function maxreihenfolge() As Integer

        Dim konturcount As Integer
        Dim maxwert As Integer

        For konturcount = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
            If hauptklasse.fräsobjekte.konturen(konturcount).reihenfolge <> hauptklasse.c_automatik Then
                If hauptklasse.fräsobjekte.konturen(konturcount).reihenfolge > maxwert Then maxwert = hauptklasse.fräsobjekte.konturen(konturcount).reihenfolge
            End If
        Next

        maxreihenfolge = maxwert

    End Function

    ''' <summary>
    ''' Adds to the selection every contour whose first original point lies strictly inside bereich.
    ''' Nothing is deselected here.
    ''' </summary>
    Public Sub select_area(ByVal bereich As hauptklasse.bereichsstruktur)

        Dim konturcount As Integer

        For konturcount = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
            ' The test expects p1 to be the corner with smaller x and larger y, and p2 the corner
            ' with larger x and smaller y. A box given the other way round selects nothing. Only
            ' originalpunkte(0) is checked, so a contour counts as inside when its start point is
            ' inside.
            If hauptklasse.fräsobjekte.konturen(konturcount).originalpunkte(0).x > bereich.p1.x And _
                hauptklasse.fräsobjekte.konturen(konturcount).originalpunkte(0).x < bereich.p2.x And _
                hauptklasse.fräsobjekte.konturen(konturcount).originalpunkte(0).y < bereich.p1.y And _
                hauptklasse.fräsobjekte.konturen(konturcount).originalpunkte(0).y > bereich.p2.y Then

                hauptklasse.fräsobjekte.konturen(konturcount).selected = True

            End If
        Next

    End Sub

    ''' <summary>
    ''' Toggles the selection of the contour nearest the mouse and gives the same state to related
    ''' contours. These are its own räumausschluss contours, every contour that lists it, and all of
    ''' that contour's listed contours, so they are selected or deselected as a group. A click that
    ''' hits no contour clears the whole selection.
    ''' </summary>
    Public Sub select_nearest(ByVal punkt As hauptklasse.punktstruktur, ByVal maximalabstand As Single)

        Dim konturnummer As Integer
        Dim konturcount As Integer
        Dim ausschlusskonturcount As Integer
        Dim counter As Integer

        ' The search point is the first corner of hauptklasse.maus_auswahlbereich. The radius is
        ' c_klicktoleranz divided by zoom, so a fixed screen tolerance covers less drawing
        ' distance as the view zooms in. get_nearest may open the ambiguity dialog.
        konturnummer = get_nearest(hauptklasse.maus_auswahlbereich.p1, hauptklasse.c_klicktoleranz / zoom).nearestkontur

        If konturnummer <> -1 Then
            If konturen(konturnummer).selected Then
                'eine kontur wurde ausgewählt
                konturen(konturnummer).selected = False
                ' First the contours this contour lists as räumausschluss are cleared.
                For counter = 0 To konturen(konturnummer).räumausschlussobjektzeiger - 1
                    konturen(konturen(konturnummer).räumausschlussobjekte(counter)).selected = False
                Next
                ' Then every contour that lists the clicked one is found, and both it and all of
                ' its listed contours are cleared, so the surrounding group follows.
                For konturcount = 0 To konturenzeiger - 1
                    For ausschlusskonturcount = 0 To konturen(konturcount).räumausschlussobjektzeiger - 1
                        If konturen(konturcount).räumausschlussobjekte(ausschlusskonturcount) = konturnummer Then
                            konturen(konturcount).selected = False
                            For counter = 0 To konturen(konturcount).räumausschlussobjektzeiger - 1
                                konturen(konturen(konturcount).räumausschlussobjekte(counter)).selected = False
                            Next
                        End If
                    Next
                Next
            Else
                'keine kontur wurde ausgewählt
                konturen(konturnummer).selected = True
                ' Mirror of the deselect branch: the listed contours, and any contour that lists
                ' the clicked one together with its own list, become selected.
                For counter = 0 To konturen(konturnummer).räumausschlussobjektzeiger - 1
                    konturen(konturen(konturnummer).räumausschlussobjekte(counter)).selected = True
                Next
                For konturcount = 0 To konturenzeiger - 1
                    For ausschlusskonturcount = 0 To konturen(konturcount).räumausschlussobjektzeiger - 1
                        If konturen(konturcount).räumausschlussobjekte(ausschlusskonturcount) = konturnummer Then
                            konturen(konturcount).selected = True
                            For counter = 0 To konturen(konturcount).räumausschlussobjektzeiger - 1
                                konturen(konturen(konturcount).räumausschlussobjekte(counter)).selected = True
                            Next
                        End If
                    Next
                Next
            End If
        Else
            deselect_all()
        End If

    End Sub

    ''' <summary>
    ''' Result of get_nearest. abstand is the best distance found, and nearestkontur is the contour
    ''' index, or -1 when nothing lies within range.
    ''' </summary>
    Structure get_nearest_struktur
        Public abstand As Single
        Public nearestkontur As Integer
    End Structure

    ''' <summary>
    ''' Finds the contour closest to punkt within maximalabstand. A drilling is measured to its
    ''' single original point, and every other type is measured to its offset contour. When several
    ''' contours lie at almost the same distance, a dialog lists their names and the choice made
    ''' there becomes the result.
    ''' </summary>
    Public Function get_nearest(ByVal punkt As hauptklasse.punktstruktur, ByVal maximalabstand As Single) As get_nearest_struktur

        Dim ergebnis As get_nearest_struktur
        Dim count As Integer
        Dim abstand As Single

        Dim mögliche_konturen(100) As Integer
        Dim gültige_konturen As Integer

        ' The running best distance starts at maximalabstand, so only contours at or within that
        ' range can match. Because the test is <=, an equally distant contour with a higher index
        ' replaces an earlier one.
        abstand = maximalabstand

        ergebnis.nearestkontur = -1

        For count = 0 To konturenzeiger - 1

            If konturen(count).typ = hauptklasse.kt_bohrung Then

                If abstand_punkt_punkt(konturen(count).originalpunkte(0), punkt) <= abstand Then
                    abstand = abstand_punkt_punkt(konturen(count).originalpunkte(0), punkt)
                    ergebnis.nearestkontur = count
                End If

            Else

                If konturen(count).abstand_punkt_offsetkontur(punkt) <= abstand Then
                    abstand = konturen(count).abstand_punkt_offsetkontur(punkt)
                    ergebnis.nearestkontur = count
                End If

            End If

        Next

        ' The second pass runs only after a hit. It collects every contour whose distance differs
        ' from the best by less than c_selektionsmehrdeutigkeitstoleranz in screen units, and the
        ' best contour itself always qualifies.
        If ergebnis.nearestkontur >= 0 Then
            For count = 0 To konturenzeiger - 1

                If konturen(count).typ = hauptklasse.kt_bohrung Then

                    ' The difference is scaled by zoom, so the ambiguity test works in screen
                    ' units. Example: with a best distance of 2.0, another contour at 2.03 and
                    ' zoom 10, the value 0.3 is compared with the tolerance.
                    If Math.Abs(abstand_punkt_punkt(konturen(count).originalpunkte(0), punkt) - abstand) * zoom < hauptklasse.c_selektionsmehrdeutigkeitstoleranz Then
                        mögliche_konturen(gültige_konturen) = count
                        gültige_konturen = gültige_konturen + 1
                    End If

                Else

                    If Math.Abs(konturen(count).abstand_punkt_offsetkontur(punkt) - abstand) * zoom < hauptklasse.c_selektionsmehrdeutigkeitstoleranz Then
                        mögliche_konturen(gültige_konturen) = count
                        gültige_konturen = gültige_konturen + 1
                    End If

                End If

            Next
            ' A single candidate keeps the first-pass result. Only two or more candidates fill and
            ' show the dialog.
            If gültige_konturen > 1 Then
                selektionsdialog.selektionsliste.Items.Clear()
                For count = 0 To gültige_konturen - 1
                    selektionsdialog.selektionsliste.Items.Add(konturen(mögliche_konturen(count)).name)
                Next
                selektionsdialog.ShowDialog()
                ergebnis.nearestkontur = selektionsdialog.auswahl
            End If
        End If


        ' When nothing is found, the returned distance equals maximalabstand and nearestkontur
        ' stays -1.
        ergebnis.abstand = abstand

        get_nearest = ergebnis

    End Function

    ''' <summary>
    ''' Appends a copy of contour quelle shifted by xabstand and yabstand. Tool, type, name, order,
    ''' depths, interruptions, corner clearings, räumen setting and points are carried over, and all
    ''' stored coordinates get the same offset.
    ''' </summary>
    Public Sub duplizieren(ByVal quelle As Integer, ByVal xabstand As Single, ByVal yabstand As Single, ByVal temporary As Boolean)

        Dim count As Integer

        prüfe_arrayspeicher()

        konturen(konturenzeiger) = New class_konturen

        konturen(konturenzeiger).werkzeug = konturen(quelle).werkzeug
        konturen(konturenzeiger).typ = konturen(quelle).typ
        konturen(konturenzeiger).name = konturen(quelle).name
        konturen(konturenzeiger).reihenfolge = konturen(quelle).reihenfolge
        konturen(konturenzeiger).tiefe = konturen(quelle).tiefe
        konturen(konturenzeiger).starttiefe = konturen(quelle).starttiefe
        konturen(konturenzeiger).unterbrechungslänge = konturen(quelle).unterbrechungslänge
        konturen(konturenzeiger).temporary = temporary
        konturen(konturenzeiger).gravuroffsetrichtung = konturen(quelle).gravuroffsetrichtung
        konturen(konturenzeiger).has_startpunkt = konturen(quelle).has_startpunkt
        konturen(konturenzeiger).has_anfahrpunkt = konturen(quelle).has_anfahrpunkt
        konturen(konturenzeiger).anfahrpunkt.x = konturen(quelle).anfahrpunkt.x + xabstand
        konturen(konturenzeiger).anfahrpunkt.y = konturen(quelle).anfahrpunkt.y + yabstand

        'Unterbrechungen kopieren
        konturen(konturenzeiger).unterbrechungszeiger = konturen(quelle).unterbrechungszeiger
        For count = 0 To konturen(quelle).unterbrechungszeiger - 1
            konturen(konturenzeiger).unterbrechungen(count) = konturen(quelle).unterbrechungen(count)
            konturen(konturenzeiger).unterbrechungspunkte(count).x = konturen(quelle).unterbrechungspunkte(count).x + xabstand
            konturen(konturenzeiger).unterbrechungspunkte(count).y = konturen(quelle).unterbrechungspunkte(count).y + yabstand
        Next

        'Räumausschlussobjekte kopieren
        konturen(konturenzeiger).räumausschlussobjektzeiger = konturen(quelle).räumausschlussobjektzeiger
        For count = 0 To konturen(quelle).räumausschlussobjektzeiger - 1

            ' Each räumausschluss reference keeps its index distance to the copy. For example,
            ' quelle 5 referring to 3 gives copy 9 the reference 9 - (5 - 3) = 7. The reference
            ' lands on the matching copy only if that contour's copy sits the same number of slots
            ' earlier.
            konturen(konturenzeiger).räumausschlussobjekte(count) = konturenzeiger - (quelle - konturen(quelle).räumausschlussobjekte(count))

        Next

        'Freifräsungen
        konturen(konturenzeiger).eckfreifräsungszeiger = konturen(quelle).eckfreifräsungszeiger
        For count = 0 To konturen(quelle).eckfreifräsungszeiger - 1
            konturen(konturenzeiger).eckfreifräsungen(count) = konturen(quelle).eckfreifräsungen(count)
            konturen(konturenzeiger).eckfreifräspunkte(count).x = konturen(quelle).eckfreifräspunkte(count).x + xabstand
            konturen(konturenzeiger).eckfreifräspunkte(count).y = konturen(quelle).eckfreifräspunkte(count).y + yabstand
        Next

        'räumen
        konturen(konturenzeiger).räumen = konturen(quelle).räumen
        ' Only the size of the räumpunkte array is taken from the source. Its values are not
        ' copied here.
        ReDim konturen(konturenzeiger).räumpunkte(UBound(konturen(quelle).räumpunkte))

        'originale Punkte kopieren
        For count = 0 To konturen(quelle).originalpunktzeiger - 1

            ' Points go through addpoint, shifted by the offset, rather than being copied array to
            ' array, so the copy's own point counter is maintained.
            konturen(konturenzeiger).addpoint(convert2point(konturen(quelle).originalpunkte(count).x + xabstand, konturen(quelle).originalpunkte(count).y + yabstand))

        Next

        ' Temporary copies skip pocket clearing and offset calculation. Permanent copies compute
        ' both, passing 1 to berechne_offsetkontur as newline does.
        If Not temporary Then
            konturen(konturenzeiger).tasche_räumen()
            konturen(konturenzeiger).berechne_offsetkontur(1)
        End If

        ' The count rises only now, so the slot is counted once it is fully built.
        konturenzeiger = konturenzeiger + 1

    End Sub

    ''' <summary>
    ''' Creates a new selected contour from the first länge points of linie, with automatic depth,
    ''' start depth and order. For holes and parts, the point order may be reversed so the chosen
    ''' milling mode gives the right direction of travel. It ends by computing the offset and
    ''' emptying the temp contour.
    ''' </summary>
    Public Sub newline(ByVal linie() As hauptklasse.punktstruktur, ByVal länge As Integer, ByVal werkzeug As String, ByVal typ As Integer)

        Dim punktcount As Integer
        Dim startidx As Integer
        Dim stopidx As Integer
        Dim stepidx As Integer

        Call deselect_all()
        Call prüfe_arrayspeicher()

        konturen(konturenzeiger) = New class_konturen

        'Eigenschaften übertragen
        konturen(konturenzeiger).werkzeug = werkzeug
        konturen(konturenzeiger).typ = typ
        ' & binds more loosely than +, so the index is raised first. The third contour, at index
        ' 2, gets the type label followed by 3.
        konturen(konturenzeiger).name = konturtypbezeichnung(typ) & konturenzeiger + 1
        ' 100000000 marks reihenfolge, tiefe and starttiefe as unset. programmieren then uses
        ' automatiktiefe and start depth 0, and maxreihenfolge skips the marker.
        konturen(konturenzeiger).reihenfolge = hauptklasse.c_automatik
        konturen(konturenzeiger).tiefe = hauptklasse.c_automatik
        konturen(konturenzeiger).starttiefe = hauptklasse.c_automatik
        konturen(konturenzeiger).unterbrechungslänge = hauptklasse.standardunterbrechungslänge
        konturen(konturenzeiger).selected = True
        konturen(konturenzeiger).temporary = False
        konturen(konturenzeiger).has_startpunkt = False
        konturen(konturenzeiger).has_anfahrpunkt = False

        'richtige Abarbeitungsrichtung ermitteln
        startidx = 0
        ' The default is to keep the point order as given. The checks below only switch to a
        ' reversed walk.
        stopidx = länge - 1
        stepidx = 1

        'Innenkonturen gegen den Uhrzeigersinn, d.h. gegenläufig fräsen
        If typ = hauptklasse.kt_loch Then
            ' For holes, a clockwise list is reversed when chk_gleichlauf is checked, and a
            ' counterclockwise list is reversed when chk_gegenlauf is checked. The result is
            ' counterclockwise travel under gleichlauf and clockwise travel under gegenlauf. With
            ' neither box checked, the order is kept.
            If konturfräsrichtung(linie, länge) = drehrichtung_uhrzeigersinn And hauptklasse.chk_gleichlauf.Checked Then
                startidx = länge - 1
                stopidx = 0
                stepidx = -1
            End If

            If konturfräsrichtung(linie, länge) = drehrichtung_gegenuhrzeigersinn And hauptklasse.chk_gegenlauf.Checked Then
                startidx = länge - 1
                stopidx = 0
                stepidx = -1
            End If
        End If

        'Außenkonturen mit dem Uhrzeigersinn, d.h. gegenläufig fräsen
        If typ = hauptklasse.kt_teil Then
            ' Parts use the opposite rule to holes: clockwise travel under gleichlauf and
            ' counterclockwise travel under gegenlauf.
            If konturfräsrichtung(linie, länge) = drehrichtung_gegenuhrzeigersinn And hauptklasse.chk_gleichlauf.Checked Then
                startidx = länge - 1
                stopidx = 0
                stepidx = -1
            End If

            If konturfräsrichtung(linie, länge) = drehrichtung_uhrzeigersinn And hauptklasse.chk_gegenlauf.Checked Then
                startidx = länge - 1
                stopidx = 0
                stepidx = -1
            End If
        End If

        ' Engravings record the current global offset direction at creation time. Later changes to
        ' hauptklasse.offsetrichtung do not affect them.
        If typ = hauptklasse.kt_gravur Then konturen(konturenzeiger).gravuroffsetrichtung = hauptklasse.offsetrichtung

        'wenn vorgesehen Reihenfolge umdrehen
        For punktcount = startidx To stopidx Step stepidx
            konturen(konturenzeiger).addpoint(linie(punktcount))
        Next

        ' The offset path is needed before the contour can be drawn, hit-tested by get_nearest or
        ' exported by tozeichnung.
        konturen(konturenzeiger).berechne_offsetkontur(1)

        konturenzeiger = konturenzeiger + 1

        ' Emptying the temp contour matters because speichere_temp_kontur passes
        ' hauptklasse.tempkontur as linie. The next chain then starts fresh.
        hauptklasse.tempkonturzeiger = 0

    End Sub
    ''' <summary>
    ''' Works out the direction in which a point list runs. It finds the topmost point (largest y,
    ''' the first one on ties) and inspects that point's neighbours. The result is one of the two
    ''' drehrichtung constants, with y pointing up.
    ''' </summary>
    Public Function konturfräsrichtung(ByVal linie() As hauptklasse.punktstruktur, ByVal länge As Integer) As Integer

        Dim punktcount As Integer
        Dim direction As Integer

        'suchen des Punktes, der am weitesen oben auf der Kontur liegt
        Dim dx_next As Single
        Dim dx_previous As Single
        Dim quotient_next As Single
        Dim quotient_previous As Single
        Dim dy_next As Single
        Dim dy_previous As Single
        ' ymax starts at c_min and yp at 0, so if no point is higher than c_min, index 0 is used.
        Dim ymax As Single = hauptklasse.c_min
        Dim yp As Integer

        For punktcount = 0 To länge - 1
            If linie(punktcount).y > ymax Then
                ymax = linie(punktcount).y
                yp = punktcount
            End If
        Next

        'vorheriger Punkt
        Dim p_previous As Integer
        Dim p_next As Integer

        ' The point after the last one wraps to index 0.
        If yp = länge - 1 Then
            p_next = 0
        Else
            p_next = yp + 1
        End If

        If yp = 0 Then
            ' Index 0 takes länge - 2 as its predecessor, not länge - 1, because a closed chain
            ' repeats its first point as its last point (tempkonturgeschlossen snaps it). Using
            ' länge - 1 would give the same point.
            p_previous = länge - 2
        Else
            p_previous = yp - 1
        End If

        ' When the next point lies exactly below the top point, the direction is read from the
        ' previous point instead, further down.
        If linie(yp).x <> linie(p_next).x Then  'Es muss zwischen Rechts- und Linkskurve unterschieden werden
            ' If both neighbours lie on the same side of the top point, the steeper edge decides.
            ' The slopes dx/dy are compared, and both dy values are 0 or negative because yp is
            ' the highest point. Example: top (0,10), next (5,0), previous (2,0) give -0.5 against
            ' -0.2, so the result is clockwise.
            If Math.Sign(linie(yp).x - linie(p_next).x) = Math.Sign(linie(yp).x - linie(p_previous).x) Then
                dx_next = linie(p_next).x - linie(yp).x
                dx_previous = linie(p_previous).x - linie(yp).x
                dy_next = linie(p_next).y - linie(yp).y
                dy_previous = linie(p_previous).y - linie(yp).y

                ' A neighbour at the same height has no finite slope. It gets Single.MaxValue when
                ' it lies to the right and Single.MinValue, the most negative value, when it lies
                ' to the left.
                If dy_next <> 0 Then
                    quotient_next = dx_next / dy_next
                Else
                    If dx_next > 0 Then
                        quotient_next = Single.MaxValue
                    Else
                        quotient_next = Single.MinValue
                    End If
                End If

                If dy_previous <> 0 Then
                    quotient_previous = dx_previous / dy_previous
                Else
                    If dx_previous > 0 Then
                        quotient_previous = Single.MaxValue
                    Else
                        quotient_previous = Single.MinValue
                    End If
                End If
                If quotient_next > quotient_previous Then
                    direction = drehrichtung_gegenuhrzeigersinn
                Else
                    direction = drehrichtung_uhrzeigersinn
                End If
            Else
                ' The neighbours lie on opposite sides. If the path leaves the top point towards
                ' the left, it runs counterclockwise. Example: previous (5,0), top (0,10), next
                ' (-5,0).
                If linie(yp).x > linie(p_next).x Then
                    direction = drehrichtung_gegenuhrzeigersinn
                Else
                    direction = drehrichtung_uhrzeigersinn
                End If
            End If
        Else
            ' The next point is straight below, so a previous point to the right means
            ' counterclockwise. Example: previous (5,0), top (0,10), next (0,0).
            If linie(yp).x < linie(p_previous).x Then
                direction = drehrichtung_gegenuhrzeigersinn
            Else
                direction = drehrichtung_uhrzeigersinn
            End If
        End If

        konturfräsrichtung = direction

    End Function

    ''' <summary>
    ''' Adds a drilling as a one-point contour that is selected and has automatic depth and order.
    ''' No offset is computed; instead, offset point 0 is set to the position, so code that reads
    ''' offset points sees the hole centre.
    ''' </summary>
    Public Sub addbohrung(ByVal position As hauptklasse.punktstruktur, ByVal werkzeug As String)

        Call deselect_all()
        Call prüfe_arrayspeicher()

        konturen(konturenzeiger) = New class_konturen
        konturen(konturenzeiger).werkzeug = werkzeug
        konturen(konturenzeiger).typ = hauptklasse.kt_bohrung
        konturen(konturenzeiger).name = konturtypbezeichnung(hauptklasse.kt_bohrung) & konturenzeiger + 1
        konturen(konturenzeiger).addpoint(position)
        konturen(konturenzeiger).offsetpunkte(0) = position
        konturen(konturenzeiger).tiefe = hauptklasse.c_automatik
        konturen(konturenzeiger).starttiefe = hauptklasse.c_automatik
        konturen(konturenzeiger).reihenfolge = hauptklasse.c_automatik
        konturen(konturenzeiger).selected = True
        konturenzeiger = konturenzeiger + 1

    End Sub

    ''' <summary>
    ''' Grows the array by 10 slots, keeping its contents, as soon as the count reaches the upper
    ''' bound. Example: with bound 10 and a count of 10, the bound becomes 20, so a slot stays free
    ''' after the next write.
    ''' </summary>
    Public Sub prüfe_arrayspeicher()

        If konturenzeiger = UBound(konturen) Then
            ReDim Preserve konturen(UBound(konturen) + 10)
        End If

    End Sub

    ''' <summary>
    ''' Reports whether ausschlusskontur appears in kontur's räumausschluss list. A negative kontur,
    ''' such as -1 from get_nearest, gives False without touching the array.
    ''' </summary>
    Public Function isräumausschlusskontur(ByVal kontur As Integer, ByVal ausschlusskontur As Integer) As Boolean

        Dim counter As Integer

        isräumausschlusskontur = False

        If kontur >= 0 Then
            For counter = 0 To konturen(kontur).räumausschlussobjektzeiger - 1
                If hauptklasse.fräsobjekte.konturen(kontur).räumausschlussobjekte(counter) = ausschlusskontur Then
                    isräumausschlusskontur = True
                End If
            Next
        End If


    End Function

    ''' <summary>
    ''' Writes the NC code for one contour. It changes the tool, writes the name as a comment and
    ''' resolves the depths, then writes an optional roughing pocket followed by the type-specific
    ''' finishing pass. The tool's senkrechteintauchen flag chooses vertical plunging or the ramped
    ''' variants.
    ''' </summary>
    Public Sub programmieren(ByVal sw As System.IO.StreamWriter, ByVal kontur As Integer)

        Dim startdepth As Single
        Dim enddepth As Single
        Dim werkzeuginfos As werkzeugstruktur

        werkzeuginfos = werkzeuginfo(konturen(kontur).werkzeug)

        hauptklasse.simrotated = False

        ' Each call increments the global counter and records it on the contour, so
        ' tatsächlichereihenfolge holds the position in which the contour was actually written.
        hauptklasse.aktuellereihenfolge = hauptklasse.aktuellereihenfolge + 1
        konturen(kontur).tatsächlichereihenfolge = hauptklasse.aktuellereihenfolge

        Call toolchange(sw, konturen(kontur).werkzeug)
        nc_kommentar(sw, konturen(kontur).name)

        ' An automatic end depth is taken from automatiktiefe(), and an automatic start depth
        ' becomes 0.
        If konturen(kontur).tiefe = hauptklasse.c_automatik Then
            enddepth = automatiktiefe()
        Else
            enddepth = konturen(kontur).tiefe
        End If

        If konturen(kontur).starttiefe = hauptklasse.c_automatik Then
            startdepth = 0
        Else
            startdepth = konturen(kontur).starttiefe
        End If

        If konturen(kontur).räumen Then
            ' The pocket is recomputed right before output, so it reflects current exclusions and
            ' depths. The roughing pass always comes before the finishing pass.
            konturen(kontur).tasche_räumen()
            nc_kommentar(sw, "Räumen")
            If werkzeuginfos.senkrechteintauchen Then
                konturen(kontur).prog_räumen(sw, startdepth, enddepth, konturen(kontur).werkzeug)
            Else
                konturen(kontur).prog_räumen_rampenförmig(sw, startdepth, enddepth, konturen(kontur).werkzeug)
            End If
            nc_kommentar(sw, "Schlichten")
        End If

        ' Holes and parts share the same contour routines. A type outside the four cases gets only
        ' the tool change, the name comment and any pocket output.
        Select Case konturen(kontur).typ

            Case hauptklasse.kt_bohrung

                konturen(kontur).prog_bohrung(sw, startdepth, enddepth)

            Case hauptklasse.kt_teil

                If werkzeuginfos.senkrechteintauchen Then
                    konturen(kontur).prog_kontur(sw, startdepth, enddepth)
                Else
                    konturen(kontur).prog_kontur_rampenförmig(sw, startdepth, enddepth)
                End If

            Case hauptklasse.kt_loch

                If werkzeuginfos.senkrechteintauchen Then
                    konturen(kontur).prog_kontur(sw, startdepth, enddepth)
                Else
                    konturen(kontur).prog_kontur_rampenförmig(sw, startdepth, enddepth)
                End If

            Case hauptklasse.kt_gravur

                If werkzeuginfos.senkrechteintauchen Then
                    konturen(kontur).prog_gravur(sw, startdepth, enddepth)
                Else
                    konturen(kontur).prog_gravur_rampenförmig(sw, startdepth, enddepth)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Adds ausschlusskontur to kontur's räumausschluss list. It ignores -1 and a contour referring
    ''' to itself, and accepts only parts (kt_teil). Accepting one turns on räumen for kontur and
    ''' recomputes its pocket at once, while any other type shows hinweis(17).
    ''' </summary>
    Public Sub add_räumausschluss(ByVal kontur As Integer, ByVal ausschlusskontur As Integer)

        If ausschlusskontur <> -1 AndAlso kontur <> ausschlusskontur Then
            If hauptklasse.fräsobjekte.konturen(ausschlusskontur).typ = hauptklasse.kt_teil Then
                hauptklasse.fräsobjekte.konturen(kontur).add_räumausschlusskontur(ausschlusskontur)
                hauptklasse.fräsobjekte.konturen(kontur).räumen = True
                hauptklasse.fräsobjekte.konturen(kontur).tasche_räumen()
            Else
                hinweis(17)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Starting from DXF line konturnummer, greedily extends the temp chain from its last point to
    ''' the nearest unused line end until the chain closes within konturkettentoleranz_automatik,
    ''' and then stores it. Outside zauberstabmodus all used flags are reset first. In that mode
    ''' they are kept, so lines taken by earlier calls are not reused.
    ''' </summary>
    Public Sub erzeuge_geschlossene_objektkonturkette(ByVal konturnummer As Integer, ByVal zauberstabmodus As Boolean)

        Dim abstand As Single
        Dim [continue] As Boolean = True
        Dim success As Boolean = False
        Dim konturindex As Integer
        Dim ergänzungsobjekt As Integer
        Dim liniennummer As Integer
        Dim ergänzungsrichtung As Integer

        If Not zauberstabmodus Then hauptklasse.dxf.unuse_all()

        hauptklasse.tempkonturzeiger = 0
        ' Both ends of the start line seed the chain, so every later step has a previous segment
        ' for the rückfahrlinie check.
        hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).x = hauptklasse.dxf.linien(konturnummer).p1.x
        hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).y = hauptklasse.dxf.linien(konturnummer).p1.y
        hauptklasse.tempkonturzeiger = hauptklasse.tempkonturzeiger + 1

        hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).x = hauptklasse.dxf.linien(konturnummer).p2.x
        hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).y = hauptklasse.dxf.linien(konturnummer).p2.y
        hauptklasse.tempkonturzeiger = hauptklasse.tempkonturzeiger + 1

        hauptklasse.dxf.used(konturnummer) = True

        Do While [continue]

            [continue] = False

            Dim minabstand As Single
            minabstand = hauptklasse.c_max

            ' konturindex starts at 0 and afterwards holds the line chosen last. The window of two
            ' lines on either side of it is searched first, and the bounds keep that window inside
            ' 0 to linienzeiger - 1.
            If konturindex > 2 And konturindex < hauptklasse.dxf.linienzeiger - 3 Then
                'zuerst die Umliegendenkonturen prüfen
                For liniennummer = konturindex - 2 To konturindex + 2

                    If Not hauptklasse.dxf.used(liniennummer) Then

                        abstand = abstand_punkt_punkt(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1), hauptklasse.dxf.linien(liniennummer).p1)
                        ' A line is joined at its p1 (ergänzungsrichtung 1, so p2 is appended)
                        ' unless it would run straight back along the last chain segment.
                        If abstand < minabstand AndAlso Not rückfahrlinie(convert2linie(hauptklasse.dxf.linien(liniennummer).p1, hauptklasse.dxf.linien(liniennummer).p2), convert2linie(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 2), hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1))) Then
                            minabstand = abstand
                            ergänzungsobjekt = liniennummer
                            ergänzungsrichtung = 1
                            konturindex = liniennummer
                            ' An exact match cannot be beaten, so the remaining search is skipped.
                            If abstand = 0 Then GoTo skipnachsehen
                        End If

                        abstand = abstand_punkt_punkt(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1), hauptklasse.dxf.linien(liniennummer).p2)
                        If abstand < minabstand AndAlso Not rückfahrlinie(convert2linie(hauptklasse.dxf.linien(liniennummer).p2, hauptklasse.dxf.linien(liniennummer).p1), convert2linie(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 2), hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1))) Then
                            minabstand = abstand
                            ergänzungsobjekt = liniennummer
                            ergänzungsrichtung = 2
                            konturindex = liniennummer
                            If abstand = 0 Then GoTo skipnachsehen
                        End If

                    End If

                Next
            End If

            ' The full scan keeps the minabstand found by the window search, so it only replaces a
            ' candidate with a strictly closer one.
            For liniennummer = 0 To hauptklasse.dxf.linienzeiger - 1

                If Not hauptklasse.dxf.used(liniennummer) Then

                    abstand = abstand_punkt_punkt(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1), hauptklasse.dxf.linien(liniennummer).p1)
                    If abstand < minabstand AndAlso Not rückfahrlinie(convert2linie(hauptklasse.dxf.linien(liniennummer).p1, hauptklasse.dxf.linien(liniennummer).p2), convert2linie(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 2), hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1))) Then
                        minabstand = abstand
                        ergänzungsobjekt = liniennummer
                        ergänzungsrichtung = 1
                        konturindex = liniennummer
                        If abstand = 0 Then GoTo skipnachsehen
                    End If

                    abstand = abstand_punkt_punkt(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1), hauptklasse.dxf.linien(liniennummer).p2)
                    If abstand < minabstand AndAlso Not rückfahrlinie(convert2linie(hauptklasse.dxf.linien(liniennummer).p2, hauptklasse.dxf.linien(liniennummer).p1), convert2linie(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 2), hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1))) Then
                        minabstand = abstand
                        ergänzungsobjekt = liniennummer
                        ergänzungsrichtung = 2
                        konturindex = liniennummer
                        If abstand = 0 Then GoTo skipnachsehen
                    End If

                End If

            Next
skipnachsehen:

            ' The best gap must be below the tolerance. Otherwise no line is added and [continue]
            ' stays False.
            If minabstand < hauptklasse.konturkettentoleranz_automatik Then

                hauptklasse.dxf.used(ergänzungsobjekt) = True

                If ergänzungsrichtung = 1 Then
                    hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).x = hauptklasse.dxf.linien(ergänzungsobjekt).p2.x
                    hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).y = hauptklasse.dxf.linien(ergänzungsobjekt).p2.y
                Else
                    hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).x = hauptklasse.dxf.linien(ergänzungsobjekt).p1.x
                    hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).y = hauptklasse.dxf.linien(ergänzungsobjekt).p1.y
                End If

                hauptklasse.tempkonturzeiger = hauptklasse.tempkonturzeiger + 1

                ' If the chain grows past max_tempkonturpunkte, a message is shown, the chain is
                ' emptied and the method ends.
                If hauptklasse.tempkonturzeiger > hauptklasse.max_tempkonturpunkte Then
                    Call hinweis(26)
                    hauptklasse.tempkonturzeiger = 0
                    Exit Sub
                End If

                [continue] = True

            End If

            ' The view is redrawn every 2000 points so long chains show progress.
            If hauptklasse.tempkonturzeiger Mod 2000 = 0 Then hauptklasse.Refresh()

            ' Dead end on a chain that should close: the last point is dropped and the search is
            ' retried from the previous point. The abandoned line stays marked as used, so the
            ' retry looks elsewhere. Engravings may end open.
            If Not [continue] And Not tempkonturgeschlossen(hauptklasse.konturkettentoleranz_automatik) And hauptklasse.tempkonturzeiger > 2 And Not hauptklasse.konturtyp = hauptklasse.kt_gravur Then
                hauptklasse.tempkonturzeiger = hauptklasse.tempkonturzeiger - 1
                [continue] = True
            End If

            ' tempkonturgeschlossen also snaps the last point onto the first before the chain is
            ' stored by newline.
            If tempkonturgeschlossen(hauptklasse.konturkettentoleranz_automatik) Then
                hauptklasse.Refresh()
                Call speichere_temp_kontur()
                [continue] = False
                success = True
            End If

        Loop
        ' A chain that did not close is reported with hinweis(27) and discarded, unless it is an
        ' engraving or runs in zauberstabmodus.
        If Not success And Not hauptklasse.konturtyp = hauptklasse.kt_gravur And Not zauberstabmodus Then
            Call hinweis(27)
            hauptklasse.tempkonturzeiger = 0
        End If

    End Sub

    ''' <summary>
    ''' Click-driven chaining. The first click splits the DXF line under the cursor and starts the
    ''' chain with its two ends. A later click, while branches are pending, takes the branch nearest
    ''' the click, and the chain is stored if it closes. Either way,
    ''' halbautomatik_verzweigungensuchen then follows the unambiguous continuations.
    ''' </summary>
    Public Sub erzeuge_geschlossene_objektkonturkette_halbautomatisch(ByVal punkt As hauptklasse.punktstruktur)

        Dim konturnummer As Integer
        Dim counter As Integer
        Dim abstand As Single = hauptklasse.c_max
        Dim nearest_branching As Integer

        Call hauptklasse.dxf.unuse_all()

        If hauptklasse.tempkonturzeiger = 0 Then
            'konturzeiger in 0, ausgangspunkt muss selektiert werden
            Call hauptklasse.dxf.split(hauptklasse.dxf.get_nearest_line(punkt).kontur)
            Call hauptklasse.dxf.delete_selected()
            ' The nearest line is looked up again after the split and deletion, since those calls
            ' change the line list.
            konturnummer = hauptklasse.dxf.get_nearest_line(punkt).kontur

            hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).x = hauptklasse.dxf.linien(konturnummer).p1.x
            hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).y = hauptklasse.dxf.linien(konturnummer).p1.y
            hauptklasse.tempkonturzeiger = hauptklasse.tempkonturzeiger + 1

            hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).x = hauptklasse.dxf.linien(konturnummer).p2.x
            hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).y = hauptklasse.dxf.linien(konturnummer).p2.y
            hauptklasse.tempkonturzeiger = hauptklasse.tempkonturzeiger + 1

            hauptklasse.dxf.used(konturnummer) = True
        ElseIf hauptklasse.halbautomatikverzweigungenzeiger > 0 Then
            'konturzeiger in verzweigung, zweig muss selektiert werden
            For counter = 0 To hauptklasse.halbautomatikverzweigungenzeiger - 1
                ' Strict < keeps the first of equally near branches. nearest_branching starts at
                ' 0, and the list is not empty in this branch.
                If abstand_punkt_punkt(punkt, hauptklasse.halbautomatikverzweigungen(counter).punkt) < abstand Then
                    abstand = abstand_punkt_punkt(punkt, hauptklasse.halbautomatikverzweigungen(counter).punkt)
                    nearest_branching = counter
                End If
            Next
            hauptklasse.dxf.used(hauptklasse.halbautomatikverzweigungen(nearest_branching).konturnummer) = True

            hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).x = hauptklasse.halbautomatikverzweigungen(nearest_branching).punkt.x
            hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).y = hauptklasse.halbautomatikverzweigungen(nearest_branching).punkt.y
            hauptklasse.tempkonturzeiger = hauptklasse.tempkonturzeiger + 1

            If hauptklasse.tempkonturzeiger > hauptklasse.max_tempkonturpunkte Then
                Call hinweis(26)
                hauptklasse.tempkonturzeiger = 0
                Exit Sub
            End If
            ' The closure test uses the half-automatic tolerance, and a closed chain is stored
            ' without a further search.
            If tempkonturgeschlossen(hauptklasse.konturkettentoleranz_halbautomatik) Then
                Call speichere_temp_kontur()
                Exit Sub
            End If
        End If

        Call halbautomatik_verzweigungensuchen()

    End Sub
    ''' <summary>
    ''' Repeatedly collects the possible continuations at the chain's end and follows one
    ''' automatically when there is only one candidate, or only one within the tighter vorzugspunkt
    ''' tolerance. It stops when it cannot decide, leaving the candidates in
    ''' halbautomatikverzweigungen for the next click, or when the chain closes and is stored.
    ''' </summary>
    Public Sub halbautomatik_verzweigungensuchen()

        Dim gefunden As Boolean = True
        Dim counter As Integer
        Dim startpunkt_gefunden As Integer
        Dim startpunkt_zeiger As Integer = 0

        'durch die tempräge durchgehen und die verzweigungen finden
        Do While gefunden And Not tempkonturgeschlossen(hauptklasse.konturkettentoleranz_halbautomatik)

            startpunkt_zeiger = 0
            gefunden = False

            hauptklasse.halbautomatikverzweigungenzeiger = 0

            'alle in Frage kommenden Linien aufsplitten
            For counter = 0 To hauptklasse.dxf.linienzeiger - 1
                If Not hauptklasse.dxf.used(counter) Then

                    If abstand_punkt_punkt(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1), hauptklasse.dxf.linien(counter).p1) < hauptklasse.konturkettentoleranz_halbautomatik Then
                        hauptklasse.dxf.split(counter)
                    End If
                    If abstand_punkt_punkt(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1), hauptklasse.dxf.linien(counter).p2) < hauptklasse.konturkettentoleranz_halbautomatik Then
                        hauptklasse.dxf.split(counter)
                    End If

                End If
            Next

            'alle aufgesplitteten linien prüfen, welche analge ist
            For counter = 0 To hauptklasse.dxf.linienzeiger - 1
                ' Candidates are recorded only while the count is below the array's upper bound.
                If Not hauptklasse.dxf.used(counter) AndAlso hauptklasse.halbautomatikverzweigungenzeiger < UBound(hauptklasse.halbautomatikverzweigungen) Then

                    If abstand_punkt_punkt(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1), hauptklasse.dxf.linien(counter).p1) < hauptklasse.konturkettentoleranz_halbautomatik AndAlso Not rückfahrlinie(convert2linie(hauptklasse.dxf.linien(counter).p1, hauptklasse.dxf.linien(counter).p2), convert2linie(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 2), hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1))) Then

                        ' A candidate stores the line's far end as the point to append.
                        ' startpunkt_zeiger counts candidates whose near end lies within the
                        ' vorzugspunkt tolerance, and startpunkt_gefunden remembers the last of
                        ' them.
                        hauptklasse.halbautomatikverzweigungen(hauptklasse.halbautomatikverzweigungenzeiger).punkt = hauptklasse.dxf.linien(counter).p2
                        hauptklasse.halbautomatikverzweigungen(hauptklasse.halbautomatikverzweigungenzeiger).konturnummer = counter
                        If abstand_punkt_punkt(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1), hauptklasse.dxf.linien(counter).p1) < hauptklasse.konturkettentoleranz_halbautomatik_vorzugspunkt Then
                            startpunkt_gefunden = hauptklasse.halbautomatikverzweigungenzeiger
                            startpunkt_zeiger = startpunkt_zeiger + 1
                        End If
                        hauptklasse.halbautomatikverzweigungenzeiger = hauptklasse.halbautomatikverzweigungenzeiger + 1
                    End If
                    If abstand_punkt_punkt(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1), hauptklasse.dxf.linien(counter).p2) < hauptklasse.konturkettentoleranz_halbautomatik AndAlso Not rückfahrlinie(convert2linie(hauptklasse.dxf.linien(counter).p2, hauptklasse.dxf.linien(counter).p1), convert2linie(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 2), hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1))) Then
                        hauptklasse.halbautomatikverzweigungen(hauptklasse.halbautomatikverzweigungenzeiger).punkt = hauptklasse.dxf.linien(counter).p1
                        hauptklasse.halbautomatikverzweigungen(hauptklasse.halbautomatikverzweigungenzeiger).konturnummer = counter
                        If abstand_punkt_punkt(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1), hauptklasse.dxf.linien(counter).p2) < hauptklasse.konturkettentoleranz_halbautomatik_vorzugspunkt Then
                            startpunkt_gefunden = hauptklasse.halbautomatikverzweigungenzeiger
                            startpunkt_zeiger = startpunkt_zeiger + 1
                        End If
                        hauptklasse.halbautomatikverzweigungenzeiger = hauptklasse.halbautomatikverzweigungenzeiger + 1
                    End If

                End If
            Next

            ' No way to continue: the tool switches to point-by-point entry and updates its
            ' buttons. gefunden stays False, so the loop ends.
            If hauptklasse.halbautomatikverzweigungenzeiger = 0 Then
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_punktweise
                hauptklasse.punktsetzmodus = hauptklasse.psm_punkt
                show_konturmodusbuttons()
                show_punktmodusbuttons()
            End If

            If hauptklasse.halbautomatikverzweigungenzeiger = 1 Then
                hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).x = hauptklasse.halbautomatikverzweigungen(0).punkt.x
                hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).y = hauptklasse.halbautomatikverzweigungen(0).punkt.y
                hauptklasse.tempkonturzeiger = hauptklasse.tempkonturzeiger + 1
                ' During automatic following, the view is redrawn every 50 points.
                If hauptklasse.tempkonturzeiger Mod 50 = 0 Then hauptklasse.Refresh()
                If hauptklasse.tempkonturzeiger > hauptklasse.max_tempkonturpunkte Then
                    Call hinweis(26)
                    hauptklasse.tempkonturzeiger = 0
                    Exit Sub
                End If

                hauptklasse.dxf.used(hauptklasse.halbautomatikverzweigungen(0).konturnummer) = True
                gefunden = True
            End If

            ' With several candidates, exactly one preferred candidate is followed. Two or more
            ' preferred candidates, or none, stop the loop for a user choice.
            If hauptklasse.halbautomatikverzweigungenzeiger > 1 And startpunkt_zeiger = 1 Then
                hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).x = hauptklasse.halbautomatikverzweigungen(startpunkt_gefunden).punkt.x
                hauptklasse.tempkontur(hauptklasse.tempkonturzeiger).y = hauptklasse.halbautomatikverzweigungen(startpunkt_gefunden).punkt.y
                hauptklasse.tempkonturzeiger = hauptklasse.tempkonturzeiger + 1
                If hauptklasse.tempkonturzeiger Mod 50 = 0 Then hauptklasse.Refresh()
                If hauptklasse.tempkonturzeiger > hauptklasse.max_tempkonturpunkte Then
                    Call hinweis(26)
                    hauptklasse.tempkonturzeiger = 0
                    Exit Sub
                End If

                hauptklasse.dxf.used(hauptklasse.halbautomatikverzweigungen(startpunkt_gefunden).konturnummer) = True
                gefunden = True
            End If

            If tempkonturgeschlossen(hauptklasse.konturkettentoleranz_halbautomatik) Then
                Call speichere_temp_kontur()
                gefunden = False
            End If
        Loop

    End Sub

    ''' <summary>
    ''' Reports whether two segments point in exactly opposite directions. Unit direction vectors
    ''' are rounded to 3 decimals, their absolute components must match within 0.01, and the signs
    ''' must cancel in x and in y. A zero-length segment gives False.
    ''' </summary>
    Public Function rückfahrlinie(ByVal linie1 As hauptklasse.linienstruktur, ByVal linie2 As hauptklasse.linienstruktur) As Boolean

        Dim dx1 As Single
        Dim dx2 As Single
        Dim dy1 As Single
        Dim dy2 As Single
        Dim length1 As Single
        Dim length2 As Single

        rückfahrlinie = False

        'testen, ob es sich um eine rückfahrlinie handelt

        length1 = abstand_punkt_punkt(linie1.p1, linie1.p2)
        length2 = abstand_punkt_punkt(linie2.p1, linie2.p2)

        If length1 > 0 And length2 > 0 Then

            dx1 = Math.Round((linie1.p1.x - linie1.p2.x) / length1, 3)
            dx2 = Math.Round((linie2.p1.x - linie2.p2.x) / length2, 3)
            dy1 = Math.Round((linie1.p1.y - linie1.p2.y) / length1, 3)
            dy2 = Math.Round((linie2.p1.y - linie2.p2.y) / length2, 3)
            ' Example: last segment (0,0)→(10,0) gives (-1,0), and candidate (10,0)→(5,0) gives
            ' (1,0), so the result is True. Candidate (10,0)→(10,5) gives (0,-1), so the result is
            ' False.
            If Math.Abs(Math.Abs(dx1) - Math.Abs(dx2)) < 0.01 AndAlso _
         Math.Abs(Math.Abs(dy1) - Math.Abs(dy2)) < 0.01 AndAlso _
         Math.Sign(dx1) + Math.Sign(dx2) = 0 AndAlso _
         Math.Sign(dy1) + Math.Sign(dy2) = 0 Then

                rückfahrlinie = True

            End If
        End If

    End Function

    ''' <summary>
    ''' A chain counts as closed when it has at least 4 points and its last point lies within
    ''' toleranz of its first. As a side effect, the last point is overwritten with the first so the
    ''' closure is exact.
    ''' </summary>
    Public Function tempkonturgeschlossen(ByVal toleranz As Single) As Boolean

        tempkonturgeschlossen = False
        If hauptklasse.tempkonturzeiger > 3 Then
            If abstand_punkt_punkt(hauptklasse.tempkontur(0), hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1)) < toleranz Then
                hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1) = hauptklasse.tempkontur(0)
                tempkonturgeschlossen = True
            End If
        End If

    End Function

    Public Sub speichere_temp_kontur()

        ' newline copies the points and resets tempkonturzeiger, so the temp chain is empty
        ' afterwards. The tool and type are the ones currently chosen in hauptklasse.
        hauptklasse.fräsobjekte.newline(hauptklasse.tempkontur, hauptklasse.tempkonturzeiger, werkzeugliste(aktuelleswerkzeug).name, hauptklasse.konturtyp)
        show_konturinfos()

    End Sub

    ''' <summary>
    ''' Handles one click while points are placed by hand. Depending on the click and the flags, it
    ''' appends the snapped point, removes or truncates points, or closes the chain on its first
    ''' point.
    ''' </summary>
    Public Sub addkonturpunkt(ByVal klickpunkt As hauptklasse.punktstruktur, ByVal doppeltepunkteerlauben As Boolean, ByVal löschprüfung As Boolean)

        Dim addpoint As Boolean = True
        Dim konturschließung As Boolean = False
        Dim doubleidx As Integer = -1
        Dim counter As Integer
        Dim actualpoint As hauptklasse.punktstruktur

            ' The click is first snapped according to the current point-setting option.
            actualpoint = hauptklasse.punkt_entsprechend_punktsetzoption(klickpunkt)

            'testen, ob kurve geschlossen werden soll
            If abstand_punkt_punkt(actualpoint, klickpunkt) * zoom < hauptklasse.c_klicktoleranz Then

                ' A point within 0.01 of an existing chain point counts as a repeat, and the first
                ' match wins.
                For counter = 0 To hauptklasse.tempkonturzeiger - 1
                    If abstand_punkt_punkt(actualpoint, hauptklasse.tempkontur(counter)) < 0.01 Then
                        addpoint = False
                        doubleidx = counter
                        Exit For
                    End If
                Next

                'nur ausführen, wenn letztpunktprüfung aktiv ist
                If löschprüfung Then

                    If Not addpoint Then
                        'Doppelten punkt gefunden: Ist es der letzte oder ist es der erste?
                        If doubleidx = hauptklasse.tempkonturzeiger - 1 Then
                            hauptklasse.tempkonturzeiger = hauptklasse.tempkonturzeiger - 1
                            Exit Sub
                        ElseIf Not doubleidx = 0 Then
                            hauptklasse.tempkonturzeiger = doubleidx + 1
                            Exit Sub
                        End If
                    End If

                    ' In free mode, a click within 5 screen units of the last point removes that
                    ' point.
                    If hauptklasse.punktsetzmodus = hauptklasse.psm_frei And hauptklasse.tempkonturzeiger > 0 Then
                        If abstand_punkt_punkt(actualpoint, hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1)) * zoom < 5 Then
                            hauptklasse.tempkonturzeiger = hauptklasse.tempkonturzeiger - 1
                            Exit Sub
                        End If
                    End If

                End If

                ' Clicking the first point while the chain has at least 2 points closes the chain
                ' by appending an exact copy of the first point.
                If hauptklasse.tempkonturzeiger > 1 And doubleidx = 0 Then
                    addpoint = True
                    konturschließung = True
                    actualpoint.x = hauptklasse.tempkontur(0).x
                    actualpoint.y = hauptklasse.tempkontur(0).y
                End If

                ' A repeated point is appended only when doppeltepunkteerlauben is set.
                If addpoint Or doppeltepunkteerlauben Then
                    hauptklasse.tempkontur(hauptklasse.tempkonturzeiger) = actualpoint
                    hauptklasse.tempkonturzeiger = hauptklasse.tempkonturzeiger + 1
                    If hauptklasse.tempkonturzeiger > hauptklasse.max_tempkonturpunkte Then
                        Call hinweis(26)
                        hauptklasse.tempkonturzeiger = 0
                        Exit Sub
                    End If
                End If

                ' Closed chains are stored at once, except engravings, which stay in the temp
                ' chain.
                If konturschließung And Not hauptklasse.konturtyp = hauptklasse.kt_gravur Then
                    Call hauptklasse.fräsobjekte.speichere_temp_kontur()
                End If
            End If

    End Sub

    ''' <summary>
    ''' Returns the index of the first selected contour.
    ''' </summary>
    Public Function get_selected() As Integer

        Dim counter As Integer

        ' Nothing converts to 0 for an Integer, so the result is 0 when no contour is selected.
        get_selected = Nothing

        For counter = 0 To konturenzeiger - 1
            If hauptklasse.fräsobjekte.konturen(counter).selected = True Then
                get_selected = counter
                Exit For
            End If
        Next
    End Function

End Class
