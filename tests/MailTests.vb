Public Class MailTests
    ' A minimal SMTP server on 127.0.0.3:25 (SmtpClient's port) for one connection; it offers no
    ' AUTH and writes every line it receives into mitschrift. It stops after 10 s at the latest.
    Private Shared Function smtp_server(ByVal mitschrift As Text.StringBuilder) As Threading.Thread
        Dim server As New Net.Sockets.TcpListener(Net.IPAddress.Parse("127.0.0.3"), 25)
        server.Start()
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              ' Poll takes microseconds: 10,000,000 is 10 s; if no
                                              ' client connects by then the thread ends and the
                                              ' listener stops.
                                              If Not server.Server.Poll(10000000, Net.Sockets.SelectMode.SelectRead) Then Exit Sub
                                              Using c = server.AcceptTcpClient()
                                                  c.ReceiveTimeout = 10000
                                                  Dim r As New StreamReader(c.GetStream())
                                                  Dim w As New StreamWriter(c.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                                                  ' True between the DATA reply and the line ".",
                                                  ' during which mail lines get no reply of their own.
                                                  Dim daten = False
                                                  w.WriteLine("220 test")
                                                  Do
                                                      Dim zeile = r.ReadLine()
                                                      If zeile Is Nothing Then Exit Do
                                                      mitschrift.Append(zeile & vbCrLf)
                                                      If daten Then
                                                          ' The lone "." ends the mail body and is answered
                                                          ' with 250, as SMTP requires.
                                                          If zeile = "." Then daten = False : w.WriteLine("250 ok")
                                                      ElseIf zeile.StartsWith("DATA") Then
                                                          daten = True : w.WriteLine("354 go")
                                                      ElseIf zeile.StartsWith("QUIT") Then
                                                          w.WriteLine("221 bye") : Exit Do
                                                      Else
                                                          w.WriteLine("250 ok")
                                                      End If
                                                  Loop
                                              End Using
                                          Catch ex As IOException
                                          Finally
                                              ' Stopping in Finally frees port 25 also after a
                                              ' timeout or a broken connection.
                                              server.Stop()
                                          End Try
                                      End Sub)
        t.Start()
        Return t
    End Function

    ' Runs body on the UI thread with the SMTP host setting pointed at 127.0.0.3.
    Private Shared Sub mit_smtp_127_0_0_3(ByVal body As Action(Of hauptklasse))
        ' The old value is kept and written back in Finally so later tests see the setting
        ' unchanged.
        Dim alt = Global.Ixrefen.My.MySettings.Default("smtpserver")
        Global.Ixrefen.My.MySettings.Default("smtpserver") = "127.0.0.3"
        Try
            im_programm(Sub() body(haupt()))
        Finally
            Global.Ixrefen.My.MySettings.Default("smtpserver") = alt
        End Try
    End Sub

    <Fact>
    Public Sub einstellungen_gehen_als_anhang_per_mail()
        Dim p = datei("steuerung.e2e", "")
        Dim mitschrift As New Text.StringBuilder()
        Dim server = smtp_server(mitschrift)
        mit_smtp_127_0_0_3(Sub(h)
                               ' The file must be closed before sending so it can be read for the
                               ' attachment.
                               Using bw As New BinaryWriter(File.Create(p))
                                   h.save_nc_settings(bw)
                               End Using
                               h.dlg_save_einstellungen.FileName = p
                               h.sende_nc_einstellungen("1234: Testfraese")
                           End Sub)
        ' 15 s is longer than the server's own 10 s limits, so a false result means the thread
        ' hung.
        Assert.True(server.Join(15000))
        Dim mail = mitschrift.ToString()
        ' Counting the parts split by a DATA line gives the number of mails sent; exactly one is
        ' expected.
        Assert.Equal(1, mail.Split({vbCrLf & "DATA" & vbCrLf}, StringSplitOptions.None).Length - 1)
        Assert.Contains("1234: Testfraese", mail)
        Assert.Contains("filename=steuerung.e2e", mail)
        ' Line breaks are removed because the encoded attachment is wrapped over several lines in
        ' the mail.
        Assert.Contains(Convert.ToBase64String(File.ReadAllBytes(p)), mail.Replace(vbCrLf, ""))
        ' The sent file can be saved over again.
        File.Open(p, FileMode.Create).Close()
    End Sub

    <Fact>
    Public Sub ohne_gespeicherte_einstellungen_kehrt_senden_still_zurueck()
        ' No server is listening here; the test passes as long as sending with an empty file name
        ' returns without throwing.
        mit_smtp_127_0_0_3(Sub(h)
                               h.dlg_save_einstellungen.FileName = ""
                               h.sende_nc_einstellungen("1234: ")
                           End Sub)
    End Sub
End Class
