''' <summary>
''' Checks that the NC settings on the settings tab survive a save and load through the program's
''' own buttons and file dialogs, that a file with a changed first byte leaves the fields as they
''' are, and that a cut-off file leads to two messages instead of an exception. It also checks that
''' closing the main window stores data that a freshly shown main window reads back. The helpers
''' fill each NC field with a value that depends on its position, read every field back as text, and
''' compare the arrays. Each test keeps the earlier state and restores it in Finally, so later tests
''' in the shared program see the original settings.
''' </summary>
Public Class EinstellungenTests
    Inherits Ansichtbedienung

    ''' <summary>The NC settings fields: every text box and check box on the NC group.</summary>
    Private Shared Function nc_felder() As List(Of Control)
        Return alle(haupt().grp_nc).Where(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is CheckBox).ToList()
    End Function

    ''' <summary>
    ''' Fields are counted from 1 in the order of alle. Text boxes get wert followed by the count,
    ''' for example "a3". A check box is checked when the parity of its position matches gerade, so
    ''' the calls with ("a", True) and ("b", False) differ in every field.
    ''' </summary>
    Private Shared Sub nc_setzen(ByVal wert As String, ByVal gerade As Boolean)
        Dim i As Integer
        For Each c In nc_felder()
            i += 1
            ' (i Mod 2 = 0) = gerade compares two Booleans; it is true for even positions when
            ' gerade is True and for odd ones when it is False.
            If TypeOf c Is CheckBox Then CType(c, CheckBox).Checked = (i Mod 2 = 0) = gerade Else c.Text = wert & i
        Next
    End Sub

    Private Shared Function nc_werte() As String()
        ' Check boxes are read as "True" or "False", so the result can be compared with one
        ' Assert.Equal.
        Return nc_felder().Select(Function(c) If(TypeOf c Is CheckBox, CType(c, CheckBox).Checked.ToString(), c.Text)).ToArray()
    End Function

    <Fact>
    Public Sub nc_einstellungen_speichern_und_laden_geben_jedes_feld_zurueck()
        ' New names on every run keep files from earlier runs out of the test.
        Dim p = Path.Combine(datenordner, Guid.NewGuid().ToString("N") & ".e2e")
        Dim q = Path.Combine(datenordner, Guid.NewGuid().ToString("N") & ".e2e")
        im_programm(Sub()
                        Dim h = haupt()
                        Dim vorher As New MemoryStream()
                        ' The current settings are kept in memory, written by the program's own
                        ' writer, so Finally can load them back.
                        h.save_nc_settings(New BinaryWriter(vorher))
                        Try
                            h.Tabs.SelectedTab = h.tab_einstellungen
                            ' The positional values are only meaningful while the NC group holds
                            ' exactly these 24 fields.
                            Assert.Equal(24, nc_felder().Count)
                            nc_setzen("a", True)
                            Dim soll = nc_werte()
                            datei_waehlen(p)
                            h.btn_einstellungenspeichern.PerformClick()
                            nc_setzen("b", False)
                            datei_waehlen(p)
                            h.btn_einstellungenladen.PerformClick()
                            Assert.Equal(soll, nc_werte())

                            ' A file of another version changes nothing.
                            Dim bytes = File.ReadAllBytes(p)
                            bytes(0) += 1
                            File.WriteAllBytes(q, bytes)
                            nc_setzen("c", False)
                            soll = nc_werte()
                            datei_waehlen(q)
                            h.btn_einstellungenladen.PerformClick()
                            Assert.Equal(soll, nc_werte())

                            ' A cut-off file is reported, not thrown.
                            File.WriteAllBytes(q, File.ReadAllBytes(p).Take(10).ToArray())
                            Dim n = gezeigt.Count
                            datei_waehlen(q)
                            h.btn_einstellungenladen.PerformClick()
                            ' A cut-off file must add exactly two entries to the shown messages.
                            Assert.Equal(n + 2, gezeigt.Count)
                        Finally
                            ' Writing left the stream at its end, so it is rewound before reading.
                            vorher.Position = 0
                            h.load_nc_settings(New BinaryReader(vorher))
                            h.Tabs.SelectedTab = h.tab_teil_erstellen
                        End Try
                    End Sub)
    End Sub

    <Fact>
    Public Sub schliessen_schreibt_die_daten_und_der_neustart_liest_sie()
        ' These are declared outside the lambda so Finally can restore the values it read.
        Dim endung As String = Nothing
        Dim höhe As String = Nothing
        im_programm(Sub()
                        Dim alt = haupt()
                        endung = alt.edt_dateiendung.Text
                        höhe = alt.edt_sicherheitshöhe.Text
                        Try
                            werkzeugliste_öffnen(Path.Combine(datenordner, "keine.wzl"), False)
                            ' The later assertion expects entry 0 to keep its name, so entry 1
                            ' must get its own copy here before it is renamed.
                            werkzeugliste(1) = werkzeugliste(0)
                            werkzeugliste(1).name = "Neustart"
                            ' The pointer counts the used entries, so the list now holds two
                            ' tools.
                            werkzeuglistenzeiger = 2
                            hauptklasse.rasterx = 7
                            alt.edt_dateiendung.Text = "nst"
                            alt.edt_sicherheitshöhe.Text = "33"
                            alt.Close()

                            ' What a new process starts with.
                            werkzeuglistenzeiger = 0
                            hauptklasse.rasterx = 10
                            hauptklasse.grundkonfigurationabgefragt = False
                            haupt().Show()
                            Assert.NotSame(alt, haupt())
                            Assert.Equal({"Fraeser 6,0mm", "Neustart"}, werkzeugliste.Take(werkzeuglistenzeiger).Select(Function(w) w.name))
                            Assert.Equal(7.0F, hauptklasse.rasterx)
                            Assert.Equal("nst", haupt().edt_dateiendung.Text)
                            Assert.Equal("33", haupt().edt_sicherheitshöhe.Text)
                            ' The first-start dialog must be among the texts shown at start but
                            ' not among those shown during the test.
                            Dim erstdialog = Global.Ixrefen.My.MyProject.Forms.dialog_grundkonfiguration.Text
                            Assert.Contains(beim_start_gezeigt, Function(t) t.StartsWith(erstdialog))
                            Assert.DoesNotContain(gezeigt, Function(t) t.StartsWith(erstdialog))
                        Finally
                            werkzeugliste_öffnen(Path.Combine(datenordner, "keine.wzl"), False)
                            hauptklasse.rasterx = 10
                            haupt().edt_dateiendung.Text = endung
                            haupt().edt_sicherheitshöhe.Text = höhe
                        End Try
                    End Sub)
    End Sub
End Class
