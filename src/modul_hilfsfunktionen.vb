''' <summary>
''' Keeps a shared start time, which timestart sets from Now.
''' </summary>
Module modul_hilfsfunktionen
    Public startzeit As Date
    Public Sub timestart()
        startzeit = Now
    End Sub
    Public Sub timestop()
    End Sub

End Module
