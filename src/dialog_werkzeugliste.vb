' Adds a tool to, or edits one in, the shared tool list held in werkzeugliste, whose filled length
' is werkzeuglistenzeiger. The caller sets aktion before showing the dialog. OK or Enter runs
' fertig, which checks the name, writes the fields back, refreshes and selects the tool, then
' closes. Every close returns the program to selection mode.
Option Explicit On

Public Class dialog_werkzeugliste
    ''' <summary>
    ''' "new" appends an entry and "edit" overwrites the entry at aktuelleswerkzeug; any other value
    ''' makes fertig only close the dialog.
    ''' </summary>
    Public aktion As String

    Public Sub fertig()
        Dim sucher As Integer

        If aktion = "new" Then
            ' Names are lower-cased with a fixed en-US culture, so a duplicate is found regardless
            ' of case or machine locale. On a match, hinweis(25) is shown and the dialog stays
            ' open.
            For sucher = 0 To werkzeuglistenzeiger - 1
                If werkzeugliste(sucher).name.ToLower(New System.Globalization.CultureInfo("en-US", False)) = edt_name.Text.ToLower(New System.Globalization.CultureInfo("en-US", False)) Then
                    hinweis(25)
                    Exit Sub
                End If
            Next
            ' The new entry goes into the slot at the current count, which is raised only after
            ' every field is set. Each field is parsed with a fallback of 0, and CInt rounds
            ' halves to even, so 2.5 gives 2.
            werkzeugliste(werkzeuglistenzeiger).nummer = CInt(hauptklasse.string_2_single(edt_nummer.Text, 0))
            werkzeugliste(werkzeuglistenzeiger).name = edt_name.Text
            werkzeugliste(werkzeuglistenzeiger).durchmesser = hauptklasse.string_2_single(edt_durchmesser.Text, 0)
            werkzeugliste(werkzeuglistenzeiger).zustellung = hauptklasse.string_2_single(edt_zustellung.Text, 0)
            werkzeugliste(werkzeuglistenzeiger).lvorschub = hauptklasse.string_2_single(edt_lvorschub.Text, 0)
            werkzeugliste(werkzeuglistenzeiger).zvorschub = hauptklasse.string_2_single(edt_zvorschub.Text, 0)
            werkzeugliste(werkzeuglistenzeiger).senkrechteintauchen = Me.chk_senkrechteintauchen.Checked
            werkzeugliste(werkzeuglistenzeiger).drehzahl = hauptklasse.string_2_single(edt_drehzahl.Text, 0)
            werkzeuglistenzeiger = werkzeuglistenzeiger + 1
            werkzeuglistenupdate()
            selectwerkzeug(werkzeuglistenzeiger - 1)
        End If

        If aktion = "edit" Then
            For sucher = 0 To werkzeuglistenzeiger - 1
                ' The tool being edited is skipped, so keeping its own name is not a duplicate.
                If sucher <> aktuelleswerkzeug Then
                    If werkzeugliste(sucher).name.ToLower(New System.Globalization.CultureInfo("en-US", False)) = edt_name.Text.ToLower(New System.Globalization.CultureInfo("en-US", False)) Then
                        hinweis(25)
                        Exit Sub
                    End If
                End If
            Next
            ' Contours that use the old name are renamed before that name is overwritten below. In
            ' the other order, this comparison would look for the new name and miss them.
            For sucher = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
                If hauptklasse.fräsobjekte.konturen(sucher).werkzeug = modul_werkzeuge.werkzeugliste(aktuelleswerkzeug).name Then
                    hauptklasse.fräsobjekte.konturen(sucher).werkzeug = edt_name.Text
                End If
            Next
            werkzeugliste(aktuelleswerkzeug).nummer = CInt(hauptklasse.string_2_single(edt_nummer.Text, 0))
            werkzeugliste(aktuelleswerkzeug).name = edt_name.Text
            werkzeugliste(aktuelleswerkzeug).durchmesser = hauptklasse.string_2_single(edt_durchmesser.Text, 0)
            werkzeugliste(aktuelleswerkzeug).zustellung = hauptklasse.string_2_single(edt_zustellung.Text, 0)
            werkzeugliste(aktuelleswerkzeug).lvorschub = hauptklasse.string_2_single(edt_lvorschub.Text, 0)
            werkzeugliste(aktuelleswerkzeug).zvorschub = hauptklasse.string_2_single(edt_zvorschub.Text, 0)
            werkzeugliste(aktuelleswerkzeug).senkrechteintauchen = Me.chk_senkrechteintauchen.Checked
            werkzeugliste(aktuelleswerkzeug).drehzahl = hauptklasse.string_2_single(edt_drehzahl.Text, 0)
            werkzeuglistenupdate()
            selectwerkzeug(aktuelleswerkzeug)
            ' Only the edit branch triggers this full recalculation.
            hauptklasse.allesneuberechnen()
        End If
        ' Reached only when no duplicate name was found.
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        fertig()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub dialog_werkzeugliste_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs for every way of closing: OK, Cancel, Escape, a finished fertig or the window's own
        ' close.
        arbeitsmodusstarten(hauptklasse.am_selektieren)
    End Sub

    Private Sub dialog_werkzeugliste_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Enter and Escape mirror the OK and Cancel buttons.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            fertig()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub dialog_werkzeugliste_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

End Class
