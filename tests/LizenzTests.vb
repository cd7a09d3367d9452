''' <summary>
''' Points the license server setting at a one-shot local HTTP listener that answers "invalid". It
''' then registers a key and checks the request URL and the single message shown. It also checks
''' that the license stays invalid, saving stays disabled and no license file is written. The
''' setting is restored and the listener closed in Finally, before the request is checked.
''' </summary>
Public Class LizenzTests
    <Fact>
    Public Sub online_schluessel_abgelehnt_schreibt_keine_lizenz()
        ' Binding to port 0 lets the system pick a free port; it is released again so the
        ' HttpListener can take it.
        Dim frei As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        frei.Start()
        Dim adresse = "http://127.0.0.1:" & CType(frei.LocalEndpoint, Net.IPEndPoint).Port & "/"
        frei.Stop()
        Dim server As New Net.HttpListener()
        server.Prefixes.Add(adresse)
        server.Start()
        Dim anfrage As Uri = Nothing
        ' Only one request is served; the callback keeps its URL for the checks after the program
        ' has run.
        server.BeginGetContext(Sub(ar)
                                   Dim c = server.EndGetContext(ar)
                                   anfrage = c.Request.Url
                                   Dim antwort = Text.Encoding.ASCII.GetBytes("invalid")
                                   c.Response.OutputStream.Write(antwort, 0, antwort.Length)
                                   c.Response.Close()
                               End Sub, Nothing)
        Dim alt = Global.Ixrefen.My.MySettings.Default("lizenzserver")
        Global.Ixrefen.My.MySettings.Default("lizenzserver") = adresse & "regserver.php"
        Try
            im_programm(Sub()
                            Dim h = haupt()
                            ' The arguments "ABCD-1234", 2 and 3 must appear in the query as id,
                            ' product and version.
                            h.lizenzinfo.registrieren("ABCD-1234", 2, 3, hauptklasse.datenverzeichnis)
                            Assert.False(h.lizenzinfo.prüfen(hauptklasse.datenverzeichnis, 2, 3))
                            Assert.False(h.mnu_dateispeichern.Enabled)
                        End Sub)
        Finally
            Global.Ixrefen.My.MySettings.Default("lizenzserver") = alt
            server.Close()
        End Try
        Assert.Equal("/regserver.php", anfrage.AbsolutePath)
        Assert.StartsWith("?id=ABCD-1234&product=2&version=3&computer=", anfrage.Query)
        Assert.Equal(1, gezeigt.Count)
        ' Exactly one message is shown, and it carries language string 21.
        Assert.Contains(languagestring(21), gezeigt(0))
        Assert.False(File.Exists(Path.Combine(datenordner, "Ixrefen", "lizenz.dat")))
    End Sub
End Class
