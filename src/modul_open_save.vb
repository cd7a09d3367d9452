''' <summary>
''' Reads and writes three binary file types as BinaryWriter/BinaryReader field sequences: project
''' files (drawing lines, milling contours, tools, milling direction and origin), tool list files,
''' and settings files. Each file starts with an Int32 version number, and every reader consumes
''' fields in exactly the order its matching writer produced them, so any field added on one side
''' must be added at the same position on the other. Project and tool list loading can replace the
''' current data or append to it. Appended contours are moved above the existing ones, and appended
''' tools are merged by case-insensitive name. The data lives in shared state: hauptklasse,
''' werkzeugliste and werkzeuglistenzeiger.
''' </summary>
Module modul_open_save

    ''' <summary>
    ''' Version written into new project files; projektdatei_öffnen accepts any version from
    ''' c_mindestdateiversion_projektdatei up to this value, and skips the fields that older
    ''' versions stored differently.
    ''' </summary>
    Public Const c_aktuelledateiversion_projektdatei As Integer = 1007
    ''' <summary>
    ''' Oldest project version the reader still accepts; lower numbers are rejected with hinweis(0).
    ''' </summary>
    Public Const c_mindestdateiversion_projektdatei As Integer = 1002

    ''' <summary>
    ''' The tool list reader accepts only this exact version.
    ''' </summary>
    Public Const c_aktuelledateiversion_werkzeugliste As Integer = 1002

    ''' <summary>
    ''' The settings reader accepts only this exact version; files with any other number are
    ''' ignored.
    ''' </summary>
    Public Const c_aktuelledateiversion_einstellungen As Integer = 1023

    ''' <summary>
    ''' Guards a count read from the file before it is used to size arrays: each entry needs at
    ''' least bytes_je_eintrag bytes, so a count larger than the remaining bytes allow, or a
    ''' negative one, cannot be valid and raises EndOfStreamException, which the caller's Catch
    ''' turns into a message.
    ''' </summary>
    Private Function anzahl_prüfen(ByVal anzahl As Integer, ByVal bytes_je_eintrag As Integer, ByVal stream As System.IO.Stream) As Integer
        ' CLng keeps the product from overflowing Int32; e.g. anzahl 1000 with 16 bytes per line
        ' needs 16000 bytes, so with only 12000 bytes left after Position the call throws.
        If anzahl < 0 OrElse CLng(anzahl) * bytes_je_eintrag > stream.Length - stream.Position Then
            Throw New System.IO.EndOfStreamException()
        End If
        Return anzahl
    End Function

    ''' <summary>
    ''' Writes the whole project in the fixed order version, drawing lines, contours, tools,
    ''' trailer, and returns the written file size in bytes; FileMode.Create overwrites an existing
    ''' file.
    ''' </summary>
    Public Function projektdatei_speichern(ByVal datei As String) As Integer
        Dim stream As New System.IO.FileStream(datei, System.IO.FileMode.Create)
        Dim dateiwriter As New System.IO.BinaryWriter(stream)

        dateiwriter.Write(c_aktuelledateiversion_projektdatei)

        ' Drawing block: line count, the two extents, then four Singles per line, which is the 16
        ' bytes per entry the reader checks.
        dateiwriter.Write(hauptklasse.dxf.linienzeiger)
        dateiwriter.Write(hauptklasse.dxf.max_x)
        dateiwriter.Write(hauptklasse.dxf.max_y)
        For i = 0 To hauptklasse.dxf.linienzeiger - 1
            dateiwriter.Write(hauptklasse.dxf.linien(i).p1.x)
            dateiwriter.Write(hauptklasse.dxf.linien(i).p1.y)
            dateiwriter.Write(hauptklasse.dxf.linien(i).p2.x)
            dateiwriter.Write(hauptklasse.dxf.linien(i).p2.y)
        Next

        ' Each contour is written with a count before every variable-length list, so the reader
        ' can size its arrays before reading the elements.
        dateiwriter.Write(hauptklasse.fräsobjekte.konturenzeiger)
        For i = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).name)
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).originalpunktzeiger)
            For j = 0 To hauptklasse.fräsobjekte.konturen(i).originalpunktzeiger - 1
                dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).originalpunkte(j).x)
                dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).originalpunkte(j).y)
            Next
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).räumausschlussobjektzeiger)
            For j = 0 To hauptklasse.fräsobjekte.konturen(i).räumausschlussobjektzeiger - 1
                dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).räumausschlussobjekte(j))
            Next
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).räumen)
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).reihenfolge)
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).tiefe)
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).starttiefe)
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).typ)
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).unterbrechungslänge)
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).unterbrechungszeiger)
            For j = 0 To hauptklasse.fräsobjekte.konturen(i).unterbrechungszeiger - 1
                dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).unterbrechungen(j))
            Next
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).werkzeug)
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).eckfreifräsungszeiger)
            For j = 0 To hauptklasse.fräsobjekte.konturen(i).eckfreifräsungszeiger - 1
                dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).eckfreifräsungen(j))
            Next
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).gravuroffsetrichtung)
            ' has_startpunkt is written here, but no start point coordinates are written with it.
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).has_startpunkt)
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).has_anfahrpunkt)
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).anfahrpunkt.x)
            dateiwriter.Write(hauptklasse.fräsobjekte.konturen(i).anfahrpunkt.y)
        Next

        ' Tool numbers and dimensions are stored as text, unlike the tool list file;
        ' projektdatei_öffnen parses them back with hauptklasse.string_2_single.
        dateiwriter.Write(werkzeuglistenzeiger)
        For i = 0 To werkzeuglistenzeiger - 1
            dateiwriter.Write(werkzeugliste(i).nummer.ToString)
            dateiwriter.Write(werkzeugliste(i).name)
            dateiwriter.Write(werkzeugliste(i).durchmesser.ToString)
            dateiwriter.Write(werkzeugliste(i).zustellung.ToString)
            dateiwriter.Write(werkzeugliste(i).lvorschub.ToString)
            dateiwriter.Write(werkzeugliste(i).zvorschub.ToString)
            dateiwriter.Write(werkzeugliste(i).senkrechteintauchen)
            dateiwriter.Write(werkzeugliste(i).drehzahl)
        Next

        ' Trailer of milling direction check boxes and origin; the reader only applies these when
        ' it replaces the project.
        dateiwriter.Write(hauptklasse.chk_gegenlauf.Checked)
        dateiwriter.Write(hauptklasse.chk_gleichlauf.Checked)
        dateiwriter.Write(hauptklasse.nullpunkt.x)
        dateiwriter.Write(hauptklasse.nullpunkt.y)

        ' The length is taken while the stream is still open, just before both objects are closed.
        projektdatei_speichern = CInt(stream.Length)
        dateiwriter.Close()
        stream.Close()
    End Function

    ''' <summary>
    ''' Loads a project file. With hinzufügen False the drawing, contours, tool list and trailer
    ''' replace the current ones. With True the drawing is skipped, the contours are appended with
    ''' shifted coordinates and re-based references, the tools are merged, and the trailer is left
    ''' unread. Afterwards everything is recalculated and the view is rescaled.
    ''' </summary>
    Public Sub projektdatei_öffnen(ByVal datei As String, ByVal hinzufügen As Boolean)
        Dim stream As New System.IO.FileStream(datei, System.IO.FileMode.Open)
        Dim dateireader As New System.IO.BinaryReader(stream)

        Dim versionsnummer As Integer
        Dim werkzeuge As Integer
        Dim länge As Integer
        ' Vertical shift for appended contours; it stays 0 when replacing, so the additions at the
        ' point reads below change nothing then.
        Dim line_delta_y As Single = 0
        Dim string_temp As String
        Dim single_temp As Single
        Dim single_temp2 As Single
        Dim integer_temp As Integer
        Dim gleichlauftemp As Boolean

        Try
            versionsnummer = dateireader.ReadInt32

            If versionsnummer >= c_mindestdateiversion_projektdatei And versionsnummer <= c_aktuelledateiversion_projektdatei Then

                If hinzufügen = True Then
                    ' Finds the highest y among existing contour points and adds 10, so appended
                    ' geometry lands above it. E.g. a maximum y of 250 gives an offset of 260, and
                    ' a file point at y 5 ends up at 265. Because the search starts from 0,
                    ' contours lying entirely below y 0 still get an offset of 10.
                    For i = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
                        For j = 0 To hauptklasse.fräsobjekte.konturen(i).originalpunktzeiger - 1
                            If hauptklasse.fräsobjekte.konturen(i).originalpunkte(j).y > line_delta_y Then
                                line_delta_y = hauptklasse.fräsobjekte.konturen(i).originalpunkte(j).y
                            End If
                        Next
                    Next
                    line_delta_y += 10
                End If

                If hinzufügen = False Then
                    hauptklasse.dxf.linienzeiger = anzahl_prüfen(dateireader.ReadInt32, 16, stream)

                    ' VB ReDim takes the upper bound, so each of the four parallel arrays gets
                    ' linienzeiger + 1 elements, one more than the loop fills.
                    ReDim hauptklasse.dxf.linien(hauptklasse.dxf.linienzeiger)
                    ReDim hauptklasse.dxf.used(hauptklasse.dxf.linienzeiger)
                    ReDim hauptklasse.dxf.deleted(hauptklasse.dxf.linienzeiger)
                    ReDim hauptklasse.dxf.selected(hauptklasse.dxf.linienzeiger)

                    hauptklasse.dxf.max_x = dateireader.ReadSingle

                    hauptklasse.dxf.max_y = dateireader.ReadSingle
                    ' Zero extents are replaced by 100 so later scaling never divides by a zero
                    ' size.
                    If hauptklasse.dxf.max_x = 0 Then hauptklasse.dxf.max_x = 100
                    If hauptklasse.dxf.max_y = 0 Then hauptklasse.dxf.max_y = 100

                    For i = 0 To hauptklasse.dxf.linienzeiger - 1
                        hauptklasse.dxf.linien(i).p1.x = dateireader.ReadSingle
                        hauptklasse.dxf.linien(i).p1.y = dateireader.ReadSingle
                        hauptklasse.dxf.linien(i).p2.x = dateireader.ReadSingle
                        hauptklasse.dxf.linien(i).p2.y = dateireader.ReadSingle
                        hauptklasse.dxf.deleted(i) = False
                        hauptklasse.dxf.used(i) = False
                        hauptklasse.dxf.selected(i) = False
                    Next
                Else
                    ' When appending, the drawing block is still read and thrown away, because the
                    ' contours come after it in the stream; the count read here is used directly
                    ' without anzahl_prüfen.
                    länge = dateireader.ReadInt32 : single_temp = dateireader.ReadSingle : single_temp2 = dateireader.ReadSingle
                    For i = 0 To länge - 1
                        single_temp = dateireader.ReadSingle : single_temp = dateireader.ReadSingle
                        single_temp = dateireader.ReadSingle : single_temp = dateireader.ReadSingle
                    Next
                End If

                Dim objektoffset As Integer
                If hinzufügen = False Then
                    objektoffset = 0
                    hauptklasse.fräsobjekte.konturenzeiger = anzahl_prüfen(dateireader.ReadInt32, 1, stream)
                    ' Plain ReDim drops all existing contours before the file's contours are read
                    ' into slots 0 onward.
                    ReDim hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger)
                Else
                    ' The old count becomes the offset: new contours fill the slots after the
                    ' existing ones, and ReDim Preserve keeps those. E.g. 5 existing and 3 in the
                    ' file gives 8, and the file's contours go to slots 5 to 7.
                    objektoffset = hauptklasse.fräsobjekte.konturenzeiger
                    hauptklasse.fräsobjekte.konturenzeiger = hauptklasse.fräsobjekte.konturenzeiger + anzahl_prüfen(dateireader.ReadInt32, 1, stream)
                    ReDim Preserve hauptklasse.fräsobjekte.konturen(hauptklasse.fräsobjekte.konturenzeiger)

                End If

                For i = objektoffset To hauptklasse.fräsobjekte.konturenzeiger - 1
                    ' Every slot gets a fresh object, so any field the file version does not
                    ' contain keeps the value the new object was created with.
                    hauptklasse.fräsobjekte.konturen(i) = New class_konturen
                    ' Files before 1003 store an extra Int32 before the name; it is read into
                    ' länge only to advance the stream.
                    If versionsnummer < 1003 Then
                        länge = dateireader.ReadInt32
                    End If
                    hauptklasse.fräsobjekte.konturen(i).name = dateireader.ReadString

                    hauptklasse.fräsobjekte.konturen(i).originalpunktzeiger = anzahl_prüfen(dateireader.ReadInt32, 8, stream)
                    ' Both point arrays get 100 slots of headroom beyond the loaded point count.
                    ReDim hauptklasse.fräsobjekte.konturen(i).originalpunkte(hauptklasse.fräsobjekte.konturen(i).originalpunktzeiger + 100)
                    ReDim hauptklasse.fräsobjekte.konturen(i).offsetpunkte(hauptklasse.fräsobjekte.konturen(i).originalpunktzeiger + 100)
                    For j = 0 To hauptklasse.fräsobjekte.konturen(i).originalpunktzeiger - 1
                        hauptklasse.fräsobjekte.konturen(i).originalpunkte(j).x = dateireader.ReadSingle
                        hauptklasse.fräsobjekte.konturen(i).originalpunkte(j).y = dateireader.ReadSingle + line_delta_y
                    Next

                    hauptklasse.fräsobjekte.konturen(i).räumausschlussobjektzeiger = dateireader.ReadInt32
                    For j = 0 To hauptklasse.fräsobjekte.konturen(i).räumausschlussobjektzeiger - 1
                        ' Exclusion entries are contour indices inside the file, so they are
                        ' shifted by objektoffset to point at the appended positions; e.g. index 2
                        ' with offset 5 becomes 7.
                        hauptklasse.fräsobjekte.konturen(i).räumausschlussobjekte(j) = dateireader.ReadInt32 + objektoffset
                    Next

                    hauptklasse.fräsobjekte.konturen(i).räumen = dateireader.ReadBoolean
                    hauptklasse.fräsobjekte.konturen(i).reihenfolge = dateireader.ReadInt32
                    hauptklasse.fräsobjekte.konturen(i).tiefe = dateireader.ReadSingle
                    hauptklasse.fräsobjekte.konturen(i).starttiefe = dateireader.ReadSingle

                    ' Before 1003 the contour type was stored as text and is mapped to the
                    ' hauptklasse type constants; any other text leaves typ as the new object has
                    ' it.
                    If versionsnummer < 1003 Then
                        string_temp = dateireader.ReadString
                        Select Case string_temp
                            Case "aussenkontur"
                                hauptklasse.fräsobjekte.konturen(i).typ = hauptklasse.kt_teil
                            Case "innenkontur"
                                hauptklasse.fräsobjekte.konturen(i).typ = hauptklasse.kt_loch
                            Case "gravur"
                                hauptklasse.fräsobjekte.konturen(i).typ = hauptklasse.kt_gravur
                            Case "bohrung"
                                hauptklasse.fräsobjekte.konturen(i).typ = hauptklasse.kt_bohrung
                        End Select
                    Else
                        hauptklasse.fräsobjekte.konturen(i).typ = dateireader.ReadInt32
                    End If

                    hauptklasse.fräsobjekte.konturen(i).unterbrechungslänge = dateireader.ReadSingle
                    hauptklasse.fräsobjekte.konturen(i).unterbrechungszeiger = dateireader.ReadInt32
                    ' berechneunterbrechungspunkt is called for each break right after its value
                    ' is read; the contour's points are already loaded at this stage.
                    For j = 0 To hauptklasse.fräsobjekte.konturen(i).unterbrechungszeiger - 1
                        hauptklasse.fräsobjekte.konturen(i).unterbrechungen(j) = dateireader.ReadSingle
                        hauptklasse.fräsobjekte.konturen(i).berechneunterbrechungspunkt(j)
                    Next
                    hauptklasse.fräsobjekte.konturen(i).werkzeug = dateireader.ReadString

                    hauptklasse.fräsobjekte.konturen(i).eckfreifräsungszeiger = dateireader.ReadInt32
                    For j = 0 To hauptklasse.fräsobjekte.konturen(i).eckfreifräsungszeiger - 1
                        hauptklasse.fräsobjekte.konturen(i).eckfreifräsungen(j) = dateireader.ReadInt32
                    Next

                    ' The pre-1003 per-contour Boolean is consumed into gleichlauftemp, which is
                    ' not used further.
                    If versionsnummer < 1003 Then
                        gleichlauftemp = dateireader.ReadBoolean()
                    End If
                    ' Every version below the current one stores one extra Single per contour at
                    ' this position, and it is discarded. The writer stores nothing here, so files
                    ' saved by this code skip this read.
                    If versionsnummer < c_aktuelledateiversion_projektdatei Then
                        single_temp = dateireader.ReadSingle()
                    End If
                    ' The engraving offset direction exists only from version 1006 on; older
                    ' contours keep the new object's value.
                    If versionsnummer > 1005 Then
                        hauptklasse.fräsobjekte.konturen(i).gravuroffsetrichtung = dateireader.ReadInt32
                    End If
                    hauptklasse.fräsobjekte.konturen(i).has_startpunkt = dateireader.ReadBoolean()
                    hauptklasse.fräsobjekte.konturen(i).has_anfahrpunkt = dateireader.ReadBoolean()
                    hauptklasse.fräsobjekte.konturen(i).anfahrpunkt.x = dateireader.ReadSingle()
                    ' The approach point gets the same vertical shift as the contour points, so it
                    ' stays aligned with them.
                    hauptklasse.fräsobjekte.konturen(i).anfahrpunkt.y = dateireader.ReadSingle() + line_delta_y
                Next

                ' Replacing clears the tool list; appending keeps it, and new tools are written
                ' after the existing ones.
                If hinzufügen = False Then
                    werkzeuglistenzeiger = 0
                End If
                werkzeuge = dateireader.ReadInt32
                For i = 0 To werkzeuge - 1
                    ' Each tool is staged in the first free slot and only kept by advancing
                    ' werkzeuglistenzeiger. A duplicate name is therefore overwritten by the next
                    ' tool read, and the existing entry keeps its own values.
                    werkzeugliste(werkzeuglistenzeiger).nummer = CInt(hauptklasse.string_2_single(dateireader.ReadString, 0))
                    werkzeugliste(werkzeuglistenzeiger).name = dateireader.ReadString
                    werkzeugliste(werkzeuglistenzeiger).durchmesser = hauptklasse.string_2_single(dateireader.ReadString, 1)
                    werkzeugliste(werkzeuglistenzeiger).zustellung = hauptklasse.string_2_single(dateireader.ReadString, 0)
                    werkzeugliste(werkzeuglistenzeiger).lvorschub = hauptklasse.string_2_single(dateireader.ReadString, 0)
                    werkzeugliste(werkzeuglistenzeiger).zvorschub = hauptklasse.string_2_single(dateireader.ReadString, 0)
                    ' Plunge setting is stored from version 1004 on and defaults to True before
                    ' that; spindle speed is stored from 1005 on and defaults to 0.
                    If versionsnummer > 1003 Then
                        werkzeugliste(werkzeuglistenzeiger).senkrechteintauchen = dateireader.ReadBoolean
                    Else
                        werkzeugliste(werkzeuglistenzeiger).senkrechteintauchen = True
                    End If
                    If versionsnummer > 1004 Then
                        werkzeugliste(werkzeuglistenzeiger).drehzahl = dateireader.ReadSingle
                    Else
                        werkzeugliste(werkzeuglistenzeiger).drehzahl = 0
                    End If

                    Dim schon_dabei As Boolean = False
                    For j = 0 To werkzeuglistenzeiger - 1
                        ' The en-US culture makes the comparison ignore case the same way whatever
                        ' the machine culture is. E.g. "FRAESER 6,0MM" matches an existing
                        ' "Fraeser 6,0mm", so the tool is not added.
                        If werkzeugliste(j).name.ToLower(New System.Globalization.CultureInfo("en-US", False)) = werkzeugliste(werkzeuglistenzeiger).name.ToLower(New System.Globalization.CultureInfo("en-US", False)) Then
                            schon_dabei = True
                        End If
                    Next
                    If schon_dabei = False Then
                        werkzeuglistenzeiger += 1
                    End If
                Next
                ' The tool list display is refreshed once, after all tools have been merged.
                werkzeuglistenupdate()
                ' Files older than the current version carry an Int32 and six Singles here, which
                ' are read and thrown away to reach the trailer.
                If versionsnummer < c_aktuelledateiversion_projektdatei Then
                    integer_temp = dateireader.ReadInt32

                    single_temp = dateireader.ReadSingle()
                    single_temp = dateireader.ReadSingle()
                    single_temp = dateireader.ReadSingle()
                    single_temp = dateireader.ReadSingle()
                    single_temp = dateireader.ReadSingle()
                    single_temp = dateireader.ReadSingle()
                End If

                ' When appending, the trailer is not read, so the current milling direction and
                ' origin stay as they are.
                If hinzufügen = False Then
                    hauptklasse.chk_gegenlauf.Checked = dateireader.ReadBoolean
                    hauptklasse.chk_gleichlauf.Checked = dateireader.ReadBoolean
                    hauptklasse.nullpunkt.x = dateireader.ReadSingle
                    hauptklasse.nullpunkt.y = dateireader.ReadSingle
                End If

                ' The stream is closed before the recalculation. The Finally block closes it
                ' again, which has no effect on an already closed stream.
                dateireader.Close()
                stream.Close()
                ' The contours are recalculated first, then the display is rescaled and the
                ' working mode is set to selection.
                hauptklasse.allesneuberechnen()
                hauptklasse.anzeige_skalieren()
                hauptklasse.arbeitsmodus = hauptklasse.am_selektieren
            Else
                ' Versions newer than the current one show hinweis(1); older ones show hinweis(0).
                ' No data is changed in either case.
                If versionsnummer > c_aktuelledateiversion_projektdatei Then
                    hinweis(1)
                Else
                    hinweis(0)
                End If
            End If
        Catch ex As Exception
            ' Any read error, including the EndOfStreamException from anzahl_prüfen, ends up here.
            ' Fields assigned before the error stay set, and the recalculation at the end is
            ' skipped.
            MsgBox(ex.Message)
        Finally
            dateireader.Close()
            stream.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the tool list with numeric fields stored directly, not as text as in project files;
    ''' the reader checks for exactly this version.
    ''' </summary>
    Public Sub werkzeugliste_speichern(ByVal dateiname As String)
        Dim stream As New System.IO.FileStream(dateiname, System.IO.FileMode.Create)
        Dim dateiwriter As New System.IO.BinaryWriter(stream)

        dateiwriter.Write(c_aktuelledateiversion_werkzeugliste)
        dateiwriter.Write(werkzeuglistenzeiger)
        For i = 0 To werkzeuglistenzeiger - 1
            dateiwriter.Write(werkzeugliste(i).nummer)
            dateiwriter.Write(werkzeugliste(i).name)
            dateiwriter.Write(werkzeugliste(i).durchmesser)
            dateiwriter.Write(werkzeugliste(i).zustellung)
            dateiwriter.Write(werkzeugliste(i).lvorschub)
            dateiwriter.Write(werkzeugliste(i).zvorschub)
            dateiwriter.Write(werkzeugliste(i).senkrechteintauchen)
            dateiwriter.Write(werkzeugliste(i).drehzahl)
        Next
        dateiwriter.Close()
        stream.Close()
    End Sub

    ''' <summary>
    ''' Loads a tool list, either replacing the current one or merging into it by name, then makes
    ''' sure at least one tool exists and selects the first. A missing file or a wrong version
    ''' leaves only the reset and the fallback.
    ''' </summary>
    Public Sub werkzeugliste_öffnen(ByVal dateiname As String, ByVal hinzufügen As Boolean)
        ' The count is reset before the file is checked, so replacing with a missing file ends
        ' with only the default tool from the end of this method.
        If hinzufügen = False Then
            werkzeuglistenzeiger = 0
        End If

        ' Dir returns an empty string when no file matches, so the stream is opened only for an
        ' existing file.
        If Dir(dateiname, vbNormal).Length > 0 Then
            Dim stream As New System.IO.FileStream(dateiname, System.IO.FileMode.Open)
            Dim dateireader As New System.IO.BinaryReader(stream)

            Dim versionsnummer As Integer
            Dim werkzeuge As Integer
            Dim durchmesser, zustellung, lvorschub, zvorschub As Single
            Dim i, j, k As Integer
            Dim string_temp As String
            Dim int_temp As Integer
            Dim schon_dabei As Boolean
            Dim senkrechteintauchen As Boolean
            Dim drehzahl As Single
            versionsnummer = dateireader.ReadInt32
            ' Any version other than the current one skips every entry without a message.
            If versionsnummer = c_aktuelledateiversion_werkzeugliste Then
                werkzeuge = dateireader.ReadInt32
                For i = 0 To werkzeuge - 1
                    schon_dabei = False
                    int_temp = dateireader.ReadInt32
                    string_temp = dateireader.ReadString
                    durchmesser = dateireader.ReadSingle
                    zustellung = dateireader.ReadSingle
                    lvorschub = dateireader.ReadSingle
                    zvorschub = dateireader.ReadSingle
                    If versionsnummer > 1000 Then
                        senkrechteintauchen = dateireader.ReadBoolean
                    Else
                        senkrechteintauchen = True
                    End If
                    If versionsnummer > 1001 Then
                        drehzahl = dateireader.ReadSingle
                    End If

                    ' The name match uses the same case-insensitive rule as project loading, and k
                    ' ends at the last match. Unlike project loading, a matching entry is
                    ' overwritten with the file's values.
                    For j = 0 To werkzeuglistenzeiger - 1
                        If werkzeugliste(j).name.ToLower(New System.Globalization.CultureInfo("en-US", False)) = string_temp.ToLower(New System.Globalization.CultureInfo("en-US", False)) Then
                            schon_dabei = True
                            k = j
                        End If
                    Next
                    If schon_dabei = True Then
                        werkzeugliste(k).nummer = int_temp
                        werkzeugliste(k).name = string_temp
                        werkzeugliste(k).durchmesser = durchmesser
                        werkzeugliste(k).zustellung = zustellung
                        werkzeugliste(k).lvorschub = lvorschub
                        werkzeugliste(k).zvorschub = zvorschub
                        werkzeugliste(k).senkrechteintauchen = senkrechteintauchen
                        werkzeugliste(k).drehzahl = drehzahl
                    Else
                        werkzeugliste(werkzeuglistenzeiger).nummer = int_temp
                        werkzeugliste(werkzeuglistenzeiger).name = string_temp
                        werkzeugliste(werkzeuglistenzeiger).durchmesser = durchmesser
                        werkzeugliste(werkzeuglistenzeiger).zustellung = zustellung
                        werkzeugliste(werkzeuglistenzeiger).lvorschub = lvorschub
                        werkzeugliste(werkzeuglistenzeiger).zvorschub = zvorschub
                        werkzeugliste(werkzeuglistenzeiger).senkrechteintauchen = senkrechteintauchen
                        werkzeugliste(werkzeuglistenzeiger).drehzahl = drehzahl
                        werkzeuglistenzeiger += 1
                    End If
                Next
            End If
            dateireader.Close()
            stream.Close()
        End If

        ' An empty list always gets a single default 6 mm cutter, so that tool 0 exists for
        ' selectwerkzeug(0) below.
        If werkzeuglistenzeiger = 0 Then
            werkzeugliste(0).name = "Fraeser 6,0mm"
            werkzeugliste(0).nummer = 0
            werkzeugliste(0).durchmesser = 6
            werkzeugliste(0).zustellung = 2
            werkzeugliste(0).lvorschub = 10
            werkzeugliste(0).zvorschub = 2
            werkzeugliste(0).senkrechteintauchen = True
            werkzeugliste(0).drehzahl = 16000
            werkzeuglistenzeiger = 1
        End If
        ' The display is refreshed first, then the first tool is selected, whichever tool now sits
        ' in slot 0.
        werkzeuglistenupdate()
        selectwerkzeug(0)
    End Sub

    ''' <summary>
    ''' Saves the settings in a fixed order that einstellungen_öffnen reads back field by field;
    ''' edit box contents are stored as raw text, not parsed.
    ''' </summary>
    Public Sub einstellungen_speichern(ByVal dateiname As String)
        Dim stream As New System.IO.FileStream(dateiname, System.IO.FileMode.Create)
        Dim dateiwriter As New System.IO.BinaryWriter(stream)

        dateiwriter.Write(c_aktuelledateiversion_einstellungen)

        dateiwriter.Write(hauptklasse.edt_sicherheitshöhe.Text)
        dateiwriter.Write(hauptklasse.chk_gegenlauf.Checked)
        dateiwriter.Write(hauptklasse.chk_gleichlauf.Checked)
        dateiwriter.Write(hauptklasse.rasterx)
        dateiwriter.Write(hauptklasse.rastery)
        dateiwriter.Write(hauptklasse.rohmaterialblockbreite)
        dateiwriter.Write(hauptklasse.rohmaterialblocklänge)
        dateiwriter.Write(hauptklasse.chk_schnellefräserradiuskorrektur.Checked)
        dateiwriter.Write(hauptklasse.standardunterbrechungslänge)
        dateiwriter.Write(hauptklasse.standardtiefe)
        dateiwriter.Write(hauptklasse.standardstarttiefe)
        dateiwriter.Write(hauptklasse.standarddrehung)
        dateiwriter.Write(hauptklasse.standardskalierung)
        dateiwriter.Write(hauptklasse.standardautomatiktiefe)

        dateiwriter.Write(hauptklasse.edt_kreisauflösung.Text)
        dateiwriter.Write(hauptklasse.edt_minkreispunkte.Text)
        dateiwriter.Write(hauptklasse.edt_maxkreispunkte.Text)

        dateiwriter.Write(hauptklasse.grundkonfigurationabgefragt)
        dateiwriter.Write(hauptklasse.steuerung)

        dateiwriter.Close()
        stream.Close()
    End Sub

    ''' <summary>
    ''' Restores the settings only if the file exists and has exactly the current version. Otherwise
    ''' every control and field keeps its current value, with no message.
    ''' </summary>
    Public Sub einstellungen_öffnen(ByVal dateiname As String)
        If Dir(dateiname, vbNormal).Length > 0 Then
            Dim stream As New System.IO.FileStream(dateiname, System.IO.FileMode.Open)
            Dim dateireader As New System.IO.BinaryReader(stream)
            Dim versionsnummer As Integer

            versionsnummer = dateireader.ReadInt32
            If versionsnummer = c_aktuelledateiversion_einstellungen Then
                ' The order of these reads must match einstellungen_speichern exactly, since each
                ' value is taken by position, not by name.
                hauptklasse.edt_sicherheitshöhe.Text = dateireader.ReadString
                hauptklasse.chk_gegenlauf.Checked = dateireader.ReadBoolean
                hauptklasse.chk_gleichlauf.Checked = dateireader.ReadBoolean
                hauptklasse.rasterx = dateireader.ReadSingle
                hauptklasse.rastery = dateireader.ReadSingle
                hauptklasse.rohmaterialblockbreite = dateireader.ReadSingle
                hauptklasse.rohmaterialblocklänge = dateireader.ReadSingle
                hauptklasse.chk_schnellefräserradiuskorrektur.Checked = dateireader.ReadBoolean
                hauptklasse.standardunterbrechungslänge = dateireader.ReadSingle
                hauptklasse.standardtiefe = dateireader.ReadSingle
                hauptklasse.standardstarttiefe = dateireader.ReadSingle
                hauptklasse.standarddrehung = dateireader.ReadSingle
                hauptklasse.standardskalierung = dateireader.ReadSingle
                hauptklasse.standardautomatiktiefe = dateireader.ReadSingle

                hauptklasse.edt_kreisauflösung.Text = dateireader.ReadString
                hauptklasse.edt_minkreispunkte.Text = dateireader.ReadString
                hauptklasse.edt_maxkreispunkte.Text = dateireader.ReadString

                hauptklasse.grundkonfigurationabgefragt = dateireader.ReadBoolean
                hauptklasse.steuerung = dateireader.ReadString
            End If

            dateireader.Close()
            stream.Close()
        End If
    End Sub
End Module
