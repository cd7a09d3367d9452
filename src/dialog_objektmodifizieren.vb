''' <summary>
''' Previews and applies a mirror, scale and rotation to the selected contours of
''' hauptklasse.fräsobjekte around a chosen base point. Each change to a checkbox or text box calls
''' objekt_transformation, which discards the previous temporary copies, recomputes the base point
''' with bestimmebasispunkt, and builds fresh transformed copies of each selected contour. Because
''' of this, the preview is rebuilt from the untouched originals rather than compounded. OK or Enter
''' deletes the originals unless chk_kopieren is checked, makes the copies permanent and stores
''' angle and scale as new defaults, while Cancel or Escape only discards the copies. The shared
''' flag aktiv gates all of this, and FormClosing resets it on every close and calls
''' arbeitsmodusstarten with am_selektieren.
''' </summary>
Public Class dialog_objektmodifizieren
    ''' <summary>
    ''' Gate for objekt_transformation: while False, control events build no preview. OK, Cancel,
    ''' Enter, Escape and FormClosing all set it back to False.
    ''' </summary>
    Public aktiv As Boolean = False

    ''' <summary>
    ''' Returns the pivot: a corner or the centre of the selected objects' range, chosen by the
    ''' checkboxes, falling back to hauptklasse.basispunkt when none is checked. The checks run in
    ''' sequence, so if several boxes are checked the last one tested wins, with chk_m last of all.
    ''' </summary>
    Function bestimmebasispunkt() As hauptklasse.punktstruktur
        Dim aktuellerbereich As hauptklasse.bereichsstruktur

        aktuellerbereich = hauptklasse.fräsobjekte.get_selected_objects_range()
        bestimmebasispunkt = hauptklasse.basispunkt

        ' Corner choices mix p1 and p2 coordinates; with p1 = (0, 0) and p2 = (10, 20), chk_lo
        ' gives (0, 20), chk_lu (0, 0), chk_ro (10, 20) and chk_ru (10, 0).
        If chk_lo.Checked = True Then
            bestimmebasispunkt.x = aktuellerbereich.p1.x
            bestimmebasispunkt.y = aktuellerbereich.p2.y
        End If
        If chk_lu.Checked = True Then
            bestimmebasispunkt.x = aktuellerbereich.p1.x
            bestimmebasispunkt.y = aktuellerbereich.p1.y
        End If
        If chk_ro.Checked = True Then
            bestimmebasispunkt.x = aktuellerbereich.p2.x
            bestimmebasispunkt.y = aktuellerbereich.p2.y
        End If
        If chk_ru.Checked = True Then
            bestimmebasispunkt.x = aktuellerbereich.p2.x
            bestimmebasispunkt.y = aktuellerbereich.p1.y
        End If
        ' Centre of the range; for the same p1 and p2 this yields (5, 10).
        If chk_m.Checked = True Then
            bestimmebasispunkt.x = (aktuellerbereich.p1.x + aktuellerbereich.p2.x) / 2
            bestimmebasispunkt.y = (aktuellerbereich.p1.y + aktuellerbereich.p2.y) / 2
        End If

    End Function

    ''' <summary>
    ''' Rebuilds the preview. Each selected contour is duplicated, then every point set of the copy
    ''' is mirrored and scaled about basispunkt and afterwards rotated about it. The source contour
    ''' j is only read, so repeated calls always start from the original geometry.
    ''' </summary>
    Sub objekt_transformation()
        Dim i, j As Integer
        Dim splx, sply, gedreht_y, gedreht_x, skalierung, winkel As Single
        Dim drehmatrizen(1, 1) As Single

        If aktiv = True Then
            ' Old preview copies must go before new ones are appended, otherwise each keystroke
            ' would add another layer of copies. The pivot is stored in hauptklasse.basispunkt,
            ' and every formula below reads it from there.
            hauptklasse.fräsobjekte.delete_temporary()
            hauptklasse.basispunkt = bestimmebasispunkt()
        Else
            Exit Sub
        End If

        ' sply multiplies x offsets and splx multiplies y offsets, so chk_vertikal negates along x
        ' and chk_horizontal along y; a factor of 1 leaves the axis unchanged.
        If chk_vertikal.Checked Then
            sply = -1
        Else
            sply = 1
        End If
        If chk_horizontal.Checked Then
            splx = -1
        Else
            splx = 1
        End If
        ' Unparsable text falls back to scale 1 and angle 0, so there is no scaling and no
        ' rotation. The gtb result goes straight into Cos and Sin, which take radians.
        skalierung = hauptklasse.string_2_single(edt_skalieren.Text, 1)
        winkel = hauptklasse.gtb(hauptklasse.string_2_single(edt_winkel.Text, 0))

        ' Counter-clockwise rotation matrix. For 90 degrees it is [[0, -1], [1, 0]], so an offset
        ' (1, 0) from the base point becomes (0, 1).
        drehmatrizen(0, 0) = CSng(System.Math.Cos(winkel))
        drehmatrizen(0, 1) = CSng(-System.Math.Sin(winkel))
        drehmatrizen(1, 0) = CSng(System.Math.Sin(winkel))
        drehmatrizen(1, 1) = CSng(System.Math.Cos(winkel))

        ' The upper bound is evaluated once when the For loop starts. Copies appended inside the
        ' loop raise konturenzeiger but are not visited themselves.
        For j = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
            If hauptklasse.fräsobjekte.konturen(j).selected Then

                ' From here on, the last contour, index konturenzeiger - 1, is treated as the new
                ' copy. All writes target it, while offsetpunkte, räumpunkte, unterbrechungspunkte
                ' and anfahrpunkt are read from j.
                hauptklasse.fräsobjekte.duplizieren(j, 0, 0, True)
                ' The copy's original points are transformed in place, since the copy already
                ' holds them after duplizieren. Example with base (0, 0), scale 2, no mirror and
                ' 90 degrees: point (1, 0) becomes (2, 0) and then (0, 2).
                For i = 0 To hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).originalpunktzeiger - 1
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).originalpunkte(i).x = hauptklasse.basispunkt.x + (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).originalpunkte(i).x - hauptklasse.basispunkt.x) * skalierung * sply
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).originalpunkte(i).y = hauptklasse.basispunkt.y + (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).originalpunkte(i).y - hauptklasse.basispunkt.y) * skalierung * splx

                    ' gedreht_x and gedreht_y are both computed before either is written back, so the
                    ' y formula still sees the unrotated x.
                    gedreht_x = hauptklasse.basispunkt.x + (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).originalpunkte(i).x - hauptklasse.basispunkt.x) * drehmatrizen(0, 0) + _
                                (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).originalpunkte(i).y - hauptklasse.basispunkt.y) * drehmatrizen(0, 1)
                    gedreht_y = hauptklasse.basispunkt.y + (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).originalpunkte(i).x - hauptklasse.basispunkt.x) * drehmatrizen(1, 0) + _
                                (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).originalpunkte(i).y - hauptklasse.basispunkt.y) * drehmatrizen(1, 1)
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).originalpunkte(i).x = gedreht_x
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).originalpunkte(i).y = gedreht_y
                Next i

                ' The count is taken over from j first, so the loop covers exactly the source's
                ' offset points, reading them from j and writing them into the copy.
                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).offsetpunktzeiger = _
                    hauptklasse.fräsobjekte.konturen(j).offsetpunktzeiger
                For i = 0 To hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).offsetpunktzeiger - 1
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).offsetpunkte(i).x = hauptklasse.basispunkt.x + (hauptklasse.fräsobjekte.konturen(j).offsetpunkte(i).x - hauptklasse.basispunkt.x) * skalierung * sply
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).offsetpunkte(i).y = hauptklasse.basispunkt.y + (hauptklasse.fräsobjekte.konturen(j).offsetpunkte(i).y - hauptklasse.basispunkt.y) * skalierung * splx
                    gedreht_x = hauptklasse.basispunkt.x + (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).offsetpunkte(i).x - hauptklasse.basispunkt.x) * drehmatrizen(0, 0) + _
                                (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).offsetpunkte(i).y - hauptklasse.basispunkt.y) * drehmatrizen(0, 1)
                    gedreht_y = hauptklasse.basispunkt.y + (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).offsetpunkte(i).x - hauptklasse.basispunkt.x) * drehmatrizen(1, 0) + _
                                (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).offsetpunkte(i).y - hauptklasse.basispunkt.y) * drehmatrizen(1, 1)
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).offsetpunkte(i).x = gedreht_x
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).offsetpunkte(i).y = gedreht_y
                Next i

                ' The copy's räumpunkte array is resized to the source count before writing. ReDim
                ' takes an upper bound, so the array holds one slot more than räumpunktzeiger.
                ReDim hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).räumpunkte(hauptklasse.fräsobjekte.konturen(j).räumpunktzeiger)
                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).räumpunktzeiger = _
                                hauptklasse.fräsobjekte.konturen(j).räumpunktzeiger
                For i = 0 To hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).räumpunktzeiger - 1
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).räumpunkte(i).x = hauptklasse.basispunkt.x + (hauptklasse.fräsobjekte.konturen(j).räumpunkte(i).x - hauptklasse.basispunkt.x) * skalierung * sply
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).räumpunkte(i).y = hauptklasse.basispunkt.y + (hauptklasse.fräsobjekte.konturen(j).räumpunkte(i).y - hauptklasse.basispunkt.y) * skalierung * splx
                    gedreht_x = hauptklasse.basispunkt.x + (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).räumpunkte(i).x - hauptklasse.basispunkt.x) * drehmatrizen(0, 0) + _
                                (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).räumpunkte(i).y - hauptklasse.basispunkt.y) * drehmatrizen(0, 1)
                    gedreht_y = hauptklasse.basispunkt.y + (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).räumpunkte(i).x - hauptklasse.basispunkt.x) * drehmatrizen(1, 0) + _
                                (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).räumpunkte(i).y - hauptklasse.basispunkt.y) * drehmatrizen(1, 1)
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).räumpunkte(i).x = gedreht_x
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).räumpunkte(i).y = gedreht_y
                Next

                ' Unlike räumpunkte, unterbrechungspunkte is not resized here. The copy's array
                ' must therefore already hold at least j's unterbrechungszeiger entries.
                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).unterbrechungszeiger = _
                                hauptklasse.fräsobjekte.konturen(j).unterbrechungszeiger
                For i = 0 To hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).unterbrechungszeiger - 1
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).unterbrechungspunkte(i).x = hauptklasse.basispunkt.x + (hauptklasse.fräsobjekte.konturen(j).unterbrechungspunkte(i).x - hauptklasse.basispunkt.x) * skalierung * sply
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).unterbrechungspunkte(i).y = hauptklasse.basispunkt.y + (hauptklasse.fräsobjekte.konturen(j).unterbrechungspunkte(i).y - hauptklasse.basispunkt.y) * skalierung * splx
                    gedreht_x = hauptklasse.basispunkt.x + (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).unterbrechungspunkte(i).x - hauptklasse.basispunkt.x) * drehmatrizen(0, 0) + _
                                (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).unterbrechungspunkte(i).y - hauptklasse.basispunkt.y) * drehmatrizen(0, 1)
                    gedreht_y = hauptklasse.basispunkt.y + (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).unterbrechungspunkte(i).x - hauptklasse.basispunkt.x) * drehmatrizen(1, 0) + _
                                (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).unterbrechungspunkte(i).y - hauptklasse.basispunkt.y) * drehmatrizen(1, 1)
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).unterbrechungspunkte(i).x = gedreht_x
                    hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).unterbrechungspunkte(i).y = gedreht_y
                Next

                ' anfahrpunkt is a single point and gets the same mirror, scale and rotation as
                ' the point lists.
                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).anfahrpunkt.x = hauptklasse.basispunkt.x + (hauptklasse.fräsobjekte.konturen(j).anfahrpunkt.x - hauptklasse.basispunkt.x) * skalierung * sply
                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).anfahrpunkt.y = hauptklasse.basispunkt.y + (hauptklasse.fräsobjekte.konturen(j).anfahrpunkt.y - hauptklasse.basispunkt.y) * skalierung * splx
                gedreht_x = hauptklasse.basispunkt.x + (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).anfahrpunkt.x - hauptklasse.basispunkt.x) * drehmatrizen(0, 0) + _
                            (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).anfahrpunkt.y - hauptklasse.basispunkt.y) * drehmatrizen(0, 1)
                gedreht_y = hauptklasse.basispunkt.y + (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).anfahrpunkt.x - hauptklasse.basispunkt.x) * drehmatrizen(1, 0) + _
                            (hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).anfahrpunkt.y - hauptklasse.basispunkt.y) * drehmatrizen(1, 1)
                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).anfahrpunkt.x = gedreht_x
                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).anfahrpunkt.y = gedreht_y

                ' Mirroring exactly one axis reverses the winding of the contour, so its direction
                ' is turned back. Mirroring both axes equals a 180 degree rotation and keeps the
                ' winding, hence the test sply <> splx.
                If sply <> splx Then hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).richtungumdrehen()
                ' Called last, after every point set is transformed and the direction is settled,
                ' so it works on the final geometry of the copy.
                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).berechne_offsetkontur(1)

            End If
        Next j

        ' Redraw so that the new preview copies appear.
        hauptklasse.Refresh()
    End Sub

    ''' <summary>
    ''' Every control change rebuilds the whole preview from the originals. The handlers below do
    ''' the same for the remaining controls.
    ''' </summary>
    Private Sub chk_horizontal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_horizontal.CheckedChanged
        objekt_transformation()
    End Sub

    Private Sub chk_vertikal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_vertikal.CheckedChanged
        objekt_transformation()
    End Sub

    Private Sub edt_winkel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edt_winkel.TextChanged
        objekt_transformation()
    End Sub

    Private Sub edt_skalieren_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edt_skalieren.TextChanged
        objekt_transformation()
    End Sub

    Private Sub chk_lo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_lo.CheckedChanged
        objekt_transformation()
    End Sub

    Private Sub chk_ro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_ro.CheckedChanged
        objekt_transformation()
    End Sub

    Private Sub chk_lu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_lu.CheckedChanged
        objekt_transformation()
    End Sub

    Private Sub chk_m_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_m.CheckedChanged
        objekt_transformation()
    End Sub

    Private Sub chk_ru_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_ru.CheckedChanged
        objekt_transformation()
    End Sub

    ''' <summary>
    ''' Cancel discards only the preview copies; the selected originals are left untouched.
    ''' </summary>
    Private Sub btn_abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_abbrechen.Click
        hauptklasse.fräsobjekte.delete_temporary()
        hauptklasse.Refresh()
        aktiv = False
        Close()
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' Without chk_kopieren the originals are removed so the transformed copies replace them;
        ' with it checked, both remain.
        If chk_kopieren.Checked = False Then
            hauptklasse.fräsobjekte.delete_selected()
        End If
        ' Must run before Close, because FormClosing calls delete_temporary on whatever is still
        ' temporary at that point.
        hauptklasse.fräsobjekte.temporary_2_normal()
        hauptklasse.Refresh()

        ' The entered angle and scale become the defaults kept in hauptklasse, with the same
        ' fallbacks of 0 and 1 as the preview.
        hauptklasse.standarddrehung = hauptklasse.string_2_single(edt_winkel.Text, 0)
        hauptklasse.standardskalierung = hauptklasse.string_2_single(edt_skalieren.Text, 1)

        aktiv = False
        Close()
    End Sub

    ''' <summary>
    ''' Clearing a checked box raises its CheckedChanged handler, so this can trigger
    ''' objekt_transformation. With no box checked, bestimmebasispunkt keeps hauptklasse.basispunkt.
    ''' </summary>
    Sub uncheck_all()
        chk_lo.Checked = False
        chk_ro.Checked = False
        chk_lu.Checked = False
        chk_ru.Checked = False
        chk_m.Checked = False
    End Sub

    ''' <summary>
    ''' Switching the point-setting mode unchecks the range options. The pivot is then no longer
    ''' taken from the selection range but left as hauptklasse.basispunkt.
    ''' </summary>
    Private Sub btn_auf_punkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_auf_punkt.Click
        hauptklasse.punktsetzmodus = hauptklasse.psm_punkt
        uncheck_all()
        hauptklasse.Refresh()
    End Sub

    ''' <summary>
    ''' Same steps as btn_auf_punkt_Click, with psm_raster as the mode.
    ''' </summary>
    Private Sub btn_auf_raster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_auf_raster.Click
        hauptklasse.punktsetzmodus = hauptklasse.psm_raster
        uncheck_all()
        hauptklasse.Refresh()
    End Sub

    ''' <summary>
    ''' Same steps again, with psm_frei as the mode.
    ''' </summary>
    Private Sub btn_frei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_frei.Click
        hauptklasse.punktsetzmodus = hauptklasse.psm_frei
        uncheck_all()
        hauptklasse.Refresh()
    End Sub

    ''' <summary>
    ''' Every close path ends here, including the window close button, so aktiv is reset and the
    ''' preview copies are discarded even when neither OK nor Cancel was used.
    ''' </summary>
    Private Sub dialog_objektmodifizieren_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        hauptklasse.fräsobjekte.delete_temporary()
        aktiv = False
        ' Each close also calls arbeitsmodusstarten with hauptklasse.am_selektieren, whichever
        ' path led here.
        arbeitsmodusstarten(hauptklasse.am_selektieren)
    End Sub

    ''' <summary>
    ''' Enter repeats the OK steps and Escape the Cancel steps, in the same order as the buttons.
    ''' </summary>
    Private Sub dialog_objektmodifizieren_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            If chk_kopieren.Checked = False Then
                hauptklasse.fräsobjekte.delete_selected()
            End If
            hauptklasse.fräsobjekte.temporary_2_normal()
            hauptklasse.Refresh()

            hauptklasse.standarddrehung = hauptklasse.string_2_single(edt_winkel.Text, 0)
            hauptklasse.standardskalierung = hauptklasse.string_2_single(edt_skalieren.Text, 1)

            aktiv = False
            Close()
        End If
        If e.KeyCode = Keys.Escape Then
            hauptklasse.fräsobjekte.delete_temporary()
            hauptklasse.Refresh()
            aktiv = False
            Close()
        End If

    End Sub

    Private Sub dialog_objektmodifizieren_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
