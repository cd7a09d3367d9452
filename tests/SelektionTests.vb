''' <summary>
''' Builds a drawing of two rectangles, turns it into contours with the magic wand button and drives
''' contour selection in the main window by sending mouse events at drawing coordinates straight to
''' the view's handlers. SelektionTests then reads back which contours are selected. Clicks are
''' aimed at the first point of a contour's milling path. umriss turns a contour's original points
''' into a rounded box, so positions can be compared as text. Contour index k follows the order in
''' konturen, which shifts down when a contour is deleted.
''' </summary>
Public Module Konturhilfe
    ''' <summary>Opens a drawing of two rectangles and lets the magic wand make their contours.</summary>
    Public Sub zwei_teile()
        Dim p = datei("q.dxf", dxf_linien({0, 0, 20, 0}, {20, 0, 20, 10}, {20, 10, 0, 10}, {0, 10, 0, 0}, {50, 5, 60, 5}, {60, 5, 60, 15}, {60, 15, 50, 15}, {50, 15, 50, 5}))
        im_programm(Sub()
                        haupt().open_file(p)
                        haupt().btn_zauberstab.PerformClick()
                    End Sub)
    End Sub

    ''' <summary>A mouse event on the view at a drawing point: "d" down, "m" move, "u" up.</summary>
    Public Sub anzeige_maus(ByVal art As String, ByVal x As Single, ByVal y As Single)
        Dim h = haupt()
        ' Drawing coordinates go through x2screen and y2screen, so the handlers receive pixel
        ' positions as a real click would give them.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, x2screen(x), y2screen(y), 0)
        If art = "d" Then h.Anzeige_MouseDown(h.Anzeige, e)
        If art = "m" Then h.Anzeige_MouseMove(h.Anzeige, e)
        If art = "u" Then h.Anzeige_MouseUp(h.Anzeige, e)
    End Sub

    ''' <summary>A click on the view at the first point of contour k's milling path.</summary>
    Public Sub klick_auf(ByVal k As Integer)
        ' Offset point 0 lies on the milling path, so a click there hits the contour. Down and up
        ' at the same spot make a plain click, not a drag.
        Dim p = hauptklasse.fräsobjekte.konturen(k).offsetpunkte(0)
        anzeige_maus("d", p.x, p.y) : anzeige_maus("u", p.x, p.y)
    End Sub

    ''' <summary>The box around contour k's points as "xmin ymin xmax ymax".</summary>
    Public Function umriss(ByVal k As Integer) As String
        Dim x, y As New List(Of Single)
        With hauptklasse.fräsobjekte.konturen(k)
            ' Only the first originalpunktzeiger points count. With none, Min on the empty lists
            ' throws.
            For i = 0 To .originalpunktzeiger - 1
                x.Add(.originalpunkte(i).x) : y.Add(.originalpunkte(i).y)
            Next
        End With
        Return String.Join(" ", {x.Min, y.Min, x.Max, y.Max}.Select(Function(v) Math.Round(v, 3)))
    End Function
End Module

Public Class SelektionTests
    Private Function selektiert() As String
        Dim s = ""
        For k = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
            ' Each selected contour adds its name and a semicolon, so one selection reads "Part
            ' 1;" and none reads "".
            If hauptklasse.fräsobjekte.konturen(k).selected Then s &= hauptklasse.fräsobjekte.konturen(k).name & ";"
        Next
        Return s
    End Function

    <Fact>
    Public Sub loeschen_per_menue_und_taste_entfernt_die_selektierten()
        zwei_teile()
        im_programm(Sub()
                        Dim h = haupt()
                        h.Tabs.SelectedTab = h.tab_teil_erstellen
                        klick_auf(0)
                        Assert.Equal("Part 1;", selektiert())
                        h.mnu_löschen.PerformClick()
                        ' Only Part 2 is left, now moved down to index 0, which is why the next
                        ' click targets contour 0 again.
                        Assert.Equal(1, hauptklasse.fräsobjekte.konturenzeiger)
                        ' The deleted contour's fields and buttons go with it.
                        Assert.False(h.edt_tiefe.Visible Or h.btn_Startpunkt.Visible)
                        Assert.Equal("Part 2", hauptklasse.fräsobjekte.konturen(0).name)
                        klick_auf(0)
                        Assert.True(h.Anzeige.Focused)
                        h.mainwindow_KeyDown(h.Anzeige, New KeyEventArgs(Keys.Delete))
                        Assert.Equal(0, hauptklasse.fräsobjekte.konturenzeiger)
                    End Sub)
    End Sub

    <Fact>
    Public Sub bereich_ziehen_selektiert_was_darin_liegt_und_klick_daneben_hebt_auf()
        zwei_teile()
        im_programm(Sub()
                        ' The dragged box spans x -5 to 30 and y -5 to 15. It holds the first
                        ' rectangle (0..20, 0..10) whole and misses the second at x 50..60.
                        anzeige_maus("d", -5, 15) : anzeige_maus("m", 30, -5) : anzeige_maus("u", 30, -5)
                        Assert.Equal("Part 1;", selektiert())
                        Assert.True(haupt().mnu_löschen.Enabled)
                        ' Point 35, 40 lies outside both rectangles, so this click clears the
                        ' selection.
                        anzeige_maus("d", 35, 40) : anzeige_maus("u", 35, 40)
                        Assert.Equal("", selektiert())
                    End Sub)
    End Sub

    <Fact>
    Public Sub mehrdeutiger_klick_laesst_eine_der_konturen_waehlen()
        ' The same four lines twice give two coinciding contours, so one click hits both.
        Dim p = datei("d.dxf", dxf_linien({0, 0, 20, 0}, {20, 0, 20, 10}, {20, 10, 0, 10}, {0, 10, 0, 0}, {0, 0, 20, 0}, {20, 0, 20, 10}, {20, 10, 0, 10}, {0, 10, 0, 0}))
        im_programm(Sub()
                        haupt().open_file(p)
                        haupt().btn_zauberstab.PerformClick()
                        Assert.Equal(2, hauptklasse.fräsobjekte.konturenzeiger)
                        ' Set up before the click, so the choice dialog is answered with its
                        ' second entry, Part 2.
                        bei_dialog(Sub(f) CType(f, selektionsdialog).selektionsliste.SelectedIndex = 1)
                        klick_auf(0)
                        Assert.Equal(1, gezeigt.Count)
                        Assert.Equal("Part 2;", selektiert())
                    End Sub)
    End Sub
End Class
