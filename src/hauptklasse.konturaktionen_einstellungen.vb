' Part of the main form that wires toolbar buttons and edit boxes to the contour collection
' fräsobjekte and saves, loads and mails the NC output settings. Edits to the order or
' interruption length go to every selected contour, and each changed contour's clearing-exclusion
' objects are refreshed. Point and island buttons first reset the selected contour where needed,
' then switch the interaction mode through arbeitsmodusstarten. Settings go through one binary
' layout: save_nc_settings writes a version byte followed by the control values, and
' load_nc_settings reads them back in the same order. That layout is used by user files and by the
' built-in presets.
Partial Public Class hauptklasse
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mode codes passed to arbeitsmodusstarten by the button handlers below, next to other mode
    ''' codes such as am_selektieren and am_anbinden.
    ''' </summary>
    Public Const am_räuminsel As Integer = 10
    Public Const am_eckenfreifräsen As Integer = 11
    Public Const am_startpunkt As Integer = 21
    Public Const am_anfahrpunkt1 As Integer = 22

    <Serializable()> _
    Structure punktstruktur
        Dim x As Single
        Dim y As Single
        Dim originalpunkt As Integer
    End Structure

    Structure linienstruktur
        Dim p1 As punktstruktur
        Dim p2 As punktstruktur
    End Structure

    Structure punktstruktur3d
        Dim x As Single
        Dim y As Single
        Dim z As Single
    End Structure

    Structure linienstruktur3d
        Dim p1 As punktstruktur3d
        Dim p2 As punktstruktur3d
    End Structure

    Structure bereichsstruktur
        Dim p1 As punktstruktur
        Dim p2 As punktstruktur
    End Structure

    Structure schnittpunktinfo
        Dim punkt As punktstruktur
        Dim schnittpunkt As Boolean
    End Structure

    Structure halbautomatik_verzweigungsstruktur
        Dim punkt As punktstruktur
        Dim konturnummer As Integer
    End Structure

    Structure fräsprogrammstruktur
        Dim x As Single
        Dim y As Single
        Dim z As Single
        Dim feed As Single
        Dim durchmesser As Single
        Dim räumbereich As Boolean
        Dim reihenfolge As Integer
    End Structure

#Region "Reihenfolge"
    Private Sub edt_reihenfolge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles edt_reihenfolge.Click
        If edt_reihenfolge.Text = "Auto" Then
            ' Replaces "Auto" with a concrete order of maxreihenfolge + 10, e.g. 5 + 10
            ' gives "15". Setting Text raises TextChanged, which applies it to the selected
            ' contours.
            edt_reihenfolge.Text = fräsobjekte.maxreihenfolge + 10
        End If
        edt_reihenfolge.SelectAll()
    End Sub
    Private Sub edt_reihenfolge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles edt_reihenfolge.TextChanged
        ' Does nothing while the box is hidden, so a Text change made then leaves the contours
        ' untouched.
        If Not edt_reihenfolge.Visible Then Exit Sub
        ' Every selected contour gets the same order value, converted by string_2_single with 0 as
        ' its second argument, and its exclusion objects are rebuilt afterwards.
        For i As Integer = 0 To fräsobjekte.konturenzeiger - 1
            If fräsobjekte.konturen(i).selected Then
                fräsobjekte.konturen(i).reihenfolge = string_2_single(edt_reihenfolge.Text, 0)
                fräsobjekte.räumausschlussobjekteaktualisieren(i)
            End If
        Next
    End Sub
#End Region

#Region "Unterbrechungsdistanz Objekt"

    Private Sub edt_unterbrechungslänge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles edt_unterbrechungslänge.Click
        edt_unterbrechungslänge.SelectAll()
    End Sub

    Private Sub edt_unterbrechungslänge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles edt_unterbrechungslänge.TextChanged
        If Not edt_unterbrechungslänge.Visible Then Exit Sub
        For i As Integer = 0 To fräsobjekte.konturenzeiger - 1
            If fräsobjekte.konturen(i).selected Then
                ' The same parsed value, with 1 as string_2_single's second argument, goes to
                ' every selected contour.
                fräsobjekte.konturen(i).unterbrechungslänge = string_2_single(edt_unterbrechungslänge.Text, 1)
                ' Only a concrete length, not the c_automatik marker, becomes the new
                ' standardunterbrechungslänge, so picking automatic keeps the previous default.
                If fräsobjekte.konturen(i).unterbrechungslänge <> c_automatik Then
                    standardunterbrechungslänge = fräsobjekte.konturen(i).unterbrechungslänge
                End If
                fräsobjekte.räumausschlussobjekteaktualisieren(i)
            End If
        Next
    End Sub

#End Region

#Region "Eckenfreifräsen"

    Private Sub btn_eckenfreifräsen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_eckenfreifräsen.Click
        arbeitsmodusstarten(am_eckenfreifräsen)
    End Sub

#End Region

#Region "Räumen"

    Private Sub btn_räumen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_räumen.Click
        ' Each selected contour is toggled on its own, so a mixed selection flips every contour
        ' rather than setting all of them to one state.
        For i As Integer = 0 To fräsobjekte.konturenzeiger - 1
            If fräsobjekte.konturen(i).selected Then
                If fräsobjekte.konturen(i).räumen Then
                    fräsobjekte.konturen(i).räumen = False
                    ' Switching clearing off also empties the exclusion list by resetting its
                    ' pointer to 0.
                    fräsobjekte.konturen(i).räumausschlussobjektzeiger = 0
                Else
                    fräsobjekte.konturen(i).räumen = True
                End If
                ' Called in both branches so the pocket clearing is recomputed after either
                ' toggle; the form is redrawn once after the whole loop.
                fräsobjekte.konturen(i).tasche_räumen()
            End If
        Next
        Me.Refresh()
    End Sub

#End Region


#Region "räuminsel"
    Private Sub btn_räuminsel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_räuminsel.Click
        arbeitsmodusstarten(am_räuminsel)
    End Sub
#End Region


    Private Sub mnu_objekt_2_zeichnung_Click(ByVal sender As Object, ByVal e As EventArgs)
        fräsobjekte.tozeichnung()
    End Sub

    Private Sub Anzeige_Click(sender As Object, e As EventArgs) Handles Anzeige.Click

    End Sub


    Private Sub btn_links_Click(sender As Object, e As EventArgs) Handles btn_links.Click
        offsetrichtung = otyp_links
        show_offsettypbuttons()
    End Sub
    Private Sub btn_ohne_Click(sender As Object, e As EventArgs) Handles btn_ohne.Click
        offsetrichtung = otyp_ohne
        show_offsettypbuttons()
    End Sub
    Private Sub btn_rechts_Click(sender As Object, e As EventArgs) Handles btn_rechts.Click
        offsetrichtung = otyp_rechts
        show_offsettypbuttons()
    End Sub

    Private Sub btn_zauberstab_Click(sender As Object, e As EventArgs) Handles btn_zauberstab.Click
        Dim i As Integer
        Dim j As Integer
        ' Contours built below are created while konturtyp is kt_teil; holes are marked only
        ' afterwards.
        konturtyp = kt_teil
        ' Clears every used flag first, so each DXF line can start a chain again; only lines that
        ' dxf.used does not report as taken start a closed contour chain.
        dxf.unuse_all()
        For i = 0 To dxf.linienzeiger - 1
            If Not dxf.used(i) Then
                fräsobjekte.erzeuge_geschlossene_objektkonturkette(i, True)
            End If
        Next
        ' Compares every contour with every other one, so the cost grows with the square of the
        ' contour count.
        For i = 0 To fräsobjekte.konturenzeiger - 1
            For j = 0 To fräsobjekte.konturenzeiger - 1
                If i <> j Then
                    ' Tests contour i's first original point against contour j, using a horizontal
                    ' line from that point to x = 1000000 at the same y.
                    If fräsobjekte.konturen(j).is_punkt_in_kontur(convert2linie(fräsobjekte.konturen(i).originalpunkte(0), convert2point(1000000, fräsobjekte.konturen(i).originalpunkte(0).y))) Then
                        fräsobjekte.konturen(i).typ = kt_loch
                        fräsobjekte.konturen(i).richtungumdrehen()
                        ' Stops at the first containing contour, so contour i is marked as a hole
                        ' and reversed once, however many contours enclose it.
                        Exit For
                    End If
                End If
            Next
        Next
        ' After the hole marking, allesneuberechnen runs and the form returns to selection mode.
        allesneuberechnen()
        arbeitsmodusstarten(am_selektieren)
        Me.Refresh()
    End Sub

    Private Sub btn_anbinden_Click(sender As Object, e As EventArgs) Handles btn_anbinden.Click

        ' If the selected contour already has a start or approach point, both are cleared, its
        ' interruptions reset and the contour recalculated and redrawn before the binding mode
        ' starts.
        If fräsobjekte.konturen(fräsobjekte.get_selected).has_anfahrpunkt Or fräsobjekte.konturen(fräsobjekte.get_selected).has_startpunkt Then
            fräsobjekte.konturen(fräsobjekte.get_selected).has_startpunkt = False
            fräsobjekte.konturen(fräsobjekte.get_selected).has_anfahrpunkt = False
            fräsobjekte.konturen(fräsobjekte.get_selected).unterbrechungszeiger = 0 'neu 19.12.2010
            fräsobjekte.konturen(fräsobjekte.get_selected).neuberechnen()
            Me.Refresh()
        End If
        arbeitsmodusstarten(am_anbinden)

    End Sub


    Private Sub btn_Startpunkt_Click(sender As Object, e As EventArgs) Handles btn_Startpunkt.Click
        ' The start-point and approach-point buttons each clear the other kind of point and the
        ' interruptions, then recalculate before entering their mode.
        fräsobjekte.konturen(fräsobjekte.get_selected).has_anfahrpunkt = False
        fräsobjekte.konturen(fräsobjekte.get_selected).unterbrechungszeiger = 0 'neu 19.12.2010
        fräsobjekte.konturen(fräsobjekte.get_selected).neuberechnen()
        Me.Refresh()
        arbeitsmodusstarten(am_startpunkt)
    End Sub

    Private Sub btn_anfahrpunkt_Click(sender As Object, e As EventArgs) Handles btn_anfahrpunkt.Click
        fräsobjekte.konturen(fräsobjekte.get_selected).has_startpunkt = False
        fräsobjekte.konturen(fräsobjekte.get_selected).unterbrechungszeiger = 0 'neu 19.12.2010
        fräsobjekte.konturen(fräsobjekte.get_selected).neuberechnen()
        Me.Refresh()
        arbeitsmodusstarten(am_anfahrpunkt1)
    End Sub

    Private Sub mnu_anbinden_Click(sender As Object, e As EventArgs) Handles mnu_anbinden.Click
        dialog_anbinden.ShowDialog()
    End Sub

#Region "Einstellungen Speichern / Laden"

    Private Sub btn_einstellungenspeichern_Click(sender As Object, e As EventArgs) Handles btn_einstellungenspeichern.Click
        Dim fs As System.IO.FileStream
        Dim bw As System.IO.BinaryWriter
        If dlg_save_einstellungen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' FileMode.Create replaces an existing file of the same name.
            fs = New System.IO.FileStream(dlg_save_einstellungen.FileName, System.IO.FileMode.Create)
            bw = New System.IO.BinaryWriter(fs)
            save_nc_settings(bw)
            ' Writer and stream are closed before the send, so the file is complete when
            ' sende_nc_einstellungen attaches it.
            bw.Close()
            fs.Close()
            If MsgBox("Darf ich deine Einstellungen an Calleza senden? Du würdest mir damit sehr helfen geeignete Voreinstellungen für verschiedene Steuerungen zu erstellen.", vbYesNo) = MsgBoxResult.Yes Then
                ' The mail text is the drive serial number, a colon and the controller name typed
                ' into the input box.
                sende_nc_einstellungen(lizenzinfo.GetDriveSerialNumber & ": " & InputBox("Für welche Steuerung hast du die Einstellungen angepasst?"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Attaches whatever file dlg_save_einstellungen last named, so it only makes sense right after
    ''' a save. Any send error, a missing file among them, is caught and dropped, and the user gets
    ''' no feedback.
    ''' </summary>
    Public Sub sende_nc_einstellungen(mailtext As String)
        Dim message As System.Net.Mail.MailMessage
        message = New System.Net.Mail.MailMessage("einstellungen@mail.example", "einstellungen@mail.example", "Calleza Einstellungen", mailtext)
        Dim client As System.Net.Mail.SmtpClient = New System.Net.Mail.SmtpClient(My.Settings.smtpserver)
        Dim basicAuthenticationInfo As System.Net.NetworkCredential = New System.Net.NetworkCredential("einstellungen@mail.example", "<SMTP_PASSWORD>")
        client.Credentials = basicAuthenticationInfo
        Try
            message.Attachments.Add(New System.Net.Mail.Attachment(dlg_save_einstellungen.FileName))
            client.Send(message)
        Catch ex As Exception
        End Try
        message.Attachments.Dispose()
        message.Dispose()
        client.Dispose()
    End Sub

    Private Sub btn_einstellungenladen_Click(sender As Object, e As EventArgs) Handles btn_einstellungenladen.Click
        Dim fs As System.IO.FileStream
        Dim br As System.IO.BinaryReader
        If dlg_open_einstellungen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            fs = New System.IO.FileStream(dlg_open_einstellungen.FileName, System.IO.FileMode.Open)
            br = New System.IO.BinaryReader(fs)
            ' A read error is shown in a message box; controls already set before the error keep
            ' their new values, and Finally closes reader and stream in both cases.
            Try
                load_nc_settings(br)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                br.Close()
                fs.Close()
            End Try
        End If
    End Sub

    Public Sub voreinstellungladen(ByVal voreinstellung As String)
        Dim fs As System.IO.MemoryStream
        Dim br As System.IO.BinaryReader

        ' The first two characters of the preset text pick an embedded resource, e.g. "03 …" loads
        ' nc03; any other prefix returns with the settings unchanged, and the text needs at least
        ' two characters for Substring to succeed.
        Select Case voreinstellung.Substring(0, 2)
            Case "01" : fs = New System.IO.MemoryStream(My.Resources.nc01)
            Case "02" : fs = New System.IO.MemoryStream(My.Resources.nc02)
            Case "03" : fs = New System.IO.MemoryStream(My.Resources.nc03)
            Case "04" : fs = New System.IO.MemoryStream(My.Resources.nc04)
            Case "05" : fs = New System.IO.MemoryStream(My.Resources.nc05)
            Case "06" : fs = New System.IO.MemoryStream(My.Resources.nc06)
            Case "07" : fs = New System.IO.MemoryStream(My.Resources.nc07)
            Case "08" : fs = New System.IO.MemoryStream(My.Resources.nc08)
            Case "09" : fs = New System.IO.MemoryStream(My.Resources.nc09)
            Case "10" : fs = New System.IO.MemoryStream(My.Resources.nc10)
            Case Else
                Exit Sub
        End Select
        br = New System.IO.BinaryReader(fs)
        load_nc_settings(br)
        ' Closing the BinaryReader also closes the MemoryStream under it.
        br.Close()
    End Sub

    Private Sub lst_voreinstellungen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lst_voreinstellungen.SelectedIndexChanged
        ' Ignores selection changes until initialisiert is set.
        If Not initialisiert Then Exit Sub
        voreinstellungladen(lst_voreinstellungen.Text)
    End Sub

    Public Sub load_nc_settings(br As System.IO.BinaryReader)
        Dim filetyp As Byte
        filetyp = br.ReadByte
        ' A version byte that differs from nc_einstellungsversion makes the method return without
        ' reading further, leaving every control as it was and giving no message.
        If filetyp = nc_einstellungsversion Then
            ' Fields are read in exactly the order save_nc_settings writes them, with booleans and
            ' length-prefixed strings mixed; moving, adding or removing a field on one side breaks
            ' every file and preset unless the other side and the version byte change with it.
            chk_programmstart.Checked = br.ReadBoolean
            edt_programmstart.Text = br.ReadString
            chk_programmende.Checked = br.ReadBoolean
            edt_programmende.Text = br.ReadString
            chk_werkzeugwechsel.Checked = br.ReadBoolean
            edt_werkzeugwechsel.Text = br.ReadString
            edt_xachse.Text = br.ReadString
            chk_xumdrehen.Checked = br.ReadBoolean
            edt_yachse.Text = br.ReadString
            chk_yumdrehen.Checked = br.ReadBoolean
            edt_zachse.Text = br.ReadString
            chk_zumdrehen.Checked = br.ReadBoolean
            edt_vorschubbefehl.Text = br.ReadString
            chk_vorschubbefehl.Checked = br.ReadBoolean
            edt_drehzahlbefehl.Text = br.ReadString
            chk_drehzahlbefehl.Checked = br.ReadBoolean
            edt_positionierbefehl.Text = br.ReadString
            edt_bewegungsbefehl.Text = br.ReadString
            edt_dezimaltrennzeichen.Text = br.ReadString
            edt_kommentarstart.Text = br.ReadString
            edt_kommentarende.Text = br.ReadString
            edt_kommentarlänge.Text = br.ReadString
            chk_kommentare.Checked = br.ReadBoolean
            edt_dateiendung.Text = br.ReadString
        End If
    End Sub

    Public Sub save_nc_settings(bw As System.IO.BinaryWriter)
        ' load_nc_settings reads this first value with ReadByte, so it has to be written as a
        ' single byte for the comparison there to match.
        bw.Write(nc_einstellungsversion)
        bw.Write(chk_programmstart.Checked)
        bw.Write(edt_programmstart.Text)
        bw.Write(chk_programmende.Checked)
        bw.Write(edt_programmende.Text)
        bw.Write(chk_werkzeugwechsel.Checked)
        bw.Write(edt_werkzeugwechsel.Text)
        bw.Write(edt_xachse.Text)
        bw.Write(chk_xumdrehen.Checked)
        bw.Write(edt_yachse.Text)
        bw.Write(chk_yumdrehen.Checked)
        bw.Write(edt_zachse.Text)
        bw.Write(chk_zumdrehen.Checked)
        bw.Write(edt_vorschubbefehl.Text)
        bw.Write(chk_vorschubbefehl.Checked)
        bw.Write(edt_drehzahlbefehl.Text)
        bw.Write(chk_drehzahlbefehl.Checked)
        bw.Write(edt_positionierbefehl.Text)
        bw.Write(edt_bewegungsbefehl.Text)
        bw.Write(edt_dezimaltrennzeichen.Text)
        bw.Write(edt_kommentarstart.Text)
        bw.Write(edt_kommentarende.Text)
        bw.Write(edt_kommentarlänge.Text)
        bw.Write(chk_kommentare.Checked)
        bw.Write(edt_dateiendung.Text)
    End Sub
#End Region

End Class
