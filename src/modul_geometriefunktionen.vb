''' <summary>
''' Provides 2D helpers on the point and line structures of hauptklasse: distances, intersections of
''' infinite lines and a box test that limits results to segments. Every intersection goes through
''' the eight-coordinate schnittpunkt_2er_geraden, which returns a flag plus a point.
''' schnittpunkt_2er_linien and abstand_punkt_linie apply is_schnittpunkt_on_linie to that point to
''' decide whether it lies within the segment.
''' </summary>
Module modul_geometriefunktionen
    ''' <summary>
    ''' Drops a perpendicular from punkt onto the infinite line and uses its foot only if the foot
    ''' lies inside the segment's x/y range; otherwise the distance to the nearer endpoint is
    ''' returned. Example: segment (0,0)-(10,0) and point (3,4) give foot (3,0) and distance 4;
    ''' point (-3,4) gives foot (-3,0), which is outside, so 5 (to p1) is returned rather than about
    ''' 13.6 (to p2).
    ''' </summary>
    Public Function abstand_punkt_linie(ByVal linie As hauptklasse.linienstruktur, ByVal punkt As hauptklasse.punktstruktur) As Single

        Dim dx, dy As Single
        Dim senkrechte_linie As hauptklasse.linienstruktur
        Dim schnittpunkt As hauptklasse.schnittpunktinfo

        'Parameter der senkrechtenlinie errechnen
        dx = linie.p2.x - linie.p1.x
        dy = linie.p2.y - linie.p1.y

        'senkrechte linie erstellen
        'Linienstruktur zur rechtwinkligen linie
        senkrechte_linie.p1 = punkt
        ' Turning the direction (dx, dy) into (dy, -dx) makes this line perpendicular, so for a
        ' segment of nonzero length the two lines always cross and the intersection flag is not
        ' consulted.
        senkrechte_linie.p2.x = punkt.x + dy
        senkrechte_linie.p2.y = punkt.y - dx


        'schnittpunkt
        schnittpunkt = schnittpunkt_2er_geraden(linie, senkrechte_linie)

        If is_schnittpunkt_on_linie(linie, schnittpunkt.punkt, 0) Then
            'schnittpunkt ist auf der linie--> abstand bis zum Schnittpunkt
            abstand_punkt_linie = abstand_punkt_punkt(punkt, schnittpunkt.punkt)
        Else
            'Schnittpunkt ist nicht auf der Linie, abstand zum nähergelegenen Endpunkt zurückliefern
            If abstand_punkt_punkt(linie.p1, punkt) < abstand_punkt_punkt(linie.p2, punkt) Then
                'p1 ist näher
                abstand_punkt_linie = abstand_punkt_punkt(linie.p1, punkt)
            Else
                'p2 ist näher
                abstand_punkt_linie = abstand_punkt_punkt(linie.p2, punkt)
            End If
        End If
    End Function
    Public Function abstand_punkt_punkt(ByVal p1 As hauptklasse.punktstruktur, ByVal p2 As hauptklasse.punktstruktur) As Single
        'Satz des Pythagoras
        abstand_punkt_punkt = Math.Sqrt((p1.x - p2.x) ^ 2 + (p1.y - p2.y) ^ 2)
    End Function
    ''' <summary>
    ''' Intersects the infinite lines, then clears the flag when the point lies outside either
    ''' segment's range widened by schnittpunkttoleranz on all sides; a flag already False for
    ''' parallel lines stays False.
    ''' </summary>
    Public Function schnittpunkt_2er_linien(ByVal kontur1 As hauptklasse.linienstruktur, ByVal kontur2 As hauptklasse.linienstruktur, ByVal schnittpunkttoleranz As Single) As hauptklasse.schnittpunktinfo

        schnittpunkt_2er_linien = schnittpunkt_2er_geraden(kontur1.p1.x, kontur1.p1.y, kontur1.p2.x, kontur1.p2.y, kontur2.p1.x, kontur2.p1.y, kontur2.p2.x, kontur2.p2.y)
        'Prüfen, ob Schnittpunkt auf der Linie liegt
        If Not is_schnittpunkt_on_linie(kontur1, schnittpunkt_2er_linien.punkt, schnittpunkttoleranz) Then
            schnittpunkt_2er_linien.schnittpunkt = False
        End If
        If Not is_schnittpunkt_on_linie(kontur2, schnittpunkt_2er_linien.punkt, schnittpunkttoleranz) Then
            schnittpunkt_2er_linien.schnittpunkt = False
        End If
    End Function
    Public Function schnittpunkt_2er_geraden(ByVal kontur1 As hauptklasse.linienstruktur, ByVal kontur2 As hauptklasse.linienstruktur) As hauptklasse.schnittpunktinfo

        schnittpunkt_2er_geraden = schnittpunkt_2er_geraden(kontur1.p1.x, kontur1.p1.y, kontur1.p2.x, kontur1.p2.y, kontur2.p1.x, kontur2.p1.y, kontur2.p2.x, kontur2.p2.y)

    End Function
    ''' <summary>
    ''' Each line is written as a*x + b*y + c = 0, with a = y2-y1, b = x1-x2 and c = x2*y1-x1*y2,
    ''' and the pair is solved by Cramer's rule.
    ''' </summary>
    Public Function schnittpunkt_2er_geraden(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal x3 As Double, ByVal y3 As Double, ByVal x4 As Double, ByVal y4 As Double) As hauptklasse.schnittpunktinfo
        Dim a1 As Double
        Dim b1 As Double
        Dim c1 As Double
        Dim a2 As Double
        Dim b2 As Double
        Dim c2 As Double
        Dim det As Double
        a1 = y2 - y1
        b1 = x1 - x2
        c1 = x2 * y1 - x1 * y2

        a2 = y4 - y3
        b2 = x3 - x4
        c2 = x4 * y3 - x3 * y4

        det = a1 * b2 - a2 * b1
        ' det is zero for parallel, coincident or zero-length lines; the test is exact, and punkt
        ' then keeps its default value.
        If det = 0 Then
            schnittpunkt_2er_geraden.schnittpunkt = False
        Else
            schnittpunkt_2er_geraden.schnittpunkt = True
            ' Example: (0,0)-(2,2) with (0,2)-(2,0) gives a1=2, b1=-2, c1=0, a2=-2, b2=-2, c2=4
            ' and det=-8, so x = -8/-8 = 1 and y = -8/-8 = 1.
            schnittpunkt_2er_geraden.punkt.x = (b1 * c2 - b2 * c1) / det
            schnittpunkt_2er_geraden.punkt.y = (a2 * c1 - a1 * c2) / det
        End If

    End Function
    ''' <summary>
    ''' Checks only the segment's axis-aligned range widened by the tolerance, not the distance to
    ''' the line, so it fits points already on the segment's line, such as intersection results; a
    ''' point is rejected only if it lies beyond both endpoints on one side.
    ''' </summary>
    Public Function is_schnittpunkt_on_linie(ByVal linie As hauptklasse.linienstruktur, ByVal punkt As hauptklasse.punktstruktur, ByVal schnittpunkttoleranz As Single) As Boolean
        is_schnittpunkt_on_linie = True
        If punkt.x > linie.p1.x + schnittpunkttoleranz And punkt.x > linie.p2.x + schnittpunkttoleranz Then
            is_schnittpunkt_on_linie = False
        ElseIf punkt.x < linie.p1.x - schnittpunkttoleranz And punkt.x < linie.p2.x - schnittpunkttoleranz Then
            is_schnittpunkt_on_linie = False
        ElseIf punkt.y > linie.p1.y + schnittpunkttoleranz And punkt.y > linie.p2.y + schnittpunkttoleranz Then
            is_schnittpunkt_on_linie = False
        ElseIf punkt.y < linie.p1.y - schnittpunkttoleranz And punkt.y < linie.p2.y - schnittpunkttoleranz Then
            is_schnittpunkt_on_linie = False
        End If
    End Function
    Public Function convert2point(ByVal x As Single, ByVal y As Single) As hauptklasse.punktstruktur
        convert2point.x = x
        convert2point.y = y
    End Function
    Public Function convert2linie(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single) As hauptklasse.linienstruktur
        convert2linie.p1.x = x1
        convert2linie.p1.y = y1
        convert2linie.p2.x = x2
        convert2linie.p2.y = y2
    End Function
    Public Function convert2linie(ByVal p1 As hauptklasse.punktstruktur, ByVal p2 As hauptklasse.punktstruktur) As hauptklasse.linienstruktur
        convert2linie.p1.x = p1.x
        convert2linie.p1.y = p1.y
        convert2linie.p2.x = p2.x
        convert2linie.p2.y = p2.y
    End Function
End Module
