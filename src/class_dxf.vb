' Holds an imported 2D drawing as a growable list of line segments and loads it from DXF, HPGL,
' plain-text and STL files. Each reader first clears the list and the per-line used, deleted and
' selected flags. It then fills the list through addline and finally shifts the geometry to the
' origin with normieren. Circles, arcs and ellipses are turned into chords by
' create_ellipsensegment before they are added. linienzeiger counts the valid entries, and the
' flag arrays share its indices; lines are removed by flagging them in deleted and compacting in
' delete.
Imports System.IO
Imports Ixrefen.hauptklasse

Public Class class_dxf

	''' <summary>
	''' Result of get_nearest_line: abstand is the smallest distance found, kontur the index into
	''' linien of that line.
	''' </summary>
	Structure get_nearest_line_structure
		Dim abstand As Single
		Dim kontur As Integer
	End Structure

	''' <summary>
	''' Filled by normieren with the width and height of the drawing after it has been shifted to
	''' start at (0,0).
	''' </summary>
	Public max_x As Single
	Public max_y As Single
	''' <summary>
	''' Only entries 0 to linienzeiger-1 are valid; addline appends at linienzeiger and grows the
	''' array.
	''' </summary>
	Public linien(5000) As linienstruktur
	Public linienzeiger As Integer
	''' <summary>
	''' used, deleted and selected are flags indexed like linien; delete moves lines without moving
	''' these flags, so they are cleared around every compaction.
	''' </summary>
	Public used(5000) As Boolean
	Public deleted(5000) As Boolean
	Public selected(5000) As Boolean


	''' <summary>
	''' Lines of the file last read by import; get_dxf_tag and the entity loops in import index into
	''' it directly.
	''' </summary>
	Private dxf_file() As String

	''' <summary>
	''' Target chord length for arcs; minpunktzahl and maxpunktzahl bound how many chords a full
	''' 360° may get. import reads them from the main form, with defaults 0.25, 20 and 100.
	''' </summary>
	Public kreisauflösung As Single
	Public minpunktzahl As Integer
	Public maxpunktzahl As Integer


	''' <summary>
	''' Returns the centre of the bounding box of all lines that have length, so point markers from
	''' addkreismittelpunkt are skipped. Lines spanning x 2..10 and y 0..4 give (6, 2).
	''' </summary>
	Public Function getdxfmittelpunkt() As punktstruktur
		Dim mittelpunkt As punktstruktur
		Dim i As Integer
		Dim maxx As Single
		Dim minx As Single
		Dim maxy As Single
		Dim miny As Single


		' Bounds start inverted so the first endpoint examined replaces them.
		minx = c_max
		maxx = c_min
		miny = c_max
		maxy = c_min

		For i = 0 To linienzeiger - 1
			If linien(i).p1.x <> linien(i).p2.x Or linien(i).p1.y <> linien(i).p2.y Then
				If linien(i).p1.x > maxx Then
					maxx = linien(i).p1.x
				End If
				If linien(i).p1.x < minx Then
					minx = linien(i).p1.x
				End If
				If linien(i).p1.y > maxy Then
					maxy = linien(i).p1.y
				End If
				If linien(i).p1.y < miny Then
					miny = linien(i).p1.y
				End If
				If linien(i).p2.x > maxx Then
					maxx = linien(i).p2.x
				End If
				If linien(i).p2.x < minx Then
					minx = linien(i).p2.x
				End If
				If linien(i).p2.y > maxy Then
					maxy = linien(i).p2.y
				End If
				If linien(i).p2.y < miny Then
					miny = linien(i).p2.y
				End If
			End If
		Next
		mittelpunkt.x = (minx + maxx) / 2
		mittelpunkt.y = (miny + maxy) / 2
		getdxfmittelpunkt = mittelpunkt
	End Function
	''' <summary>
	''' With check_for_duplicates the new line is dropped if it is shorter than 0.0025 or already
	''' stored in either direction; this linear scan runs once per call.
	''' </summary>
	Public Sub addline(ByVal linie As linienstruktur, ByVal check_for_duplicates As Boolean)
		Dim i As Integer
		If check_for_duplicates Then
			If abstand_punkt_punkt(linie.p1, linie.p2) < 0.0025 Then
				Exit Sub
			End If
			For i = 0 To linienzeiger - 1
				' Comparison is exact, so endpoints that differ by any rounding are kept as
				' separate lines.
				If (linien(i).p1.x = linie.p1.x) And (linien(i).p1.y = linie.p1.y) And (linien(i).p2.x = linie.p2.x) And (linien(i).p2.y = linie.p2.y) Then
					Exit Sub
				End If
				If (linien(i).p1.x = linie.p2.x) And (linien(i).p1.y = linie.p2.y) And (linien(i).p2.x = linie.p1.x) And (linien(i).p2.y = linie.p1.y) Then
					Exit Sub
				End If
			Next
		End If
		linien(linienzeiger) = linie
		linienzeiger = linienzeiger + 1
		' Grows by 5000 once fewer than 10 free slots remain, and grows the flag arrays at the
		' same time so their indices stay valid.
		If linienzeiger > UBound(linien) - 10 Then
			ReDim Preserve linien(UBound(linien) + 5000)
			ReDim Preserve deleted(UBound(linien) + 5000)
			ReDim Preserve used(UBound(linien) + 5000)
			ReDim Preserve selected(UBound(linien) + 5000)
		End If
	End Sub
	''' <summary>
	''' Stores a centre as a zero-length line; the duplicate check is bypassed because it would
	''' reject any line shorter than 0.0025.
	''' </summary>
	Public Sub addkreismittelpunkt(ByVal punkt As punktstruktur)
		Dim linie As linienstruktur
		linie.p1 = punkt
		linie.p2 = punkt

		addline(linie, False)
	End Sub
	''' <summary>
	''' Turns the selection into deletions and compacts the list.
	''' </summary>
	Public Sub delete_selected()
		Dim i As Integer
		For i = 0 To linienzeiger
			If selected(i) Then
				deleted(i) = True
			End If
		Next
		' Selection is cleared before compaction because delete shifts lines down but leaves the
		' selected flags in place.
		unselect_all()
		delete()
	End Sub
	''' <summary>
	''' Stable compaction: j is the write index and never passes i. Deleting index 1 of four lines
	''' moves 0, 2 and 3 to 0, 1 and 2 and sets linienzeiger to 3.
	''' </summary>
	Private Sub delete()
		Dim i As Integer
		Dim j As Integer
		For i = 0 To linienzeiger - 1
			If Not deleted(i) Then
				linien(j) = linien(i)
				j = j + 1
			End If
		Next
		' Runs before linienzeiger shrinks, so the flags of the old tail are cleared as well.
		undelete_all()
		linienzeiger = j
	End Sub
	''' <summary>
	''' Shifts all lines so the smallest x and y become 0 and leaves the extents in max_x and max_y.
	''' Zero-length markers do not set the bounds but are shifted too. For example, x values from 5
	''' to 15 become 0 to 10, and max_x becomes 10.
	''' </summary>
	Public Sub normieren()
		Dim i As Integer
		Dim min_x, min_y As Single

		max_x = c_min
		min_x = c_max
		max_y = c_min
		min_y = c_max

		For i = 0 To linienzeiger - 1
			If linien(i).p1.x <> linien(i).p2.x Or linien(i).p1.y <> linien(i).p2.y Then
				If linien(i).p1.x > max_x Then
					max_x = linien(i).p1.x
				End If
				If linien(i).p1.x < min_x Then
					min_x = linien(i).p1.x
				End If
				If linien(i).p1.y > max_y Then
					max_y = linien(i).p1.y
				End If
				If linien(i).p1.y < min_y Then
					min_y = linien(i).p1.y
				End If
				If linien(i).p2.x > max_x Then
					max_x = linien(i).p2.x
				End If
				If linien(i).p2.x < min_x Then
					min_x = linien(i).p2.x
				End If
				If linien(i).p2.y > max_y Then
					max_y = linien(i).p2.y
				End If
				If linien(i).p2.y < min_y Then
					min_y = linien(i).p2.y
				End If
			End If
		Next i
		For i = 0 To linienzeiger - 1
			linien(i).p1.x = linien(i).p1.x - min_x
			linien(i).p2.x = linien(i).p2.x - min_x
			linien(i).p1.y = linien(i).p1.y - min_y
			linien(i).p2.y = linien(i).p2.y - min_y
		Next
		max_x = max_x - min_x
		max_y = max_y - min_y
	End Sub
	''' <summary>
	''' Returns the line endpoint nearest to punkt, and on ties the first one found. With no lines
	''' it returns the default point with fields 0.
	''' </summary>
	Public Function get_nearest_point(ByVal punkt As punktstruktur) As punktstruktur
		Dim ergebnis As punktstruktur
		Dim i As Integer
		Dim dist As Single


		dist = c_max

		For i = 0 To linienzeiger - 1
			If abstand_punkt_punkt(punkt, linien(i).p1) < dist Then
				dist = abstand_punkt_punkt(punkt, linien(i).p1)
				ergebnis = linien(i).p1
			End If
			If abstand_punkt_punkt(punkt, linien(i).p2) < dist Then
				dist = abstand_punkt_punkt(punkt, linien(i).p2)
				ergebnis = linien(i).p2
			End If
		Next
		get_nearest_point = ergebnis
	End Function

	''' <summary>
	''' Linear search with abstand_punkt_linie. With no lines, kontur stays 0 and abstand stays
	''' c_max.
	''' </summary>
	Public Function get_nearest_line(ByVal punkt As punktstruktur) As get_nearest_line_structure
		Dim ergebnis As get_nearest_line_structure
		Dim i As Integer
		Dim dist As Single

		dist = c_max

		For i = 0 To linienzeiger - 1
			If abstand_punkt_linie(linien(i), punkt) < dist Then
				dist = abstand_punkt_linie(linien(i), punkt)
				ergebnis.kontur = i
			End If
		Next
		ergebnis.abstand = dist
		get_nearest_line = ergebnis
	End Function
	Public Sub unselect_all()
		Dim i As Integer
		For i = 0 To linienzeiger - 1
			selected(i) = False
		Next
	End Sub
	Public Sub undelete_all()
		Dim i As Integer
		For i = 0 To linienzeiger - 1
			deleted(i) = False
		Next
	End Sub
	Public Sub unuse_all()
		Dim i As Integer
		For i = 0 To linienzeiger - 1
			used(i) = False
		Next
	End Sub
	''' <summary>
	''' Cuts line splitkontur at every point where another line crosses it inside its length, and
	''' cuts that other line there too. Replaced lines are only flagged in deleted; they stay in
	''' linien until delete runs.
	''' </summary>
	Public Sub split(ByVal splitkontur As Integer)
		Dim i As Integer
		Dim j As Integer
		Dim mindist As Double
		Dim minindex As Integer
		Dim s As schnittpunktinfo
		Dim linie As linienstruktur
		Dim punkte(1000) As punktstruktur
		Dim punktcounter As Integer
		' The For bound is evaluated once, so pieces appended inside the loop are not tested
		' again.
		For i = 0 To linienzeiger - 1
			s = schnittpunkt_2er_linien(linien(splitkontur), linien(i), Schnittpunkttoleranz)
			If s.schnittpunkt Then
				' A hit counts as interior only if it is more than 0.05 away in x or y from both
				' endpoints, so lines that merely touch at an end are not split. Line (0,0)-(10,0)
				' hit at (5,0) becomes (5,0)-(0,0) and (5,0)-(10,0).
				If (Math.Abs(linien(i).p1.x - s.punkt.x) > 0.05F Or Math.Abs(linien(i).p1.y - s.punkt.y) > 0.05F) And (Math.Abs(linien(i).p2.x - s.punkt.x) > 0.05F Or Math.Abs(linien(i).p2.y - s.punkt.y) > 0.05F) Then
					linie.p1 = s.punkt
					linie.p2 = linien(i).p1
					addline(linie, True)
					linie.p1 = s.punkt
					linie.p2 = linien(i).p2
					addline(linie, True)
					deleted(i) = True
				End If
				If (Math.Abs(linien(splitkontur).p1.x - s.punkt.x) > 0.05F Or Math.Abs(linien(splitkontur).p1.y - s.punkt.y) > 0.05F) And (Math.Abs(linien(splitkontur).p2.x - s.punkt.x) > 0.05F Or Math.Abs(linien(splitkontur).p2.y - s.punkt.y) > 0.05F) Then
					punkte(punktcounter) = s.punkt
					punktcounter = punktcounter + 1
				End If
			End If
		Next
		' Rebuilds splitkontur as a chain from p1 through the cut points, each time taking the
		' nearest unused point. Cuts at x=7 and x=3 on (0,0)-(10,0) give 0-3, 3-7 and 7-10.
		If punktcounter > 0 Then
			linie.p1 = linien(splitkontur).p1
			For i = 0 To punktcounter - 1
				mindist = c_max
				For j = 0 To punktcounter - 1
					If abstand_punkt_punkt(linie.p1, punkte(j)) < mindist Then
						mindist = abstand_punkt_punkt(linie.p1, punkte(j))
						minindex = j
					End If
				Next
				linie.p2 = punkte(minindex)
				addline(linie, True)
				linie.p1 = linie.p2
				' Moves a used point far away so later nearest searches do not pick it again.
				punkte(minindex).x = 100000000
				punkte(minindex).y = 100000000

			Next
			linie.p2 = linien(splitkontur).p2
			addline(linie, True)

			deleted(splitkontur) = True
		End If
	End Sub
	
	

	''' <summary>
	''' DXF stores group codes and values on alternating lines. Starting with the code line after
	''' the entity name at startpos, this steps by two until tag is found and returns the value
	''' parsed by string_2_single. It returns standard if a code "0" (next entity) comes first. An
	''' ARC without group 51 thus yields the default that import passes.
	''' </summary>
	Public Function get_dxf_tag(ByVal tag As String, ByVal startpos As Integer, ByVal standard As Single) As Single
		Dim i As Integer
		get_dxf_tag = standard
		i = startpos + 1
		Do While Not dxf_file(i).Trim = tag
			i = i + 2
			If dxf_file(i).Trim = "0" Then
				Exit Function
			End If
		Loop
		get_dxf_tag = string_2_single(dxf_file(i + 1), 0)
	End Function
	
	''' <summary>
	''' Reads the whole file into dxf_file and records the line index of each entity name by kind.
	''' It then converts lines, polylines, lightweight polylines, circles, ellipses and arcs, in
	''' that order, into segments and normalizes the result. Splines are only counted.
	''' </summary>
	Public Sub import(ByVal dateiname As String)
		Dim i As Integer
		Dim k As Integer
		Dim j As Integer
		Dim l As Integer
		Dim geschlossen As Boolean
		Dim zeilenzaehler As Integer
		Dim linponum(10) As Integer
		Dim polynum(10) As Integer
		Dim lwpolynum(10) As Integer
		Dim circnum(10) As Integer
		Dim arcnum(10) As Integer
		Dim ellipsenum(10) As Integer
		Dim splinecounter As Integer
		Dim radius As Single
		Dim lwpolycounter As Integer
		Dim polycounter As Integer
		Dim linecounter As Integer
		Dim circcounter As Integer
		Dim arccounter As Integer
		Dim ellipsecounter As Integer
		Dim linie As linienstruktur
		Dim pos_null_punkt As punktstruktur
		Dim stream As FileStream
		Dim laenge As Integer
		Dim flags As Integer
		Dim startwinkel As Single
		Dim endwinkel As Single
		Dim x, y, kx, ky, verhältnis As Single

		zeilenzaehler = 0
		kreisauflösung = string_2_single(hauptklasse.edt_kreisauflösung.Text, 0.25)
		minpunktzahl = string_2_single(hauptklasse.edt_minkreispunkte.Text, 20)
		maxpunktzahl = string_2_single(hauptklasse.edt_maxkreispunkte.Text, 100)

		unuse_all()
		undelete_all()
		unselect_all()
		linienzeiger = 0
		' Also resets the contour count held by fräsobjekte, so no contours of the previous
		' drawing remain.
		fräsobjekte.konturenzeiger = 0

		stream = New FileStream(dateiname, FileMode.Open)
		Dim reader As StreamReader = New StreamReader(stream, System.Text.Encoding.ASCII)
		ReDim dxf_file(1000)
		Do While Not reader.EndOfStream
			dxf_file(zeilenzaehler) = reader.ReadLine
			zeilenzaehler = zeilenzaehler + 1
			If zeilenzaehler > UBound(dxf_file) Then
				ReDim Preserve dxf_file(zeilenzaehler + 1000)
			End If
		Loop
		reader.Close()
		stream.Close()

		For i = 0 To zeilenzaehler - 1
			' Lowercasing with a fixed en-US culture keeps keyword matching independent of the
			' user's culture settings. Any line whose trimmed text equals a keyword is taken as an
			' entity start.
			If dxf_file(i).ToLower(New System.Globalization.CultureInfo("en-US", False)).Trim = "spline" Then
				splinecounter = splinecounter + 1
			End If
			If dxf_file(i).ToLower(New System.Globalization.CultureInfo("en-US", False)).Trim = "line" Then
				linponum(linecounter) = i
				linecounter = linecounter + 1
				' The index arrays grow by 100 once the counter reaches the upper bound, so the
				' next store always has a slot.
				If linecounter = UBound(linponum) Then
					ReDim Preserve linponum(linecounter + 100)
				End If
			End If
			If dxf_file(i).ToLower(New System.Globalization.CultureInfo("en-US", False)).Trim = "lwpolyline" Then
				lwpolynum(lwpolycounter) = i
				lwpolycounter = lwpolycounter + 1
				If lwpolycounter = UBound(lwpolynum) Then
					ReDim Preserve lwpolynum(lwpolycounter + 100)
				End If
			End If
			If dxf_file(i).ToLower(New System.Globalization.CultureInfo("en-US", False)).Trim = "polyline" Then
				polynum(polycounter) = i
				polycounter = polycounter + 1
				If polycounter = UBound(polynum) Then
					ReDim Preserve polynum(polycounter + 100)
				End If
			End If
			If dxf_file(i).ToLower(New System.Globalization.CultureInfo("en-US", False)).Trim = "circle" Then
				circnum(circcounter) = i
				circcounter = circcounter + 1
				If circcounter = UBound(circnum) Then
					ReDim Preserve circnum(circcounter + 100)
				End If
			End If
			If dxf_file(i).ToLower(New System.Globalization.CultureInfo("en-US", False)).Trim = "arc" Then
				arcnum(arccounter) = i
				arccounter = arccounter + 1
				If arccounter = UBound(arcnum) Then
					ReDim Preserve arcnum(arccounter + 100)
				End If
			End If
			If dxf_file(i).ToLower(New System.Globalization.CultureInfo("en-US", False)).Trim = "ellipse" Then
				ellipsenum(ellipsecounter) = i
				ellipsecounter = ellipsecounter + 1
				If ellipsecounter = UBound(ellipsenum) Then
					ReDim Preserve ellipsenum(ellipsecounter + 100)
				End If
			End If
		Next
		' LINE uses groups 10/20 for the start point and 11/21 for the end point.
		For k = 0 To linecounter - 1
			linie.p1.x = get_dxf_tag("10", linponum(k), 0)
			linie.p1.y = get_dxf_tag("20", linponum(k), 0)
			linie.p2.x = get_dxf_tag("11", linponum(k), 0)
			linie.p2.y = get_dxf_tag("21", linponum(k), 0)
			dxf.addline(linie, False)
		Next

		' POLYLINE vertices follow as separate entities up to SEQEND. The first group 10 is
		' skipped, and the closed flag (bit 1 of group 70) is looked for only between it and the
		' next group 10, which is read as the first vertex.
		For k = 0 To polycounter - 1
			j = polynum(k) + 1
			Do While dxf_file(j).Trim <> "10"
				j = j + 2
			Loop
			j = j + 2
			geschlossen = False
			Do While dxf_file(j).Trim <> "10"
				If dxf_file(j).Trim = "70" Then
					If (CInt(string_2_single(dxf_file(j + 1).Trim, 0)) And 1) = 1 Then
						geschlossen = True
					End If
				End If
				j = j + 2
			Loop
			linie.p1.x = string_2_single(dxf_file(j + 1), 0)
			Do While dxf_file(j).Trim <> "20"
				j = j + 2
			Loop
			linie.p1.y = string_2_single(dxf_file(j + 1), 0)
			pos_null_punkt = linie.p1
			' Each further group 10/20 pair becomes a segment from the previous vertex; the loop
			' ends when a non-10 code has the value SEQEND.
			Do While True
				If dxf_file(j).Trim = "10" Then
					linie.p2.x = string_2_single(dxf_file(j + 1), 0)
					Do While dxf_file(j).Trim <> "20"
						j = j + 2
					Loop
					linie.p2.y = string_2_single(dxf_file(j + 1), 0)
					dxf.addline(linie, False)
					linie.p1 = linie.p2
				Else
					If dxf_file(j + 1).Trim.ToLower(New System.Globalization.CultureInfo("en-US", False)) = "seqend" Then
						Exit Do
					End If
					j = j + 2
				End If

			Loop
			' A closed polyline gets one extra segment back to the first vertex.
			If geschlossen Then
				linie.p2 = pos_null_punkt
				dxf.addline(linie, False)
			End If
		Next
		Dim line_nr As Integer
		For k = 0 To lwpolycounter - 1
			' Group 90 is the vertex count, so laenge vertices give laenge-1 segments. The closing
			' segment is added when bit 1 of group 70 is set.
			laenge = get_dxf_tag("90", lwpolynum(k), 0)
			flags = get_dxf_tag("70", lwpolynum(k), 0)
			' The first vertex is read before the loop, so the loop reads vertices 2..laenge.
			' laenge 4 with bit 1 set gives 3 segments plus the closing one.
			l = lwpolynum(k) + 1
			Do While dxf_file(l).Trim <> "10"
				l = l + 2
			Loop
			linie.p1.x = string_2_single(dxf_file(l + 1), 0)
			Do While dxf_file(l).Trim <> "20"
				l = l + 2
			Loop
			linie.p1.y = string_2_single(dxf_file(l + 1), 0)
			pos_null_punkt = linie.p1

			For line_nr = 2 To laenge
				Do While dxf_file(l).Trim <> "10"
					l = l + 2
				Loop
				linie.p2.x = string_2_single(dxf_file(l + 1), 0)
				Do While dxf_file(l).Trim <> "20"
					l = l + 2
				Loop
				linie.p2.y = string_2_single(dxf_file(l + 1), 0)
				dxf.addline(linie, False)
				linie.p1 = linie.p2
			Next

			If (flags And 1) = 1 Then
				linie.p2 = pos_null_punkt
				dxf.addline(linie, False)
			End If
		Next

		' Circles become a full 0–360° segment with equal radii, which also adds a centre marker.
		For k = 0 To circcounter - 1
			x = get_dxf_tag("10", circnum(k), 0)
			y = get_dxf_tag("20", circnum(k), 0)
			radius = get_dxf_tag("40", circnum(k), 0)
			create_ellipsensegment(x, y, radius, radius, 0, 360)
		Next

		' Groups 11/21 give the major-axis endpoint relative to the centre, 40 the minor/major
		' ratio, and 41/42 the start and end parameters in radians, converted here to degrees.
		For k = 0 To ellipsecounter - 1
			x = get_dxf_tag("10", ellipsenum(k), 0)
			y = get_dxf_tag("20", ellipsenum(k), 0)
			kx = get_dxf_tag("11", ellipsenum(k), 0)
			ky = get_dxf_tag("21", ellipsenum(k), 0)
			verhältnis = get_dxf_tag("40", ellipsenum(k), 1)
			startwinkel = get_dxf_tag("41", ellipsenum(k), 0)
			endwinkel = get_dxf_tag("42", ellipsenum(k), 2 * Math.PI)

			startwinkel = startwinkel / Math.PI * 180
			endwinkel = endwinkel / Math.PI * 180
			' Only axis-aligned ellipses are handled: a near-zero axis component is replaced by
			' the other times the ratio. kx=10, ky=0, ratio 0.5 gives radii 10 and 5.
			If Math.Abs(ky) < 0.005 Then
				ky = kx * verhältnis
			End If
			If Math.Abs(kx) < 0.005 Then
				kx = ky * verhältnis
			End If

			create_ellipsensegment(x, y, kx, ky, startwinkel, endwinkel)
		Next
		' ARC angles in groups 50/51 are already in degrees; a missing end angle defaults to 360.
		For k = 0 To arccounter - 1
			x = get_dxf_tag("10", arcnum(k), 0)
			y = get_dxf_tag("20", arcnum(k), 0)
			radius = get_dxf_tag("40", arcnum(k), 0)
			startwinkel = get_dxf_tag("50", arcnum(k), 0)
			endwinkel = get_dxf_tag("51", arcnum(k), 360)
			create_ellipsensegment(x, y, radius, radius, startwinkel, endwinkel)
		Next
		dxf.normieren()
		' Spline entities are not converted; if any exist, dialog_spline is shown after the
		' import.
		If splinecounter > 0 Then
			dialog_spline.ShowDialog()
		End If
	End Sub
	''' <summary>
	''' Approximates an axis-aligned ellipse arc from startwinkel to endwinkel (degrees) with
	''' chords. The circumference is estimated from the larger radius. For r=1 and kreisauflösung
	''' 0.25 that gives 25.1 chords, a 14.3° step that stays inside [3.6°, 18°], rounded to 26 equal
	''' steps of 13.85°.
	''' </summary>
	Public Sub create_ellipsensegment(ByVal x As Single, ByVal y As Single, ByVal rx As Single, ByVal ry As Single, ByVal startwinkel As Single, ByVal endwinkel As Single)
		Dim linie As linienstruktur
		Dim pos As punktstruktur
		Dim abstand_grad As Single
		Dim winkel As Single
		Dim umfang As Single


		If Math.Abs(rx) > Math.Abs(ry) Then
			umfang = Math.Abs((2 * Math.PI) * rx)
		Else
			umfang = Math.Abs((2 * Math.PI) * ry)
		End If

		' A zero radius makes this step infinite, and the upper clamp then sets it to
		' 360/minpunktzahl.
		abstand_grad = 360 / (umfang / kreisauflösung)
		If abstand_grad < 360 / maxpunktzahl Then
			abstand_grad = 360 / maxpunktzahl
		End If
		If abstand_grad > 360 / minpunktzahl Then
			abstand_grad = 360 / minpunktzahl
		End If
		' Circles and arcs wider than 89° also get a centre marker.
		If rx = ry Then
			If Math.Abs(endwinkel - startwinkel) > 89 Then
				dxf.addkreismittelpunkt(convert2point(x, y))
			End If
		End If

		pos.x = x + Math.Cos(gtb(startwinkel)) * rx
		pos.y = y + Math.Sin(gtb(startwinkel)) * ry

		' An end below the start means the arc passes 0°: 350 to 10 becomes 350 to 370, a 20°
		' span.
		If endwinkel < startwinkel Then endwinkel = endwinkel + 360
		Dim gesamtwinkel As Single

		gesamtwinkel = endwinkel - startwinkel
		' Shrinks the step so the span divides into a whole number of equal chords.
		abstand_grad = gesamtwinkel / Math.Ceiling(gesamtwinkel / abstand_grad)

		winkel = startwinkel
		' The 0.1° margin stops rounding from adding a last, nearly empty chord; the final angle
		' is clamped to endwinkel.
		Do While winkel < endwinkel - 0.1
			winkel = winkel + abstand_grad
			If winkel > endwinkel Then
				winkel = endwinkel
			End If
			linie.p1 = pos
			pos.x = x + Math.Cos(gtb(winkel)) * rx
			pos.y = y + Math.Sin(gtb(winkel)) * ry
			linie.p2 = pos
			dxf.addline(linie, False)
		Loop

	End Sub
	''' <summary>
	''' Takes the last three space-separated tokens as x, y, z. The trimmed string is
	''' written back to the caller through ByRef.
	''' </summary>
	Public Function extrahierekoordinaten(ByRef s As String) As punktstruktur3d
		Dim punkte() As String
		Dim anzahl As Integer
		Dim pos As punktstruktur3d

		s = s.Trim
		punkte = s.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
		' anzahl is the upper bound, not the count: "vertex 1 2 3" splits into indices 0..3, so x,
		' y and z come from 1, 2 and 3.
		anzahl = punkte.GetUpperBound(0)
		pos.x = string_2_single(punkte(anzahl - 2), 0)
		pos.y = string_2_single(punkte(anzahl - 1), 0)
		pos.z = string_2_single(punkte(anzahl), 0)

		extrahierekoordinaten = pos
	End Function
	''' <summary>
	''' Reads HPGL line by line: PU sets the current position and PD draws a segment from it.
	''' Coordinates are divided by 40 before addline, and only commands with exactly two
	''' space-separated values are used.
	''' </summary>
	Public Sub hpgllesen(ByVal dateiname As String)
		Dim x1 As Single
		Dim y1 As Single
		Dim x2 As Single
		Dim y2 As Single
		Dim buffer As String
		Dim koords() As String
		Dim parameter As String
		Dim str As FileStream

		str = New FileStream(dateiname, FileMode.Open)
		Dim reader As StreamReader = New StreamReader(str, System.Text.Encoding.ASCII)
		unuse_all()
		undelete_all()
		unselect_all()
		linienzeiger = 0
		fräsobjekte.konturenzeiger = 0
		Do While Not reader.EndOfStream
			buffer = reader.ReadLine
			' The command is taken from the first two characters; lines of two characters or fewer
			' are skipped.
			If buffer.Length > 2 Then
				parameter = buffer.Substring(0, 2)
				Select Case parameter
					Case "PU"
						parameter = buffer.Substring(2)
						parameter = parameter.Replace(";", "")
						koords = parameter.Split(" ")
						If UBound(koords) = 1 Then
							x1 = string_2_single(koords(0), 0)
							y1 = string_2_single(koords(1), 0)
						End If
					Case "PD"
						parameter = buffer.Substring(2)
						parameter = parameter.Replace(";", "")
						koords = parameter.Split(" ")
						If UBound(koords) = 1 Then
							x2 = string_2_single(koords(0), 0)
							y2 = string_2_single(koords(1), 0)
							addline(convert2linie(convert2point(x1 / 40, y1 / 40), convert2point(x2 / 40, y2 / 40)), True)
							x1 = x2
							y1 = y2
						End If
				End Select
			End If
		Loop
		If linienzeiger > 0 Then
			normieren()
		End If
		reader.Close()
		str.Close()
	End Sub
	''' <summary>
	''' Each line with at least three space-separated tokens adds a segment from the previous point
	''' to the one in its first two tokens. x1 and y1 start at 0, so the first point is joined to
	''' the origin.
	''' </summary>
	Public Sub txtlesen(ByVal dateiname As String)
		Dim x1, y1, x2, y2 As Single
		Dim buffer As String
		Dim koords() As String
		Dim str As FileStream

		str = New FileStream(dateiname, FileMode.Open)
		Dim reader As StreamReader = New StreamReader(str, System.Text.Encoding.ASCII)
		unuse_all()
		undelete_all()
		unselect_all()
		linienzeiger = 0
		fräsobjekte.konturenzeiger = 0
		Do While Not reader.EndOfStream
			buffer = reader.ReadLine
			If buffer.Length > 2 Then
				koords = buffer.Split(" ")
				If UBound(koords) > 1 Then
					x2 = string_2_single(koords(0), 0)
					y2 = string_2_single(koords(1), 0)
					addline(convert2linie(convert2point(x1, y1), convert2point(x2, y2)), True)
					x1 = x2
					y1 = y2
				End If
			End If
		Loop
		If linienzeiger > 0 Then
			normieren()
		End If
		reader.Close()
		str.Close()
	End Sub
	''' <summary>
	''' The rotation is chosen in dialog_stl before reading. The file is treated as ASCII if it has
	''' more than five "facet normal" lines, otherwise as binary. Each triangle is rotated, and if
	''' its z values differ by more than 0.5, every edge whose ends lie within 0.1 in z, with the
	''' third vertex higher, is added as its XY projection. For z of 0, 0.05 and 2, edge p1–p2 is
	''' added.
	''' </summary>
	Public Sub stllesen(ByVal dateiname As String)
		Dim t0 As Single
		Dim a As Byte
		Dim s As String
		Dim facettcounter As Integer
		Dim str As FileStream
		Dim i As Integer
		Dim p1 As punktstruktur3d
		Dim p2 As punktstruktur3d
		Dim p3 As punktstruktur3d
		Dim x_neu, y_neu, z_neu As Single


		str = New FileStream(dateiname, FileMode.Open)
		Dim reader As StreamReader = New StreamReader(str, System.Text.Encoding.ASCII)
		unuse_all()
		undelete_all()
		unselect_all()
		linienzeiger = 0
		fräsobjekte.konturenzeiger = 0
		dialog_stl.ShowDialog()
		Do While Not reader.EndOfStream
			s = reader.ReadLine.ToLower(New System.Globalization.CultureInfo("en-US", False))
			If s.IndexOf("facet normal") > -1 Then
				facettcounter = facettcounter + 1
			End If
		Loop
		' Rewinds the stream for the second pass over the same file.
		str.Seek(0, 0)
		If facettcounter > 5 Then
			Do While Not reader.EndOfStream
				s = reader.ReadLine.ToLower(New System.Globalization.CultureInfo("en-US", False))
				If s.IndexOf("vertex") > -1 Then
					' The three vertex lines of a facet are read one after another, starting at
					' the first line containing "vertex".
					p1 = extrahierekoordinaten(s)
					s = reader.ReadLine.ToLower(New System.Globalization.CultureInfo("en-US", False))
					p2 = extrahierekoordinaten(s)
					s = reader.ReadLine.ToLower(New System.Globalization.CultureInfo("en-US", False))
					p3 = extrahierekoordinaten(s)

					' Each point is multiplied as a row vector by rmatrix; the same transform is
					' applied to p2 and p3.
					x_neu = p1.x * dialog_stl.rmatrix(0, 0) + p1.y * dialog_stl.rmatrix(1, 0) + p1.z * dialog_stl.rmatrix(2, 0)
					y_neu = p1.x * dialog_stl.rmatrix(0, 1) + p1.y * dialog_stl.rmatrix(1, 1) + p1.z * dialog_stl.rmatrix(2, 1)
					z_neu = p1.x * dialog_stl.rmatrix(0, 2) + p1.y * dialog_stl.rmatrix(1, 2) + p1.z * dialog_stl.rmatrix(2, 2)
					p1.x = x_neu
					p1.y = y_neu
					p1.z = z_neu

					x_neu = p2.x * dialog_stl.rmatrix(0, 0) + p2.y * dialog_stl.rmatrix(1, 0) + p2.z * dialog_stl.rmatrix(2, 0)
					y_neu = p2.x * dialog_stl.rmatrix(0, 1) + p2.y * dialog_stl.rmatrix(1, 1) + p2.z * dialog_stl.rmatrix(2, 1)
					z_neu = p2.x * dialog_stl.rmatrix(0, 2) + p2.y * dialog_stl.rmatrix(1, 2) + p2.z * dialog_stl.rmatrix(2, 2)
					p2.x = x_neu
					p2.y = y_neu
					p2.z = z_neu

					x_neu = p3.x * dialog_stl.rmatrix(0, 0) + p3.y * dialog_stl.rmatrix(1, 0) + p3.z * dialog_stl.rmatrix(2, 0)
					y_neu = p3.x * dialog_stl.rmatrix(0, 1) + p3.y * dialog_stl.rmatrix(1, 1) + p3.z * dialog_stl.rmatrix(2, 1)
					z_neu = p3.x * dialog_stl.rmatrix(0, 2) + p3.y * dialog_stl.rmatrix(1, 2) + p3.z * dialog_stl.rmatrix(2, 2)
					p3.x = x_neu
					p3.y = y_neu
					p3.z = z_neu

					If Math.Abs(p1.z - p2.z) > 0.5 Or Math.Abs(p2.z - p3.z) > 0.5 Or Math.Abs(p1.z - p3.z) > 0.5 Then
						If Math.Abs(p1.z - p2.z) < 0.1 And p3.z > p1.z Then
							addline(convert2linie(convert2point(p1.x, p1.y), convert2point(p2.x, p2.y)), True)
						End If
						If Math.Abs(p2.z - p3.z) < 0.1 And p1.z > p2.z Then
							addline(convert2linie(convert2point(p2.x, p2.y), convert2point(p3.x, p3.y)), True)
						End If
						If Math.Abs(p1.z - p3.z) < 0.1 And p2.z > p3.z Then
							addline(convert2linie(convert2point(p1.x, p1.y), convert2point(p3.x, p3.y)), True)
						End If
					End If
				End If
			Loop
		Else
			' Binary STL is an 84-byte header followed by 50 bytes per facet, so any other length
			' stops the import.
			If (str.Length - 84) Mod 50 <> 0 Then
				reader.Close()
				Exit Sub
			End If
			Dim reader2 As BinaryReader
			reader2 = New BinaryReader(str)
			facettcounter = 0

			' Skips the 80-byte header and the 4-byte facet count.
			For i = 1 To 84
				a = reader2.ReadByte
			Next i

			Do While str.Position + 50 <= str.Length
				' The facet normal is read and discarded.
				t0 = reader2.ReadSingle
				t0 = reader2.ReadSingle
				t0 = reader2.ReadSingle


				p1.x = reader2.ReadSingle
				p1.y = reader2.ReadSingle
				p1.z = reader2.ReadSingle
				p2.x = reader2.ReadSingle
				p2.y = reader2.ReadSingle
				p2.z = reader2.ReadSingle
				p3.x = reader2.ReadSingle
				p3.y = reader2.ReadSingle
				p3.z = reader2.ReadSingle

				' Skips the 2-byte attribute field that ends each facet.
				a = reader2.ReadByte
				a = reader2.ReadByte

				x_neu = p1.x * dialog_stl.rmatrix(0, 0) + p1.y * dialog_stl.rmatrix(1, 0) + p1.z * dialog_stl.rmatrix(2, 0)
				y_neu = p1.x * dialog_stl.rmatrix(0, 1) + p1.y * dialog_stl.rmatrix(1, 1) + p1.z * dialog_stl.rmatrix(2, 1)
				z_neu = p1.x * dialog_stl.rmatrix(0, 2) + p1.y * dialog_stl.rmatrix(1, 2) + p1.z * dialog_stl.rmatrix(2, 2)
				p1.x = x_neu
				p1.y = y_neu
				p1.z = z_neu

				x_neu = p2.x * dialog_stl.rmatrix(0, 0) + p2.y * dialog_stl.rmatrix(1, 0) + p2.z * dialog_stl.rmatrix(2, 0)
				y_neu = p2.x * dialog_stl.rmatrix(0, 1) + p2.y * dialog_stl.rmatrix(1, 1) + p2.z * dialog_stl.rmatrix(2, 1)
				z_neu = p2.x * dialog_stl.rmatrix(0, 2) + p2.y * dialog_stl.rmatrix(1, 2) + p2.z * dialog_stl.rmatrix(2, 2)
				p2.x = x_neu
				p2.y = y_neu
				p2.z = z_neu

				x_neu = p3.x * dialog_stl.rmatrix(0, 0) + p3.y * dialog_stl.rmatrix(1, 0) + p3.z * dialog_stl.rmatrix(2, 0)
				y_neu = p3.x * dialog_stl.rmatrix(0, 1) + p3.y * dialog_stl.rmatrix(1, 1) + p3.z * dialog_stl.rmatrix(2, 1)
				z_neu = p3.x * dialog_stl.rmatrix(0, 2) + p3.y * dialog_stl.rmatrix(1, 2) + p3.z * dialog_stl.rmatrix(2, 2)
				p3.x = x_neu
				p3.y = y_neu
				p3.z = z_neu

				If Math.Abs(p1.z - p2.z) > 0.5 Or Math.Abs(p2.z - p3.z) > 0.5 Or Math.Abs(p1.z - p3.z) > 0.5 Then
					If Math.Abs(p1.z - p2.z) < 0.1 And p3.z > p1.z Then
						addline(convert2linie(convert2point(p1.x, p1.y), convert2point(p2.x, p2.y)), True)
					End If
					If Math.Abs(p2.z - p3.z) < 0.1 And p1.z > p2.z Then
						addline(convert2linie(convert2point(p2.x, p2.y), convert2point(p3.x, p3.y)), True)
					End If
					If Math.Abs(p1.z - p3.z) < 0.1 And p2.z > p3.z Then
						addline(convert2linie(convert2point(p1.x, p1.y), convert2point(p3.x, p3.y)), True)
					End If
				End If
			Loop
			reader2.Close()
		End If
		If linienzeiger > 0 Then
			normieren()
		End If

		reader.Close()
		str.Close()

	End Sub
	''' <summary>
	''' Scales and mirrors every line of dxf about the bounding-box centre, then rotates it about
	''' the same centre. The settings are stored in standarddrehung and standardskalierung, and the
	''' main form is redrawn. With centre (5,5), point (7,5), scale 2 and vertikal set, the point
	''' becomes (1,5).
	''' </summary>
	Public Sub transformation(ByVal skalierung As Single, ByVal vertikal As Boolean, ByVal horizontal As Boolean, ByVal winkel As Single)
		Dim drehmittelpunkt As punktstruktur
		Dim rmatrix(1, 1) As Single
		Dim i As Integer
		Dim neu_x As Single
		Dim neu_y As Single
		Dim spiegel_x As Single
		Dim spiegel_y As Single

		standarddrehung = winkel
		standardskalierung = skalierung

		If vertikal Then
			spiegel_x = -1
		Else
			spiegel_x = 1
		End If
		If horizontal Then
			spiegel_y = -1
		Else
			spiegel_y = 1
		End If

		winkel = gtb(winkel)

		' Rotation matrix for the angle returned by gtb: new dx = dx·cos − dy·sin, new dy = dx·sin
		' + dy·cos.
		rmatrix(0, 0) = Math.Cos(winkel)
		rmatrix(0, 1) = -Math.Sin(winkel)
		rmatrix(1, 0) = Math.Sin(winkel)
		rmatrix(1, 1) = Math.Cos(winkel)

		' The pivot is computed once, before any change, so scaling and rotation share the same
		' centre.
		drehmittelpunkt = dxf.getdxfmittelpunkt()
		For i = 0 To dxf.linienzeiger - 1
			dxf.linien(i).p1.x = drehmittelpunkt.x + (dxf.linien(i).p1.x - drehmittelpunkt.x) * skalierung * spiegel_x
			dxf.linien(i).p1.y = drehmittelpunkt.y + (dxf.linien(i).p1.y - drehmittelpunkt.y) * skalierung * spiegel_y

			dxf.linien(i).p2.x = drehmittelpunkt.x + (dxf.linien(i).p2.x - drehmittelpunkt.x) * skalierung * spiegel_x
			dxf.linien(i).p2.y = drehmittelpunkt.y + (dxf.linien(i).p2.y - drehmittelpunkt.y) * skalierung * spiegel_y
		Next

		For i = 0 To dxf.linienzeiger - 1

			neu_x = drehmittelpunkt.x + (dxf.linien(i).p1.x - drehmittelpunkt.x) * rmatrix(0, 0) + (dxf.linien(i).p1.y - drehmittelpunkt.y) * rmatrix(0, 1)
			neu_y = drehmittelpunkt.y + (dxf.linien(i).p1.x - drehmittelpunkt.x) * rmatrix(1, 0) + (dxf.linien(i).p1.y - drehmittelpunkt.y) * rmatrix(1, 1)
			dxf.linien(i).p1.x = neu_x
			dxf.linien(i).p1.y = neu_y

			neu_x = drehmittelpunkt.x + (dxf.linien(i).p2.x - drehmittelpunkt.x) * rmatrix(0, 0) + (dxf.linien(i).p2.y - drehmittelpunkt.y) * rmatrix(0, 1)
			neu_y = drehmittelpunkt.y + (dxf.linien(i).p2.x - drehmittelpunkt.x) * rmatrix(1, 0) + (dxf.linien(i).p2.y - drehmittelpunkt.y) * rmatrix(1, 1)
			dxf.linien(i).p2.x = neu_x
			dxf.linien(i).p2.y = neu_y
		Next
		hauptklasse.Refresh()
	End Sub
End Class
