''' <summary>
''' Supplies the program's user-visible text in German or English. It holds a table of messages
''' indexed by language and message number, and a table of contour type labels. It also provides
''' lookup functions that choose the language column from the shared language field, a message-box
''' helper, and a routine that writes English captions into the main window and the dialogs.
''' language_init must run before any lookup: it fills both tables and then calls sprache, so
''' language should already hold its final value at that point. Every lookup falls back to the
''' German column for any language value other than englisch.
''' </summary>
Module modul_sprache

    ' Sprachpatch, welcher die Spracheinstellungen enthält

    Public language As Byte = deutsch


    ' Sprachwahl ( linke Tabelle)
    Public deutsch As Byte = 0
    ''' <summary>
    ''' These two values are the first index of ls and konturtypbezeichnungen, and they are the only
    ''' values compared against language. 0 selects the German column and 1 selects the English one.
    ''' language starts at 0, so German is the default.
    ''' </summary>
    Public englisch As Byte = 1

    ''' <summary>
    ''' Message table. The first index is the language (0 or 1) and the second is the message number
    ''' from 0 to 100, giving 101 slots per language. Slots are filled only by language_init, so
    ''' before it runs every slot is Nothing, and a slot never assigned stays Nothing.
    ''' languagestring and hinweis pass such values on unchanged. A number below 0 or above 100
    ''' raises IndexOutOfRangeException.
    ''' </summary>
    Public ls(1, 100) As String

    ''' <summary>
    ''' Contour type labels, indexed by language and by a type code from 0 to 4. The codes come from
    ''' the kt_ members of hauptklasse, so each must lie in that range, or language_init throws
    ''' IndexOutOfRangeException when it writes the label.
    ''' </summary>
    Public konturtypbezeichnungen(1, 4) As String


    ''' <summary>
    ''' Fills both tables for both languages, then applies the captions through sprache. Call it
    ''' once at startup before any lookup. Because sprache runs at the end, language must be set
    ''' before this call, or the controls keep their existing captions.
    ''' </summary>
    Sub language_init()

        ' Each message number gets a German entry followed by its English counterpart, so one
        ' index means the same message in both columns. To add a message, fill both columns under
        ' one free number within 0 to 100.
        ls(deutsch, 0) = "Die Datei wurde mit einer früheren Version von Calleza erstellt. Sie kann mit dieser Version leider nicht mehr geöffnet werden."
        ls(englisch, 0) = "This file has been created with an older version of Calleza. Unfortunately this version can't open the file."
        ls(deutsch, 1) = "Die Datei wurde mit einer neueren Version von Calleza erstellt. Diese Version kann die Datei leider nicht öffnen."
        ls(englisch, 1) = "This file has been created with a newer version of Calleza. Unfortunately this version can't open the file."
        ls(deutsch, 2) = "Speichern (in Sharewareversion deaktiviert)"
        ls(englisch, 2) = "Save (only available for licensed version)"
        ls(deutsch, 3) = "Zum Abschluss ENTER Taste drücken!"
        ls(englisch, 3) = "Please press ENTER when finished!"
        ls(deutsch, 4) = "Unbekanntes Dateiformat"
        ls(englisch, 4) = "Unknown file type"
        ls(deutsch, 5) = "Fertigstellung offener Gravuren mit der ENTER Taste..."
        ls(englisch, 5) = "Finish open engravings with the ENTER key..."
        ls(deutsch, 6) = "Skalierungsfaktor?"
        ls(englisch, 6) = "Scaling factor?"
        ' A doubled quote mark inside a VB string literal produces a single quote character, so
        ' the user sees the word Auto in quotes.
        ls(deutsch, 7) = "Wie tief sollen die Objekte, deren Tiefe auf ""Auto"" gesetzt ist gefräst werden?"
        ls(englisch, 7) = "How deep do you like to mill the objects with depth set to ""Auto""?"
        ls(deutsch, 8) = "Bezeichnung:"
        ls(englisch, 8) = "Name:"
        ls(deutsch, 9) = "Tiefe:"
        ls(englisch, 9) = "Cut depth:"
        ls(deutsch, 10) = "Starttiefe:"
        ls(englisch, 10) = "Start depth:"
        ls(deutsch, 11) = "Reihenfolge:"
        ls(englisch, 11) = "Machining order:"
        ls(deutsch, 12) = "Anbindungslänge:"
        ls(englisch, 12) = "Connection tab length:"
        ls(deutsch, 14) = "Schriftdatei fehlt!"
        ls(englisch, 14) = "Font File missing!"
        ' vbNewLine splits the message box text into two lines. The statement ends after the
        ' second literal.
        ls(deutsch, 15) = "Das Werkzeug kann derzeit nicht gelöscht werden." & vbNewLine & "Es wird von mindestens einem Objekt genutzt..."
        ls(englisch, 15) = "This tool can't be deleted" & vbNewLine & "It is used by at least one object..."
        ls(deutsch, 16) = "Das Werkzeug kann derzeit nicht gelöscht werden." & vbNewLine & "Es muss immer mindestens 1 Werkzeug in der Liste sein..."
        ls(englisch, 16) = "This tool can't be deleted" & vbNewLine & "There has to be at least one tool in the list."
        ls(deutsch, 17) = "Es können nur Aussenkonturen als Inseln genutzt werden."
        ls(englisch, 17) = "Only parts can be selected as isles"
        ' An ampersand at the end of a line lets the statement continue without an underscore, so
        ' this one entry spans five source lines. The doubled vbNewLine puts a blank line between
        ' the paragraphs of the message.
        ls(deutsch, 18) = "Diese .dxf Datei enthält Splines, die Calleza leider nicht verarbeiten kann." & vbNewLine &
            "Falls die Zeichnung unvollständig angezeigt wird hast du folgende Möglichkeiten:" & vbNewLine & vbNewLine &
            "- Speichern im ""alten"" .dxf R12 Format (bei einigen CAD Programmen möglich)." & vbNewLine & vbNewLine &
            "- Verwendung eines Konvertierungsprogramms wie z.B ""DXF zu SimpleDXF"" von CAD-KAS: www.cadkas.com" & vbNewLine & vbNewLine &
            "- Speichern als .stl Modell (falls dein Teil als 3D Datensatz vorliegt)."
        ls(englisch, 18) = "This .dxf file contains splines - unfortunately Calleza is not able to work with splines." & vbNewLine &
            "If the drawing is not displayed correctly you can try the following solutions:" & vbNewLine & vbNewLine &
            "- Save your drawing as ""old"" .dxf R12 file (some CAD program support this)." & vbNewLine & vbNewLine &
            "- Use a converter e.g. ""DXF zu SimpleDXF"" from CAD-KAS: www.cadkas.com" & vbNewLine & vbNewLine &
            "- Save as .stl file (if your part is a 3D model)."


        ' Messages 19 and 20 carry identical text in each language, so a caller using either
        ' number shows the same notice.
        ls(deutsch, 19) = "Dein Registrierungsschlüssel ist leider nicht korrekt. Achte bitte auf Groß- und Kleinschreibung."
        ls(englisch, 19) = "Your registration key is not valid. Please mind that it is case-sensitive."
        ls(deutsch, 20) = "Dein Registrierungsschlüssel ist leider nicht korrekt. Achte bitte auf Groß- und Kleinschreibung."
        ls(englisch, 20) = "Your registration key is not valid. Please mind that it is case-sensitive."
        ls(deutsch, 21) = "Dein Registrierungsschlüssel existiert zwar, ist jedoch für dieses Programm nicht gültig."
        ls(englisch, 21) = "Your registration key exists but is not valid for this software."
        ls(deutsch, 22) = "Dein Registrierungsschlüssel ist nur für eine ältere Version dieses Programms gültig."
        ls(englisch, 22) = "Your license key is only valid for an older version of this software."
        ' Both language versions end with a colon and a space, so a value appended by the caller
        ' follows directly on the third line. For example, appending "ABC" makes the text end in
        ' ": ABC".
        ls(deutsch, 23) = "Es konnte keine Verbindung zum Registrierungsserver hergestellt werden... " & vbNewLine &
            "Eine manuelle Registrierung ist unter www.vendor-de.example/registrieren.php möglich:" & vbNewLine &
            "Du benötigst dazu folgende Produkt-Id: "
        ls(englisch, 23) = "Calleza was unable to connect to the registration server... " & vbNewLine &
            "To manually register this software please visit www.vendor.example/register.php" & vbNewLine &
            "For this you'll need the following product-id: "
        ls(deutsch, 24) = "Registrierung erfolgreich. Bitte starte das Programm neu um alle Funktionen nutzen zu können."
        ls(englisch, 24) = "Registration successful. Please restart Calleza to activate all features."

        ls(deutsch, 25) = "Es gibt bereits ein Werkzeug mit diesem Namen."
        ls(englisch, 25) = "There is already a tool using this name."

        ' The 100000 figure is only part of the wording. Nothing in this module counts points.
        ls(deutsch, 26) = "Die gewählte Kontur besitzt mehr als 100000 Punkte - das ist leider zu viel..."
        ls(englisch, 26) = "The selected contour consists of more than 100000 points - this unfortunately is too much..."

        ls(deutsch, 27) = "Die gewählte Kontur scheint offen zu sein und kann nicht automatisch erzeugt werden. Versuche es mit dem halbautomatischen Modus..."
        ls(englisch, 27) = "The selected contour seems to be open and cannot be created automatically. Try using the manual mode instead."

        ls(deutsch, 28) = "Es können nur .e25 Dateien hinzugefügt werden..."
        ls(englisch, 28) = "Only .e25 Files can be added..."

        ls(deutsch, 29) = ""
        ls(englisch, 29) = ""
        ls(deutsch, 30) = ""
        ls(englisch, 30) = ""
        ls(deutsch, 31) = ""
        ls(englisch, 31) = ""
        ls(deutsch, 32) = ""
        ls(englisch, 32) = ""
        ls(deutsch, 33) = ""
        ls(englisch, 33) = ""
        ls(deutsch, 34) = ""
        ls(englisch, 34) = ""
        ls(deutsch, 35) = ""
        ls(englisch, 35) = ""
        ls(deutsch, 36) = ""
        ls(englisch, 36) = ""
        ls(deutsch, 37) = ""
        ls(englisch, 37) = ""
        ls(deutsch, 38) = ""
        ls(englisch, 38) = ""
        ls(deutsch, 39) = ""
        ls(englisch, 39) = ""
        ls(deutsch, 40) = ""
        ls(englisch, 40) = ""
        ls(deutsch, 41) = ""
        ls(englisch, 41) = ""
        ls(deutsch, 42) = ""
        ls(englisch, 42) = ""
        ls(deutsch, 43) = ""
        ls(englisch, 43) = ""
        ls(deutsch, 44) = ""
        ls(englisch, 44) = ""
        ls(deutsch, 45) = ""
        ls(englisch, 45) = ""
        ls(deutsch, 46) = ""
        ls(englisch, 46) = ""
        ls(deutsch, 47) = ""
        ls(englisch, 47) = ""
        ls(deutsch, 48) = ""
        ls(englisch, 48) = ""
        ls(deutsch, 49) = ""
        ls(englisch, 49) = ""
        ls(deutsch, 50) = ""
        ls(englisch, 50) = ""
        ls(deutsch, 51) = ""
        ls(englisch, 51) = ""
        ls(deutsch, 52) = ""
        ls(englisch, 52) = ""
        ls(deutsch, 53) = ""
        ls(englisch, 53) = ""
        ls(deutsch, 54) = ""
        ls(englisch, 54) = ""
        ls(deutsch, 55) = ""
        ls(englisch, 55) = ""
        ls(deutsch, 56) = ""
        ls(englisch, 56) = ""
        ls(deutsch, 57) = ""
        ls(englisch, 57) = ""
        ls(deutsch, 58) = ""
        ls(englisch, 58) = ""
        ls(deutsch, 59) = ""
        ls(englisch, 59) = ""
        ls(deutsch, 60) = ""
        ls(englisch, 60) = ""
        ls(deutsch, 61) = ""
        ls(englisch, 61) = ""
        ls(deutsch, 62) = ""
        ls(englisch, 62) = ""
        ls(deutsch, 63) = ""
        ls(englisch, 63) = ""
        ls(deutsch, 64) = ""
        ls(englisch, 64) = ""
        ls(deutsch, 65) = ""
        ls(englisch, 65) = ""
        ls(deutsch, 66) = ""
        ls(englisch, 66) = ""
        ls(deutsch, 67) = ""
        ls(englisch, 67) = ""
        ls(deutsch, 68) = ""
        ls(englisch, 68) = ""
        ls(deutsch, 69) = ""
        ls(englisch, 69) = ""
        ls(deutsch, 70) = ""
        ls(englisch, 70) = ""
        ls(deutsch, 71) = ""
        ls(englisch, 71) = ""
        ls(deutsch, 72) = ""
        ls(englisch, 72) = ""
        ls(deutsch, 73) = ""
        ls(englisch, 73) = ""
        ls(deutsch, 74) = ""
        ls(englisch, 74) = ""
        ls(deutsch, 75) = ""
        ls(englisch, 75) = ""
        ls(deutsch, 76) = ""
        ls(englisch, 76) = ""
        ls(deutsch, 77) = ""
        ls(englisch, 77) = ""
        ls(deutsch, 78) = ""
        ls(englisch, 78) = ""
        ls(deutsch, 79) = ""
        ls(englisch, 79) = ""

        ' Each label ends in a space, so an appended number reads naturally:
        ' konturtypbezeichnung(hauptklasse.kt_teil) & 3 gives "Part 3" in English or "Teil 3" in
        ' German. If two kt_ codes had the same value, the later write would overwrite the earlier
        ' label.
        konturtypbezeichnungen(deutsch, hauptklasse.kt_teil) = "Teil "
        konturtypbezeichnungen(deutsch, hauptklasse.kt_loch) = "Ausfräsung "
        konturtypbezeichnungen(deutsch, hauptklasse.kt_gravur) = "Gravur "
        konturtypbezeichnungen(deutsch, hauptklasse.kt_bohrung) = "Bohrung "
        konturtypbezeichnungen(englisch, hauptklasse.kt_teil) = "Part "
        konturtypbezeichnungen(englisch, hauptklasse.kt_loch) = "Hole "
        konturtypbezeichnungen(englisch, hauptklasse.kt_gravur) = "Engraving "
        konturtypbezeichnungen(englisch, hauptklasse.kt_bohrung) = "Drill "

        ' Captions are applied here, so language must already be chosen for the first screen to
        ' appear in English.
        sprache()

    End Sub


    ''' <summary>
    ''' Returns message stringnummer in the current language. Only the value of englisch (1) selects
    ''' the English column. Any other value, including 0 and anything above 1, falls back to German,
    ''' so an unexpected setting still yields readable text. Example: language = 1 and stringnummer
    ''' = 4 returns "Unknown file type", while language = 7 returns "Unbekanntes Dateiformat".
    ''' </summary>
    Public Function languagestring(ByVal stringnummer As Integer) As String

        Select Case language
            Case englisch
                Return ls(englisch, stringnummer)
            Case Else
                Return ls(deutsch, stringnummer)
        End Select

    End Function

    ''' <summary>
    ''' Uses the same selection rule as languagestring, applied to the contour type labels. typ must
    ''' be 0 to 4 or IndexOutOfRangeException is raised, and a code without an assigned label yields
    ''' Nothing.
    ''' </summary>
    Public Function konturtypbezeichnung(ByVal typ As Integer) As String

        Select Case language
            Case englisch
                Return konturtypbezeichnungen(englisch, typ)
            Case Else
                Return konturtypbezeichnungen(deutsch, typ)
        End Select

    End Function

    ''' <summary>
    ''' Shows the message in a modal MsgBox and blocks the caller until the user closes it. The
    ''' language choice mirrors languagestring, so hinweis(n) shows the same text as
    ''' MsgBox(languagestring(n)).
    ''' </summary>
    Public Sub hinweis(ByVal stringnummer As Integer)

        Select Case language
            Case englisch
                MsgBox(ls(englisch, stringnummer))
            Case Else
                MsgBox(ls(deutsch, stringnummer))
        End Select

    End Sub

    ''' <summary>
    ''' Writes English captions into controls of the main window and the dialogs. It acts only when
    ''' language equals englisch; for any other value it returns without touching a control.
    ''' Switching from English back to German at runtime therefore leaves the English captions in
    ''' place. Repeated calls do no harm, because each line assigns the same text again.
    ''' </summary>
    Public Sub sprache()

        If language = englisch Then
            ' Menu entries of the main window come first, followed by its tab pages, buttons,
            ' labels and check boxes.
            hauptklasse.mnu_datei.Text = "File"
            hauptklasse.mnu_dateiöffnen.Text = "Open"
            hauptklasse.mnu_objektehinzufügen.Text = "Add Objects"
            hauptklasse.mnu_dateispeichern.Text = "Save"
            hauptklasse.mnu_ncprogramm.Text = "Create NC Program"
            hauptklasse.mnu_bearbeiten.Text = "Edit"
            hauptklasse.mnu_löschen.Text = "Delete"
            hauptklasse.mnu_ssd.Text = "Scale / Mirror / Rotate"
            hauptklasse.mnu_verschieben.Text = "Move"
            hauptklasse.mnu_kacheln.Text = "Tiling"
            hauptklasse.mnu_fräsreihenfolgeanzeigen.Text = "Show machining order"
            hauptklasse.mnu_fräsreihenfolge.Text = "Set machining order"
            hauptklasse.mnu_anbinden.Text = "Create holding tabs"
            hauptklasse.mnu_zeichnung.Text = "Drawing"
            hauptklasse.mnu_zeichnungskalieren.Text = "Scale"
            hauptklasse.mnu_zeichnung_spiegeln_h.Text = "Mirror Horizontally"
            hauptklasse.mnu_zeichnung_spiegeln_v.Text = "Mirror Vertically"
            hauptklasse.mnu_ansicht.Text = "View"
            hauptklasse.mnu_zoomin.Text = "Zoom +"
            hauptklasse.mnu_zoomout.Text = "Zoom -"
            hauptklasse.mnu_raster.Text = "Grid"
            hauptklasse.mnu_rohmaterialblock.Text = "Raw Material"
            hauptklasse.mnu_dxfausblenden.Text = "Hide Drawing"
            hauptklasse.mnu_werkzeuge.Text = "Tools"
            hauptklasse.mnu_werkzeuglisteöffnen.Text = "Open Tool List"
            hauptklasse.mnu_werkzeuglistespeichern.Text = "Save Tool List"
            ' The tab pages take their visible caption from Text, just like the menu items above.
            hauptklasse.tab_teil_erstellen.Text = "Create Part"
            hauptklasse.tab_einstellungen.Text = "Settings"
            hauptklasse.btn_selektieren.Text = "Select"
            hauptklasse.btn_teil.Text = "Part"
            hauptklasse.btn_loch.Text = "Hole"
            hauptklasse.btn_gravur.Text = "Engrave"
            hauptklasse.btn_bohrung.Text = "Drill"
            hauptklasse.btn_text.Text = "Text"
            hauptklasse.btn_nullpunkt.Text = "Origin"
            hauptklasse.btn_vorschau.Text = "Preview"
            hauptklasse.btn_auf_punkt.Text = "To Point"
            hauptklasse.btn_auf_raster.Text = "To Grid"
            hauptklasse.btn_frei.Text = "Free"
            hauptklasse.btn_automatisch.Text = "Auto"
            hauptklasse.btn_halbautomatisch.Text = "Manually"
            hauptklasse.btn_punktweise.Text = "Pointwise"
            hauptklasse.btn_links.Text = "Left"
            hauptklasse.btn_ohne.Text = "None"
            hauptklasse.btn_rechts.Text = "Right"
            hauptklasse.btn_Startpunkt.Text = "Start Point"
            hauptklasse.btn_anfahrpunkt.Text = "Drive Point"
            hauptklasse.btn_anbinden.Text = "Connect. Tabs"
            hauptklasse.btn_eckenfreifräsen.Text = "Overcut"
            hauptklasse.btn_räumen.Text = "Pocket"
            hauptklasse.btn_räuminsel.Text = "Island"
            ' czustellung receives its caption through HeaderText rather than Text, unlike the
            ' other controls here.
            hauptklasse.czustellung.HeaderText = "Inc."
            hauptklasse.grp_grundeinstellungen.Text = "Basic Settings"
            hauptklasse.lbl_sicherheitshöhe.Text = "Clearance:"
            hauptklasse.lbl_kreisauflösung.Text = "Circle Resolution:"
            hauptklasse.lbl_maxkreispunkte.Text = "Max. Circle Points:"
            hauptklasse.lbl_minkreispunkte.Text = "Min. Circle Points:"
            hauptklasse.chk_schnellefräserradiuskorrektur.Text = "Fast Tool Offset Compensation"
            hauptklasse.chk_gleichlauf.Text = "Synchronous Milling"
            hauptklasse.chk_gegenlauf.Text = "Upcut Milling"
            hauptklasse.grp_nc.Text = "NC Program Settings"
            hauptklasse.lbl_dateiendung.Text = "File Extension:"
            hauptklasse.chk_programmstart.Text = "Before Program Start:"
            hauptklasse.chk_programmende.Text = "After Program End:"
            hauptklasse.chk_werkzeugwechsel.Text = "Tool change:"
            hauptklasse.lbl_achselinksrechts.Text = "Axis left / right:"
            hauptklasse.lbl_achsehintenvorne.Text = "Axis forward / back:"
            hauptklasse.lbl_achseobenunten.Text = "Axis up / down:"
            hauptklasse.lbl_bewegungsbefehl.Text = "Move command:"
            hauptklasse.lbl_positionierbefehl.Text = "Rapid move command:"
            hauptklasse.lbl_dezimaltrennzeichen.Text = "Decimal Point:"
            ' The same caption is given to the three invert check boxes for the X, Y and Z axes.
            hauptklasse.chk_xumdrehen.Text = "Invert"
            hauptklasse.chk_yumdrehen.Text = "Invert"
            hauptklasse.chk_zumdrehen.Text = "Invert"
            hauptklasse.lbl_voreinstellungen.Text = "Preset"
            hauptklasse.btn_einstellungenspeichern.Text = "Save preset"
            hauptklasse.btn_einstellungenladen.Text = "Load preset"
            hauptklasse.chk_vorschubbefehl.Text = "Feed command:"
            hauptklasse.chk_drehzahlbefehl.Text = "Spindle command:"
            hauptklasse.chk_kommentare.Text = "Create comments"
            hauptklasse.lbl_kommentarstart.Text = "Comment start:"
            hauptklasse.lbl_kommentarende.Text = "Comment end:"
            hauptklasse.lbl_kommentarlänge.Text = "Comment length:"
            hauptklasse.grp_registrierung.Text = "Registration"
            ' The license key box receives a prompt as its Text, so this prompt is the box's
            ' content until the user replaces it.
            hauptklasse.edt_lizenzschlüssel.Text = "Please enter your license key here"
            hauptklasse.btn_registrieren.Text = "Register"
            hauptklasse.lbl_lizenzinfo.Text = "Order at: www.vendor.example"

            ' From here on the dialogs are addressed by their own names rather than through
            ' hauptklasse. Their captions are set whether or not they are currently shown.
            dialog_kacheln.Text = "Tiling"
            dialog_kacheln.lbl_abstandx.Text = "Distance X:"
            dialog_kacheln.lbl_abstandy.Text = "Distance Y:"
            dialog_kacheln.lbl_anzahlx.Text = "Copies X:"
            dialog_kacheln.lbl_anzahly.Text = "Copies Y:"
            dialog_kacheln.btn_abbrechen.Text = "Cancel"
            dialog_objektmodifizieren.Text = "Modify Objects"
            dialog_objektmodifizieren.grp_basispunkt.Text = "Base Point"
            dialog_objektmodifizieren.btn_auf_punkt.Text = "To Point"
            dialog_objektmodifizieren.btn_auf_raster.Text = "To Grid"
            dialog_objektmodifizieren.btn_frei.Text = "Free"
            dialog_objektmodifizieren.chk_horizontal.Text = "Mirror Horizontally"
            dialog_objektmodifizieren.chk_vertikal.Text = "Mirror Vertically"
            dialog_objektmodifizieren.lbl_drehen.Text = "Rotate:"
            dialog_objektmodifizieren.lbl_skalieren.Text = "Scale:"
            dialog_objektmodifizieren.chk_kopieren.Text = "Copy"
            dialog_objektmodifizieren.btn_abbrechen.Text = "Cancel"
            dialog_preview.Text = "Preview"
            dialog_preview.chk_räumkonturenausblenden.Text = "Hide Pockets"
            dialog_raster.Text = "Grid"
            dialog_raster.lbl_rasterx.Text = "Grid-X:"
            dialog_raster.lbl_rastery.Text = "Grid-Y:"

            dialog_rohmaterial.Text = "Raw Material"
            dialog_rohmaterial.lbl_länge.Text = "Length:"
            dialog_rohmaterial.lbl_breite.Text = "Width:"
            ' Only the window title of selektionsdialog is translated.
            selektionsdialog.Text = "Ambiguous Selection"
            Dialog_Text.Text = "Text"
            Dialog_Text.lbl_texthöhe.Text = "Size:"
            Dialog_Text.lbl_tiefe.Text = "Depth:"
            Dialog_Text.lbl_durchmesser.Text = "Diameter:"
            Dialog_Text.lbl_startwinkel.Text = "Start Angle:"
            Dialog_Text.chk_kreisförmig.Text = "Circular Text"
            Dialog_Text.btn_abbrechen.Text = "Cancel"
            dialog_verschieben.Text = "Move"
            dialog_verschieben.grp_basispunkt.Text = "Base Point"
            dialog_verschieben.btn_auf_punkt.Text = "To Point"
            dialog_verschieben.btn_auf_raster.Text = "To Grid"
            dialog_verschieben.btn_frei.Text = "Free"

            dialog_verschieben.grp_zielpunkt.Text = "Target Point"
            dialog_verschieben.btn_auf_punkt2.Text = "To Point"
            dialog_verschieben.btn_auf_raster2.Text = "To Grid"
            dialog_verschieben.btn_frei2.Text = "Free"

            dialog_verschieben.chk_um_xy.Text = "By XY:"
            dialog_verschieben.chk_kopieren.Text = "Copy"
            dialog_verschieben.btn_abbrechen.Text = "Cancel"
            ' Labels for the tool parameters. This dialog's cancel button is named Cancel_Button
            ' rather than btn_abbrechen as in the other dialogs.
            dialog_werkzeugliste.Text = "Tool"
            dialog_werkzeugliste.lbl_werkzeugnummer.Text = "Tool number:"
            dialog_werkzeugliste.lbl_werkzeugname.Text = "Tool name:"
            dialog_werkzeugliste.lbl_durchmesser.Text = "Tool diameter:"
            dialog_werkzeugliste.lbl_zustellung.Text = "Depth per pass:"
            dialog_werkzeugliste.lbl_xyvorschub.Text = "Feed rate:"
            dialog_werkzeugliste.lbl_zvorschub.Text = "Plunge rate:"
            dialog_werkzeugliste.lbl_drehzahl.Text = "Spindle speed:"

            dialog_werkzeugliste.chk_senkrechteintauchen.Text = "Tool is able to plunge"
            dialog_werkzeugliste.Cancel_Button.Text = "Cancel"
            ' Only the six view-direction buttons of dialog_stl get English captions; its window
            ' title is not set here.
            dialog_stl.btn_hinten.Text = "Back"
            dialog_stl.btn_links.Text = "Left"
            dialog_stl.btn_oben.Text = "Top"
            dialog_stl.btn_rechts.Text = "Right"
            dialog_stl.btn_unten.Text = "Bottom"
            dialog_stl.btn_vorne.Text = "Front"

            ' The tool list group and its buttons belong to hauptklasse but are handled after the
            ' dialogs. The order does not matter, since each assignment is independent of the
            ' others.
            hauptklasse.grp_werkzeugliste.Text = "Tool List"
            hauptklasse.btn_werkzeug_add.Text = "Add"
            hauptklasse.btn_werkzeug_edit.Text = "Edit"
            hauptklasse.btn_werkzeug_delete.Text = "Delete"
            hauptklasse.btn_zeige_werkzeugverwendung.Text = "Search"

            ' The part and hole settings use parallel controls that receive matching texts: the
            ' _t_ and _l_ labels, lbl_piece1 and lbl_piece2, and lbl_mmmin1 and lbl_mmmin2.
            dialog_anbinden.chk_anbindungen_teile.Text = "Create connection tabs on parts:"
            dialog_anbinden.chk_anbindungen_löcher.Text = "Create connection tabs on holes:"
            dialog_anbinden.lbl_l_anbindungsabstand.Text = "distance between tabs:"
            dialog_anbinden.lbl_l_anbindungslänge.Text = "length of tabs:"
            dialog_anbinden.lbl_t_anbindungsabstand.Text = "distance between tabs:"
            dialog_anbinden.lbl_t_anbindungslänge.Text = "length of tabs:"
            dialog_anbinden.lbl_piece1.Text = "tabs"
            dialog_anbinden.lbl_piece2.Text = "tabs"
            dialog_anbinden.lbl_teilumfang.Text = "if part contour longer than"
            dialog_anbinden.lbl_lochumfang.Text = "if hole contour longer than"
            dialog_anbinden.lbl_mmmin1.Text = "create at least"
            dialog_anbinden.lbl_mmmin2.Text = "create at least"
            dialog_anbinden.Text = "Create connection tabs"
            dialog_anbinden.btn_abbrechen.Text = "Cancel"
        End If

    End Sub

    ''' <summary>
    ''' The body is empty, so a call returns at once without changing anything. Captions are set
    ''' only by sprache.
    ''' </summary>
    Public Sub sprache_anpassen()

    End Sub

End Module
