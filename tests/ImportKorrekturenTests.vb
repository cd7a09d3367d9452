Public Class ImportKorrekturenTests
    ' A DXF with LWPOLYLINE entities whose group codes are padded to three places, each given as
    ' its flag 70 (Nothing for none) and x, y pairs.
    Private Function lwpolylinien(ByVal ParamArray linien() As Object) As String
        Dim s As New Text.StringBuilder("  0" & vbCrLf & "SECTION" & vbCrLf & "  2" & vbCrLf & "ENTITIES" & vbCrLf)
        For i = 0 To linien.Length - 1 Step 2
            Dim punkte As Integer() = linien(i + 1)
            s.Append("  0" & vbCrLf & "LWPOLYLINE" & vbCrLf & "  8" & vbCrLf & "0" & vbCrLf & " 90" & vbCrLf & punkte.Length \ 2 & vbCrLf)
            If linien(i) IsNot Nothing Then s.Append(" 70" & vbCrLf & linien(i) & vbCrLf)
            For k = 0 To punkte.Length - 1 Step 2
                s.Append(" 10" & vbCrLf & punkte(k) & vbCrLf & " 20" & vbCrLf & punkte(k + 1) & vbCrLf)
            Next
        Next
        s.Append("  0" & vbCrLf & "ENDSEC" & vbCrLf & "  0" & vbCrLf & "EOF" & vbCrLf)
        Return s.ToString()
    End Function

    Private Function linien_nach_öffnen(ByVal name As String, ByVal inhalt As String) As Integer
        Dim p = datei(name, inhalt)
        Dim n As Integer
        im_programm(Sub()
                        haupt().open_file(p)
                        n = haupt().dxf.linienzeiger
                    End Sub)
        Return n
    End Function

    <Fact>
    Public Sub aufgefuellte_gruppencodes_lesen_jedes_objekt_fuer_sich()
        ' An open polyline of 2 segments without flag 70, then a closed one of 3.
        Assert.Equal(5, linien_nach_öffnen("offen.dxf", lwpolylinien(Nothing, {0, 0, 10, 0, 10, 10}, 1, {20, 0, 30, 0, 30, 10})))
    End Sub

    <Fact>
    Public Sub lwpolyline_mit_flag_129_ist_geschlossen()
        Assert.Equal(3, linien_nach_öffnen("zu.dxf", lwpolylinien(129, {0, 0, 10, 0, 10, 10})))
    End Sub

    <Fact>
    Public Sub zweite_dxf_erbt_keine_linienmarken()
        Dim kreuz = datei("kreuz.dxf", dxf_linien({0, 10, 20, 10}, {10, 0, 10, 20}))
        Dim platte = datei("platte.dxf", dxf_linien({0, 0, 40, 0}, {40, 0, 40, 30}, {40, 30, 0, 30}, {0, 30, 0, 0}))
        im_programm(Sub()
                        Dim h = haupt()
                        ' A drill hole snapped to a point splits the crossing lines; the old ones
                        ' stay marked deleted until the next delete.
                        h.open_file(kreuz)
                        h.btn_bohrung.PerformClick()
                        h.btn_auf_punkt.PerformClick()
                        klick(2, 10)
                        h.open_file(platte)
                        h.btn_teil.PerformClick()
                        h.btn_halbautomatisch.PerformClick()
                        klick(20, 0)
                        Assert.Equal(4, h.dxf.linienzeiger)
                        Assert.Equal(1, h.fräsobjekte.konturenzeiger)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ascii_und_binaere_stl_geben_dieselbe_draufsicht()
        ' One facet with its lower edge from (0,0) to (10,5) at z 0 and its tip at z 10; ASCII
        ' STL needs more than five facets, so it holds the same one six times. Numbers may stand
        ' several spaces apart.
        Dim facette = "facet normal 0 0 1" & vbLf & "outer loop" & vbLf & "vertex 0 0 0" & vbLf & "vertex  10  5  0" & vbLf & "vertex 0 0 10" & vbLf & "endloop" & vbLf & "endfacet" & vbLf
        Dim ascii = datei("a.stl", "solid s" & vbLf & String.Concat(Enumerable.Repeat(facette, 6)) & "endsolid s" & vbLf)
        Dim binär = Path.Combine(Path.GetDirectoryName(ascii), "b.stl")
        Using w As New BinaryWriter(File.Create(binär))
            w.Write(New Byte(79) {})
            w.Write(1)
            For Each z As Single In {0, 0, 1, 0, 0, 0, 10, 5, 0, 0, 0, 10}
                w.Write(z)
            Next
            w.Write(CShort(0))
        End Using
        For Each p In {ascii, binär}
            im_programm(Sub()
                            bei_dialog(Sub(f) CType(f, dialog_stl).btn_oben.PerformClick())
                            haupt().open_file(p)
                            ' The dialog answerer takes each form once, so the next STL gets a new one.
                            Global.Ixrefen.My.MyProject.Forms.dialog_stl = Nothing
                            Dim l = haupt().dxf.linien(0)
                            Assert.Equal(1, haupt().dxf.linienzeiger)
                            Assert.Equal({0.0F, 0.0F, 10.0F, 5.0F}, {l.p1.x, l.p1.y, l.p2.x, l.p2.y})
                        End Sub)
        Next
    End Sub

    <Fact>
    Public Sub objekte_hinzufuegen_verschiebt_den_anfahrpunkt_mit()
        Dim projekt = Path.Combine(datenordner, "anfahrt.e25")
        im_programm(Sub()
                        Dim h = haupt()
                        platte(h)
                        anfahrpunkt(h)
                        projektdatei_speichern(projekt)
                        projektdatei_öffnen(projekt, True)
                        Dim alt = h.fräsobjekte.konturen(0)
                        Dim neu = h.fräsobjekte.konturen(1)
                        Assert.Equal(neu.originalpunkte(0).y - alt.originalpunkte(0).y, neu.anfahrpunkt.y - alt.anfahrpunkt.y, 3)
                        Assert.Equal(alt.anfahrpunkt.x, neu.anfahrpunkt.x)
                    End Sub)
    End Sub

    <Fact>
    Public Sub werkzeugliste_zweimal_oeffnen_verdoppelt_kein_werkzeug()
        Dim liste = Path.Combine(datenordner, "liste.wzl")
        im_programm(Sub()
                        werkzeugliste_speichern(liste)
                        werkzeugliste_öffnen(liste, False)
                        Dim n = werkzeuglistenzeiger
                        werkzeugliste_öffnen(liste, True)
                        Assert.Equal(n, werkzeuglistenzeiger)
                    End Sub)
    End Sub
End Class
