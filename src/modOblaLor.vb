Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Data.OleDb


''' <summary>
''' The records built by ParseHTMLAllMks, edited by ParseHTMLPidList and read by GetLatLonPar and
''' CreateGEFiles share one fixed-column layout. The PID is in columns 7-12 and codes are at 26 and
''' 28, where "." means none. A hemisphere letter at 42 is followed by the latitude in 43-54, and
''' one at 56 by the longitude in 57-69. Single characters sit at 71 and 76, a 50-character field at
''' 78-127, and short fields at 129, 132 and 135. Most Chk procedures read the file with FTA, fetch
''' rows with GetIDBDataForAll, blank lines while reporting, and pass what is left to ATF under the
''' input name.
''' </summary>
Module modOblaLor

    Public arrCriteria() As String
    Public arrVertType() As String
    Public PhotosSubmitted As Short

    ''' <summary>
    ''' Reads fixed columns of each line, so it depends on the listing keeping its exact layout:
    ''' columns 5-6 hold the state, 71-74 the station ID and 89-92 the text tested against NULL. A
    ''' line too short for a column gets an empty Mid result and simply fails the test.
    ''' </summary>
    Public Sub ParseHTMLCorsWebPage(ByRef strHTML As String, ByRef strState As String, _
        ByRef arrCORSID() As String, ByRef ErrMsg As String)

        'ZW180,ZW181,ZW184,ZW185,ZW188,TEST,TEST,19910615,99999999,99.9,N,37 34 07.97933,N,-77 18 13.29144,W,47.08,-118.48,1185387.374,287788.784,Searchable,Searchable,http://www.ngs.noaa.gov/PUBS_LIB/MetaSHEETS.HTML?SHEET=ZW180
        ' count lines in web page for number of lines with state
        ' abbreviation (strState) in positions 5 and 6

        Dim arrWebLines() As String, IDLine As Short, LineNum As Short

        ' Starts at -1 so the first match is stored at index 0 after the ReDim Preserve below.
        LineNum = -1
        ' Resets the caller's array up front, so a page with no matching line returns a single
        ' empty element rather than the caller's old contents.
        ReDim arrCORSID(0)

        ' Lines are split on LF only, so a CR that came before it stays at the end of each line.
        arrWebLines = Split(strHTML, vbLf)

        For IDLine = LBound(arrWebLines) To UBound(arrWebLines)
            ' Both tests must pass before a line is kept; a state code in columns 5-6 alone is not
            ' enough.
            If Mid(arrWebLines(IDLine), 5, 2) = strState Then
                If Mid(arrWebLines(IDLine), 89, 4) = "NULL" Then
                    LineNum = LineNum + 1
                    ReDim Preserve arrCORSID(LineNum)
                    ' The k-th qualifying line is stored at index k-1, so the third match lands in
                    ' arrCORSID(2).
                    arrCORSID(LineNum) = Mid(arrWebLines(IDLine), 71, 4)
                End If
            End If
        Next IDLine
        ' Cleared whether or not anything matched; an empty result shows only as the single empty
        ' element.
        ErrMsg = ""

    End Sub

    ''' <summary>
    ''' Pairs each valid PID found in a results table with the text of the cell after it. The two
    ''' arrays share indexes, so arrPidList(k) and arrCORSID(k) describe the same row.
    ''' </summary>
    Public Sub ParseHTMLCorsPids(ByRef strHTML As String, ByRef arrPidList() As String, _
      ByRef arrCORSID() As String, ByRef ErrMsg As String)

        Dim arrTemp() As String, LineNum As Short

        ' This test runs on the text as received, before the upper-casing below, and returns
        ' without touching either array.
        If InStr(1, strHTML, "No Stations Found.") > 0 Then
            ErrMsg = "No Stations Found."
            Exit Sub
        End If

        LineNum = -1

        ' Upper-casing lets lower-case row and cell tags match the split marker; strHTML is ByRef,
        ' so the caller's string is upper-cased as well.
        strHTML = UCase(strHTML)

        ' Each piece after a "<TR><TD>" starts with the text of that row's first cell; piece 0
        ' holds whatever precedes the first row.
        arrTemp = Split(strHTML, "<TR><TD>")


        For IDLine As Short = LBound(arrTemp) To UBound(arrTemp)
            If isValidPID(Left(arrTemp(IDLine), 6)) Then
                ' Neither array is cleared first: the ReDim Preserve calls resize both to the rows
                ' found, and when no row matches the caller keeps whatever it passed in.
                LineNum = LineNum + 1
                ReDim Preserve arrPidList(LineNum)
                ReDim Preserve arrCORSID(LineNum)
                arrPidList(LineNum) = Left(arrTemp(IDLine), 6)
                ' Skips 15 characters, the six of the PID plus the nine of "</TD><TD>", which
                ' holds only when the PID cell has exactly six characters. For example
                ' "AA1234</TD><TD>ZW180</TD>" leaves "ZW180</TD>".
                arrCORSID(LineNum) = Mid(arrTemp(IDLine), 16)
                ' Cuts at the first "<" from position 2 on, so "ZW180</TD>" becomes "ZW180". The
                ' cell text must be followed by a tag: with no later "<", InStr returns 0 and Left
                ' is given -1, which raises an error.
                arrCORSID(LineNum) = Left(arrCORSID(LineNum), InStr(2, arrCORSID(LineNum), "<") - 1)
            End If
        Next

        ' Cleared even when no PID was found; callers can detect that case only through the
        ' arrays.
        ErrMsg = ""

    End Sub
    ''' <summary>
    ''' Keeps lines of a pipe-delimited listing that begin with "|" and have "." in column 4.
    ''' Selected columns are edited in place, and the edited lines are returned in arrPidList.
    ''' </summary>
    Public Sub ParseHTMLPidList(ByRef strHTML As String, ByRef arrPidList() As String, _
        ByRef ErrMsg As String)

        Dim arrWebLines() As String, IDLine As Short, LineNum As Short

        ' Returns before touching arrPidList, so the caller's array is unchanged in this case.
        If InStr(1, strHTML, "No Stations Found.") > 0 Then
            ErrMsg = "No Stations Found."
            Exit Sub
        End If

        LineNum = -1

        arrWebLines = Split(strHTML, vbLf)

        For IDLine = LBound(arrWebLines) To UBound(arrWebLines)
            ' A record beginning "|....|", the form ParseHTMLAllMks builds, passes this test.
            If Left(arrWebLines(IDLine), 1) = "|" And Mid(arrWebLines(IDLine), 4, 1) = "." Then
                LineNum = LineNum + 1
                ReDim Preserve arrPidList(LineNum)
                ' Column 26 is the code CreateGEFiles reads to decide whether a mark goes in its
                ' Horizontal folder; a "4" there is rewritten as "3" before the line is kept.
                If Mid(arrWebLines(IDLine), 26, 1) = "4" Then Mid(arrWebLines(IDLine), 26, 1) = "3"
                ' The position of the decimal point in the latitude decides how much of both
                ' coordinates is blanked. Mid used as a statement overwrites characters in place
                ' without changing the line's length, so later fixed-column reads still line up.
                If Mid(arrWebLines(IDLine), 50, 1) = "." Then
                    ' Point at column 50: columns 49-54 of the latitude and 64-69 of the longitude
                    ' become spaces, which also removes the digit just before the point.
                    Mid(arrWebLines(IDLine), 49, 6) = Space(6)
                    Mid(arrWebLines(IDLine), 64, 6) = Space(6)
                ElseIf Mid(arrWebLines(IDLine), 51, 1) = "." Then
                    ' Point at column 51: columns 51-54 and 66-69 become spaces, keeping the
                    ' latitude up to column 50 and the longitude up to 65.
                    Mid(arrWebLines(IDLine), 51, 4) = Space(4)
                    Mid(arrWebLines(IDLine), 66, 4) = Space(4)
                ElseIf Mid(arrWebLines(IDLine), 52, 1) = "." Then
                    ' Point at column 52: columns 52-54 and 67-69 become spaces. A point anywhere
                    ' else leaves both coordinates as they are.
                    Mid(arrWebLines(IDLine), 52, 3) = Space(3)
                    Mid(arrWebLines(IDLine), 67, 3) = Space(3)
                End If
                arrPidList(LineNum) = arrWebLines(IDLine)
            End If
        Next IDLine

        ' A LineNum still at -1 means no line qualified; arrPidList then keeps whatever the caller
        ' passed in.
        If LineNum = -1 Then
            ErrMsg = "No marks found"
        Else
            ErrMsg = ""
        End If

    End Sub
    ''' <summary>
    ''' Turns each table row into the fixed-column record used across the module. The field mapping
    ''' is chosen by how many cells the row has, and rows with any other cell count are dropped.
    ''' </summary>
    Public Sub ParseHTMLAllMks(ByRef strHTML As String, ByRef arrPidList() As String, _
        ByRef ErrMsg As String)
        '  to be used to decompose HTML from HTML from mark comp ics results

        '  <TR><TH> 1</TH><TD> AA0042 </TD><TD>92.38378 !CKSM! P </TD><TD>STUNTZ RM 1965</TD><TD> KH1256</TD><TD> 3W 2556 </TD> <TD> 1.686M</TD>
        '  <TR><TH> 2</TH><TD> AA0043 </TD><TD> -1.28307</TD> <TD>BRYN MAWR RM 1991</TD><TD> U575 P </TD><TD>1.000T</TD><TD> 2.041M</TD><TD>| !CKSM!</TD>
        '  <TR><TH> 3</TH><TD> AA9671 </TD><TD>-380_MART_MARI</TD><TD>MARTIN RM 16 1893</TD><TD>P</TD><TD> 4W 44 </TD><TD> 1.830M</TD>

        ' <TR><TH> 4</TH><TD> AA2743 </TD><TD>-3L 22 !CKSM!</TD><TD>4 MILE POWER LINE</TD><TD>P</TD><TD> 5555_ 2L</TD><TD> .130M</TD>
        ' <TR><TH> 5</TH><TD> AA2746 </TD><TD>_3"D_MK1287_</TD><TD> P </TD><TD>AA 87 19</TD><TD> 1.750F</TD>
        ' <TR><TH> 6</TH><TD> AA2748 </TD><TD>4552526.188</TD><TD> 1.653T</TD>

        ' <TR><TH>101</TH><TD> AA1011 </TD>
        ' <TD>64.10610 -141.46026 Trg Stn; 2010; !CKSM!</TD><TD> Z </TD><TD>ARSON II</TD><TD>51 !CKSM!</TD><TD> O</TD>
        ' <TD>3M</TD><TD> 1998</TD>

        Dim arrTemp() As String, LineNum As Short
        Dim newLine As Short
        Dim arrTemp2() As String

        If InStr(1, strHTML, "No Stations Found.") > 0 Then
            ErrMsg = "No Stations Found."
            Exit Sub
        End If

        ' Clears the caller's array so ReDim Preserve starts from nothing; if no row qualifies,
        ' arrPidList is left as Nothing.
        arrPidList = Nothing

        LineNum = -1

        ' Upper-casing lets the "<TR>" and "<TD>" replacements below also match lower-case tags.
        strHTML = UCase(strHTML)    '  upper case wep page results

        ' Row starts become "!" and cell starts become "|" before RemoveHtmlCodes runs, so the
        ' markers stand where the tags were. Any "!" or "|" already in the page text acts as a
        ' separator too.
        strHTML = Replace(strHTML, "<TR>", "!")


        strHTML = Replace(strHTML, "<TD>", "|")
        strHTML = RemoveHtmlCodes(strHTML)      'remove HTML codes

        ' Element 0 is the text before the first row, which the loop skips by starting at 1.
        arrTemp = Split(strHTML, "!")
        For newLine = 1 To UBound(arrTemp)      'loop through each line, 1 at a time
            ' The row number from the <TH> cell sits before the first "|", so cell k of the row is
            ' element k and UBound equals the number of <TD> cells.
            arrTemp2 = Split(arrTemp(newLine), "|")

            If UBound(arrTemp2) = 6 Then
                ' Every record built here has a digit in column 26 and "." in column 28, so
                ' CreateGEFiles places these marks in its Horizontal folder only.
                LineNum = LineNum + 1
                ReDim Preserve arrPidList(LineNum)
                ' Six cells: the PID comes from element 2 and column 26 gets "7". Element 3 fills
                ' the field at 78, elements 4 and 5 the coordinates, and element 6 follows 50
                ' blanks at 135. The layout holds when the PID is six characters and each Fmt3
                ' returns the width asked for: latitude then starts at 42 and longitude at 56.
                arrPidList(LineNum) = "|....|" & arrTemp2(2) & "|....|......|7..|...........|" & Fmt3(arrTemp2(4), 13) & "|" & Fmt3(arrTemp2(5), 14) & "|....| |" & Fmt3(arrTemp2(3), 50) & "|  |  |" & Space(50) & "|" & arrTemp2(6)
            ElseIf UBound(arrTemp2) = 8 Then
                LineNum = LineNum + 1
                ReDim Preserve arrPidList(LineNum)
                ' Eight cells: PID from element 1 and "5" at column 26. Elements 3 and 4 are the
                ' coordinates, element 8 is the single character at 76 and element 2 fills column
                ' 78. Elements 5 and 6 fill 129 and 132, and element 7 fills 135.
                arrPidList(LineNum) = "|....|" & arrTemp2(1) & "|....|......|5..|...........|" & Fmt3(arrTemp2(3), 13) & "|" & Fmt3(arrTemp2(4), 14) & "|....|" & Fmt3(arrTemp2(8), 1) & "|" & Fmt3(arrTemp2(2), 50) & "|" & Fmt3(arrTemp2(5), 2) & "|" & Fmt3(arrTemp2(6), 2) & "|" & Fmt3(arrTemp2(7), 50) & "|"
            ElseIf UBound(arrTemp2) = 16 Then
                LineNum = LineNum + 1
                ReDim Preserve arrPidList(LineNum)
                ' Sixteen cells: the coordinates come from elements 15 and 16, element 9 goes to
                ' column 76, and elements 7 and 8 to 129 and 132. Element 4 fills both the field
                ' at 78 and the one at 135.
                arrPidList(LineNum) = "|....|" & arrTemp2(1) & "|....|......|5..|...........|" & Fmt3(arrTemp2(15), 13) & "|" & Fmt3(arrTemp2(16), 14) & "|....|" & Fmt3(arrTemp2(9), 1) & "|" & Fmt3(arrTemp2(4), 50) & "|" & Fmt3(arrTemp2(7), 2) & "|" & Fmt3(arrTemp2(8), 2) & "|" & Fmt3(arrTemp2(4), 50) & "|"
            End If
        Next

        If LineNum = -1 Then
            ErrMsg = "No marks found!"
        Else
            ' Sorting happens only when something was found; 78 is the start column of the field
            ' CreateGEFiles uses as each mark's name.
            SortStringList(arrPidList, 78)
            ErrMsg = ""
        End If

    End Sub
    ''' <summary>
    ''' Writes a KML file, plus a .gpx and an _SA.txt named after it, in one pass per folder over
    ''' the sorted records, then hands a -Pids.txt name to ATF. KMLFile must contain ".kml" in lower
    ''' case, because Replace compares case-sensitively here; otherwise every derived name equals
    ''' KMLFile.
    ''' </summary>
    Public Sub CreateGEFiles(ByRef arrPidList() As String, ByRef strDirName As String, _
        ByRef KMLFile As String, ByRef ErrMsg As String)

        Dim LatMin As Double, LatMax As Double, LonMin As Double, LonMax As Double
        Dim arrTemp(5) As String
        Dim LocalTime As DateTime, UTCTime As DateTime
        Dim FNum As Short, i As Short, LineNum As Short
        Dim PIDFile As String = ""
        Dim GPXFile As String = ""
        Dim SAFile As String = ""
        Dim CenterLat As Double, CenterLon As Double

        Dim ArrMarks(0) As String

        On Error GoTo ErrorHandler
        ErrMsg = ""
        ' Sorting first means placemarks, waypoints and the final list all follow the column-78
        ' order; arrPidList is ByRef, so the caller's array is reordered too.
        SortStringList(arrPidList, 78)
        PIDFile = Replace(KMLFile, ".kml", "-Pids.txt")
        GPXFile = Replace(KMLFile, ".kml", ".gpx")
        SAFile = Replace(KMLFile, ".kml", "_SA.txt")

        ' Each FreeFile call must come after the previous FileOpen, because FreeFile returns the
        ' lowest unused number and two calls before an open would return the same one. SAFUnit is
        ' taken early but opened before any other file, so its number is still free.
        FNum = FreeFile()
        FileOpen(FNum, KMLFile, OpenMode.Output)
        Dim funit As Short = FreeFile()
        FileOpen(funit, GPXFile, OpenMode.Output)
        Dim SAFUnit As Short = FreeFile()

        ' Allows two steps per record. The first loop sets values 0 to UBound, and the later loops
        ' set i plus UBound. With 10 records the maximum is 20: the first loop reaches 9, and the
        ' second and third run from 9 to 18.
        frmMain.Pb.Maximum = (UBound(arrPidList) + 1) * 2
        frmMain.Pb.Value = 0
        frmMain.Pb.Visible = True
        frmMain.sbStatusBar.Items(0).Text = "Creating GE files"

        FileOpen(SAFUnit, SAFile, OpenMode.Output)
        GPXHeader(funit, ErrMsg)

        ' GPXMetadata receives the current time converted to UTC.
        LocalTime = Now
        UTCTime = LocalTime.ToUniversalTime
        GetLatLonPar(arrPidList, LatMax, LatMin, LonMax, LonMin)

        GPXMetadata(funit, UTCTime, LatMax, LatMin, LonMax, LonMin)
        ' The centre averages each pair of bounds and the spans below use Abs, so neither result
        ' depends on which variable holds the smaller value. Longitude is negated because the
        ' bounds are positive numbers: bounds of 77.0 and 77.6 give -77.3.
        CenterLat = (LatMax + LatMin) / 2.0
        CenterLon = -(LonMax + LonMin) / 2.0
        ' Keeps the centre within range: a mean of 190 gives -190, which becomes 170. With no
        ' usable coordinates the sentinels 360 and 0 give -180, which is left as it is.
        If CenterLon < -180 Then CenterLon = CenterLon + 360
        GoogleHdr(FNum)
        ' A single record gets a fixed range of 50. Otherwise the wider of the two spans sets the
        ' range at 111006 metres per degree, so a span of 0.5 degrees gives 55503.
        If UBound(arrPidList) = 0 Then
            GoogleLookAt(FNum, CenterLat, CenterLon, 50, 0, 0)
        Else
            If Abs(LonMin - LonMax) > Abs(LatMin - LatMax) Then
                GoogleLookAt(FNum, CenterLat, CenterLon, Abs(LonMin - LonMax) * 111006, 0, 0)   'use degrees of longitude and convert to meters
            Else
                GoogleLookAt(FNum, CenterLat, CenterLon, Abs(LatMin - LatMax) * 111006, 0, 0)   'use degrees of latitude and convert to meters
            End If
        End If
        PrintLine(FNum, "  <Folder>")
        PrintLine(FNum, "    <name>Horizontal</name>")

        ' Horizontal folder: every non-empty record whose column 26 is not ".".
        For i = LBound(arrPidList) To UBound(arrPidList)
            If Not Mid(arrPidList(i), 26, 1) = "." And Not arrPidList(i) = "" Then
                GooglePlacePt(FNum, Trim(Mid(arrPidList(i), 78, 50)), Mid(arrPidList(i), 7, 6), _
                    Trim(Mid(arrPidList(i), 78, 50)), Mid(arrPidList(i), 42, 1), Trim(Mid(arrPidList(i), 43, 12)), Mid(arrPidList(i), 56, 1), _
                    Trim(Mid(arrPidList(i), 57, 13)), "", Mid(arrPidList(i), 26, 1), Mid(arrPidList(i), 28, 1), _
                    "", "Web", Mid(arrPidList(i), 7, 6), arrTemp, Trim(Mid(arrPidList(i), 129, 2)), Trim(Mid(arrPidList(i), 132, 2)), _
                    Trim(Mid(arrPidList(i), 135, 30)), Mid(arrPidList(i), 71, 1), Mid(arrPidList(i), 76, 1), "", _
                     strDirName, "", ErrMsg)
            End If
            ' In this loop a waypoint goes to every non-empty record whose column-78 field does
            ' not start with "TBM", whatever its column 26 holds.
            If Not arrPidList(i) = "" And Not Mid(arrPidList(i), 78, 3) = "TBM" Then
                GPXWaypoint(funit, Mid(arrPidList(i), 42, 1), Trim(Mid(arrPidList(i), 43, 12)), Mid(arrPidList(i), 56, 1), Trim(Mid(arrPidList(i), 57, 13)), "", _
                    Mid(arrPidList(i), 7, 6), Trim(Mid(arrPidList(i), 78, 50)), Trim(Mid(arrPidList(i), 78, 50)), Mid(arrPidList(i), 26, 1), Mid(arrPidList(i), 28, 1))
            End If

            frmMain.Pb.Value = i
        Next i
        ' After the loop i is UBound+1, so LineNum holds UBound; the later loops add it to i to
        ' carry the progress bar on.
        LineNum = i - 1

        PrintLine(FNum, "  </Folder>")
        PrintLine(FNum, "  <Folder>")
        PrintLine(FNum, "    <name>Vertical</name>")


        ' Vertical folder: records whose column 28 is neither "." nor a space.
        For i = LBound(arrPidList) To UBound(arrPidList)
            If Not Mid(arrPidList(i), 28, 1) = "." And Not Mid(arrPidList(i), 28, 1) = " " Then
                GooglePlacePt(FNum, Trim(Mid(arrPidList(i), 78, 50)), Mid(arrPidList(i), 7, 6), _
                    Trim(Mid(arrPidList(i), 78, 50)), Mid(arrPidList(i), 42, 1), Trim(Mid(arrPidList(i), 43, 12)), Mid(arrPidList(i), 56, 1), _
                    Trim(Mid(arrPidList(i), 57, 13)), "", "", Mid(arrPidList(i), 28, 1), "", "Web", Mid(arrPidList(i), 7, 6), arrTemp, _
                    Trim(Mid(arrPidList(i), 129, 2)), Trim(Mid(arrPidList(i), 132, 2)), Trim(Mid(arrPidList(i), 135, 30)), Mid(arrPidList(i), 71, 1), _
                    Mid(arrPidList(i), 76, 1), "", strDirName, "", ErrMsg)
                ' Records named with a leading "TBM" get a placemark but no waypoint.
                If Not Mid(arrPidList(i), 78, 3) = "TBM" Then
                    GPXWaypoint(funit, Mid(arrPidList(i), 42, 1), Trim(Mid(arrPidList(i), 43, 12)), Mid(arrPidList(i), 56, 1), Trim(Mid(arrPidList(i), 57, 13)), "", _
                        Mid(arrPidList(i), 7, 6), Trim(Mid(arrPidList(i), 78, 50)), Trim(Mid(arrPidList(i), 78, 50)), Mid(arrPidList(i), 26, 1), Mid(arrPidList(i), 28, 1))
                End If

            End If
            frmMain.Pb.Value = i + LineNum

        Next i

        PrintLine(FNum, "  </Folder>")
        PrintLine(FNum, "  <Folder>")
        PrintLine(FNum, "    <name>Unknown</name>")

        For i = LBound(arrPidList) To UBound(arrPidList)
            ' Unknown folder: records with "." in both column 26 and column 28, so neither code is
            ' set.
            If Mid(arrPidList(i), 26, 1) = "." And Mid(arrPidList(i), 28, 1) = "." Then
                GooglePlacePt(FNum, Trim(Mid(arrPidList(i), 78, 50)), Mid(arrPidList(i), 7, 6), _
                    Trim(Mid(arrPidList(i), 78, 50)), Mid(arrPidList(i), 42, 1), Trim(Mid(arrPidList(i), 43, 12)), Mid(arrPidList(i), 56, 1), _
                    Trim(Mid(arrPidList(i), 57, 13)), "", "", Mid(arrPidList(i), 28, 1), "", "Web", Mid(arrPidList(i), 7, 6), arrTemp, _
                    Trim(Mid(arrPidList(i), 129, 2)), Trim(Mid(arrPidList(i), 132, 2)), Trim(Mid(arrPidList(i), 135, 30)), Mid(arrPidList(i), 71, 1), _
                    Mid(arrPidList(i), 76, 1), "", strDirName, "", ErrMsg)
                If Not Mid(arrPidList(i), 78, 3) = "TBM" Then
                    GPXWaypoint(funit, Mid(arrPidList(i), 42, 1), Trim(Mid(arrPidList(i), 43, 12)), Mid(arrPidList(i), 56, 1), Trim(Mid(arrPidList(i), 57, 13)), "", _
                        Mid(arrPidList(i), 7, 6), Trim(Mid(arrPidList(i), 78, 50)), Trim(Mid(arrPidList(i), 78, 50)), Mid(arrPidList(i), 26, 1), Mid(arrPidList(i), 28, 1))
                End If
            End If
            frmMain.Pb.Value = i + LineNum
        Next i

        PrintLine(FNum, "  </Folder>")

        'place TBMs & BMs here
        For i = LBound(arrPidList) To UBound(arrPidList)
            ' The _SA file gets one SAPlacePoint call per record not starting with "TBM", with no
            ' split into folders.
            If Not Mid(arrPidList(i), 78, 3) = "TBM" Then
                SAPlacePoint(SAFUnit, Mid(arrPidList(i), 7, 6), Trim(Mid(arrPidList(i), 78, 50)), _
                    Mid(arrPidList(i), 26, 1), Mid(arrPidList(i), 28, 1), Trim(Mid(arrPidList(i), 43, 12)), _
                    Trim(Mid(arrPidList(i), 57, 13)), Mid(arrPidList(i), 42, 1), Mid(arrPidList(i), 56, 1), _
                    Mid(arrPidList(i), 76, 1), Mid(arrPidList(i), 129, 2), True)

            End If
        Next

        ' The closing tags must follow all three folders and every waypoint. All three files are
        ' closed before the -Pids name and the output of RemBlanksInArray are passed to ATF.
        PrintLine(FNum, "</Document>")
        PrintLine(FNum, "</kml>")
        PrintLine(funit, "</gpx>")

        FileClose(FNum, funit, SAFUnit)

        RemBlanksInArray(arrPidList, ArrMarks, ErrMsg)
        ATF(PIDFile, ArrMarks, "DOS", ErrMsg)

        frmMain.Pb.Visible = False
        frmMain.sbStatusBar.Items(0).Text = ""

        Exit Sub
ErrorHandler:
        ' FileClose with no arguments closes every file opened with FileOpen, including
        ' half-written KML, GPX and SA files. The progress bar stays visible on this path, and the
        ' error text is placed ahead of any message already collected.
        FileClose()
        ErrMsg = Err.Description & vbCrLf & ErrMsg

    End Sub

    ''' <summary>
    ''' Converts each record's latitude (columns 43-54) and longitude (57-69) with DMSToDeg and
    ''' keeps the extremes. The starting values act as sentinels: 90 for the smallest latitude, 360
    ''' for the smallest longitude and 0 for both largest values. They come back unchanged when no
    ''' record qualifies.
    ''' </summary>
    Public Sub GetLatLonPar(ByRef arrPidList() As String, ByRef MinLat As Double, _
      ByRef MaxLat As Double, ByRef MinLon As Double, ByRef MaxLon As Double)
        Dim i As Short
        Dim Lat As Double, Lon As Double

        MinLat = 90.0
        MaxLat = 0.0
        MinLon = 360.0
        MaxLon = 0.0

        For i = LBound(arrPidList) To UBound(arrPidList)
            Lat = DMSToDeg(Trim(Mid(arrPidList(i), 43, 12)))
            Lon = DMSToDeg(Trim(Mid(arrPidList(i), 57, 13)))
            ' Only records whose latitude and longitude are both above zero count, so values that
            ' convert to zero or less never widen the bounds. For example, latitudes 37.5 and 38.2
            ' with longitudes 77.1 and 76.9 give 37.5 to 38.2 and 76.9 to 77.1.
            If Lat > 0 And Lon > 0 Then
                If Lat < MinLat Then MinLat = Lat
                If Lat > MaxLat Then MaxLat = Lat
                If Lon < MinLon Then MinLon = Lon
                If Lon > MaxLon Then MaxLon = Lon
            End If
        Next
    End Sub

    ''' <summary>
    ''' Validates each county-file line against its IDB row, writing a .rpt report and keeping only
    ''' lines that still differ. Lines come in three shapes: PID|county|record;
    ''' PID|UID|lat|lon|county, where each coordinate carries a one-character prefix; and that same
    ''' shape with a record value as a sixth field.
    ''' </summary>
    Public Sub ChkCountyFile(ByRef strCTFName As String, ByRef strRptFName As String, _
        ByRef ErrMsg As String)

        Dim arrTemp() As String, arrPids() As String, arrTemp1() As String
        Dim arrIDBData() As String, arrErr() As String
        Dim FNum As Short, lngLineNum As Integer
        Dim lngPidCounter As Integer
        Dim strTemp As String = ""
        Dim NewUIDValue As String = ""
        Dim NewCONrecord As String = ""
        Dim NewCOvalue As String = "", NewStateAbbrev As String = ""
        Dim NewLat As String = "", NewLon As String = "", OldLat As String = ""
        Dim currLat As Double, currLon As Double, lngPidNum As Integer
        Dim arrTempId() As String, arrTempIdb() As String
        Dim str4 As String = "", str5 As String = "", str7 As String = ""

        ReDim arrTemp(0)
        ReDim arrErr(0)
        ReDim arrTemp1(0)

        ' The report name replaces the last four characters, so "county.txt" gives "county.rpt";
        ' strRptFName is ByRef and the caller receives the new name.
        strRptFName = Left(strCTFName, Len(strCTFName) - 4) & ".rpt"

        FTA(strCTFName, arrTemp, strTemp, ErrMsg)
        If Not ErrMsg = "" Then Exit Sub

        ' The maximum is UBound rather than the line count; the increment in the loop is capped so
        ' Value never passes it.
        frmMain.Pb.Maximum = UBound(arrTemp)
        frmMain.Pb.Value = 0
        frmMain.Pb.Visible = True
        frmMain.sbStatusBar.Items(0).Text = "Checking NGS IDB"

        ReDim arrPids(0)
        ReDim arrIDBData(0)

        ' arrTemp1 is later read at the same index as arrTemp, so its rows must line up one for
        ' one with the file's lines. This procedure has no On Error statement, so the GoTo below
        ' is the only way into ErrorHandler.
        GetIDBDataForAll(arrTemp, arrTemp1, gblTimeOut, ErrMsg)
        If ErrMsg <> "" Then
            GoTo ErrorHandler
        End If

        FNum = FreeFile()
        FileOpen(FNum, strRptFName, OpenMode.Output)
        PrintLine(FNum, "PID              PROBLEM")
        PrintLine(FNum, "")

        For lngLineNum = LBound(arrTemp) To UBound(arrTemp)      'check each line of disk file
            ' A file whose array has only index 0 is skipped entirely by the UBound test, as are
            ' blank lines.
            If Not Trim(arrTemp(lngLineNum)) = "" And Not UBound(arrTemp) = 0 Then

                If frmMain.Pb.Value < frmMain.Pb.Maximum Then frmMain.Pb.Value = frmMain.Pb.Value + 1

                ' Only adjacent identical lines are caught, and the comparison starts at index 2,
                ' so entries 0 and 1 are never compared. A caught duplicate is blanked but still
                ' goes through the steps below as an empty line.
                If lngLineNum > 1 Then
                    If arrTemp(lngLineNum) = arrTemp(lngLineNum - 1) Then
                        arrTemp(lngLineNum) = ""
                        PrintLine(FNum, TAB(8), "Duplicate line found & removed.")
                    End If
                End If

                arrTempId = Split(arrTemp(lngLineNum), "|")         'split data line

                ' Splitting an empty string gives an array with UBound -1; resizing it to two
                ' empty elements keeps the reads of element 0 below from failing.
                If UBound(arrTempId) = -1 Then ReDim arrTempId(1)

                str7 = arrTempId(0)

                ' Lines with any other field count leave these variables holding values from an
                ' earlier line, since they are declared outside the loop.
                If UBound(arrTempId) = 2 Then
                    NewCOvalue = arrTempId(1)
                    NewCONrecord = arrTempId(2)
                ElseIf UBound(arrTempId) = 4 Then
                    NewUIDValue = arrTempId(1)
                    str5 = Left(arrTempId(2), 1)
                    NewLat = Mid(arrTempId(2), 2)
                    str4 = Left(arrTempId(3), 1)
                    NewLon = Mid(arrTempId(3), 2)
                    NewCOvalue = arrTempId(4)
                ElseIf UBound(arrTempId) = 5 Then
                    NewUIDValue = arrTempId(1)
                    str5 = Left(arrTempId(2), 1)
                    NewLat = Mid(arrTempId(2), 2)
                    str4 = Left(arrTempId(3), 1)
                    NewLon = Mid(arrTempId(3), 2)
                    NewCOvalue = arrTempId(4)
                    NewCONrecord = arrTempId(5)
                End If

                If isValidPID(arrTempId(0)) Then          'check if the pid no is valid

                    ' arrPids starts with one empty element and grows by one for each valid line.
                    ' A repeat blanks arrTempId(0), so that blank is what gets appended, and later
                    ' report lines for this entry show no PID.
                    For lngPidCounter = LBound(arrPids) To UBound(arrPids)             'check if the pid no is a duplicate
                        If arrTempId(0) = arrPids(lngPidCounter) Then

                            PrintLine(FNum, arrTempId(0), TAB(8), "Duplicate PID found.")
                            arrTempId(0) = ""

                        End If
                    Next

                    lngPidNum = lngPidNum + 1
                    ReDim Preserve arrPids(lngPidNum)
                    arrPids(lngPidNum) = arrTempId(0)

                    arrTempIdb = Split(arrTemp1(lngLineNum), "|")

                    ' An empty field 1 in the IDB row is treated as a PID missing from the
                    ' database; the line is removed.
                    If arrTempIdb(1) = "" Then
                        arrTemp(lngLineNum) = ""
                        PrintLine(FNum, arrTempId(0), TAB(8), "PID not found in DB - Removed.")
                    Else
                        ' For three-field lines the position and UID come from IDB fields 31, 32
                        ' and 2, with the first character of each coordinate split off. The other
                        ' shapes take these values from the file.
                        If UBound(arrTempId) = 2 Then
                            NewCOvalue = arrTempId(1)
                            NewCONrecord = arrTempId(2)
                            str5 = Left(arrTempIdb(31), 1)
                            NewLat = Mid(arrTempIdb(31), 2)
                            currLat = DMSToRad(NewLat)
                            str4 = Left(arrTempIdb(32), 1)
                            NewLon = Mid(arrTempIdb(32), 2)
                            currLon = DMSToRad(NewLon)
                            NewUIDValue = arrTempIdb(2)
                        ElseIf UBound(arrTempId) = 4 Then
                            NewUIDValue = arrTempId(1)
                            NewLat = Mid(arrTempId(2), 2)
                            NewLon = Mid(arrTempId(3), 2)
                            NewCOvalue = arrTempId(4)
                            currLat = DMSToRad(NewLat)
                            currLon = DMSToRad(NewLon)
                            NewCONrecord = ""
                        Else
                            NewUIDValue = arrTempId(1)
                            NewLat = Mid(arrTempId(2), 2)
                            NewLon = Mid(arrTempId(3), 2)
                            NewCOvalue = arrTempId(4)
                            NewCONrecord = arrTempId(5)
                            currLat = DMSToRad(NewLat)
                            currLon = DMSToRad(NewLon)
                        End If

                        If NewCONrecord = "" Then               'check IDB county code
                        Else                                    'check for county record value
                            NewStateAbbrev = ""
                        End If

                        ' Without a record value, only the county in IDB field 7 has to match.
                        ' With one, OldLat, passed ByRef to GetStateCo along with field 8, must
                        ' also equal the record. A full match removes the line.
                        If NewCONrecord = "" Then
                            If NewCOvalue = arrTempIdb(7) Then    'match county record to IDB value
                                arrTemp(lngLineNum) = ""
                                PrintLine(FNum, arrTempId(0), TAB(8), "IDB Values are correct - Removed.")
                            End If
                        Else
                            GetStateCo(NewCOvalue, arrTempIdb(8), OldLat)
                            If NewCOvalue = arrTempIdb(7) And NewCONrecord = OldLat Then
                                arrTemp(lngLineNum) = ""
                                PrintLine(FNum, arrTempId(0), TAB(8), "IDB Values are correct - Removed.")
                            End If
                        End If

                        ' A mismatch with IDB field 2 is only reported; it does not remove the
                        ' line.
                        If Not NewUIDValue = arrTempIdb(2) Then        'check IDB designation
                            PrintLine(FNum, arrTempId(0), TAB(8), "Designation does not match IDB for this PID!")
                        End If
                        ' RTrim changes only lines that survive; a blanked line is unaffected.
                        If Right(arrTemp(lngLineNum), 1) = " " Then    'check for trailing space
                            arrTemp(lngLineNum) = RTrim(arrTemp(lngLineNum))
                        End If
                    End If
                Else                            '  invalid PID 
                    arrTemp(lngLineNum) = ""
                    PrintLine(FNum, Fmt3(arrTempId(0), 6) & "Invalid PID - Removed.")
                End If
            End If
        Next                   'lngLineNum

        FileClose(FNum)
        frmMain.Pb.Visible = False
        frmMain.sbStatusBar.Items(0).Text = ""

        ' The input file goes to the Recycle Bin first. ATF then receives the same name together
        ' with arrErr, the array RemBlanksInArray builds from what is left of arrTemp.
        FileIO.FileSystem.DeleteFile(strCTFName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        RemBlanksInArray(arrTemp, arrErr, ErrMsg)
        ATF(strCTFName, arrErr, "DOS", ErrMsg)

        If Not ErrMsg = "" Then Exit Sub
        Exit Sub
ErrorHandler:
        FileClose()
        frmMain.Pb.Visible = False
        frmMain.sbStatusBar.Items(0).Text = ""
        ' That error number returns without adding to ErrMsg; any other error puts its description
        ' ahead of the message already held.
        If Err.Number = 32755 Then
            Exit Sub
        Else
            ErrMsg = Err.Description & vbCrLf & ErrMsg
        End If

    End Sub

    ''' <summary>
    ''' Checks PID|UID|code lines against the IDB agency field 20, the UID in field 1 and the
    ''' monument type in field 15. A line whose code already matches is removed. Codes ChkOrganCode
    ''' rejects, NONE, and codes that do not suit the monument type are reported.
    ''' </summary>
    Public Sub ChkLogoCode(ByRef strLCFName As String, ByRef strRptFName As String, _
        ByRef ErrMsg As String)

        Dim arrTemp() As String, arrPids() As String, arrTemp1() As String
        Dim arrErr() As String, arrTemp2() As String
        Dim arrTempId() As String, arrTempIdb() As String
        Dim FNum As Short, lngLineNum As Integer
        Dim strTemp As String = ""
        Dim str1 As String = "", str2 As String = "", str3 As String = ""
        Dim lngPidNum As Integer, lngPidCounter As Integer

        ReDim arrTemp1(0)
        ReDim arrErr(0)
        ReDim arrTemp2(0)
        ReDim arrTemp(0)

        On Error GoTo ErrorHandler
        ErrMsg = ""

        FTA(strLCFName, arrTemp1, strTemp, ErrMsg)
        If Not ErrMsg = "" Then Exit Sub

        ' Sorting puts repeated lines next to each other for the adjacent-line check.
        ' GetIDBDataForAll runs after the sort, so its rows follow the sorted order.
        SortStringList(arrTemp1, 1)

        frmMain.Pb.Maximum = UBound(arrTemp1) + 1
        frmMain.Pb.Value = 0
        frmMain.Pb.Visible = True
        frmMain.sbStatusBar.Items(0).Text = "Checking NGS IDB"

        ReDim arrPids(0)

        GetIDBDataForAll(arrTemp1, arrTemp2, gblTimeOut, ErrMsg)
        If ErrMsg <> "" Then
            GoTo ErrorHandler
        End If

        FNum = FreeFile()
        FileOpen(FNum, strRptFName, OpenMode.Output)
        PrintLine(FNum, "PID              PROBLEM")
        PrintLine(FNum, "")
        Dim blnSkip As Boolean = (arrTemp1(0) <> "")     'decided before the loop blanks arrTemp1(0), as in CkkSetCode

        For lngLineNum = LBound(arrTemp1) To UBound(arrTemp1)      'check each line of disk file
            If Not Trim(arrTemp1(lngLineNum)) = "" And Not UBound(arrTemp1) = 0 Then
                If frmMain.Pb.Value < frmMain.Pb.Maximum Then frmMain.Pb.Value += 1

                If lngLineNum > 1 Then
                    If arrTemp1(lngLineNum) = arrTemp1(lngLineNum - 1) Then
                        arrTemp1(lngLineNum) = ""
                        PrintLine(FNum, TAB(8), "Duplicate line found & removed.")
                    End If
                End If

                arrTempId = Split(arrTemp1(lngLineNum), "|")         'split data line
                If UBound(arrTempId) = -1 Then ReDim arrTemp(1)

                str3 = arrTempId(0)

                ' Only three-field lines set the code and UID; lines with other counts keep the
                ' previous line's values.
                If UBound(arrTempId) = 2 Then
                    str2 = arrTempId(1) 'UID
                    str1 = arrTempId(2) 'organization
                End If

                If isValidPID(arrTempId(0)) Then                  'check if the pid no is valid
                    For lngPidCounter = LBound(arrPids) To UBound(arrPids)             'check if the pid no is a duplicate
                        If arrTempId(0) = arrPids(lngPidCounter) Then
                            PrintLine(FNum, arrTempId(0), TAB(8), "Duplicate PID found.")
                            arrTempId(0) = ""
                        End If
                    Next
                    lngPidNum = lngPidNum + 1
                    ReDim Preserve arrPids(lngPidNum)
                    arrPids(lngPidNum) = arrTempId(0)
                    ' When the first entry is blank, the IDB row for entry n is read from index
                    ' n-1; otherwise the same index is used. With a blank entry 0, entry 3 reads
                    ' arrTemp2(2).
                    If Not blnSkip Then
                        arrTempIdb = Split(arrTemp2(lngLineNum - 1), "|")             'split idb data line
                    Else
                        arrTempIdb = Split(arrTemp2(lngLineNum), "|")             'split idb data line
                    End If

                    If arrTempIdb(1) = "" Then
                        arrTemp1(lngLineNum) = ""
                        PrintLine(FNum, arrTempId(0), TAB(8), "PID not found in DB - Removed.")
                    Else
                        ' A code equal to field 20 removes the line, but the checks below still
                        ' run and may add report lines.
                        If Trim(str1) = Trim(arrTempIdb(20)) Then         'check if the Agency code is equal to the pid's code
                            arrTemp1(lngLineNum) = ""
                            PrintLine(FNum, arrTempId(0), TAB(8), "IDB Values are correct - Removed.")
                        End If

                        If Not str2 = arrTempIdb(1) Then        'check if the UID is matching
                            PrintLine(FNum, arrTempId(0), TAB(8), "UID does not match IDB for this PID!")
                        End If

                        ' An unrecognised code is reported first and NONE second; only a code that
                        ' passes both reaches the monument-type test, and none of these three
                        ' outcomes removes the line.
                        If Not ChkOrganCode(str1) Then
                            PrintLine(FNum, arrTempId(0), TAB(8), "Logo [" & str1 & "] not valid")

                        ElseIf str1 = "NONE" Then
                            PrintLine(FNum, arrTempId(0), TAB(8), "Logo [NONE  ] not allowed")
                        Else
                            ' Allowed types are A, F, P and anything that sorts from DA to DZ as a
                            ' string, such as DM. An IDB type of B or 53 gets the two-part report
                            ' line.
                            Select Case Trim(arrTempIdb(15))
                                Case "A", "F", "P", "DA" To "DZ"
                                Case Else
                                    Print(FNum, arrTempId(0), TAB(8), "Logo [" & str1)
                                    PrintLine(FNum, "] not allowed with monument type [" & arrTempIdb(15) & "]")

                            End Select
                        End If

                        If Right(arrTemp1(lngLineNum), 1) = " " Then    'check for trailing space
                            arrTemp1(lngLineNum) = RTrim(arrTemp1(lngLineNum))
                        End If
                    End If
                Else
                    arrTemp1(lngLineNum) = ""
                    PrintLine(FNum, Fmt3(arrTempId(0), 6) & "Invalid PID - Removed.")

                End If
            End If
        Next            'lngLineNum

        FileClose(FNum)
        frmMain.Pb.Visible = False
        frmMain.sbStatusBar.Items(0).Text = ""
        FileIO.FileSystem.DeleteFile(strLCFName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        RemBlanksInArray(arrTemp1, arrErr, ErrMsg)
        ATF(strLCFName, arrErr, "DOS", ErrMsg)

        Exit Sub

ErrorHandler:
        FileClose()
        frmMain.sbStatusBar.Items(0).Text = ""
        frmMain.Pb.Visible = False

        ErrMsg = Err.Description & vbCrLf & ErrMsg
    End Sub
    ''' <summary>
    ''' Checks each line's code and distance, then its UID and setting class, against the IDB row
    ''' whose field 4 equals the PID. Report messages here start at column 30.
    ''' </summary>
    Public Sub ChkFPR(ByRef strFPFName As String, ByRef strRptFName As String, _
        ByRef ErrMsg As String)

        Dim arrIDBData() As String, arrTemp() As String
        Dim arrErr() As String, arrTempId() As String, arrTempIdb() As String
        Dim FNum As Integer, lngRptNum As Integer
        Dim lngLineNum As Integer, lng As Integer
        Dim str As String = ""
        Dim str1 As String = ""
        Dim str2 As String = ""
        Dim str4 As String = ""
        Dim str5 As String = ""
        Dim str6 As String = ""

        ReDim arrTemp(0)
        ReDim arrErr(0)
        ReDim arrIDBData(0)

        On Error GoTo ErrorHandler

        FTA(strFPFName, arrTemp, str5, ErrMsg)
        If Not ErrMsg = "" Then Exit Sub

        frmMain.Pb.Maximum = UBound(arrTemp) + 1
        frmMain.Pb.Value = 0
        frmMain.Pb.Visible = True
        frmMain.sbStatusBar.Items(0).Text = "Checking NGS IDB"

        ' The .dis name replaces the last four characters of the input name, as the report names
        ' do elsewhere.
        str4 = Left(strFPFName, Len(strFPFName) - 4) & ".dis"
        GetIDBDataForAll(arrTemp, arrIDBData, gblTimeOut, ErrMsg)
        If ErrMsg <> "" Then Exit Sub

        FNum = FreeFile()
        FileOpen(FNum, str4, OpenMode.Output)
        PrintLine(FNum, "PID")

        lngRptNum = FreeFile()
        FileOpen(lngRptNum, strRptFName, OpenMode.Output)
        PrintLine(lngRptNum, "PID              PROBLEM")
        PrintLine(lngRptNum, "")

        For lngLineNum = LBound(arrTemp) To UBound(arrTemp)

            If Not Trim(arrTemp(lngLineNum)) = "" And Not UBound(arrTemp) = 0 Then

                If frmMain.Pb.Value < frmMain.Pb.Maximum Then frmMain.Pb.Value += 1

                If lngLineNum > 1 Then
                    If arrTemp(lngLineNum) = arrTemp(lngLineNum - 1) Then
                        arrTemp(lngLineNum) = ""
                        PrintLine(lngRptNum, TAB(8), "Duplicate line found & removed.")
                    End If

                End If


                ' A line with no "|" leaves arrTempId holding the previous line's fields, so its
                ' checks use those values.
                If InStr(1, arrTemp(lngLineNum), "|") > 0 Then
                    arrTempId = Split(arrTemp(lngLineNum), "|")   'split data line
                End If

                If UBound(arrTempId) = -1 Then ReDim arrTempId(1)

                str6 = arrTempId(0)

                ' Three fields mean no distance, so str2 is cleared; four fields carry the
                ' distance in element 3. Other counts keep earlier values.
                If UBound(arrTempId) = 2 Then
                    str1 = arrTempId(1)     'uid
                    str = arrTempId(2)      'FPR code
                    str2 = ""
                ElseIf UBound(arrTempId) = 3 Then
                    str1 = arrTempId(1)
                    str = arrTempId(2)
                    str2 = arrTempId(3)
                End If

                ' F must have an empty distance; P and R need one above 0 and at most 99. Only "0"
                ' and "" count as missing, "120" reports "> 99 CM" and "-5" reports "< 0 CM". This
                ' runs before the PID check, so lines with invalid PIDs can collect these messages
                ' too.
                Select Case str
                    Case "F"
                        If Not str2 = "" Then
                            PrintLine(lngRptNum, str6, TAB(30), "F/R Distance must be blank with code F")
                        End If
                    Case "P", "R"
                        If str2 = "0" Or str2 = "" Then
                            PrintLine(lngRptNum, str6, TAB(30), "F/R Distance missing")
                        ElseIf Val(str2) > 99 Then
                            PrintLine(lngRptNum, str6, TAB(30), "F/R Distance > 99 CM")
                        ElseIf Val(str2) < 0 Then
                            PrintLine(lngRptNum, str6, TAB(30), "F/R Distance < 0 CM")
                        End If
                    Case Else                           'invalid FPR code
                        PrintLine(lngRptNum, str6, TAB(30), "Invalid FPR code")
                End Select

                ' An invalid PID is printed with the whole line and then blanked, so it is left
                ' out of what ATF receives.
                If Not isValidPID(str6) Then                         'check pid format
                    PrintLine(lngRptNum, arrTemp(lngLineNum), TAB(30), "Invalid PID - Removed")
                    arrTemp(lngLineNum) = ""
                Else
                    ' Repeats are detected only against the line directly before, by its first six
                    ' characters; they are reported but kept.
                    If lngLineNum > LBound(arrTemp) Then
                        If str6 = Left(arrTemp(lngLineNum - 1), 6) Then
                            PrintLine(lngRptNum, arrTempId(0), TAB(30), "Duplicate PID found.")
                        End If
                    End If

                    ' Here the IDB row is found by scanning every row for field 4 equal to the
                    ' PID, so the rows need not line up with the file; the first match ends the
                    ' scan. A UID mismatch ends it before the setting class is checked.
                    For lng = LBound(arrIDBData) To UBound(arrIDBData)
                        arrTempIdb = Split(arrIDBData(lng), "|")             'split idb data line


                        If str6 = arrTempIdb(4) Then
                            If Not str1 = arrTempIdb(1) Then
                                PrintLine(lngRptNum, str6, TAB(30), "UID Does not check IDB")
                                Exit For
                            End If

                            ' The setting class is compared as a string: "21", "66", "80" and
                            ' anything from "30" to "41" in string order, such as "35", are
                            ' reported, while "42" is not.
                            Select Case arrTempIdb(18)                  'setting class
                                Case "21", "30" To "41", "66", "80"
                                    PrintLine(lngRptNum, str6, TAB(30), "FPR not allowed with setting class " & arrTempIdb(18))
                            End Select
                            Exit For

                        End If
                    Next
                End If

                If Not ErrMsg = "" Then GoTo ErrorHandler

            End If
        Next                  'next line in program

        ' Only adjacent duplicate lines and invalid PIDs were blanked, so code, distance and IDB
        ' problems are reported without dropping the line.
        FileClose(FNum, lngRptNum)
        frmMain.Pb.Visible = False
        frmMain.sbStatusBar.Items(0).Text = ""

        RemBlanksInArray(arrTemp, arrErr, ErrMsg)
        ATF(strFPFName, arrErr, "DOS", ErrMsg)

        Exit Sub
ErrorHandler:
        FileClose()
        frmMain.sbStatusBar.Items(0).Text = ""
        frmMain.Pb.Visible = False

        ErrMsg = Err.Description & vbCrLf & ErrMsg
    End Sub
    ''' <summary>
    ''' Compares mark-type codes with IDB field 15 and setting class field 18, writing differences
    ''' to a .dis file and problems to the report. Accepted lines are PID|type, PID|UID|type, and
    ''' six-field comma lines with the type in element 3 and a description in element 4.
    ''' </summary>
    Public Sub ChkMarkType(ByRef strMTFName As String, ByRef strRptFName As String, _
        ByRef ErrMsg As String)

        Dim arrTemp() As String, lngPidNum As Integer
        Dim arrIDBData() As String, arrErr() As String
        Dim arrPids() As String, arrTemp1() As String
        Dim arrTempId() As String, arrTempIdb() As String
        Dim filnum As Integer, rptfilnum As Integer, NewMarkType As String = ""
        Dim lngLineNum As Integer, lngPidCounter As Integer
        Dim NumOption As String = ""
        Dim DisFileName As String = ""
        Dim str00 As String = ""
        Dim str1 As String = "", str2 As String = "", str3 As String = "", str4 As String = ""

        ReDim arrTemp(0)
        ReDim arrErr(0)
        ReDim arrIDBData(0)
        ReDim arrTempId(0)

        On Error GoTo ErrorHandler
        ReDim arrTemp1(0)

        DisFileName = Left(strMTFName, Len(strMTFName) - 4) & ".dis"

        FTA(strMTFName, arrTemp, NewMarkType, ErrMsg)
        If Not ErrMsg = "" Then Exit Sub

        frmMain.Pb.Maximum = UBound(arrTemp) + 1
        frmMain.Pb.Value = 0
        frmMain.Pb.Visible = True
        frmMain.sbStatusBar.Items(0).Text = "Checking NGS IDB"

        ReDim arrPids(0)

        GetIDBDataForAll(arrTemp, arrIDBData, gblTimeOut, ErrMsg)
        If ErrMsg <> "" Then
            Exit Sub
        End If

        filnum = FreeFile()
        FileOpen(filnum, DisFileName, OpenMode.Output)      'open disc only file
        PrintLine(filnum, "PID     MT(File) MT(IDB) SC(IDB) Desig$(IDB)")
        rptfilnum = FreeFile()
        FileOpen(rptfilnum, strRptFName, OpenMode.Output)      'open report file 
        PrintLine(rptfilnum, "PID              PROBLEM")
        PrintLine(rptfilnum, "")


        For lngLineNum = LBound(arrTemp) To UBound(arrTemp)      'check each line of disk file
            If Not Trim(arrTemp(lngLineNum)) = "" And Not UBound(arrTemp) = 0 Then

                If frmMain.Pb.Value < frmMain.Pb.Maximum Then frmMain.Pb.Value += 1

                If lngLineNum > 1 Then                   'compare each line to the previous line
                    If arrTemp(lngLineNum) = arrTemp(lngLineNum - 1) Then
                        arrTemp(lngLineNum) = ""
                        PrintLine(rptfilnum, TAB(8), "Duplicate line found & removed.")
                    End If
                End If

                ' A pipe takes precedence over a comma; a line with neither keeps the previous
                ' line's fields.
                If InStr(1, arrTemp(lngLineNum), "|") > 0 Then 'is it the new file created by oblalor
                    arrTempId = Split(arrTemp(lngLineNum), "|")   'split data line
                ElseIf InStr(1, arrTemp(lngLineNum), ",") > 0 Then
                    arrTempId = Split(arrTemp(lngLineNum), ",")   'split data line
                End If

                If UBound(arrTempId) = -1 Then ReDim arrTempId(1)

                str00 = arrTempId(0)                        'PID

                If UBound(arrTempId) = 1 Then           'if count is 1.
                    str4 = ""                           'no UID
                    str1 = arrTempId(1)                 'MTF
                ElseIf UBound(arrTempId) = 2 Then
                    str4 = arrTempId(1)                 'UID
                    str1 = arrTempId(2)                 'MTF Type
                ElseIf UBound(arrTempId) = 5 Then       '"647438","AZ1106","1",                                 "ZZZ","REFERENCE ON STAMPING REFERS TO SECTION/TOWNSHIP/RANGE"

                    ' In the comma format str4 is cleared, so the UID is later taken from the IDB.
                    ' Element 1 goes into str3 and is compared with the IDB designation.
                    str4 = ""
                    str3 = arrTempId(1)                 'UID
                    str1 = Trim(arrTempId(3))           'MTF
                    str2 = Trim(arrTempId(4))           'desc

                    ' Types Z and 51 are replaced by a code chosen from the description, and the
                    ' first phrase found wins: "WATER TANK NEAR STACK" gives 53, not 63. Phrases
                    ' such as " SIGNAL " and " VOR " need a space on each side.
                    If str1 = "Z" Or str1 = "51" Then
                        If InStr(1, str2, "LT HOUSE") > 0 Then
                            str1 = "13"
                        ElseIf InStr(1, str2, " SIGNAL ") > 0 Then
                            str1 = "18"
                        ElseIf InStr(1, str2, "AIRPORT BEACON") > 0 Then
                            str1 = "21"
                        ElseIf InStr(1, str2, "AIRWAY BEACON") > 0 Then
                            str1 = "22"
                        ElseIf InStr(1, str2, " VOR ") > 0 Then
                            str1 = "23"
                        ElseIf InStr(1, str2, "WATER TANK") > 0 Then
                            str1 = "53"
                        ElseIf InStr(1, str2, "STACK") > 0 Then
                            str1 = "63"
                        ElseIf InStr(1, str2, " STK") > 0 Then
                            str1 = "63"
                        ElseIf InStr(1, str2, "GRAIN ELEVATOR") > 0 Then
                            str1 = "65"
                        ElseIf InStr(1, str2, "ELEVATOR") > 0 Then
                            str1 = "65"
                        ElseIf InStr(1, str2, "BELFRY") > 0 Then
                            str1 = "75"
                        ElseIf InStr(1, str2, "CHIMNEY") > 0 Then
                            str1 = "85"
                        ElseIf InStr(1, str2, " CHIM ") > 0 Then
                            str1 = "85"
                        ElseIf InStr(1, str2, " CUPOLA") > 0 Then
                            str1 = "86"
                        ElseIf InStr(1, str2, "CHURCH SPIRE") > 0 Then
                            str1 = "90"
                        ElseIf InStr(1, str2, "CH STEEPLE") > 0 Then
                            str1 = "90"
                        ElseIf InStr(1, str2, "STEEPLE") > 0 Then
                            str1 = "90"
                        End If
                    End If
                End If

                If isValidPID(arrTempId(0)) Then                'check if the pid no is valid

                    For lngPidCounter = LBound(arrPids) To UBound(arrPids)             'check if the pid no is a duplicate
                        If arrTempId(0) = arrPids(lngPidCounter) Then

                            PrintLine(rptfilnum, arrTempId(0), TAB(8), "Duplicate PID found.")
                            arrTempId(0) = ""

                        End If

                    Next

                    lngPidNum = lngPidNum + 1
                    ReDim Preserve arrPids(lngPidNum)
                    arrPids(lngPidNum) = arrTempId(0)

                    ' The IDB row is read at the same index as the line, with no offset for a
                    ' blank first entry.
                    arrTempIdb = Split(arrIDBData(lngLineNum), "|")             'split idb data line

                    ' The .dis file gets a line for a non-numeric type that differs from the
                    ' trimmed IDB type. A numeric type gets one when it differs or when the IDB
                    ' setting class is not empty. For example, "63" against IDB type 63 with an
                    ' empty setting class is not written, but with setting class 05 it is.
                    If Val(str1) = 0 Then
                        If str1 = Trim(arrTempIdb(15)) Then
                            'do nothing
                        Else
                            Print(filnum, arrTempId(0), TAB(9), str1, TAB(18), arrTempIdb(15))
                            PrintLine(filnum, TAB(26), arrTempIdb(18), TAB(34), arrTempIdb(2))
                        End If
                    ElseIf Not str1 = arrTempIdb(15) Or Not arrTempIdb(18) = "" Then
                        Print(filnum, arrTempId(0), TAB(9), str1, TAB(18), arrTempIdb(15))
                        PrintLine(filnum, TAB(26), arrTempIdb(18), TAB(34), arrTempIdb(2))
                    End If

                    Select Case arrTempIdb(18)
                        Case "01", "1"
                            NumOption = "0"
                        Case "03", "3"
                            NumOption = "2"
                        Case "05", "5"
                            NumOption = "4"
                        Case "08", "8"
                            NumOption = "7"
                        Case "10", "11", "12", "13", "14"
                            NumOption = "9"
                        Case "18", "19", "20"
                            NumOption = "17"
                        Case "22", "23", "24"
                            NumOption = "21"
                        Case "67", "68", "69", "70", "71", "73", "74", "75", "76", "77", "78", "93", "94", "95", "96", "99"
                            NumOption = "66"
                        Case "81", "82", "83", "84", "85", "87", "88", "89", "90", "91", "92", "97", "98"
                            NumOption = "80"
                    End Select

                    If Not ErrMsg = "" Then GoTo ErrorHandler

                    If arrTempIdb(1) = "" Then                      'if PID not found in IDB
                        arrTemp(lngLineNum) = ""
                        PrintLine(rptfilnum, arrTempId(0), TAB(8), "PID not found in DB - Removed.")
                    Else
                        ' Skipped when the adjacent-duplicate check blanked the line.
                        If Not arrTemp(lngLineNum) = "" Then            'if not an empty line

                            ' Without a UID from the file, the IDB UID is adopted and only the
                            ' designation is checked; with one, a UID mismatch removes the line.
                            If str4 = "" Then
                                str4 = arrTempIdb(1)
                                If Not str3 = arrTempIdb(2) Then         'check IDB Designation
                                    PrintLine(rptfilnum, arrTempId(0), TAB(8), "Designation does not match IDB for this PID!")
                                End If
                            Else
                                If Not str4 = arrTempIdb(1) Then        'check IDB UID 
                                    PrintLine(rptfilnum, arrTempId(0), TAB(8), "UID does not match IDB for this PID!")
                                    arrTemp(lngLineNum) = ""
                                End If
                            End If
                        End If

                        ' Numeric types skip the setting test, and "P" with a setting class that
                        ' evaluates to zero passes. Any other type that IsValidSetting rejects for
                        ' a non-empty setting class is reported and removed.
                        If Val(str1) > 0 Then

                        ElseIf str1 = "P" And Val(arrTempIdb(18)) = 0 Then
                            NumOption = CStr(17)
                        ElseIf Not IsValidSetting(str1, arrTempIdb(18)) And Not arrTempIdb(18) = "" Then
                            Print(rptfilnum, arrTempId(0), TAB(8), "Invalid mark type [" & str1)
                            PrintLine(rptfilnum, "] for setting code [" & arrTempIdb(18) & "] - Removed.")
                            arrTemp(lngLineNum) = ""
                        End If

                        ' A Z type is removed when the IDB holds a stamping in field 21.
                        ' Otherwise, if the IDB has a type, setting 0 or 00 with a numeric type
                        ' makes that type the new str1; other settings are reported and removed.
                        ' With no IDB type the line is reported and kept. Example: Z with IDB type
                        ' 63, setting 0 and no stamping gives "DB data correct - Removed."
                        If Trim(str1) = "Z" Then
                            If Not Trim(arrTempIdb(21)) = "" Then
                                PrintLine(rptfilnum, arrTempId(0), TAB(8), "Mark is stamped " & arrTempIdb(21) & ". - Removed.")
                                arrTemp(lngLineNum) = ""
                            ElseIf Not Trim(arrTempIdb(15)) = "" Then
                                If arrTempIdb(18) = "00" Or arrTempIdb(18) = "0" Then
                                    If Val(arrTempIdb(15)) > 0 Then
                                        str1 = arrTempIdb(15)
                                        NumOption = "null"
                                    End If
                                Else
                                    Print(rptfilnum, arrTempId(0), TAB(8), "IDB MT = " & arrTempIdb(15) & "  SC = ")
                                    PrintLine(rptfilnum, arrTempIdb(18) & "  STAMP = " & arrTempIdb(21) & "   DESIG = " & arrTempIdb(2) & ". - Removed.")
                                    arrTemp(lngLineNum) = ""
                                End If
                            Else
                                Print(rptfilnum, arrTempId(0), TAB(8), "IDB MT = " & arrTempIdb(15) & "  SC = ")
                                PrintLine(rptfilnum, arrTempIdb(18) & "  STAMP = " & arrTempIdb(21) & "   DESIG = " & arrTempIdb(2))
                            End If
                        End If
                        If Trim(str1) = "I" And Trim(arrTempIdb(15)) = "F" Then          'MTF = I and IDB MT = F
                            PrintLine(rptfilnum, arrTempId(0), TAB(8), "Current mark type F - Removed.")
                            arrTemp(lngLineNum) = ""
                        End If

                        ' Runs after the substitution above, so it also removes Z lines that took
                        ' on the IDB type.
                        If str1 = Trim(arrTempIdb(15)) Then              'if MTF = IDB mark type
                            PrintLine(rptfilnum, arrTempId(0), TAB(8), "DB data correct - Removed.")
                            arrTemp(lngLineNum) = ""
                        End If

                        If Right(arrTemp(lngLineNum), 1) = " " Then    'check for trailing space
                            arrTemp(lngLineNum) = RTrim(arrTemp(lngLineNum))
                        End If

                        If Val(str1) > 0 Then
                            NumOption = "null"
                        Else
                            NumOption = arrTempIdb(18)
                        End If
                        If Trim(arrTempIdb(18)) = "" Then arrTempIdb(18) = "null"
                        If NumOption = "" Then NumOption = "null"

                    End If
                Else
                    arrTemp(lngLineNum) = ""
                    PrintLine(rptfilnum, Fmt3(arrTempId(0), 6) & "Invalid PID - Removed.")
                End If
            End If
        Next                   'lngLineNum

        FileClose(filnum, rptfilnum)
        frmMain.Pb.Visible = False
        frmMain.sbStatusBar.Items(0).Text = ""
        FileIO.FileSystem.DeleteFile(strMTFName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        RemBlanksInArray(arrTemp, arrErr, ErrMsg)
        ATF(strMTFName, arrErr, "DOS", ErrMsg)

        Exit Sub
ErrorHandler:
        FileClose()
        frmMain.sbStatusBar.Items(0).Text = ""
        frmMain.Pb.Visible = False
        If Err.Number = 32755 Then
            Exit Sub
        Else
            ErrMsg = Err.Description & vbCrLf & ErrMsg
        End If

    End Sub
    ''' <summary>
    ''' Checks setting-class codes against IDB field 18 after folding several codes into one. Lines
    ''' that already match are removed, as are unmonumented and landmark stations and codes outside
    ''' the known groups. Lines are PID|code or PID|UID|code, with any later fields ignored.
    ''' </summary>
    Public Sub CkkSetCode(ByRef strSCFName As String, ByRef strRptFName As String, _
    ByRef ErrMsg As String)


        Dim arrIDBData() As String, arrTemp() As String
        Dim arrErr() As String, arrPids() As String, arrTempId() As String, arrTempIdb() As String
        Dim lngLineNum As Integer, lngRptNum As Integer
        Dim lngPidNum As Integer, lngPidCounter As Integer
        Dim strTemp As String = ""
        Dim blnSkip As Boolean
        Dim str As String = ""
        Dim str1 As String = "", str2 As String = "", str3 As String = ""
        Dim str5 As String = ""

        ReDim arrTemp(0)
        ReDim arrErr(0)
        ReDim arrIDBData(0)
        ReDim arrTempId(0)

        On Error GoTo ErrorHandler

        FTA(strSCFName, arrTemp, strTemp, ErrMsg)
        If Not ErrMsg = "" Then Exit Sub

        frmMain.Pb.Maximum = UBound(arrTemp) + 1
        frmMain.Pb.Value = 0
        frmMain.Pb.Visible = True
        frmMain.sbStatusBar.Items(0).Text = "Checking NGS IDB"

        ReDim arrPids(0)

        GetIDBDataForAll(arrTemp, arrIDBData, gblTimeOut, ErrMsg)
        If ErrMsg <> "" Then Exit Sub

        lngRptNum = FreeFile()
        FileOpen(lngRptNum, strRptFName, OpenMode.Output)
        PrintLine(lngRptNum, "PID              PROBLEM")
        PrintLine(lngRptNum, "")

        ' With a blank first entry the IDB row for entry n is read at n-1; otherwise at n.
        If arrTemp(0) = "" Then
            blnSkip = False
        Else
            blnSkip = True
        End If


        For lngLineNum = LBound(arrTemp) To UBound(arrTemp)
            If Not Trim(arrTemp(lngLineNum)) = "" And Not UBound(arrTemp) = 0 Then

                If frmMain.Pb.Value < frmMain.Pb.Maximum Then frmMain.Pb.Value += 1

                If lngLineNum > 1 Then
                    If arrTemp(lngLineNum) = arrTemp(lngLineNum - 1) Then
                        arrTemp(lngLineNum) = ""
                        PrintLine(lngRptNum, TAB(8), "Duplicate line found")
                    End If
                End If

                arrTempId = Split(arrTemp(lngLineNum), "|")   'split data line
                If UBound(arrTempId) = -1 Then ReDim arrTempId(1)

                str5 = arrTempId(0)

                ' Two fields give no UID, so str3 stays empty and is compared with the IDB UID in
                ' that form.
                If UBound(arrTempId) = 1 Then
                    str1 = arrTempId(1)
                    str3 = ""
                ElseIf UBound(arrTempId) > 1 Then
                    str3 = arrTempId(1)
                    str1 = arrTempId(2)
                End If

                If UBound(arrTempId) > 2 Then
                    str2 = arrTempId(3)
                Else
                    str2 = ""
                End If

                If isValidPID(arrTempId(0)) Then

                    For lngPidCounter = LBound(arrPids) To UBound(arrPids)             'check if the pid no is a duplicate
                        If arrTempId(0) = arrPids(lngPidCounter) Then

                            PrintLine(lngRptNum, arrTempId(0), TAB(8), "Duplicate PID found.")
                            arrTempId(0) = ""

                        End If
                    Next

                    lngPidNum = lngPidNum + 1
                    ReDim Preserve arrPids(lngPidNum)
                    arrPids(lngPidNum) = arrTempId(0)

                    ' Folds codes before comparing. "01" becomes "0", "10" to "14" become "9",
                    ' "18" to "20" become "17", "22" to "24" become "21", and the listed 66 and 80
                    ' groups become "66" and "80". A file code of 12 therefore matches an IDB
                    ' value of "9". Codes not listed, such as "02", are compared as written.
                    Select Case str1
                        Case "01", "1"
                            str1 = "0"
                        Case "03", "3"
                            str1 = "2"
                        Case "05", "5"
                            str1 = "4"
                        Case "07", "7", "08", "8"
                            str1 = "7"
                            str2 = ""
                        Case "09", "9"
                            str1 = "9"
                            str2 = ""
                        Case "10", "11", "12", "13", "14"
                            str1 = "9"
                        Case "15", "16", "17"
                            str2 = ""
                        Case "18", "19", "20"
                            str1 = "17"
                        Case "21"
                            str2 = ""
                        Case "22", "23", "24"
                            str1 = "21"
                        Case "46", "47", "48", "49", "50", "56", "57", "58", "59", "60"
                            str2 = ""
                        Case "66", "67", "68", "69", "70", "71", "73", "74", "75", "76", "77", "78", "93", "94", "95", "96", "99"
                            str1 = "66"
                            str2 = ""
                        Case "81", "82", "83", "84", "85", "87", "88", "89", "90", "91", "92", "97", "98"
                            str1 = "80"
                            str2 = ""
                    End Select

                    If Not arrTemp(lngLineNum) = "" Then            'if not an empty line

                        If Not blnSkip Then
                            arrTempIdb = Split(arrIDBData(lngLineNum - 1), "|")             'split idb data line
                        Else
                            arrTempIdb = Split(arrIDBData(lngLineNum), "|")             'split idb data line
                        End If

                        If arrTempIdb(1) = "" Then
                            arrTemp(lngLineNum) = ""
                            PrintLine(lngRptNum, arrTempId(0), TAB(8), "PID not found in DB - Removed.")
                        Else
                            ' The folded code is compared with the trimmed field 18. A match
                            ' removes the line, but the later tests still run and may add report
                            ' lines.
                            If str1 = Trim(arrTempIdb(18)) Then
                                arrTemp(lngLineNum) = ""
                                PrintLine(lngRptNum, arrTempId(0), TAB(8), "IDB Values are correct - Removed.")
                            End If

                            ' An IDB type of W, or any type with a positive numeric value, removes
                            ' the line.
                            If Trim(arrTempIdb(15)) = "W" Then
                                arrTemp(lngLineNum) = ""
                                PrintLine(lngRptNum, arrTempId(0), TAB(8), "Unmonument point - Removed.")
                            ElseIf Val(arrTempIdb(15)) > 0 Then
                                arrTemp(lngLineNum) = ""
                                PrintLine(lngRptNum, arrTempId(0), TAB(8), "Landmark station - Removed.")
                            End If

                            If Not str3 = arrTempIdb(1) Then        'check UID
                                PrintLine(lngRptNum, arrTempId(0), TAB(8), "UID does not match IDB for this PID!")
                            End If
                            ' Codes are grouped by value into D, C, B and A. A non-numeric code,
                            ' or a value outside every group such as 42, is reported and removed.
                            If IsNumeric(str1) = False Then         'check setting code in census file
                                PrintLine(lngRptNum, arrTempId(0), TAB(8), "Invalid setting class [" & str1 & "]! - Removed.")
                                arrTemp(lngLineNum) = ""
                            Else
                                Select Case Val(str1)
                                    Case 0, 2, 4, 9, 15, 16, 17, 21, 30, 31, 33
                                        str = "D"
                                    Case 7, 32, 34, 35, 45, 80
                                        str = "C"
                                    Case 36, 37, 38, 39, 46, 47, 48, 49, 50, 55, 56, 57, 58, 59, 60, 65                       'B cartegory monuments
                                        str = "B"
                                    Case 40, 41, 66                       'A cartegory monuments
                                        str = "A"
                                    Case Else                           'invalid stampability
                                        PrintLine(lngRptNum, arrTempId(0), TAB(8), "Invalid setting class [" & str1 & "]! - Removed.")
                                        arrTemp(lngLineNum) = ""
                                End Select
                            End If

                            If Right(arrTemp(lngLineNum), 1) = " " Then    'check for trailing space
                                arrTemp(lngLineNum) = RTrim(arrTemp(lngLineNum))
                            End If
                        End If
                    End If

                Else
                    arrTemp(lngLineNum) = ""
                    PrintLine(lngRptNum, Fmt3(arrTempId(0), 6) & "Invalid PID")
                End If
            End If
        Next                   'lngLineNum

        FileClose(lngRptNum)
        frmMain.Pb.Visible = False
        frmMain.sbStatusBar.Items(0).Text = ""

        FileIO.FileSystem.DeleteFile(strSCFName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        RemBlanksInArray(arrTemp, arrErr, ErrMsg)
        ATF(strSCFName, arrErr, "DOS", ErrMsg)

        Exit Sub
ErrorHandler:
        FileClose()
        frmMain.sbStatusBar.Items(0).Text = ""
        frmMain.Pb.Visible = False
        ErrMsg = Err.Description & vbCrLf & ErrMsg
    End Sub
    ''' <summary>
    ''' Checks PID|UID|designation lines. A line is removed when its designation equals IDB field 2,
    ''' or when it has a leading blank, long runs of spaces or characters outside the allowed set.
    ''' There is no On Error statement here, and the loop guard tests UBound against -1, so a
    ''' one-line file is still checked.
    ''' </summary>
    Public Sub ChkDesignation(ByRef strDNFName As String, ByRef strRptFName As String, _
        ByRef ErrMsg As String)

        Dim arrIDBData() As String, arrTemp() As String
        Dim arrErr() As String, arrPids() As String
        Dim arrTempId() As String, arrTempIdb() As String
        Dim FNum As Short, lngLineNum As Integer
        Dim a As Integer, lngPidCounter As Integer
        Dim strTemp As String = ""
        Dim NewPIDValue As String = "", NewUIDValue As String = ""
        Dim NewDesig As String = ""
        Dim lngPidNum As Integer

        ReDim arrTemp(0)
        ReDim arrErr(0)
        ReDim arrIDBData(0)

        FTA(strDNFName, arrTemp, strTemp, ErrMsg)
        If Not ErrMsg = "" Then Exit Sub

        frmMain.Pb.Maximum = UBound(arrTemp) + 1
        frmMain.Pb.Value = 0
        frmMain.Pb.Visible = True
        frmMain.sbStatusBar.Items(0).Text = "Checking NGS IDB"
        ReDim arrPids(0)

        GetIDBDataForAll(arrTemp, arrIDBData, gblTimeOut, ErrMsg)
        If ErrMsg <> "" Then Exit Sub

        FNum = FreeFile()
        FileOpen(FNum, strRptFName, OpenMode.Output)
        PrintLine(FNum, "PID              PROBLEM")
        PrintLine(FNum, "")

        For lngLineNum = LBound(arrTemp) To UBound(arrTemp)
            If Not Trim(arrTemp(lngLineNum)) = "" And Not UBound(arrTemp) = -1 Then

                If frmMain.Pb.Value < frmMain.Pb.Maximum Then frmMain.Pb.Value += 1

                If lngLineNum > 1 Then                   'compare each line to the previous line not to have duplicate line
                    If arrTemp(lngLineNum) = arrTemp(lngLineNum - 1) Then
                        arrTemp(lngLineNum) = ""
                        PrintLine(FNum, TAB(8), "Duplicate line found & removed.")
                    End If
                End If

                arrTempId = Split(arrTemp(lngLineNum), "|")   'split data line
                If UBound(arrTempId) = -1 Then ReDim arrTempId(1)

                NewPIDValue = arrTempId(0)

                If UBound(arrTempId) = 2 Then
                    NewUIDValue = arrTempId(1)
                    NewDesig = arrTempId(2)
                End If

                If isValidPID(arrTempId(0)) Then          'check if the pid no is valid

                    For lngPidCounter = LBound(arrPids) To UBound(arrPids)             'check if the pid no is a duplicate
                        If arrTempId(0) = arrPids(lngPidCounter) Then

                            PrintLine(FNum, arrTempId(0), TAB(8), "Duplicate PID found.")
                            arrTempId(0) = ""

                        End If

                    Next

                    lngPidNum = lngPidNum + 1
                    ReDim Preserve arrPids(lngPidNum)
                    arrPids(lngPidNum) = arrTempId(0)              'add pid into array of pids

                    ' Read at the same index as the line, with no offset for a blank first entry.
                    arrTempIdb = Split(arrIDBData(lngLineNum), "|")             'split idb data line
                    ' Compares the designation exactly as read, before the space collapsing below.
                    If NewDesig = arrTempIdb(2) Then         'comparing designation with PID's IDB value
                        arrTemp(lngLineNum) = ""
                        PrintLine(FNum, arrTempId(0), TAB(8), "IDB Values are correct - Removed.")
                    End If

                    ' Each Replace halves every run of spaces, rounding up. Runs of up to four
                    ' spaces collapse to one and pass, while a run of five becomes three, then
                    ' two, and is reported. The collapsed text is only tested, never written back
                    ' to the line.
                    NewDesig = Replace(NewDesig, "  ", " ")
                    NewDesig = Replace(NewDesig, "  ", " ")

                    If Left(NewDesig, 1) = " " Then
                        Print(FNum, arrTempId(0), TAB(8))
                        PrintLine(FNum, "The first character of designation cannot be a blank.")
                        arrTemp(lngLineNum) = ""
                    End If

                    If InStr(1, NewDesig, "  ") > 0 Then
                        Print(FNum, arrTempId(0), TAB(8))
                        PrintLine(FNum, "Designation contains embedded double spaces.")
                        arrTemp(lngLineNum) = ""
                    End If

                    ' Allowed codes are 32 (space), 43 (plus), 45 to 57 (hyphen, full stop, slash
                    ' and digits), 61 (equals sign) and 65 to 90 (capital letters). A lower-case
                    ' letter or an underscore is reported, and only the first bad character is
                    ' named.
                    For a = 1 To Len(NewDesig)
                        Select Case Asc(Mid(NewDesig, a, 1))
                            Case 32, 43, 45 To 57, 61, 65 To 90
                                'OK
                            Case Else
                                Print(FNum, arrTempId(0), TAB(8))
                                PrintLine(FNum, "Invalid character(s) [" & Mid(NewDesig, a, 1) & "] found in designation.")
                                arrTemp(lngLineNum) = ""
                                Exit For
                        End Select
                    Next

                    If Right(arrTemp(lngLineNum), 1) = " " Then    'check for trailing space
                        arrTemp(lngLineNum) = RTrim(arrTemp(lngLineNum))
                    End If
                Else
                    arrTemp(lngLineNum) = ""
                    PrintLine(FNum, Fmt3(arrTempId(0), 6) & "Invalid PID - Removed.")
                End If

            End If
        Next

        FileClose(FNum)
        frmMain.Pb.Visible = False
        frmMain.sbStatusBar.Items(0).Text = ""

        ' Here RemBlanksInArray runs before the input goes to the Recycle Bin; the array it builds
        ' goes to ATF under the input name.
        RemBlanksInArray(arrTemp, arrErr, ErrMsg)

        FileIO.FileSystem.DeleteFile(strDNFName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        ATF(strDNFName, arrErr, "DOS", ErrMsg)

    End Sub
    ''' <summary>
    ''' Checks stamping text against IDB field 21. Accepted lines are PID|UID|stamping and six-field
    ''' comma lines with the stamping in element 3. Placeholder stampings, UID mismatches, monument
    ''' types that do not allow a stamping and badly formed text remove the line.
    ''' </summary>
    Public Sub ChkStamping(ByRef strSTFName As String, ByRef strRptFName As String, _
        ByRef ErrMsg As String)

        Dim arrIDBData() As String, arrTemp() As String
        Dim arrErr() As String, arrPids() As String
        Dim lngRptNum As Integer, lngLineNum As Integer, i As Integer
        Dim lngPidNum As Integer, lngPidCounter As Integer
        Dim strTemp As String = ""
        Dim str As String = ""
        Dim blnSkip As Boolean
        Dim str1 As String = "", str2 As String = "", str3 As String = "", str4 As String = ""
        Dim arrTempId() As String, arrTempIdb() As String

        ReDim arrTemp(0)
        ReDim arrErr(0)
        ReDim arrIDBData(0)
        ReDim arrTempId(0)

        FTA(strSTFName, arrTemp, strTemp, ErrMsg)
        If Not ErrMsg = "" Then Exit Sub

        frmMain.Pb.Maximum = UBound(arrTemp)
        frmMain.Pb.Value = 0
        frmMain.Pb.Visible = True
        frmMain.sbStatusBar.Items(0).Text = "Checking NGS IDB"
        ReDim arrPids(0)

        ' Decided before the lookup; with a blank first entry the IDB row for entry n is read at
        ' n-1.
        If Trim(arrTemp(0)) = "" Then
            blnSkip = False
        Else
            blnSkip = True
        End If

        GetIDBDataForAll(arrTemp, arrIDBData, gblTimeOut, ErrMsg)
        If Not ErrMsg = "" Then Exit Sub

        lngRptNum = FreeFile()
        FileOpen(lngRptNum, strRptFName, OpenMode.Output)

        PrintLine(lngRptNum, "PID              PROBLEM")
        PrintLine(lngRptNum, "")

        For lngLineNum = LBound(arrTemp) To UBound(arrTemp)      'check each line of disk file
            If Not Trim(arrTemp(lngLineNum)) = "" And Not UBound(arrTemp) = 0 Then

                If frmMain.Pb.Value < frmMain.Pb.Maximum Then frmMain.Pb.Value += 1

                If lngLineNum > 1 Then                'compare each line to the previous line
                    If arrTemp(lngLineNum) = arrTemp(lngLineNum - 1) Then
                        arrTemp(lngLineNum) = ""
                        PrintLine(lngRptNum, TAB(8), "Duplicate line found & removed.")
                    End If
                End If

                If InStr(1, arrTemp(lngLineNum), "|") > 0 Then 'is it the new file created by oblalor
                    arrTempId = Split(arrTemp(lngLineNum), "|")   'split data line
                ElseIf InStr(1, arrTemp(lngLineNum), ",") > 0 Then
                    arrTempId = Split(arrTemp(lngLineNum), ",")   'split data line
                End If

                If UBound(arrTempId) = -1 Then ReDim arrTempId(1)

                str = arrTempId(0)

                If UBound(arrTempId) = 2 Then

                    str3 = arrTempId(1)         'UID
                    str1 = arrTempId(2)         'Stamping

                ElseIf UBound(arrTempId) = 5 Then

                    ''"701456","P 236","1",                                 "ZZZ","REFERENCE ON STAMPING REFERS TO DESCRIPTION"
                    'Pid,UID,Condidtion code,Stamping code,Stamping

                    str3 = ""
                    str2 = Trim(arrTempId(1))
                    str1 = Trim(arrTempId(3))

                    ' In the comma format "UNSTAMPED" becomes empty here, so the UNSTAMPED
                    ' rejection below can fire only for pipe-format lines.
                    If str1 = "UNSTAMPED" Then
                        str1 = ""
                    End If

                    str4 = Trim(arrTempId(4))

                End If

                If isValidPID(arrTempId(0)) Then          'check if the pid no is valid

                    For lngPidCounter = LBound(arrPids) To UBound(arrPids)             'check if the pid no is a duplicate
                        If arrTempId(0) = arrPids(lngPidCounter) Then

                            PrintLine(lngRptNum, arrTempId(0), TAB(8), "Duplicate PID found.")
                            arrTempId(0) = ""

                        End If

                    Next

                    lngPidNum = lngPidNum + 1
                    ReDim Preserve arrPids(lngPidNum)
                    arrPids(lngPidNum) = arrTempId(0)              'add pid into array of pids

                    If blnSkip Then
                        arrTempIdb = Split(arrIDBData(lngLineNum), "|")             'split idb data line
                    Else
                        arrTempIdb = Split(arrIDBData(lngLineNum - 1), "|")             'split idb data line
                    End If

                    arrTempIdb(18) = Fmt(arrTempIdb(18), "00")             'setting class needs to be 2 digits

                    ' The placeholder values are rejected in this fixed order, and each rejection
                    ' skips every later check for the line.
                    If arrTempIdb(1) = "" Then
                        arrTemp(lngLineNum) = ""
                        PrintLine(lngRptNum, arrTempId(0), TAB(8), "PID not found in DB - Removed.")
                    ElseIf str1 = "UNKNOWN" Then
                        arrTemp(lngLineNum) = ""
                        PrintLine(lngRptNum, arrTempId(0), TAB(8), "UNKNOWN stamping not allowed - Removed.")
                    ElseIf str1 = "NONE" Then
                        arrTemp(lngLineNum) = ""
                        PrintLine(lngRptNum, arrTempId(0), TAB(8), "NONE stamping not allowed - Removed.")
                    ElseIf str1 = "SEE DESCRIPTION" Then
                        arrTemp(lngLineNum) = ""
                        PrintLine(lngRptNum, arrTempId(0), TAB(8), "SEE DESCRIPTION stamping not allowed - Removed.")
                    ElseIf str1 = "UNSTAMPED" Then
                        arrTemp(lngLineNum) = ""
                        PrintLine(lngRptNum, arrTempId(0), TAB(8), "UNSTAMPED stamping not allowed - Removed.")
                    ElseIf str1 = "NOT STAMPED" Then
                        arrTemp(lngLineNum) = ""
                        PrintLine(lngRptNum, arrTempId(0), TAB(8), "NOT STAMPED stamping not allowed - Removed.")
                    ElseIf str1 = "NO STAMPING" Then
                        arrTemp(lngLineNum) = ""
                        PrintLine(lngRptNum, arrTempId(0), TAB(8), "NO STAMPING stamping not allowed - Removed.")
                    Else

                        If str1 = arrTempIdb(21) Then            'comparing stamping with PID's IDB value
                            arrTemp(lngLineNum) = ""
                            PrintLine(lngRptNum, arrTempId(0), TAB(8), "IDB Values are correct - Removed.")
                        End If

                        If Not str3 = arrTempIdb(1) Then        'check IDB computer unique point ID
                            PrintLine(lngRptNum, arrTempId(0), TAB(8), "UID does not match IDB for this PID!")
                            arrTemp(lngLineNum) = ""
                        End If

                        ' Types that are blank or sort between "A" and "Z" as strings pass. A
                        ' numeric type such as 63 sorts before "A", so it is reported and removed.
                        Select Case Trim(arrTempIdb(15))
                            Case "", "A" To "Z", "DA", "DB", "DD", "DE", "DG", "DH", "DJ", "DK", "DM", "DO", "DP", "DQ", "DR", "DS", "DT", "DU", "DV", "DW", "DZ"
                            Case Else
                                Print(lngRptNum, arrTempId(0), TAB(8))
                                PrintLine(lngRptNum, "Stamping not allowed with mark type [" & arrTempIdb(15) & "] !")
                                arrTemp(lngLineNum) = ""
                        End Select


                        ' Collapses spaces as ChkDesignation does: runs of up to four pass and
                        ' five or more are reported. The collapsed value is what the character
                        ' test below checks.
                        str1 = Replace(str1, "  ", " ")
                        str1 = Replace(str1, "  ", " ")

                        If Left(str1, 1) = " " Then
                            Print(lngRptNum, arrTempId(0), TAB(8))
                            PrintLine(lngRptNum, "The first character of stamping cannot be a blank.")
                            arrTemp(lngLineNum) = ""
                        End If

                        If InStr(1, str1, "  ") > 0 Then
                            Print(lngRptNum, arrTempId(0), TAB(8))
                            PrintLine(lngRptNum, "Stamping contains embedded double spaces.")
                            arrTemp(lngLineNum) = ""
                        End If

                        ' Uses the same allowed character codes as ChkDesignation; only the first
                        ' bad character is named.
                        For i = 1 To Len(str1)
                            Select Case Asc(Mid(str1, i, 1))
                                Case 32, 43, 45 To 57, 61, 65 To 90
                                    'OK
                                Case Else
                                    Print(lngRptNum, arrTempId(0), TAB(8))
                                    PrintLine(lngRptNum, "Invalid character(s) [" & Mid(str1, i, 1) & "] found in stamping.")
                                    arrTemp(lngLineNum) = ""
                                    Exit For
                            End Select
                        Next

                        If Right(arrTemp(lngLineNum), 1) = " " Then    'check for trailing space
                            arrTemp(lngLineNum) = RTrim(arrTemp(lngLineNum))
                        End If
                    End If

                Else
                    arrTemp(lngLineNum) = ""
                    PrintLine(lngRptNum, Fmt3(arrTempId(0), 6) & "Invalid PID - Removed.")
                End If

            End If
        Next

        FileClose(lngRptNum)
        frmMain.Pb.Visible = False
        frmMain.sbStatusBar.Items(0).Text = ""

        ' Runs after the report is closed but before anything is rewritten. A remaining entry
        ' whose first six characters are lower-case "update" or "delete" and that lacks "where UID
        ' = " sets ErrMsg and returns. The input file is then left in place.
        For lngLineNum = LBound(arrTemp) To UBound(arrTemp)
            If InStr(1, arrTemp(lngLineNum), "where UID = ") = 0 Then
                If Left(arrTemp(lngLineNum), 6) = "update" Then
                    ErrMsg = "Invalid update command!" & vbCrLf & arrTemp(lngLineNum)
                    Exit Sub
                ElseIf Left(arrTemp(lngLineNum), 6) = "delete" Then
                    ErrMsg = "Invalid delete command!" & vbCrLf & arrTemp(lngLineNum)
                    Exit Sub
                End If
            End If
        Next lngLineNum

        RemBlanksInArray(arrTemp, arrErr, ErrMsg)
        FileIO.FileSystem.DeleteFile(strSTFName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        ATF(strSTFName, arrErr, "DOS", ErrMsg)

    End Sub
    ''' <summary>
    ''' Routes each line of a review file by the code in its second field. Codes H, S, D, G, C and P
    ''' add the PID to a dated list and a reason to the report. M loads the mark with
    ''' LoadDescFromIDB and appends records to a binary .dsc file, while O and other codes do
    ''' nothing. After the loop the coordinate extremes of the written marks are patched into the
    ''' .dsc header.
    ''' </summary>
    Public Sub ChkTextReports(ByRef strTXFName As String, ByRef strRptFName As String, _
        ByRef ErrMsg As String)

        Dim arrTx(0) As String, arrTemp() As String
        Dim arrTempX() As String
        Dim FNum1 As Integer, FNum2 As Integer, FNum3 As Integer
        Dim lngLineNum As Integer
        Dim strTemp As String = "", strLine As String = ""
        Dim str14 As String = ""
        Dim str15 As String = "", str16 As String = "", str17 As String = "", str18 As String = "", str19 As String = ""
        Dim newMaxLat As Double = 0.0
        Dim newMinLat As Double = 90.0
        Dim newMaxLon As Double = 0.0
        Dim newMinLon As Double = 360.0
        Dim str7 As String, str8 As String, str9 As String, str10 As String, str11 As String, str12 As String
        Dim strX2 As String, strY2 As Integer
        Dim str03 As String = "", str04 As String = "", str05 As String = ""
        Dim str07 As String = ""


        ' The .dsc name replaces ".txt" in any letter case; the input name must contain it for the
        ' two names to differ.
        strX2 = Replace(strTXFName, ".txt", ".dsc", , , CompareMethod.Text)
        strY2 = 0
        str14 = ""
        str15 = ""

        ' The dated list is opened with no directory in its name, so the current directory is set
        ' to the input's folder first; that setting stays in effect after the procedure returns.
        str7 = System.IO.Path.GetDirectoryName(strTXFName) & "\"

        str8 = "" : str9 = "" : str10 = "" : str11 = "" : str12 = ""



        ' The list name begins with today's date as eight digits, year first.
        str16 = Today.ToString("yyyyMMdd") & "-pids-tx.txt"    'name text file with current date

        System.IO.Directory.SetCurrentDirectory(str7)    'set current directory

        FTA(strTXFName, arrTx, str03, ErrMsg)                 'read in main file
        ReDim arrTemp(UBound(arrTx))
        If Not ErrMsg = "" Then Exit Sub


        frmMain.Pb.Maximum = UBound(arrTx)
        frmMain.Pb.Value = 0
        frmMain.Pb.Visible = True
        frmMain.sbStatusBar.Items(0).Text = "Checking NGS IDB"

        ' An old .dsc is deleted permanently, so LOF is zero at the first M line and the header is
        ' written once.
        If System.IO.File.Exists(strX2) Then
            FileIO.FileSystem.DeleteFile(strX2, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
        End If

        FNum1 = FreeFile()
        FileOpen(FNum1, str16, OpenMode.Output, OpenAccess.Write, OpenShare.Shared)

        FNum2 = FreeFile()
        FileOpen(FNum2, strRptFName, OpenMode.Output, OpenAccess.Write, OpenShare.Shared)

        FNum3 = FreeFile()
        ' In Binary mode FilePut with -1 writes at the current position, so records follow one
        ' another with no separators except those the code adds.
        FileOpen(FNum3, strX2, OpenMode.Binary)

        For lngLineNum = LBound(arrTx) To UBound(arrTx)
            frmMain.Pb.Value = lngLineNum

            If Not arrTx(lngLineNum) = "" Then

                arrTempX = Split(arrTx(lngLineNum), "|")  'split data line into an array

                ' Every line needs at least two fields; M lines also read fields 2 to 5.
                str12 = arrTempX(0)     'PID
                str17 = arrTempX(1)     'string line

                Select Case str17

                    Case "H"            '  Hand held position
                        Print(FNum1, str12 & vbLf)
                        PrintLine(FNum2, str12 & "  " & Fmt3(arrTempX(2), 50) & "  Hand held postion")

                    Case "S"            '  Spelling
                        Print(FNum1, str12 & vbLf)
                        PrintLine(FNum2, str12 & "  " & Fmt3(arrTempX(2), 50) & "  Spelling")

                    Case "D"            '  Duplicate 
                        Print(FNum1, str12 & vbLf)
                        PrintLine(FNum2, str12 & "  " & Fmt3(arrTempX(2), 50) & "  Duplicate text")

                    Case "G"            '  Grammar
                        Print(FNum1, str12 & vbLf)
                        PrintLine(FNum2, str12 & "  " & Fmt3(arrTempX(2), 50) & "  Grammer")

                    Case "C"            '  Invalid Characters
                        Print(FNum1, str12 & vbLf)
                        PrintLine(FNum2, str12 & "  " & Fmt3(arrTempX(2), 50) & "  Invalid character(s)")

                    Case "P"            '  Paragraph/spacing
                        Print(FNum1, str12 & vbLf)
                        PrintLine(FNum2, str12 & "  " & Fmt3(arrTempX(2), 50) & "  Paragraph/spacing")

                    Case "M"
                        ' Counting one byte per character, the first two header strings take 34
                        ' and 104 bytes, so the third begins at byte 139. Its four digit groups
                        ' therefore start at bytes 140, 153, 166 and 180, the positions patched
                        ' after the loop.
                        If LOF(FNum3) = 0 Then

                            ' Write header to Disc Only file
                            str18 = "DN02.01.02CHKDLOAD01.00.00" & Today.ToString("yyyyMMdd")
                            FilePut(FNum3, str18, -1, False)
                            str18 = "GPS1909        AAANGS   NATIONAL GEODETIC SURVEY" & Space(56)
                            FilePut(FNum3, str18, -1, False)
                            str18 = "N900000      N000000      W3600000      W0000000      "
                            FilePut(FNum3, str18, -1, False)

                            strTemp = "A" & Fmt3("OBLALOR TEXT", 280)
                            FilePut(FNum3, strTemp, -1, False)

                            strLine = "B" & Space(770)
                            FilePut(FNum3, strLine, -1, False)
                            FilePut(FNum3, vbLf, -1, False)

                            strY2 = 0

                        End If

                        ClearDescVariable()

                        ' The Desc fields read below come from this call. A failure closes every
                        ' open file and returns, leaving the progress bar shown and a partly
                        ' written .dsc.
                        LoadDescFromIDB(str12, True, False, True, True, gblTimeOut, ErrMsg)

                        If Not ErrMsg = "" Then
                            FileClose()
                            Exit Sub
                        End If

                        str19 = Trim(RemNull(Desc.HistoricalText))

                        ' With no historical text, or text starting with NULL, the descriptive
                        ' text is cleared and the condition set to S.
                        If str19 = "" Or Left(str19, 4) = "NULL" Then
                            Desc.DescriptiveText = ""
                            Desc.Condition = "S"
                        End If

                        ' With no mon date, the recovery fields are filled from fields 3, 4 and 5
                        ' of the line, and a Z condition becomes S. Field 5 replaces the agency
                        ' only when it is not blank.
                        If Trim(RemNull(Desc.MonDate)) = "" Then    'if no mon date
                            Desc.DRCode = "R"
                            Desc.RecCode = "M"
                            Desc.RcvrDate = arrTempX(3)
                            Desc.RcvrCOP = arrTempX(4)
                            If Desc.Condition = "Z" Then Desc.Condition = "S"
                            If Not Trim(arrTempX(5)) = "" Then
                                Desc.RcvrAgcySymbol = arrTempX(5)
                            End If
                        End If

                        ' When field 3 equals the first four characters of the historical text,
                        ' the mark is only reported: nothing goes to the .dsc and the bounds are
                        ' not widened.
                        If arrTempX(3) = Left(Desc.HistoricalText, 4) Then
                            PrintLine(FNum2, str12 & "  " & Fmt3(arrTempX(2), 50) & "  Mon date matches IDB")
                        Else
                            If DMSToDeg(Desc.Latitude) > newMaxLat Then newMaxLat = DMSToDeg(Desc.Latitude)
                            If DMSToDeg(Desc.Latitude) < newMinLat Then newMinLat = DMSToDeg(Desc.Latitude)
                            If DMSToDeg(Desc.Longitude) > newMaxLon Then newMaxLon = DMSToDeg(Desc.Longitude)
                            If DMSToDeg(Desc.Longitude) < newMinLon Then newMinLon = DMSToDeg(Desc.Longitude)

                            ' Marks written to the .dsc are numbered from 0001 in the order met,
                            ' and the same number closes the @ record after "NIN".
                            strY2 = strY2 + 1
                            Desc.SSNum = strY2.ToString("0000")

                            GetStateCo(Desc.State, Trim(RemNull(Desc.County)), str14)

                            GetAgcyGrpCode(Desc.LogoAgcyCode, str8, str07)
                            GetAgcyGrpCode(Desc.MonAgcySymbol, str10, str04)
                            GetAgcyGrpCode(Desc.RcvrAgcySymbol, str9, str05)

                            ' The @ record is a run of fixed widths built with Fmt3, so every
                            ' width must stay as written for the fields to keep their positions.
                            ' str15 is never assigned after being cleared, so its 80 columns hold
                            ' what Fmt3 makes of an empty string.
                            str18 = "@" & Fmt3(Desc.SSNum, 4) & Fmt3(Desc.Pid, 6) & Fmt3(Desc.Condition, 1) & Fmt3(Desc.Designation, 50) & Fmt3(Desc.Alias_Renamed, 50)
                            str18 = str18 & Fmt3(Desc.Stamping, 50) & Fmt3(Desc.Quad, 35) & Fmt3(Desc.Application, 5) & Fmt3(Desc.Satellite, 1) & Fmt3(Desc.Country, 2)
                            str18 = str18 & Fmt3(Desc.State, 2) & Fmt3(str14, 3) & Fmt3(Desc.County, 25) & Fmt3(Desc.SurfCat, 1)
                            str18 = str18 & Fmt3(Desc.SurfMkr, 2) & Fmt3(Desc.SurfSet, 2) & Fmt3(Desc.SurfSetPhrase, 32) & Fmt3(Desc.StabOver, 1) & Fmt3(Desc.SurfMag, 1)
                            str18 = str18 & Fmt3(Desc.RFP, 1) & Fmt3(Desc.RFPHeight, 4) & Fmt3(Desc.RFPUnits, 2) & Fmt3(Desc.RPDepth, 4)
                            str18 = str18 & Fmt3(Desc.RPUnits, 2) & Fmt3(Desc.SleeveDepth, 4) & Fmt3(Desc.SlDepthUnits, 2)
                            str18 = str18 & Fmt3(str8, 1) & Fmt3(Desc.LogoAgcyCode, 6) & Fmt3(str15, 80) & Fmt3(str10, 1)
                            str18 = str18 & Fmt3(Desc.MonAgcySymbol, 6) & Fmt3(str04, 80) & Fmt3(Desc.MonDate, 8) & Fmt3(str9, 1)
                            str18 = str18 & Fmt3(Desc.RcvrAgcySymbol, 6) & Fmt3(str05, 80) & Fmt3(Desc.MonCOP, 3)
                            str18 = str18 & Fmt3(Desc.RcvrDate, 8) & Space(5) & "NIN" & strY2.ToString("0000")
                            FilePut(FNum3, str18, -1, False)

                            ' The number of decimals in the latitude sets the source and technique
                            ' codes. None gives S with a blank technique and one gives O with W.
                            ' More than one gives O with X, after cutting the latitude to 9
                            ' characters and the longitude to 10 and padding them to the 12 and 13
                            ' the L record uses.
                            Select Case NumDec(Desc.Latitude)

                                Case 0

                                    Desc.HSource = "S"
                                    Desc.HOrder = "4"
                                    Desc.HClass = " "
                                    Desc.HTech = " "

                                Case 1

                                    Desc.HSource = "O"
                                    Desc.HOrder = "4"
                                    Desc.HClass = " "
                                    Desc.HTech = "W"

                                Case Else

                                    Desc.Latitude = VB.Left(Desc.Latitude, 9) & Space(3)
                                    Desc.Longitude = VB.Left(Desc.Longitude, 10) & Space(3)

                                    Desc.HSource = "O"
                                    Desc.HOrder = "4"
                                    Desc.HClass = " "
                                    Desc.HTech = "X"

                            End Select

                            Desc.HEpoch = Space(4)
                            Desc.HAdjDate = Space(8)

                            ' The L record ends with a NUL; any T record ends with one too, and
                            ' each mark then gets one more NUL and an LF.
                            str18 = "L" & Fmt3(Desc.Hemi1, 1) & Fmt3(Desc.Latitude, 12) & Fmt3(Desc.Hemi2, 1) & Fmt3(Desc.Longitude, 13) & Fmt3(Desc.HSource, 1) _
                            & Fmt3(Desc.HDat, 2) & Fmt3(Desc.HEpoch, 4) & Fmt3(Desc.HAdjDate, 8) & Fmt3(Desc.HOrder, 1) & Fmt3(Desc.HTech, 1) & vbNullChar
                            FilePut(FNum3, str18, -1, False)

                            ' The text is trimmed, passed through RemEndCrLfSp, and its CRLF pairs
                            ' are turned into LF; an empty result writes no T record.
                            str19 = Trim(Desc.DescriptiveText)
                            str19 = RemEndCrLfSp(str19)
                            str19 = Replace(str19, vbCrLf, vbLf)
                            If Not str19 = "" Then

                                str18 = "T" & str19 & vbNullChar
                                FilePut(FNum3, str18, -1, False)

                            Else
                                str18 = ""
                            End If

                            FilePut(FNum3, Chr(0), -1)   '  adds a trailing null character
                            FilePut(FNum3, vbLf, -1, False)

                        End If

                    Case "O"

                End Select

            End If

        Next

        ' The bounds start at 0 and 90 for latitude and 0 and 360 for longitude, and only marks
        ' written to the .dsc move them. Each value goes through DegToDMS and is written over the
        ' header at its fixed byte. A latitude shorter than six characters gets one leading zero.
        ' A longitude is taken as Right("00" & s, 7), so "773012" becomes "0773012".
        DegToDMS(newMaxLat, str18)
        If Len(str18) < 6 Then str18 = "0" & str18
        FilePut(FNum3, str18, 140, False)
        DegToDMS(newMinLat, str18)
        If Len(str18) < 6 Then str18 = "0" & str18
        FilePut(FNum3, str18, 153, False)
        DegToDMS(newMaxLon, str18, 6, 0, False, True)
        str18 = VB.Right("00" & str18, 7)
        FilePut(FNum3, str18, 166, False)
        DegToDMS(newMinLon, str18, 6, 0, False, True)
        str18 = VB.Right("00" & str18, 7)
        FilePut(FNum3, str18, 180, False)

        ' Closes all three files at once; the progress bar is hidden but the status text is left
        ' as it was.
        FileClose()

        frmMain.Pb.Hide()

    End Sub
    ''' <summary>
    ''' Turns a quad designator into a latitude and longitude: an optional N or S, two digits of
    ''' latitude and three of longitude, then up to three quadrant digits that each move the point
    ''' to the centre of a smaller cell. Example "38077413": 38 and 77, then "4" gives 38.75 and
    ''' 77.75, "1" gives 38.875 and 77.625, and "3" gives 38.8125 and 77.6875.
    ''' </summary>
    Public Sub QuadToPos(ByRef strQuad As String, ByRef Lat As Double, ByRef Lon As Double, _
        ByRef ErrMsg As String)

        Dim NorthSouth As String = ""
        Dim Quad As String = ""
        Dim strQuadrangle As String = ""
        Dim intLoop As Short

        strQuadrangle = ""
        Quad = strQuad
        ErrMsg = ""

        '  check for N or S rotated quads in guifor
        NorthSouth = Left(Quad, 1)

        ' The letter is stripped before the digits are read, so the degree fields always start at
        ' the first character of Quad.
        If NorthSouth = "N" Then
            NorthSouth = "N"
            Quad = Mid(Quad, 2)
        ElseIf NorthSouth = "S" Then
            NorthSouth = "S"
            Quad = Mid(Quad, 2)
        Else
            NorthSouth = "N"
        End If

        '  convert latitude
        Lat = Val(Left(Quad, 2))

        ' Val stops at the first non-digit and returns 0 for text, so "AB" reads as 0 and passes;
        ' only values below 0 or above 90 fail.
        If Lat < 0 Or Lat > 90 Then
            ErrMsg = "Invalid quad designator!"
            Exit Sub
        End If

        '  convert longitude
        Lon = Val(Mid(Quad, 3, 3))

        ' A designator with fewer than six characters after the letter returns the whole-degree
        ' corner, so "38077" gives 38 and 77 with ErrMsg empty.
        If Lon < 0 Or Lon > 360 Then
            ErrMsg = "Invalid quad designator!"
            Exit Sub
        End If

        '  need to handle cases where it is not a full quad designator; for example, with selecting marks by criteria on town level

        If Len(Quad) < 6 Then Exit Sub

        '  strip off degrees
        Quad = Mid(Quad, 6)

        ' Only positions 1 to 3 have cases below, so any characters after the third are ignored.
        For intLoop = 1 To Len(Quad)
            strQuadrangle = Mid(Quad, intLoop, 1)

            Select Case intLoop
                ' The first digit picks one of four half-degree cells and moves the point to its
                ' centre, 0.25 or 0.75 past the whole degree; digits 1 and 4 give the higher
                ' latitude.
                Case 1          '1 degree quad
                    Select Case strQuadrangle
                        Case "1"
                            Lat = Lat + 0.75
                            Lon = Lon + 0.25
                        Case "2"
                            Lat = Lat + 0.25
                            Lon = Lon + 0.25
                        Case "3"
                            Lat = Lat + 0.25
                            Lon = Lon + 0.75
                        Case "4"
                            Lat = Lat + 0.75
                            Lon = Lon + 0.75
                        Case Else
                            ErrMsg = "Invalid quad designator!"
                    End Select

                ' The second and third digits move the point by 0.125 and then 0.0625 degrees.
                ' Digits 1 and 4 raise the latitude, and digits 1 and 2 lower the longitude.
                Case 2              '15 min quad
                    Select Case strQuadrangle
                        Case "1"
                            Lat = Lat + 0.125
                            Lon = Lon - 0.125
                        Case "2"
                            Lat = Lat - 0.125
                            Lon = Lon - 0.125
                        Case "3"
                            Lat = Lat - 0.125
                            Lon = Lon + 0.125
                        Case "4"
                            Lat = Lat + 0.125
                            Lon = Lon + 0.125
                        Case Else
                            ErrMsg = "Invalid quad designator!"
                    End Select

                Case 3              '3.75 min quad
                    Select Case strQuadrangle
                        Case "1"
                            Lat = Lat + 0.0625
                            Lon = Lon - 0.0625
                        Case "2"
                            Lat = Lat - 0.0625
                            Lon = Lon - 0.0625
                        Case "3"
                            Lat = Lat - 0.0625
                            Lon = Lon + 0.0625
                        Case "4"
                            Lat = Lat + 0.0625
                            Lon = Lon + 0.0625
                        Case Else
                            ErrMsg = "Invalid quad designator!"
                    End Select
            End Select

            ' An invalid digit stops here, with Lat and Lon already moved by the earlier digits.
            If Not ErrMsg = "" Then Exit Sub

        Next

    End Sub
    ''' <summary>
    ''' Writes the 22 bytes built below as strZipFile, opens that file as a folder through the
    ''' Shell, and copies each listed file into it.
    ''' </summary>
    Public Sub Zip(ByRef arrFilesToZip() As String, ByRef strZipFile As String)
        Dim oShl As Shell32.Shell
        Dim fldr As Shell32.Folder
        Dim baZipHdr() As Byte
        Dim i As Short
        Dim myclassid As New Guid("13709620-C279-11CE-A49E-444553540000")

        oShl = New Shell32.Shell
        ReDim baZipHdr(21)
        baZipHdr(0) = 80    'P
        baZipHdr(1) = 75    'K
        baZipHdr(2) = 5
        baZipHdr(3) = 6
        For i = 4 To 21
            baZipHdr(i) = 0
        Next

        ' WriteAllBytes with append set to False replaces any existing file of that name.
        FileIO.FileSystem.WriteAllBytes(strZipFile, baZipHdr, False)

        ' NameSpace needs the file written above to exist already, which is why the bytes are
        ' written first.
        fldr = oShl.NameSpace(strZipFile)

        For i = LBound(arrFilesToZip) To UBound(arrFilesToZip)
            fldr.CopyHere(arrFilesToZip(i))
        Next i

    End Sub

    ''' <summary>
    ''' Opens strZipFile inside strOutputDirectory and copies all of its items into that directory,
    ''' so strZipFile must be a bare file name located there.
    ''' </summary>
    Public Sub UnZip(ByVal strZipFile As String, ByRef strOutputDirectory As String)    ' Source file name of zip file, target directory to place unzipped files
        Dim myclassid As New Guid("13709620-C279-11CE-A49E-444553540000")

        Dim unzipFldr As Shell32.Folder
        Dim zipFldr As Shell32.Folder

        Dim actListing As Shell32.Shell = New Shell32.Shell

        unzipFldr = actListing.NameSpace(strOutputDirectory)

        zipFldr = actListing.NameSpace(strOutputDirectory & "\" & strZipFile)
        'NameSpace function requires a full path

        unzipFldr.CopyHere(zipFldr.Items, 4)
        ' Set once CopyHere has been called, with no check on what it copied.
        frmMain.sbStatusBar.Items(0).Text = "File(s) extracted."

    End Sub


End Module
