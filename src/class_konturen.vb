' Holds one machining contour as a polyline in originalpunkte, derives a tool-offset path from it,
' and writes toolpath moves to a StreamWriter for drill points, contours, engravings and cleared
' pockets. berechne_offsetkontur builds offsetpunkte by running offsetkorrektur, addfreifräsungen
' and spitzenkorrektur in that order where they apply, and later steps read that path. Breaks are
' stored as fractions of offsetkonturlänge, which punktposition and offsetkontur_von_bis convert
' to and from points. tasche_räumen fills räumpunkte with a zigzag hatch for prog_räumen. The
' prog_ methods take sections from sortierteunterbrechungslisteerstellen, and offsetkontur_von_bis
' writes each section into the shared konturausschnitt buffer, overwriting the previous one.
Imports Ixrefen.hauptklasse

Public Class class_konturen
    ''' <summary>
    ''' Result of isfreifräspunkt: whether a vertex index is listed in eckfreifräsungen and, if so,
    ''' the slot it sits in.
    ''' </summary>
    Structure freifräspunktstruktur
        Dim isfreifräspunkt As Boolean
        Dim punktnummer As Integer
    End Structure
    ''' <summary>
    ''' Count of used entries in originalpunkte; entries from this index on are free, and addpoint
    ''' grows the array before it runs short.
    ''' </summary>
    Public originalpunktzeiger As Integer
    Public originalpunkte(500) As punktstruktur
    Public offsetpunktzeiger As Integer
    ''' <summary>
    ''' Offset path; it can hold more points than originalpunktzeiger once addfreifräsungen and
    ''' spitzenkorrektur have inserted points, and addfreifräsungen replaces the whole array.
    ''' </summary>
    Public offsetpunkte(500) As punktstruktur
    ''' <summary>
    ''' Total length of the offset path, set at the end of berechne_offsetkontur; break positions
    ''' and the arguments of offsetkontur_von_bis are fractions of it.
    ''' </summary>
    Public offsetkonturlänge As Single
    ''' <summary>
    ''' Break positions as fractions 0 to 1 along the offset path, kept unsorted;
    ''' unterbrechungspunkte holds the matching coordinates used to hit them with a click, refreshed
    ''' by berechneunterbrechungspunkt.
    ''' </summary>
    Public unterbrechungen(50) As Single
    Public unterbrechungspunkte(50) As punktstruktur
    Public unterbrechungszeiger As Integer
    ''' <summary>
    ''' Indices into originalpunkte of vertices marked for a corner relief cut; eckfreifräspunkte
    ''' holds, in the same slot, the relief point addfreifräsungen computed for that vertex.
    ''' </summary>
    Public eckfreifräsungen(50) As Integer
    Public eckfreifräspunkte(50) As punktstruktur
    Public eckfreifräsungszeiger As Integer
    Public werkzeug As String
    Public typ As Integer
    Public name As String
    Public tiefe As Single
    Public starttiefe As Single
    Public reihenfolge As Integer
    Public unterbrechungslänge As Single
    Public gravuroffsetrichtung As Integer
    Public räumen As Boolean = False
    ''' <summary>
    ''' Indices into fräsobjekte.konturen whose offset paths tasche_räumen treats as islands that
    ''' the hatch must leave out.
    ''' </summary>
    Public räumausschlussobjekte(50) As Integer
    Public räumausschlussobjektzeiger As Integer
    ''' <summary>
    ''' Hatch path built by tasche_räumen; z holds c_unten for a point to reach at cutting depth or
    ''' c_oben for a lift, not a real height.
    ''' </summary>
    Public räumpunkte(10) As punktstruktur3d
    Public räumpunktzeiger As Integer
    Public selected As Boolean
    Public temporary As Boolean
    Public tatsächlichereihenfolge As Integer
    Public has_startpunkt As Boolean
    Public has_anfahrpunkt As Boolean
    ''' <summary>
    ''' When has_anfahrpunkt is set, prog_kontur and prog_kontur_rampenförmig move here first
    ''' instead of to the section start.
    ''' </summary>
    Public anfahrpunkt As punktstruktur

    ''' <summary>
    ''' Rebuilds the hatch, then the break points. The order matters: tasche_räumen ends by
    ''' recomputing the offset path at radius factor 1, and berechneunterbrechungspunkt places each
    ''' stored fraction on that path, so break markers follow any change of tool or points.
    ''' </summary>
    Public Sub neuberechnen()
        tasche_räumen()
        If unterbrechungszeiger > 0 Then
            For i As Integer = 0 To unterbrechungszeiger - 1
                berechneunterbrechungspunkt(i)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Appends one hatch point. The array grows by 1000 as soon as the counter reaches its upper
    ''' bound, so the next write always has a free slot.
    ''' </summary>
    Public Sub addräumkonturpunkt(ByVal x As Single, ByVal y As Single, ByVal z As Single)
        räumpunkte(räumpunktzeiger).x = x
        räumpunkte(räumpunktzeiger).y = y
        räumpunkte(räumpunktzeiger).z = z
        räumpunktzeiger += 1
        If UBound(räumpunkte) = räumpunktzeiger Then
            ReDim Preserve räumpunkte(räumpunktzeiger + 1000)
        End If
    End Sub
    ''' <summary>
    ''' Builds räumpunkte from vertical strokes spaced three quarters of the tool diameter apart.
    ''' Each stroke is intersected with the offset paths, the sorted crossings are paired into
    ''' inside spans, and consecutive strokes are joined along this contour's offset path. The
    ''' crossings use offset paths at factor 1.2, so strokes stop short of the finishing path; the
    ''' paths are set back to factor 1 at the end, also when räumen is False.
    ''' </summary>
    Public Sub tasche_räumen()
        Dim schnittpunkte_y(100) As Single
        Dim strichrichtung As Integer = 1
        Dim punkt As punktstruktur
        ' Sentinel x meaning that no stroke has been emitted yet, so the first stroke gets no
        ' connecting run along the contour.
        punkt.x = 100000000
        Dim i As Integer
        Dim endzeiger As Integer
        Dim x As Single
        Dim durchmessermal As Single
        Dim bereich As bereichsstruktur
        Dim p As punktstruktur
        Dim kontur As linienstruktur
        Dim anz As Integer
        Dim zeiger As Integer
        Dim letzter As Single
        Dim aktuell As Single

        If räumen Then

            berechne_offsetkontur(1.2)
            For i = 0 To räumausschlussobjektzeiger - 1
                fräsobjekte.konturen(räumausschlussobjekte(i)).berechne_offsetkontur(1.2)
            Next

            räumpunktzeiger = 0
            durchmessermal = modul_werkzeuge.werkzeuginfo(werkzeug).durchmesser * 3 / 4
            'x fest
            bereich = get_kontur_bereich()
            ' Starting one step in from the left edge keeps the first stroke off the edge of the
            ' box. Example: box x from 0 to 10 and tool diameter 4 give step 3 and strokes at 3, 6
            ' and 9.
            For x = bereich.p1.x + durchmessermal To bereich.p2.x Step durchmessermal

                anz = 0

                ' The stroke is a vertical segment over the full height of the bounding box, so it
                ' meets every edge that reaches this x.
                kontur.p1.x = x
                kontur.p2.x = x
                kontur.p1.y = bereich.p1.y
                kontur.p2.y = bereich.p2.y

                'offsetkontur(t)
                For i = 1 To offsetpunktzeiger - 1
                    ' Crossings with this contour's own offset path mark where the stroke enters
                    ' and leaves the pocket.
                    Dim sp As schnittpunktinfo = modul_geometriefunktionen.schnittpunkt_2er_linien(kontur, convert2linie(offsetpunkte(i - 1), offsetpunkte(i)), 0)
                    If sp.schnittpunkt = True Then
                        schnittpunkte_y(anz) = sp.punkt.y
                        anz += 1
                    End If
                Next

                'Ausschlusskonturen(t-1)
                For i = 0 To räumausschlussobjektzeiger - 1
                    ' Crossings with the island paths go into the same list, so after sorting the
                    ' spans alternate between inside the pocket and inside an island.
                    For j As Integer = 1 To fräsobjekte.konturen(räumausschlussobjekte(i)).offsetpunktzeiger - 1
                        Dim sp As schnittpunktinfo = modul_geometriefunktionen.schnittpunkt_2er_linien(kontur, convert2linie(fräsobjekte.konturen(räumausschlussobjekte(i)).offsetpunkte(j - 1), fräsobjekte.konturen(räumausschlussobjekte(i)).offsetpunkte(j)), 0)
                        If sp.schnittpunkt = True Then
                            schnittpunkte_y(anz) = sp.punkt.y
                            anz += 1
                        End If
                    Next
                Next

                ' Sorts only the first anz entries ascending, so each neighbouring pair bounds one
                ' span.
                System.Array.Sort(schnittpunkte_y, 0, anz)

                'doppelte Schnittpunkte entfernen
                For j As Integer = 1 To anz - 1
                    ' Crossings closer than 0.005 count as one, as when the stroke meets a vertex
                    ' shared by two segments; the later value is removed by shifting the rest
                    ' down. The Exit For stops once j reaches the new last index, because the For
                    ' bound was evaluated when the loop started.
                    If Math.Abs(schnittpunkte_y(j) - schnittpunkte_y(j - 1)) < 0.005 Then
                        For i = j To anz - 2
                            schnittpunkte_y(i) = schnittpunkte_y(i + 1)
                        Next
                        anz -= 1
                    End If
                    If j = anz - 1 Then Exit For
                Next

                ' An odd count leaves a crossing without a partner, for example at a tangent
                ' touch, and such a stroke is skipped without changing direction. Otherwise the
                ' direction alternates: the first stroke runs from the highest crossing down, the
                ' next from the lowest up.
                If anz Mod 2 = 0 Then
                    If strichrichtung = 1 Then
                        strichrichtung = -1
                        zeiger = anz - 1
                        endzeiger = 0
                    Else
                        strichrichtung = 1
                        zeiger = 0
                        endzeiger = anz - 1
                    End If
                    ' From the second stroke on, the previous stroke's end is joined to this
                    ' stroke's start along the offset path the shorter way round, with c_unten so
                    ' the tool stays down. A gap under 0.5 is travelled directly, a larger one
                    ' through the path's start. Example: an end at 0.9 and a start at 0.1 differ
                    ' by 0.8, so offsetkontur_von_bis(0.9, 0.1) wraps across the seam and covers
                    ' only 0.2 of the length.
                    If punkt.x <> 100000000 Then
                        p.x = x
                        p.y = schnittpunkte_y(zeiger)
                        aktuell = punktposition(p)
                        letzter = punktposition(punkt)
                        If Math.Abs(letzter - aktuell) < 0.5 Then
                            'nach unten
                            If aktuell > letzter Then
                                offsetkontur_von_bis(letzter, aktuell)
                                For i = 0 To konturausschnittzeiger - 1
                                    addräumkonturpunkt(konturausschnitt(i).x, konturausschnitt(i).y, c_unten)
                                Next
                                'nach oben
                            Else
                                ' Going backwards: the section is taken forward from aktuell to
                                ' letzter and added in reverse, so it still starts at the previous
                                ' stroke's end.
                                offsetkontur_von_bis(aktuell, letzter)
                                For i = konturausschnittzeiger - 1 To 0 Step -1
                                    addräumkonturpunkt(konturausschnitt(i).x, konturausschnitt(i).y, c_unten)
                                Next
                            End If
                        Else
                            'nach unten
                            If aktuell < letzter Then
                                offsetkontur_von_bis(letzter, aktuell)
                                For i = 0 To konturausschnittzeiger - 1
                                    addräumkonturpunkt(konturausschnitt(i).x, konturausschnitt(i).y, c_unten)
                                Next
                                'nach oben
                            Else
                                ' The section from aktuell forward to letzter wraps past the seam
                                ' and is added reversed, so the run leaves from the previous
                                ' stroke's end.
                                offsetkontur_von_bis(aktuell, letzter)
                                For i = konturausschnittzeiger - 1 To 0 Step -1
                                    addräumkonturpunkt(konturausschnitt(i).x, konturausschnitt(i).y, c_unten)
                                Next
                            End If
                        End If
                    End If
                    Dim v As Integer
                    ' The stroke starts at its first crossing and ends at its last, and the loop
                    ' below inserts a lift for every gap between pairs. Example: four crossings y0
                    ' < y1 < y2 < y3 going up give cut y0 to y1, lift, travel to y2, down, cut to
                    ' y3; going down, v starts at 2, lifting at y2 and coming down at y1.
                    addräumkonturpunkt(x, schnittpunkte_y(zeiger), c_unten)
                    For v = zeiger + strichrichtung To endzeiger - strichrichtung Step strichrichtung * 2

                        ' Between schnittpunkte_y(v) and schnittpunkte_y(v + strichrichtung) the line
                        ' is outside the area to clear. The -5 points mark lifting at
                        ' schnittpunkte_y(v) and setting down again at the next intersection.
                        addräumkonturpunkt(x, schnittpunkte_y(v), c_unten)
                        addräumkonturpunkt(x, schnittpunkte_y(v), c_oben)
                        addräumkonturpunkt(x, schnittpunkte_y(v + strichrichtung), c_oben)
                        addräumkonturpunkt(x, schnittpunkte_y(v + strichrichtung), c_unten)

                    Next
                    addräumkonturpunkt(x, schnittpunkte_y(endzeiger), c_unten)
                    'vorbereitung nächsten schleifendurchlauf
                    punkt.x = x
                    punkt.y = schnittpunkte_y(endzeiger)
                End If
            Next
        End If
        ' Puts the offset paths of this contour and its islands back to the plain tool radius that
        ' the other methods read, after the enlarged paths served for the crossings.
        berechne_offsetkontur(1)
        For i = 0 To räumausschlussobjektzeiger - 1
            fräsobjekte.konturen(räumausschlussobjekte(i)).berechne_offsetkontur(1)
        Next

    End Sub
    ''' <summary>
    ''' Reverses the vertex order in place and remaps the data that refers to it: a break at
    ''' fraction p moves to 1 - p and a relief corner at index i to originalpunktzeiger - 1 - i.
    ''' Example: with 11 points, index 2 becomes 8 and a break at 0.3 becomes 0.7. Engravings and
    ''' drill points are left as they are, and the offset path is not recomputed here.
    ''' </summary>
    Public Sub richtungumdrehen()
        If typ = kt_gravur Or typ = kt_bohrung Then Exit Sub
        ' A temporary copy is needed because reversing within one array would overwrite points not
        ' yet read.
        Dim punkt(originalpunktzeiger - 1) As punktstruktur
        For i As Integer = 0 To originalpunktzeiger - 1
            punkt(i) = originalpunkte(originalpunktzeiger - 1 - i)
        Next
        For i As Integer = 0 To originalpunktzeiger - 1
            originalpunkte(i) = punkt(i)
        Next
        For i As Integer = 0 To unterbrechungszeiger - 1
            unterbrechungen(i) = 1 - unterbrechungen(i)
        Next
        For i As Integer = 0 To eckfreifräsungszeiger - 1
            eckfreifräsungen(i) = originalpunktzeiger - 1 - eckfreifräsungen(i)
        Next
    End Sub
    Public Function getmittelpunkt() As punktstruktur
        Dim p As punktstruktur
        Dim i As Integer
        ' Starting from the inverted limits c_max and c_min lets the first point set all four
        ' bounds.
        Dim xmin As Single = c_max
        Dim xmax As Single = c_min
        Dim ymin As Single = c_max
        Dim ymax As Single = c_min
        For i = 0 To originalpunktzeiger - 1
            ' The result is the centre of the bounding box. An empty contour gives (0, 0).
            If originalpunkte(i).x > xmax Then xmax = originalpunkte(i).x
            If originalpunkte(i).x < xmin Then xmin = originalpunkte(i).x
            If originalpunkte(i).y > ymax Then ymax = originalpunkte(i).y
            If originalpunkte(i).y < ymin Then ymin = originalpunkte(i).y
        Next
        p.x = (xmin + xmax) / 2
        p.y = (ymin + ymax) / 2
        Return p
    End Function
    ''' <summary>
    ''' Lower left corner of the bounding box of the vertices; with no points both coordinates stay
    ''' at c_max.
    ''' </summary>
    Public Function geteckelinksunten() As punktstruktur
        Dim p As punktstruktur
        Dim i As Integer
        Dim xmin As Single = c_max
        Dim ymin As Single = c_max
        For i = 0 To originalpunktzeiger - 1
            If originalpunkte(i).x < xmin Then xmin = originalpunkte(i).x
            If originalpunkte(i).y < ymin Then ymin = originalpunkte(i).y
        Next
        p.x = xmin
        p.y = ymin
        Return p
    End Function
    ''' <summary>
    ''' Toggles a corner relief at a clicked point. The nearest vertex is found; if it is already
    ''' marked, or the click lies within 5 of an existing relief point after scaling by zoom, a mark
    ''' is removed, otherwise the vertex is added. A marked nearest vertex takes precedence over a
    ''' hit relief point. The offset path is then rebuilt so the relief points match the new list.
    ''' </summary>
    Public Sub addfreifräsecke(ByVal punkt As punktstruktur)
        Dim i As Integer
        Dim indexinzeiger As Integer
        Dim mindist As Single = c_max
        Dim freifräspunkt_getroffen As Boolean = False
        Dim minpoint As Integer
        For i = 0 To originalpunktzeiger - 1
            If abstand_punkt_punkt(punkt, originalpunkte(i)) < mindist Then
                mindist = abstand_punkt_punkt(punkt, originalpunkte(i))
                minpoint = i
            End If
        Next
        'checken ob punkt bereits als freifräspunkt eingetragen ist
        For i = 0 To eckfreifräsungszeiger - 1
            If abstand_punkt_punkt(punkt, eckfreifräspunkte(i)) * zoom < 5 Then
                freifräspunkt_getroffen = True
                indexinzeiger = i
                Exit For
            End If
        Next

        If isfreifräspunkt(minpoint).isfreifräspunkt Or freifräspunkt_getroffen = True Then
            If isfreifräspunkt(minpoint).isfreifräspunkt = True Then
                ' Removal shifts later entries down by one; eckfreifräspunkte is not shifted here,
                ' and the relief points of the remaining marks are recomputed through
                ' berechne_offsetkontur below.
                For i = isfreifräspunkt(minpoint).punktnummer To eckfreifräsungszeiger - 1
                    eckfreifräsungen(i) = eckfreifräsungen(i + 1)
                Next
            Else
                For i = indexinzeiger To eckfreifräsungszeiger - 1
                    eckfreifräsungen(i) = eckfreifräsungen(i + 1)
                Next
            End If
            eckfreifräsungszeiger -= 1
        Else
            eckfreifräsungen(eckfreifräsungszeiger) = minpoint
            eckfreifräsungszeiger += 1
        End If

        berechne_offsetkontur(1)
    End Sub
    ''' <summary>
    ''' Copies into the shared konturausschnitt the part of the offset path from fraction
    ''' startposition to fraction endposition, with interpolated end points and every vertex in
    ''' between. When endposition is not greater than startposition the section runs on to the
    ''' path's end and continues from its first point, so equal values give a whole loop. With a
    ''' path of zero length it returns at once and leaves konturausschnitt and its counter as they
    ''' were.
    ''' </summary>
    Public Sub offsetkontur_von_bis(ByVal startposition As Single, ByVal endposition As Single)
        If Not offsetkonturlänge > 0 Then Exit Sub

        Dim akt_L As Single
        Dim länge As Single
        Dim index As Single
        Dim d As Single
        konturausschnittzeiger = 0
        startposition *= offsetkonturlänge
        endposition *= offsetkonturlänge

        'startpunkt bestimmen
        akt_L = 0
        index = 0
        ' Skips whole segments while the start lies beyond them; <= makes a start exactly on a
        ' vertex begin on the following segment. Example: segments 10, 10 and 10 with start 0.5
        ' give 15, so the walk stops in segment 1 with d = 5, halfway along it.
        While akt_L + abstand_punkt_punkt(offsetpunkte(index), offsetpunkte(index + 1)) <= startposition
            akt_L += abstand_punkt_punkt(offsetpunkte(index), offsetpunkte(index + 1))
            index += 1
        End While

        länge = abstand_punkt_punkt(offsetpunkte(index), offsetpunkte(index + 1))
        d = startposition - akt_L

        konturausschnitt(konturausschnittzeiger).x = offsetpunkte(index).x + d / länge * (offsetpunkte(index + 1).x - offsetpunkte(index).x)
        konturausschnitt(konturausschnittzeiger).y = offsetpunkte(index).y + d / länge * (offsetpunkte(index + 1).y - offsetpunkte(index).y)
        konturausschnittzeiger += 1
        ' Wrap case: every remaining vertex up to the path's end is added, then the walk restarts
        ' from the first point at length zero.
        If endposition <= startposition Then
            For index = index + 1 To offsetpunktzeiger - 1
                konturausschnitt(konturausschnittzeiger) = offsetpunkte(index)
                konturausschnittzeiger += 1
            Next
            index = 0
            akt_L = 0
        End If

        ' Unlike the start walk this uses <, so an end exactly on a vertex finishes on the segment
        ' before it; each vertex passed is added to the section.
        While akt_L + abstand_punkt_punkt(offsetpunkte(index), offsetpunkte(index + 1)) < endposition
            akt_L += abstand_punkt_punkt(offsetpunkte(index), offsetpunkte(index + 1))
            index += 1
            konturausschnitt(konturausschnittzeiger) = offsetpunkte(index)
            konturausschnittzeiger += 1
        End While


        länge = abstand_punkt_punkt(offsetpunkte(index), offsetpunkte(index + 1))
        d = endposition - akt_L
        konturausschnitt(konturausschnittzeiger).x = offsetpunkte(index).x + d / länge * (offsetpunkte(index + 1).x - offsetpunkte(index).x)
        konturausschnitt(konturausschnittzeiger).y = offsetpunkte(index).y + d / länge * (offsetpunkte(index + 1).y - offsetpunkte(index).y)
        konturausschnittzeiger += 1
    End Sub
    ''' <summary>
    ''' Turns the stored fraction of one break into coordinates on the current offset path with the
    ''' same segment walk as offsetkontur_von_bis. Example: fraction 0.25 on a path of length 40
    ''' lies 10 along it.
    ''' </summary>
    Public Sub berechneunterbrechungspunkt(ByVal unterbrechungsnummer As Integer)
        Dim akt_L As Single = unterbrechungen(unterbrechungsnummer) * offsetkonturlänge
        Dim index As Integer
        Dim L As Single = 0
        index = 0
        While L + abstand_punkt_punkt(offsetpunkte(index), offsetpunkte(index + 1)) < akt_L
            L += abstand_punkt_punkt(offsetpunkte(index), offsetpunkte(index + 1))
            index += 1
        End While

        Dim länge As Single = abstand_punkt_punkt(offsetpunkte(index), offsetpunkte(index + 1))
        Dim d As Single = akt_L - L
        unterbrechungspunkte(unterbrechungsnummer).x = offsetpunkte(index).x + d / länge * (offsetpunkte(index + 1).x - offsetpunkte(index).x)
        unterbrechungspunkte(unterbrechungsnummer).y = offsetpunkte(index).y + d / länge * (offsetpunkte(index + 1).y - offsetpunkte(index).y)

    End Sub
    ''' <summary>
    ''' Toggles a break at a clicked point. A break marker within c_klicktoleranz / zoom of the
    ''' click is removed, the nearest one if several qualify; otherwise a new break is stored at the
    ''' click's fraction along the offset path. Both arrays grow by 10 when the counter reaches
    ''' their upper bound.
    ''' </summary>
    Public Sub addunterbrechung(ByVal punkt As punktstruktur)
        Dim i As Integer
        Dim mindist As Single = c_max
        Dim index As Integer = -1
        ' The search radius replaces c_max, so only markers inside the click tolerance can match;
        ' zooming in shrinks it in drawing units.
        mindist = c_klicktoleranz / zoom
        For i = 0 To unterbrechungszeiger - 1
            If abstand_punkt_punkt(punkt, unterbrechungspunkte(i)) < mindist Then
                mindist = abstand_punkt_punkt(punkt, unterbrechungspunkte(i))
                index = i
            End If
        Next

        If index >= 0 Then
            ' Both arrays shift together so each fraction stays paired with its coordinates.
            For i = index To unterbrechungszeiger - 2
                unterbrechungen(i) = unterbrechungen(i + 1)
                unterbrechungspunkte(i) = unterbrechungspunkte(i + 1)
            Next
            unterbrechungszeiger -= 1
        Else
            unterbrechungen(unterbrechungszeiger) = punktposition(punkt)
            berechneunterbrechungspunkt(unterbrechungszeiger)
            unterbrechungszeiger += 1


            If unterbrechungszeiger = UBound(unterbrechungen) Then
                ReDim Preserve unterbrechungen(unterbrechungszeiger + 10)
                ReDim Preserve unterbrechungspunkte(unterbrechungszeiger + 10)
            End If
        End If

    End Sub
    'punktposition abhängig vom beginn der kontur
    Public Function punktposition(ByVal punkt As punktstruktur) As Single
        ' Projects a point onto the offset path and returns its position as a fraction of
        ' offsetkonturlänge. The nearest segment is chosen by point-to-segment distance, keeping
        ' the first on ties; the place inside it is estimated as l / (l + r) of its length from
        ' the distances to its two ends, exact for a point on the segment. Example: on a segment
        ' of length 10, a point 3 from the start and 7 from the end lands 3 along it.
        Dim mindist As Single = c_max
        Dim index As Integer
        mindist = c_max
        For i As Integer = 0 To offsetpunktzeiger - 2
            If abstand_punkt_linie(convert2linie(offsetpunkte(i), offsetpunkte(i + 1)), punkt) < mindist Then
                mindist = abstand_punkt_linie(convert2linie(offsetpunkte(i), offsetpunkte(i + 1)), punkt)
                index = i
            End If
        Next

        ' Adds up the lengths of all segments before the chosen one.
        Dim akt_L As Single
        For i As Integer = 0 To index - 1
            akt_L += abstand_punkt_punkt(offsetpunkte(i), offsetpunkte(i + 1))
        Next
        Dim länge As Single = abstand_punkt_punkt(offsetpunkte(index), offsetpunkte(index + 1))
        Dim l As Single = abstand_punkt_punkt(offsetpunkte(index), punkt)
        Dim r As Single = abstand_punkt_punkt(offsetpunkte(index + 1), punkt)
        akt_L += länge * l / (l + r)
        Return akt_L / offsetkonturlänge
    End Function
    ''' <summary>
    ''' Appends a vertex. Once fewer than 100 free slots remain, originalpunkte grows by 500 and
    ''' offsetpunkte is sized from the already enlarged originalpunkte, so it ends 500 larger.
    ''' Example: from upper bound 500, the point that raises the counter to 401 gives 1000 for
    ''' originalpunkte and 1500 for offsetpunkte.
    ''' </summary>
    Public Sub addpoint(ByVal punkt As punktstruktur)
        originalpunkte(originalpunktzeiger) = punkt
        originalpunktzeiger += 1
        If originalpunktzeiger > UBound(originalpunkte) - 100 Then
            ReDim Preserve originalpunkte(UBound(originalpunkte) + 500)
            ReDim Preserve offsetpunkte(UBound(originalpunkte) + 500)
        End If
    End Sub
    ''' <summary>
    ''' Sums the segment lengths over the first punktanzahl points; fewer than two points give 0.
    ''' </summary>
    Public Function berechnekonturlänge(ByVal kontur() As punktstruktur, ByVal punktanzahl As Integer) As Single
        Dim konturlänge As Single
        For i As Integer = 1 To punktanzahl - 1
            konturlänge += abstand_punkt_punkt(kontur(i - 1), kontur(i))
        Next
        Return konturlänge
    End Function
    ''' <summary>
    ''' Bisects the segment from p1 to p2 for the place where the distance to the original contour
    ''' reaches radius minus 0.025. p1 must lie on the too-close side and p2 on the far side; ten
    ''' halvings leave an interval of 1/1024 of the segment, and the returned midpoint is one end of
    ''' it.
    ''' </summary>
    Private Function iterate_mittelpunkt(ByVal p1 As punktstruktur, ByVal p2 As punktstruktur, ByVal radius As Single) As punktstruktur
        Const iterationsanzahl As Integer = 9
        Dim i As Integer
        Dim mittelpunkt As punktstruktur
        For i = 0 To iterationsanzahl
            mittelpunkt.x = (p1.x + p2.x) / 2
            mittelpunkt.y = (p1.y + p2.y) / 2
            If abstand_punkt_kontur(mittelpunkt) - radius < -0.025 Then
                p1 = mittelpunkt
            Else
                p2 = mittelpunkt
            End If
        Next
        Return mittelpunkt
    End Function
    ''' <summary>
    ''' Repairs offset vertices that lie more than 0.025 closer to the original contour than the
    ''' tool radius, as where offsets of neighbouring edges cross. Offset and original points still
    ''' match index for index here, so this must run before addfreifräsungen and spitzenkorrektur
    ''' insert points. Both ends of each flagged run are moved by bisection to the allowed distance
    ''' and the points inside the run collapse onto them.
    ''' </summary>
    Private Sub offsetkorrektur(ByVal radius As Single)
        Dim schleifenendeerreicht As Boolean
        Dim i As Integer
        Dim korrekturbereich(UBound(offsetpunkte)) As Boolean
        schleifenendeerreicht = True
        ' The progress bar is shown only for contours over 500 points and updated every 100
        ' points.
        If originalpunktzeiger > 500 Then
            hauptklasse.progress.Visible = True
        End If
        For i = 0 To originalpunktzeiger - 1

            If i Mod 100 = 0 Then hauptklasse.progress.Value = i / (originalpunktzeiger - 1) * 100

            If abstand_punkt_kontur(offsetpunkte(i)) - radius < -0.025 Then
                korrekturbereich(i) = True
            Else
                schleifenendeerreicht = False
            End If
        Next
        ' If every point is flagged, schleifenendeerreicht stays True and nothing is changed.
        If schleifenendeerreicht = False Then
            ' Forward pass: a flagged point followed by a good one is moved toward that neighbour
            ' onto the boundary and then counts as good.
            For i = 0 To originalpunktzeiger - 2
                If korrekturbereich(i) = True And Not korrekturbereich(i + 1) = True Then
                    offsetpunkte(i) = iterate_mittelpunkt(offsetpunkte(i), offsetpunkte(i + 1), radius)
                    korrekturbereich(i) = False
                End If
            Next
            ' Backward pass: the same for a flagged point preceded by a good one, so the first
            ' point of each run is placed on the boundary too.
            For i = originalpunktzeiger - 1 To 1 Step -1
                If korrekturbereich(i) = True And Not korrekturbereich(i - 1) = True Then
                    offsetpunkte(i) = iterate_mittelpunkt(offsetpunkte(i), offsetpunkte(i - 1), radius)
                    korrekturbereich(i) = False
                End If
            Next

            ' Points still flagged take their predecessor's value, collapsing each run onto its
            ' corrected first point; a run beginning at index 0 has no good predecessor, and the
            ' backward pass then overwrites it with the corrected point after it.
            For i = 1 To originalpunktzeiger - 1
                If korrekturbereich(i) = True Then
                    offsetpunkte(i) = offsetpunkte(i - 1)
                End If
            Next
            For i = originalpunktzeiger - 2 To 0 Step -1
                If korrekturbereich(i) = True Then
                    offsetpunkte(i) = offsetpunkte(i + 1)
                End If
            Next

            ' For closed types the two end points are made equal again: if point 0 was collapsed
            ' onto point 1, the last point is copied into it, otherwise point 0 is copied into the
            ' last.
            If Not typ = kt_gravur Then
                If offsetpunkte(0).x <> offsetpunkte(originalpunktzeiger - 1).x Or offsetpunkte(0).y <> offsetpunkte(originalpunktzeiger - 1).y Then
                    If offsetpunkte(0).x = offsetpunkte(1).x And offsetpunkte(0).y = offsetpunkte(1).y Then
                        offsetpunkte(0) = offsetpunkte(originalpunktzeiger - 1)
                    Else
                        offsetpunkte(originalpunktzeiger - 1) = offsetpunkte(0)
                    End If
                End If
            End If
        End If
        hauptklasse.progress.Visible = False
    End Sub
    ''' <summary>
    ''' Rebuilds the offset path with a spur at each relief corner: after the corner's offset point
    ''' it adds a point on the line from the original vertex to that offset point, at distance
    ''' radius from the vertex, then repeats the offset point. Example: vertex (0,0), offset point
    ''' (3,4) at distance 5 and radius 2 give weights 0.6 and 0.4 and the point (1.2,1.6). The spur
    ''' point is also stored in eckfreifräspunkte for addfreifräsecke.
    ''' </summary>
    Private Sub addfreifräsungen(ByVal radius As Single)
        ' Sized for the vertices plus 101 extra slots; each relief corner adds two points.
        Dim neuesarray(originalpunktzeiger + 100) As punktstruktur
        Dim i As Integer
        Dim abstandtooriginalpoint As Single
        offsetpunktzeiger = 0
        For i = 0 To originalpunktzeiger - 1
            neuesarray(offsetpunktzeiger) = offsetpunkte(i)
            offsetpunktzeiger += 1
            If isfreifräspunkt(i).isfreifräspunkt Then
                abstandtooriginalpoint = abstand_punkt_punkt(offsetpunkte(i), originalpunkte(i))
                neuesarray(offsetpunktzeiger).x = originalpunkte(i).x * (1 - radius / abstandtooriginalpoint) + offsetpunkte(i).x * (radius / abstandtooriginalpoint)
                neuesarray(offsetpunktzeiger).y = originalpunkte(i).y * (1 - radius / abstandtooriginalpoint) + offsetpunkte(i).y * (radius / abstandtooriginalpoint)
                eckfreifräspunkte(isfreifräspunkt(i).punktnummer) = neuesarray(offsetpunktzeiger)
                offsetpunktzeiger += 1
                neuesarray(offsetpunktzeiger) = offsetpunkte(i)
                offsetpunktzeiger += 1
            End If
        Next
        ' offsetpunkte is replaced by the new array, so its size becomes originalpunktzeiger + 101
        ' until something enlarges it.
        offsetpunkte = neuesarray.Clone

    End Sub
    ''' <summary>
    ''' Fills offsetpunkte from originalpunkte according to typ and sets offsetkonturlänge.
    ''' radiusfaktor scales the tool radius: tasche_räumen uses 1.2 for its crossings, the other
    ''' calls in this class use 1. kt_teil and kt_loch are offset on the side chosen by
    ''' chk_gegenlauf, engravings on the side in gravuroffsetrichtung unless it is otyp_ohne, and
    ''' drill points are copied unchanged.
    ''' </summary>
    Public Sub berechne_offsetkontur(ByVal radiusfaktor As Single)
        Dim spiegelpunkt As punktstruktur
        Dim radius As Single
        Dim offseteinstellung As Single = 1

        If hauptklasse.chk_gegenlauf.Checked Then offseteinstellung = -1
        Dim i As Integer
        ' Starts equal to the vertex count; addfreifräsungen and spitzenkorrektur may raise it.
        ' For a typ matched by none of the branches below the counter is still set but
        ' offsetpunkte keeps its earlier contents.
        offsetpunktzeiger = originalpunktzeiger
        If typ = kt_teil Or typ = kt_loch Then
            radius = modul_werkzeuge.werkzeuginfo(werkzeug).durchmesser / 2 * radiusfaktor
            '----------------- insetpunkte --------------------------
            For i = 1 To originalpunktzeiger - 2
                offsetpunkte(i) = offsetberechnung(originalpunkte(i - 1), originalpunkte(i), originalpunkte(i + 1), radius, offseteinstellung)
                ' originalpunkt records the source vertex; spitzenkorrektur skips points where it
                ' is 0, which covers vertex 0 and points added later without it.
                offsetpunkte(i).originalpunkt = i
            Next
            ' The end points take neighbours across the seam: point 0 uses vertex
            ' originalpunktzeiger - 2 as predecessor and the last point uses vertex 1 as
            ' successor, joining the ends as on a closed contour whose last vertex repeats the
            ' first.
            offsetpunkte(0) = offsetberechnung(originalpunkte(originalpunktzeiger - 2), originalpunkte(0), originalpunkte(1), radius, offseteinstellung)
            offsetpunkte(0).originalpunkt = 0
            offsetpunkte(originalpunktzeiger - 1) = offsetberechnung(originalpunkte(originalpunktzeiger - 2), originalpunkte(originalpunktzeiger - 1), originalpunkte(1), radius, offseteinstellung)
            offsetpunkte(originalpunktzeiger - 1).originalpunkt = originalpunktzeiger - 1

            ' Correction and spike trimming are skipped for contours of 100 or more vertices when
            ' chk_schnellefräserradiuskorrektur is checked, unless offsetpräzisionsmoduserzwingen
            ' forces them.
            If originalpunktzeiger < 100 Or hauptklasse.chk_schnellefräserradiuskorrektur.Checked = False Or offsetpräzisionsmoduserzwingen = True Then
                offsetkorrektur(radius)
            End If
            ' Relief spurs come after the correction, which needs matching indices, and before
            ' spike trimming.
            If eckfreifräsungszeiger > 0 Then
                addfreifräsungen(radius)
            End If
            If originalpunktzeiger < 100 Or hauptklasse.chk_schnellefräserradiuskorrektur.Checked = False Or offsetpräzisionsmoduserzwingen = True Then
                spitzenkorrektur(radius)
            End If

        End If
        '------------------------ Gravur Offsetpunkte berechnen ----------------------------
        If typ = kt_gravur Then
            If gravuroffsetrichtung = otyp_ohne Then
                For i = 0 To originalpunktzeiger - 1
                    offsetpunkte(i) = originalpunkte(i)
                Next
                offsetpunktzeiger = originalpunktzeiger
            Else
                radius = modul_werkzeuge.werkzeuginfo(werkzeug).durchmesser / 2 * radiusfaktor
                For i = 1 To originalpunktzeiger - 2
                    offsetpunkte(i) = offsetberechnung(originalpunkte(i - 1), originalpunkte(i), originalpunkte(i + 1), radius, gravuroffsetrichtung)
                    offsetpunkte(i).originalpunkt = i
                Next
                ' An open path has no neighbour before its start, so the second point is mirrored
                ' through the first to give a straight run-in; the end is handled the same way.
                spiegelpunkt.x = originalpunkte(0).x - (originalpunkte(1).x - originalpunkte(0).x)
                spiegelpunkt.y = originalpunkte(0).y - (originalpunkte(1).y - originalpunkte(0).y)
                offsetpunkte(0) = offsetberechnung(spiegelpunkt, originalpunkte(0), originalpunkte(1), radius, gravuroffsetrichtung)
                offsetpunkte(0).originalpunkt = 0
                spiegelpunkt.x = originalpunkte(originalpunktzeiger - 1).x - (originalpunkte(originalpunktzeiger - 2).x - originalpunkte(originalpunktzeiger - 1).x)
                spiegelpunkt.y = originalpunkte(originalpunktzeiger - 1).y - (originalpunkte(originalpunktzeiger - 2).y - originalpunkte(originalpunktzeiger - 1).y)
                offsetpunkte(originalpunktzeiger - 1) = offsetberechnung(originalpunkte(originalpunktzeiger - 2), originalpunkte(originalpunktzeiger - 1), spiegelpunkt, radius, gravuroffsetrichtung)
                offsetpunkte(originalpunktzeiger - 1).originalpunkt = originalpunktzeiger - 1
                ' Engravings with an offset side always get correction and spike trimming,
                ' whatever their vertex count.
                offsetkorrektur(radius)
                spitzenkorrektur(radius)
            End If
        End If
        ' ------------Eindrehungstyp---------------------------------------------------------------------------------------------------
        If typ = kt_bohrung Then
            For i = 0 To originalpunktzeiger - 1
                offsetpunkte(i) = originalpunkte(i)
            Next
            offsetpunktzeiger = originalpunktzeiger
        End If
        ' The length covers the final point count, including inserted points.
        offsetkonturlänge = berechnekonturlänge(offsetpunkte, offsetpunktzeiger)
    End Sub
    ''' <summary>
    ''' Trims spikes at sharp corners: an offset point more than twice the radius from the original
    ''' contour is replaced by two points, one on each adjoining segment, so the path cuts across
    ''' the tip. Each new point lies abstand - radius short of the tip. Example: abstand 5, radius 1
    ''' and an incoming segment of length 10 give l1 = 6, a point 4 before the tip.
    ''' </summary>
    Private Sub spitzenkorrektur(ByVal radius As Single)
        Dim i, n As Integer
        Dim abstand As Single
        Dim abstandvorher As Single
        Dim abstandnachher As Single
        Dim kappradiusstartpunkt As punktstruktur
        Dim kappradiusendpunkt As punktstruktur
        ' A While loop, because each insertion moves the later points up by one.
        i = 1
        While i <= offsetpunktzeiger - 2
            abstand = abstand_punkt_kontur(offsetpunkte(i))
            ' Inserted points carry originalpunkt 0, because only x and y of kappradiusstartpunkt
            ' and kappradiusendpunkt are ever set, so they are not trimmed again.
            If abstand > 2 * radius And offsetpunkte(i).originalpunkt <> 0 Then
                abstandvorher = abstand_punkt_punkt(offsetpunkte(i - 1), offsetpunkte(i))
                abstandnachher = abstand_punkt_punkt(offsetpunkte(i), offsetpunkte(i + 1))
                Dim l1 As Single = abstandvorher - abstand + radius
                Dim l2 As Single = abstandnachher - abstand + radius

                kappradiusstartpunkt.x = offsetpunkte(i - 1).x + l1 / abstandvorher * (offsetpunkte(i).x - offsetpunkte(i - 1).x)
                kappradiusstartpunkt.y = offsetpunkte(i - 1).y + l1 / abstandvorher * (offsetpunkte(i).y - offsetpunkte(i - 1).y)
                kappradiusendpunkt.x = offsetpunkte(i + 1).x + l2 / abstandnachher * (offsetpunkte(i).x - offsetpunkte(i + 1).x)
                kappradiusendpunkt.y = offsetpunkte(i + 1).y + l2 / abstandnachher * (offsetpunkte(i).y - offsetpunkte(i + 1).y)

                offsetpunktzeiger += 1
                If UBound(offsetpunkte) <= offsetpunktzeiger Then
                    ReDim Preserve offsetpunkte(offsetpunktzeiger + 100)
                End If

                ' Shifting up from index i leaves a copy of the tip at i + 1; both i and i + 1 are
                ' then overwritten, so the tip is dropped and the path gains one point.
                For n = offsetpunktzeiger - 1 To i Step -1
                    offsetpunkte(n) = offsetpunkte(n - 1)
                Next
                offsetpunkte(i) = kappradiusstartpunkt
                offsetpunkte(i + 1) = kappradiusendpunkt
            End If
            i += 1
        End While
    End Sub
    ' -----------------Fräseckenfunktionen------------------------------------------------
    Public Function isfreifräspunkt(ByVal punkt As Integer) As freifräspunktstruktur
        ' Looks up a vertex index in eckfreifräsungen and returns the first matching slot;
        ' punktnummer is meaningful only when isfreifräspunkt is True.
        Dim k As freifräspunktstruktur
        Dim i As Integer
        k.isfreifräspunkt = False
        For i = 0 To eckfreifräsungszeiger - 1
            If eckfreifräsungen(i) = punkt Then
                k.isfreifräspunkt = True
                k.punktnummer = i
                Exit For
            End If
        Next
        Return k
    End Function
    ''' <summary>
    ''' Smallest distance from the point to any segment of the original polyline; with fewer than
    ''' two vertices it returns c_max. offsetkorrektur and spitzenkorrektur measure offset points
    ''' against the contour with it.
    ''' </summary>
    Public Function abstand_punkt_kontur(ByVal punkt As punktstruktur) As Single
        Dim i As Integer
        Dim dist As Single = c_max
        For i = 1 To originalpunktzeiger - 1
            If abstand_punkt_linie(convert2linie(originalpunkte(i - 1), originalpunkte(i)), punkt) < dist Then
                dist = abstand_punkt_linie(convert2linie(originalpunkte(i - 1), originalpunkte(i)), punkt)
            End If
        Next
        Return dist
    End Function
    ''' <summary>
    ''' Same measure, taken against the offset path.
    ''' </summary>
    Public Function abstand_punkt_offsetkontur(ByVal punkt As punktstruktur) As Single
        Dim i As Integer
        Dim dist As Single = c_max
        For i = 1 To offsetpunktzeiger - 1
            If abstand_punkt_linie(convert2linie(offsetpunkte(i - 1), offsetpunkte(i)), punkt) < dist Then
                dist = abstand_punkt_linie(convert2linie(offsetpunkte(i - 1), offsetpunkte(i)), punkt)
            End If
        Next
        Return dist
    End Function
    ''' <summary>
    ''' Bounding box of the offset path, p1 holding the minima and p2 the maxima. The loop starts at
    ''' index 1, so point 0 counts only if an equal point follows; with no points the box stays
    ''' inverted and tasche_räumen makes no strokes.
    ''' </summary>
    Public Function get_kontur_bereich() As bereichsstruktur
        Dim b As bereichsstruktur
        b.p1.x = c_max
        b.p2.x = c_min
        b.p1.y = c_max
        b.p2.y = c_min
        For i As Integer = 1 To offsetpunktzeiger - 1
            If offsetpunkte(i).x < b.p1.x Then b.p1.x = offsetpunkte(i).x
            If offsetpunkte(i).x > b.p2.x Then b.p2.x = offsetpunkte(i).x
            If offsetpunkte(i).y < b.p1.y Then b.p1.y = offsetpunkte(i).y
            If offsetpunkte(i).y > b.p2.y Then b.p2.y = offsetpunkte(i).y
        Next
        Return b
    End Function

    ''' <summary>
    ''' Adds a contour index to the island list and marks that contour selected; repeated indices
    ''' are accepted.
    ''' </summary>
    Public Sub add_räumausschlusskontur(ByVal kontur As Integer)
        räumausschlussobjekte(räumausschlussobjektzeiger) = kontur
        räumausschlussobjektzeiger += 1
        fräsobjekte.konturen(kontur).selected = True
    End Sub

    ''' <summary>
    ''' Pecks straight down at vertex 0, with depth growing positive toward zieltiefe. Each peck
    ''' rapids to c_abbremshöhe above the current depth, feeds one zustellung deeper, clamped to
    ''' zieltiefe, and returns to c_abbremshöhe above starttiefe. Example: starttiefe 0, zieltiefe 5
    ''' and zustellung 2 give pecks to 2, 4 and 5. With starttiefe at or beyond zieltiefe only the
    ''' two moves at sicherheitshöhe are written.
    ''' </summary>
    Public Sub prog_bohrung(ByVal sw As IO.StreamWriter, ByVal starttiefe As Single, ByVal zieltiefe As Single)
        ' The local tiefe and the starttiefe parameter hide the fields of the same names.
        Dim tiefe As Single

        schreibekoordinaten(sw, originalpunkte(0).x, originalpunkte(0).y, sicherheitshöhe, 0, False, True, werkzeuginfo(werkzeug).drehzahl)
        tiefe = starttiefe
        'tiefenseitig anfahren
        While tiefe < zieltiefe
            schreibekoordinaten(sw, originalpunkte(0).x, originalpunkte(0).y, tiefe - c_abbremshöhe, 0, False, True, werkzeuginfo(werkzeug).drehzahl)
            tiefe += werkzeuginfo(werkzeug).zustellung
            If tiefe > zieltiefe Then tiefe = zieltiefe
            schreibekoordinaten(sw, originalpunkte(0).x, originalpunkte(0).y, tiefe, werkzeuginfo(werkzeug).zvorschub, False, False, werkzeuginfo(werkzeug).drehzahl)
            schreibekoordinaten(sw, originalpunkte(0).x, originalpunkte(0).y, starttiefe - c_abbremshöhe, 0, False, True, werkzeuginfo(werkzeug).drehzahl)
        End While

        schreibekoordinaten(sw, originalpunkte(0).x, originalpunkte(0).y, sicherheitshöhe, 0, False, True, werkzeuginfo(werkzeug).drehzahl)

    End Sub

    ''' <summary>
    ''' Length of the section currently in konturausschnitt; the ramp methods spread half a
    ''' zustellung over it per pass.
    ''' </summary>
    Public Function konturausschnittlänge() As Single
        Dim i As Integer
        Dim gesamtlänge As Single
        For i = 1 To konturausschnittzeiger - 1
            gesamtlänge += abstand_punkt_punkt(konturausschnitt(i - 1), konturausschnitt(i))
        Next
        Return gesamtlänge
    End Function

    ''' <summary>
    ''' Flat list of section limits read in pairs liste(i), liste(i + 1) for even i below zeiger;
    ''' each pair is a start and end fraction for offsetkontur_von_bis.
    ''' </summary>
    Public Structure sortierteunterbrechungslistenstruktur
        Dim liste() As Single
        Dim zeiger As Integer
    End Structure
    ''' <summary>
    ''' Turns the breaks into the sections to cut. Each break removes unterbrechungslänge plus the
    ''' tool diameter, centred on it, and breaks are taken in ascending order by repeated minimum
    ''' search, each pass taking the smallest value above the previous one. Gap limits outside 0 to
    ''' 1 wrap round.
    ''' </summary>
    Public Function sortierteunterbrechungslisteerstellen(ByVal werkzeugdurchmesser As Single, ByVal gravur As Boolean) As sortierteunterbrechungslistenstruktur
        Dim p As sortierteunterbrechungslistenstruktur
        ReDim p.liste(unterbrechungszeiger * 2 + 10)
        Dim größedavornoch As Single = -1
        Dim kleinsterzahl As Single
        Dim startposition As Single
        Dim endposition As Single
        Dim zwischenmerker As Integer

        ' With a start or approach point set, breaks are ignored and a single section is made.
        If unterbrechungszeiger > 0 And Not has_startpunkt And Not has_anfahrpunkt Then
            Dim unterbrechungsanteil As Single = (unterbrechungslänge + werkzeugdurchmesser) / offsetkonturlänge
            If gravur Then
                p.liste(0) = 0
            End If
            For k As Integer = 0 To unterbrechungszeiger - 1
                kleinsterzahl = 1
                For i As Integer = 0 To unterbrechungszeiger - 1
                    If unterbrechungen(i) < kleinsterzahl And unterbrechungen(i) > größedavornoch Then
                        kleinsterzahl = unterbrechungen(i)
                        zwischenmerker = i
                    End If
                Next i
                größedavornoch = kleinsterzahl
                startposition = unterbrechungen(zwischenmerker) - unterbrechungsanteil / 2
                If startposition < 0 Then startposition += 1
                ' zeiger is raised before each write, so gap limits fill liste from index 1 and
                ' liste(0) stays free for the first section start.
                p.zeiger += 1
                p.liste(p.zeiger) = startposition
                endposition = unterbrechungen(zwischenmerker) + unterbrechungsanteil / 2
                If endposition > 1 Then endposition -= 1
                p.zeiger += 1
                p.liste(p.zeiger) = endposition
            Next
            ' Engraving: sections run from 0 to the first gap, between gaps, and from the last gap
            ' to 1; one break at 0.5 with share 0.1 gives 0, 0.45, 0.55, 1 and zeiger 4. Closed
            ' contour: liste(0) becomes the end of the last gap, so the first pair crosses the
            ' seam; breaks at 0.25 and 0.75 with share 0.1 give 0.8, 0.2, 0.3, 0.7, 0.8, sections
            ' 0.8 to 0.2 and 0.3 to 0.7.
            If gravur Then
                p.liste(p.zeiger + 1) = 1
                p.zeiger += 2
            Else
                p.liste(0) = p.liste(p.zeiger)
            End If
        Else
            ' Without breaks an engraving runs 0 to 1; a closed contour gets equal start and end,
            ' which offsetkontur_von_bis turns into a whole loop, starting at the first stored
            ' break when a start or approach point is set, else at the path point nearest
            ' g_code_last_x, g_code_last_y.
            If typ = kt_gravur Then
                p.liste(0) = 0
                p.liste(1) = 1
            Else
                If has_startpunkt Or has_anfahrpunkt Then
                    p.liste(0) = unterbrechungen(0)
                    p.liste(1) = unterbrechungen(0)
                Else
                    p.liste(0) = punktposition(convert2point(g_code_last_x, g_code_last_y))
                    p.liste(1) = punktposition(convert2point(g_code_last_x, g_code_last_y))
                End If
            End If
            p.zeiger = 2
        End If
        Return p

    End Function
    ''' <summary>
    ''' Cuts each section on a ramp instead of separate plunges. Depth starts c_abbremshöhe above
    ''' starttiefe and grows with every move by half a zustellung times the move's share of the
    ''' section length, measured from g_code_last_x, g_code_last_y to the next point, so a forward
    ''' pass adds half a zustellung and a backward pass the other half.
    ''' </summary>
    Public Sub prog_kontur_rampenförmig(ByVal sw As IO.StreamWriter, ByVal starttiefe As Single, ByVal zieltiefe As Single)
        Dim i, k As Integer
        Dim akt_L As Single
        Dim tiefe As Single
        Dim tiefefertig As Boolean
        Dim aktwerkzeug As modul_werkzeuge.werkzeugstruktur = modul_werkzeuge.werkzeuginfo(werkzeug)

        Dim aktteilung As sortierteunterbrechungslistenstruktur = sortierteunterbrechungslisteerstellen(aktwerkzeug.durchmesser, False)

        For i = 0 To aktteilung.zeiger - 1 Step 2
            offsetkontur_von_bis(aktteilung.liste(i), aktteilung.liste(i + 1))
            akt_L = konturausschnittlänge()
            tiefe = starttiefe - c_abbremshöhe
            tiefefertig = False

            If has_anfahrpunkt Then
                schreibekoordinaten(sw, anfahrpunkt.x, anfahrpunkt.y, sicherheitshöhe, 0, False, True, aktwerkzeug.drehzahl)
            Else
                schreibekoordinaten(sw, konturausschnitt(0).x, konturausschnitt(0).y, sicherheitshöhe, 0, False, True, aktwerkzeug.drehzahl)
            End If

            'tiefe herausfinden
            While tiefe < zieltiefe Or Not tiefefertig

                ' tiefefertig is set only when a pass begins already at zieltiefe, so one full
                ' pass is always cut at the final depth before the loop ends. Example: zustellung
                ' 2 and no breaks add 1 per pass until the clamp at zieltiefe.
                If tiefe = zieltiefe Then tiefefertig = True

                For k = 0 To konturausschnittzeiger - 1
                    tiefe += aktwerkzeug.zustellung / 2 * (abstand_punkt_punkt(convert2point(g_code_last_x, g_code_last_y), konturausschnitt(k)) / akt_L)
                    If tiefe > zieltiefe Then tiefe = zieltiefe
                    schreibekoordinaten(sw, konturausschnitt(k).x, konturausschnitt(k).y, tiefe, aktwerkzeug.lvorschub, False, False, aktwerkzeug.drehzahl)
                Next

                ' The backward pass runs only when breaks exist, so the tool runs back along the
                ' open section; without breaks each pass goes forward round the whole loop.
                If Not unterbrechungszeiger = 0 Then
                    If tiefe = zieltiefe Then tiefefertig = True
                    For k = konturausschnittzeiger - 1 To 0 Step -1
                        tiefe += aktwerkzeug.zustellung / 2 * (abstand_punkt_punkt(convert2point(g_code_last_x, g_code_last_y), konturausschnitt(k)) / akt_L)
                        If tiefe > zieltiefe Then tiefe = zieltiefe
                        schreibekoordinaten(sw, konturausschnitt(k).x, konturausschnitt(k).y, tiefe, aktwerkzeug.lvorschub, False, False, aktwerkzeug.drehzahl)
                    Next
                End If


            End While

            ' Retracts at the last written position.
            schreibekoordinaten(sw, g_code_last_x, g_code_last_y, sicherheitshöhe, 0, False, True, aktwerkzeug.drehzahl)
        Next

    End Sub
    ''' <summary>
    ''' Cuts the sections layer by layer: each layer goes one zustellung deeper, clamped to
    ''' zieltiefe, and cuts every section at that depth. akt_L here holds the height for rapid
    ''' descents, not a length: c_abbremshöhe above starttiefe at first, then the previous layer's
    ''' depth, so only the new layer is fed.
    ''' </summary>
    Public Sub prog_kontur(ByVal sw As IO.StreamWriter, ByVal starttiefe As Single, ByVal zieltiefe As Single)
        Dim i, k As Integer
        Dim akt_L As Single
        Dim tiefe As Single
        Dim inbewegung As Boolean = True
        Dim aktwerkzeug As modul_werkzeuge.werkzeugstruktur = modul_werkzeuge.werkzeuginfo(werkzeug)
        tiefe = starttiefe
        akt_L = starttiefe - c_abbremshöhe

        Dim aktteilung As sortierteunterbrechungslistenstruktur = sortierteunterbrechungslisteerstellen(aktwerkzeug.durchmesser, False)
        ' The first section is computed before the loop to know where to position the tool.
        offsetkontur_von_bis(aktteilung.liste(0), aktteilung.liste(1))

        If has_anfahrpunkt Then
            schreibekoordinaten(sw, anfahrpunkt.x, anfahrpunkt.y, sicherheitshöhe, 0, False, True, aktwerkzeug.drehzahl)
            schreibekoordinaten(sw, anfahrpunkt.x, anfahrpunkt.y, akt_L, 0, False, True, aktwerkzeug.drehzahl)
            ' With an approach point the first plunge is fed there, to the first layer depth
            ' clamped to zieltiefe.
            schreibekoordinaten(sw, anfahrpunkt.x, anfahrpunkt.y, Math.Min(tiefe + aktwerkzeug.zustellung, zieltiefe), aktwerkzeug.zvorschub, False, False, aktwerkzeug.drehzahl)
        Else
            'messerbeide tiefenseitig anfahren
            schreibekoordinaten(sw, konturausschnitt(0).x, konturausschnitt(0).y, sicherheitshöhe, 0, False, True, aktwerkzeug.drehzahl)
            schreibekoordinaten(sw, konturausschnitt(0).x, konturausschnitt(0).y, akt_L, 0, False, True, aktwerkzeug.drehzahl)
        End If

        While tiefe < zieltiefe

            tiefe += aktwerkzeug.zustellung
            If tiefe > zieltiefe Then tiefe = zieltiefe

            For i = 0 To aktteilung.zeiger - 1 Step 2
                offsetkontur_von_bis(aktteilung.liste(i), aktteilung.liste(i + 1))

                If Not has_startpunkt Then
                    ' inbewegung is True only for the very first section, where the tool is
                    ' already positioned; later sections with breaks need a new descent. No
                    ' descent is written here when has_startpunkt is set.
                    If unterbrechungszeiger > 0 And Not inbewegung = True Then
                        If has_anfahrpunkt Then
                            schreibekoordinaten(sw, anfahrpunkt.x, anfahrpunkt.y, akt_L, 0, False, True, aktwerkzeug.drehzahl)
                            schreibekoordinaten(sw, anfahrpunkt.x, anfahrpunkt.y, tiefe, aktwerkzeug.zvorschub, False, False, aktwerkzeug.drehzahl)
                        Else
                            schreibekoordinaten(sw, konturausschnitt(0).x, konturausschnitt(0).y, -c_abbremshöhe, 0, False, True, aktwerkzeug.drehzahl)
                            schreibekoordinaten(sw, konturausschnitt(0).x, konturausschnitt(0).y, akt_L, 0, False, True, aktwerkzeug.drehzahl)
                        End If
                    End If
                End If

                inbewegung = False

                ' Feeds down at the section start, then cuts along it at lvorschub.
                schreibekoordinaten(sw, konturausschnitt(0).x, konturausschnitt(0).y, tiefe, aktwerkzeug.zvorschub, False, False, aktwerkzeug.drehzahl)
                For k = 0 To konturausschnittzeiger - 1
                    schreibekoordinaten(sw, konturausschnitt(k).x, konturausschnitt(k).y, tiefe, aktwerkzeug.lvorschub, False, False, aktwerkzeug.drehzahl)
                Next

                ' With breaks and neither start nor approach point, the tool rises to
                ' -c_abbremshöhe after each section, before the next section's descent.
                If unterbrechungszeiger > 0 And Not has_anfahrpunkt And Not has_startpunkt Then 'bei unterbrechungen nach oben Fräsen
                    schreibekoordinaten(sw, g_code_last_x, g_code_last_y, -c_abbremshöhe, 0, False, True, aktwerkzeug.drehzahl)
                End If
            Next

            akt_L = tiefe

        End While

        ' An approach point is also used for leaving: back to it at the current height, then up.
        If has_anfahrpunkt Then
            schreibekoordinaten(sw, anfahrpunkt.x, anfahrpunkt.y, g_code_last_z, 0, False, True, aktwerkzeug.drehzahl)
            schreibekoordinaten(sw, anfahrpunkt.x, anfahrpunkt.y, sicherheitshöhe, 0, False, True, aktwerkzeug.drehzahl)
        Else
            schreibekoordinaten(sw, g_code_last_x, g_code_last_y, sicherheitshöhe, 0, False, True, aktwerkzeug.drehzahl)
        End If

    End Sub
    ''' <summary>
    ''' Cuts an engraving layer by layer, reversing every layer: one layer runs the sections in
    ''' order from start to end, the next in reverse order from end to start, so each layer begins
    ''' where the previous stopped. Between sections the tool rises to -c_abbremshöhe, moves to the
    ''' next section and rapids down to the previous layer's depth in akt_L before feeding.
    ''' </summary>
    Public Sub prog_gravur(ByVal sw As IO.StreamWriter, ByVal starttiefe As Single, ByVal zieltiefe As Single)
        Dim i, k As Integer
        Dim seite As Integer = 1
        Dim akt_L As Single
        Dim tiefe As Single
        Dim aktwerkzeug As modul_werkzeuge.werkzeugstruktur = modul_werkzeuge.werkzeuginfo(werkzeug)

        Dim aktteilung As sortierteunterbrechungslistenstruktur = sortierteunterbrechungslisteerstellen(aktwerkzeug.durchmesser, True)

        tiefe = starttiefe
        akt_L = starttiefe - c_abbremshöhe

        ' Positions over offsetpunkte(0), where the first section starts, since the engraving list
        ' always begins at 0.
        schreibekoordinaten(sw, offsetpunkte(0).x, offsetpunkte(0).y, sicherheitshöhe, 0, False, True, aktwerkzeug.drehzahl)
        schreibekoordinaten(sw, offsetpunkte(0).x, offsetpunkte(0).y, akt_L, 0, False, True, aktwerkzeug.drehzahl)

        While tiefe < zieltiefe
            tiefe += aktwerkzeug.zustellung
            If tiefe > zieltiefe Then tiefe = zieltiefe

            If seite = 1 Then
                For i = 0 To aktteilung.zeiger - 1 Step 2

                    offsetkontur_von_bis(aktteilung.liste(i), aktteilung.liste(i + 1))

                    If Not i = 0 Then
                        schreibekoordinaten(sw, konturausschnitt(0).x, konturausschnitt(0).y, -c_abbremshöhe, 0, False, True, aktwerkzeug.drehzahl)
                        schreibekoordinaten(sw, konturausschnitt(0).x, konturausschnitt(0).y, akt_L, 0, False, True, aktwerkzeug.drehzahl)
                    End If

                    schreibekoordinaten(sw, konturausschnitt(0).x, konturausschnitt(0).y, tiefe, aktwerkzeug.zvorschub, False, False, aktwerkzeug.drehzahl)
                    For k = 0 To konturausschnittzeiger - 1
                        schreibekoordinaten(sw, konturausschnitt(k).x, konturausschnitt(k).y, tiefe, aktwerkzeug.lvorschub, False, False, aktwerkzeug.drehzahl)
                    Next
                    ' No retraction after a layer's last section, because the next layer starts
                    ' there going the other way.
                    If Not i = aktteilung.zeiger - 2 Then
                        schreibekoordinaten(sw, konturausschnitt(konturausschnittzeiger - 1).x, konturausschnitt(konturausschnittzeiger - 1).y, -c_abbremshöhe, 0, False, True, aktwerkzeug.drehzahl)
                    End If
                Next
                akt_L = tiefe
                seite = -1
            Else
                For i = aktteilung.zeiger - 2 To 0 Step -2
                    offsetkontur_von_bis(aktteilung.liste(i), aktteilung.liste(i + 1))

                    If Not i = aktteilung.zeiger - 2 Then
                        schreibekoordinaten(sw, konturausschnitt(konturausschnittzeiger - 1).x, konturausschnitt(konturausschnittzeiger - 1).y, -c_abbremshöhe, 0, False, True, aktwerkzeug.drehzahl)
                        schreibekoordinaten(sw, konturausschnitt(konturausschnittzeiger - 1).x, konturausschnitt(konturausschnittzeiger - 1).y, akt_L, 0, False, True, aktwerkzeug.drehzahl)
                    End If

                    schreibekoordinaten(sw, konturausschnitt(konturausschnittzeiger - 1).x, konturausschnitt(konturausschnittzeiger - 1).y, tiefe, aktwerkzeug.zvorschub, False, False, aktwerkzeug.drehzahl)
                    For k = konturausschnittzeiger - 1 To 0 Step -1
                        schreibekoordinaten(sw, konturausschnitt(k).x, konturausschnitt(k).y, tiefe, aktwerkzeug.lvorschub, False, False, aktwerkzeug.drehzahl)
                    Next

                    If Not i = 0 Then
                        schreibekoordinaten(sw, konturausschnitt(0).x, konturausschnitt(0).y, -c_abbremshöhe, 0, False, True, aktwerkzeug.drehzahl)
                    End If

                Next
                akt_L = tiefe
                seite = 1
            End If
        End While

        schreibekoordinaten(sw, g_code_last_x, g_code_last_y, sicherheitshöhe, 0, False, True, aktwerkzeug.drehzahl)
    End Sub

    ''' <summary>
    ''' Ramped engraving: as in prog_kontur_rampenförmig, but each section is always ramped forward
    ''' and back, half a zustellung per direction, and no approach point is used.
    ''' </summary>
    Public Sub prog_gravur_rampenförmig(ByVal sw As IO.StreamWriter, ByVal starttiefe As Single, ByVal zieltiefe As Single)
        Dim i, k As Integer
        Dim akt_L As Single
        Dim tiefe As Single
        Dim tiefefertig As Boolean
        Dim aktwerkzeug As modul_werkzeuge.werkzeugstruktur = modul_werkzeuge.werkzeuginfo(werkzeug)

        Dim aktteilung As sortierteunterbrechungslistenstruktur = sortierteunterbrechungslisteerstellen(aktwerkzeug.durchmesser, True)

        For i = 0 To aktteilung.zeiger - 1 Step 2
            offsetkontur_von_bis(aktteilung.liste(i), aktteilung.liste(i + 1))
            akt_L = konturausschnittlänge()
            tiefe = starttiefe - c_abbremshöhe
            tiefefertig = False

            schreibekoordinaten(sw, konturausschnitt(0).x, konturausschnitt(0).y, sicherheitshöhe, 0, False, True, aktwerkzeug.drehzahl)

            'tiefe herausfinden
            While tiefe < zieltiefe Or Not tiefefertig

                If tiefe = zieltiefe Then tiefefertig = True

                For k = 0 To konturausschnittzeiger - 1
                    tiefe += aktwerkzeug.zustellung / 2 * (abstand_punkt_punkt(convert2point(g_code_last_x, g_code_last_y), konturausschnitt(k)) / akt_L)
                    If tiefe > zieltiefe Then tiefe = zieltiefe
                    schreibekoordinaten(sw, konturausschnitt(k).x, konturausschnitt(k).y, tiefe, aktwerkzeug.lvorschub, False, False, aktwerkzeug.drehzahl)
                Next

                If tiefe = zieltiefe Then tiefefertig = True

                For k = konturausschnittzeiger - 1 To 0 Step -1
                    tiefe += aktwerkzeug.zustellung / 2 * (abstand_punkt_punkt(convert2point(g_code_last_x, g_code_last_y), konturausschnitt(k)) / akt_L)
                    If tiefe > zieltiefe Then tiefe = zieltiefe
                    schreibekoordinaten(sw, konturausschnitt(k).x, konturausschnitt(k).y, tiefe, aktwerkzeug.lvorschub, False, False, aktwerkzeug.drehzahl)
                Next

            End While

            schreibekoordinaten(sw, g_code_last_x, g_code_last_y, sicherheitshöhe, 0, False, True, aktwerkzeug.drehzahl)
        Next

    End Sub
    ''' <summary>
    ''' Cuts the hatch in räumpunkte layer by layer, alternating direction so each layer starts
    ''' where the previous ended; the first layer runs forward because richtung starts at -1. The
    ''' werkzeug parameter hides the field of the same name.
    ''' </summary>
    Public Sub prog_räumen(ByVal sw As IO.StreamWriter, ByVal starttiefe As Single, ByVal zieltiefe As Single, ByVal werkzeug As String)
        Dim i As Integer
        Dim akt_L As Single
        Dim merkeL As Single
        Dim aussteiger As Boolean = False
        Dim start, ende, richtung As Integer
        Dim aktwerkzeug As modul_werkzeuge.werkzeugstruktur = modul_werkzeuge.werkzeuginfo(werkzeug)

        If räumpunktzeiger = 0 Then Exit Sub

        akt_L = starttiefe
        merkeL = akt_L - c_abbremshöhe

        'schnellgang zu startpunkt und schnellgang auf starttiefe
        schreibekoordinaten(sw, räumpunkte(0).x, räumpunkte(0).y, sicherheitshöhe, 0, False, True, aktwerkzeug.drehzahl)
        schreibekoordinaten(sw, räumpunkte(0).x, räumpunkte(0).y, merkeL, 0, False, True, aktwerkzeug.drehzahl)


        richtung = -1

        While akt_L < zieltiefe

            akt_L += aktwerkzeug.zustellung
            If akt_L > zieltiefe Then
                akt_L = zieltiefe
            End If

            If richtung = 1 Then
                richtung = -1
                start = räumpunktzeiger - 1
                ende = 0
            Else
                start = 0
                ende = räumpunktzeiger - 1
                richtung = 1
            End If

            ' Feeds down at the layer's first point.
            schreibekoordinaten(sw, räumpunkte(start).x, räumpunkte(start).y, akt_L, aktwerkzeug.zvorschub, True, False, aktwerkzeug.drehzahl)
            For i = start To ende Step richtung
                ' A c_oben point becomes a rapid at sicherheitshöhe to its xy; the next c_unten
                ' point then rapids down to merkeL and feeds to depth. The lift pattern from
                ' tasche_räumen is symmetric (down, up, up, down), so it reads the same in either
                ' direction.
                If räumpunkte(i).z = c_oben Then
                    schreibekoordinaten(sw, räumpunkte(i).x, räumpunkte(i).y, sicherheitshöhe, 0, True, True, aktwerkzeug.drehzahl)
                    aussteiger = True
                Else
                    If aussteiger = True Then
                        schreibekoordinaten(sw, räumpunkte(i).x, räumpunkte(i).y, merkeL, 0, True, True, aktwerkzeug.drehzahl)
                        schreibekoordinaten(sw, räumpunkte(i).x, räumpunkte(i).y, akt_L, aktwerkzeug.zvorschub, True, False, aktwerkzeug.drehzahl)
                        aussteiger = False
                    Else
                        schreibekoordinaten(sw, räumpunkte(i).x, räumpunkte(i).y, akt_L, aktwerkzeug.lvorschub, True, False, aktwerkzeug.drehzahl)
                    End If
                End If
            Next

            ' The next layer's rapid descents stop at this layer's depth.
            merkeL = akt_L
        End While

        ' Retracts at the last point of the final layer; if no layer ran, ende is 0.
        schreibekoordinaten(sw, räumpunkte(ende).x, räumpunkte(ende).y, sicherheitshöhe, 0, True, True, aktwerkzeug.drehzahl)
    End Sub
    ''' <summary>
    ''' Splits the hatch into runs of consecutive c_unten points, skipping c_oben points, and ramps
    ''' each run forward and back like prog_gravur_rampenförmig. A run can span several strokes and
    ''' the contour runs joining them, since all those points are c_unten. Each run is copied into
    ''' the shared konturausschnitt buffer.
    ''' </summary>
    Public Sub prog_räumen_rampenförmig(ByVal sw As IO.StreamWriter, ByVal starttiefe As Single, ByVal zieltiefe As Single, ByVal werkzeug As String)
        Dim i As Integer = 0
        Dim tiefe As Single
        Dim akt_L As Single
        Dim k As Integer
        Dim fertig As Boolean
        Dim aktwerkzeug As modul_werkzeuge.werkzeugstruktur = modul_werkzeuge.werkzeuginfo(werkzeug)

        While i < räumpunktzeiger
            While räumpunkte(i).z = c_oben
                i += 1
                ' Leaves once only lift points remain.
                If i >= räumpunktzeiger Then Exit Sub
            End While

            konturausschnittzeiger = 0
            While räumpunkte(i).z = c_unten
                konturausschnitt(konturausschnittzeiger).x = räumpunkte(i).x
                konturausschnitt(konturausschnittzeiger).y = räumpunkte(i).y
                konturausschnittzeiger += 1
                i += 1
                ' Stops at the end of the list without reading past the last point.
                If i = räumpunktzeiger Then Exit While
            End While

            If konturausschnittzeiger <= 0 Then Exit While

            akt_L = konturausschnittlänge()
            tiefe = starttiefe - c_abbremshöhe
            fertig = False

            schreibekoordinaten(sw, konturausschnitt(0).x, konturausschnitt(0).y, sicherheitshöhe, 0, True, True, aktwerkzeug.drehzahl)

            'tiefe herausfinden
            While tiefe < zieltiefe Or Not fertig

                If tiefe = zieltiefe Then fertig = True

                For k = 0 To konturausschnittzeiger - 1
                    tiefe += aktwerkzeug.zustellung / 2 * (abstand_punkt_punkt(convert2point(g_code_last_x, g_code_last_y), konturausschnitt(k)) / akt_L)
                    If tiefe > zieltiefe Then tiefe = zieltiefe
                    schreibekoordinaten(sw, konturausschnitt(k).x, konturausschnitt(k).y, tiefe, aktwerkzeug.lvorschub, True, False, aktwerkzeug.drehzahl)
                Next

                If tiefe = zieltiefe Then fertig = True

                For k = konturausschnittzeiger - 1 To 0 Step -1
                    tiefe += aktwerkzeug.zustellung / 2 * (abstand_punkt_punkt(convert2point(g_code_last_x, g_code_last_y), konturausschnitt(k)) / akt_L)
                    If tiefe > zieltiefe Then tiefe = zieltiefe
                    schreibekoordinaten(sw, konturausschnitt(k).x, konturausschnitt(k).y, tiefe, aktwerkzeug.lvorschub, True, False, aktwerkzeug.drehzahl)
                Next

            End While

            schreibekoordinaten(sw, g_code_last_x, g_code_last_y, sicherheitshöhe, 0, True, True, aktwerkzeug.drehzahl)

        End While

    End Sub
    ''' <summary>
    ''' Even-odd test: counts crossings of schnittlinie with the edges of the original polyline, and
    ''' an odd count means inside. The side test reads only schnittlinie.p1.y, which fits a
    ''' horizontal line through the tested point.
    ''' </summary>
    Public Function is_punkt_in_kontur(ByVal schnittlinie As linienstruktur) As Boolean
        Dim i As Integer
        Dim spo As schnittpunktinfo
        Dim anzschnittpunkte As Integer
        For i = 1 To originalpunktzeiger - 1
            ' An edge counts only when its end points lie on different sides of the line's y
            ' (one at or below, one above), so a vertex on the line counts once and an edge
            ' along the line not at all.
            If (originalpunkte(i - 1).y > schnittlinie.p1.y) <> (originalpunkte(i).y > schnittlinie.p1.y) Then
                spo = schnittpunkt_2er_linien(schnittlinie, convert2linie(originalpunkte(i - 1), originalpunkte(i)), 0)
                If spo.schnittpunkt Then
                    anzschnittpunkte += 1
                End If
            End If
        Next
        If anzschnittpunkte Mod 2 = 1 Then
            is_punkt_in_kontur = True
        Else
            is_punkt_in_kontur = False
        End If
    End Function
End Class
