''' <summary>
''' Builds a rectangular grid of copies of the selected contours as a live preview, rebuilt whenever
''' any of the four count or spacing fields changes. Each rebuild first removes the previous
''' temporary copies. It then appends one copy of each selected contour for every grid cell except
''' the first, and shifts all of the copy's point lists and its approach point by column and row
''' times spacing. OK or Enter keep the copies through temporary_2_normal, while Abbrechen, Escape
''' or closing the window delete them. Every exit returns to the selection working mode.
''' </summary>
Public Class dialog_kacheln

    Sub erzeugekachelung()

        Dim zaehlery As Integer
        Dim zaehlerx As Integer
        Dim zaehlerobjekt As Integer
        Dim duplikatzaehler As Integer

        Dim abstandx As Single
        Dim abstandy As Single

        ' Both spacings are read once per rebuild and apply to every copy; the column spacing
        ' shifts x and the row spacing shifts y.
        abstandx = hauptklasse.string_2_single(edt_abstandx.Text, 1)
        abstandy = hauptklasse.string_2_single(edt_abstandy.Text, 1)


        ' Removing the old preview first keeps repeated text changes from piling up copies,
        ' because every keystroke runs a full rebuild.
        hauptklasse.fräsobjekte.delete_temporary()

        ' The upper bound is the parsed count minus one, so a count of 3 gives columns 0 to 2. A
        ' count of 0 or less runs no column, and the bound is evaluated only once when the loop
        ' starts.
        For zaehlerx = 0 To hauptklasse.string_2_single(edt_anzahlx.Text, 1) - 1

            For zaehlery = 0 To hauptklasse.string_2_single(edt_anzahly.Text, 1) - 1

                ' The originals occupy cell (0,0), so that cell is skipped. A 2 by 3 grid
                ' therefore makes 5 copies of each selected contour.
                If (zaehlerx <> 0) Or (zaehlery <> 0) Then

                    ' The counter numbers grid cells, not contours. All copies made for the same
                    ' cell get the same "Kopie" number in their names.
                    duplikatzaehler = duplikatzaehler + 1

                    ' VB evaluates the end of a For loop once, so copies appended inside this loop
                    ' lie beyond the bound and are never duplicated again.
                    For zaehlerobjekt = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1

                        If hauptklasse.fräsobjekte.konturen(zaehlerobjekt).selected = True Then

                            ' The code reads the new copy back at index konturenzeiger - 1, so it
                            ' depends on duplizieren appending the copy at the end of the list.
                            hauptklasse.fräsobjekte.duplizieren(zaehlerobjekt, 0, 0, True)
                            hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).name = hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).name & " (Kopie " & duplikatzaehler & ")"
                            Dim listenpunktezaehler As Integer

                            ' Each copied point is computed from the source contour's point, not
                            ' from the copy's current point, so the result is absolute. For
                            ' example, source x 10 in column 2 with spacing 25 gives 60.
                            For listenpunktezaehler = 0 To hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).originalpunktzeiger - 1
                                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).originalpunkte(listenpunktezaehler).x = hauptklasse.fräsobjekte.konturen(zaehlerobjekt).originalpunkte(listenpunktezaehler).x + (zaehlerx * abstandx)
                                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).originalpunkte(listenpunktezaehler).y = hauptklasse.fräsobjekte.konturen(zaehlerobjekt).originalpunkte(listenpunktezaehler).y + (zaehlery * abstandy)
                            Next listenpunktezaehler
                            For listenpunktezaehler = 0 To hauptklasse.fräsobjekte.konturen(zaehlerobjekt).offsetpunktzeiger - 1
                                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).offsetpunkte(listenpunktezaehler).x = hauptklasse.fräsobjekte.konturen(zaehlerobjekt).offsetpunkte(listenpunktezaehler).x + (zaehlerx * abstandx)
                                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).offsetpunkte(listenpunktezaehler).y = hauptklasse.fräsobjekte.konturen(zaehlerobjekt).offsetpunkte(listenpunktezaehler).y + (zaehlery * abstandy)
                            Next listenpunktezaehler
                            ' The copy's point count is set equal to the source's count after its
                            ' points have been written.
                            hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).offsetpunktzeiger = hauptklasse.fräsobjekte.konturen(zaehlerobjekt).offsetpunktzeiger

                            For listenpunktezaehler = 0 To hauptklasse.fräsobjekte.konturen(zaehlerobjekt).räumpunktzeiger - 1
                                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).räumpunkte(listenpunktezaehler).x = hauptklasse.fräsobjekte.konturen(zaehlerobjekt).räumpunkte(listenpunktezaehler).x + (zaehlerx * abstandx)
                                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).räumpunkte(listenpunktezaehler).y = hauptklasse.fräsobjekte.konturen(zaehlerobjekt).räumpunkte(listenpunktezaehler).y + (zaehlery * abstandy)
                            Next listenpunktezaehler
                            hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).räumpunktzeiger = hauptklasse.fräsobjekte.konturen(zaehlerobjekt).räumpunktzeiger


                            For listenpunktezaehler = 0 To hauptklasse.fräsobjekte.konturen(zaehlerobjekt).unterbrechungszeiger - 1
                                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).unterbrechungspunkte(listenpunktezaehler).x = hauptklasse.fräsobjekte.konturen(zaehlerobjekt).unterbrechungspunkte(listenpunktezaehler).x + (zaehlerx * abstandx)
                                hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).unterbrechungspunkte(listenpunktezaehler).y = hauptklasse.fräsobjekte.konturen(zaehlerobjekt).unterbrechungspunkte(listenpunktezaehler).y + (zaehlery * abstandy)
                            Next listenpunktezaehler
                            hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).unterbrechungszeiger = hauptklasse.fräsobjekte.konturen(zaehlerobjekt).unterbrechungszeiger


                            ' The approach point gets the same cell offset, so the copy is entered
                            ' at the matching position.
                            hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).anfahrpunkt.x = hauptklasse.fräsobjekte.konturen(zaehlerobjekt).anfahrpunkt.x + (zaehlerx * abstandx)
                            hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger - 1).anfahrpunkt.y = hauptklasse.fräsobjekte.konturen(zaehlerobjekt).anfahrpunkt.y + (zaehlery * abstandy)

                        End If

                    Next zaehlerobjekt

                End If

            Next zaehlery

        Next zaehlerx

        ' Redraws the main view so that the new preview grid appears at once.
        hauptklasse.Refresh()

    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click

        ' Turns the preview copies into normal contours before the window closes.
        hauptklasse.fräsobjekte.temporary_2_normal()

        Call arbeitsmodusstarten(hauptklasse.am_selektieren)
        Me.Close()

    End Sub

    Private Sub btn_abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_abbrechen.Click

        hauptklasse.fräsobjekte.delete_temporary()

        Call arbeitsmodusstarten(hauptklasse.am_selektieren)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Each change, including partly typed text, rebuilds the whole grid from the current field
    ''' values.
    ''' </summary>
    Private Sub edt_anzahlx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edt_anzahlx.TextChanged

        erzeugekachelung()

    End Sub

    Private Sub edt_anzahly_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edt_anzahly.TextChanged

        erzeugekachelung()

    End Sub

    Private Sub edt_abstandx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edt_abstandx.TextChanged

        erzeugekachelung()

    End Sub

    Private Sub edt_abstandy_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edt_abstandy.TextChanged

        erzeugekachelung()

    End Sub

    Private Sub dialog_kacheln_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Closing by the title bar acts like Abbrechen. After OK no copy is temporary any more.
        hauptklasse.fräsobjekte.delete_temporary()
        Call arbeitsmodusstarten(hauptklasse.am_selektieren)

    End Sub

    Private Sub dialog_kacheln_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Enter acts like OK and keeps the copies.
        If e.KeyCode = Keys.Enter Then

            hauptklasse.fräsobjekte.temporary_2_normal()
            Call arbeitsmodusstarten(hauptklasse.am_selektieren)
            Me.Close()

        End If

        ' Escape acts like Abbrechen and discards the copies.
        If e.KeyCode = Keys.Escape Then

            hauptklasse.fräsobjekte.delete_temporary()
            Call arbeitsmodusstarten(hauptklasse.am_selektieren)
            Me.Close()

        End If

    End Sub

    Private Sub dialog_kacheln_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

    End Sub

End Class
