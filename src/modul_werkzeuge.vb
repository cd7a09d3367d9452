Module modul_werkzeuge

    ''' <summary>
    ''' One entry of the tool list. The drehzahl and senkrechteintauchen fields are not set by the
    ''' defaults in werkzeuginfo, so an unknown name gives 0 and False for them.
    ''' </summary>
    Structure werkzeugstruktur
        Dim name As String '         Name
        Dim nummer As Integer '      Nummer
        Dim durchmesser As Single '  Durchmesser für Benachbarungsberechnung (Fräsenmittelpunktsbahn)
        Dim zustellung As Single '   maximale Zustellung je Durchgang
        Dim lvorschub As Single '    Vorschub
        Dim zvorschub As Single '    Vorschub senkrecht
        Dim senkrechteintauchen As Boolean
        Dim drehzahl As Single
    End Structure

    ''' <summary>
    ''' Name matching ignores case. An unknown name returns the "ungültig" entry with 1 for
    ''' diameter, depth per pass and both feeds.
    ''' </summary>
    Public Function werkzeuginfo(werkzeugname As String) As werkzeugstruktur

        '--- Defaultwerte ---
        With werkzeuginfo
            .nummer = 0 '          Nummer
            .name = "ungültig"
            .durchmesser = 1 '        Durchmesser für Benachbarungsberechnung (Fräsenmittelpunktsbahn)
            .zustellung = 1 '     maximale Zustellung je Durchgang
            .lvorschub = 1 '      Vorschub
            .zvorschub = 1 '      Vorschub senkrecht
        End With

        '--- Info raussuchen ---
        For i As Integer = 0 To werkzeuglistenzeiger - 1
            ' Lowercasing with a fixed en-US culture keeps the match the same whatever the
            ' machine's culture is. Passing Nothing as werkzeugname throws.
            If werkzeugname.ToLower(New System.Globalization.CultureInfo("en-US", False)) = werkzeugliste(i).name.ToLower(New System.Globalization.CultureInfo("en-US", False)) Then
                ' There is no Exit For, so with duplicate names the last matching entry wins.
                werkzeuginfo = werkzeugliste(i)
            End If
        Next i

    End Function


    '--- Liste mit festgelegten Werkzeuge ---
    Public werkzeugliste(100) As werkzeugstruktur

    '--- Zeiger für nächstes freies Listenelement ---
    Public werkzeuglistenzeiger As Integer

    ''' <summary>
    ''' Index into werkzeugliste and into the grid rows, set only by selectwerkzeug.
    ''' </summary>
    Public aktuelleswerkzeug As Integer

    Public Sub werkzeuglistenupdate() 'Aktualisiert die Werkzeugübersicht in der GUI
        '--- Liste zurücksetzen ---
        hauptklasse.dg_werkzeuge.Rows.Clear()
        '--- Liste ausgeben ---
        For i As Integer = 0 To werkzeuglistenzeiger - 1
            ' Rows are added in list order, so grid row i is list entry i. The selectwerkzeug
            ' overloads rely on this. For example, 6 is shown as "6.00".
            hauptklasse.dg_werkzeuge.Rows.Add(werkzeugliste(i).name, Format(werkzeugliste(i).durchmesser, "0.00"), Format(werkzeugliste(i).zustellung, "0.00"))
        Next
    End Sub

    ''' <summary>
    ''' Unlike werkzeuginfo, this is an exact, case-sensitive comparison. It stops at the first
    ''' contour found.
    ''' </summary>
    Public Function werkzeugbenutzt(werkzeug As String) As Boolean
        werkzeugbenutzt = False
        For i As Integer = 0 To hauptklasse.fräsobjekte.konturenzeiger - 1
            If hauptklasse.fräsobjekte.konturen(i).werkzeug = werkzeug Then
                werkzeugbenutzt = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' The grid must already hold werkzeuglistenzeiger rows. An index outside the rows throws.
    ''' </summary>
    Public Sub selectwerkzeug(werkzeug As Integer) 'Markiert ein Werkzeug in der Übersicht (unsichtbar) und bei nachfolgendem Setzen von Parametern werden diese an das markierte Werkzeug übergeben

        '--- aktiven Knopf zurücksetzen ---
        For i As Integer = 0 To werkzeuglistenzeiger - 1
            hauptklasse.dg_werkzeuge.Rows(i).DefaultCellStyle.BackColor = Drawing.Color.White
        Next i
        '--- neu aktiven Knopf setzen ---
        hauptklasse.dg_werkzeuge.Rows(werkzeug).DefaultCellStyle.BackColor = Color.RoyalBlue
        aktuelleswerkzeug = werkzeug
        ' Clearing the selection keeps the grid's own selection highlight from covering the blue
        ' marking.
        hauptklasse.dg_werkzeuge.ClearSelection()

    End Sub

    ''' <summary>
    ''' Case-sensitive match. If no name matches, all rows turn white and aktuelleswerkzeug keeps
    ''' its previous value.
    ''' </summary>
    Public Sub selectwerkzeug(werkzeug As String) 'Markiert ein Werkzeug in der Übersicht (unsichtbar) und bei nachfolgendem Setzen von Parametern werden diese an das markierte Werkzeug übergeben

        '--- aktiven Knopf zurücksetzen ---
        For i As Integer = 0 To werkzeuglistenzeiger - 1
            hauptklasse.dg_werkzeuge.Rows(i).DefaultCellStyle.BackColor = Drawing.Color.White
            If werkzeugliste(i).name = werkzeug Then
                '--- neu aktiven Knopf setzen ---
                hauptklasse.dg_werkzeuge.Rows(i).DefaultCellStyle.BackColor = Color.RoyalBlue
                aktuelleswerkzeug = i
            End If

        Next i
        hauptklasse.dg_werkzeuge.ClearSelection()

    End Sub

End Module
