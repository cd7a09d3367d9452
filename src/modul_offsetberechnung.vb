''' <summary>
''' Computes one corner of an offset contour: the segments p1-p2 and p2-p3 are each shifted
''' sideways, and the corner is where the shifted lines meet. offsetberechnung builds each shifted
''' line as a geradenstruktur, and schnittpunkt intersects the two lines using the vector helpers.
''' The side of the shift follows the sign of abstand times richtung.
''' </summary>
Module modul_offsetberechnung


    ''' <summary>
    ''' A line given as point p plus multiples of direction a; offsetberechnung first stores a
    ''' second point in a and turns it into a direction later.
    ''' </summary>
    Structure geradenstruktur
        Dim p As hauptklasse.punktstruktur
        Dim a As hauptklasse.punktstruktur
    End Structure
    'geradengleichung: y=mx+A
    'm=a/b=steigung
    'A=Achsabschnitt

    'Parallele Gerade durch Punkt y=mx+A
    'A=Y-MX

    'Geradengleichung A+Ma=p1+ma
    'schnittpunkt p aus a und m berechnen

    Public Function offsetberechnung(ByVal p1 As hauptklasse.punktstruktur, ByVal p2 As hauptklasse.punktstruktur, ByVal p3 As hauptklasse.punktstruktur, ByVal abstand As Single, ByVal richtung As Single) As hauptklasse.punktstruktur
        'errechnet den schnittpunkt der offsetgeraden,
        'Eingabdaten: geradenabschnitt 1: p1 und p2, geradenabschnitt 2: p2, p3. Abstand und Richtung

        Dim horizontaleverschiebung, vertikaleverschiebung As Single
        ' A positive abstand*richtung shifts both segments to the left of the travel p1 to p2 to
        ' p3. Example: p1 (0,0), p2 (10,0), p3 (10,10), abstand 1, richtung 1: the lines become y
        ' = 1 and x = 9, and the corner is (9,1).
        Dim l1, l2 As geradenstruktur
        Dim d1, d2 As Single

        d1 = abstand_punkt_punkt(p1, p2)
        d2 = abstand_punkt_punkt(p2, p3)

        ' For a zero-length segment nothing is assigned, and the default point is returned.
        If (d1 <> 0) And (d2 <> 0) Then


            'zuerst die offsetgeraden und dessen Punkte errechnen:
            l1.a.x = p1.x + abstand / d1 * (p2.x - p1.x) * richtung
            ' These are points at distance abstand*richtung along the segment from each end; the
            ' steps below rotate these offsets by 90 degrees.
            l1.a.y = p1.y + abstand / d1 * (p2.y - p1.y) * richtung
            l1.p.x = p2.x + abstand / d1 * (p1.x - p2.x) * richtung
            l1.p.y = p2.y + abstand / d1 * (p1.y - p2.y) * richtung

            l2.a.x = p3.x + abstand / d2 * (p2.x - p3.x) * richtung
            l2.a.y = p3.y + abstand / d2 * (p2.y - p3.y) * richtung
            l2.p.x = p2.x + abstand / d2 * (p3.x - p2.x) * richtung
            l2.p.y = p2.y + abstand / d2 * (p3.y - p2.y) * richtung
            'Senkrechte Vektoren errechnen
            horizontaleverschiebung = l1.a.x - p1.x
            vertikaleverschiebung = l1.a.y - p1.y

            l1.a.x = p1.x - vertikaleverschiebung
            l1.a.y = p1.y + horizontaleverschiebung

            horizontaleverschiebung = l1.p.x - p2.x
            vertikaleverschiebung = l1.p.y - p2.y

            l1.p.x = p2.x + vertikaleverschiebung
            l1.p.y = p2.y - horizontaleverschiebung


            horizontaleverschiebung = l2.a.x - p3.x
            vertikaleverschiebung = l2.a.y - p3.y

            l2.a.x = p3.x + vertikaleverschiebung
            l2.a.y = p3.y - horizontaleverschiebung

            horizontaleverschiebung = l2.p.x - p2.x
            vertikaleverschiebung = l2.p.y - p2.y

            l2.p.x = p2.x - vertikaleverschiebung
            l2.p.y = p2.y + horizontaleverschiebung


            ' a becomes the direction from p, as schnittpunkt expects.
            l1.a.x = l1.a.x - l1.p.x
            l1.a.y = l1.a.y - l1.p.y

            l2.a.x = l2.a.x - l2.p.x
            l2.a.y = l2.a.y - l2.p.y


            ' Geradengleichungen ai+Pi auflösen und punkt errechnen:

            'Wenn die Steigung gleich ist: ebenso den konkreten Punkt verwenden:
            If (p1.x - p2.x) / (p1.y - p2.y) = (p2.x - p3.x) / (p2.y - p3.y) Then
                ' Equal dx/dy ratios mean the segments are parallel, so the shifted p2 of the
                ' first line is used; two horizontal segments running the same way give equal
                ' infinities and also end up here.
                offsetberechnung = l1.p
                Exit Function
            End If

            offsetberechnung = schnittpunkt(l1, l2)

        End If

    End Function
    Public Function vec_subtraktion(ByVal p1 As hauptklasse.punktstruktur, ByVal p2 As hauptklasse.punktstruktur) As hauptklasse.punktstruktur
        vec_subtraktion.x = p1.x - p2.x
        vec_subtraktion.y = p1.y - p2.y
    End Function
    Public Function vec_addition(ByVal p1 As hauptklasse.punktstruktur, ByVal p2 As hauptklasse.punktstruktur) As hauptklasse.punktstruktur
        vec_addition.x = p1.x + p2.x
        vec_addition.y = p1.y + p2.y
    End Function

    ''' <summary>
    ''' The 2D cross product, zero for parallel vectors.
    ''' </summary>
    Public Function determinante(ByVal p1 As hauptklasse.punktstruktur, ByVal p2 As hauptklasse.punktstruktur) As Single
        determinante = p1.x * p2.y - p1.y * p2.x
    End Function
    Public Function vec_multiplikation(ByVal multiplikator As Single, ByVal p As hauptklasse.punktstruktur) As hauptklasse.punktstruktur
        vec_multiplikation.x = multiplikator * p.x
        vec_multiplikation.y = multiplikator * p.y
    End Function

    ''' <summary>
    ''' Solves g1.p + z*g1.a = g2.p + w*g2.a for z by Cramer's rule. If the directions are parallel
    ''' (bz zero), g1.p + g1.a is returned.
    ''' </summary>
    Public Function schnittpunkt(ByVal g1 As geradenstruktur, ByVal g2 As geradenstruktur) As hauptklasse.punktstruktur
        Dim az, bz As Single
        Dim z As Single

        ' Example from offsetberechnung: g1.p (10,1), g1.a (-10,0), g2.p (9,0), g2.a (0,10) give
        ' az = 10 and bz = 100, so z = 0.1 and the point is (9,1).
        az = determinante(vec_subtraktion(g2.p, g1.p), vec_multiplikation(-1, g2.a))
        bz = determinante(g1.a, vec_multiplikation(-1, g2.a))
        If bz = 0 Then
            schnittpunkt.x = g1.a.x + g1.p.x
            schnittpunkt.y = g1.a.y + g1.p.y
        Else
            z = az / bz
            schnittpunkt = vec_addition(g1.p, vec_multiplikation(z, g1.a))

        End If
    End Function
End Module
