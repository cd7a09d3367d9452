' Handles the user interaction of the main form: menu entries and buttons mostly switch
' arbeitsmodus through arbeitsmodusstarten, and the mouse handlers on Anzeige act on that mode.
' MouseDown stores the drawing-space anchor in maus_auswahlbereich.p1, MouseMove and MouseUp fill
' p2, and MouseUp dispatches on arbeitsmodus to create contours, set points or run dialogs. When a
' fräsprogramm has been generated, a left drag instead calls rotatesim, which turns
' rotatedfräsprogramm and rotateddxf in place. The text fields write their values into every
' selected contour of fräsobjekte, and zoom, scr_x and scr_y hold the view state used by the
' coordinate conversions.
Partial Public Class hauptklasse
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rotates all rotatedfräsprogramm points and both endpoints of each rotateddxf line in place
    ''' by the given angles in degrees. The pivot is the center of the bounding box of
    ''' rotatedfräsprogramm, so both sets turn around the same point and stay aligned. Calls
    ''' accumulate, because each one starts from the already rotated coordinates.
    ''' </summary>
    Public Sub rotatesim(ByVal x As Single, ByVal y As Single, ByVal z As Single)
        Dim t As Integer
        Dim middlex, middley, middlez As Single
        Dim cx, cy, cz As Single
        Dim minx, miny, minz As Single
        Dim maxx, maxy, maxz As Single
        Dim rmatrix(2, 2) As Single
        ' Seeding min with c_max and max with c_min lets the first point overwrite every bound. If
        ' fräsprogrammzeiger is 0, the bounds keep these start values, and the dxf lines are still
        ' rotated around their midpoint.
        minx = c_max
        miny = c_max
        minz = c_max
        maxx = c_min
        maxy = c_min
        maxz = c_min
        ' The flag is set on every call, so it records that the rotated arrays no longer match
        ' their unrotated state.
        If Not simrotated Then simrotated = True

        For t = 0 To fräsprogrammzeiger - 1
            If rotatedfräsprogramm(t).x > maxx Then maxx = rotatedfräsprogramm(t).x
            If rotatedfräsprogramm(t).y > maxy Then maxy = rotatedfräsprogramm(t).y
            If rotatedfräsprogramm(t).z > maxz Then maxz = rotatedfräsprogramm(t).z
            If rotatedfräsprogramm(t).x < minx Then minx = rotatedfräsprogramm(t).x
            If rotatedfräsprogramm(t).y < miny Then miny = rotatedfräsprogramm(t).y
            If rotatedfräsprogramm(t).z < minz Then minz = rotatedfräsprogramm(t).z
        Next

        ' Bounding-box midpoint, not the average of the points. Example: x values 2, 3 and 10 give
        ' middlex = (10 + 2) / 2 = 6.
        middlex = (maxx + minx) / 2
        middley = (maxy + miny) / 2
        middlez = (maxz + minz) / 2

        ' Degrees to radians. Example: 90 becomes 90 / 180 * π = π/2.
        x = x / 180 * Math.PI
        y = y / 180 * Math.PI
        z = z / 180 * Math.PI

        ' Builds the Z·Y·X rotation matrix with z about the Z axis, y about Y and x about X.
        ' Example: z = 90°, x = y = 0 gives (0,0) = 0, (0,1) = −1, (1,0) = 1, (1,1) = 0 and (2,2)
        ' = 1.
        rmatrix(0, 0) = Math.Cos(z) * Math.Cos(y)
        rmatrix(0, 1) = Math.Cos(z) * Math.Sin(y) * Math.Sin(x) - Math.Sin(z) * Math.Cos(x)
        rmatrix(0, 2) = Math.Cos(z) * Math.Sin(y) * Math.Cos(x) + Math.Sin(z) * Math.Sin(x)
        rmatrix(1, 0) = Math.Sin(z) * Math.Cos(y)
        rmatrix(1, 1) = Math.Sin(z) * Math.Sin(y) * Math.Sin(x) + Math.Cos(z) * Math.Cos(x)
        rmatrix(1, 2) = Math.Sin(z) * Math.Sin(y) * Math.Cos(x) - Math.Cos(z) * Math.Sin(x)
        rmatrix(2, 0) = -Math.Sin(y)
        rmatrix(2, 1) = Math.Cos(y) * Math.Sin(x)
        rmatrix(2, 2) = Math.Cos(y) * Math.Cos(x)

        For t = 0 To fräsprogrammzeiger - 1
            ' Shifts the point so the pivot sits at the origin. Without this the rotation would
            ' turn around the drawing origin and move the model away. The center is added back
            ' after the product.
            rotatedfräsprogramm(t).x = rotatedfräsprogramm(t).x - middlex
            rotatedfräsprogramm(t).y = rotatedfräsprogramm(t).y - middley
            rotatedfräsprogramm(t).z = rotatedfräsprogramm(t).z - middlez

            ' Each result uses a column of rmatrix (x·r(0,c) + y·r(1,c) + z·r(2,c)), so the point
            ' is multiplied by the transpose of the matrix above. With the z = 90° example, the
            ' relative point (1,0,0) becomes (0,−1,0).
            cx = rotatedfräsprogramm(t).x * rmatrix(0, 0) + rotatedfräsprogramm(t).y * rmatrix(1, 0) + _
                rotatedfräsprogramm(t).z * rmatrix(2, 0)

            cy = rotatedfräsprogramm(t).x * rmatrix(0, 1) + rotatedfräsprogramm(t).y * rmatrix(1, 1) + _
                rotatedfräsprogramm(t).z * rmatrix(2, 1)

            cz = rotatedfräsprogramm(t).x * rmatrix(0, 2) + rotatedfräsprogramm(t).y * rmatrix(1, 2) + _
                rotatedfräsprogramm(t).z * rmatrix(2, 2)

            rotatedfräsprogramm(t).x = cx + middlex
            rotatedfräsprogramm(t).y = cy + middley
            rotatedfräsprogramm(t).z = cz + middlez
        Next

        ' Applies the same center shift, product and shift back to p1 and then to p2 of every dxf
        ' line. This uses the pivot taken from the fräsprogramm points, not from the lines.
        For t = 0 To dxf.linienzeiger - 1
            rotateddxf(t).p1.x = rotateddxf(t).p1.x - middlex
            rotateddxf(t).p1.y = rotateddxf(t).p1.y - middley
            rotateddxf(t).p1.z = rotateddxf(t).p1.z - middlez

            cx = rotateddxf(t).p1.x * rmatrix(0, 0) + rotateddxf(t).p1.y * rmatrix(1, 0) + _
                rotateddxf(t).p1.z * rmatrix(2, 0)

            cy = rotateddxf(t).p1.x * rmatrix(0, 1) + rotateddxf(t).p1.y * rmatrix(1, 1) + _
                rotateddxf(t).p1.z * rmatrix(2, 1)

            cz = rotateddxf(t).p1.x * rmatrix(0, 2) + rotateddxf(t).p1.y * rmatrix(1, 2) + _
                rotateddxf(t).p1.z * rmatrix(2, 2)

            rotateddxf(t).p1.x = cx + middlex
            rotateddxf(t).p1.y = cy + middley
            rotateddxf(t).p1.z = cz + middlez

            rotateddxf(t).p2.x = rotateddxf(t).p2.x - middlex
            rotateddxf(t).p2.y = rotateddxf(t).p2.y - middley
            rotateddxf(t).p2.z = rotateddxf(t).p2.z - middlez

            cx = rotateddxf(t).p2.x * rmatrix(0, 0) + rotateddxf(t).p2.y * rmatrix(1, 0) + _
                rotateddxf(t).p2.z * rmatrix(2, 0)

            cy = rotateddxf(t).p2.x * rmatrix(0, 1) + rotateddxf(t).p2.y * rmatrix(1, 1) + _
                rotateddxf(t).p2.z * rmatrix(2, 1)

            cz = rotateddxf(t).p2.x * rmatrix(0, 2) + rotateddxf(t).p2.y * rmatrix(1, 2) + _
                rotateddxf(t).p2.z * rmatrix(2, 2)

            rotateddxf(t).p2.x = cx + middlex
            rotateddxf(t).p2.y = cy + middley
            rotateddxf(t).p2.z = cz + middlez

        Next

    End Sub


    ''' <summary>
    ''' Only repaints the form. What is drawn is decided by the painting code.
    ''' </summary>
    Private Sub mnu_dxfausblenden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_dxfausblenden.Click
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Does the same as the Delete key in mainwindow_KeyDown. After deleting, it returns to
    ''' selection mode.
    ''' </summary>
    Private Sub mnu_löschen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_löschen.Click
        fräsobjekte.delete_selected()
        arbeitsmodusstarten(am_selektieren)
    End Sub

    Private Sub mnu_skalieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_ssd.Click
        arbeitsmodusstarten(am_objektbearbeiten)
    End Sub

    Private Sub mnu_verschieben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_verschieben.Click
        arbeitsmodusstarten(am_verschieben)
    End Sub

    Private Sub mnu_kacheln_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_kacheln.Click
        arbeitsmodusstarten(am_kacheln)
    End Sub

    ''' <summary>
    ''' Resets reihenfolge on every contour to c_automatik, so a new order can be clicked in from
    ''' scratch in am_reihenfolgeändern. The form-level counter reihenfolge starts at 10.
    ''' </summary>
    Private Sub mnu_fräsreihenfolge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_fräsreihenfolge.Click
        Dim t As Integer

        fräsobjekte.deselect_all()
        For t = 0 To fräsobjekte.konturenzeiger - 1
            fräsobjekte.konturen(t).reihenfolge = c_automatik
        Next
        arbeitsmodusstarten(am_reihenfolgeändern)
        reihenfolge = 10
    End Sub

    Private Sub mnu_fräsreihenfolgeanzeigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_fräsreihenfolgeanzeigen.Click
        ' automatiktiefenichtabfragen is True only for the duration of this programmieren call. It
        ' is reset right after the temp.nc file is written, before the order is shown.
        automatiktiefenichtabfragen = True
        programmieren(datenverzeichnis & "\temp.nc")
        automatiktiefenichtabfragen = False
        arbeitsmodusstarten(am_reihenfolgezeigen)
    End Sub

    ''' <summary>
    ''' Entering am_selektieren comes first. Then every contour whose werkzeug string equals the
    ''' name of the current werkzeugliste entry is added to the selection. Matching is by name only,
    ''' so two entries with the same name both match.
    ''' </summary>
    Private Sub btn_zeige_werkzeugverwendung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_zeige_werkzeugverwendung.Click
        Dim t As Integer

        arbeitsmodusstarten(am_selektieren)
        For t = 0 To fräsobjekte.konturenzeiger - 1
            If fräsobjekte.konturen(t).werkzeug = werkzeugliste(aktuelleswerkzeug).name Then fräsobjekte.konturen(t).selected = True
        Next
        show_konturinfos()
        Me.Refresh()
    End Sub

    Private Sub btn_werkzeug_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_werkzeug_delete.Click
        Dim t As Integer

        ' The list always keeps at least one entry (werkzeuglistenzeiger > 1), and an entry still
        ' referenced by a contour (werkzeugbenutzt) is refused with hinweis(15). Otherwise
        ' hinweis(16) is shown.
        arbeitsmodusstarten(am_selektieren)
        If werkzeuglistenzeiger > 1 Then
            If Not werkzeugbenutzt(werkzeugliste(aktuelleswerkzeug).name) Then
                ' Closes the gap by shifting later entries down one slot. Example: with 4 entries
                ' and aktuelleswerkzeug = 1, entries 2 and 3 move to 1 and 2 and the count becomes
                ' 3. Slot 3 keeps a stale copy beyond the count.
                For t = aktuelleswerkzeug + 1 To werkzeuglistenzeiger - 1
                    werkzeugliste(t - 1) = werkzeugliste(t) 'zurückschieben
                Next
                werkzeuglistenzeiger = werkzeuglistenzeiger - 1
                werkzeuglistenupdate()
                ' After a deletion the selection always jumps to the first entry, since
                ' aktuelleswerkzeug may now point past the shortened list.
                selectwerkzeug(0)
            Else
                hinweis(15)
            End If
        Else
            hinweis(16)
        End If
    End Sub

    Private Sub btn_werkzeug_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_werkzeug_add.Click
        ' Leaves any drawing mode before the modal dialog opens. dialog_werkzeugliste reads aktion
        ' to tell adding from editing.
        arbeitsmodusstarten(am_none)
        dialog_werkzeugliste.aktion = "new"
        dialog_werkzeugliste.ShowDialog()
    End Sub

    Private Sub btn_werkzeug_edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_werkzeug_edit.Click
        ' Copies the current entry into the dialog fields before ShowDialog, so the dialog starts
        ' from the stored values. durchmesser and zustellung use the "0.00" format, for example 3
        ' shown as 3.00 with the current culture's decimal separator.
        arbeitsmodusstarten(am_none)
        dialog_werkzeugliste.aktion = "edit"
        dialog_werkzeugliste.edt_nummer.Text = werkzeugliste(aktuelleswerkzeug).nummer
        dialog_werkzeugliste.edt_name.Text = werkzeugliste(aktuelleswerkzeug).name
        dialog_werkzeugliste.edt_durchmesser.Text = Format(werkzeugliste(aktuelleswerkzeug).durchmesser, "0.00")
        dialog_werkzeugliste.edt_zustellung.Text = Format(werkzeugliste(aktuelleswerkzeug).zustellung, "0.00")
        dialog_werkzeugliste.edt_lvorschub.Text = werkzeugliste(aktuelleswerkzeug).lvorschub
        dialog_werkzeugliste.edt_zvorschub.Text = werkzeugliste(aktuelleswerkzeug).zvorschub
        dialog_werkzeugliste.chk_senkrechteintauchen.Checked = werkzeugliste(aktuelleswerkzeug).senkrechteintauchen
        dialog_werkzeugliste.edt_drehzahl.Text = werkzeugliste(aktuelleswerkzeug).drehzahl
        dialog_werkzeugliste.ShowDialog()
    End Sub

    Private Sub dg_werkzeuge_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg_werkzeuge.CellClick
        Dim t As Integer

        ' A RowIndex of −1 is the column header row, so header clicks neither select a entry nor
        ' reassign contours.
        If e.RowIndex < 0 Then Exit Sub
        selectwerkzeug(e.RowIndex)
        ' Assigns the clicked werkzeugliste entry to every selected contour.
        ' räumausschlussobjekteaktualisieren runs before neuberechnen for each contour, so the
        ' recalculation works on the updated räumausschluss data.
        For t = 0 To fräsobjekte.konturenzeiger - 1
            If fräsobjekte.konturen(t).selected Then
                fräsobjekte.konturen(t).werkzeug = werkzeugliste(e.RowIndex).name
                fräsobjekte.räumausschlussobjekteaktualisieren(t)
                fräsobjekte.konturen(t).neuberechnen()
            End If
        Next
        Me.Refresh()
    End Sub

    Private Sub btn_selektieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_selektieren.Click
        arbeitsmodusstarten(am_selektieren)
    End Sub

    Private Sub btn_teil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_teil.Click
        arbeitsmodusstarten(am_teil)
    End Sub

    Private Sub btn_loch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_loch.Click
        arbeitsmodusstarten(am_loch)
    End Sub

    Private Sub btn_gravur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_gravur.Click
        arbeitsmodusstarten(am_gravur)
    End Sub

    Private Sub btn_bohrung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_bohrung.Click
        arbeitsmodusstarten(am_bohrung)
    End Sub

    Private Sub btn_text_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_text.Click
        arbeitsmodusstarten(am_text)
    End Sub

    Private Sub btn_nullpunkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_nullpunkt.Click
        arbeitsmodusstarten(am_nullpunkt)
    End Sub

    Private Sub btn_vorschau_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_vorschau.Click
        ' The preview mode is entered before programmieren writes the same temp.nc file used by
        ' the order display. The repaint then shows the new result.
        arbeitsmodusstarten(am_vorschau)
        programmieren(datenverzeichnis & "\temp.nc")
        Me.Refresh()
    End Sub

    Private Sub btn_automatisch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_automatisch.Click
        ' Switching to automatic mode discards any contour being built point by point
        ' (tempkonturzeiger = 0) and any pending branches, and hides the point-placement buttons.
        konturerzeugungsmodus = kem_auto
        show_konturmodusbuttons()

        punktsetzmodus = psm_none
        hide_punktmodusbuttons()

        fräsobjekte.deselect_all()

        tempkonturzeiger = 0
        halbautomatikverzweigungenzeiger = 0
        Me.Refresh()
    End Sub

    Private Sub btn_halbautomatisch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_halbautomatisch.Click
        konturerzeugungsmodus = kem_halbauto
        show_konturmodusbuttons()


        punktsetzmodus = psm_none
        hide_punktmodusbuttons()


        fräsobjekte.deselect_all()
        ' The points already collected are kept. If there are any, branches are searched again so
        ' the semi-automatic mode can continue from them.
        If tempkonturzeiger > 0 Then fräsobjekte.halbautomatik_verzweigungensuchen()

        Me.Refresh()
    End Sub

    Private Sub btn_punktweise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_punktweise.Click
        ' Point-wise mode keeps the collected temporary points but clears halbautomatik branches.
        ' It starts with psm_punkt as the point-placement option.
        konturerzeugungsmodus = kem_punktweise

        show_konturmodusbuttons()


        punktsetzmodus = psm_punkt
        show_punktmodusbuttons()

        halbautomatikverzweigungenzeiger = 0

        fräsobjekte.deselect_all()
        Me.Refresh()
    End Sub

    Private Sub btn_auf_punkt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_auf_punkt.Click
        punktsetzmodus = psm_punkt
        show_punktmodusbuttons()

        Me.Refresh()
    End Sub

    Private Sub btn_auf_raster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_auf_raster.Click
        punktsetzmodus = psm_raster
        show_punktmodusbuttons()


        Me.Refresh()
    End Sub

    Private Sub btn_frei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_frei.Click
        punktsetzmodus = psm_frei
        show_punktmodusbuttons()

        Me.Refresh()
    End Sub

    Public Sub Anzeige_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Anzeige.MouseDown
        'Testen was gedrückt ist und danach eine Aktion festlegen
        maus_auswahlbereich.p1.x = screen2x(e.X)
        maus_auswahlbereich.p1.y = screen2y(e.Y)

        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' In point-wise contour mode a left press adds a point with the third argument True,
            ' while dragging adds points with False. Other contour modes create their contour only
            ' on MouseUp.
            If konturerzeugungsmodus = kem_punktweise And (arbeitsmodus = am_teil Or _
                                              arbeitsmodus = am_loch Or _
                                              arbeitsmodus = am_gravur) Then
                fräsobjekte.addkonturpunkt(maus_auswahlbereich.p1, False, True)
                Me.Refresh()
            End If
        End If

    End Sub

    Public Sub Anzeige_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Anzeige.MouseMove

        'Bei Bewegung testen, welche Aktionen durchzuführen sind
        If screen2x(e.X) = maus_auswahlbereich.p2.x And screen2y(e.Y) = maus_auswahlbereich.p2.y Then Exit Sub


        maus_auswahlbereich.p2.x = screen2x(e.X)
        maus_auswahlbereich.p2.y = screen2y(e.Y)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Once a fräsprogramm exists (fräsprogrammzeiger > 0), a left drag rotates the
            ' simulation instead of editing or selecting. Vertical movement turns about X and
            ' horizontal movement about Y, one degree per 3 drawing units, so a drop of p2.y by 9
            ' turns 3°.
            If fräsprogrammzeiger > 0 Then
                rotatesim((maus_auswahlbereich.p1.y - maus_auswahlbereich.p2.y) / 3, (maus_auswahlbereich.p1.x - maus_auswahlbereich.p2.x) / 3, 0)
                ' Moving the anchor to the current point makes each step rotate only by the
                ' movement since the last event, because rotatesim adds to the existing rotation.
                maus_auswahlbereich.p1 = maus_auswahlbereich.p2
                Me.Refresh()
            Else
                If konturerzeugungsmodus = kem_punktweise And (arbeitsmodus = am_teil Or _
                                                  arbeitsmodus = am_loch Or _
                                                  arbeitsmodus = am_gravur) Then
                    fräsobjekte.addkonturpunkt(maus_auswahlbereich.p2, False, False)
                End If

                If arbeitsmodus = am_selektieren Then
                    fräsobjekte.select_area(maus_auswahlbereich)
                End If
                Me.Refresh()
            End If
        End If
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Right drag pans: scr_x changes by how far the anchor's screen position lies from the
            ' cursor. Example: x2screen(p1.x) = 200 and e.X = 190 adds 10. The anchor is then
            ' reset to the cursor so the next move pans only by its own delta.
            scr_x = scr_x + x2screen(maus_auswahlbereich.p1.x) - e.X
            scr_y = scr_y + y2screen(maus_auswahlbereich.p1.y) - e.Y
            maus_auswahlbereich.p1.x = screen2x(e.X)
            maus_auswahlbereich.p1.y = screen2y(e.Y)
            Me.Refresh()
        End If
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            ' wegmessen stays True while the middle button is held and is cleared in MouseUp.
            wegmessen = True
            Me.Refresh()
        End If

    End Sub

    Public Sub Anzeige_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Anzeige.MouseUp
        'Testen welche Maustaste losgelassen wurde und von Bewegungsmodus in Normalmodus ändern

        maus_auswahlbereich.p2.x = screen2x(e.X)
        maus_auswahlbereich.p2.y = screen2y(e.Y)
        ' Clearing wegmessen here ends the middle-button measuring from MouseMove on any button
        ' release.
        wegmessen = False

        If e.Button = Windows.Forms.MouseButtons.Left Then
            Select Case arbeitsmodus
                Case am_selektieren
                    ' When maus_bereichausgewählt reports False the press is treated as a click.
                    ' Otherwise the area selection done during MouseMove stands.
                    If Not maus_bereichausgewählt() Then
                        ' A Shift-click adds to the selection instead of replacing it.
                        If (Control.ModifierKeys And Keys.Shift) = 0 Then
                            fräsobjekte.deselect_all()
                        End If
                        ' The tolerance is divided by zoom so it stays the same on screen. For
                        ' example, a c_klicktoleranz of 10 at zoom 2 allows 5 drawing units.
                        fräsobjekte.select_nearest(maus_auswahlbereich.p1, c_klicktoleranz / zoom)
                    End If
                    show_konturinfos()
                Case am_teil
                    ' konturtyp is set even when a dragged area skips creation. kem_auto builds
                    ' from the kontur of the dxf line nearest the click, kem_halbauto from the
                    ' click point, and point-wise mode does nothing here because its points were
                    ' added on press and move.
                    konturtyp = kt_teil
                    If Not maus_bereichausgewählt() Then
                        If konturerzeugungsmodus = kem_auto Then fräsobjekte.erzeuge_geschlossene_objektkonturkette(dxf.get_nearest_line(maus_auswahlbereich.p1).kontur, False)
                        If konturerzeugungsmodus = kem_halbauto Then fräsobjekte.erzeuge_geschlossene_objektkonturkette_halbautomatisch(maus_auswahlbereich.p1)
                    End If
                Case am_loch
                    konturtyp = kt_loch
                    If Not maus_bereichausgewählt() Then
                        If konturerzeugungsmodus = kem_auto Then fräsobjekte.erzeuge_geschlossene_objektkonturkette(dxf.get_nearest_line(maus_auswahlbereich.p1).kontur, False)
                        If konturerzeugungsmodus = kem_halbauto Then fräsobjekte.erzeuge_geschlossene_objektkonturkette_halbautomatisch(maus_auswahlbereich.p1)
                    End If
                Case am_gravur
                    konturtyp = kt_gravur
                    If Not maus_bereichausgewählt() Then
                        If konturerzeugungsmodus = kem_auto Then fräsobjekte.erzeuge_geschlossene_objektkonturkette(dxf.get_nearest_line(maus_auswahlbereich.p1).kontur, False)
                        If konturerzeugungsmodus = kem_halbauto Then fräsobjekte.erzeuge_geschlossene_objektkonturkette_halbautomatisch(maus_auswahlbereich.p1)
                    End If
                Case am_bohrung
                    ' am_bohrung uses the raw anchor, while am_text, am_nullpunkt and the move
                    ' modes pass it through punkt_entsprechend_punktsetzoption first.
                    bohrung(maus_auswahlbereich.p1)
                Case am_text
                    basispunkt = punkt_entsprechend_punktsetzoption(maus_auswahlbereich.p1)
                    dialog_text.textausgeben()
                Case am_nullpunkt
                    nullpunkt = punkt_entsprechend_punktsetzoption(maus_auswahlbereich.p1)
                Case am_anbinden
                    ' These cases index konturen with whatever get_selected returns, so the modes
                    ' up to am_anfahrpunkt2 rely on a contour having been selected before they
                    ' were started.
                    fräsobjekte.konturen(fräsobjekte.get_selected()).addunterbrechung(maus_auswahlbereich.p1)
                Case am_startpunkt
                    ' Zeroing unterbrechungszeiger before addunterbrechung means earlier entries
                    ' are no longer counted, so the click sets the start point anew.
                    fräsobjekte.konturen(fräsobjekte.get_selected()).unterbrechungszeiger = 0
                    fräsobjekte.konturen(fräsobjekte.get_selected()).addunterbrechung(maus_auswahlbereich.p1)
                    fräsobjekte.konturen(fräsobjekte.get_selected()).has_startpunkt = True
                ' First of two clicks: the start point is stored and the mode moves on to
                ' am_anfahrpunkt2. The second click stores anfahrpunkt, clears has_startpunkt and
                ' returns to selection.
                Case am_anfahrpunkt1
                    fräsobjekte.konturen(fräsobjekte.get_selected()).unterbrechungszeiger = 0
                    fräsobjekte.konturen(fräsobjekte.get_selected()).addunterbrechung(maus_auswahlbereich.p1)
                    fräsobjekte.konturen(fräsobjekte.get_selected()).has_startpunkt = True
                    arbeitsmodusstarten(am_anfahrpunkt2)
                Case am_anfahrpunkt2
                    fräsobjekte.konturen(fräsobjekte.get_selected()).anfahrpunkt = maus_auswahlbereich.p1
                    fräsobjekte.konturen(fräsobjekte.get_selected()).has_anfahrpunkt = True
                    fräsobjekte.konturen(fräsobjekte.get_selected()).has_startpunkt = False
                    Hinweislabel.Visible = False
                    arbeitsmodusstarten(am_selektieren)
                Case am_räuminsel
                    ' The contour nearest the click, within 5 units, is added to räumbasisobjekt
                    ' as a räumausschluss.
                    fräsobjekte.add_räumausschluss(räumbasisobjekt, fräsobjekte.get_nearest(maus_auswahlbereich.p1, 5).nearestkontur)
                Case am_eckenfreifräsen
                    If Not maus_bereichausgewählt() Then
                        Dim t As Integer
                        For t = 0 To fräsobjekte.konturenzeiger - 1
                            ' The corner point is added to every selected contour, not just one.
                            If fräsobjekte.konturen(t).selected Then fräsobjekte.konturen(t).addfreifräsecke(maus_auswahlbereich.p1)
                        Next
                    End If
                Case am_reihenfolgeändern
                    If Not maus_bereichausgewählt() Then
                        fräsobjekte.reihenfolgefestlegen(maus_auswahlbereich.p1)
                    End If

                Case am_objektbearbeiten
                    basispunkt = punkt_entsprechend_punktsetzoption(maus_auswahlbereich.p1)
                    dialog_objektmodifizieren.objekt_transformation()

                Case am_basispunkt_verschieben
                    basispunkt = punkt_entsprechend_punktsetzoption(maus_auswahlbereich.p1)
                    dialog_verschieben.verschieben()
                Case am_zielpunkt_verschieben
                    zielpunkt = punkt_entsprechend_punktsetzoption(maus_auswahlbereich.p1)
                    dialog_verschieben.verschieben()
                Case Else

            End Select
        End If

        ' Focus goes back to Anzeige because the Delete, T, S, R and A shortcuts only act while
        ' Anzeige is focused.
        Me.Refresh()
        Anzeige.Focus()
    End Sub

    Public Sub Anzeige_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        'Mausrad for zoomen
        If e.Delta < 0 Then
            zoom = zoom / (1.15)
            scr_x = scr_x / (1.15)
            scr_y = scr_y / (1.15)
        Else
            zoom = zoom * (1.15)
            scr_x = scr_x * 1.15
            scr_y = scr_y * 1.15
        End If
        Anzeige.Refresh()
    End Sub

    Private Sub anzeige_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Anzeige.KeyPress
        ' The key char is lowercased with a fixed culture so the match does not depend on the
        ' user's locale. Unlike the wheel, +/− changes zoom by 1.3 without scaling scr_x and
        ' scr_y.
        Select Case e.KeyChar.ToString.ToLower(New System.Globalization.CultureInfo("en-US", False))
            Case "+"
                zoom = zoom * 1.3
                Me.Refresh()
            Case "-"
                zoom = zoom / 1.3
                Me.Refresh()
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Attached to both the form and Anzeige. Delete only acts while Anzeige has focus, so pressing
    ''' Delete inside a text field edits the text instead of removing contours.
    ''' </summary>
    Public Sub mainwindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, Anzeige.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                If Anzeige.Focused Then
                    fräsobjekte.delete_selected()
                    arbeitsmodusstarten(am_selektieren)
                End If
            Case Keys.Enter
                ' A temporary contour is stored only once it has at least two points
                ' (tempkonturzeiger > 1).
                If tempkonturzeiger > 1 Then
                    fräsobjekte.speichere_temp_kontur()
                    Me.Refresh()
                End If
            Case Keys.Escape
                arbeitsmodusstarten(am_selektieren)
        End Select
        If Anzeige.Focused Then
            Select Case e.KeyCode
                ' Shortcuts that jump into a visible edit field. An "Auto" entry is first replaced
                ' by a concrete value so it can be edited right away.
                Case Keys.T
                    If edt_tiefe.Visible Then
                        If edt_tiefe.Text = "Auto" Then edt_tiefe.Text = standardtiefe
                        edt_tiefe.SelectAll()
                        edt_tiefe.Focus()
                    End If
                Case Keys.S
                    If edt_starttiefe.Visible Then
                        If edt_starttiefe.Text = "Auto" Then edt_starttiefe.Text = standardstarttiefe
                        edt_starttiefe.SelectAll()
                        edt_starttiefe.Focus()
                    End If

                Case Keys.R
                    If edt_reihenfolge.Visible Then
                        ' Proposes the next free order step. Example: maxreihenfolge 30 gives 40.
                        If edt_reihenfolge.Text = "Auto" Then edt_reihenfolge.Text = fräsobjekte.maxreihenfolge + 10
                        edt_reihenfolge.SelectAll()
                        edt_reihenfolge.Focus()
                    End If
                Case Keys.A
                    If edt_unterbrechungslänge.Visible Then
                        edt_unterbrechungslänge.SelectAll()
                        edt_unterbrechungslänge.Focus()
                    End If

            End Select

        End If
    End Sub

    Private Sub mnu_zeichnungskalieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_zeichnungskalieren.Click
        ' Prompts for a factor with languagestring(6) and converts it with string_2_single,
        ' passing 1 as its second argument.
        dxf.transformation(string_2_single(InputBox(languagestring(6), , , , ), 1), False, False, 0.0F)
    End Sub

    Private Sub mnu_zeichnung_spiegeln_h_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_zeichnung_spiegeln_h.Click
        dxf.transformation(1, False, True, 0.0F)
    End Sub

    Private Sub mnu_zeichnung_spiegeln_v_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_zeichnung_spiegeln_v.Click
        dxf.transformation(1, True, False, 0.0F)
    End Sub

    Private Sub edt_konturname_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edt_konturname.Click
        edt_konturname.SelectAll()
    End Sub

    Private Sub edt_konturname_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edt_konturname.TextChanged
        Dim t As Integer
        ' The Visible check keeps programmatic text changes made while the field is hidden from
        ' renaming contours. All selected contours get the same name.
        If edt_konturname.Visible Then
            For t = 0 To fräsobjekte.konturenzeiger - 1
                If fräsobjekte.konturen(t).selected Then fräsobjekte.konturen(t).name = edt_konturname.Text
            Next
        End If

    End Sub

    Private Sub edt_tiefe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edt_tiefe.Click
        ' "Auto" is swapped for the last concrete depth, so clicking into the field starts from a
        ' number.
        If edt_tiefe.Text = "Auto" Then edt_tiefe.Text = standardtiefe
        edt_tiefe.SelectAll()
    End Sub

    Private Sub edt_tiefe_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edt_tiefe.TextChanged
        Dim t As Integer
        If edt_tiefe.Visible Then
            For t = 0 To fräsobjekte.konturenzeiger - 1
                If fräsobjekte.konturen(t).selected Then
                    ' string_2_single gets c_automatik as its second argument, and the depth is
                    ' compared against c_automatik afterwards. Each concrete depth becomes
                    ' standardtiefe for the next "Auto" replacement, and the räumausschluss data
                    ' of the contour is refreshed after every change.
                    fräsobjekte.konturen(t).tiefe = string_2_single(edt_tiefe.Text, c_automatik)
                    If fräsobjekte.konturen(t).tiefe <> c_automatik Then standardtiefe = fräsobjekte.konturen(t).tiefe
                    fräsobjekte.räumausschlussobjekteaktualisieren(t)
                End If
            Next
        End If
    End Sub

    Private Sub edt_starttiefe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edt_starttiefe.Click
        ' "Auto" is swapped for the last concrete start depth, as in edt_tiefe_Click.
        If edt_starttiefe.Text = "Auto" Then edt_starttiefe.Text = standardstarttiefe
        edt_starttiefe.SelectAll()
    End Sub

    Private Sub edt_starttiefe_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edt_starttiefe.TextChanged
        Dim t As Integer
        If edt_starttiefe.Visible Then
            For t = 0 To fräsobjekte.konturenzeiger - 1
                If fräsobjekte.konturen(t).selected Then
                    ' Mirrors edt_tiefe_TextChanged for starttiefe. A concrete value becomes
                    ' standardstarttiefe, and the räumausschluss data is refreshed for each
                    ' selected contour.
                    fräsobjekte.konturen(t).starttiefe = string_2_single(edt_starttiefe.Text, c_automatik)
                    If fräsobjekte.konturen(t).starttiefe <> c_automatik Then standardstarttiefe = fräsobjekte.konturen(t).starttiefe
                    fräsobjekte.räumausschlussobjekteaktualisieren(t)
                End If
            Next
        End If
    End Sub

End Class
