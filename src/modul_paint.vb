' Draws the milling editor's canvas and preview with GDI+, using shared state read from
' hauptklasse, and converts between world coordinates and screen pixels. x2screen/y2screen and
' their inverses screen2x/screen2y combine zoom, the pan offsets scr_x/scr_y and the centre
' anzeigemittelpunktx/y, and every paint routine depends on them. generatecolor and the pen and
' brush helpers shade objects by depth as a fraction of deepest_z_level. Because of that,
' paint_show_konturen and paint_show_programm refresh deepest_z_level before they draw anything in
' depth colours. Inside each routine, later draw calls cover earlier ones, so the order of calls
' sets the layering.
Imports System.Drawing.Drawing2D

Module modul_paint
    ''' <summary>
    ''' Shared by every text label drawn in this module: measurements, the origin mark, the field
    ''' captions, order numbers and the depth legend.
    ''' </summary>
    Public standardfont As New Font("Arial", 9, FontStyle.Bold)
    ''' <summary>
    ''' Divisor in generatecolor. It is assigned only by paint_show_konturen and
    ''' paint_show_programm, so colours made outside those routines use whatever value they last
    ''' stored.
    ''' </summary>
    Public deepest_z_level As Single

    ''' <summary>
    ''' Pan offset in screen pixels. x2screen subtracts it, so raising scr_x moves the drawing to
    ''' the left.
    ''' </summary>
    Public scr_x As Single = 0
    Public scr_y As Single = 0
    ''' <summary>
    ''' Screen pixels per world unit. It scales every coordinate, the pen widths and the marker
    ''' sizes.
    ''' </summary>
    Public zoom As Single = 1
    ''' <summary>
    ''' Screen pixel where world x = 0 lands when scr_x is 0.
    ''' </summary>
    Public anzeigemittelpunktx As Single
    Public anzeigemittelpunkty As Single

    ''' <summary>
    ''' Number of valid entries at the start of debugpunktliste. paint_debugpunktliste draws only
    ''' these.
    ''' </summary>
    Public debugpunktlistenzeiger As Integer
    ''' <summary>
    ''' Bounds 0 to 100 give 101 slots, so debugpunktlistenzeiger must stay at or below 101.
    ''' </summary>
    Public debugpunktliste(100) As hauptklasse.punktstruktur

    ''' <summary>
    ''' Makes a depth-coloured pen whose width is the tool diameter in pixels, but never under 3 px.
    ''' For example, diameter 6 at zoom 2 gives 12 px, while diameter 1 at zoom 2 gives 2 px and is
    ''' raised to 3. The caller owns the pen and disposes it.
    ''' </summary>
    Public Function generatepen(ByVal durchmesser As Single, ByVal tiefe As Single, ByVal selected As Boolean, ByVal temporary As Boolean) As Pen
        generatepen = New Pen(generatecolor(tiefe, selected, temporary))
        If durchmesser * zoom > 3 Then
            generatepen.Width = durchmesser * zoom
        Else
            generatepen.Width = 3
        End If
        ' Round caps let consecutive segments of a polyline join without gaps at the corners.
        generatepen.StartCap = LineCap.Round
        generatepen.EndCap = LineCap.Round
    End Function

    ''' <summary>
    ''' The returned brush belongs to the caller, who must dispose it, as paint_bohrung_dick does.
    ''' </summary>
    Public Function generatebrush(ByVal tiefe As Single, ByVal selected As Boolean, ByVal temporary As Boolean) As Brush
        generatebrush = New SolidBrush(generatecolor(tiefe, selected, temporary))
    End Function

    Public Function generateinvertedbrush(ByVal tiefe As Single, ByVal selected As Boolean, ByVal temporary As Boolean) As Brush
        generateinvertedbrush = New SolidBrush(generateinvertedcolor(tiefe, selected, temporary))
    End Function


    ''' <summary>
    ''' Selection wins over temporary, and both replace the depth colour. Otherwise t = tiefe /
    ''' deepest_z_level gives red 0, blue 50+200t and green 200-120t. So t = 0 is (0,200,50), t =
    ''' 0.5 is (0,140,150) and t = 1 is (0,80,250). c_automatik gets a fixed (255,206,66) instead.
    ''' </summary>
    Public Function generatecolor(ByVal tiefe As Single, ByVal selected As Boolean, ByVal temporary As Boolean) As Color
        Dim t As Single
        Dim green As Byte
        Dim blue As Byte
        Dim red As Byte

        If tiefe <> hauptklasse.c_automatik Then
            ' Assigning a Single to a Byte rounds to the nearest value and throws
            ' OverflowException outside 0..255. Blue stays in range only while t is no more than
            ' about 1.02, and green only while t is not below about -0.46.
            t = tiefe / deepest_z_level
            red = 0
            blue = 50 + 200 * t
            green = 200 - 120 * t
        Else
            red = 255
            blue = 66
            green = 206
        End If
        If selected Then
            generatecolor = Color.Crimson
        ElseIf temporary Then
            generatecolor = Color.DodgerBlue
        Else
            generatecolor = Color.FromArgb(255, red, green, blue)
        End If
    End Function

    ''' <summary>
    ''' Halves each channel of the normal colour to get a darker shade. For example, (0,200,50)
    ''' becomes (0,100,25). Selected and temporary objects get darkened Crimson and DodgerBlue.
    ''' </summary>
    Public Function generateinvertedcolor(ByVal tiefe As Single, ByVal selected As Boolean, ByVal temporary As Boolean) As Color
        Dim argbcolor As Color = generatecolor(tiefe, selected, temporary)
        generateinvertedcolor = Color.FromArgb(255, argbcolor.R / 2, argbcolor.G / 2, argbcolor.B / 2)
    End Function

    ''' <summary>
    ''' World to screen: centre minus pan plus x times zoom. With centre 400, scr_x 0 and zoom 2, x
    ''' = 10 maps to 420. The Integer result rounds, so screen2x cannot always give back fractional
    ''' inputs exactly.
    ''' </summary>
    Public Function x2screen(ByVal x As Single) As Integer
        x2screen = anzeigemittelpunktx - scr_x + x * zoom
    End Function

    ''' <summary>
    ''' World y grows upward and screen y grows downward, so the scaled y is subtracted. With centre
    ''' 300, scr_y 0 and zoom 2, y = 10 maps to 280.
    ''' </summary>
    Public Function y2screen(ByVal y As Single) As Integer
        y2screen = anzeigemittelpunkty - scr_y - y * zoom
    End Function

    ''' <summary>
    ''' Inverse of y2screen. With the same figures, pixel 280 gives (300 - 0 - 280) / 2 = 10. Screen
    ''' row 0 is the top edge, which is the largest visible world y.
    ''' </summary>
    Public Function screen2y(ByVal y As Single) As Single
        screen2y = (anzeigemittelpunkty - scr_y - y) / zoom
    End Function

    ''' <summary>
    ''' Inverse of x2screen. Pixel 420 gives (420 - 400 + 0) / 2 = 10.
    ''' </summary>
    Public Function screen2x(ByVal x As Single) As Single
        screen2x = (x - anzeigemittelpunktx + scr_x) / zoom
    End Function

    ''' <summary>
    ''' Draws the distance tool's line between the two corners of maus_auswahlbereich. Three labels
    ''' go in 15 px steps below and right of the p2 end: the distance from abstand_punkt_punkt, then
    ''' the signed differences in x and y.
    ''' </summary>
    Public Sub paint_wegmessung(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim laenge, deltax, deltay As Single
        Dim measurepen As New Pen(Color.Red, 3)

        laenge = abstand_punkt_punkt(hauptklasse.maus_auswahlbereich.p1, hauptklasse.maus_auswahlbereich.p2)

        ' The deltas are p2 minus p1, so they turn negative when the drag runs left or downward in
        ' world terms.
        deltax = hauptklasse.maus_auswahlbereich.p2.x - hauptklasse.maus_auswahlbereich.p1.x
        deltay = hauptklasse.maus_auswahlbereich.p2.y - hauptklasse.maus_auswahlbereich.p1.y

        e.Graphics.DrawLine(measurepen, x2screen(hauptklasse.maus_auswahlbereich.p1.x), y2screen(hauptklasse.maus_auswahlbereich.p1.y), _
                   x2screen(hauptklasse.maus_auswahlbereich.p2.x), y2screen(hauptklasse.maus_auswahlbereich.p2.y))

        e.Graphics.DrawString("L: " & Format(laenge, "0.00"), standardfont, Brushes.Black, x2screen(hauptklasse.maus_auswahlbereich.p2.x) + 8, y2screen(hauptklasse.maus_auswahlbereich.p2.y) + 15)
        e.Graphics.DrawString("X: " & Format(deltax, "0.00"), standardfont, Brushes.Black, x2screen(hauptklasse.maus_auswahlbereich.p2.x) + 8, y2screen(hauptklasse.maus_auswahlbereich.p2.y) + 30)
        e.Graphics.DrawString("Y: " & Format(deltay, "0.00"), standardfont, Brushes.Black, x2screen(hauptklasse.maus_auswahlbereich.p2.x) + 8, y2screen(hauptklasse.maus_auswahlbereich.p2.y) + 45)

    End Sub

    ''' <summary>
    ''' Draws the imported drawing lines in grey unless the menu item mnu_dxfausblenden is checked.
    ''' Only linien indices below linienzeiger are read.
    ''' </summary>
    Public Sub paint_showdxf(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim a As Integer

        If Not hauptklasse.mnu_dxfausblenden.Checked Then
            For a = 0 To hauptklasse.dxf.linienzeiger - 1
                e.Graphics.DrawLine(Pens.DimGray, x2screen(hauptklasse.dxf.linien(a).p1.x), y2screen(hauptklasse.dxf.linien(a).p1.y), _
                                    x2screen(hauptklasse.dxf.linien(a).p2.x), y2screen(hauptklasse.dxf.linien(a).p2.y))
            Next a
            If hauptklasse.punktsetzmodus = hauptklasse.psm_punkt Then
                'Punktsetzmodus aktiv
                For a = 0 To hauptklasse.dxf.linienzeiger - 1
                    ' Endpoint circles are skipped on lines shorter than 15 px on screen so short
                    ' segments do not fill with markers. Zero-length lines still get them so lone
                    ' points stay visible. Each circle is 8 px across, centred on the endpoint.
                    If abstand_punkt_punkt(hauptklasse.dxf.linien(a).p1, hauptklasse.dxf.linien(a).p2) * zoom > 15 Or abstand_punkt_punkt(hauptklasse.dxf.linien(a).p1, hauptklasse.dxf.linien(a).p2) = 0 Then
                        'Startunktende der Einganslinie kennzeichnen
                        e.Graphics.DrawEllipse(Pens.Black, x2screen(hauptklasse.dxf.linien(a).p1.x) - 4, y2screen(hauptklasse.dxf.linien(a).p1.y) - 4, 8, 8)
                        e.Graphics.DrawEllipse(Pens.Black, x2screen(hauptklasse.dxf.linien(a).p2.x) - 4, y2screen(hauptklasse.dxf.linien(a).p2.y) - 4, 8, 8)
                    End If
                Next a
            End If
        End If

    End Sub

    ''' <summary>
    ''' Marks every recorded debug point with an 8 px red dot.
    ''' </summary>
    Public Sub paint_debugpunktliste(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim a As Integer
        For a = 0 To debugpunktlistenzeiger - 1
            e.Graphics.FillEllipse(Brushes.Red, x2screen(debugpunktliste(a).x) - 4, y2screen(debugpunktliste(a).y) - 4, 8, 8)
        Next a
    End Sub

    ''' <summary>
    ''' The rectangle's lower-left corner sits at nullpunkt. rohmaterialblockbreite runs along x and
    ''' rohmaterialblocklänge along y. The on-screen top is y2screen(nullpunkt.y) minus the scaled
    ''' length because screen y is flipped. The pen is half-transparent red.
    ''' </summary>
    Public Sub paint_showrohmaterialblock(ByVal e As PaintEventArgs)
        Dim rohmaterialpen As New Pen(Color.FromArgb(128, 255, 0, 0), 3)
        If (hauptklasse.rohmaterialblocklänge > 0 And hauptklasse.rohmaterialblockbreite > 0) Then
            e.Graphics.DrawRectangle(rohmaterialpen, x2screen(hauptklasse.nullpunkt.x), _
                                     y2screen(hauptklasse.nullpunkt.y) - hauptklasse.rohmaterialblocklänge * zoom, _
                                     hauptklasse.rohmaterialblockbreite * zoom, _
                                     hauptklasse.rohmaterialblocklänge * zoom)
        End If
    End Sub

    ''' <summary>
    ''' Draws 40 px cross-hairs for reference points. Basispunkt is blue in the text, move, edit and
    ''' base-point modes. Zielpunkt is red, with a yellow arrow from base to target, in the three
    ''' move modes. The black origin cross labelled 0 is drawn in every mode.
    ''' </summary>
    Public Sub paint_punkte(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Pointpen As New Pen(Color.FromArgb(128, 0, 0, 0))
        Dim Pointbrush_black As New SolidBrush(Color.FromArgb(128, 0, 0, 0))

        Pointpen.Width = 3

        If hauptklasse.arbeitsmodus = hauptklasse.am_text Or hauptklasse.arbeitsmodus = hauptklasse.am_verschieben Or hauptklasse.arbeitsmodus = hauptklasse.am_objektbearbeiten Or hauptklasse.arbeitsmodus = hauptklasse.am_basispunkt_verschieben Then
            Pointpen.Color = Color.FromArgb(128, 0, 0, 255)
            e.Graphics.DrawLine(Pointpen, x2screen(hauptklasse.basispunkt.x) - 20, y2screen(hauptklasse.basispunkt.y), x2screen(hauptklasse.basispunkt.x) + 20, y2screen(hauptklasse.basispunkt.y))
            e.Graphics.DrawLine(Pointpen, x2screen(hauptklasse.basispunkt.x), y2screen(hauptklasse.basispunkt.y) - 20, x2screen(hauptklasse.basispunkt.x), y2screen(hauptklasse.basispunkt.y) + 20)
        End If
        ' In am_zielpunkt_verschieben the arrow still starts at basispunkt, even though the blue
        ' base cross is not drawn in that mode.
        If hauptklasse.arbeitsmodus = hauptklasse.am_verschieben Or hauptklasse.arbeitsmodus = hauptklasse.am_basispunkt_verschieben Or hauptklasse.arbeitsmodus = hauptklasse.am_zielpunkt_verschieben Then
            'nur bei verschieben von punkten
            Pointpen.Color = Color.FromArgb(128, 255, 0, 0)
            e.Graphics.DrawLine(Pointpen, x2screen(hauptklasse.zielpunkt.x) - 20, y2screen(hauptklasse.zielpunkt.y), x2screen(hauptklasse.zielpunkt.x) + 20, y2screen(hauptklasse.zielpunkt.y))
            e.Graphics.DrawLine(Pointpen, x2screen(hauptklasse.zielpunkt.x), y2screen(hauptklasse.zielpunkt.y) - 20, x2screen(hauptklasse.zielpunkt.x), y2screen(hauptklasse.zielpunkt.y) + 20)
            Dim MovePen As New Pen(Color.Yellow, 3)
            MovePen.EndCap = LineCap.ArrowAnchor
            e.Graphics.DrawLine(MovePen, x2screen(hauptklasse.basispunkt.x), y2screen(hauptklasse.basispunkt.y), x2screen(hauptklasse.zielpunkt.x), y2screen(hauptklasse.zielpunkt.y))
        End If

        ' The pen colour was changed by the branches above, so it is reset to translucent black
        ' before the origin is drawn.
        Pointpen.Color = Color.FromArgb(128, 0, 0, 0)
        e.Graphics.DrawLine(Pointpen, x2screen(hauptklasse.nullpunkt.x) - 20, y2screen(hauptklasse.nullpunkt.y), x2screen(hauptklasse.nullpunkt.x) + 20, y2screen(hauptklasse.nullpunkt.y))
        e.Graphics.DrawLine(Pointpen, x2screen(hauptklasse.nullpunkt.x), y2screen(hauptklasse.nullpunkt.y) - 20, x2screen(hauptklasse.nullpunkt.x), y2screen(hauptklasse.nullpunkt.y) + 20)
        e.Graphics.DrawString("0", standardfont, Pointbrush_black, x2screen(hauptklasse.nullpunkt.x) + 5, y2screen(hauptklasse.nullpunkt.y) + 5)
    End Sub

    ''' <summary>
    ''' These captions use form client coordinates, not world coordinates. Each one ends,
    ''' right-aligned, 5 px left of its edit control and 2 px below the control's top.
    ''' languagestring entries 8 to 12 pair with the five controls in the order shown. Nothing is
    ''' drawn while edt_konturname is hidden.
    ''' </summary>
    Public Sub paint_bezeichnungen(ByVal e As PaintEventArgs)
        Dim format As StringFormat
        If hauptklasse.edt_konturname.Visible Then
            format = New StringFormat()
            format.Alignment = StringAlignment.Far
            e.Graphics.DrawString(languagestring(8), standardfont, Brushes.Black, hauptklasse.edt_konturname.Location.X - 5, hauptklasse.edt_konturname.Location.Y + 2, format)
            e.Graphics.DrawString(languagestring(9), standardfont, Brushes.Black, hauptklasse.edt_tiefe.Location.X - 5, hauptklasse.edt_tiefe.Location.Y + 2, format)
            e.Graphics.DrawString(languagestring(10), standardfont, Brushes.Black, hauptklasse.edt_starttiefe.Location.X - 5, hauptklasse.edt_starttiefe.Location.Y + 2, format)
            e.Graphics.DrawString(languagestring(11), standardfont, Brushes.Black, hauptklasse.edt_reihenfolge.Location.X - 5, hauptklasse.edt_reihenfolge.Location.Y + 2, format)
            e.Graphics.DrawString(languagestring(12), standardfont, Brushes.Black, hauptklasse.edt_unterbrechungslänge.Location.X - 5, hauptklasse.edt_unterbrechungslänge.Location.Y + 2, format)
        End If
    End Sub

    ''' <summary>
    ''' Draws grid lines spaced rasterx and rastery apart across the visible area of Anzeige.
    ''' </summary>
    Public Sub paint_showraster(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim x, y As Single
        Dim xmin, xmax As Single
        Dim ymin, ymax As Single
        Dim xinc As Single = hauptklasse.rasterx
        Dim yinc As Single = hauptklasse.rastery

        ' Visible bounds are snapped down to a multiple of the spacing. For example, spacing 10
        ' and a left edge at -23 give floor(-2.3) * 10 = -30.
        xmin = screen2x(0)
        xmin = Math.Floor(xmin / xinc) * xinc
        xmax = screen2x(hauptklasse.Anzeige.Width)
        xmax = Math.Floor(xmax / xinc) * xinc

        ' screen2y(0) is the top edge, so ymin is the larger world y and ymax the smaller one.
        ' That is why the y loop below steps by -yinc.
        ymin = screen2y(0)
        ymin = Math.Floor(ymin / yinc) * yinc

        ymax = screen2y(hauptklasse.Anzeige.Height)
        ymax = Math.Floor(ymax / yinc) * yinc

        ' The grid is left out when either spacing would be 5 px or less on screen.
        If xinc * zoom > 5 And yinc * zoom > 5 Then
            'grobraster
            For x = xmin To xmax Step xinc
                ' Each line is extended 250 px past the snapped bounds so it still reaches the
                ' window edge after snapping.
                e.Graphics.DrawLine(Pens.LightGray, x2screen(x), y2screen(ymin) - 250, x2screen(x), y2screen(ymax) + 250)
            Next
            For y = ymin To ymax Step -yinc
                e.Graphics.DrawLine(Pens.LightGray, x2screen(xmin) - 250, y2screen(y), x2screen(xmax) + 250, y2screen(y))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Draws a drill point as an outline circle with the tool's scaled diameter, centred on
    ''' originalpunkte(0), which is the only point read. A 3 px centre mark shows Tomato when
    ''' selected and white otherwise.
    ''' </summary>
    Public Sub paint_bohrung(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal konturnummer As Integer)
        Dim durchmesser As Single = werkzeuginfo(hauptklasse.fräsobjekte.konturen(konturnummer).werkzeug).durchmesser
        e.Graphics.DrawEllipse(Pens.Black, x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).originalpunkte(0).x) - durchmesser * zoom / 2, _
                               y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).originalpunkte(0).y) - durchmesser * zoom / 2, _
                               durchmesser * zoom, durchmesser * zoom)

        If hauptklasse.fräsobjekte.konturen(konturnummer).selected Then
            e.Graphics.DrawEllipse(Pens.Tomato, x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).originalpunkte(0).x) - 1, _
                                   y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).originalpunkte(0).y) - 1, _
                                   3, 3)
        Else
            e.Graphics.DrawEllipse(Pens.White, x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).originalpunkte(0).x) - 1, _
                                   y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).originalpunkte(0).y) - 1, _
                                   3, 3)
        End If

    End Sub

    ''' <summary>
    ''' Filled version of paint_bohrung, shaded by the contour's depth, selection and temporary
    ''' state.
    ''' </summary>
    Public Sub paint_bohrung_dick(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal konturnummer As Integer)
        Dim coloredbrush As Brush = generatebrush(hauptklasse.fräsobjekte.konturen(konturnummer).tiefe, hauptklasse.fräsobjekte.konturen(konturnummer).selected, hauptklasse.fräsobjekte.konturen(konturnummer).temporary)
        Dim durchmesser As Single = werkzeuginfo(hauptklasse.fräsobjekte.konturen(konturnummer).werkzeug).durchmesser
        e.Graphics.FillEllipse(coloredbrush, x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).originalpunkte(0).x) - durchmesser * zoom / 2, _
                               y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).originalpunkte(0).y) - durchmesser * zoom / 2, _
                               durchmesser * zoom, durchmesser * zoom)
        coloredbrush.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the thin outline along offsetpunkte, then markers at interruption and corner points.
    ''' Each marker is 2 * radius, half the tool width. For example, diameter 6 at zoom 2 gives
    ''' radius 3 and a 6 px marker. Integer rounding can make radius 0 at low zoom, and then the
    ''' markers vanish.
    ''' </summary>
    Public Sub paint_kontur(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal konturnummer As Integer)
        'raidus für unterbrechung
        Dim radius As Integer = werkzeuginfo(hauptklasse.fräsobjekte.konturen(konturnummer).werkzeug).durchmesser * zoom / 4
        Dim a As Integer
        If hauptklasse.fräsobjekte.konturen(konturnummer).selected Then
            ' Segments run from point a-1 to point a, so a contour with fewer than two offset
            ' points draws no outline.
            For a = 1 To hauptklasse.fräsobjekte.konturen(konturnummer).offsetpunktzeiger - 1
                e.Graphics.DrawLine(Pens.Tomato, x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).offsetpunkte(a - 1).x), y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).offsetpunkte(a - 1).y), _
                                    x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).offsetpunkte(a).x), y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).offsetpunkte(a).y))
            Next a
        Else
            For a = 1 To hauptklasse.fräsobjekte.konturen(konturnummer).offsetpunktzeiger - 1
                e.Graphics.DrawLine(Pens.White, x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).offsetpunkte(a - 1).x), y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).offsetpunkte(a - 1).y), _
                                    x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).offsetpunkte(a).x), y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).offsetpunkte(a).y))
            Next a
        End If
        'Unterbrechungen anzeigen 
        For a = 0 To hauptklasse.fräsobjekte.konturen(konturnummer).unterbrechungszeiger - 1
            ' has_startpunkt is checked first, so a contour that also has an anfahrpunkt still
            ' gets green markers and no lead-in line.
            If hauptklasse.fräsobjekte.konturen(konturnummer).has_startpunkt Then
                e.Graphics.FillEllipse(Brushes.Green, _
                                       x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).unterbrechungspunkte(a).x) - radius, y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).unterbrechungspunkte(a).y) - radius, _
                                       radius * 2, radius * 2)
            Else
                If hauptklasse.fräsobjekte.konturen(konturnummer).has_anfahrpunkt Then
                    ' The red branch marks the interruption, marks the anfahrpunkt and joins the
                    ' two with a red line. This runs for every interruption point, so the
                    ' anfahrpunkt is redrawn each time.
                    e.Graphics.FillEllipse(Brushes.Red, _
                                           x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).unterbrechungspunkte(a).x) - radius, _
                                           y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).unterbrechungspunkte(a).y) - radius, _
                                           radius * 2, radius * 2)
                    e.Graphics.FillEllipse(Brushes.Red, _
                                           x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).anfahrpunkt.x) - radius, _
                                           y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).anfahrpunkt.y) - radius, _
                                           radius * 2, radius * 2)
                    e.Graphics.DrawLine(Pens.Red, x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).unterbrechungspunkte(a).x), y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).unterbrechungspunkte(a).y), _
                                           x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).anfahrpunkt.x), y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).anfahrpunkt.y))
                Else
                    e.Graphics.FillEllipse(Brushes.Black, _
                                           x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).unterbrechungspunkte(a).x) - radius, _
                                           y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).unterbrechungspunkte(a).y) - radius, _
                                           radius * 2, radius * 2)
                End If
            End If

        Next a
        ' Corner points get black squares the same size as the interruption markers.
        For a = 0 To hauptklasse.fräsobjekte.konturen(konturnummer).eckfreifräsungszeiger - 1
            e.Graphics.FillRectangle(Brushes.Black, _
                                   x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).eckfreifräspunkte(a).x) - radius, y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).eckfreifräspunkte(a).y) - radius, _
                                   radius * 2, radius * 2)
        Next a

    End Sub

    ''' <summary>
    ''' Draws the contour as a path as wide as the tool, in its depth colour, with the minimum width
    ''' from generatepen.
    ''' </summary>
    Public Sub paint_kontur_dick(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal konturnummer As Integer)
        Dim a As Integer
        Dim thickpen As Pen = generatepen(werkzeuginfo(hauptklasse.fräsobjekte.konturen(konturnummer).werkzeug).durchmesser, _
                                          hauptklasse.fräsobjekte.konturen(konturnummer).tiefe, _
                                          hauptklasse.fräsobjekte.konturen(konturnummer).selected, _
                                          hauptklasse.fräsobjekte.konturen(konturnummer).temporary)
        For a = 1 To hauptklasse.fräsobjekte.konturen(konturnummer).offsetpunktzeiger - 1
            e.Graphics.DrawLine(thickpen, x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).offsetpunkte(a - 1).x), y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).offsetpunkte(a - 1).y), _
                                x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).offsetpunkte(a).x), y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).offsetpunkte(a).y))
        Next
        thickpen.Dispose()
    End Sub

    ''' <summary>
    ''' Skips any segment whose end point has z equal to c_oben, so moves that finish at that height
    ''' are not drawn. Every other segment is drawn as wide as the tool.
    ''' </summary>
    Public Sub paint_räumkontur(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal konturnummer As Integer)
        Dim a As Integer
        Dim thickpen As Pen = generatepen(werkzeuginfo(hauptklasse.fräsobjekte.konturen(konturnummer).werkzeug).durchmesser, _
                                                  hauptklasse.fräsobjekte.konturen(konturnummer).tiefe, _
                                                  hauptklasse.fräsobjekte.konturen(konturnummer).selected, _
                                                  hauptklasse.fräsobjekte.konturen(konturnummer).temporary)
        For a = 1 To hauptklasse.fräsobjekte.konturen(konturnummer).räumpunktzeiger - 1
            If Not hauptklasse.fräsobjekte.konturen(konturnummer).räumpunkte(a).z = hauptklasse.c_oben Then
                e.Graphics.DrawLine(thickpen, x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).räumpunkte(a - 1).x), y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).räumpunkte(a - 1).y), _
                                   x2screen(hauptklasse.fräsobjekte.konturen(konturnummer).räumpunkte(a).x), y2screen(hauptklasse.fräsobjekte.konturen(konturnummer).räumpunkte(a).y))
            End If
        Next
        thickpen.Dispose()
    End Sub

    ''' <summary>
    ''' Later draws cover earlier ones. Unselected, non-temporary contours go first, level by level.
    ''' Selected contours go over them, then temporary ones. Next come thin outlines and markers for
    ''' every contour, and last the contour being built in tempkontur with its branch hints.
    ''' </summary>
    Public Sub paint_show_konturen(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim z As Single
        Dim a As Integer
        Dim linienpen As Pen = New Pen(Color.Crimson)
        linienpen.Width = 3
        linienpen.EndCap = LineCap.Round
        linienpen.StartCap = LineCap.Round
        Dim tempkonturpen As Pen = New Pen(Color.DodgerBlue)
        tempkonturpen.Width = 6
        tempkonturpen.EndCap = LineCap.Round
        tempkonturpen.StartCap = LineCap.Round

        ' Must run before any filled drawing below, since generatecolor divides by this value.
        deepest_z_level = hauptklasse.fräsobjekte.get_deepest_z_level

        ' Levels start at 0 and follow get_next_z_level until it returns c_min. One final pass
        ' then handles contours whose tiefe is c_automatik, and the loop exits after it. A contour
        ' whose tiefe matches none of the visited levels is skipped in this phase.
        z = 0
        Do
            'Sortierung nach Z-Ebene
            For a = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
                ' Selected and temporary contours are left out here because the later loops draw
                ' them on top.
                If Not (hauptklasse.fräsobjekte.konturen(a).selected Or hauptklasse.fräsobjekte.konturen(a).temporary) Then
                    If hauptklasse.fräsobjekte.konturen(a).tiefe = z Then
                        'räumen?
                        If hauptklasse.fräsobjekte.konturen(a).räumen Then
                            ' The clearing path is drawn before the contour itself, so the contour
                            ' stays visible over it.
                            paint_räumkontur(e, a)
                        End If

                        'erste anzeigen
                        Select Case hauptklasse.fräsobjekte.konturen(a).typ
                            Case hauptklasse.kt_teil
                                'kontur
                                paint_kontur_dick(e, a)

                            Case hauptklasse.kt_loch
                                'loch
                                paint_kontur_dick(e, a)
                                
                            Case hauptklasse.kt_gravur
                                'gravur
                                paint_kontur_dick(e, a)

                            Case hauptklasse.kt_bohrung
                                'bohrerpunkt
                                paint_bohrung_dick(e, a)

                            Case 5

                        End Select

                    End If

                End If

            Next a

            ' Exit sits after the drawing pass so that the c_automatik level gets drawn once
            ' before the loop ends.
            If z = hauptklasse.c_automatik Then
                Exit Do
            End If

            z = hauptklasse.fräsobjekte.get_next_z_level(z)
            If z = hauptklasse.c_min Then
                z = hauptklasse.c_automatik
            End If

        Loop

        'Aktuell ausgewählte zeichnen
        For a = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1

            ' Same dispatch as the level loop, but with no depth ordering among the selected
            ' contours.
            If hauptklasse.fräsobjekte.konturen(a).selected Then
                'räumen?
                If hauptklasse.fräsobjekte.konturen(a).räumen Then
                    paint_räumkontur(e, a)
                End If

                'erste anzeigen
                Select Case hauptklasse.fräsobjekte.konturen(a).typ
                    Case hauptklasse.kt_teil
                        'kontur
                        paint_kontur_dick(e, a)

                    Case hauptklasse.kt_loch
                        'loch
                        paint_kontur_dick(e, a)

                    Case hauptklasse.kt_gravur
                        'gravur
                        paint_kontur_dick(e, a)

                    Case hauptklasse.kt_bohrung
                        'bohrerpunkt
                        paint_bohrung_dick(e, a)

                    Case 5

                End Select

            End If
        Next a

        'Temporäre zeichnen
        For a = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1

            ' Temporary contours are drawn after the selected ones, so they cover them where the
            ' two overlap.
            If hauptklasse.fräsobjekte.konturen(a).temporary Then
                'räumen?
                If hauptklasse.fräsobjekte.konturen(a).räumen Then
                    paint_räumkontur(e, a)
                End If

                'erste anzeigen
                Select Case hauptklasse.fräsobjekte.konturen(a).typ
                    Case hauptklasse.kt_teil
                        'kontur
                        paint_kontur_dick(e, a)

                    Case hauptklasse.kt_loch
                        'loch
                        paint_kontur_dick(e, a)

                    Case hauptklasse.kt_gravur
                        'gravur
                        paint_kontur_dick(e, a)

                    Case hauptklasse.kt_bohrung
                        'bohrerpunkt
                        paint_bohrung_dick(e, a)

                    Case 5

                End Select

            End If
        Next a

        'Kontur einblenden
        For a = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
            ' Every contour gets its outline and markers here, including selected and temporary
            ' ones, on top of the filled shapes.
            Select Case hauptklasse.fräsobjekte.konturen(a).typ
                Case hauptklasse.kt_teil
                    'kontur
                    paint_kontur(e, a)

                Case hauptklasse.kt_loch
                    'loch
                    paint_kontur(e, a)

                Case hauptklasse.kt_gravur
                    'gravur
                    paint_kontur(e, a)

                Case hauptklasse.kt_bohrung
                    'bohrerpunkt
                    paint_bohrung(e, a)

                Case 5

            End Select

        Next a

        ' tempkontur draws as 6 px DodgerBlue segments. A filled black dot marks the first point
        ' and hollow circles mark the later points. A red dot marks the last point and is drawn
        ' after the circles so it covers the last one.
        If hauptklasse.tempkonturzeiger > 0 Then
            For a = 1 To hauptklasse.tempkonturzeiger - 1
                e.Graphics.DrawLine(tempkonturpen, x2screen(hauptklasse.tempkontur(a - 1).x), y2screen(hauptklasse.tempkontur(a - 1).y), _
                                    x2screen(hauptklasse.tempkontur(a).x), y2screen(hauptklasse.tempkontur(a).y))
            Next a
            e.Graphics.FillEllipse(Brushes.Black, x2screen(hauptklasse.tempkontur(0).x) - 5, y2screen(hauptklasse.tempkontur(0).y) - 5, _
                                   10, 10)
            For a = 1 To hauptklasse.tempkonturzeiger - 1
                e.Graphics.DrawEllipse(Pens.Black, x2screen(hauptklasse.tempkontur(a).x) - 4, y2screen(hauptklasse.tempkontur(a).y) - 4, _
                                   8, 8)
            Next a
            e.Graphics.FillEllipse(Brushes.Red, x2screen(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1).x) - 5, y2screen(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1).y) - 5, _
                       10, 10)
        End If

        ' Each entry in halbautomatikverzweigungen gets a Crimson line to the last tempkontur
        ' point and a 14 px black dot. Both use the last point, so tempkonturzeiger must be above
        ' 0.
        If hauptklasse.tempkonturzeiger > 0 And hauptklasse.halbautomatikverzweigungenzeiger > 0 Then
            For a = 0 To hauptklasse.halbautomatikverzweigungenzeiger - 1
                e.Graphics.DrawLine(linienpen, x2screen(hauptklasse.halbautomatikverzweigungen(a).punkt.x), y2screen(hauptklasse.halbautomatikverzweigungen(a).punkt.y), _
                                    x2screen(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1).x), y2screen(hauptklasse.tempkontur(hauptklasse.tempkonturzeiger - 1).y))
                e.Graphics.FillEllipse(Brushes.Black, x2screen(hauptklasse.halbautomatikverzweigungen(a).punkt.x) - 7, y2screen(hauptklasse.halbautomatikverzweigungen(a).punkt.y) - 7, _
                                       14, 14)
            Next a
        End If


    End Sub

    ''' <summary>
    ''' Writes each contour's order value at its first offset point, or Auto for c_automatik. In
    ''' am_reihenfolgezeigen the tatsächlichereihenfolge value follows in parentheses.
    ''' offsetpunkte(0) is read for every contour, so each one needs at least one offset point.
    ''' </summary>
    Public Sub paint_show_reihenfolge(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim a As Integer
        If hauptklasse.arbeitsmodus = hauptklasse.am_reihenfolgezeigen Then
            For a = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
                If hauptklasse.fräsobjekte.konturen(a).reihenfolge <> hauptklasse.c_automatik Then
                    e.Graphics.DrawString(hauptklasse.fräsobjekte.konturen(a).reihenfolge & " (" & hauptklasse.fräsobjekte.konturen(a).tatsächlichereihenfolge & ")", standardfont, Brushes.Crimson, x2screen(hauptklasse.fräsobjekte.konturen(a).offsetpunkte(0).x), y2screen(hauptklasse.fräsobjekte.konturen(a).offsetpunkte(0).y))
                Else
                    e.Graphics.DrawString("Auto" & " (" & hauptklasse.fräsobjekte.konturen(a).tatsächlichereihenfolge & ")", standardfont, Brushes.Crimson, x2screen(hauptklasse.fräsobjekte.konturen(a).offsetpunkte(0).x), y2screen(hauptklasse.fräsobjekte.konturen(a).offsetpunkte(0).y))
                End If
            Next a
        Else
            For a = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
                If hauptklasse.fräsobjekte.konturen(a).reihenfolge <> hauptklasse.c_automatik Then
                    e.Graphics.DrawString(CStr(hauptklasse.fräsobjekte.konturen(a).reihenfolge), standardfont, Brushes.Crimson, x2screen(hauptklasse.fräsobjekte.konturen(a).offsetpunkte(0).x), y2screen(hauptklasse.fräsobjekte.konturen(a).offsetpunkte(0).y))
                Else
                    e.Graphics.DrawString("Auto", standardfont, Brushes.Crimson, x2screen(hauptklasse.fräsobjekte.konturen(a).offsetpunkte(0).x), y2screen(hauptklasse.fräsobjekte.konturen(a).offsetpunkte(0).y))
                End If
            Next a
        End If
    End Sub

    ''' <summary>
    ''' Draws the generated program as a preview up to the step chosen with scroll_sim. It draws a
    ''' depth legend, then either the program path grouped by level or the rotated path, and then
    ''' the rotated drawing lines.
    ''' </summary>
    Public Sub paint_show_programm(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim max_reihenfolge As Integer
        Dim a As Integer
        Dim selectedlevel As Boolean = True
        Dim z_level, z_temp As Single
        Dim räumkonturausblenden As Boolean
        Dim anfahrwege_pen As New Pen(Color.DimGray, 1)

        ' Only steps whose reihenfolge is at or below the slider value are drawn, so moving the
        ' slider reveals the program step by step.
        max_reihenfolge = dialog_preview.scroll_sim.Value
        z_level = 0
        räumkonturausblenden = dialog_preview.chk_räumkonturenausblenden.Checked
        anfahrwege_pen.DashStyle = Drawing2D.DashStyle.Dot

        If hauptklasse.fräsprogrammzeiger > 0 Then

            ' Starting from -1, this keeps the largest z in the program, which becomes the colour
            ' scale for the legend and the path. If no z goes above -1, the value stays -1.
            deepest_z_level = -1
            For a = 0 To hauptklasse.fräsprogrammzeiger - 1
                If hauptklasse.fräsprogramm(a).z > deepest_z_level Then deepest_z_level = hauptklasse.fräsprogramm(a).z
            Next a

            ' Eleven legend swatches at 0, 10%, and so on up to 100% of deepest_z_level, stacked
            ' 25 px apart. For example, a deepest level of 5 gives labels 0.00mm, 0.50mm and so on
            ' up to 5.00mm. A white backing rectangle is filled behind each swatch and label.
            For a = 0 To 10
                Dim coloredbrush As Brush = generatebrush(a / 10 * deepest_z_level, False, False)
                e.Graphics.FillRectangle(Brushes.White, 117, 17 + a * 25, 120, 27)
                e.Graphics.FillRectangle(coloredbrush, 120, 20 + a * 25, 30, 20)
                e.Graphics.DrawRectangle(Pens.Black, 120, 20 + a * 25, 30, 20)
                e.Graphics.DrawString(Format(a / 10 * deepest_z_level, "0.00mm"), standardfont, Brushes.Black, 155, 20 + a * 25)
                coloredbrush.Dispose()
            Next a

            If Not hauptklasse.simrotated Then
                ' Each pass finds the smallest z above the last level, with c_max as the starting
                ' bound, and draws only the steps at that level. Values 1 and 2.5, for example,
                ' give one pass at 1, one at 2.5, and a third pass that finds nothing and stops
                ' the loop. Deeper levels are painted over shallower ones, and steps with z of 0
                ' or less are never drawn here.
                Do While selectedlevel
                    'simulation not rotated
                    selectedlevel = False
                    z_temp = hauptklasse.c_max
                    'find next z level
                    For a = 0 To hauptklasse.fräsprogrammzeiger - 1
                        If hauptklasse.fräsprogramm(a).z > z_level Then
                            If hauptklasse.fräsprogramm(a).z < z_temp Then
                                z_temp = hauptklasse.fräsprogramm(a).z
                                selectedlevel = True
                            End If
                        End If
                    Next a
                    'set z level
                    If selectedlevel Then
                        z_level = z_temp
                        For a = 1 To hauptklasse.fräsprogrammzeiger - 1
                            'selected Z-Ebene nur
                            If hauptklasse.fräsprogramm(a).reihenfolge <= max_reihenfolge Then
                                If hauptklasse.fräsprogramm(a).z = z_level Then
                                    ' A move that lands on the same pixel as the step before it is
                                    ' drawn as a filled disc of the tool diameter. A line there
                                    ' would show almost nothing.
                                    If (x2screen(hauptklasse.fräsprogramm(a - 1).x) = x2screen(hauptklasse.fräsprogramm(a).x)) And (y2screen(hauptklasse.fräsprogramm(a - 1).y) = y2screen(hauptklasse.fräsprogramm(a).y)) Then
                                        Dim coloredbrush As Brush = generatebrush(z_level, False, False)
                                        e.Graphics.FillEllipse(coloredbrush, x2screen(hauptklasse.fräsprogramm(a - 1).x) - hauptklasse.fräsprogramm(a).durchmesser / 2 * zoom, y2screen(hauptklasse.fräsprogramm(a - 1).y) - hauptklasse.fräsprogramm(a).durchmesser / 2 * zoom, _
                                                               hauptklasse.fräsprogramm(a).durchmesser * zoom, hauptklasse.fräsprogramm(a).durchmesser * zoom)
                                        coloredbrush.Dispose()
                                    Else
                                        ' Any other move is drawn from the previous step to this
                                        ' one, as wide as the tool, via generatepen.
                                        Dim coloredpen As Pen = generatepen(hauptklasse.fräsprogramm(a).durchmesser, z_level, False, False)
                                        e.Graphics.DrawLine(coloredpen, x2screen(hauptklasse.fräsprogramm(a - 1).x), y2screen(hauptklasse.fräsprogramm(a - 1).y), x2screen(hauptklasse.fräsprogramm(a).x), y2screen(hauptklasse.fräsprogramm(a).y))
                                        coloredpen.Dispose()
                                    End If
                                End If
                            End If
                        Next a
                    End If
                Loop
                'Anfahr und Abfahrwege zeichnen
                For a = 1 To hauptklasse.fräsprogrammzeiger - 1
                    ' Steps with negative z are drawn as thin dotted lines. Steps marked
                    ' räumbereich are always left out of this dotted pass.
                    If hauptklasse.fräsprogramm(a).z < 0 And hauptklasse.fräsprogramm(a).reihenfolge <= max_reihenfolge And Not hauptklasse.fräsprogramm(a).räumbereich Then
                        e.Graphics.DrawLine(anfahrwege_pen, x2screen(hauptklasse.fräsprogramm(a - 1).x), y2screen(hauptklasse.fräsprogramm(a - 1).y), x2screen(hauptklasse.fräsprogramm(a).x), y2screen(hauptklasse.fräsprogramm(a).y))
                    End If
                Next a
            Else
                'simulation rotated
                For a = 0 To hauptklasse.fräsprogrammzeiger - 2
                    If hauptklasse.fräsprogramm(a).reihenfolge <= max_reihenfolge And (Not hauptklasse.fräsprogramm(a).räumbereich Or Not räumkonturausblenden) Then
                        ' Here the test uses the starting step of each segment, and cutting moves
                        ' are drawn 1 px wide in depth colour, not tool width.
                        If hauptklasse.fräsprogramm(a).z > 0 Then
                            Dim coloredpen As Pen = New Pen(generatecolor(hauptklasse.fräsprogramm(a).z, False, False))
                            e.Graphics.DrawLine(coloredpen, x2screen(hauptklasse.rotatedfräsprogramm(a).x), y2screen(hauptklasse.rotatedfräsprogramm(a).y), x2screen(hauptklasse.rotatedfräsprogramm(a + 1).x), y2screen(hauptklasse.rotatedfräsprogramm(a + 1).y))
                            coloredpen.Dispose()
                        Else
                            e.Graphics.DrawLine(anfahrwege_pen, x2screen(hauptklasse.rotatedfräsprogramm(a).x), y2screen(hauptklasse.rotatedfräsprogramm(a).y), x2screen(hauptklasse.rotatedfräsprogramm(a + 1).x), y2screen(hauptklasse.rotatedfräsprogramm(a + 1).y))
                        End If
                    End If
                Next a
            End If

            'show rotated dxf
            For a = 0 To hauptklasse.dxf.linienzeiger - 1
                ' rotateddxf is read at every index below dxf.linienzeiger, so it needs at least
                ' that many entries. It is drawn in black on top of the path in both branches.
                e.Graphics.DrawLine(Pens.Black, x2screen(hauptklasse.rotateddxf(a).p1.x), y2screen(hauptklasse.rotateddxf(a).p1.y), x2screen(hauptklasse.rotateddxf(a).p2.x), y2screen(hauptklasse.rotateddxf(a).p2.y))
            Next a

        End If
    End Sub

End Module
