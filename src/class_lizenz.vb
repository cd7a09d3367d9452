Imports System.Management
Public Class class_lizenz
    ''' <summary>
    ''' Reads the volume serial of the drive that holds the system directory; Substring(0, 2) keeps
    ''' only the letter and colon, e.g. "C:". A failed WMI query is swallowed and leaves the ID
    ''' empty, and if several rows come back the last one wins.
    ''' </summary>
    Public Function GetDriveSerialNumber() As String
        Dim ID As String = ""
        Try
            Dim dsk As New ManagementObjectSearcher("SELECT VolumeSerialNumber FROM Win32_LogicalDisk Where Name = '" & Environment.SystemDirectory.Substring(0, 2) & "'")

            For Each disk As ManagementObject In dsk.Get()
                ID = disk.Properties("VolumeSerialNumber").Value.ToString()
            Next

        Catch ex As Exception
        End Try

        Return ID
    End Function

    ''' <summary>
    ''' Each character code is weighted by its position, so the first character adds nothing. For
    ''' serial "AB", version 2 and product 1: 65*0 + 66*1 = 66, then 66*2 - 17 + 133 = 248. prüfen
    ''' compares the stored licence value with this number.
    ''' </summary>
    Public Function computer_id(ByVal produkt As Integer, ByVal version As Integer) As Integer
        Dim code As String = GetDriveSerialNumber()

        Dim counter As Integer
        Dim c As Integer = 0
        For counter = 0 To code.Length - 1
            c += Asc(code(counter)) * counter
        Next

        computer_id = c * version - produkt * 17 + 133

        Return computer_id
    End Function

    Public Function prüfen(ByVal datenverzeichnis As String, ByVal produkt As Integer, ByVal version As Integer) As Boolean
        Dim lizenzdatei As String = datenverzeichnis + "\lizenz.dat"
        Dim id As Integer
        Dim regok As Boolean = False

        ' Dir returns an empty string for a missing file, so without a file the result stays
        ' False.
        If Dir(lizenzdatei) <> "" Then
            Dim fs As New System.IO.FileStream(lizenzdatei, IO.FileMode.Open)
            Dim w As New IO.BinaryReader(fs)
            id = w.ReadInt32

            If id = computer_id(produkt, version) Then
                regok = True
            End If

            w.Close()
            fs.Close()
        End If

        prüfen = regok
    End Function

    Public Function offline_id(ByVal product As Integer, ByVal version As Integer) As String
        ' Two-digit product, two-digit version, then a transformed computer_id; product 1, version
        ' 2 and id 248 give "01" + "02" + "2425" = "01022425".
        offline_id = Format(product, "00") + Format(version, "00") + ((computer_id(product, version) * 3 + 7) * 5 - 1330).ToString

    End Function

    ''' <summary>
    ''' Strips "Reg_", reads the number with Val and reverses a formula that depends on the product;
    ''' the Double result is rounded when stored in i. Any product other than 1 to 3, or a
    ''' conversion error, returns 0.
    ''' </summary>
    Public Function decode_offlinekey(ByVal offlinekey As String, ByVal produkt As Integer, ByVal version As Integer) As Integer
        Dim key As Integer
        Dim i As Integer = 0

        Try
            key = Val(offlinekey.Replace("Reg_", ""))
            Select Case produkt
                Case 1
                    i = ((key + 27) / 13 - 14) / 3 / version
                Case 2
                    i = ((key + 13) / 7 - 24) / 8 / version
                Case 3
                    i = ((key + 15) / 8 - 56) / 3 / version
            End Select
        Catch ex As Exception

        End Try

        decode_offlinekey = i

    End Function

    Public Sub registrieren(ByVal id As String, ByVal product As Integer, ByVal version As Integer, ByVal datenverzeichnis As String)
        Dim lizenzdatei As String = datenverzeichnis + "\lizenz.dat"
        Dim rückmeldung As String = ""
        Dim webclient As New System.Net.WebClient
        ' An id containing "Reg_" anywhere is checked offline; any other id is sent to the server
        ' named in My.Settings.
        If id.IndexOf("Reg_") >= 0 Then
            If decode_offlinekey(id, product, version) = computer_id(product, version) Then
                registrierung_erfolgreich(lizenzdatei, product, version)
            Else
                hinweis(19)
            End If
        Else
            Try
                rückmeldung = webclient.DownloadString(My.Settings.lizenzserver & "?id=" & id & "&product=" & product & "&version=" & version & "&computer=" & GetDriveSerialNumber())
            Catch ex As Exception
            End Try
            Select Case rückmeldung
                Case "ok"
                    registrierung_erfolgreich(lizenzdatei, product, version)
                Case "unknown"
                    hinweis(20)
                Case "invalid"
                    hinweis(21)
                Case "old version"
                    hinweis(22)
                ' A failed download leaves the reply empty, so it ends up here and shows the
                ' offline id.
                Case Else
                    MsgBox(languagestring(23) + offline_id(product, version))
            End Select
        End If


    End Sub

    Private Sub registrierung_erfolgreich(ByVal lizenzdatei As String, ByVal product As Integer, ByVal version As Integer)
        ' FileMode.Create replaces any older file with the single Int32 that prüfen reads back.
        Dim fs As New System.IO.FileStream(lizenzdatei, IO.FileMode.Create)
        Dim w As New IO.BinaryWriter(fs)
        w.Write(computer_id(product, version))

        w.Close()
        fs.Close()
        hinweis(24)

    End Sub

End Class
