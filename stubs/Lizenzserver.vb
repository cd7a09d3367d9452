' Stand-in for the licence server that class_lizenz.registrieren asks (My.Settings.lizenzserver).
' It always refuses: every request is answered with "invalid". Listens on http://127.0.0.1:8080/.
Module Lizenzserver
    Sub Main()
        Dim listener As New Net.HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:8080/")
        listener.Start()
        Console.WriteLine("Lizenzserver (stand-in, always refuses) on http://127.0.0.1:8080/regserver.php")
        Do
            Dim context = listener.GetContext()
            Console.WriteLine(context.Request.Url.ToString())
            Dim antwort = Text.Encoding.ASCII.GetBytes("invalid")
            context.Response.OutputStream.Write(antwort, 0, antwort.Length)
            context.Response.Close()
        Loop
    End Sub
End Module
