''' <summary>Shared steps for the NC program tests: drawing, clicks in the view, the written program.</summary>
Public Module NcHilfe
    ''' <summary>
    ''' One move line: rapid or not, its three axes and its index in the line array.
    ''' </summary>
    Public Structure schritt
        Dim eilgang As Boolean
        ''' <summary>
        ''' Axes missing on a line keep the previous move's value, since s is reused and Add stores
        ''' a copy.
        ''' </summary>
        Dim x, y, z As Single
        Dim zeile As Integer
    End Structure

    ''' <summary>Opens a drawing of rectangles {x1, y1, x2, y2} with the default tool and NC settings, origin 0, 0.</summary>
    Public Sub zeichnung(ByVal ParamArray r()() As Single)
        Dim linien As New List(Of Single())
        For Each q In r
            linien.AddRange({New Single() {q(0), q(1), q(2), q(1)}, New Single() {q(2), q(1), q(2), q(3)}, New Single() {q(2), q(3), q(0), q(3)}, New Single() {q(0), q(3), q(0), q(1)}})
        Next
        werkzeugliste_öffnen(Path.Combine(datenordner, "keine.wzl"), False)
        grundeinstellungen()
        haupt().open_file(datei("z.dxf", dxf_linien(linien.ToArray())))
        ' The origin is cleared after opening so later code starts from no set origin.
        hauptklasse.nullpunkt = Nothing
    End Sub

    ''' <summary>The NC settings as the program starts with them.</summary>
    Public Sub grundeinstellungen()
        With haupt()
            .edt_xachse.Text = "X" : .edt_yachse.Text = "Y" : .edt_zachse.Text = "Z"
            .edt_bewegungsbefehl.Text = "G01" : .edt_positionierbefehl.Text = "G00"
            .edt_vorschubbefehl.Text = "F" : .edt_drehzahlbefehl.Text = "S" : .edt_dezimaltrennzeichen.Text = "."
            .edt_kommentarstart.Text = "(" : .edt_kommentarende.Text = ")" : .edt_kommentarlänge.Text = "100"
            .edt_sicherheitshöhe.Text = "2" : .edt_dateiendung.Text = "nc"
            .edt_programmstart.Text = "G90" & vbCrLf & "M03" : .edt_programmende.Text = "M05" & vbCrLf & "M30"
            .edt_werkzeugwechsel.Text = "M05" & vbCrLf & "M00 (<werkzeugname>)" & vbCrLf & "M03"
            ' These switches are all on at start and the three axis flips all off.
            For Each c In {.chk_kommentare, .chk_werkzeugwechsel, .chk_drehzahlbefehl, .chk_vorschubbefehl, .chk_programmstart, .chk_programmende, .chk_gegenlauf}
                c.Checked = True
            Next
            For Each c In {.chk_xumdrehen, .chk_yumdrehen, .chk_zumdrehen}
                c.Checked = False
            Next
        End With
    End Sub

    ''' <summary>Makes a contour with the mode button knopf and a click on the drawn line at x, y.</summary>
    Public Sub kontur_machen(ByVal knopf As Button, ByVal x As Single, ByVal y As Single)
        knopf.PerformClick()
        klick(x, y)
    End Sub

    ''' <summary>Selects the contour whose tool path passes x, y, so its fields show.</summary>
    Public Sub wähle(ByVal x As Single, ByVal y As Single)
        ' Select mode first, so the click selects and does not make a new contour.
        haupt().btn_selektieren.PerformClick()
        klick(x, y)
    End Sub

    ''' <summary>Runs the preview button, which writes temp.nc, and returns its lines.</summary>
    Public Function nc() As String()
        haupt().btn_vorschau.PerformClick()
        Return File.ReadAllLines(Path.Combine(datenordner, "Ixrefen", "temp.nc"))
    End Function

    ''' <summary>The moves of a program with the default words, each with all three axes.</summary>
    Public Function schritte(ByVal zeilen() As String) As List(Of schritt)
        Dim liste As New List(Of schritt)
        Dim s As New schritt
        For i = 0 To zeilen.Length - 1
            ' Any line starting "G0" counts as a move; only "G00" is a rapid.
            If zeilen(i).StartsWith("G0") Then
                s.eilgang = zeilen(i).StartsWith("G00")
                s.zeile = i
                For Each w In zeilen(i).Split(" "c)
                    Dim v As Single
                    ' Words of one letter are not parsed; a failed parse sets v to 0.
                    If w.Length > 1 Then Single.TryParse(w.Substring(1), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v)
                    If w.StartsWith("X") Then s.x = v
                    If w.StartsWith("Y") Then s.y = v
                    If w.StartsWith("Z") Then s.z = v
                Next
                liste.Add(s)
            End If
        Next
        Return liste
    End Function

    Public Function bei(ByVal s As schritt, ByVal x As Single, ByVal y As Single) As Boolean
        ' Both axes must lie within 0.01 of x, y.
        Return Math.Abs(s.x - x) < 0.01 And Math.Abs(s.y - y) < 0.01
    End Function

    ''' <summary>The moves after comment line k up to the next comment.</summary>
    Public Function block(ByVal z() As String, ByVal k As String) As List(Of schritt)
        ' The block runs from the comment line k to the next line starting "(", which is the next
        ' comment or the end.
        Dim von = Array.IndexOf(z, k), bis = von + 1
        Assert.True(von >= 0, k)
        While bis < z.Length AndAlso Not z(bis).StartsWith("(")
            bis += 1
        End While
        ' Only moves strictly between the two comment lines belong to the block.
        Return schritte(z).FindAll(Function(s) s.zeile > von And s.zeile < bis)
    End Function

    ''' <summary>The depths cut, rising, e.g. "3 5".</summary>
    Public Function tiefen(ByVal s As List(Of schritt)) As String
        ' A sorted set gives each depth once, rising; rapids are left out and Z-3 becomes 3.
        Dim t As New SortedSet(Of Single)
        For Each p In s
            If Not p.eilgang Then t.Add(-p.z)
        Next
        Return String.Join(" ", t)
    End Function

    ''' <summary>True when a cutting move passes within 0.5 of x, y.</summary>
    Public Function geschnitten(ByVal s As List(Of schritt), ByVal x As Single, ByVal y As Single) As Boolean
        ' Each cutting move is taken as the segment from the previous point; the point nearest x,
        ' y is found by projecting and clamping t to 0..1.
        For i = 1 To s.Count - 1
            Dim a = s(i - 1), dx = s(i).x - a.x, dy = s(i).y - a.y, q = dx * dx + dy * dy
            ' Example: from 55, -3 to 100, -3 with point 60, -3, dx 45 and q 2025 give t = 225 /
            ' 2025 = 0.11 and nearest point 60, a hit; q 0 uses the start point.
            Dim t = If(q = 0, 0, Math.Max(0, Math.Min(1, ((x - a.x) * dx + (y - a.y) * dy) / q)))
            ' The test is per axis, 0.5 in x and 0.5 in y, not a round distance.
            If Not s(i).eilgang And Math.Abs(a.x + t * dx - x) < 0.5 And Math.Abs(a.y + t * dy - y) < 0.5 Then Return True
        Next
        Return False
    End Function

    ''' <summary>Twice the signed area the moves enclose: positive runs counter-clockwise.</summary>
    Public Function umlauf(ByVal s As List(Of schritt)) As Single
        Dim a As Single
        For i = 1 To s.Count - 1
            ' Shoelace sum: for 0,0 1,0 1,1 0,1 0,0 the terms are 0, 1, 1, 0, so 2, twice the
            ' area; the last-first term is left out, so the path should end where it began.
            a += s(i - 1).x * s(i).y - s(i).x * s(i - 1).y
        Next
        Return a
    End Function

    ''' <summary>Paints the view through its paint handler into a bitmap.</summary>
    Public Function malen() As Bitmap
        ' The bitmap takes the view's size, so x2screen and y2screen map onto its pixels.
        Dim a = haupt().Anzeige, b As New Bitmap(a.Width, a.Height)
        Using g = Graphics.FromImage(b)
            ' A white background keeps unpainted pixels apart from the path colours tested.
            g.Clear(Color.White)
            haupt().Anzeige_Paint(a, New PaintEventArgs(g, New Rectangle(0, 0, a.Width, a.Height)))
        End Using
        Return b
    End Function

    ''' <summary>Counts the pixels passing f in the drawing area x1, y1 to x2, y2.</summary>
    Public Function pixel(ByVal b As Bitmap, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal f As Func(Of Color, Boolean)) As Integer
        Dim n As Integer
        ' The area is clamped to the bitmap; screen y runs down, so y2 gives the top row and y1
        ' the bottom.
        For x = Math.Max(0, x2screen(x1)) To Math.Min(b.Width - 1, x2screen(x2))
            For y = Math.Max(0, y2screen(y2)) To Math.Min(b.Height - 1, y2screen(y1))
                If f(b.GetPixel(x, y)) Then n += 1
            Next
        Next
        Return n
    End Function
End Module

Public Class NcProgrammTests
    ''' <summary>Two parts side by side, the right one with a second tool chosen in the tool grid.</summary>
    Private Sub zwei_werkzeuge()
        ' The right part at 100..140 is clicked at x 120 and selected on its path at y -3.
        zeichnung({0, 0, 40, 30}, {100, 0, 140, 30})
        Dim p = datei("zwei.wzl", "")
        Using w As New BinaryWriter(File.Create(p))
            ' Tool list file: the value 1002 and the count 2, then per tool number, name,
            ' diameter, three values, a flag and the speed.
            w.Write(1002) : w.Write(2)
            For Each t In {New Object() {1, "Schaft", 6.0F, 16000.0F}, New Object() {7, "Zweiter", 4.0F, 12000.0F}}
                w.Write(CInt(t(0))) : w.Write(CStr(t(1))) : w.Write(CSng(t(2))) : w.Write(2.0F) : w.Write(10.0F) : w.Write(2.0F) : w.Write(True) : w.Write(CSng(t(3)))
            Next
        End Using
        werkzeugliste_öffnen(p, False)
        kontur_machen(haupt().btn_teil, 20, 0)
        kontur_machen(haupt().btn_teil, 120, 0)
        wähle(120, -3)
        ' OnCellClick is protected, so it is called by reflection; row 1 is tool 7 "Zweiter" and
        ' goes to the selected right contour.
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(haupt().dg_werkzeuge, {New DataGridViewCellEventArgs(0, 1)})
        ' The answer 2 goes to the question the program asks next.
        antworte("2")
    End Sub

    Private Sub zurücksetzen()
        ' Reopening the empty tool list and the start settings keeps later tests free of these
        ' changes.
        werkzeugliste_öffnen(Path.Combine(datenordner, "keine.wzl"), False)
        grundeinstellungen()
    End Sub

    <Fact>
    Public Sub einstellungen_erscheinen_in_der_datei()
        im_programm(Sub()
                        Try
                            zwei_werkzeuge()
                            With haupt()
                                .edt_xachse.Text = "U" : .edt_yachse.Text = "V" : .edt_zachse.Text = "W"
                                .edt_bewegungsbefehl.Text = "L1" : .edt_positionierbefehl.Text = "R0"
                                .edt_vorschubbefehl.Text = "FF" : .edt_drehzahlbefehl.Text = "SS" : .edt_dezimaltrennzeichen.Text = ","
                                .edt_kommentarstart.Text = "[" : .edt_kommentarende.Text = "]" : .edt_kommentarlänge.Text = "3"
                                .edt_sicherheitshöhe.Text = "7"
                                .edt_programmstart.Text = "START <werkzeugname> <diameter>" : .edt_programmende.Text = "ENDE"
                                .edt_werkzeugwechsel.Text = "T<werkzeugnummer> <toolname> D<durchmesser> S<speed>"
                            End With
                            Dim z = nc()
                            ' <werkzeugname> and <diameter> become the first tool's name and
                            ' diameter, with two decimals and the comma from the separator field.
                            Assert.Equal("START Schaft 6,00", z(0))
                            ' The first move uses the positioning word R0, the axis letters U V W
                            ' and safety height 7 with three decimals.
                            Assert.Equal("R0 U0,000 V0,000 W7,000", z(1))
                            ' Comment length 3 cuts "Part 1" to "Par" between the new brackets.
                            Assert.Equal("[Par]", z(2))
                            ' Each tool's cut line carries feed FF2 and its own speed, 16000 for
                            ' the first and 12000 for the second.
                            Assert.Contains("L1 W-2,000 FF2 SS16000", z)
                            ' The tool change text gets number 7, name, diameter and speed of the
                            ' second tool.
                            Assert.Contains("T7 Zweiter D4,00 S12000", z)
                            Assert.Contains("L1 W-2,000 FF2 SS12000", z)
                            Assert.Equal("ENDE", z(z.Length - 1))
                        Finally
                            zurücksetzen()
                        End Try
                    End Sub)
    End Sub

    <Fact>
    Public Sub abgewaehlte_befehle_fehlen()
        im_programm(Sub()
                        Try
                            zwei_werkzeuge()
                            With haupt()
                                ' With every optional block switched off only move lines remain.
                                For Each c In {.chk_kommentare, .chk_werkzeugwechsel, .chk_drehzahlbefehl, .chk_vorschubbefehl, .chk_programmstart, .chk_programmende}
                                    c.Checked = False
                                Next
                            End With
                            For Each zeile In nc()
                                ' Every line is G00 or G01 followed by axis words only, with no
                                ' feed, speed or comment.
                                Assert.Matches("^G0[01]( [XYZ]-?[0-9.]+)+$", zeile)
                            Next
                        Finally
                            zurücksetzen()
                        End Try
                    End Sub)
    End Sub

    <Fact>
    Public Sub dateiendung_gilt_fuer_die_nc_datei()
        ' The name is given without an extension; the program must add the one from
        ' edt_dateiendung.
        Dim p = Path.Combine(datenordner, "fraesung")
        im_programm(Sub()
                        Try
                            zeichnung({0, 0, 40, 30})
                            kontur_machen(haupt().btn_teil, 20, 0)
                            haupt().edt_dateiendung.Text = "tap"
                            ' Mono's save dialog: the file name box is the empty combo box.
                            bei_dialog(Sub(f)
                                           For Each c As Control In f.Controls
                                               If c.GetType() Is GetType(ComboBox) AndAlso c.Text = "" Then c.Text = p
                                           Next
                                           bestätigen(f)
                                       End Sub)
                            antworte("2")
                            haupt().mnu_ncprogramm.PerformClick()
                        Finally
                            grundeinstellungen()
                        End Try
                    End Sub)
        ' "tap" from the extension field must end up on the written file.
        Assert.True(File.Exists(p & ".tap"))
    End Sub

    <Fact>
    Public Sub gleichlauf_kehrt_die_fraesrichtung_um()
        im_programm(Sub()
                        Try
                            Dim h = haupt()
                            zeichnung({0, 0, 40, 30}, {100, 0, 140, 30})
                            kontur_machen(h.btn_teil, 20, 0)
                            antworte("2")
                            ' The sign of umlauf gives the cutting direction of Part 1 with
                            ' conventional milling.
                            Dim gegen = umlauf(block(nc(), "(Part 1)"))
                            h.chk_gleichlauf.PerformClick()
                            kontur_machen(h.btn_teil, 120, 0)
                            antworte("2")
                            Dim z = nc()
                            Dim gleich = block(z, "(Part 1)")
                            ' After switching to climb milling both parts, the older one too, run
                            ' the other way, so the product of the signs is negative.
                            Assert.True(gegen * umlauf(gleich) < 0)
                            Assert.True(gegen * umlauf(block(z, "(Part 2)")) < 0)
                            ' The tool stays outside the part.
                            Assert.True(gleich.Exists(Function(s) s.y = -3))
                        Finally
                            ' Clicking conventional milling again puts the default back for later
                            ' tests.
                            haupt().chk_gegenlauf.PerformClick()
                        End Try
                    End Sub)
    End Sub

    <Fact>
    Public Sub vorschau_zeigt_bis_zur_position_des_schiebers()
        im_programm(Sub()
                        zeichnung({0, 0, 40, 30}, {100, 0, 140, 30})
                        kontur_machen(haupt().btn_teil, 20, 0)
                        kontur_machen(haupt().btn_teil, 120, 0)
                        antworte("2")
                        nc()
                        ' Path pixels are the colours with no red and green above 60.
                        Dim bahn = Function(c As Color) c.R = 0 And c.G > 60
                        Dim sim = Global.Ixrefen.My.MyProject.Forms.dialog_preview.scroll_sim
                        ' After the preview of two parts the slider stands at 2, the last one.
                        Assert.Equal(2, sim.Value)
                        Dim b = malen()
                        Assert.True(pixel(b, -5, -5, 45, 35, bahn) > 0)
                        Assert.True(pixel(b, 95, -5, 145, 35, bahn) > 0)
                        ' With the slider at 1 only the first part's path is painted, so the right
                        ' area has no path pixels.
                        sim.Value = 1
                        b = malen()
                        Assert.True(pixel(b, -5, -5, 45, 35, bahn) > 0)
                        Assert.Equal(0, pixel(b, 95, -5, 145, 35, bahn))
                    End Sub)
    End Sub
End Class
