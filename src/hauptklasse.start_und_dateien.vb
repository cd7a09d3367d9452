' Starts the main window and routes files into it. On load it prepares the language, the data
' directory, the license state, the tool list, the settings and the control presets, then opens a
' file named on the command line. open_file picks a reader by file extension, rescales the view
' and enters selection mode. Shared mode fields and the shared dxf and fräsobjekte instances hold
' the state that menu handlers change and Anzeige_Paint draws. Closing the form writes the tool
' list, the settings and the binary NC settings back to the data directory, where the next start
' reads them.
Partial Public Class hauptklasse
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mode numbers passed to arbeitsmodusstarten; Anzeige_Paint draws the order overlay only while
    ''' arbeitsmodus equals either of the two order modes.
    ''' </summary>
    Public Const am_vorschau As Integer = 13
    Public Const am_reihenfolgezeigen As Integer = 14
    Public Const am_reihenfolgeändern As Integer = 15

    ''' <summary>
    ''' The current mode starts as am_none; mainwindow_Load sets it again explicitly before any file
    ''' is opened.
    ''' </summary>
    Public Shared arbeitsmodus As Integer = am_none
    Public Shared offsetrichtung As Integer = otyp_ohne
    Public Shared konturerzeugungsmodus As Integer = kem_auto
    Public Shared punktsetzmodus As Integer = psm_punkt
    Public Shared konturtyp As Integer = kt_none
    Public Shared simrotated As Boolean = False
    Public Shared offsetpräzisionsmoduserzwingen As Boolean = False
    ''' <summary>
    ''' Default values; the font height and width are overwritten by the add-character prompts, so
    ''' each prompt offers the last value entered.
    ''' </summary>
    Public Shared standardunterbrechungslänge As Single = 1
    Public Shared standardtiefe As Single = 1
    Public Shared standardstarttiefe As Single = 0
    Public Shared standarddrehung As Single = 0
    Public Shared standardskalierung As Single = 1
    Public Shared standardautomatiktiefe As Single = 3
    Public Shared standardschrifthöhe As Single = 40
    Public Shared standardschriftbreite As Single = 40

    Public Shared grundkonfigurationabgefragt As Boolean = False
    Public Shared steuerung As String = ""
    Public Shared rasterx As Single = 10
    Public Shared rastery As Single = 10
    ''' <summary>
    ''' VB array bounds are upper indices, so this holds 1001 entries (0 to 1000) and the contour
    ''' buffers below hold 100001.
    ''' </summary>
    Public Shared fräsprogramm(1000) As fräsprogrammstruktur
    Public Shared rotatedfräsprogramm(1000) As punktstruktur3d
    Public Shared konturausschnitt(100000) As punktstruktur
    Public Shared tempkontur(100000) As punktstruktur
    Public Shared halbautomatikverzweigungen(10) As halbautomatik_verzweigungsstruktur

    ''' <summary>
    ''' Single shared instances, so shared functions such as punkt_entsprechend_punktsetzoption
    ''' reach the same drawing and contours as the form.
    ''' </summary>
    Public Shared dxf As class_dxf = New class_dxf
    Public Shared fräsobjekte As class_fräsobjekte = New class_fräsobjekte
    Public Shared Function single_2_string(ByVal s As Single) As String
        ' The sentinel c_automatik is shown as "Auto"; any other value gets two decimals in the
        ' current culture, e.g. 1.5 becomes "1.50" or "1,50".
        If s = c_automatik Then
            single_2_string = "Auto"
        Else
            single_2_string = Format(s, "0.00")
        End If
    End Function
    ''' <summary>
    ''' Parses a number whatever the decimal separator: digits and signs go into the integer,
    ''' fraction or exponent part, "," or "." switches to the fraction and E, e or ^ to the
    ''' exponent, and all other characters are dropped; with no digits at all, standard is returned.
    ''' </summary>
    Public Shared Function string_2_single(ByVal s As String, ByVal standard As Single) As Single
        Dim zahlen(2) As String
        Dim zahlenzeiger As Integer
        Dim negativ As Boolean
        Dim ergebnis As Single
        Dim t As Integer

        zahlenzeiger = 0
        zahlen(0) = ""
        zahlen(1) = ""
        zahlen(2) = ""
        negativ = False
        ergebnis = standard

        For t = 0 To s.Length - 1
            Select Case s.Chars(t)
                Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    zahlen(zahlenzeiger) = zahlen(zahlenzeiger) & s.Chars(t)
                Case "+", "-"
                    zahlen(zahlenzeiger) = zahlen(zahlenzeiger) & s.Chars(t)
                Case ",", "."
                    zahlenzeiger = 1
                Case "E", "^", "e"
                    zahlenzeiger = 2
            End Select
        Next

        ' A lone fraction such as ".5" also enters here, and Val("") gives 0, so the result
        ' becomes 0 plus the fraction, 0.5.
        If zahlen(0).Length > 0 Or zahlen(1).Length > 0 Then
            If zahlen(0).IndexOf("-") > -1 Then
                negativ = True
            End If
            ergebnis = Val(zahlen(0))
        End If

        ' The fraction is scaled by its digit count and added with the integer part's sign:
        ' "-3.25" gives -3 - 25/100 = -3.25.
        If zahlen(1).Length > 0 Then
            If ergebnis < 0 Then
                ergebnis = ergebnis - Val(zahlen(1)) / 10 ^ zahlen(1).Length
            Else
                ergebnis = ergebnis + Val(zahlen(1)) / 10 ^ zahlen(1).Length
            End If
        End If

        ' The exponent may carry its own sign: "1e-3" gives 1 * 10^-3 = 0.001, and "-3.25e2" gives
        ' -325.
        If zahlen(2).Length > 0 Then
            ergebnis = ergebnis * 10 ^ Val(zahlen(2))
        End If

        ' Needed because "-0.5" parses its integer part as 0, which is not negative; the flag
        ' still yields -0.5.
        If negativ Then
            ergebnis = -Math.Abs(ergebnis)
        End If

        Return ergebnis
    End Function

    ''' <summary>
    ''' Converts degrees to radians, e.g. 90 gives about 1.5708.
    ''' </summary>
    Public Shared Function gtb(ByVal winkel As Single) As Single

        gtb = winkel / 180 * Math.PI

    End Function

    ''' <summary>
    ''' Takes the smaller of the height and width ratios so the drawing's maximum extent fits in
    ''' both directions, at half the display size, then sets the scroll offsets from the display
    ''' centre computed by windowresize.
    ''' </summary>
    Public Sub anzeige_skalieren()
        If Anzeige.Height / dxf.max_y < Anzeige.Width / dxf.max_x Then
            zoom = Anzeige.Height / dxf.max_y * 0.5
        Else
            zoom = Anzeige.Width / dxf.max_x * 0.5
        End If

        scr_x = anzeigemittelpunktx / 2
        scr_y = -anzeigemittelpunkty / 2
        Refresh()
    End Sub

    ''' <summary>
    ''' projektname becomes the file name without folder and extension; a name with no "." makes
    ''' Substring throw, the catch keeps the whole path in both variables, and the path then falls
    ''' to Case Else.
    ''' </summary>
    Public Sub open_file(ByVal dateiname As String)
        mnu_dxfausblenden.Checked = False
        projektname = dateiname
        Dim endung As String = dateiname
        Try
            projektname = projektname.Substring(0, projektname.LastIndexOf("."))
            projektname = projektname.Substring(projektname.LastIndexOf("\") + 1)
            endung = endung.Substring(endung.LastIndexOf(".") + 1)
        Catch ex As Exception
        End Try


        ' Lowercasing with a fixed en-US culture makes the extension match case-insensitively,
        ' independent of the user's culture rules.
        Select Case endung.ToLower(New System.Globalization.CultureInfo("en-US", False))
            Case "dxf"
                opendxfdatei(dateiname)
            Case "stl"
                dxf.stllesen(dateiname)
                anzeige_skalieren()
            Case "plt"
                dxf.hpgllesen(dateiname)
                anzeige_skalieren()
            Case "txt"
                dxf.txtlesen(dateiname)
                anzeige_skalieren()
            Case "e25"
                projektdatei_öffnen(dateiname, False)
            Case Else
                hinweis(4)


        End Select
        ' Runs after every branch, including an unknown extension.
        Call arbeitsmodusstarten(am_selektieren)
    End Sub
    Public Sub dateiöffnen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_dateiöffnen.Click
        If dlg_dateiöffnen.ShowDialog() = Windows.Forms.DialogResult.OK Then

            open_file(dlg_dateiöffnen.FileName)
        End If

    End Sub
    ''' <summary>
    ''' Import errors are only shown in a message box; the view is rescaled afterwards in either
    ''' case.
    ''' </summary>
    Public Sub opendxfdatei(ByVal dateiname As String)
        Try
            dxf.import(dateiname)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        anzeige_skalieren()

    End Sub

    ''' <summary>
    ''' The binary file written here is the one init_nc_einstellungen hands to load_nc_settings on
    ''' the next start, so both must agree on its layout; FileMode.Create replaces the previous
    ''' file.
    ''' </summary>
    Public Sub mainwindow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        werkzeugliste_speichern(datenverzeichnis & "\werkzeugliste.wzl")
        einstellungen_speichern(datenverzeichnis & "\einstellungen.dat")

        Dim outFile As System.IO.FileStream
        Dim outWriter As System.IO.BinaryWriter
        outFile = New System.IO.FileStream(datenverzeichnis & "\nc-einstellungen.e2e", System.IO.FileMode.Create)
        outWriter = New System.IO.BinaryWriter(outFile)
        Call save_nc_settings(outWriter)
        outWriter.Close()
        outFile.Close()

    End Sub

    Private Sub MYThreadHandler(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
    End Sub

    ''' <summary>
    ''' Every later load and save in this class builds its paths on datenverzeichnis, so this must
    ''' run first; the folder under the user's application data is created when missing.
    ''' </summary>
    Public Sub init_datenverzeichnis()
        datenverzeichnis = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Ixrefen"
        If Not System.IO.Directory.Exists(datenverzeichnis) Then
            System.IO.Directory.CreateDirectory(datenverzeichnis)
        End If
    End Sub

    ''' <summary>
    ''' Without a valid license the save menu is disabled and relabelled, and the registration group
    ''' stays visible.
    ''' </summary>
    Public Sub prüfe_lizenz()
        If lizenzinfo.prüfen(datenverzeichnis, 2, 3) Then
            shareware = False
            grp_registrierung.Visible = False
        Else
            shareware = True
            mnu_dateispeichern.Text = languagestring(2)
            mnu_dateispeichern.Enabled = False

        End If
    End Sub
    Public Sub init_nc_einstellungen()
        ' Dir returns an empty string when the file is missing, which equals vbNullString in VB,
        ' so the first start skips loading and keeps the defaults.
        If Dir(datenverzeichnis & "\nc-einstellungen.e2e", FileAttribute.Normal) <> vbNullString Then

            Dim inFile As System.IO.FileStream
            Dim inReader As System.IO.BinaryReader
            inFile = New System.IO.FileStream(datenverzeichnis & "\nc-einstellungen.e2e", System.IO.FileMode.Open)
            inReader = New System.IO.BinaryReader(inFile)
            Call load_nc_settings(inReader)
            inReader.Close()
            inFile.Close()

        End If
        ' Both lists get the same entries in the same order, so an index chosen in the first-run
        ' dialog names the same control as in the main list.
        lst_voreinstellungen.Items.Clear()
        lst_voreinstellungen.Items.Add("01 Mach3 mit Werkzeugverwaltung")
        lst_voreinstellungen.Items.Add("02 Mach3 ohne Werkzeugverwaltung")
        lst_voreinstellungen.Items.Add("03 EMC² mit Werkzeugverwaltung")
        lst_voreinstellungen.Items.Add("04 EMC² ohne Werkzeugverwaltung")
        lst_voreinstellungen.Items.Add("05 NC-Eas(Y) mit Werkzeugverwaltung")
        lst_voreinstellungen.Items.Add("06 NC-Eas(Y)  ohne Werkzeugverwaltung")
        lst_voreinstellungen.Items.Add("07 WinPC-NC")
        lst_voreinstellungen.Items.Add("08 PC-NC")
        lst_voreinstellungen.Items.Add("09 PCDreh")
        lst_voreinstellungen.Items.Add("10 USB CNC")


        dialog_grundkonfiguration.lst_steuerung.Items.Clear()
        dialog_grundkonfiguration.lst_steuerung.Items.Add("01 Mach3 mit Werkzeugverwaltung")
        dialog_grundkonfiguration.lst_steuerung.Items.Add("02 Mach3 ohne Werkzeugverwaltung")
        dialog_grundkonfiguration.lst_steuerung.Items.Add("03 EMC² mit Werkzeugverwaltung")
        dialog_grundkonfiguration.lst_steuerung.Items.Add("04 EMC² ohne Werkzeugverwaltung")
        dialog_grundkonfiguration.lst_steuerung.Items.Add("05 NC-Eas(Y) mit Werkzeugverwaltung")
        dialog_grundkonfiguration.lst_steuerung.Items.Add("06 NC-Eas(Y)  ohne Werkzeugverwaltung")
        dialog_grundkonfiguration.lst_steuerung.Items.Add("07 WinPC-NC")
        dialog_grundkonfiguration.lst_steuerung.Items.Add("08 PC-NC")
        dialog_grundkonfiguration.lst_steuerung.Items.Add("09 PCDreh")
        dialog_grundkonfiguration.lst_steuerung.Items.Add("10 USB CNC")

    End Sub

    ''' <summary>
    ''' Element 0 of GetCommandLineArgs is the program itself, so a bound above 0 means at least one
    ''' argument; only the last one is opened.
    ''' </summary>
    Public Sub check_kommandozeile()

        Dim argumente() As String

        argumente = Environment.GetCommandLineArgs

        If UBound(argumente) > 0 Then
            open_file(argumente(UBound(argumente)))
        End If

    End Sub

    ''' <summary>
    ''' Shows the first-run dialog only while the flag is False; after this call the flag is True
    ''' for the rest of the session.
    ''' </summary>
    Public Sub check_erstaufruf()
        If Not grundkonfigurationabgefragt Then
            dialog_grundkonfiguration.ShowDialog()
        End If
        grundkonfigurationabgefragt = True
    End Sub

    ''' <summary>
    ''' The order matters: language first, then the data directory that the license check and all
    ''' file loads use; the mode is reset before a command-line file may switch it to selection, and
    ''' initialisiert is set last.
    ''' </summary>
    Public Sub mainwindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modul_sprache.language = modul_sprache.englisch
        Call modul_sprache.language_init()
        init_datenverzeichnis()

        prüfe_lizenz()
        windowresize()

        Call werkzeugliste_öffnen(datenverzeichnis & "\werkzeugliste.wzl", False)
        Call einstellungen_öffnen(datenverzeichnis & "\einstellungen.dat")
        init_nc_einstellungen()
        schrift.schriftladen()
        Call arbeitsmodusstarten(am_none)

        check_erstaufruf()
        check_kommandozeile()

        initialisiert = True
    End Sub

    ''' <summary>
    ''' Repaints the drawing area too, which under Mono the form's own Refresh does not reach.
    ''' </summary>
    Public Overrides Sub Refresh()
        MyBase.Refresh()
        Anzeige.Refresh()
    End Sub

    ''' <summary>
    ''' The centre is stored before repainting, so the paint and anzeige_skalieren use the new size.
    ''' </summary>
    Public Sub windowresize()
        anzeigemittelpunktx = Anzeige.Width / 2
        anzeigemittelpunkty = Anzeige.Height / 2

        Refresh()
    End Sub
    ''' <summary>
    ''' Proposes the project name with the .e25 extension; selection mode is restarted even when the
    ''' dialog is cancelled.
    ''' </summary>
    Public Sub speichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_dateispeichern.Click
        dlg_projektspeichern.FileName = projektname & ".e25"
        If dlg_projektspeichern.ShowDialog = Windows.Forms.DialogResult.OK Then

            projektdatei_speichern(dlg_projektspeichern.FileName)
        End If
        Call arbeitsmodusstarten(am_selektieren)
    End Sub
    Public Sub raster_x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Refresh()
    End Sub
    Public Sub raster_y_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Refresh()
    End Sub

    Public Shared Sub debug_punkt(ByVal punkt As punktstruktur)
    End Sub
    ''' <summary>
    ''' Recomputes each contour first and repaints once at the end.
    ''' </summary>
    Public Sub allesneuberechnen()
        Dim t As Integer

        For t = 0 To fräsobjekte.konturenzeiger - 1
            fräsobjekte.konturen(t).neuberechnen()
        Next
        Refresh()
    End Sub
    Public Sub Anzeige_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Anzeige.Paint
        Try
            ' With fräsprogrammzeiger at 0 the raw block, grid, contours and drawing are painted;
            ' otherwise only the program layers and those after them, each later call drawing over
            ' the earlier ones.
            If fräsprogrammzeiger = 0 Then
                paint_showrohmaterialblock(e)
                paint_showraster(e)
                paint_show_konturen(e)
                paint_showdxf(e)
            End If
            paint_show_programm(e)
            paint_punkte(e)
            paint_bezeichnungen(e)

            If arbeitsmodus = am_reihenfolgezeigen Or arbeitsmodus = am_reihenfolgeändern Then
                paint_show_reihenfolge(e)
            End If
            If wegmessen Then
                paint_wegmessung(e)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Snaps a clicked point: in point mode the nearest line's contour is split first and the
    ''' nearest drawing point is then looked up; in grid mode each coordinate is rounded to the
    ''' grid; any other mode returns the point unchanged.
    ''' </summary>
    Public Shared Function punkt_entsprechend_punktsetzoption(ByVal punkt As punktstruktur) As punktstruktur
        Dim objektnummer As Integer

        punkt_entsprechend_punktsetzoption = punkt

        Select Case punktsetzmodus
            Case psm_punkt
                objektnummer = dxf.get_nearest_line(punkt).kontur
                dxf.split(objektnummer)
                punkt_entsprechend_punktsetzoption = dxf.get_nearest_point(punkt)
            Case psm_raster
                ' A zero or negative grid leaves the point as is and avoids dividing by it; with
                ' rasterx 10, x = 23.7 gives round(2.37) * 10 = 20, and x = 25 gives 20 because
                ' Math.Round rounds halves to even.
                If rasterx > 0 And rastery > 0 Then
                    punkt_entsprechend_punktsetzoption.x = Math.Round(punkt.x / rasterx) * rasterx
                    punkt_entsprechend_punktsetzoption.y = Math.Round(punkt.y / rastery) * rastery
                End If
        End Select

    End Function
    Public Sub bohrung(ByVal punkt As punktstruktur)
        Call fräsobjekte.addbohrung(punkt_entsprechend_punktsetzoption(punkt), werkzeugliste(aktuelleswerkzeug).name)
        Call show_konturinfos()
    End Sub
    ''' <summary>
    ''' A drag counts as an area only when it spans at least 3 in x or y: (10,10) to (12,11) is a
    ''' click, (10,10) to (10,20) is an area.
    ''' </summary>
    Public Function maus_bereichausgewählt() As Boolean
        Dim bereich_ausgewählt As Boolean

        bereich_ausgewählt = True

        If Math.Abs(maus_auswahlbereich.p1.x - maus_auswahlbereich.p2.x) < 3 And Math.Abs(maus_auswahlbereich.p1.y - maus_auswahlbereich.p2.y) < 3 Then
            bereich_ausgewählt = False
        End If

        Return bereich_ausgewählt
    End Function

    Public Sub anzeige_refresh()

        Anzeige.Focus()
        Refresh()
    End Sub
    Public Sub hauptklasse_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        windowresize()
    End Sub


    Public Sub NCProgrammErstellenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_ncprogramm.Click
        nc_save.Filter = "NC Programme|*." & edt_dateiendung.Text

        If nc_save.ShowDialog() = Windows.Forms.DialogResult.OK Then


            Call arbeitsmodusstarten(am_vorschau)
            programmieren(nc_save.FileName)
        End If

        Refresh()
    End Sub

    ''' <summary>
    ''' First removes every tool that no open object uses, then loads the chosen list on top of the
    ''' remaining ones and recomputes all contours.
    ''' </summary>
    Private Sub mnu_werkzeuglisteöffnen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_werkzeuglisteöffnen.Click
        Dim t As Integer
        Dim i As Integer

        If dlg_toolopen.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The For bound is fixed when the loop starts, so the check below stops the loop once
            ' removals have shortened the list.
            For t = 0 To werkzeuglistenzeiger - 1
                If t >= werkzeuglistenzeiger Then Exit For
                If Not werkzeugbenutzt(werkzeugliste(t).name) Then
                    For i = t + 1 To werkzeuglistenzeiger - 1
                        werkzeugliste(i - 1) = werkzeugliste(i)
                    Next
                    werkzeuglistenzeiger = werkzeuglistenzeiger - 1
                    If werkzeuglistenzeiger = 0 Then
                        Exit For
                    Else
                        ' After shifting the rest of the list down, t = -1 makes Next restart the
                        ' scan at 0, because the removal changed which tool sits at each index.
                        t = -1
                    End If
                End If
            Next

            werkzeugliste_öffnen(dlg_toolopen.FileName, True)
            allesneuberechnen()
        End If
    End Sub

    Private Sub mnu_werkzeuglistespeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_werkzeuglistespeichern.Click
        If dlg_toolsave.ShowDialog = Windows.Forms.DialogResult.OK Then
            werkzeugliste_speichern(dlg_toolsave.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Zoom and both scroll offsets are scaled by the same factor, so they stay in proportion;
    ''' zooming in and then out restores them up to rounding.
    ''' </summary>
    Private Sub ZoomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_zoomin.Click
        zoom = zoom * 1.15
        scr_x = scr_x * 1.15
        scr_y = scr_y * 1.15
        Anzeige.Refresh()
    End Sub

    Private Sub ZoomToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_zoomout.Click
        zoom = zoom / 1.15
        scr_x = scr_x / 1.15
        scr_y = scr_y / 1.15
        Anzeige.Refresh()
    End Sub

    ''' <summary>
    ''' Either box's click reverses every contour, whichever box was clicked, then recalculates
    ''' everything.
    ''' </summary>
    Private Sub fräsrichtungscheckboxen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_gleichlauf.Click, chk_gegenlauf.Click
        Dim t As Integer

        For t = 0 To fräsobjekte.konturenzeiger - 1
            fräsobjekte.konturen(t).richtungumdrehen()
        Next

        allesneuberechnen()
    End Sub

    ''' <summary>
    ''' The key is checked with the same two numbers that prüfe_lizenz uses; afterwards the drive
    ''' serial number joined with the chosen control is passed to sende_nc_einstellungen.
    ''' </summary>
    Private Sub btn_registrieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_registrieren.Click
        lizenzinfo.registrieren(edt_lizenzschlüssel.Text, 2, 3, datenverzeichnis)
        sende_nc_einstellungen(lizenzinfo.GetDriveSerialNumber() & ": " & steuerung)
    End Sub

    ''' <summary>
    ''' The dialog is filled with the current grid, and the repaint after it closes shows any
    ''' change.
    ''' </summary>
    Private Sub mnu_raster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_raster.Click
        dialog_raster.edt_rasterx.Text = rasterx
        dialog_raster.edt_rastery.Text = rastery
        dialog_raster.ShowDialog()
        Refresh()
    End Sub

    Private Sub lst_ausgabeformat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        chk_programmende.Checked = False
        chk_programmstart.Checked = False
    End Sub
    ''' <summary>
    ''' Only names containing ".e25" are accepted, and they are loaded with True, unlike the False
    ''' that open_file passes.
    ''' </summary>
    Private Sub mnu_objektehinzufügen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_objektehinzufügen.Click
        If dlg_projektöffnen.ShowDialog = Windows.Forms.DialogResult.OK Then
            If dlg_projektöffnen.FileName.IndexOf(".e25") > -1 Then

                projektdatei_öffnen(dlg_projektöffnen.FileName, True)
            Else
                hinweis(28)
            End If
        End If
    End Sub

    Private Sub mnu_rohmaterialblock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_rohmaterialblock.Click
        dialog_rohmaterial.edt_länge.Text = rohmaterialblocklänge
        dialog_rohmaterial.edt_breite.Text = rohmaterialblockbreite
        dialog_rohmaterial.ShowDialog()
        Refresh()
    End Sub

    Private Sub mnu_schriftzeichenhinzufügen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim zeichen As Char

        ' Assigning the InputBox text to a Char keeps its first character; an empty or cancelled
        ' entry becomes vbNullChar and ends the handler.
        zeichen = InputBox("Schrifzeichen?", "Neues Schriftzeichen hinzufügen")
        If zeichen = vbNullChar Then Exit Sub
        ' The current height and width are offered as defaults, string_2_single falls back to them
        ' on unreadable input, and the result is stored back for the next prompt.
        standardschrifthöhe = string_2_single(InputBox("Schrifthöhe? ", "Neues Schriftzeichen hinzufügen", standardschrifthöhe), standardschrifthöhe)
        standardschriftbreite = string_2_single(InputBox("Zeichenbreite? ", "Neues Schriftzeichen hinzufügen", standardschriftbreite), standardschriftbreite)

        schrift.addzeichen(zeichen, standardschrifthöhe, standardschriftbreite)
    End Sub

    Private Sub mnu_schriftdateispeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If schrift_save.ShowDialog() = Windows.Forms.DialogResult.OK Then
            schrift.schriftspeichern(schrift_save.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Copies each contour's offset path into the drawing as lines: n points give n - 1 lines, each
    ''' joining a point to the one before it, and a contour with fewer than two points adds none.
    ''' </summary>
    Public Sub kontur_zu_dxf()
        Dim t As Integer
        Dim i As Integer
        Dim kontur As linienstruktur

        For t = 0 To fräsobjekte.konturenzeiger - 1
            For i = 1 To fräsobjekte.konturen(t).offsetpunktzeiger - 1
                kontur.p1 = fräsobjekte.konturen(t).offsetpunkte(i - 1)
                kontur.p2 = fräsobjekte.konturen(t).offsetpunkte(i)
                dxf.addline(kontur, True)
            Next
        Next

    End Sub

End Class
