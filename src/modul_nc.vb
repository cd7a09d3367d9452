' Writes the NC program file and builds a matching in-memory path for the preview. programmieren
' opens the file and copies every output setting from the main form via reset_g_code_variablen. It
' first writes contours by their reihenfolge value, then repeatedly asks
' ermittle_nächstes_Fräsobjekt for the nearest undone contour, loosening its kind, depth or tool
' filter whenever nothing matches. Moves in this module pass through schreibekoordinaten, which
' writes only changed words and records each point in hauptklasse.fräsprogramm. The shared module
' state (last written values, prefixes, signs, abgearbeitet, ersteswerkzeug) is valid only after
' reset_g_code_variablen has run.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.IO
Imports System.Math
Imports System.Text


Module modul_nc
    ''' <summary>
    ''' While it holds 100000000, automatiktiefe asks for a depth; reset_g_code_variablen restores
    ''' this value for each run.
    ''' </summary>
    Public automatiktiefenwert As Single = 100000000
    ''' <summary>
    ''' One flag per contour index, resized in programmieren to konturenzeiger + 1 entries; a True
    ''' entry is skipped by the nearest-contour search.
    ''' </summary>
    Public abgearbeitet(0) As Boolean
    ''' <summary>
    ''' Read from the form in reset_g_code_variablen; the axis, feed and speed prefixes get a
    ''' leading space so they can follow the move command directly.
    ''' </summary>
    Public xstring, ystring, zstring, feedstring, movestring, posstring, drehzahlstring As String
    ''' <summary>
    ''' Output signs of +1 or -1; x and y default to +1, z to -1.
    ''' </summary>
    Public xrichtung, yrichtung, zrichtung As Single
    Public arichtung As Single 'Richtung der a-Achse
    Public dezimaltrennzeichen As String
    ''' <summary>
    ''' True until toolchange handles its first tool; programmieren sets it again so each run begins
    ''' with the start block.
    ''' </summary>
    Public ersteswerkzeug As Boolean = True
    Public satznummer As Integer
    ''' <summary>
    ''' Each suchen flag stays True only if no undone contour got past that filter stage, which
    ''' tells programmieren what to loosen: kind first, then start depth, then tool.
    ''' </summary>
    Public Structure ermittle_nächstes_Fräsobjekt_struktur
        Dim gefunden As Boolean
        Dim kontur As Integer
        Dim werkzeug As String
        Dim werkzeugsuchen As Boolean
        Dim starttiefesuchen As Boolean
        Dim teilesuchen As Boolean
    End Structure
    ''' <summary>
    ''' Last values written; schreibekoordinaten compares against them to drop unchanged words, and
    ''' reset_g_code_variablen seeds them with -1000 and c_min.
    ''' </summary>
    Public g_code_last_x, g_code_last_y, g_code_last_z, g_code_last_feed, g_code_last_drehzahl As Single
    Public g_code_last_tool As String
    ''' <summary>
    ''' Stored with every recorded path point.
    ''' </summary>
    Public g_code_last_tool_diameter As Single
    Public write_drehzahl, write_vorschub, write_kommentar As Boolean
    Public kommentarlänge As Integer
    Public kommentarstart, kommentarende As String
    ''' <summary>
    ''' Builds one line from the changed words, then records the point in the in-memory program
    ''' whether or not a line was written. When g00 is True, the positioning command is used and
    ''' feed and speed are left out.
    ''' </summary>
    Public Sub schreibekoordinaten(ByVal file As StreamWriter, ByVal x As Single, ByVal y As Single, ByVal z As Single, ByVal feed As Single, ByVal räumbereich As Boolean, ByVal g00 As Boolean, ByVal drehzahl As Single)
        'Schreibt die uebergebenen Koordinaten. wenn sie von den letzten-Variablen abweichen
        Dim xs, ys, zs, feeds, drehzahls As String
        ' Empty words make unchanged axes drop out of the joined line.
        xs = ""
        ys = ""
        zs = ""
        feeds = ""
        drehzahls = ""
        'x:
        If x <> g_code_last_x Then
            ' The output is relative to nullpunkt, times xrichtung, and always has three decimals.
            ' Both ',' and '.' are replaced, so the text does not depend on the current culture.
            ' Example: x 12.5, nullpunkt.x 2, xrichtung -1 gives -10.500.
            xs = xstring & Format((x - hauptklasse.nullpunkt.x) * xrichtung, "0.000").Replace(",", dezimaltrennzeichen).Replace(".", dezimaltrennzeichen)
            ' The model value is stored unscaled, so the next comparison is also in model
            ' coordinates.
            g_code_last_x = x
        End If
        'y:
        If y <> g_code_last_y Then
            ys = ystring & Format((y - hauptklasse.nullpunkt.y) * yrichtung, "0.000").Replace(",", dezimaltrennzeichen).Replace(".", dezimaltrennzeichen)
            g_code_last_y = y
        End If
        'z:
        If z <> g_code_last_z Then
            ' Z is not shifted by the origin, only signed: with the z checkbox cleared zrichtung
            ' is -1, so z = 3 is written as -3.000.
            zs = zstring & Format(z * zrichtung, "0.000").Replace(",", dezimaltrennzeichen).Replace(".", dezimaltrennzeichen)
            g_code_last_z = z
        End If
        'feed
        If (feed <> g_code_last_feed) And ((xs & ys & zs).Length > 0) And Not g00 Then
            ' Reached only when the feed changed, at least one axis is written and the move is not
            ' rapid; otherwise the last feed is kept, so a new feed is written with the next such
            ' move.
            If write_vorschub Then
                ' Rounded to three places and printed without fixed decimals: 1200 gives 1200 and
                ' 12.5 gives 12.5 before the separator is replaced.
                feeds = feedstring & Round(feed, 3).ToString.Replace(",", dezimaltrennzeichen).Replace(".", dezimaltrennzeichen)
            End If
            g_code_last_feed = feed
        End If

        'drehzahl
        If (drehzahl <> g_code_last_drehzahl) And ((xs & ys & zs).Length > 0) And Not g00 Then
            If write_drehzahl Then
                ' Math.Round to an integer rounds halves to the even neighbour, so 2.5 gives 2.
                drehzahls = drehzahlstring & Round(drehzahl).ToString.Replace(",", dezimaltrennzeichen).Replace(".", dezimaltrennzeichen)
            End If
            g_code_last_drehzahl = drehzahl
        End If


        ' No line is written when no axis changed, even if feed or speed did, but the point is
        ' still recorded below.
        If (xs & ys & zs).Length > 0 Then
            If Not g00 Then
                file.WriteLine(movestring & xs & ys & zs & feeds & drehzahls)
            Else
                file.WriteLine(posstring & xs & ys & zs)
            End If
        End If

        'in das fräsprogramm speichern
        hauptklasse.fräsprogramm(hauptklasse.fräsprogrammzeiger).x = x
        hauptklasse.fräsprogramm(hauptklasse.fräsprogrammzeiger).y = y
        hauptklasse.fräsprogramm(hauptklasse.fräsprogrammzeiger).z = z
        hauptklasse.fräsprogramm(hauptklasse.fräsprogrammzeiger).räumbereich = räumbereich
        hauptklasse.fräsprogramm(hauptklasse.fräsprogrammzeiger).durchmesser = g_code_last_tool_diameter
        hauptklasse.fräsprogramm(hauptklasse.fräsprogrammzeiger).feed = feed
        hauptklasse.fräsprogramm(hauptklasse.fräsprogrammzeiger).reihenfolge = hauptklasse.aktuellereihenfolge
        hauptklasse.rotatedfräsprogramm(hauptklasse.fräsprogrammzeiger).x = x
        hauptklasse.rotatedfräsprogramm(hauptklasse.fräsprogrammzeiger).y = y
        hauptklasse.rotatedfräsprogramm(hauptklasse.fräsprogrammzeiger).z = z

        'erhöhen und ggf. Array vergrößern
        hauptklasse.fräsprogrammzeiger = hauptklasse.fräsprogrammzeiger + 1
        ' Growing when the incremented pointer reaches the upper bound keeps the next write index
        ' valid and adds 1000 slots.
        If hauptklasse.fräsprogrammzeiger = UBound(hauptklasse.fräsprogramm) Then
            ReDim Preserve hauptklasse.fräsprogramm(hauptklasse.fräsprogrammzeiger + 1000)
            ReDim Preserve hauptklasse.rotatedfräsprogramm(hauptklasse.fräsprogrammzeiger + 1000)
        End If
    End Sub
    ''' <summary>
    ''' Transliterates umlauts and ß, then trims, because the file is written with ASCII encoding,
    ''' which turns such characters into '?'.
    ''' </summary>
    Public Function sonderzeichenersetzen(ByVal s As String) As String
        s = s.Replace("ä", "ae")
        s = s.Replace("ö", "oe")
        s = s.Replace("ü", "ue")
        s = s.Replace("Ä", "Ae")
        s = s.Replace("Ö", "Oe")
        s = s.Replace("Ü", "Ue")
        s = s.Replace("ß", "ss")
        sonderzeichenersetzen = s.Trim
    End Function
    ''' <summary>
    ''' Runs only when the checkbox is set. German and English placeholders are both filled from the
    ''' tool in g_code_last_tool, so toolchange sets that field before calling here. The template
    ''' and the tool name are transliterated separately.
    ''' </summary>
    Public Sub nc_programmstartbefehle(ByVal sw As StreamWriter)
        If My.Forms.hauptklasse.chk_programmstart.Checked Then
            Dim wz As werkzeugstruktur
            Dim s As String
            wz = modul_werkzeuge.werkzeuginfo(g_code_last_tool)
            s = My.Forms.hauptklasse.edt_programmstart.Text
            s = sonderzeichenersetzen(s)
            s = s.Replace("<werkzeugnummer>", CStr(wz.nummer))
            s = s.Replace("<werkzeugname>", sonderzeichenersetzen(g_code_last_tool))
            ' Two fixed decimals with the configured separator; for example, diameter 6 with
            ' separator '.' gives 6.00.
            s = s.Replace("<durchmesser>", Format(wz.durchmesser, "0.00").Replace(",", dezimaltrennzeichen).Replace(".", dezimaltrennzeichen))
            s = s.Replace("<drehzahl>", Format(wz.drehzahl, "0"))

            s = s.Replace("<toolnumber>", CStr(wz.nummer))
            s = s.Replace("<toolname>", sonderzeichenersetzen(g_code_last_tool))
            s = s.Replace("<diameter>", Format(wz.durchmesser, "0.00").Replace(",", dezimaltrennzeichen).Replace(".", dezimaltrennzeichen))
            s = s.Replace("<speed>", Format(wz.drehzahl, "0"))

            sw.WriteLine(s)
        End If
    End Sub
    Public Sub nc_programmendbefehle(ByVal sw As StreamWriter)
        If My.Forms.hauptklasse.chk_programmende.Checked Then
            sw.WriteLine(sonderzeichenersetzen(My.Forms.hauptklasse.edt_programmende.Text))
        End If
    End Sub
    ''' <summary>
    ''' Truncation comes before transliteration, so umlauts lengthen the result: with limit 6,
    ''' Fräsen is kept whole and written as Fraesen, 7 characters.
    ''' </summary>
    Public Sub nc_kommentar(ByVal sw As StreamWriter, ByVal kommentar As String)
        If write_kommentar Then
            If kommentar.Length > kommentarlänge Then
                kommentar = kommentar.Substring(0, kommentarlänge)
            End If
            sw.WriteLine(kommentarstart + sonderzeichenersetzen(kommentar) + kommentarende)
        End If
    End Sub
    ''' <summary>
    ''' The first call writes the start block and a rapid move to the origin at safety height; later
    ''' calls write the tool-change template only when the tool name changed.
    ''' </summary>
    Public Sub toolchange(ByVal sw As StreamWriter, ByVal werkzeug As String)
        ' With tool changes switched off, only the first tool passes here, so later tools update
        ' neither g_code_last_tool nor the tool diameter.
        If My.Forms.hauptklasse.chk_werkzeugwechsel.Checked Or ersteswerkzeug Then
            If ersteswerkzeug Then
                ersteswerkzeug = False
                g_code_last_tool = werkzeug
                Dim wz As werkzeugstruktur
                wz = modul_werkzeuge.werkzeuginfo(werkzeug)
                g_code_last_tool_diameter = wz.durchmesser
                nc_programmstartbefehle(sw)
                ' Because x and y equal the origin, both are written as 0.000; as a positioning
                ' move, it carries no feed or speed.
                schreibekoordinaten(sw, hauptklasse.nullpunkt.x, hauptklasse.nullpunkt.y, sicherheitshöhe(), 0, False, True, 0)
            Else
                ' Repeated calls with the same tool write nothing.
                If (werkzeug <> g_code_last_tool) Then
                    g_code_last_tool = werkzeug
                    Dim wz As werkzeugstruktur
                    wz = modul_werkzeuge.werkzeuginfo(werkzeug)
                    g_code_last_tool_diameter = wz.durchmesser
                    Dim s As String
                    s = My.Forms.hauptklasse.edt_werkzeugwechsel.Text
                    s = sonderzeichenersetzen(s)
                    s = s.Replace("<werkzeugnummer>", CStr(wz.nummer))
                    s = s.Replace("<werkzeugname>", sonderzeichenersetzen(werkzeug))
                    s = s.Replace("<durchmesser>", Format(wz.durchmesser, "0.00").Replace(",", dezimaltrennzeichen).Replace(".", dezimaltrennzeichen))
                    s = s.Replace("<drehzahl>", Format(wz.drehzahl, "0"))

                    s = s.Replace("<toolnumber>", CStr(wz.nummer))
                    s = s.Replace("<toolname>", sonderzeichenersetzen(werkzeug))
                    s = s.Replace("<diameter>", Format(wz.durchmesser, "0.00").Replace(",", dezimaltrennzeichen).Replace(".", dezimaltrennzeichen))
                    s = s.Replace("<speed>", Format(wz.drehzahl, "0"))

                    sw.WriteLine(s)
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the negated form value; a field value of 5 gives -5, which schreibekoordinaten
    ''' writes as 5.000 with the default zrichtung of -1.
    ''' </summary>
    Public Function sicherheitshöhe() As Single
        sicherheitshöhe = (-hauptklasse.string_2_single(My.Forms.hauptklasse.edt_sicherheitshöhe.Text, 5))
    End Function
    ''' <summary>
    ''' Must run before a program's first output; form edits made later take effect only at the next
    ''' call.
    ''' </summary>
    Public Sub reset_g_code_variablen()
        satznummer = 1
        automatiktiefenwert = 100000000
        g_code_last_x = -1000
        g_code_last_y = -1000
        g_code_last_z = -1000
        g_code_last_feed = hauptklasse.c_min
        g_code_last_drehzahl = hauptklasse.c_min
        g_code_last_tool = ""

        xstring = " " & My.Forms.hauptklasse.edt_xachse.Text
        ystring = " " & My.Forms.hauptklasse.edt_yachse.Text
        zstring = " " & My.Forms.hauptklasse.edt_zachse.Text
        movestring = My.Forms.hauptklasse.edt_bewegungsbefehl.Text
        posstring = My.Forms.hauptklasse.edt_positionierbefehl.Text
        feedstring = " " & My.Forms.hauptklasse.edt_vorschubbefehl.Text

        drehzahlstring = " " & My.Forms.hauptklasse.edt_drehzahlbefehl.Text

        dezimaltrennzeichen = My.Forms.hauptklasse.edt_dezimaltrennzeichen.Text
        ' schreibekoordinaten multiplies the coordinates relative to the origin by these signs.
        If My.Forms.hauptklasse.chk_xumdrehen.Checked = True Then
            xrichtung = -1
        Else
            xrichtung = 1
        End If
        If My.Forms.hauptklasse.chk_yumdrehen.Checked = True Then
            yrichtung = -1
        Else
            yrichtung = 1
        End If
        ' Unlike x and y, a cleared z checkbox gives -1.
        If My.Forms.hauptklasse.chk_zumdrehen.Checked = True Then
            zrichtung = 1
        Else
            zrichtung = -1
        End If

        write_vorschub = My.Forms.hauptklasse.chk_vorschubbefehl.Checked
        write_drehzahl = My.Forms.hauptklasse.chk_drehzahlbefehl.Checked
        write_kommentar = My.Forms.hauptklasse.chk_kommentare.Checked
        ' Option Strict Off converts the Single to Integer implicitly, rounding halves to even.
        kommentarlänge = hauptklasse.string_2_single(My.Forms.hauptklasse.edt_kommentarlänge.Text, 100)
        kommentarstart = My.Forms.hauptklasse.edt_kommentarstart.Text
        kommentarende = My.Forms.hauptklasse.edt_kommentarende.Text

        ' Restarts the order counter that is stored with each recorded point and sets the preview
        ' range.
        hauptklasse.aktuellereihenfolge = 0

    End Sub

    ''' <summary>
    ''' Picks, among undone contours of the requested kind (p1 True: any type except kt_teil; False:
    ''' only kt_teil), one whose start depth equals p2 or is c_automatik and whose tool equals p3
    ''' (or p3 is empty). It chooses the one nearest the last written x/y; on equal distances the
    ''' lower index wins because the test is strict.
    ''' </summary>
    Public Function ermittle_nächstes_Fräsobjekt(ByVal p1_i_b_g As Boolean, ByVal p2_starttiefe As Single, ByVal p3_werkzeug As String) As ermittle_nächstes_Fräsobjekt_struktur
        'Prüfen, welches das nächste Bearbeitungsobjekt ist
        'p1_i_b_g innen, bahn, gravur
        'p2_starttiefe: Tiefe, auf die aktuell gefräst werden soll
        'p3_werkzeug: Welches Werkzeug ist aktuell geladen?
        'out: index des fräsobjektes, welches als nächstes gefräst werden sollte


        Dim abstand, besterwert As Single
        Dim i As Integer

        besterwert = hauptklasse.c_max
        ermittle_nächstes_Fräsobjekt.gefunden = False
        ermittle_nächstes_Fräsobjekt.kontur = -1
        ermittle_nächstes_Fräsobjekt.werkzeug = ""

        ' Each flag is cleared as soon as one contour passes the matching filter stage.
        ermittle_nächstes_Fräsobjekt.werkzeugsuchen = True
        ermittle_nächstes_Fräsobjekt.starttiefesuchen = True
        ermittle_nächstes_Fräsobjekt.teilesuchen = True

        'durch die Konturen iterieren
        For i = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
            'abgearbeitete nicht beachten
            If Not abgearbeitet(i) Then
                'auch Linien nur zulassen, wenn das auch das ist, nachdem gesucht wird:
                If (p1_i_b_g And (hauptklasse.fräsobjekte.konturen(i).typ <> hauptklasse.kt_teil)) Or ((Not p1_i_b_g) And (hauptklasse.fräsobjekte.konturen(i).typ = hauptklasse.kt_teil)) Then


                    ermittle_nächstes_Fräsobjekt.teilesuchen = False
                    ' Start depths are compared exactly.
                    If (hauptklasse.fräsobjekte.konturen(i).starttiefe = p2_starttiefe) Or (hauptklasse.fräsobjekte.konturen(i).starttiefe = hauptklasse.c_automatik) Then
                        ermittle_nächstes_Fräsobjekt.starttiefesuchen = False
                        If (hauptklasse.fräsobjekte.konturen(i).werkzeug = p3_werkzeug) Or (p3_werkzeug = "") Then
                            ermittle_nächstes_Fräsobjekt.werkzeugsuchen = False

                            'Abstand errechnen
                            If (hauptklasse.fräsobjekte.konturen(i).typ = hauptklasse.kt_bohrung) Then
                                ' Drill holes are measured to their first original point, other
                                ' contours to their offset contour.
                                abstand = abstand_punkt_punkt(convert2point(hauptklasse.fräsobjekte.konturen(i).originalpunkte(0).x, hauptklasse.fräsobjekte.konturen(i).originalpunkte(0).y), convert2point(g_code_last_x, g_code_last_y))
                            Else
                                abstand = hauptklasse.fräsobjekte.konturen(i).abstand_punkt_offsetkontur(convert2point(g_code_last_x, g_code_last_y))
                            End If
                            If abstand < besterwert Then
                                besterwert = abstand
                                ermittle_nächstes_Fräsobjekt.gefunden = True
                                ermittle_nächstes_Fräsobjekt.kontur = i
                                ermittle_nächstes_Fräsobjekt.werkzeug = hauptklasse.fräsobjekte.konturen(i).werkzeug
                            End If
                        End If
                    End If
                End If
            End If
        Next i
    End Function
    ''' <summary>
    ''' FileMode.Create overwrites an existing file. The run copies the DXF lines, recalculates,
    ''' resets state, writes contours by reihenfolge, runs the search loop, returns to the origin
    ''' and finally shows the preview.
    ''' </summary>
    Public Sub programmieren(ByVal dateiname As String)
        Dim f As FileStream
        Dim file As StreamWriter
        Dim i As Integer
        Dim nächstesobjekt As ermittle_nächstes_Fräsobjekt_struktur
        Dim niedrigste_starttiefe As Single
        Dim nicht_teile As Boolean
        Dim aktuelletiefenwert As Single
        Dim aktuelleswerkzeug As String
        Dim maxreihenfolge As Integer
        Dim k As Integer

        f = New FileStream(dateiname, FileMode.Create)
        file = New StreamWriter(f, System.Text.Encoding.ASCII)
        maxreihenfolge = 0
        ersteswerkzeug = True
        ' One slot more than there are lines; each copied point gets z 0.
        ReDim hauptklasse.rotateddxf(hauptklasse.dxf.linienzeiger)
        For i = 0 To hauptklasse.dxf.linienzeiger - 1
            hauptklasse.rotateddxf(i).p1.x = hauptklasse.dxf.linien(i).p1.x
            hauptklasse.rotateddxf(i).p1.y = hauptklasse.dxf.linien(i).p1.y
            hauptklasse.rotateddxf(i).p1.z = 0
            hauptklasse.rotateddxf(i).p2.x = hauptklasse.dxf.linien(i).p2.x
            hauptklasse.rotateddxf(i).p2.y = hauptklasse.dxf.linien(i).p2.y
            hauptklasse.rotateddxf(i).p2.z = 0
        Next i
        ' Stays True for the whole run and is set back to False after the file is closed.
        hauptklasse.offsetpräzisionsmoduserzwingen = True


        'SIMULIEREN DER FRÄSOBJEKTE UM NEAREST NEIGHBOURHOOD ZU ERMITTELN:
        My.Forms.hauptklasse.allesneuberechnen()
        hauptklasse.fräsprogrammzeiger = 0
        ' Runs after the pointer reset and before any output.
        reset_g_code_variablen()
        maxreihenfolge = hauptklasse.fräsobjekte.maxreihenfolge()
        ' konturenzeiger + 1 entries, matching the inclusive loop below.
        ReDim abgearbeitet(hauptklasse.fräsobjekte.konturenzeiger)
        For i = 0 To hauptklasse.fräsobjekte.konturenzeiger
            abgearbeitet(i) = False
        Next i
        ' Contours whose reihenfolge lies in 0..maxreihenfolge are written by ascending
        ' reihenfolge, then by index, and marked done, so the search below sees only the rest.
        For k = 0 To maxreihenfolge
            For i = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
                If hauptklasse.fräsobjekte.konturen(i).reihenfolge = k Then
                    hauptklasse.fräsobjekte.programmieren(file, i)
                    abgearbeitet(i) = True
                End If
            Next i
        Next k


        nicht_teile = True
        aktuelletiefenwert = 0
        aktuelleswerkzeug = ""
        ' Starts with non-parts at depth 0 and any tool; each miss loosens one criterion. Example:
        ' non-part A at depth 0 with T1 and B at depth 2 with T2. A is written and T1 kept; B
        ' fails on depth, so the depth rises to 2; then B fails on tool, so the tool is cleared; B
        ' is written; with no non-part left, the search switches to parts.
        Do
            nächstesobjekt = ermittle_nächstes_Fräsobjekt(nicht_teile, aktuelletiefenwert, aktuelleswerkzeug)
            With nächstesobjekt
                If .gefunden Then
                    aktuelleswerkzeug = .werkzeug
                    hauptklasse.fräsobjekte.programmieren(file, .kontur)
                    abgearbeitet(.kontur) = True
                    ' Exclusion objects follow a clearing contour immediately, whatever their
                    ' kind, depth or tool, and are marked done.
                    If hauptklasse.fräsobjekte.konturen(.kontur).räumen Then
                        'Räumausschlussobjekte einbauen:

                        For k = 0 To hauptklasse.fräsobjekte.konturen(.kontur).räumausschlussobjektzeiger - 1
                            hauptklasse.fräsobjekte.programmieren(file, hauptklasse.fräsobjekte.konturen(.kontur).räumausschlussobjekte(k))
                            abgearbeitet(hauptklasse.fräsobjekte.konturen(.kontur).räumausschlussobjekte(k)) = True
                        Next k
                    End If
                ' No undone contour of this kind is left: the first time, the search switches to
                ' parts and restarts at depth 0; the second time, the loop ends. The current tool
                ' carries over the switch.
                ElseIf .teilesuchen Then
                    'nicht gefunden, und ortsunabhängige suche aktiviert--> alles durchgefräst.
                    '(Anfahrkontur wegen rasurhindernis ist dabei egal)
                    If nicht_teile Then nicht_teile = False Else Exit Do
                    aktuelletiefenwert = 0
                ElseIf .starttiefesuchen Then
                    niedrigste_starttiefe = hauptklasse.c_max
                    For i = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
                        ' Picks the smallest start depth strictly above the current one, taken
                        ' over all contours, including finished ones.
                        If (hauptklasse.fräsobjekte.konturen(i).starttiefe > aktuelletiefenwert) And hauptklasse.fräsobjekte.konturen(i).starttiefe < niedrigste_starttiefe Then niedrigste_starttiefe = hauptklasse.fräsobjekte.konturen(i).starttiefe
                    Next i
                    aktuelletiefenwert = niedrigste_starttiefe
                ' Only the tool blocked every candidate, so the next search accepts any tool.
                ElseIf .werkzeugsuchen Then
                    aktuelleswerkzeug = ""
                End If
            End With
        Loop

        'fertig, alle fräsobjekte abgearbeitet, Endposition anfahren!
        schreibekoordinaten(file, hauptklasse.nullpunkt.x, hauptklasse.nullpunkt.y, sicherheitshöhe(), 0, False, True, 0)
        ' The end block follows the final positioning move to the origin at safety height.
        nc_programmendbefehle(file)

        ' The writer is closed first so its buffer reaches the stream.
        file.Close()
        f.Close()

        hauptklasse.offsetpräzisionsmoduserzwingen = False

        ' The slider spans 0 to aktuellereihenfolge + 1 and starts at aktuellereihenfolge.
        dialog_preview.scroll_sim.Minimum = 0
        dialog_preview.scroll_sim.Maximum = hauptklasse.aktuellereihenfolge + 1
        dialog_preview.scroll_sim.Value = hauptklasse.aktuellereihenfolge

        dialog_preview.lbl_preview.Text = "Vorschau bis Objekt " & hauptklasse.aktuellereihenfolge & " von " & hauptklasse.aktuellereihenfolge
        dialog_preview.Show()
        dialog_preview.Focus()


    End Sub

    ''' <summary>
    ''' With the form flag set, the depth is always 1 and nothing is asked. Otherwise the user is
    ''' asked once per run, with standardautomatiktiefe proposed, and the answer becomes the new
    ''' default.
    ''' </summary>
    Public Function automatiktiefe() As Single
        If My.Forms.hauptklasse.automatiktiefenichtabfragen Then
            automatiktiefenwert = 1
            automatiktiefe = automatiktiefenwert
        Else
            If automatiktiefenwert = 100000000 Then
                automatiktiefenwert = hauptklasse.string_2_single(InputBox(languagestring(7), "Calleza 2,5D", CStr(hauptklasse.standardautomatiktiefe)), 1)
            End If
            hauptklasse.standardautomatiktiefe = automatiktiefenwert
            automatiktiefe = automatiktiefenwert
        End If

    End Function
End Module
