' Opening drawings: HPGL, point lists, STL through its view dialog, and projects the program cannot read.
Public Class ZeichnungTests
    Private Shared Function groesse() As String
        Dim d = hauptklasse.dxf
        ' The line count and the largest x and y, rounded to three places, e.g. "4 100 50".
        Return d.linienzeiger & " " & Math.Round(d.max_x, 3) & " " & Math.Round(d.max_y, 3)
    End Function

    ''' <summary>The view was zoomed far in; after opening, the whole drawing is in the view again.</summary>
    Private Shared Sub eingepasst(ByVal öffnen As Action)
        ' Opening must undo this zoom, or the check below fails.
        zoom *= 40
        öffnen()
        Dim a = haupt().Anzeige, d = hauptklasse.dxf
        ' Screen y grows downward, so max_y must land at or below pixel 0 and y 0 at or above the
        ' bottom.
        Assert.True(x2screen(0) >= 0 And x2screen(d.max_x) <= a.Width And y2screen(d.max_y) >= 0 And y2screen(0) <= a.Height)
    End Sub

    <Fact>
    Public Sub hpgl_oeffnen_liest_die_stiftwege_in_millimetern()
        Dim alt = datei("platte.dxf", dxf_linien({0, 0, 10, 0}, {10, 0, 10, 10}, {10, 10, 0, 10}, {0, 10, 0, 0}))
        ' 40 plotter units are one millimetre; the pen-up move draws nothing.
        Dim p = datei("platte.plt", "IN;" & vbLf & "SP1;" & vbLf & "PU400 800;" & vbLf & "PD4400 800;" & vbLf & "PD4400 2800;" & vbLf &
                      "PD400 2800;" & vbLf & "PD400 800;" & vbLf & "PU;" & vbLf)
        im_programm(Sub()
                        haupt().open_file(alt)
                        haupt().btn_zauberstab.PerformClick()
                        eingepasst(Sub() haupt().open_file(p))
                        ' The pen-down strokes span 4000 × 2000 units, that is 100 × 50 mm.
                        Assert.Equal("4 100 50", groesse())
                        ' Opening the HPGL file also drops the contour the wand made from the
                        ' earlier drawing.
                        Assert.Equal(0, hauptklasse.fräsobjekte.konturenzeiger)
                    End Sub)
    End Sub

    <Fact>
    Public Sub punktliste_oeffnen_verbindet_die_punkte()
        ' Five points, the first repeated at the end, give four lines that close, so the wand
        ' finds one contour.
        Dim p = datei("punkte.txt", "0 0 0" & vbCrLf & "100 0 0" & vbCrLf & "100 50 0" & vbCrLf & "0 50 0" & vbCrLf & "0 0 0" & vbCrLf)
        im_programm(Sub()
                        eingepasst(Sub() haupt().open_file(p))
                        Assert.Equal("4 100 50", groesse())
                        haupt().btn_zauberstab.PerformClick()
                        Assert.Equal(1, hauptklasse.fräsobjekte.konturenzeiger)
                    End Sub)
    End Sub

    <Fact>
    Public Sub stl_oeffnen_fragt_die_ansicht_und_nimmt_den_umriss()
        ' A box 10 x 20 x 30 as twelve triangles; from the top its outline would be 10 x 20.
        Dim ecke = Function(i As Integer) String.Format("vertex {0} {1} {2}", (i And 1) * 10, (i >> 1 And 1) * 20, (i >> 2 And 1) * 30)
        Dim s As New Text.StringBuilder("solid kiste" & vbLf)
        ' Each face lists four corners in order and is split into two triangles along its
        ' diagonal.
        For Each f In {({0, 2, 6, 4}), ({1, 3, 7, 5}), ({0, 1, 5, 4}), ({2, 3, 7, 6}), ({0, 1, 3, 2}), ({4, 5, 7, 6})}
            For Each dreieck In {({f(0), f(1), f(2)}), ({f(0), f(2), f(3)})}
                s.Append("facet normal 0 0 0" & vbLf & "outer loop" & vbLf)
                For Each i In dreieck
                    s.Append(ecke(i) & vbLf)
                Next
                s.Append("endloop" & vbLf & "endfacet" & vbLf)
            Next
        Next
        Dim p = datei("kiste.stl", s.ToString() & "endsolid" & vbLf)
        im_programm(Sub()
                        ' The front view keeps x and z, so the outline is 10 × 30, not the top
                        ' view's 10 × 20.
                        bei_dialog(Sub(f) CType(f, dialog_stl).btn_vorne.PerformClick())
                        eingepasst(Sub() haupt().open_file(p))
                        Assert.Equal("4 10 30", groesse())
                    End Sub)
        Assert.Single(gezeigt)
    End Sub

    <Fact>
    Public Sub projekt_anderer_version_meldet_und_laesst_die_zeichnung()
        Dim p = datei("platte.dxf", dxf_linien({0, 0, 10, 0}, {10, 0, 10, 10}))
        ' Version one above the current and one below the minimum, each with the language string
        ' index its notice must hold.
        For Each fall In {Tuple.Create(c_aktuelledateiversion_projektdatei + 1, 1), Tuple.Create(c_mindestdateiversion_projektdatei - 1, 0)}
            Dim e25 = datei("alt.e25", "")
            ' The file holds nothing but the version number's bytes.
            File.WriteAllBytes(e25, BitConverter.GetBytes(fall.Item1))
            im_programm(Sub() haupt().open_file(p))
            im_programm(Sub() haupt().open_file(e25))
            Assert.Single(gezeigt)
            Assert.Contains(languagestring(fall.Item2), gezeigt(0))
            im_programm(Sub() Assert.Equal(2, hauptklasse.dxf.linienzeiger))
        Next
        ' A cut-off project is reported too.
        Dim kurz = datei("kurz.e25", "")
        ' The current version is followed by a single number and then nothing, so reading the
        ' project runs out of data.
        File.WriteAllBytes(kurz, BitConverter.GetBytes(c_aktuelledateiversion_projektdatei).Concat(BitConverter.GetBytes(5)).ToArray())
        im_programm(Sub() haupt().open_file(kurz))
        Assert.Single(gezeigt)
        im_programm(Sub() Assert.Equal(2, hauptklasse.dxf.linienzeiger))
    End Sub
End Class
