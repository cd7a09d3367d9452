''' <summary>
''' nc_programm opens the 40 x 30 plate, sets depth 1 and runs the test's own changes. It then
''' writes the program and returns its text with LF line ends only. Tests that change settings put
''' them back in a second im_programm in Finally. The tests cover a flipped X axis, program start
''' without tool change, approach points at depths below and above one infeed, and typing into the
''' order field.
''' </summary>
Public Class NcKorrekturenTests
    ' Opens a 40 x 30 plate, makes its part contour, selects it and writes the NC program.
    Private Function nc_programm(ByVal vorher As Action(Of hauptklasse)) As String
        Dim nc = Path.Combine(datenordner, "platte.nc")
        im_programm(Sub()
                        Dim h = haupt()
                        platte(h)
                        h.edt_tiefe.Text = "1"
                        ' vorher runs after depth 1 is set, so a test can override the depth
                        ' before the program is written.
                        vorher(h)
                        programmieren(nc)
                    End Sub)
        ' Removing CR lets the checks use vbLf only.
        Return File.ReadAllText(nc).Replace(vbCr, "")
    End Function

    <Fact>
    Public Sub umgedrehtes_x_spiegelt_um_den_nullpunkt()
        Try
            Dim nc = nc_programm(Sub(h)
                                     h.chk_xumdrehen.Checked = True
                                     ' With X flipped about origin 40, 0, the path from x -3 to 43
                                     ' maps onto 43 to -3.
                                     hauptklasse.nullpunkt = convert2point(40, 0)
                                 End Sub)
            Assert.Contains("G00 X0.000 Y0.000 Z2.000", nc)
            ' The cutter centre runs from x -3 to 43, 3 beyond the plate on each side.
            Assert.Contains("G01 X-3.000", nc)
            Assert.Contains("G01 X43.000", nc)
        Finally
            im_programm(Sub()
                            haupt().chk_xumdrehen.Checked = False
                            hauptklasse.nullpunkt = convert2point(0, 0)
                        End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub ohne_werkzeugwechsel_kommen_programmstart_und_sicherheitshoehe()
        Dim start As String = Nothing
        Try
            Dim nc = nc_programm(Sub(h)
                                     ' The program start text is kept so Finally can restore it.
                                     start = h.edt_programmstart.Text
                                     h.chk_werkzeugwechsel.Checked = False
                                     h.chk_programmstart.Checked = True
                                     h.edt_programmstart.Text = "(START)"
                                 End Sub)
            ' The start text comes first, then the rapid move to 0, 0 at safety height 2, with no
            ' tool change lines between.
            Assert.StartsWith("(START)" & vbLf & "G00 X0.000 Y0.000 Z2.000" & vbLf, nc)
        Finally
            im_programm(Sub()
                            haupt().chk_werkzeugwechsel.Checked = True
                            haupt().edt_programmstart.Text = start
                        End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub anfahrpunkt_taucht_nicht_unter_die_tiefe()
        Dim tiefe As Single
        Dim nc = nc_programm(Sub(h)
                                 ' Half an infeed gives a depth reached in one pass, so no Z word
                                 ' may go deeper than it.
                                 tiefe = werkzeuginfo(h.fräsobjekte.konturen(0).werkzeug).zustellung / 2
                                 h.edt_tiefe.Text = hauptklasse.single_2_string(tiefe)
                                 anfahrpunkt(h)
                             End Sub)
        For Each z As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(nc, "Z(-?[0-9.]+)")
            ' The number is parsed in the invariant culture because the program writes "." as the
            ' separator.
            Assert.True(Single.Parse(z.Groups(1).Value, Globalization.CultureInfo.InvariantCulture) >= -tiefe, z.Value)
        Next
    End Sub

    <Fact>
    Public Sub anfahrpunkt_taucht_jede_zustellung_im_vorschub()
        Dim tiefe As Single
        Dim nc = nc_programm(Sub(h)
                                 ' One and a half infeeds need two passes, the last one at full
                                 ' depth.
                                 tiefe = werkzeuginfo(h.fräsobjekte.konturen(0).werkzeug).zustellung * 1.5F
                                 h.edt_tiefe.Text = hauptklasse.single_2_string(tiefe)
                                 anfahrpunkt(h)
                             End Sub)
        ' The depth is formatted like the program's Z words, three decimals with ".", to find the
        ' lines at full depth.
        Dim eintauchen = nc.Split(vbLf).Where(Function(z) z.Contains("Z" & (-tiefe).ToString("0.000", Globalization.CultureInfo.InvariantCulture)))
        Assert.NotEmpty(eintauchen)
        ' Every line that reaches full depth must be a feed move, not a rapid.
        Assert.All(eintauchen, Sub(z) Assert.StartsWith("G01", z))
    End Sub

    <Fact>
    Public Sub klick_ins_reihenfolgefeld_und_tippen_setzt_die_reihenfolge()
        im_programm(Sub()
                        Dim h = haupt()
                        platte(h)
                        Dim feld = h.edt_reihenfolge
                        ' The click point is 10 pixels into the field at half its height, in
                        ' screen coordinates for xdotool.
                        Dim p = feld.PointToScreen(New Point(10, feld.Height \ 2))
                        xdotool("mousemove " & p.X & " " & p.Y & " click 1 type 5", Function() feld.Text.Contains("5"))
                        Assert.Equal("5", feld.Text)
                        ' Typed text must reach the contour's order value and not only the text
                        ' box.
                        Assert.Equal(5, h.fräsobjekte.konturen(0).reihenfolge)
                    End Sub)
    End Sub
End Class
