Public Class SchriftTests
    ' Text mode: a click snaps the base point to the drawing's point (40, 30) and Dialog_Text shows
    ' the text as temporary engravings.
    Private Function textdialog(ByVal höhe As Integer, ByVal kreis As Boolean, ByVal text As String) As Dialog_Text
        Dim h = haupt()
        h.open_file(datei("platte.dxf", dxf_linien({0, 0, 100, 0}, {40, 30, 100, 30})))
        h.btn_text.PerformClick()
        Dim d = Global.Ixrefen.My.MyProject.Forms.Dialog_Text
        d.chk_kreisförmig.Checked = kreis
        d.edt_durchmesser.Text = "60"
        d.edt_startwinkel.Text = "0"
        d.edt_frästiefe.Text = "1"
        d.edt_schriftgröße.Text = höhe.ToString()
        d.edt_text.Text = text
        klick(41, 31)
        Return d
    End Function

    ' OK keeps the engravings. Returns the min/max distance of the points from the base point
    ' along y (straight) or radially (circle), and min/max x.
    Private Function gravieren(ByVal höhe As Integer, ByVal kreis As Boolean) As Single()
        Dim r As Single() = {Single.MaxValue, Single.MinValue, Single.MaxValue, Single.MinValue}
        im_programm(Sub()
                        Dim d = textdialog(höhe, kreis, "Ab1")
                        d.btn_OK.PerformClick()
                        Dim f = hauptklasse.fräsobjekte
                        Assert.True(f.konturenzeiger >= 5)
                        For i = 0 To f.konturenzeiger - 1
                            Dim k = f.konturen(i)
                            Assert.False(k.temporary)
                            Assert.Equal(3, k.typ)
                            For j = 0 To k.originalpunktzeiger - 1
                                Dim dx = k.originalpunkte(j).x - 40, dy = k.originalpunkte(j).y - 30
                                Dim a = If(kreis, Math.Sqrt(dx * dx + dy * dy), dy)
                                r = {Math.Min(r(0), a), Math.Max(r(1), a), Math.Min(r(2), dx), Math.Max(r(3), dx)}
                            Next
                        Next
                    End Sub)
        Return r
    End Function

    <Fact>
    Public Sub text_gerade_und_im_kreis_graviert_am_basispunkt()
        For Each höhe In {10, 20}
            Dim g = gravieren(höhe, False)
            ' Upright on the baseline through the base point, cap height = text height,
            ' starting at the base point and running right, three letters wide.
            Assert.InRange(g(0), -0.01, 0.01)
            Assert.InRange(g(1), höhe - 0.01, höhe + 0.01)
            Assert.InRange(g(2), 0, 0.2 * höhe)
            Assert.InRange(g(3), 1.8 * höhe, 3 * höhe)
            ' On the circle around the base point: baseline on the circle, letters outward,
            ' the first one at the top (x from the centre rightwards).
            Dim k = gravieren(höhe, True)
            Assert.InRange(k(0), 29.99, 30.1)
            Assert.InRange(k(1), 30 + höhe - 0.01, 30 + 1.1 * höhe)
            Assert.InRange(k(2), 0, 0.2 * höhe)
        Next
    End Sub

    <Fact>
    Public Sub tiefe_nach_dem_text_und_zeilenumbruch_gelten()
        im_programm(Sub()
                        ' Mono's multi-line text box ends a line with a line feed alone.
                        Dim d = textdialog(10, False, "I" & vbLf & "I")
                        d.edt_frästiefe.Text = "2"
                        d.btn_OK.PerformClick()
                        Dim f = hauptklasse.fräsobjekte
                        Assert.Equal(2, f.konturenzeiger)
                        Assert.Equal({2.0F, 2.0F}, {f.konturen(0).tiefe, f.konturen(1).tiefe})
                        Assert.Equal(f.konturen(0).originalpunkte(0).x, f.konturen(1).originalpunkte(0).x)
                        Assert.True(f.konturen(1).originalpunkte(0).y < f.konturen(0).originalpunkte(0).y - 10)
                    End Sub)
    End Sub
End Class
