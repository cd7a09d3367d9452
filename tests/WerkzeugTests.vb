''' <summary>
''' Checks tool list editing in the main window: adding, editing, deleting and assigning tools, and
''' saving and opening tool lists. anfang opens the square drawing and the default list.
''' werkzeugdialog answers the next tool dialog with a name and a diameter. zeile_klicken stands in
''' for a click on a grid row. Contours name their tool, so renaming a tool renames it in contours,
''' and a tool in use may not be deleted. Tests that change the list reload keine.wzl in Finally, so
''' later tests start with the single default tool.
''' </summary>
Public Class WerkzeugTests
    Inherits Ansichtbedienung

    ''' <summary>The square drawing and the default tool list, as at a first start.</summary>
    Private Shared Sub anfang()
        quadrat_oeffnen()
        werkzeugliste_öffnen(Path.Combine(datenordner, "keine.wzl"), False)
    End Sub

    Private Shared Sub zweites_werkzeug(ByVal name As String)
        ' The second tool starts as tool 0 with a new name, and the count and grid are updated to
        ' show two tools.
        werkzeugliste(1) = werkzeugliste(0)
        werkzeugliste(1).name = name
        werkzeuglistenzeiger = 2
        werkzeuglistenupdate()
    End Sub

    Private Shared Sub zeile_klicken(ByVal zeile As Integer)
        ' The protected OnCellClick is reached through reflection, which raises the grid's
        ' CellClick as a user click on column 0 of the row would.
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(haupt().dg_werkzeuge, {New DataGridViewCellEventArgs(0, zeile)})
    End Sub

    Private Shared Sub werkzeugdialog(ByVal name As String, ByVal durchmesser As String)
        bei_dialog(Sub(f)
                       Dim d = CType(f, dialog_werkzeugliste)
                       d.edt_name.Text = name
                       d.edt_durchmesser.Text = durchmesser
                       ' Posted, so that the notice for a refused name, which leaves the dialog
                       ' open, is answered too.
                       d.BeginInvoke(New MethodInvoker(Sub()
                                                           d.OK_Button.PerformClick()
                                                           ' If the dialog is still open after OK because the
                                                           ' name was refused, Cancel closes it, so the test
                                                           ' does not wait on it.
                                                           If d.Visible Then d.Cancel_Button.PerformClick()
                                                       End Sub))
                   End Sub)
    End Sub

    <Fact>
    Public Sub werkzeug_hinzufuegen_und_bearbeiten_benennt_seine_konturen_um()
        im_programm(Sub()
                        Try
                            anfang()
                            werkzeugdialog("Bohrer 3", "3")
                            haupt().btn_werkzeug_add.PerformClick()
                            Assert.Equal(2, haupt().dg_werkzeuge.Rows.Count)
                            ' The new tool becomes the current one, so the drill below uses it.
                            Assert.Equal(1, aktuelleswerkzeug)
                            Assert.Equal(3.0F, werkzeuginfo("Bohrer 3").durchmesser)

                            haupt().bohrung(pkt(0, 0))
                            werkzeugdialog("Bohrer 3,5", "3,5")
                            haupt().btn_werkzeug_edit.PerformClick()
                            Assert.Equal("Bohrer 3,5", hauptklasse.fräsobjekte.konturen(0).werkzeug)
                            ' A decimal comma is accepted, and "3,5" reads as 3.5.
                            Assert.Equal(3.5F, werkzeuginfo("Bohrer 3,5").durchmesser)

                            ' A name already in the list, in any case, is refused.
                            werkzeugdialog("FRAESER 6,0MM", "1")
                            haupt().btn_werkzeug_add.PerformClick()
                            Assert.Contains(languagestring(25), String.Join(" ", gezeigt))
                            Assert.Equal(2, werkzeuglistenzeiger)
                            werkzeugdialog("fraeser 6,0mm", "1")
                            haupt().btn_werkzeug_edit.PerformClick()
                            ' Edit also refuses the name, so tool 1 keeps its name.
                            Assert.Equal("Bohrer 3,5", werkzeugliste(1).name)
                        Finally
                            werkzeugliste_öffnen(Path.Combine(datenordner, "keine.wzl"), False)
                        End Try
                    End Sub)
    End Sub

    <Fact>
    Public Sub werkzeug_loeschen_nur_wenn_unbenutzt_und_nicht_das_letzte()
        im_programm(Sub()
                        anfang()
                        zweites_werkzeug("Zweiter")
                        selectwerkzeug(1)
                        haupt().bohrung(pkt(0, 0))
                        haupt().btn_werkzeug_delete.PerformClick()
                        ' Tool 1 is in use by the drill, so the delete is refused with language
                        ' string 15.
                        Assert.Contains(languagestring(15), String.Join(" ", gezeigt))
                        Assert.Equal(2, werkzeuglistenzeiger)

                        hauptklasse.fräsobjekte.delete_kontur(0)
                        selectwerkzeug(1)
                        haupt().btn_werkzeug_delete.PerformClick()
                        Assert.Equal(1, werkzeuglistenzeiger)
                        Assert.Equal(1, haupt().dg_werkzeuge.Rows.Count)
                        Assert.Equal("Fraeser 6,0mm", werkzeugliste(0).name)

                        haupt().btn_werkzeug_delete.PerformClick()
                        ' Deleting the only tool is refused with language string 16.
                        Assert.Contains(languagestring(16), String.Join(" ", gezeigt))
                        Assert.Equal(1, werkzeuglistenzeiger)
                    End Sub)
    End Sub

    <Fact>
    Public Sub zeilenklick_weist_werkzeug_zu_und_suchen_waehlt_seine_konturen()
        im_programm(Sub()
                        Try
                            anfang()
                            zweites_werkzeug("Zweiter")
                            haupt().bohrung(pkt(0, 0))
                            haupt().bohrung(pkt(100, 0))
                            Dim k = hauptklasse.fräsobjekte.konturen
                            k(1).selected = True
                            zeile_klicken(1)
                            ' The row click gives its tool only to the selected contour k(1) and
                            ' makes that tool the current one.
                            Assert.Equal({"Fraeser 6,0mm", "Zweiter"}, {k(0).werkzeug, k(1).werkzeug})
                            Assert.Equal(1, aktuelleswerkzeug)

                            hauptklasse.fräsobjekte.deselect_all()
                            zeile_klicken(0)
                            haupt().btn_zeige_werkzeugverwendung.PerformClick()
                            ' Showing the usage of tool 0 selects only the contours that use it.
                            Assert.Equal({True, False}, {k(0).selected, k(1).selected})
                        Finally
                            werkzeugliste_öffnen(Path.Combine(datenordner, "keine.wzl"), False)
                        End Try
                    End Sub)
    End Sub

    <Fact>
    Public Sub werkzeugliste_oeffnen_liest_alle_felder_und_behaelt_nur_benutzte()
        Dim p = Path.Combine(datenordner, Guid.NewGuid().ToString("N") & ".wzl")
        im_programm(Sub()
                        Try
                            anfang()
                            zweites_werkzeug("Schaft 3")
                            With werkzeugliste(1)
                                ' Every field is set to a distinct value, so reading the list back
                                ' shows whether each one was stored.
                                .nummer = 4 : .durchmesser = 3 : .zustellung = 1.5 : .lvorschub = 500 : .zvorschub = 50
                                .senkrechteintauchen = False : .drehzahl = 12000
                            End With
                            Dim schaft = werkzeugliste(1)
                            datei_waehlen(p)
                            haupt().mnu_werkzeuglistespeichern.PerformClick()

                            werkzeugliste(0).name = "Alt"
                            werkzeugliste(1).name = "Benutzt"
                            werkzeuglistenupdate()
                            selectwerkzeug(1)
                            haupt().bohrung(pkt(0, 0))
                            datei_waehlen(p)
                            haupt().mnu_werkzeuglisteöffnen.PerformClick()
                            ' "Alt" is unused and dropped, "Benutzt" is kept first because the
                            ' drill uses it, and the file's two tools follow in their saved order.
                            Assert.Equal({"Benutzt", "Fraeser 6,0mm", "Schaft 3"}, werkzeugliste.Take(werkzeuglistenzeiger).Select(Function(w) w.name))
                            Assert.Equal(schaft, werkzeugliste(2))
                        Finally
                            werkzeugliste_öffnen(Path.Combine(datenordner, "keine.wzl"), False)
                        End Try
                    End Sub)
    End Sub

    <Fact>
    Public Sub werkzeugliste_oeffnen_berechnet_die_konturen_neu()
        Dim p = Path.Combine(datenordner, Guid.NewGuid().ToString("N") & ".wzl")
        im_programm(Sub()
                        Try
                            anfang()
                            selectwerkzeug(0)
                            datei_waehlen(p)
                            haupt().mnu_werkzeuglistespeichern.PerformClick()
                            haupt().btn_zauberstab.PerformClick()
                            Dim k = hauptklasse.fräsobjekte.konturen(0)
                            Dim alt = k.get_kontur_bereich().p1.x
                            ' The diameter -2 × alt - 2 shrinks the radius by 1. With the 6 mm
                            ' tool and the edge at x 0, alt is -3, the new diameter is 4, and p1.x
                            ' becomes -2, which is alt + 1.
                            werkzeugdialog(werkzeugliste(0).name, hauptklasse.single_2_string(-2 * alt - 2))
                            haupt().btn_werkzeug_edit.PerformClick()
                            Assert.Equal(alt + 1, k.get_kontur_bereich().p1.x)
                            datei_waehlen(p)
                            haupt().mnu_werkzeuglisteöffnen.PerformClick()
                            ' Reopening the saved list brings the old diameter back, and the
                            ' contour is recomputed with it.
                            Assert.Equal(alt, k.get_kontur_bereich().p1.x)
                        Finally
                            werkzeugliste_öffnen(Path.Combine(datenordner, "keine.wzl"), False)
                        End Try
                    End Sub)
    End Sub
End Class
