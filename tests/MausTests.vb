' Mouse and keyboard through the program's own handlers and the X server, for the tests.
Public Module Maus
    ' Presses or releases Shift on the main window through the X server; the program reads it
    ' from its own key events.
    Public Sub shift(ByVal h As hauptklasse, ByVal aktion As String)
        xdotool(aktion & " --window " & h.Handle.ToString & " shift", Function() ((Control.ModifierKeys And Keys.Shift) <> 0) = (aktion = "keydown"))
    End Sub

    ' Runs xdotool on the test's display and lets the program take the X events in, until
    ' fertig holds (at most 5 s).
    Public Sub xdotool(ByVal argumente As String, ByVal fertig As Func(Of Boolean))
        Process.Start("xdotool", argumente).WaitForExit()
        Dim bis = Date.Now.AddSeconds(5)
        Do Until fertig() Or Date.Now > bis
            Application.DoEvents()
        Loop
    End Sub

    ' Opens a 40 x 30 plate, makes its part contour and selects it.
    Public Sub platte(ByVal h As hauptklasse)
        h.open_file(datei("platte.dxf", dxf_linien({0, 0, 40, 0}, {40, 0, 40, 30}, {40, 30, 0, 30}, {0, 30, 0, 0})))
        h.btn_zauberstab.PerformClick()
        klick(-3, 15)
    End Sub

    ' Gives the selected plate contour a start point on its lower path and an approach point
    ' 10 below the plate, by the button and two clicks.
    Public Sub anfahrpunkt(ByVal h As hauptklasse)
        h.btn_anfahrpunkt.PerformClick()
        klick(20, -3)
        klick(20, -10)
        Assert.True(h.fräsobjekte.konturen(0).has_anfahrpunkt)
    End Sub
End Module

Public Class MausTests
    ' The selected contours, "L" for the left rectangle and "R" for the right one.
    Private Function gewählt(ByVal h As hauptklasse) As String
        Dim l, r As Boolean
        For i = 0 To h.fräsobjekte.konturenzeiger - 1
            If h.fräsobjekte.konturen(i).selected Then
                If h.fräsobjekte.konturen(i).originalpunkte(0).x < 50 Then l = True Else r = True
            End If
        Next
        Return If(l, "L", "") & If(r, "R", "")
    End Function

    <Fact>
    Public Sub klick_waehlt_naechste_kontur_und_shift_klick_fuegt_hinzu()
        ' The right rectangle stands higher: Automatik takes a rectangle whose lower edge lies on
        ' the line of another's lower edge for a hole.
        Dim p = datei("zwei.dxf", dxf_linien({0, 0, 40, 0}, {40, 0, 40, 30}, {40, 30, 0, 30}, {0, 30, 0, 0},
                                             {60, 5, 100, 5}, {100, 5, 100, 35}, {100, 35, 60, 35}, {60, 35, 60, 5}))
        im_programm(Sub()
                        Dim h = haupt()
                        h.open_file(p)
                        h.btn_zauberstab.PerformClick()
                        Assert.Equal(2, h.fräsobjekte.konturenzeiger)
                        ' Clicks go on the offset paths, 3 outside the rectangles.
                        klick(-3, 15)
                        Assert.Equal("L", gewählt(h))
                        klick(103, 15)
                        Assert.Equal("R", gewählt(h))
                        Assert.True(h.edt_tiefe.Visible)
                        shift(h, "keydown")
                        Try
                            klick(-3, 15)
                        Finally
                            shift(h, "keyup")
                        End Try
                        Assert.Equal("LR", gewählt(h))
                    End Sub)
    End Sub
End Class
