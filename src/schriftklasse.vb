''' <summary>
''' Keeps a single-stroke font of 256 entries, indexed by character code, where each glyph is a list
''' of polylines whose coordinates are divided by the glyph height. addzeichen turns the current
''' milling contours into a glyph. schriftspeichern and schriftladen write and read every entry in
''' one fixed binary order, and the alignment routines rescale or shift stored glyphs. textausgeben
''' and kreistextausgeben scale the glyphs into hauptklasse.tempkontur, offset them from
''' hauptklasse.basispunkt, and append each polyline as a temporary engraving contour. The entries
''' start as Nothing, so schriftladen, or addzeichen for each character used, must run before any
''' output or alignment.
''' </summary>
Public Class schriftklasse

    Class linienstruktur
        ''' <summary>
        ''' punktzeiger counts the used points; addzeichen makes the array one slot longer than that
        ''' count.
        ''' </summary>
        Public punkte(1) As hauptklasse.punktstruktur
        Public punktzeiger As Integer
    End Class

    Class zeichenstruktur
        Public linien(1) As linienstruktur
        Public linienzeiger As Integer
        ''' <summary>
        ''' Advance width as a fraction of the glyph height; textausgeben multiplies it by höhe.
        ''' </summary>
        Public zeichenbreite As Single
    End Class

    Public buchstaben(255) As zeichenstruktur


    Public Sub textausgeben(ByVal text As String, ByVal höhe As Single, ByVal frästiefe As Single)
        Dim buchstabe As Byte
        Dim i, j, k As Integer
        Dim verschiebungx, verschiebungy As Single

        For i = 0 To text.Length - 1
            buchstabe = Asc(text(i))

            If buchstabe < 256 Then

                For j = 0 To buchstaben(buchstabe).linienzeiger - 1
                    For k = 0 To buchstaben(buchstabe).linien(j).punktzeiger - 1
                        ' Glyph units times höhe, plus the advance so far, plus the base point.
                        ' For example, a point x of 0.5 at höhe 10 after one glyph of width 0.6
                        ' lands at 5 + 6 + basispunkt.x.
                        hauptklasse.tempkontur(k).x = buchstaben(buchstabe).linien(j).punkte(k).x * höhe + verschiebungx + hauptklasse.basispunkt.x
                        hauptklasse.tempkontur(k).y = buchstaben(buchstabe).linien(j).punkte(k).y * höhe + verschiebungy + hauptklasse.basispunkt.y
                    Next
                    hauptklasse.fräsobjekte.newline(hauptklasse.tempkontur, buchstaben(buchstabe).linien(j).punktzeiger, werkzeugliste(aktuelleswerkzeug).name, hauptklasse.kt_gravur)
                    ' newline is taken to have appended at index konturenzeiger - 1, and that
                    ' contour is marked temporary, unselected and given the milling depth.
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).temporary = True
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).selected = False
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).tiefe = frästiefe

                Next

                verschiebungx = verschiebungx + buchstaben(buchstabe).zeichenbreite * höhe
                ' Code 10 first advances by its own width, and that advance is then cleared. y
                ' drops by 1.5 times the height plus the tool diameter; höhe 10 with a 2 mm tool
                ' gives 17 per line.
                If buchstabe = 10 Then
                    verschiebungx = 0
                    verschiebungy = verschiebungy - höhe * 1.5 - werkzeugliste(aktuelleswerkzeug).durchmesser
                End If

            End If
        Next
        ' The view is redrawn once, after all contours are added.
        hauptklasse.Refresh()
    End Sub

    Public Sub kreistextausgeben(ByVal text As String, ByVal höhe As Single, ByVal durchmesser As Single, ByVal startwinkel As Single, ByVal frästiefe As Single)
        Dim buchstabe As Byte
        Dim i, j, k As Integer
        Dim matrix(1, 1) As Single
        Dim winkel As Single
        Dim umfang As Single
        Dim rx, ry As Single
        Dim verschiebung As Single


        umfang = durchmesser * Math.PI
        For i = 0 To text.Length - 1
            buchstabe = Asc(text(i))

            ' The arc length travelled so far becomes degrees added to startwinkel; with
            ' durchmesser 100 (circumference ≈ 314.16), an advance of 31.416 adds 36°. The result
            ' of gtb feeds Math.Cos and Math.Sin, which take radians.
            winkel = hauptklasse.gtb(verschiebung / umfang * 360 + startwinkel)
            matrix(0, 0) = Math.Cos(-winkel)
            matrix(0, 1) = -Math.Sin(-winkel)
            matrix(1, 0) = Math.Sin(-winkel)
            matrix(1, 1) = Math.Cos(-winkel)


            If buchstabe < 256 Then

                For j = 0 To buchstaben(buchstabe).linienzeiger - 1
                    For k = 0 To buchstaben(buchstabe).linien(j).punktzeiger - 1
                        hauptklasse.tempkontur(k).x = buchstaben(buchstabe).linien(j).punkte(k).x * höhe
                        ' Lifting the glyph by the radius before rotating puts its baseline on the
                        ' circle around basispunkt.
                        hauptklasse.tempkontur(k).y = buchstaben(buchstabe).linien(j).punkte(k).y * höhe + durchmesser / 2
                        ' Multiplies by the matrix built from -winkel, so growing angles turn the
                        ' text the opposite way to a standard positive rotation.
                        rx = hauptklasse.tempkontur(k).x * matrix(0, 0) + hauptklasse.tempkontur(k).y * matrix(0, 1)
                        ry = hauptklasse.tempkontur(k).x * matrix(1, 0) + hauptklasse.tempkontur(k).y * matrix(1, 1)
                        hauptklasse.tempkontur(k).x = rx + hauptklasse.basispunkt.x
                        hauptklasse.tempkontur(k).y = ry + hauptklasse.basispunkt.y
                    Next

                    hauptklasse.fräsobjekte.newline(hauptklasse.tempkontur, buchstaben(buchstabe).linien(j).punktzeiger, werkzeugliste(aktuelleswerkzeug).name, hauptklasse.kt_gravur)
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).temporary = True
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).selected = False
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).tiefe = frästiefe

                Next

                ' Line breaks are not handled here; code 10 only advances along the arc.
                verschiebung = verschiebung + buchstaben(buchstabe).zeichenbreite * höhe

            End If
        Next
        hauptklasse.Refresh()
    End Sub


    Public Sub addzeichen(ByVal schriftzeichen As Char, ByVal höhe As Single, ByVal breite As Single)
        Dim buchstabe As Integer
        Dim i, j As Integer
        Dim minx, maxx, verschiebung As Single

        ' The limits start at the opposite extremes so that the first point sets both of them.
        minx = hauptklasse.c_max
        maxx = hauptklasse.c_min

        For j = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
            For i = 0 To hauptklasse.fräsobjekte.konturen(j).originalpunktzeiger - 1
                If hauptklasse.fräsobjekte.konturen(j).originalpunkte(i).x < minx Then minx = hauptklasse.fräsobjekte.konturen(j).originalpunkte(i).x
                If hauptklasse.fräsobjekte.konturen(j).originalpunkte(i).x > maxx Then maxx = hauptklasse.fräsobjekte.konturen(j).originalpunkte(i).x
            Next
        Next

        ' Centres the captured strokes inside breite; contours spanning x 10..30 with breite 40
        ' give a shift of 10.
        verschiebung = (breite - (maxx - minx)) / 2

        buchstabe = Asc(schriftzeichen)

        If buchstabe < 256 Then

            buchstaben(buchstabe) = New zeichenstruktur
            ' With breite 40 and höhe 40, the width becomes 1 and the example points land at (10 -
            ' 10 + 10)/40 = 0.25 to 0.75.
            buchstaben(buchstabe).zeichenbreite = breite / höhe


            buchstaben(buchstabe).linienzeiger = hauptklasse.fräsobjekte.konturenzeiger
            ReDim Preserve buchstaben(buchstabe).linien(0 To hauptklasse.fräsobjekte.konturenzeiger)
            For j = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1

                buchstaben(buchstabe).linien(j) = New linienstruktur
                buchstaben(buchstabe).linien(j).punktzeiger = hauptklasse.fräsobjekte.konturen(j).originalpunktzeiger
                ReDim buchstaben(buchstabe).linien(j).punkte(0 To hauptklasse.fräsobjekte.konturen(j).originalpunktzeiger)
                For i = 0 To hauptklasse.fräsobjekte.konturen(j).originalpunktzeiger - 1
                    buchstaben(buchstabe).linien(j).punkte(i).x = (hauptklasse.fräsobjekte.konturen(j).originalpunkte(i).x - minx + verschiebung) / höhe
                    ' y is measured from nullpunkt.y, so the drawing origin becomes the glyph
                    ' baseline.
                    buchstaben(buchstabe).linien(j).punkte(i).y = (hauptklasse.fräsobjekte.konturen(j).originalpunkte(i).y - hauptklasse.nullpunkt.y) / höhe

                Next
            Next

        End If

    End Sub


    ''' <summary>
    ''' The layout per code 0–255 is: Single width, Int32 line count, then for each line an Int32
    ''' point count followed by x,y Single pairs. schriftladen reads this exact order, and every
    ''' entry must be filled before saving.
    ''' </summary>
    Public Sub schriftspeichern(ByVal dateiname As String)
        Dim buchstabe, i, j As Integer
        Dim fs As New System.IO.FileStream(dateiname, IO.FileMode.Create)
        Dim w As New IO.BinaryWriter(fs)

        For buchstabe = 0 To 255
            w.Write(buchstaben(buchstabe).zeichenbreite)
            w.Write(buchstaben(buchstabe).linienzeiger)
            For i = 0 To buchstaben(buchstabe).linienzeiger - 1
                w.Write(buchstaben(buchstabe).linien(i).punktzeiger)
                For j = 0 To buchstaben(buchstabe).linien(i).punktzeiger - 1
                    w.Write(buchstaben(buchstabe).linien(i).punkte(j).x)
                    w.Write(buchstaben(buchstabe).linien(i).punkte(j).y)
                Next
            Next
        Next

        w.Close()
        fs.Close()
    End Sub


    Public Sub schriftladen()
        Dim buchstabe, i, j As Integer
        Dim ms As New System.IO.MemoryStream((My.Resources.schrift1))
        Dim br As New IO.BinaryReader(ms)

        For buchstabe = 0 To 255
            buchstaben(buchstabe) = New zeichenstruktur
            buchstaben(buchstabe).zeichenbreite = br.ReadSingle
            buchstaben(buchstabe).linienzeiger = br.ReadInt32
            ' A count of 0 gives the range 0 To -1, an empty array.
            ReDim buchstaben(buchstabe).linien(0 To buchstaben(buchstabe).linienzeiger - 1)
            For i = 0 To buchstaben(buchstabe).linienzeiger - 1
                buchstaben(buchstabe).linien(i) = New linienstruktur
                buchstaben(buchstabe).linien(i).punktzeiger = br.ReadInt32
                ReDim buchstaben(buchstabe).linien(i).punkte(0 To buchstaben(buchstabe).linien(i).punktzeiger - 1)
                For j = 0 To buchstaben(buchstabe).linien(i).punktzeiger - 1
                    buchstaben(buchstabe).linien(i).punkte(j).x = br.ReadSingle
                    buchstaben(buchstabe).linien(i).punkte(j).y = br.ReadSingle
                Next
            Next
        Next

        ' Closing the reader also closes the memory stream.
        br.Close()
    End Sub

    Sub Zeichenanbasispunktausrichten(ByVal basispunkt As hauptklasse.punktstruktur)
        Dim buchstabe As Byte
        Dim i, j As Integer

        ' CChar keeps only the first character typed.
        buchstabe = Asc(CChar(InputBox("Zeichen?")))

        If buchstabe < 256 Then
            For j = 0 To buchstaben(buchstabe).linienzeiger - 1
                For i = 0 To buchstaben(buchstabe).linien(j).punktzeiger - 1
                    ' Subtracts basispunkt.y / 100 from every y; a point picked at y = 25 moves
                    ' the glyph down by 0.25.
                    buchstaben(buchstabe).linien(j).punkte(i).y = buchstaben(buchstabe).linien(j).punkte(i).y - basispunkt.y / 100
                Next
            Next
        End If
    End Sub


    Sub Zeichenanoberkanteausrichten(ByVal basispunkt As hauptklasse.punktstruktur)
        Dim buchstabe As Byte
        Dim i, j As Integer
        Dim faktor As Single

        buchstabe = Asc(CChar(InputBox("Zeichen?")))
        ' Scales the glyph uniformly; basispunkt.y 80 gives a factor of 1.25, so y 0.8 becomes
        ' 1.0. A y of zero makes the factor infinite.
        faktor = 100 / basispunkt.y

        If buchstabe < 256 Then
            For j = 0 To buchstaben(buchstabe).linienzeiger - 1
                For i = 0 To buchstaben(buchstabe).linien(j).punktzeiger - 1
                    buchstaben(buchstabe).linien(j).punkte(i).x = buchstaben(buchstabe).linien(j).punkte(i).x * faktor
                    buchstaben(buchstabe).linien(j).punkte(i).y = buchstaben(buchstabe).linien(j).punkte(i).y * faktor
                Next
            Next
        End If
    End Sub

    Sub Zeichenanmittenkanteausrichten(ByVal basispunkt As hauptklasse.punktstruktur)
        Dim buchstabe, i, j As Integer
        Dim faktor As Single

        buchstabe = Asc(CChar(InputBox("Zeichen?")))
        ' Same scaling as the routine above but with 68 as the target; basispunkt.y 85 gives a
        ' factor of 0.8.
        faktor = 68 / basispunkt.y

        If buchstabe < 256 Then
            For j = 0 To buchstaben(buchstabe).linienzeiger - 1
                For i = 0 To buchstaben(buchstabe).linien(j).punktzeiger - 1
                    buchstaben(buchstabe).linien(j).punkte(i).x = buchstaben(buchstabe).linien(j).punkte(i).x * faktor
                    buchstaben(buchstabe).linien(j).punkte(i).y = buchstaben(buchstabe).linien(j).punkte(i).y * faktor
                Next
            Next
        End If
    End Sub

    Public Sub schriftmittigausrichten()
        Dim buchstabe As Byte
        Dim linie, punkt As Integer
        Dim minx, maxx, breite, verschiebung As Single

        ' The Byte counter stops at 254, so code 255 is left unchanged.
        For buchstabe = 0 To 254
            minx = hauptklasse.c_max
            maxx = hauptklasse.c_min
            For linie = 0 To buchstaben(buchstabe).linienzeiger - 1
                For punkt = 0 To buchstaben(buchstabe).linien(linie).punktzeiger - 1
                    If buchstaben(buchstabe).linien(linie).punkte(punkt).x < minx Then minx = buchstaben(buchstabe).linien(linie).punkte(punkt).x
                    If buchstaben(buchstabe).linien(linie).punkte(punkt).x > maxx Then maxx = buchstaben(buchstabe).linien(linie).punkte(punkt).x
                Next
            Next
            breite = maxx - minx
            ' Centres each glyph in the range 0..1 regardless of zeichenbreite; minx 0.1 and maxx
            ' 0.5 give a shift of 0.3 - 0.1 = 0.2, moving the glyph to 0.3..0.7.
            verschiebung = (1 - breite) / 2 - minx
            For linie = 0 To buchstaben(buchstabe).linienzeiger - 1
                For punkt = 0 To buchstaben(buchstabe).linien(linie).punktzeiger - 1
                    buchstaben(buchstabe).linien(linie).punkte(punkt).x = buchstaben(buchstabe).linien(linie).punkte(punkt).x + verschiebung
                Next
            Next
        Next

    End Sub
End Class
