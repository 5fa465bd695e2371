' Converts GPX waypoint files into pipe-delimited text records, and also writes GPX XML, checks a
' GPX file and pulls waypoint fields out of GPX text. The converter and the checker both get the
' file's lines through FTA. They then scan those lines one at a time, choosing values by the tag
' each trimmed, lowercased line starts with or contains. The writer routines emit fragments with
' Print and bare line feeds onto a file number the caller has already opened, so header, metadata
' and waypoint pieces land in the order they are called. ParseGPX works on the whole file text
' instead, splitting it at each waypoint tag into parallel arrays.
Option Explicit On

Module modGPX

    Public Sub ConvertGPXToHH(ByRef OutputFileType As String)
        Dim LineNumber As Integer
        Dim LatRad As Double, LonRad As Double
        Dim LineIn As String = ""
        Dim i As Short, Hemi1 As Short, Hemi2 As Short
        Dim SymbolString As String, Symbol As String, NameString As String, CommentString As String
        Dim strOutputFileName As String, strInputFileName As String, ConvertedLine As String
        Dim LatDMS As String = ""
        Dim LonDMS As String = ""
        Dim LatDeg As String = ""
        Dim LonDeg As String = ""
        Dim NameChar As String, CommentChar As String
        Dim HemiChar1 As String, HemiChar2 As String
        Dim VOrder As String = ""
        Dim strLine As String
        Dim AgncySym As String
        Dim arrLine() As String
        Dim FileNum1 As Integer, FileNum2 As Integer

        ReDim arrLine(0)

        ' Any runtime error from here on, including file I/O, jumps to ErrorHandler, which closes
        ' open files and shows the error text.
        On Error GoTo ErrorHandler

        With frmMain.OFD1
            .Filter = ".gpx Files (*.gpx)|*.gpx"
            .Title = "Open .gpx Waypoint File"
            .FileName = ""
            ' The dialog starts in the folder saved under LastDesDirectory; nothing in this
            ' routine writes that setting back.
            .InitialDirectory = GetSetting(My.Application.Info.Title, "Settings", "LastDesDirectory", "")
            .DefaultExt = "gpx"
            If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            strInputFileName = .FileName
        End With

        ' OutputFileType only picks the output file suffix and the message titles; the records
        ' written below are identical for every type.
        Select Case OutputFileType
            Case "HH"
                ' Replace ignores case and changes every ".gpx" in the path, e.g.
                ' "C:\a\pts.gpx" becomes "C:\a\pts-hh.txt".
                strOutputFileName = Replace(strInputFileName, ".gpx", "-hh.txt", , , CompareMethod.Text)
            Case "Delimited"
                strOutputFileName = Replace(strInputFileName, ".gpx", "_Delim.txt", , , CompareMethod.Text)
            Case Else
                strOutputFileName = Replace(strInputFileName, ".gpx", ".txt", , , CompareMethod.Text)
        End Select
        If My.Computer.FileSystem.FileExists(strOutputFileName) Then
            Select Case MsgBox("File exists." & vbCrLf & "Overwrite?", MsgBoxStyle.YesNo, "Convert .gpx File to " & OutputFileType)
                Case MsgBoxResult.No
                    Exit Sub
            End Select
        End If

        ' The agency symbol defaults to the last one saved, is uppercased and saved back, and ends
        ' every output record after "HH2|".
        AgncySym = GetSetting(My.Application.Info.Title, "Settings", "RecAgcy", "GEOCAC")
        AgncySym = UCase(InputBox("Enter Agency Symbol:", "Convert .gpx File to " & OutputFileType, AgncySym))
        SaveSetting(My.Application.Info.Title, "Settings", "RecAgcy", AgncySym)

        'Get file with attribute set
        FTA(strInputFileName, arrLine, VOrder, LineIn)
        ' A non-empty LineIn after FTA is treated as an error message: it is shown, and the
        ' conversion stops before any output file is opened.
        If LineIn <> "" Then
            MsgBox(LineIn)
            Exit Sub
        End If

        'Open output file
        FileNum1 = FreeFile()
        FileOpen(FileNum1, strOutputFileName, OpenMode.Output)

        ' Coordinates and name found on earlier lines persist across iterations until a later line
        ' replaces them, so each record uses whatever was last seen when its <cmt> line arrives.
        For LineNumber = LBound(arrLine) To UBound(arrLine)
            SymbolString = arrLine(LineNumber)
            If SymbolString <> "" Then

                'Lower case, leading/trailing whitespace removed
                SymbolString = LCase(Trim(SymbolString))

                ' The offsets assume the form lat="...". For <wpt lat="38.1234567"
                ' lon="-122.1234567">, "lat=" is at position 6, so Mid starts at 11, just past the
                ' quote, and takes 10 characters, giving 38.1234567. Longitude starts at 28 and
                ' takes 12 characters to fit a sign and three-digit degrees, giving -122.1234567;
                ' any stray quote or ">" is then stripped.
                If Left(SymbolString, 5) = "<wpt " Then
                    'Get latitude
                    i = InStr(1, SymbolString, "lat=")
                    LatDeg = Mid(SymbolString, i + 5, 10)
                    LatDeg = Replace(LatDeg, """", "")
                    'Get longitude
                    i = InStr(1, SymbolString, "lon=")
                    LonDeg = Mid(SymbolString, i + 5, 12)
                    LonDeg = Replace(LonDeg, """", "")
                    LonDeg = Replace(LonDeg, ">", "")


                ElseIf Left(SymbolString, 5) = "<ele>" Then
                    'Get elevation
                    CommentString = Mid(SymbolString, 6)
                    i = InStr(1, CommentString, "<")
                    If i > 0 Then
                        CommentString = Left(CommentString, i - 1)
                    End If

                ElseIf Left(SymbolString, 6) = "<name>" Then
                    'Get PID
                    NameString = UCase(Mid(SymbolString, 7))
                    i = InStr(1, NameString, "<")
                    If i > 0 Then
                        NameString = Left(NameString, i - 1)
                    End If
                    ' The name is kept only if isValidPID accepts the uppercased text before the
                    ' closing tag; otherwise the record gets an empty name field.
                    If isValidPID(NameString) = False Then NameString = ""

                ElseIf Left(SymbolString, 5) = "<cmt>" Then
                    'Get comment
                    CommentString = Mid(SymbolString, 6)
                    CommentString = UCase(CommentString)
                    i = InStr(1, CommentString, "<")
                    If i > 0 Then
                        CommentString = Left(CommentString, i - 1)
                    End If
                    CommentString = Replace(CommentString, """", "")
                    ' Replace makes a single pass, so three spaces become two rather than one.
                    CommentString = Replace(CommentString, "  ", " ")
                    ' Worked example: "BM 12 RESET RM2" becomes "BM 12 RESET RM 2" and then "BM 12
                    ' RM 2". "X RESET AZ" first gains " MK" because it ends in " AZ", then becomes
                    ' "X AZ MK".
                    CommentString = Replace(CommentString, "RM1", "RM 1")
                    CommentString = Replace(CommentString, "RM2", "RM 2")
                    CommentString = Replace(CommentString, "RM3", "RM 3")
                    CommentString = Replace(CommentString, "RM4", "RM 4")
                    CommentString = Replace(CommentString, "RM5", "RM 5")
                    CommentString = Replace(CommentString, "RM6", "RM 6")
                    If Right(CommentString, 3) = " AZ" Then CommentString = CommentString & " MK"
                    CommentString = Replace(CommentString, " RESET RM", " RM")
                    CommentString = Replace(CommentString, " RESET AZ MK", " AZ MK")

                    'Convert decimal degree values to DMS

                    LatRad = DegToRad(Val(LatDeg))
                    If LatRad < 0 Then
                        LatRad = -LatRad
                        HemiChar1 = "S"
                    Else
                        HemiChar1 = "N"
                    End If

                    LonRad = DegToRad(Val(LonDeg))
                    If LonRad < 0 Then
                        LonRad = -LonRad
                        HemiChar2 = "W"
                    Else
                        HemiChar2 = "E"
                    End If

                    Call RadToDMS(LatRad, LatDMS, 4, 1, False, False)
                    Call RadToDMS(LonRad, LonDMS, 4, 1, False, True)

                    'Write the output line
                    Print(FileNum1, NameString & "|" & CommentString & "|" & HemiChar1)
                    Print(FileNum1, LatDMS & "|" & HemiChar2 & LonDMS & "|")
                    PrintLine(FileNum1, "HH2|" & AgncySym)

                End If
            End If
        Next

        'Close the file
        FileClose(FileNum1)
        MsgBox("Conversion complete!", MsgBoxStyle.OkOnly, "Convert .gpx File to " & OutputFileType)
        Exit Sub


ErrorHandler:
        ' FileClose with no argument closes every file opened with FileOpen, so the output file is
        ' released whichever step failed.
        FileClose()
        MsgBox(Err.Description)

    End Sub

    ''' <summary>
    ''' Writes the XML declaration and the opening &lt;gpx&gt; tag with its namespace and schema
    ''' attributes, using bare line feeds. The tag is left open so that later metadata and waypoints
    ''' nest inside it, and ErrMsg is never touched.
    ''' </summary>
    Public Sub GPXHeader(ByRef F As Short, ByRef ErrMsg As String)
        Print(F, "<?xml version=""1.0"" encoding=""UTF-8""")
        Print(F, " standalone=""no"" ?>" & vbLf)
        Print(F, "<gpx xmlns=""http://www.topografix.com/GPX/1/1"" creator=")
        Print(F, """MapSource 6.13.7"" version=""1.1""")
        Print(F, " xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""")
        Print(F, " xsi:schemaLocation=""http://www.garmin.com/xmlschemas/GpxExtensions/v3")
        Print(F, " http://www.garmin.com/xmlschemas/GpxExtensions/v3/GpxExtensionsv3.xsd")
        Print(F, " http://www.topografix.com/GPX/1/1 http://www.topografix.com/GPX/1/1/gpx.xsd"">")
        Print(F, vbLf & vbLf)

    End Sub

    ''' <summary>
    ''' Writes one &lt;wpt&gt; element from DMS text. Each coordinate goes through DMSToRad and then
    ''' RadToDeg, and a hemisphere of "S" or "W" makes it negative. Name, comment and description
    ''' are passed through SecurityElement.Escape, so characters such as &amp; and &lt; become
    ''' entity references.
    ''' </summary>
    Public Sub GPXWaypoint(ByRef F As Short, ByRef strHemi1 As String, ByRef strLat As String, ByRef strHemi2 As String, ByRef strLon As String, ByRef strElev As String, ByRef strName As String, ByRef strDesc As String, ByRef strComment As String, ByRef strHOrder As String, ByRef strVOrder As String)
        'This sub writes a waypoint in GPX format

        Dim LatRad As Double, LongRad As Double
        Dim Lat As Double, Lon As Double
        Dim Elev As Single
        Dim Symbol As String = ""

        'Don't write an empty line when there are no coords
        If strLat = "" Or strLon = "" Then Exit Sub

        'Get latitude in decimal degrees
        LatRad = DMSToRad(strLat)
        Lat = RadToDeg(LatRad)
        If strHemi1 = "S" Then Lat = -Lat

        'Get longitude in decimal degrees
        LongRad = DMSToRad(strLon)
        Lon = RadToDeg(LongRad)
        If strHemi2 = "W" Then Lon = -Lon

        'Elevation
        Elev = Val(strElev)

        ' Horizontal order 0 to 3 maps directly to Custom 0 to 3. Any other value falls through to
        ' the vertical order, where 1 gives Custom 4, 2 gives Custom 5 and anything else gives
        ' Custom 6; for example, HOrder "B" with VOrder "2" yields Custom 5.
        Select Case strHOrder
            Case "0"
                Symbol = "Custom 0"
            Case "1"
                Symbol = "Custom 1"
            Case "2"
                Symbol = "Custom 2"
            Case "3"
                Symbol = "Custom 3"
            Case Else
                Select Case strVOrder
                    Case "1"
                        Symbol = "Custom 4"
                    Case "2"
                        Symbol = "Custom 5"
                    Case Else
                        Symbol = "Custom 6"
                End Select
        End Select

        If Symbol = "" Then Symbol = "Flag, Blue"

        ' Coordinates get seven decimals with no padding of the integer part, so 38.5 prints as
        ' 38.5000000 and -122.25 as -122.2500000.
        Print(F, "  <wpt lat=""" & Format(Lat, "##0.0000000") & """")
        Print(F, " lon=""" & Format(Lon, "###0.0000000") & """>" & vbLf)
        Print(F, "    <ele>" & Format(Elev, "###0.000") & "</ele>" & vbLf)
        Print(F, "    <name>" & System.Security.SecurityElement.Escape(strName) & "</name>" & vbLf)
        Print(F, "    <cmt>" & System.Security.SecurityElement.Escape(strComment) & "</cmt>" & vbLf)
        Print(F, "    <desc>" & System.Security.SecurityElement.Escape(strDesc) & "</desc>" & vbLf)
        Print(F, "    <sym>" & Symbol & "</sym>" & vbLf)
        Print(F, "    <extensions>" & vbLf)
        Print(F, "      <gpxx:WaypointExtension xmlns:gpxx=""")
        Print(F, "http://www.garmin.com/xmlschemas/GpxExtensions/v3"">" & vbLf)
        Print(F, "        <gpxx:DisplayMode>SymbolAndName</gpxx:DisplayMode>" & vbLf)
        Print(F, "      </gpxx:WaypointExtension>" & vbLf)
        Print(F, "    </extensions>" & vbLf)
        Print(F, "  </wpt>" & vbLf)
        Print(F, vbLf)

    End Sub

    ''' <summary>
    ''' Writes the &lt;metadata&gt; block: a link element, the timestamp and the bounding box. dtUTC
    ''' is formatted as given with a literal Z appended, so it must already be in UTC.
    ''' </summary>
    Public Sub GPXMetadata(ByRef F As Short, ByRef dtUTC As System.DateTime, ByRef MinLat As Double, ByRef MaxLat As Double, ByRef MinLon As Double, ByRef MaxLon As Double)

        Print(F, "  <metadata>" & vbLf)
        Print(F, "    <link href=""http://www.garmin.com"">" & vbLf)
        Print(F, "      <text>Garmin International</text>" & vbLf)
        Print(F, "    </link>" & vbLf)
        Print(F, "    <time>" & Format(dtUTC, "yyyy-MM-dd") & "T" & Format(dtUTC, "HH:mm:ss") & "Z</time>" & vbLf)
        ' Latitude bounds are padded to two integer digits and longitude bounds to three, so a
        ' MinLat of 7.5 prints 07.5000000 and a MaxLon of -5 prints -005.0000000.
        Print(F, "    <bounds maxlat=""" & Format(MaxLat, "00.0000000") & """")
        Print(F, " maxlon=""" & Format(MaxLon, "#000.0000000") & """")
        Print(F, " minlat= """ & Format(MinLat, "00.0000000") & """")
        Print(F, " minlon=""" & Format(MinLon, "#000.0000000") & """/>" & vbLf)
        Print(F, "  </metadata>" & vbLf)
        Print(F, vbLf)

    End Sub

    ''' <summary>
    ''' Checks that a GPX file has waypoint positions, a valid PID in some &lt;name&gt;, and at
    ''' least one &lt;cmt&gt; or &lt;desc&gt;; an empty ErrMsg on return means the file passed. The
    ''' flags accumulate across lines, so the three features may come from different waypoints.
    ''' </summary>
    Public Sub ChkGPXFile(ByRef strGPXFileName As String, ByRef ErrMsg As String)
        Dim strSym1 As String = ""
        Dim strPID As String = ""
        Dim i As Integer
        Dim arrLine() As String
        Dim blnHasWaypoints As Boolean, blnHasNamedWaypoints As Boolean, blnHasPIDInName As Boolean, blnHasComment As Boolean, blnHasDesc As Boolean

        ReDim arrLine(0)

        'Get all lines with attributes set
        Call FTA(strGPXFileName, arrLine, strSym1, ErrMsg)

        ' FTA's error text is passed straight back to the caller unchanged.
        If ErrMsg <> "" Then Exit Sub

        For i = LBound(arrLine) To UBound(arrLine)
            arrLine(i) = LCase(arrLine(i))
            If InStr(1, arrLine(i), "<wpt lat=") > 0 Then blnHasWaypoints = True

            If InStr(1, arrLine(i), "<name>") > 0 Then
                blnHasNamedWaypoints = True
                ' Only the six characters after <name> are tested; for example,
                ' "<name>ab1234</name>" gives AB1234, and a longer name passes if its first six
                ' characters satisfy isValidPID.
                strPID = UCase(Mid(arrLine(i), InStr(1, arrLine(i), "<name>") + 6, 6))
                If isValidPID(strPID) = True Then blnHasPIDInName = True
            End If

            If InStr(1, arrLine(i), "<cmt>") > 0 Then blnHasComment = True

            If InStr(1, arrLine(i), "<desc>") > 0 Then blnHasDesc = True

            ' Returns as soon as all three conditions have been seen, skipping the remaining
            ' lines.
            If blnHasWaypoints = True And blnHasPIDInName = True AndAlso (blnHasComment = True Or blnHasDesc = True) Then
                ErrMsg = ""
                Exit Sub
            End If
        Next

        'Keep appending error message info if there are more than one problem
        If blnHasWaypoints = False Then ErrMsg = "No way point positions were found in the file."
        If blnHasPIDInName = False Then ErrMsg = ErrMsg & vbCrLf & "No PIDs were found in file within <name></name>."
        If blnHasComment = False And blnHasDesc = False Then
            ErrMsg = ErrMsg & vbCrLf & "No designations were found in the file within <desc></desc> or <cmt></cmt>."
            Exit Sub
        End If

    End Sub

    Public Sub ParseGPX(ByRef strGPXFile As String, ByRef arrName() As String, ByRef arrLat() As Double, ByRef arrLon() As Double, ByRef arrComment() As String)
        Dim arrWpt() As String
        Dim i As Integer
        Dim LatStart As Short, LatChars As Short, LonStart As Short, LonChars As Short, NameStart As Short, NameChars As Short, CommentStart As Short, CommentChars As Short
        Dim UB As Integer

        ' Chunk 0 is everything before the first waypoint and chunk i holds waypoint i; the four
        ' output arrays are resized to match, and index 0 is never filled by the loop.
        arrWpt = Split(strGPXFile, "<wpt ")
        UB = UBound(arrWpt)
        ReDim Preserve arrLat(UB)
        ReDim Preserve arrLon(UB)
        ReDim Preserve arrName(UB)
        ReDim Preserve arrComment(UB)

        ' Two attribute forms are handled. With lat="..." the value starts 5 past the match and
        ' ends at the next quote; with "lat =" it starts 6 past and ends at the next "<", relying
        ' on Val to ignore anything after the number. For lat="38.5" lon="-122.25">, LatStart is 6
        ' and LatChars 4, giving 38.5; LonStart is 17 and LonChars 7, giving -122.25.
        For i = 1 To UBound(arrWpt)
            'Find starting points of lat etc.
            If InStr(1, arrWpt(i), "lat =") > 0 Then
                LatStart = InStr(1, arrWpt(i), "lat =") + 6
                LatChars = InStr(LatStart, arrWpt(i), "<") - LatStart
            ElseIf InStr(1, arrWpt(i), "lat=") > 0 Then
                LatStart = InStr(1, arrWpt(i), "lat=") + 5
                LatChars = InStr(LatStart, arrWpt(i), """") - LatStart
            End If

            If InStr(1, arrWpt(i), "lon =") > 0 Then
                LonStart = InStr(1, arrWpt(i), "lon =") + 6
                LonChars = InStr(LonStart, arrWpt(i), "<") - LonStart
            ElseIf InStr(1, arrWpt(i), "lon=") > 0 Then
                LonStart = InStr(1, arrWpt(i), "lon=") + 5
                LonChars = InStr(LonStart, arrWpt(i), """") - LonStart
            End If

            'NameStart comes after name tag
            NameStart = InStr(1, arrWpt(i), "<name>") + 6
            NameChars = InStr(NameStart, arrWpt(i), "<") - NameStart

            'CommentStart comes after cmt tag
            CommentStart = InStr(1, arrWpt(i), "<cmt>") + 5
            CommentChars = InStr(CommentStart, arrWpt(i), "<") - CommentStart

            'Finally, get the substrings
            arrLat(i) = Val(Mid(arrWpt(i), LatStart, LatChars))
            arrLon(i) = Val(Mid(arrWpt(i), LonStart, LonChars))
            arrName(i) = Mid(arrWpt(i), NameStart, NameChars)
            ' A name or comment that fails isValidCharacter is emptied as a whole rather than
            ' trimmed.
            If isValidCharacter(arrName(i)) = False Then arrName(i) = ""
            arrComment(i) = Mid(arrWpt(i), CommentStart, CommentChars)
            If isValidCharacter(arrComment(i)) = False Then arrComment(i) = ""

        Next

    End Sub

End Module
