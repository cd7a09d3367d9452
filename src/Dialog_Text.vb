''' <summary>
''' Previews text while it is being edited. Any change to the text, the checkbox or the numeric
''' fields calls textausgeben, which removes the temporary objects in hauptklasse.fräsobjekte and
''' generates new ones, either circular or straight. OK keeps them through temporary_2_normal, and
''' cancel refreshes hauptklasse. Every close restarts the work mode with am_selektieren.
''' </summary>
Public Class Dialog_Text
    Private Sub btn_abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_abbrechen.Click
        hauptklasse.Refresh()
        Arbeitsmodusmodul.hide_punktmodusbuttons()
        Me.Close()
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' Keeps the previewed objects before the dialog closes, which then also runs FormClosing.
        hauptklasse.fräsobjekte.temporary_2_normal()
        Arbeitsmodusmodul.hide_punktmodusbuttons()
        Me.Close()
    End Sub

    Sub textausgeben()
        ' Clears the objects from the previous call before new text is generated.
        hauptklasse.fräsobjekte.delete_temporary()
        If chk_kreisförmig.Checked Then
            ' Circular mode also passes diameter and start angle, and every field goes through
            ' string_2_single with the same second argument 10.
            hauptklasse.schrift.kreistextausgeben(edt_text.Text, hauptklasse.string_2_single(edt_schriftgröße.Text, 10), hauptklasse.string_2_single(edt_durchmesser.Text, 10), hauptklasse.string_2_single(edt_startwinkel.Text, 10), hauptklasse.string_2_single(edt_frästiefe.Text, 10))
        Else
            hauptklasse.schrift.textausgeben(edt_text.Text, hauptklasse.string_2_single(edt_schriftgröße.Text, 10), hauptklasse.string_2_single(edt_frästiefe.Text, 10))
        End If
    End Sub

    ''' <summary>
    ''' One handler covers all six inputs, so any edit regenerates the preview at once.
    ''' </summary>
    Private Sub input(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_kreisförmig.CheckedChanged, edt_text.TextChanged, edt_schriftgröße.TextChanged, edt_durchmesser.TextChanged, edt_startwinkel.TextChanged, edt_frästiefe.TextChanged
        textausgeben()
    End Sub

    Private Sub Dialog_Text_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every way of closing: OK, cancel or the window's close button.
        Arbeitsmodusmodul.arbeitsmodusstarten(hauptklasse.am_selektieren)
    End Sub

    Private Sub Dialog_Text_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class
