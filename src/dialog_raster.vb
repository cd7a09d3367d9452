Public Class dialog_raster

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        rasterx = string_2_single(edt_rasterx.Text, rasterx)
        rastery = string_2_single(edt_rastery.Text, rastery)
        'zurück zum Hauptbildschirm
        Me.Close()
    End Sub

    ''' <summary>
    ''' KeyPreview is on, so the form sees Enter and Escape even while a text box has focus.
    ''' Enter stores like OK, Escape stores nothing.
    ''' </summary>
    Private Sub dialog_raster_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then btn_OK.PerformClick()
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
