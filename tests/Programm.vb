' Test helper: runs the program as it runs itself, on one UI thread with a message loop, and
' answers the modal dialogs and message boxes that the program shows.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Programm
    Private anker As Control
    Private antworten As New Queue(Of Action(Of Form))
    Private beantwortet As New HashSet(Of Form)
    ''' <summary>The captions and texts of the dialogs answered during the last im_programm call.</summary>
    Public gezeigt As New List(Of String)
    ''' <summary>Those answered while the program started.</summary>
    Public beim_start_gezeigt As New List(Of String)
    Public ReadOnly datenordner As String = Path.Combine(Path.GetTempPath(), "ixrefen-tests-" & Guid.NewGuid().ToString("N"))

    ''' <summary>Runs body on the program's UI thread; the program is started on the first call.</summary>
    Public Sub im_programm(ByVal body As Action)
        SyncLock antworten
            If anker Is Nothing Then
                starten()
                auf_ui(Sub() haupt.Show())
                beim_start_gezeigt.AddRange(gezeigt)
            End If
        End SyncLock
        gezeigt.Clear()
        auf_ui(body)
    End Sub

    Private Sub auf_ui(ByVal body As Action)
        Dim fehler As Exception = Nothing
        Dim lauf = anker.BeginInvoke(New MethodInvoker(Sub()
                                                           Try
                                                               body()
                                                           Catch ex As Exception
                                                               fehler = ex
                                                           End Try
                                                       End Sub))
        ' A dialog nobody answers would hold the whole run; it fails the test instead.
        If Not lauf.AsyncWaitHandle.WaitOne(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("Das Programm antwortet nicht; offen: " & String.Join(", ", gezeigt))
        If fehler IsNot Nothing Then Throw New Exception(fehler.Message, fehler)
    End Sub

    Private Sub starten()
        Directory.CreateDirectory(datenordner)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", datenordner)
        Dim bereit As New Threading.ManualResetEvent(False)
        Dim t As New Threading.Thread(Sub()
                                          anker = New Control()
                                          anker.CreateControl()
                                          Dim h = anker.Handle
                                          Dim uhr As New Timer() With {.Interval = 50}
                                          AddHandler uhr.Tick, AddressOf dialog_beantworten
                                          uhr.Start()
                                          bereit.Set()
                                          Application.Run()
                                      End Sub)
        t.IsBackground = True
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        bereit.WaitOne()
    End Sub

    ''' <summary>The program's main form, its default instance.</summary>
    Public Function haupt() As hauptklasse
        Return Global.Ixrefen.My.MyProject.Forms.hauptklasse
    End Function

    ''' <summary>The next modal dialog is handed to antwort instead of being closed.</summary>
    Public Sub bei_dialog(ByVal antwort As Action(Of Form))
        antworten.Enqueue(antwort)
    End Sub

    ''' <summary>The next modal dialog gets text in its first text box and is confirmed.</summary>
    Public Sub antworte(ByVal text As String)
        bei_dialog(Sub(f)
                       textfelder(f)(0).Text = text
                       bestätigen(f)
                   End Sub)
    End Sub

    Public Function textfelder(ByVal c As Control) As List(Of TextBox)
        Dim liste As New List(Of TextBox)
        For Each k As Control In c.Controls
            If TypeOf k Is TextBox Then liste.Add(k)
            liste.AddRange(textfelder(k))
        Next
        Return liste
    End Function

    Public Sub bestätigen(ByVal f As Form)
        If f.AcceptButton IsNot Nothing Then
            f.AcceptButton.PerformClick()
        Else
            f.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub dialog_beantworten(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible AndAlso beantwortet.Add(f) Then
                ' A dialog shown again (Mono reuses file dialogs and default instances) is answered again.
                Dim dialog = f
                AddHandler f.VisibleChanged, Sub() If Not dialog.Visible Then beantwortet.Remove(dialog)
                Dim texte As String = f.Text
                For Each k As Control In f.Controls
                    If TypeOf k Is Label Then texte &= " " & k.Text
                Next
                ' Mono's message box draws its text itself and keeps it in a private field.
                Dim meldung = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                If meldung IsNot Nothing Then texte &= " " & meldung.GetValue(f)
                gezeigt.Add(texte)
                If antworten.Count > 0 Then
                    antworten.Dequeue()(f)
                Else
                    f.DialogResult = DialogResult.Cancel
                End If
                Exit For
            End If
        Next
    End Sub

    ''' <summary>A left click on the drawing point x, y through the view's own mouse handlers.</summary>
    Public Sub klick(ByVal x As Single, ByVal y As Single)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, x2screen(x), y2screen(y), 0)
        haupt().Anzeige_MouseDown(haupt().Anzeige, e)
        haupt().Anzeige_MouseUp(haupt().Anzeige, e)
    End Sub

    ''' <summary>Writes a file into a fresh temporary folder and returns its path.</summary>
    Public Function datei(ByVal name As String, ByVal inhalt As String) As String
        Dim ordner As String = Path.Combine(datenordner, Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(ordner)
        Dim p As String = Path.Combine(ordner, name)
        File.WriteAllText(p, inhalt)
        Return p
    End Function

    ''' <summary>A DXF file with the given LINE entities, each as x1, y1, x2, y2.</summary>
    Public Function dxf_linien(ByVal ParamArray linien()() As Single) As String
        Dim s As New Text.StringBuilder("0" & vbCrLf & "SECTION" & vbCrLf & "2" & vbCrLf & "ENTITIES" & vbCrLf)
        For Each l In linien
            s.Append(String.Format(Globalization.CultureInfo.InvariantCulture, "0{4}LINE{4}8{4}0{4}10{4}{0}{4}20{4}{1}{4}30{4}0{4}11{4}{2}{4}21{4}{3}{4}31{4}0{4}", l(0), l(1), l(2), l(3), vbCrLf))
        Next
        s.Append("0" & vbCrLf & "ENDSEC" & vbCrLf & "0" & vbCrLf & "EOF" & vbCrLf)
        Return s.ToString()
    End Function
End Module
