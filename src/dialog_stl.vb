''' <summary>
''' Converts three rotation angles in degrees into a 3x3 rotation matrix stored in the public
''' rmatrix field. Each of the six buttons builds the matrix from one fixed angle set and then
''' closes the dialog, so a caller reads rmatrix once the dialog has closed.
''' </summary>
Public Class dialog_stl

    ''' <summary>
    ''' Bounds of 2 give a 3x3 array indexed 0 to 2, which keeps the last matrix built.
    ''' </summary>
    Public rmatrix(2, 2) As Single 'hiermit eine würfelfläche einstellen

    Public Sub berechne_rotationsmatrix(x As Single, y As Single, z As Single)
        'Umrechnen in Bogenmaß
        x = x / 180 * Math.PI
        y = y / 180 * Math.PI
        z = z / 180 * Math.PI

        'Rotationsmatrix xyz
        rmatrix(0, 0) = Math.Cos(z) * Math.Cos(y)
        rmatrix(0, 1) = Math.Cos(z) * Math.Sin(y) * Math.Sin(x) - Math.Sin(z) * Math.Cos(x)
        rmatrix(0, 2) = Math.Cos(z) * Math.Sin(y) * Math.Cos(x) + Math.Sin(z) * Math.Sin(x)
        rmatrix(1, 0) = Math.Sin(z) * Math.Cos(y)
        rmatrix(1, 1) = Math.Sin(z) * Math.Sin(y) * Math.Sin(x) + Math.Cos(z) * Math.Cos(x)
        rmatrix(1, 2) = Math.Sin(z) * Math.Sin(y) * Math.Cos(x) - Math.Cos(z) * Math.Sin(x)
        rmatrix(2, 0) = -Math.Sin(y)
        rmatrix(2, 1) = Math.Cos(y) * Math.Sin(x)
        rmatrix(2, 2) = Math.Cos(y) * Math.Cos(x)
    End Sub

    Private Sub btn_oben_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_oben.Click
        berechne_rotationsmatrix(0, 0, 0)
        Me.Close()
    End Sub

    Private Sub btn_hinten_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_hinten.Click
        ' With x = 90 the rows are about (1,0,0), (0,0,-1), (0,1,0), since cos(π/2) is not exactly
        ' zero in floating point.
        berechne_rotationsmatrix(90, 0, 0)
        Me.Close()
    End Sub

    Private Sub btn_vorne_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_vorne.Click
        berechne_rotationsmatrix(-90, 0, 0)
        Me.Close()
    End Sub

    Private Sub btn_links_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_links.Click
        berechne_rotationsmatrix(0, -90, 0)
        Me.Close()
    End Sub

    Private Sub btn_rechts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_rechts.Click
        berechne_rotationsmatrix(0, 90, 0)
        Me.Close()
    End Sub

    Private Sub btn_unten_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_unten.Click
        ' With y = 180 the matrix is about diag(-1, 1, -1).
        berechne_rotationsmatrix(0, 180, 0)
        Me.Close()
    End Sub

End Class
