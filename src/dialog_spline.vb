''' <summary>
''' OK only closes this dialog, and the help button passes a tutorial web address to Process.Start,
''' which opens it with the system's default handler.
''' </summary>
Public Class dialog_spline

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        'zurück zum Hauptbildschirm
        Me.Close()
    End Sub

    Private Sub pic_en_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btn_splinehilfe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_splinehilfe.Click
        System.Diagnostics.Process.Start("http://www.cam-tutorials.example/e25_spline.php")
    End Sub
End Class
