''' <summary>
''' The modify dialog is opened from the menu on a clicked contour, and its fields are filled before
''' OK or cancel. The resulting contours are compared by their outlines. Scaling about the
''' lower-left corner replaces the contour, and mirroring with rotation and the copy box adds one.
''' Cancelling restores the state from before. Dialog defaults that persist are reset at the end of
''' each test.
''' </summary>
Public Class ModifizierenTests
    ''' <summary>
    ''' The project's default form instance, so each call reaches the same open dialog.
    ''' </summary>
    Private Function dialog() As dialog_objektmodifizieren
        Return Global.Ixrefen.My.MyProject.Forms.dialog_objektmodifizieren
    End Function

    <Fact>
    Public Sub skalieren_um_ecke_ersetzt_die_kontur()
        zwei_teile()
        im_programm(Sub()
                        klick_auf(0)
                        haupt().mnu_ssd.PerformClick()
                        dialog().chk_lu.Checked = True
                        dialog().edt_winkel.Text = "0"
                        dialog().edt_skalieren.Text = "2"
                        dialog().btn_OK.PerformClick()
                        ' The count stays 2: the scaled contour replaces the original, which was
                        ' "0 0 20 10" and now sits at index 1.
                        Assert.Equal(2, hauptklasse.fräsobjekte.konturenzeiger)
                        Assert.Equal("50 5 60 15", umriss(0))
                        ' Scaling by 2 about the lower-left corner 0, 0 turns 20 x 10 into 40 x 20
                        ' with the corner fixed.
                        Assert.Equal("0 0 40 20", umriss(1))
                        Assert.False(hauptklasse.fräsobjekte.konturen(1).temporary)
                        ' The tool path keeps the tool's radius; only the contour is scaled.
                        Dim b = kontur(1).get_kontur_bereich(), r = radius(kontur(1))
                        ' The bounds grow by the tool radius r on each side and not by 2r, since
                        ' the radius is not scaled.
                        Assert.Equal({-r, -r, 40 + r, 20 + r}, {b.p1.x, b.p1.y, b.p2.x, b.p2.y})
                        Assert.Equal(2.0F, hauptklasse.standardskalierung)
                        ' The last scale is kept as the dialog's default; resetting it keeps other
                        ' tests at 1.
                        hauptklasse.standardskalierung = 1
                    End Sub)
    End Sub

    <Fact>
    Public Sub spiegeln_und_drehen_mit_kopie_behaelt_das_original()
        zwei_teile()
        im_programm(Sub()
                        klick_auf(0)
                        haupt().mnu_ssd.PerformClick()
                        dialog().chk_kopieren.Checked = True
                        dialog().chk_lu.Checked = True
                        dialog().edt_skalieren.Text = "1"
                        dialog().chk_horizontal.Checked = True
                        dialog().edt_winkel.Text = "90"
                        dialog().btn_OK.PerformClick()
                        ' With copy on, a third contour is added and the original at index 0 keeps
                        ' "0 0 20 10".
                        Assert.Equal(3, hauptklasse.fräsobjekte.konturenzeiger)
                        Assert.Equal("0 0 20 10", umriss(0))
                        ' Mirroring and turning 20 x 10 by 90 degrees about the lower-left corner
                        ' gives 10 x 20 at the same corner.
                        Assert.Equal("0 0 10 20", umriss(2))
                        hauptklasse.standarddrehung = 0
                    End Sub)
    End Sub

    <Fact>
    Public Sub abbrechen_laesst_die_konturen_wie_sie_waren()
        zwei_teile()
        im_programm(Sub()
                        klick_auf(0)
                        haupt().mnu_ssd.PerformClick()
                        dialog().edt_skalieren.Text = "3"
                        ' Typing a scale already adds a temporary preview contour, so the count is
                        ' 3 while the dialog is open.
                        Assert.Equal(3, hauptklasse.fräsobjekte.konturenzeiger)
                        dialog().btn_abbrechen.PerformClick()
                        ' Cancelling drops the preview and leaves both outlines as they were.
                        Assert.Equal(2, hauptklasse.fräsobjekte.konturenzeiger)
                        Assert.Equal("0 0 20 10", umriss(0))
                        Assert.Equal("50 5 60 15", umriss(1))
                    End Sub)
    End Sub
End Class
