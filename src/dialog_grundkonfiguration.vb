''' <summary>
''' A dialog where choosing an entry in lst_steuerung loads that preset through hauptklasse, and a
''' non-empty edt_steuerung text is copied to hauptklasse.steuerung when the dialog closes.
''' </summary>
Public Class dialog_grundkonfiguration

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' An empty field leaves hauptklasse.steuerung unchanged; Close then raises FormClosing,
        ' which repeats this guarded assignment.
        If edt_steuerung.Text <> "" Then
            hauptklasse.steuerung = edt_steuerung.Text
        End If
        Me.Close()
    End Sub

    Private Sub lst_steuerung_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_steuerung.SelectedIndexChanged
        ' SelectedIndex is -1 when the selection is cleared, which skips the preset load.
        If lst_steuerung.SelectedIndex > -1 Then
            hauptklasse.voreinstellungladen(lst_steuerung.Text)
        End If
    End Sub

    Private Sub dialog_grundkonfiguration_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This covers closing by any route, not only OK, with the same empty-text rule.
        If edt_steuerung.Text <> "" Then
            hauptklasse.steuerung = edt_steuerung.Text
        End If
    End Sub

    Private Sub dialog_grundkonfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The field starts empty so nothing carries over from an earlier entry.
        edt_steuerung.Text = ""
    End Sub
End Class
