''' <summary>
''' Drives the move and tile dialogs on the first rectangle of zwei_teile, selected by a click on
''' its path, and compares contour boxes as text from umriss. A moved contour is appended after the
''' other one, whether or not it really moved, while a copy leaves the original at index 0. Tiling
''' adds count X × count Y minus one copies, stepped by the spacing.
''' </summary>
Public Class VerschiebenKachelnTests
    Private Function verschieben() As dialog_verschieben
        ' The project's default instance of the form, so each call reaches the same dialog the
        ' menu opened.
        Return Global.Ixrefen.My.MyProject.Forms.dialog_verschieben
    End Function

    <Fact>
    Public Sub verschieben_um_dx_dy_ersetzt_die_kontur()
        zwei_teile()
        im_programm(Sub()
                        klick_auf(0)
                        haupt().mnu_verschieben.PerformClick()
                        verschieben().chk_um_xy.Checked = True
                        verschieben().edt_dx.Text = "30"
                        verschieben().edt_dy.Text = "-5"
                        verschieben().btn_OK.PerformClick()
                        Assert.Equal(2, hauptklasse.fräsobjekte.konturenzeiger)
                        ' The moved contour ends up at index 1 after Part 2. The box 0 0 20 10
                        ' shifted by 30 and -5 gives 30 -5 50 5.
                        Assert.Equal("30 -5 50 5", umriss(1))
                        Assert.Equal(5, hauptklasse.fräsobjekte.konturen(1).offsetpunktzeiger)
                        Assert.Equal(1, hauptklasse.arbeitsmodus)
                    End Sub)
    End Sub

    <Fact>
    Public Sub verschieben_ok_ohne_bewegung_laesst_die_kontur()
        zwei_teile()
        im_programm(Sub()
                        klick_auf(0)
                        haupt().mnu_verschieben.PerformClick()
                        verschieben().btn_OK.PerformClick()
                        Assert.Equal(2, hauptklasse.fräsobjekte.konturenzeiger)
                        ' Even with no move, OK takes Part 1 out and appends it again, so it is
                        ' now at index 1, unchanged.
                        Assert.Equal("0 0 20 10", umriss(1))
                    End Sub)
    End Sub

    <Fact>
    Public Sub verschieben_von_basis_zu_zielpunkt_kopiert()
        zwei_teile()
        im_programm(Sub()
                        klick_auf(0)
                        haupt().mnu_verschieben.PerformClick()
                        verschieben().chk_kopieren.Checked = True
                        verschieben().btn_frei.PerformClick()
                        ' The base point 10, 10 and the target 110, 60 give an offset of 100, 50.
                        ' The copy appears at index 2 with box 100 50 120 60.
                        anzeige_maus("d", 10, 10) : anzeige_maus("u", 10, 10)
                        verschieben().btn_frei2.PerformClick()
                        anzeige_maus("d", 110, 60) : anzeige_maus("u", 110, 60)
                        verschieben().btn_OK.PerformClick()
                        Assert.Equal(3, hauptklasse.fräsobjekte.konturenzeiger)
                        Assert.Equal("0 0 20 10", umriss(0))
                        Assert.Equal("100 50 120 60", umriss(2))
                    End Sub)
    End Sub

    <Fact>
    Public Sub kacheln_macht_anzahl_mal_kopien_im_abstand()
        zwei_teile()
        im_programm(Sub()
                        klick_auf(0)
                        haupt().mnu_kacheln.PerformClick()
                        Dim d = Global.Ixrefen.My.MyProject.Forms.dialog_kacheln
                        d.edt_abstandx.Text = "30"
                        d.edt_abstandy.Text = "15"
                        d.edt_anzahlx.Text = "3"
                        d.edt_anzahly.Text = "2"
                        d.btn_OK.PerformClick()
                        Dim f = hauptklasse.fräsobjekte
                        ' A 3 × 2 grid has 6 places, and the original fills one, so 5 copies are
                        ' added to the 2 contours, 7 in all.
                        Assert.Equal(7, f.konturenzeiger)
                        Dim orte As New List(Of String)
                        For k = 2 To 6
                            orte.Add(umriss(k))
                            Assert.False(f.konturen(k).temporary)
                        Next
                        ' The order steps through X first, then Y within each column, skipping 0
                        ' 0, which the original holds.
                        Assert.Equal({"0 15 20 25", "30 0 50 10", "30 15 50 25", "60 0 80 10", "60 15 80 25"}, orte)
                    End Sub)
    End Sub
End Class
