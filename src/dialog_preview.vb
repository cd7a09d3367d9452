Public Class dialog_preview

    ''' <summary>
    ''' programmieren sets the range; every paint of the main window reads the bar's value.
    ''' </summary>
    Private Sub scroll_sim_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles scroll_sim.ValueChanged
        lbl_preview.Text = "Vorschau bis Objekt " & scroll_sim.Value & " von " & hauptklasse.aktuellereihenfolge
        hauptklasse.Refresh()
    End Sub

    Private Sub chk_räumkonturenausblenden_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_räumkonturenausblenden.CheckedChanged
        hauptklasse.Refresh()
    End Sub

    ''' <summary>
    ''' Closing only hides the dialog, because paint_show_programm still reads its controls.
    ''' </summary>
    Private Sub dialog_preview_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub
End Class
