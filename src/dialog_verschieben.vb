''' <summary>
''' Previews moving or copying the selected contours and commits or discards the preview. Every
''' change to a corner checkbox, an offset field or the offset checkbox calls verschieben, which
''' rebuilds temporary shifted duplicates. The shift comes from a base point and a target point that
''' live in hauptklasse and are shared with the point-picking work modes that the buttons switch on.
''' OK turns the temporaries into normal objects, deleting the originals unless copying is checked.
''' Cancel and closing discard the temporaries and return to selection mode.
''' </summary>
Public Class dialog_verschieben

    ''' <summary>
    ''' Starts from the current hauptklasse.basispunkt, so with no checkbox ticked a previously
    ''' picked base point is kept. The checks run in order, so if several boxes are ticked the last
    ''' one wins, with chk_m beating every corner. Example with p1=(0,0) and p2=(10,4): lo gives
    ''' (0,4), ru gives (10,0) and m gives (5,2).
    ''' </summary>
    Function bestimmebasispunkt() As hauptklasse.punktstruktur
        Dim bereichstr As hauptklasse.bereichsstruktur

        bereichstr = hauptklasse.fräsobjekte.get_selected_objects_range()



        bestimmebasispunkt = hauptklasse.basispunkt

        If chk_lo.Checked = True Then
            bestimmebasispunkt.x = bereichstr.p1.x : bestimmebasispunkt.y = bereichstr.p2.y
        End If
        If chk_lu.Checked = True Then
            bestimmebasispunkt.x = bereichstr.p1.x : bestimmebasispunkt.y = bereichstr.p1.y
        End If
        If chk_ro.Checked = True Then
            bestimmebasispunkt.x = bereichstr.p2.x : bestimmebasispunkt.y = bereichstr.p2.y
        End If
        If chk_ru.Checked = True Then
            bestimmebasispunkt.x = bereichstr.p2.x : bestimmebasispunkt.y = bereichstr.p1.y
        End If
        If chk_m.Checked = True Then
            bestimmebasispunkt.x = (bereichstr.p1.x + bereichstr.p2.x) / 2 : bestimmebasispunkt.y = (bereichstr.p1.y + bereichstr.p2.y) / 2
        End If


    End Function

    Sub verschieben()

        ' Clears the previous preview first, because this runs on every keystroke and checkbox
        ' change and duplicates would otherwise pile up.
        hauptklasse.fräsobjekte.delete_temporary()


        hauptklasse.basispunkt = bestimmebasispunkt()

        Dim dx, dy As Single
        ' In offset mode the target is base plus the typed offsets; otherwise the target
        ' previously picked into zielpunkt is used unchanged.
        If chk_um_xy.Checked = True Then
            dx = hauptklasse.string_2_single(edt_dx.Text, 0)
            dy = hauptklasse.string_2_single(edt_dy.Text, 0)

            hauptklasse.zielpunkt.x = hauptklasse.basispunkt.x + dx
            hauptklasse.zielpunkt.y = hauptklasse.basispunkt.y + dy

        End If

        ' Recomputed on both paths so one shift drives the loop. Example: base (5,2) and target
        ' (8,1) give dx=3 and dy=-1.
        dx = hauptklasse.zielpunkt.x - hauptklasse.basispunkt.x
        dy = hauptklasse.zielpunkt.y - hauptklasse.basispunkt.y

        Dim konturzähler As Integer
        ' VB evaluates the For bound once, so duplicates appended during the loop raise
        ' konturenzeiger but are never visited or duplicated again.
        For konturzähler = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1

            If hauptklasse.fräsobjekte.konturen(konturzähler).selected = True Then

                hauptklasse.fräsobjekte.duplizieren(konturzähler, dx, dy, True)

                ' Uses the last index, relying on duplizieren placing the new copy at the end of
                ' konturen.
                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).berechne_offsetkontur(1)

            End If

        Next

        hauptklasse.Refresh()

    End Sub


    Sub uncheck_all()
        chk_lo.Checked = False
        chk_ro.Checked = False

        chk_lu.Checked = False
        chk_ru.Checked = False

        chk_m.Checked = False


    End Sub



    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click



        ' Originals are removed only for a move; with chk_kopieren ticked they stay beside the new
        ' copies.
        If chk_kopieren.Checked = False Then
            hauptklasse.fräsobjekte.delete_selected()
        End If

        hauptklasse.fräsobjekte.temporary_2_normal()


        ' Close raises FormClosing, which calls delete_temporary and resets the work mode once
        ' more after the temporaries were made normal.
        Me.Close()

    End Sub

    Private Sub btn_abbrechen_Click(sender As Object, e As EventArgs) Handles btn_abbrechen.Click


        hauptklasse.fräsobjekte.delete_temporary()


        Ixrefen.hauptklasse.Refresh()


        arbeitsmodusstarten(hauptklasse.am_selektieren)

        Me.Close()

    End Sub

    Private Sub btn_auf_punkt_Click(sender As Object, e As EventArgs) Handles btn_auf_punkt.Click
        hauptklasse.punktsetzmodus = hauptklasse.psm_punkt
        hauptklasse.arbeitsmodus = hauptklasse.am_basispunkt_verschieben
        ' Unticking the corners lets the picked base point survive bestimmebasispunkt, because no
        ' box then overrides it.
        uncheck_all()
    End Sub

    Private Sub btn_auf_raster_Click(sender As Object, e As EventArgs) Handles btn_auf_raster.Click
        hauptklasse.punktsetzmodus = hauptklasse.psm_raster
        hauptklasse.arbeitsmodus = hauptklasse.am_basispunkt_verschieben
        uncheck_all()
    End Sub

    Private Sub btn_frei_Click(sender As Object, e As EventArgs) Handles btn_frei.Click
        hauptklasse.punktsetzmodus = hauptklasse.psm_frei
        hauptklasse.arbeitsmodus = hauptklasse.am_basispunkt_verschieben
        uncheck_all()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles btn_auf_punkt2.Click
        hauptklasse.punktsetzmodus = hauptklasse.psm_punkt
        hauptklasse.arbeitsmodus = hauptklasse.am_zielpunkt_verschieben
        ' Leaves offset mode so the picked target is used; if the box was ticked, its handler
        ' disables the offset fields and enables the picking buttons.
        chk_um_xy.Checked = False
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles btn_auf_raster2.Click
        hauptklasse.punktsetzmodus = hauptklasse.psm_raster
        hauptklasse.arbeitsmodus = hauptklasse.am_zielpunkt_verschieben
        chk_um_xy.Checked = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btn_frei2.Click
        hauptklasse.punktsetzmodus = hauptklasse.psm_frei
        hauptklasse.arbeitsmodus = hauptklasse.am_zielpunkt_verschieben
        chk_um_xy.Checked = False
    End Sub

    Private Sub edt_dx_TextChanged(sender As Object, e As EventArgs) Handles edt_dx.TextChanged
        verschieben()
    End Sub

    Private Sub edt_dy_TextChanged(sender As Object, e As EventArgs) Handles edt_dy.TextChanged
        verschieben()
    End Sub

    Private Sub chk_um_xy_CheckedChanged(sender As Object, e As EventArgs) Handles chk_um_xy.CheckedChanged
        ' Switches between the two target sources: typed offsets are editable only while target
        ' picking is disabled, and the reverse.
        If chk_um_xy.Checked = True Then
            edt_dx.Enabled = True
            edt_dy.Enabled = True

            btn_auf_punkt2.Enabled = False
            btn_auf_raster2.Enabled = False
            btn_frei2.Enabled = False
        Else
            edt_dx.Enabled = False
            edt_dy.Enabled = False

            btn_auf_punkt2.Enabled = True
            btn_auf_raster2.Enabled = True
            btn_frei2.Enabled = True
        End If
        verschieben()
    End Sub

    Private Sub chk_lo_CheckedChanged(sender As Object, e As EventArgs) Handles chk_lo.CheckedChanged
        verschieben()
    End Sub

    Private Sub chk_ro_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ro.CheckedChanged
        verschieben()
    End Sub

    Private Sub chk_m_CheckedChanged(sender As Object, e As EventArgs) Handles chk_m.CheckedChanged
        verschieben()
    End Sub

    Private Sub chk_lu_CheckedChanged(sender As Object, e As EventArgs) Handles chk_lu.CheckedChanged
        verschieben()
    End Sub

    Private Sub chk_ru_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ru.CheckedChanged
        verschieben()
    End Sub

    Private Sub dialog_verschieben_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs after OK and cancel as well, since both call Close, so cleanup here covers closing
        ' by any route.
        hauptklasse.fräsobjekte.delete_temporary()
        arbeitsmodusstarten(hauptklasse.am_selektieren)
    End Sub

    Private Sub dialog_verschieben_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub
End Class
