''' <summary>
''' Helpers for the view, tool and settings tests: the program's dialogs, keys, clicks and picture.
''' </summary>
Public MustInherit Class Ansichtbedienung
    ''' <summary>The next file dialog gets this path typed into its name field and is confirmed.</summary>
    Protected Shared Sub datei_waehlen(ByVal pfad As String)
        ' Only editable combo boxes (style DropDown) get the path; boxes of style DropDownList or
        ' Simple are left alone. Confirming in the same handler means the dialog returns as soon
        ' as it opens.
        bei_dialog(Sub(f)
                       For Each c In alle(f).OfType(Of ComboBox)()
                           If c.DropDownStyle = ComboBoxStyle.DropDown Then c.Text = pfad
                       Next
                       bestätigen(f)
                   End Sub)
    End Sub

    ''' <summary>
    ''' Walks the tree depth first, so each control comes right before its own children. The control
    ''' passed in is not part of the list, and a control with no children gives an empty list.
    ''' </summary>
    Protected Shared Function alle(ByVal c As Control) As List(Of Control)
        Dim l As New List(Of Control)
        For Each k As Control In c.Controls
            l.Add(k)
            l.AddRange(alle(k))
        Next
        Return l
    End Function

    ''' <summary>A key pressed on the form, as its KeyPreview sees it.</summary>
    Protected Shared Sub taste(ByVal f As Form, ByVal k As Keys)
        ' OnKeyDown is protected, so it is reached through reflection. It raises the form's
        ' KeyDown event directly, with no focus or message loop needed. It is looked up on
        ' Control, but the call is virtual, so an override in the form still runs.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyEventArgs(k)})
    End Sub

    ''' <summary>
    ''' The fields are set on the implicit return variable named like the function, which End
    ''' Function returns.
    ''' </summary>
    Protected Shared Function pkt(ByVal x As Single, ByVal y As Single) As hauptklasse.punktstruktur
        pkt.x = x
        pkt.y = y
    End Function

    ''' <summary>Opens a 100 x 100 square drawing; this resets drawing and contours.</summary>
    Protected Shared Sub quadrat_oeffnen()
        ' Four lines make the outline of the square from (0,0) to (100,100).
        haupt().open_file(datei("quadrat.dxf", dxf_linien({0, 0, 100, 0}, {100, 0, 100, 100}, {100, 100, 0, 100}, {0, 100, 0, 0})))
        haupt().Tabs.SelectedTab = haupt().tab_teil_erstellen
        ' The origin is set back to (0,0), so an origin clicked by an earlier test does not carry
        ' over.
        hauptklasse.nullpunkt = pkt(0, 0)
    End Sub
End Class

''' <summary>
''' Each test drives the running program through its menus and buttons, then reads the result back
''' from shared program state or the drawn picture.
''' </summary>
Public Class AnsichtTests
    Inherits Ansichtbedienung

    <Fact>
    Public Sub zoom_plus_und_minus_zoomen_um_die_mitte()
        im_programm(Sub()
                        quadrat_oeffnen()
                        ' One zoom step multiplies the zoom by 1.15. The distance from the view
                        ' centre to x 100 must grow by the same factor, which shows the zoom keeps
                        ' the centre fixed. For example, 200 pixels becomes 230, with one pixel
                        ' allowed for rounding.
                        Dim z = zoom
                        Dim abstand = x2screen(100) - anzeigemittelpunktx
                        haupt().mnu_zoomin.PerformClick()
                        Assert.Equal(z * 1.15, zoom, 3)
                        Assert.InRange(x2screen(100) - anzeigemittelpunktx, abstand * 1.15 - 1, abstand * 1.15 + 1)
                        ' Zooming out divides by the same factor, so both the zoom and the
                        ' distance come back to their first values.
                        haupt().mnu_zoomout.PerformClick()
                        Assert.Equal(z, zoom, 3)
                        Assert.InRange(x2screen(100) - anzeigemittelpunktx, abstand - 1, abstand + 1)
                    End Sub)
    End Sub

    <Fact>
    Public Sub raster_ok_und_enter_speichern_escape_nicht_und_punkte_rasten_ein()
        im_programm(Sub()
                        Try
                            quadrat_oeffnen()
                            ' The dialog opens modally inside the menu click, so its answer is
                            ' registered before the click. With Keys.None the answer is the OK
                            ' button; any other key is sent to the form through taste.
                            Dim eingabe = Sub(x As String, y As String, k As Keys)
                                              bei_dialog(Sub(f)
                                                             Dim d = CType(f, dialog_raster)
                                                             d.edt_rasterx.Text = x
                                                             d.edt_rastery.Text = y
                                                             If k = Keys.None Then d.btn_OK.PerformClick() Else taste(d, k)
                                                         End Sub)
                                              haupt().mnu_raster.PerformClick()
                                          End Sub
                            eingabe("7", "4", Keys.None)
                            Assert.Equal({7.0F, 4.0F}, {hauptklasse.rasterx, hauptklasse.rastery})
                            eingabe("9", "9", Keys.Escape)
                            Assert.Equal({7.0F, 4.0F}, {hauptklasse.rasterx, hauptklasse.rastery})
                            ' The text "2,5" is expected to be stored as 2.5.
                            eingabe("5", "2,5", Keys.Enter)
                            Assert.Equal({5.0F, 2.5F}, {hauptklasse.rasterx, hauptklasse.rastery})

                            haupt().btn_bohrung.PerformClick()
                            haupt().btn_auf_raster.PerformClick()
                            ' On a 5 by 2.5 grid, x 12.4 lies nearer 10 than 15. For y, 13.9 is
                            ' 1.1 from 15 but 1.4 from 12.5, so the hole lands at (10, 15).
                            klick(12.4, 13.9)
                            Dim p = hauptklasse.fräsobjekte.konturen(0).originalpunkte(0)
                            Assert.Equal({10.0F, 15.0F}, {p.x, p.y})
                        Finally
                            ' The grid and the selection tool are restored even when an assertion
                            ' fails, so later tests in the same program start alike.
                            hauptklasse.rasterx = 10
                            hauptklasse.rastery = 10
                            haupt().btn_selektieren.PerformClick()
                        End Try
                    End Sub)
    End Sub

    <Fact>
    Public Sub rohmaterialblock_wird_in_seiner_groesse_gezeichnet()
        im_programm(Sub()
                        Try
                            quadrat_oeffnen()
                            Dim eingabe = Sub(breite As String, länge As String, k As Keys)
                                              bei_dialog(Sub(f)
                                                             Dim d = CType(f, dialog_rohmaterial)
                                                             d.edt_breite.Text = breite
                                                             d.edt_länge.Text = länge
                                                             If k = Keys.None Then d.btn_OK.PerformClick() Else taste(d, k)
                                                         End Sub)
                                              haupt().mnu_rohmaterialblock.PerformClick()
                                          End Sub
                            ' The right edge at x 47 is red, at half the length; nothing is drawn at 57.
                            eingabe("47", "26", Keys.None)
                            ' The block is 47 wide and 26 long, so the pixel at (47, 13) sits on
                            ' its right edge at half its length and must have the block's colour.
                            Dim b = malen()
                            Assert.Equal(Color.FromArgb(255, 127, 127).ToArgb(), b.GetPixel(x2screen(47), y2screen(13)).ToArgb())
                            Assert.Equal(Color.White.ToArgb(), b.GetPixel(x2screen(57), y2screen(13)).ToArgb())
                            ' Enter stores too; a block with no width is not drawn.
                            eingabe("0", "26", Keys.Enter)
                            Assert.Equal(Color.White.ToArgb(), malen().GetPixel(x2screen(47), y2screen(13)).ToArgb())
                        Finally
                            ' A block of size 0 is not drawn, as the width-0 check above shows, so
                            ' this leaves later pictures unaffected.
                            hauptklasse.rohmaterialblockbreite = 0
                            hauptklasse.rohmaterialblocklänge = 0
                        End Try
                    End Sub)
    End Sub

    <Fact>
    Public Sub dxf_ausblenden_zeichnet_die_zeichnung_nicht()
        im_programm(Sub()
                        quadrat_oeffnen()
                        ' The point (63, 100) lies on the square's top edge. The drawing's lines
                        ' are painted DimGray there, and toggling the menu twice restores them.
                        Dim grau = Color.DimGray.ToArgb()
                        Assert.Equal(grau, malen().GetPixel(x2screen(63), y2screen(100)).ToArgb())
                        haupt().mnu_dxfausblenden.PerformClick()
                        Assert.NotEqual(grau, malen().GetPixel(x2screen(63), y2screen(100)).ToArgb())
                        haupt().mnu_dxfausblenden.PerformClick()
                        Assert.Equal(grau, malen().GetPixel(x2screen(63), y2screen(100)).ToArgb())
                    End Sub)
    End Sub
End Class
