''' <summary>
''' Switches the main form between its working modes and keeps its toolbar, sub-button rows,
''' property fields and edit menu in step with the chosen mode. arbeitsmodusstarten is the entry
''' point: it stores the mode on hauptklasse, resets shared drawing state and hides every mode
''' dialog. Then, per mode, it calls the show_/hide_ helpers and reopens the one dialog that mode
''' needs. The helpers read hauptklasse.arbeitsmodus, konturerzeugungsmodus, punktsetzmodus and
''' offsetrichtung to place their buttons next to the active mode button and grey out the current
''' choice, so those fields must be set before the helpers run. show_konturinfos reads the selected
''' contours in hauptklasse.fräsobjekte and fills the shared property fields, action buttons and
''' edit menu from them.
''' </summary>
Module Arbeitsmodusmodul
    'Arbeitsmodi:
    '0 - Selektierungsmodus
    '1 - Aktionsmodus
    '2 - Teilezeichnungsmodus
    '3 - Lochzeichnungsmodus
    '4 - Graviermodus
    '5 - Bohrungsmodus
    '12 - Textmodus
    '13- Vorschaumodus
    '8 - Nullpunktmodus
    '9 - Anbinden
    '10 - Räuminsel
    '11 - Eckenfreifräsen
    '14 - Reihenfolge anzeigen
    '16 - Objekt modifizieren
    '17 - Verschieben-Dialog
    '20 - Kacheln
    '21 - Startpunkt bestimmen
    '22 - Anfahrpunkt bestimmen (Schritt 1)
    '23 - Anfahrpunkt bestimmen (Schritt 2)
    Public Sub arbeitsmodusstarten(ByVal new_arbeitsmodus As Integer)


        ' The mode is stored first because the show_ helpers called below read
        ' hauptklasse.arbeitsmodus to decide where their buttons go. A value that matches none of
        ' the Case constants still gets the common resets here and the final Refresh, but changes
        ' no buttons.
        hauptklasse.arbeitsmodus = new_arbeitsmodus
        hauptklasse.Hinweislabel.Visible = False 'Ist in allen Fällen so, nur nicht, wenn über arbeitsmodusstarten(4) gestartet wird

        ' Every mode switch rewinds fräsprogrammzeiger to zero, whatever mode is entered.
        hauptklasse.fräsprogrammzeiger = 0

        dialog_preview.Hide() 'In allen Fällen, ausser man startet Preview, aber da wird ja arbeitsmodusstarten(13) abgesetzt
        ' All mode dialogs are closed up front, so at most the one reopened by the matching Case
        ' stays visible. For example, going from move to tiling closes dialog_verschieben here,
        ' and the tiling branch then shows dialog_kacheln.
        dialog_objektmodifizieren.Hide()
        dialog_kacheln.Hide()
        dialog_verschieben.Hide()
        Dialog_Text.Hide()

        ' Most branches follow one pattern: set konturerzeugungsmodus and punktsetzmodus, clear
        ' tempkonturzeiger and halbautomatikverzweigungenzeiger, then show or hide the helper
        ' groups. The modes must be set before the show_ helpers run, since
        ' show_konturmodusbuttons and show_punktmodusbuttons read them to grey out the active
        ' choice.
        Select Case hauptklasse.arbeitsmodus

            Case hauptklasse.am_none '(Selektierungsmodus)
                ' With both creation modes at none, no contour or point placement is active while
                ' selecting.
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                ' tempkonturzeiger goes back to 0 in every branch except object modify, move,
                ' tiling and approach step 2.
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                ' Selection mode clears the selection and hides the whole mode toolbar. Because
                ' deactivate_bearbeitenmenü also runs, the edit menu stays disabled; in this
                ' module only show_konturinfos enables it again.
                hauptklasse.fräsobjekte.deselect_all()

                hide_aktionsbuttons()
                hide_konturmodusbuttons()
                hide_punktmodusbuttons()
                hide_kontureigenschaften()
                deactivate_bearbeitenmenü()
                hide_offsettypbuttons()

            ' Unlike am_none, this mode keeps the toolbar visible, with btn_selektieren greyed out
            ' as the active mode.
            Case hauptklasse.am_selektieren '(Aktionsmodus)
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                hauptklasse.fräsobjekte.deselect_all()

                show_aktionsbuttons()
                ' show_aktionsbuttons enables every mode button, so the current mode's button can
                ' only be greyed out afterwards; swapping the two lines would leave it clickable.
                hauptklasse.btn_selektieren.Enabled = False
                hide_konturmodusbuttons()
                hide_punktmodusbuttons()
                hide_kontureigenschaften()
                deactivate_bearbeitenmenü()
                hide_offsettypbuttons()

            Case hauptklasse.am_teil '(Teilezeichnungsmodus)
                ' Part, hole and engraving modes start in automatic contour creation, so
                ' show_konturmodusbuttons greys out btn_automatisch and leaves the other two
                ' clickable.
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_auto
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                hauptklasse.fräsobjekte.deselect_all()

                show_aktionsbuttons()
                hauptklasse.btn_teil.Enabled = False
                ' The contour-mode row is placed on the btn_teil row. For btn_teil at (10, 100),
                ' the three buttons land at x 90, 170 and 250, all at y 100.
                show_konturmodusbuttons()
                hide_punktmodusbuttons()
                hide_kontureigenschaften()
                deactivate_bearbeitenmenü()
                hide_offsettypbuttons()

            Case hauptklasse.am_loch '(Lochzeichnungsmodus)
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_auto
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                hauptklasse.fräsobjekte.deselect_all()

                show_aktionsbuttons()
                hauptklasse.btn_loch.Enabled = False
                show_konturmodusbuttons()
                hide_punktmodusbuttons()
                hide_kontureigenschaften()
                deactivate_bearbeitenmenü()
                hide_offsettypbuttons()

            Case hauptklasse.am_gravur '(Graviermodus)
                hauptklasse.Hinweislabel.Text = languagestring(5) 'Dies als Hinweis, der nicht einklappt
                hauptklasse.Hinweislabel.Visible = True
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_auto
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                hauptklasse.fräsobjekte.deselect_all()

                show_aktionsbuttons()
                hauptklasse.btn_gravur.Enabled = False
                show_konturmodusbuttons()
                hide_punktmodusbuttons()
                hide_kontureigenschaften()
                deactivate_bearbeitenmenü()
                ' Only engraving shows the offset-direction buttons. show_offsettypbuttons puts
                ' them on the btn_gravur row, while show_konturmodusbuttons has already moved the
                ' contour-mode buttons 64 pixels lower.
                show_offsettypbuttons()

            Case hauptklasse.am_bohrung '(Bohrungsmodus)
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                ' Drilling, text and zero-point modes place single points, so they start by
                ' snapping to existing points. With konturerzeugungsmodus at kem_none,
                ' show_punktmodusbuttons passes its guard and lines the three snap buttons up
                ' beside the mode button.
                hauptklasse.punktsetzmodus = hauptklasse.psm_punkt
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                hauptklasse.fräsobjekte.deselect_all()

                show_aktionsbuttons()
                hauptklasse.btn_bohrung.Enabled = False
                hide_konturmodusbuttons()
                show_punktmodusbuttons()
                hide_kontureigenschaften()
                deactivate_bearbeitenmenü()
                hide_offsettypbuttons()

            Case hauptklasse.am_text '(Textmodus)
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                hauptklasse.punktsetzmodus = hauptklasse.psm_punkt
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                hauptklasse.fräsobjekte.deselect_all()

                show_aktionsbuttons()
                hauptklasse.btn_text.Enabled = False
                hide_konturmodusbuttons()
                show_punktmodusbuttons()
                hide_kontureigenschaften()
                deactivate_bearbeitenmenü()
                hide_offsettypbuttons()

                ' Text mode is the only branch that reopens Dialog_Text after the common reset hid
                ' it.
                Dialog_Text.Show()

            Case hauptklasse.am_nullpunkt '(Nullpunktmodus)
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                hauptklasse.punktsetzmodus = hauptklasse.psm_punkt
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                hauptklasse.fräsobjekte.deselect_all()

                show_aktionsbuttons()
                hauptklasse.btn_nullpunkt.Enabled = False
                hide_konturmodusbuttons()
                show_punktmodusbuttons()
                hide_kontureigenschaften()
                deactivate_bearbeitenmenü()
                hide_offsettypbuttons()

            Case hauptklasse.am_vorschau '(Vorschaumodus)
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                hauptklasse.fräsobjekte.deselect_all()

                show_aktionsbuttons()
                hauptklasse.btn_vorschau.Enabled = False
                hide_konturmodusbuttons()
                hide_punktmodusbuttons()
                hide_kontureigenschaften()
                deactivate_bearbeitenmenü()
                hide_offsettypbuttons()

            ' The anbinden, start point, approach step 1, corner clearing and island branches work
            ' on the current selection. They therefore skip deselect_all and call show_konturinfos
            ' to fill the property fields from the selected contours.
            Case hauptklasse.am_anbinden '(Anbindungsmodus) 
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                show_aktionsbuttons()
                hide_konturmodusbuttons()
                hide_punktmodusbuttons()
                ' show_konturinfos hides the contour action buttons, then shows the ones that fit
                ' the selection, and enables the edit menu when anything is selected. The mode's
                ' own button is disabled after this call, since show_aktionsbuttons had just
                ' enabled it.
                show_konturinfos()
                hauptklasse.btn_anbinden.Enabled = False
                hide_offsettypbuttons()

            Case hauptklasse.am_anfahrpunkt1 '(Anfahrpunkt bestimmen, Schritt 1)
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                show_aktionsbuttons()
                hide_konturmodusbuttons()
                hide_punktmodusbuttons()
                show_konturinfos()
                hauptklasse.btn_anfahrpunkt.Enabled = False
                hide_offsettypbuttons()

                ' The text is set after the common reset hid the label, and Visible must be set
                ' again because that reset runs for every mode.
                hauptklasse.Hinweislabel.Text = "Schritt 1: Startpunkt auf Kontur wählen"
                hauptklasse.Hinweislabel.Visible = True

            Case hauptklasse.am_anfahrpunkt2 '(Anfahrpunkt bestimmen)
                ' Step 2 only swaps the hint text. Unlike every other branch, it leaves the
                ' contour and point modes, tempkonturzeiger, the selection and all buttons as step
                ' 1 left them; only the common resets before the Select still apply.
                hauptklasse.Hinweislabel.Text = "Schritt 2: Anfahrpunkt neben Kontur wählen"
                hauptklasse.Hinweislabel.Visible = True

            Case hauptklasse.am_startpunkt '(Startpunktmodus)
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                show_aktionsbuttons()
                hide_konturmodusbuttons()
                hide_punktmodusbuttons()
                show_konturinfos()
                hauptklasse.btn_Startpunkt.Enabled = False
                hide_offsettypbuttons()

            Case hauptklasse.am_eckenfreifräsen '(Eckenfreifräsmodus)
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                show_aktionsbuttons()
                hide_konturmodusbuttons()
                hide_punktmodusbuttons()
                show_konturinfos()
                hauptklasse.btn_eckenfreifräsen.Enabled = False
                hide_offsettypbuttons()

            Case hauptklasse.am_räuminsel '(Räuminselmodus)
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                show_aktionsbuttons()
                hide_konturmodusbuttons()
                hide_punktmodusbuttons()
                show_konturinfos()
                hauptklasse.btn_räuminsel.Enabled = False
                hide_offsettypbuttons()

                'Selektierte Kontur als Basiskontur für das Räumen merken.
                For count = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
                    ' The loop keeps the last selected index: with contours 2 and 5 selected,
                    ' räumbasisobjekt becomes 5. With nothing selected, it keeps its previous
                    ' value.
                    If hauptklasse.fräsobjekte.konturen(count).selected Then hauptklasse.räumbasisobjekt = count
                Next

            Case hauptklasse.am_reihenfolgeändern '(Reihenfolge ändern)
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                ' Both order modes clear the selection and show only the main toolbar. No mode
                ' button is greyed out here, because none is disabled after show_aktionsbuttons.
                hauptklasse.fräsobjekte.deselect_all()

                show_aktionsbuttons()
                hide_konturmodusbuttons()
                hide_punktmodusbuttons()
                hide_kontureigenschaften()
                deactivate_bearbeitenmenü()
                hide_offsettypbuttons()

            Case hauptklasse.am_reihenfolgezeigen '(Reihenfolge anzeigen)
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                hauptklasse.tempkonturzeiger = 0
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                hauptklasse.fräsobjekte.deselect_all()

                show_aktionsbuttons()
                hide_konturmodusbuttons()
                hide_punktmodusbuttons()
                hide_kontureigenschaften()
                deactivate_bearbeitenmenü()
                hide_offsettypbuttons()

            Case hauptklasse.am_objektbearbeiten '(Objekt modifizieren)
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                ' Object modify, move and tiling leave tempkonturzeiger and the selection
                ' untouched, and grey out no mode button after show_aktionsbuttons.
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                show_aktionsbuttons()
                hide_konturmodusbuttons()
                hide_punktmodusbuttons()
                hide_kontureigenschaften()
                deactivate_bearbeitenmenü()
                hide_offsettypbuttons()

                ' The fields are filled from standardskalierung and standarddrehung before the
                ' dialog is shown and before objekt_transformation is called. Both therefore see
                ' the standard values rather than text left from an earlier use.
                dialog_objektmodifizieren.edt_skalieren.Text = hauptklasse.single_2_string(hauptklasse.standardskalierung)
                dialog_objektmodifizieren.edt_winkel.Text = hauptklasse.single_2_string(hauptklasse.standarddrehung)

                ' aktiv is set before Show. The common reset hid the dialog, so entering this
                ' branch always reopens it.
                dialog_objektmodifizieren.aktiv = True
                dialog_objektmodifizieren.Show()

                Call dialog_objektmodifizieren.objekt_transformation()

            Case hauptklasse.am_verschieben '(Verschieben-Dialog)
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                show_aktionsbuttons()
                hide_konturmodusbuttons()
                hide_punktmodusbuttons()
                hide_kontureigenschaften()
                deactivate_bearbeitenmenü()
                hide_offsettypbuttons()

                ' The dialog is shown first. Then zielpunkt is taken from bestimmebasispunkt, and
                ' verschieben runs.
                dialog_verschieben.Show()

                ' The preview starts at zero offset, so OK without a move keeps the contours.
                hauptklasse.zielpunkt = dialog_verschieben.bestimmebasispunkt()
                Call dialog_verschieben.verschieben()

            Case hauptklasse.am_kacheln '(Objekt Kacheln)
                hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none
                hauptklasse.punktsetzmodus = hauptklasse.psm_none
                hauptklasse.halbautomatikverzweigungenzeiger = 0

                show_aktionsbuttons()
                hide_konturmodusbuttons()
                hide_punktmodusbuttons()
                hide_kontureigenschaften()
                deactivate_bearbeitenmenü()
                hide_offsettypbuttons()

                ' Tiling only reopens its dialog; unlike object modify and move, nothing is
                ' computed or prefilled here.
                dialog_kacheln.Show()

        End Select

        ' Repaints the main form so the drawing reflects the new mode and any deselection done
        ' above.
        hauptklasse.Refresh()

    End Sub

    Public Sub show_aktionsbuttons()

        hauptklasse.btn_selektieren.Visible = True
        hauptklasse.btn_zauberstab.Visible = True

        ' The magic-wand button is offered only while the contour list is empty: konturenzeiger 0
        ' shows it, and any contour hides it, overriding the line above.
        If hauptklasse.fräsobjekte.konturenzeiger = 0 Then
            hauptklasse.btn_zauberstab.Visible = True
        Else
            hauptklasse.btn_zauberstab.Visible = False
        End If


        hauptklasse.btn_teil.Visible = True
        hauptklasse.btn_loch.Visible = True
        hauptklasse.btn_gravur.Visible = True
        hauptklasse.btn_bohrung.Visible = True
        hauptklasse.btn_text.Visible = True


        hauptklasse.btn_nullpunkt.Visible = True
        hauptklasse.btn_vorschau.Visible = True


        ' All mode buttons and the contour action buttons are re-enabled here, and callers then
        ' disable the active mode's button. For btn_anbinden through btn_räuminsel only Enabled is
        ' set; their visibility is left to show_konturinfos and hide_kontureigenschaften.
        hauptklasse.btn_selektieren.Enabled = True
        hauptklasse.btn_teil.Enabled = True
        hauptklasse.btn_loch.Enabled = True
        hauptklasse.btn_gravur.Enabled = True
        hauptklasse.btn_bohrung.Enabled = True
        hauptklasse.btn_text.Enabled = True

        hauptklasse.btn_nullpunkt.Enabled = True
        hauptklasse.btn_vorschau.Enabled = True

        hauptklasse.btn_anbinden.Enabled = True
        hauptklasse.btn_Startpunkt.Enabled = True
        hauptklasse.btn_anfahrpunkt.Enabled = True
        hauptklasse.btn_eckenfreifräsen.Enabled = True
        hauptklasse.btn_räuminsel.Enabled = True

    End Sub

    ''' <summary>
    ''' Hides the mode buttons only; btn_zauberstab and the contour action buttons keep their
    ''' visibility.
    ''' </summary>
    Public Sub hide_aktionsbuttons()

        hauptklasse.btn_selektieren.Visible = False
        hauptklasse.btn_teil.Visible = False
        hauptklasse.btn_loch.Visible = False
        hauptklasse.btn_gravur.Visible = False
        hauptklasse.btn_bohrung.Visible = False
        hauptklasse.btn_text.Visible = False


        hauptklasse.btn_nullpunkt.Visible = False
        hauptklasse.btn_vorschau.Visible = False


    End Sub

    Public Sub show_offsettypbuttons()

        ' ypos is only assigned in engraving mode. In any other mode it stays 0, and the three
        ' offset buttons move to y 0 while keeping their X.
        Dim ypos As Integer
        Select Case hauptklasse.arbeitsmodus
            Case hauptklasse.am_gravur
                ypos = hauptklasse.btn_gravur.Location.Y
        End Select

        hauptklasse.btn_links.Location = New Point(hauptklasse.btn_links.Location.X, ypos)
        hauptklasse.btn_ohne.Location = New Point(hauptklasse.btn_ohne.Location.X, ypos)
        hauptklasse.btn_rechts.Location = New Point(hauptklasse.btn_rechts.Location.X, ypos)

        hauptklasse.btn_links.Visible = True
        hauptklasse.btn_ohne.Visible = True
        hauptklasse.btn_rechts.Visible = True

        hauptklasse.btn_links.Enabled = True
        hauptklasse.btn_ohne.Enabled = True
        hauptklasse.btn_rechts.Enabled = True

        ' The button for the current offsetrichtung is greyed out to mark it. A value matching no
        ' otyp constant leaves all three enabled.
        Select Case hauptklasse.offsetrichtung
            Case hauptklasse.otyp_links
                hauptklasse.btn_links.Enabled = False
            Case hauptklasse.otyp_ohne
                hauptklasse.btn_ohne.Enabled = False
            Case hauptklasse.otyp_rechts
                hauptklasse.btn_rechts.Enabled = False
        End Select


    End Sub

    Public Sub hide_offsettypbuttons()

        hauptklasse.btn_links.Visible = False
        hauptklasse.btn_ohne.Visible = False
        hauptklasse.btn_rechts.Visible = False


    End Sub

    Public Sub show_konturmodusbuttons()

        Dim xpos As Integer
        Dim ypos As Integer
        ' For part and hole, the buttons sit on the mode button's own row. For engraving, the row
        ' is shifted 40 right and 64 down, leaving the mode button's row to the offset buttons. In
        ' any other mode, xpos and ypos stay 0.
        Select Case hauptklasse.arbeitsmodus
            Case hauptklasse.am_teil
                xpos = hauptklasse.btn_teil.Location.X
                ypos = hauptklasse.btn_teil.Location.Y
            Case hauptklasse.am_loch
                xpos = hauptklasse.btn_loch.Location.X
                ypos = hauptklasse.btn_loch.Location.Y
            Case hauptklasse.am_gravur
                xpos = hauptklasse.btn_gravur.Location.X + 40
                ypos = hauptklasse.btn_gravur.Location.Y + 64
        End Select
        hauptklasse.btn_automatisch.Location = New Point(xpos + 80, ypos)
        hauptklasse.btn_halbautomatisch.Location = New Point(xpos + 160, ypos)
        hauptklasse.btn_punktweise.Location = New Point(xpos + 240, ypos)


        hauptklasse.btn_automatisch.Visible = True
        hauptklasse.btn_halbautomatisch.Visible = True
        hauptklasse.btn_punktweise.Visible = True


        hauptklasse.btn_automatisch.Enabled = True
        hauptklasse.btn_halbautomatisch.Enabled = True
        hauptklasse.btn_punktweise.Enabled = True

        ' The same greying pattern as the offset buttons. kem_none matches no case, so all three
        ' stay enabled.
        Select Case hauptklasse.konturerzeugungsmodus

            Case hauptklasse.kem_auto ' Automatik
                hauptklasse.btn_automatisch.Enabled = False
            Case hauptklasse.kem_halbauto ' Haslbautomatik
                hauptklasse.btn_halbautomatisch.Enabled = False
            Case hauptklasse.kem_punktweise ' Punktweise
                hauptklasse.btn_punktweise.Enabled = False

        End Select

    End Sub

    Public Sub hide_konturmodusbuttons()

        hauptklasse.btn_automatisch.Visible = False
        hauptklasse.btn_halbautomatisch.Visible = False
        hauptklasse.btn_punktweise.Visible = False

    End Sub

    Public Sub show_punktmodusbuttons()

        Dim xpos As Integer
        Dim ypos As Integer



        ' Snap buttons appear only when contours are placed point by point or not built at all. In
        ' automatic or semi-automatic contour mode, the method does nothing, so the snap buttons
        ' keep whatever visibility they had.
        If hauptklasse.konturerzeugungsmodus = hauptklasse.kem_punktweise Or hauptklasse.konturerzeugungsmodus = hauptklasse.kem_none Then

            Select Case hauptklasse.arbeitsmodus
                Case hauptklasse.am_teil

                    ' In part and hole mode, the snap row sits one row (64) below the contour-mode
                    ' row and 40 further right. For example, btn_teil at (10, 100) gives
                    ' btn_auf_punkt at (130, 164).
                    xpos = hauptklasse.btn_teil.Location.X + 40
                    ypos = hauptklasse.btn_teil.Location.Y + 64

                Case hauptklasse.am_loch

                    xpos = hauptklasse.btn_loch.Location.X + 40
                    ypos = hauptklasse.btn_loch.Location.Y + 64

                Case hauptklasse.am_gravur

                    ' Engraving pushes the snap row two rows (128) down, below both the offset row
                    ' and the contour-mode row.
                    xpos = hauptklasse.btn_gravur.Location.X + 80
                    ypos = hauptklasse.btn_gravur.Location.Y + 128

                Case hauptklasse.am_bohrung

                    ' In point-only modes, the snap row sits on the mode button's own row,
                    ' starting 80 to its right.
                    xpos = hauptklasse.btn_bohrung.Location.X
                    ypos = hauptklasse.btn_bohrung.Location.Y

                Case hauptklasse.am_text

                    xpos = hauptklasse.btn_text.Location.X
                    ypos = hauptklasse.btn_text.Location.Y

                Case hauptklasse.am_nullpunkt

                    xpos = hauptklasse.btn_nullpunkt.Location.X
                    ypos = hauptklasse.btn_nullpunkt.Location.Y

            End Select

            hauptklasse.btn_auf_punkt.Location = New Point(xpos + 80, ypos)
            hauptklasse.btn_auf_raster.Location = New Point(xpos + 160, ypos)
            hauptklasse.btn_frei.Location = New Point(xpos + 240, ypos)

            hauptklasse.btn_auf_punkt.Visible = True
            hauptklasse.btn_auf_raster.Visible = True
            hauptklasse.btn_frei.Visible = True

            hauptklasse.btn_auf_punkt.Enabled = True
            hauptklasse.btn_auf_raster.Enabled = True
            hauptklasse.btn_frei.Enabled = True

            ' The current punktsetzmodus is greyed out. psm_none matches no case, so all three
            ' stay enabled.
            Select Case hauptklasse.punktsetzmodus

                Case hauptklasse.psm_punkt ' Automatisch auf vorhandene Punkte  
                    hauptklasse.btn_auf_punkt.Enabled = False
                Case hauptklasse.psm_raster ' Automatisch auf das Raster fangen  
                    hauptklasse.btn_auf_raster.Enabled = False
                Case hauptklasse.psm_frei ' Punktwese, ohne Exatkheit vorzugeben 
                    hauptklasse.btn_frei.Enabled = False

            End Select

        End If

    End Sub

    Public Sub hide_punktmodusbuttons()

        hauptklasse.btn_auf_punkt.Visible = False
        hauptklasse.btn_auf_raster.Visible = False
        hauptklasse.btn_frei.Visible = False

    End Sub

    ''' <summary>
    ''' Shows and enables the five property fields only; the contour action buttons are shown
    ''' separately by show_konturinfos according to the selection.
    ''' </summary>
    Public Sub show_kontureigenschaften()

        hauptklasse.edt_konturname.Visible = True
        hauptklasse.edt_tiefe.Visible = True
        hauptklasse.edt_starttiefe.Visible = True
        hauptklasse.edt_reihenfolge.Visible = True
        hauptklasse.edt_unterbrechungslänge.Visible = True

        hauptklasse.edt_konturname.Enabled = True
        hauptklasse.edt_tiefe.Enabled = True
        hauptklasse.edt_starttiefe.Enabled = True
        hauptklasse.edt_reihenfolge.Enabled = True
        hauptklasse.edt_unterbrechungslänge.Enabled = True

    End Sub

    ''' <summary>
    ''' Also hides the six contour action buttons. show_konturinfos relies on this to start from a
    ''' hidden state before showing the ones that fit the selection.
    ''' </summary>
    Public Sub hide_kontureigenschaften()

        hauptklasse.edt_konturname.Visible = False
        hauptklasse.edt_tiefe.Visible = False
        hauptklasse.edt_starttiefe.Visible = False
        hauptklasse.edt_reihenfolge.Visible = False
        hauptklasse.edt_unterbrechungslänge.Visible = False
        hauptklasse.btn_anbinden.Visible = False
        hauptklasse.btn_Startpunkt.Visible = False
        hauptklasse.btn_anfahrpunkt.Visible = False
        hauptklasse.btn_eckenfreifräsen.Visible = False
        hauptklasse.btn_räumen.Visible = False
        hauptklasse.btn_räuminsel.Visible = False


    End Sub

    ''' <summary>
    ''' In this module it is called from show_konturinfos only, and only when at least one contour
    ''' is selected.
    ''' </summary>
    Public Sub activate_bearbeitenmenü()
        hauptklasse.mnu_löschen.Enabled = True
        hauptklasse.mnu_ssd.Enabled = True
        hauptklasse.mnu_verschieben.Enabled = True
        hauptklasse.mnu_kacheln.Enabled = True
    End Sub

    ''' <summary>
    ''' Every arbeitsmodusstarten branch that calls this leaves the four edit menu items disabled
    ''' until a selection is shown again.
    ''' </summary>
    Public Sub deactivate_bearbeitenmenü()
        hauptklasse.mnu_löschen.Enabled = False
        hauptklasse.mnu_ssd.Enabled = False
        hauptklasse.mnu_verschieben.Enabled = False
        hauptklasse.mnu_kacheln.Enabled = False
    End Sub

    Public Sub show_konturinfos()

        Dim a As Integer
        Dim typ_temp As String
        Dim zähler As Integer
        Dim name_temp As String
        Dim info_geselektiert As Boolean = False
        ' "leer" marks that no selected contour has been seen yet. Each property string moves from
        ' "leer" to the first contour's value, keeps it while later contours agree, and becomes ""
        ' once one differs. After that it stays "" unless a later value is itself empty.
        name_temp = "leer"
        Dim tiefe_temp As String = "leer"
        Dim starttiefe_temp As String = "leer"
        Dim reihenfolge_temp As String = "leer"
        Dim unterbrechungslänge_temp As String = "leer"
        Dim werkzeug_temp As String = "leer"
        zähler = 0
        typ_temp = ""

        ' Starting hidden means an empty selection leaves the fields and contour action buttons
        ' hidden and the edit menu unchanged.
        hide_kontureigenschaften()

        For a = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
            If hauptklasse.fräsobjekte.konturen(a).selected Then
                info_geselektiert = True
                zähler = zähler + 1

                If name_temp = "leer" Or name_temp = hauptklasse.fräsobjekte.konturen(a).name Then
                    name_temp = hauptklasse.fräsobjekte.konturen(a).name
                Else
                    name_temp = ""
                End If


                ' Depths 2 and 2 leave the shared single_2_string text in the field. Depths 2, 2
                ' and 3 end at "", so the field shows blank for mixed values.
                If tiefe_temp = "leer" Or tiefe_temp = hauptklasse.single_2_string(hauptklasse.fräsobjekte.konturen(a).tiefe) Then
                    tiefe_temp = hauptklasse.single_2_string(hauptklasse.fräsobjekte.konturen(a).tiefe)
                Else
                    tiefe_temp = ""
                End If


                If starttiefe_temp = "leer" Or starttiefe_temp = hauptklasse.single_2_string(hauptklasse.fräsobjekte.konturen(a).starttiefe) Then
                    starttiefe_temp = hauptklasse.single_2_string(hauptklasse.fräsobjekte.konturen(a).starttiefe)
                Else
                    starttiefe_temp = ""
                End If


                If reihenfolge_temp = "leer" Or reihenfolge_temp = hauptklasse.single_2_string(hauptklasse.fräsobjekte.konturen(a).reihenfolge) Then
                    reihenfolge_temp = hauptklasse.single_2_string(hauptklasse.fräsobjekte.konturen(a).reihenfolge)
                Else
                    reihenfolge_temp = ""
                End If

                If unterbrechungslänge_temp = "leer" Or unterbrechungslänge_temp = hauptklasse.single_2_string(hauptklasse.fräsobjekte.konturen(a).unterbrechungslänge) Then
                    unterbrechungslänge_temp = hauptklasse.single_2_string(hauptklasse.fräsobjekte.konturen(a).unterbrechungslänge)
                Else
                    unterbrechungslänge_temp = ""
                End If

                If werkzeug_temp = "leer" Or werkzeug_temp = hauptklasse.fräsobjekte.konturen(a).werkzeug Then
                    werkzeug_temp = hauptklasse.fräsobjekte.konturen(a).werkzeug
                Else
                    werkzeug_temp = ""
                End If

                ' typ_temp keeps the type of the last selected contour; it is only used when
                ' exactly one contour is selected.
                typ_temp = hauptklasse.fräsobjekte.konturen(a).typ

            End If

        Next

        If info_geselektiert = True Then

            hauptklasse.edt_konturname.Text = name_temp
            hauptklasse.edt_tiefe.Text = tiefe_temp
            hauptklasse.edt_starttiefe.Text = starttiefe_temp
            hauptklasse.edt_reihenfolge.Text = reihenfolge_temp
            hauptklasse.edt_unterbrechungslänge.Text = unterbrechungslänge_temp

            ' selectwerkzeug receives the common tool, or "" when the selected contours use
            ' different tools.
            selectwerkzeug(werkzeug_temp) 'Toolpicturebox anpassen

            show_kontureigenschaften()

            ' With a single selection, the buttons depend on its type. A part gets anbinden, start
            ' point, approach point and corner clearing. A hole also gets räumen and räuminsel. An
            ' engraving gets only anbinden, and any other type gets none.
            If zähler = 1 Then
                hauptklasse.btn_anbinden.Visible = False
                hauptklasse.btn_Startpunkt.Visible = False
                hauptklasse.btn_anfahrpunkt.Visible = False
                hauptklasse.btn_eckenfreifräsen.Visible = False
                hauptklasse.btn_räumen.Visible = False
                hauptklasse.btn_räuminsel.Visible = False

                If typ_temp = hauptklasse.kt_teil Then
                    hauptklasse.btn_anbinden.Visible = True
                    hauptklasse.btn_Startpunkt.Visible = True
                    hauptklasse.btn_anfahrpunkt.Visible = True
                    hauptklasse.btn_eckenfreifräsen.Visible = True
                End If

                If typ_temp = hauptklasse.kt_loch Then
                    hauptklasse.btn_anbinden.Visible = True
                    hauptklasse.btn_Startpunkt.Visible = True
                    hauptklasse.btn_anfahrpunkt.Visible = True
                    hauptklasse.btn_eckenfreifräsen.Visible = True
                    hauptklasse.btn_räumen.Visible = True
                    hauptklasse.btn_räuminsel.Visible = True
                ElseIf typ_temp = hauptklasse.kt_gravur Then
                    hauptklasse.btn_anbinden.Visible = True
                End If
            Else
                ' With several contours selected, these four are hidden explicitly, and start
                ' point and approach point stay hidden from hide_kontureigenschaften above. No
                ' contour action is offered for a multiple selection.
                hauptklasse.btn_anbinden.Visible = False
                hauptklasse.btn_eckenfreifräsen.Visible = False
                hauptklasse.btn_räumen.Visible = False
                hauptklasse.btn_räuminsel.Visible = False
            End If

            ' The edit menu is enabled for any non-empty selection, whether one contour or
            ' several.
            activate_bearbeitenmenü()

        End If

    End Sub


End Module
