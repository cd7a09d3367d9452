''' <summary>
''' Reads the raw block's width and length from the two text fields into the shared variables
''' rohmaterialblockbreite and rohmaterialblocklänge through string_2_single, then closes; Enter
''' does the same, and Escape closes without storing anything.
''' </summary>
Public Class dialog_rohmaterial

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        rohmaterialblockbreite = string_2_single(edt_breite.Text, 0)
        rohmaterialblocklänge = string_2_single(edt_länge.Text, 0)
        'zurück zum Hauptbildschirm
        Me.Close()
    End Sub

    Private Sub dialog_rohmaterial_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter repeats the OK button's two assignments, so a change to one path must be copied to
        ' the other.
        If e.KeyCode = Keys.Enter Then
            'ButtonOK simulieren

            rohmaterialblockbreite = string_2_single(edt_breite.Text, 0)
            rohmaterialblocklänge = string_2_single(edt_länge.Text, 0)
            'zurück zum Hauptbildschirm
            Me.Close()
        End If

        If e.KeyCode = Keys.Escape Then
            'zurück zum Hauptbildschirm
            Me.Close()
        End If
    End Sub

    Private Sub dialog_rohmaterial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
