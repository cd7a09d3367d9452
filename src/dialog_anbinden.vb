''' <summary>
''' Dialog that spreads evenly spaced tabs (unterbrechungen) over the contours of type kt_teil and
''' kt_loch held in hauptklasse.fräsobjekte, with separate settings for each type. On OK it reads
''' the settings, handles each checked category, then recalculates and repaints the main form and
''' closes. Cancel closes without changing anything.
''' </summary>
Public Class dialog_anbinden
    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        Dim mindestlänge_teil, zusatzlänge_teil, anbindungslänge_teil As Single
        Dim anzahl_teil, anzahl_loch As Integer
        Dim mindestlänge_loch, zusatzlänge_loch, anbindungslänge_loch As Single
        Dim mindeststück_loch, mindeststück_teil As Integer

        Dim unterbrechungszähler, konturzähler As Integer


        ' The count settings come back as Single and are stored in Integer variables, so they are
        ' rounded on assignment.
        mindestlänge_teil = hauptklasse.string_2_single(edt_minlänge_teil.Text, 100.0)
        mindeststück_teil = hauptklasse.string_2_single(edt_minstück_teil.Text, 1.0)
        zusatzlänge_teil = hauptklasse.string_2_single(edt_zusatzlänge_teil.Text, 100.0)
        anbindungslänge_teil = hauptklasse.string_2_single(edt_anbindungslänge_teil.Text, 1.0)


        mindestlänge_loch = hauptklasse.string_2_single(edt_minlänge_loch.Text, 100.0)
        mindeststück_loch = hauptklasse.string_2_single(edt_minstück_loch.Text, 1.0)
        zusatzlänge_loch = hauptklasse.string_2_single(edt_zusatzlänge_loch.Text, 100.0)
        anbindungslänge_loch = hauptklasse.string_2_single(edt_anbindungslänge_loch.Text, 1.0)
        If chk_anbindungen_teile.Checked Then
            ' Only the first konturenzeiger entries of konturen are in use, so only those are
            ' visited.
            For konturzähler = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
                If hauptklasse.fräsobjekte.konturen(konturzähler).typ = hauptklasse.kt_teil Then
                    ' Contours not longer than the minimum length keep whatever tabs they already
                    ' had.
                    If hauptklasse.fräsobjekte.konturen(konturzähler).offsetkonturlänge > mindestlänge_teil Then
                        ' The Double quotient is rounded to the nearest integer, with halves going
                        ' to the even number. For example, 350 / 100 = 3.5 gives 4 tabs, but 250 /
                        ' 100 = 2.5 gives 2.
                        anzahl_teil = hauptklasse.fräsobjekte.konturen(konturzähler).offsetkonturlänge / zusatzlänge_teil
                        If anzahl_teil < mindeststück_teil Then anzahl_teil = mindeststück_teil
                        ' Both arrays are only regrown when the count would exceed their upper
                        ' bound, and they get 10 spare slots. ReDim without Preserve clears old
                        ' entries, which is harmless because every entry in use is rewritten
                        ' below.
                        If anzahl_teil > UBound(hauptklasse.fräsobjekte.konturen(konturzähler).unterbrechungen) Then
                            ReDim hauptklasse.fräsobjekte.konturen(konturzähler).unterbrechungen(anzahl_teil + 10)
                            ReDim hauptklasse.fräsobjekte.konturen(konturzähler).unterbrechungspunkte(anzahl_teil + 10)
                        End If
                        For unterbrechungszähler = 0 To anzahl_teil - 1
                            ' Each position is the fraction of the contour length at the middle of
                            ' one of anzahl_teil equal segments. With 4 tabs this gives 0.125,
                            ' 0.375, 0.625 and 0.875.
                            hauptklasse.fräsobjekte.konturen(konturzähler).unterbrechungen(unterbrechungszähler) = (unterbrechungszähler + 0.5) * (1.0 / anzahl_teil)
                        Next
                        ' unterbrechungszeiger marks how many entries of unterbrechungen are
                        ' valid, so stale values beyond it are ignored.
                        hauptklasse.fräsobjekte.konturen(konturzähler).unterbrechungszeiger = anzahl_teil
                        hauptklasse.fräsobjekte.konturen(konturzähler).unterbrechungslänge = anbindungslänge_teil
                    End If
                End If
            Next
        End If

        ' Holes go through the same steps as parts, using their own length, count and tab-length
        ' settings.
        If chk_anbindungen_löcher.Checked Then
            For konturzähler = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
                If hauptklasse.fräsobjekte.konturen(konturzähler).typ = hauptklasse.kt_loch Then
                    If hauptklasse.fräsobjekte.konturen(konturzähler).offsetkonturlänge > mindestlänge_loch Then
                        anzahl_loch = hauptklasse.fräsobjekte.konturen(konturzähler).offsetkonturlänge / zusatzlänge_loch
                        If anzahl_loch < mindeststück_loch Then anzahl_loch = mindeststück_loch
                        If anzahl_loch > UBound(hauptklasse.fräsobjekte.konturen(konturzähler).unterbrechungen) Then
                            ReDim hauptklasse.fräsobjekte.konturen(konturzähler).unterbrechungen(anzahl_loch + 10)
                            ReDim hauptklasse.fräsobjekte.konturen(konturzähler).unterbrechungspunkte(anzahl_loch + 10)
                        End If
                        For unterbrechungszähler = 0 To anzahl_loch - 1
                            hauptklasse.fräsobjekte.konturen(konturzähler).unterbrechungen(unterbrechungszähler) = (unterbrechungszähler + 0.5) * (1.0 / anzahl_loch)
                        Next
                        hauptklasse.fräsobjekte.konturen(konturzähler).unterbrechungszeiger = anzahl_loch
                        hauptklasse.fräsobjekte.konturen(konturzähler).unterbrechungslänge = anbindungslänge_loch
                    End If
                End If
            Next
        End If

        ' All contours are recomputed before Refresh so that the repaint shows the new tabs.
        My.Forms.hauptklasse.allesneuberechnen()
        My.Forms.hauptklasse.Refresh()
        Me.Close()
    End Sub

    Private Sub btn_abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_abbrechen.Click
        Me.Close()
    End Sub

End Class
