Public Class selektionsdialog
    ' für Auswahl bei mehrdeutiger Kontur
    Public auswahl As Integer

    Public Sub beenden()

        ' auswahl für später merken
        auswahl = -1
        ' The first name match wins; if none matches, auswahl stays -1.
        For i = 0 To (fräsobjekte.konturenzeiger - 1)      ' für alle Konturen
            ' ist das die gesuchte Kontur?
            If fräsobjekte.konturen(i).name = selektionsliste.SelectedItem Then
                auswahl = i
                Exit For
            End If
        Next

        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes on the first selection change, so one click decides.
    ''' </summary>
    Private Sub selektionsliste_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles selektionsliste.SelectedIndexChanged
        beenden()
    End Sub
End Class
