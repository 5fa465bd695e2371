' Writes an XHTML document prologue to an open file, and builds UTM coordinate files for survey
' marks and for the towns around them. GetLatLonLimits2 scans the fixed-column index file named by
' NdxFile for a latitude/longitude box. CreateUTMFile2 uses that box to set up the projection with
' UTMConst, then projects each mark with GPPCTM into UTMCoords.dat and each town from Towns.txt
' inside the box into UTMCities.dat. CreateUTMFileFromPidList does the same work from an in-memory
' array of records that use a different column layout.
Imports System.Math
Imports System.IO

Partial Module modDsdata
    Public arrDsDataIndex() As String
    ''' <summary>
    ''' Path of the index file read by GetLatLonLimits2 and CreateUTMFile2; it must be set before
    ''' either is called.
    ''' </summary>
    Public NdxFile As String = ""

    ''' <summary>
    ''' F must already be an open output file number. The routine writes the doctype, an en-US html
    ''' tag and a head holding only an ISO-8859-1 content-type meta, and leaves the body to the
    ''' caller. Errors are returned in ErrMsg rather than raised, so a failure can leave a partial
    ''' header in the file.
    ''' </summary>
    Public Sub DataSheetHdr(ByRef F As Short, ByRef ErrMsg As String)
        On Error GoTo DsHdrError

        PrintLine(F, "<!DOCTYPE html")
        PrintLine(F, "  PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN""")
        PrintLine(F, "   ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">")
        ' Print ends no line, so this and the next call form a single html tag line.
        Print(F, "<html xmlns=""http://www.w3.org/1999/xhtml"" lang=""en-US")
        PrintLine(F, """ xml:lang=""en-US"">")

        PrintLine(F, "<head>")
        Print(F, "<meta http-equiv=""Content-Type"" content=""")
        PrintLine(F, "text/html; charset=iso-8859-1"" />")

        PrintLine(F, "</head>")
        Exit Sub
DsHdrError:
        ErrMsg = Err.Description
    End Sub

    ''' <summary>
    ''' Latitude is read from columns 12-13 (degrees), 15-16 (minutes) and 18-25 (seconds), and
    ''' longitude from 27-29, 31-32 and 34-41; for example "40 30 00.0" gives 40 + 30/60 = 40.5. No
    ''' sign is read, so values are magnitudes.
    ''' </summary>
    Public Sub GetLatLonLimits2(ByRef MinLat As Double, ByRef MinLon As Double, ByRef MaxLat As Double, ByRef MaxLon As Double)

        Dim F As Short
        Dim Obuffer As String = ""
        Dim fLat As Double
        Dim fLon As Double

        ' Minimums start high and maximums at zero, so the first nonzero value replaces both; if
        ' no line has one, the bounds stay at 90/0/360/0.
        MinLat = 90
        MaxLat = 0
        MinLon = 360
        MaxLon = 0

        F = FreeFile()
        FileOpen(F, NdxFile, OpenMode.Input)

        Do While Not EOF(F)
            Obuffer = LineInput(F)
            fLat = Val(Mid(Obuffer, 12, 2)) + Val(Mid(Obuffer, 15, 2)) / 60 +
             Val(Mid(Obuffer, 18, 8)) / 3600
            fLon = Val(Mid(Obuffer, 27, 3)) + Val(Mid(Obuffer, 31, 2)) / 60 +
             Val(Mid(Obuffer, 34, 8)) / 3600
            ' Latitude and longitude are filtered separately: a zero (blank) longitude does not
            ' stop that line's latitude from widening the box.
            If fLat <> 0 Then
                If fLat < MinLat Then MinLat = fLat
                If fLat > MaxLat Then MaxLat = fLat
            End If
            If fLon <> 0 Then
                If fLon < MinLon Then MinLon = fLon
                If fLon > MaxLon Then MaxLon = fLon
            End If
        Loop

        FileClose(F)

    End Sub

    ''' <summary>
    ''' Reads NdxFile twice, first through GetLatLonLimits2 for the box and then line by line for
    ''' projection, so the index must not change between the two passes.
    ''' </summary>
    Public Sub CreateUTMFile2(ByRef ErrMsg As String)

        Dim Desc As String = ""
        Dim Easting, LonDeg, LatDeg, LatRad, LonRad, Est, NL, Nt As Double
        Dim F1, F2 As Short
        Dim StateOrProv As String
        Dim datFile As String = ""

        Dim MinLat, MaxLat, MinLon, MaxLon As Double
        Dim latZone As Double
        Dim Zone As Short
        Dim Stat As String
        Dim str As String
        Dim Cnt As Integer
        Dim NdxBuffer As String = ""
        Dim StateCode As String = ""

        StateOrProv = ""
        Stat = ""
        str = ""

        'These will define the rectangle containing the PIDs
        GetLatLonLimits2(MinLat, MinLon, MaxLat, MaxLon)
        'Get the latitude of the "center" of the rectangle and 
        '   the UTM projection constant
        latZone = (MinLon + MaxLon) / 2
        Zone = 0 'Let this function determine the zone
        ' The midpoint of the longitude range is passed in radians; for example MinLon 80 and
        ' MaxLon 84 give 82 degrees. Every later GPPCTM call passes the same datFile, so this call
        ' must come first.
        UTMConst(datFile, DegToRad(latZone), Zone)

        str = " "

        ' Open the index file, this will tell us the locations of the PIDs
        F1 = FreeFile()
        FileOpen(F1, NdxFile, OpenMode.Input)
        F2 = FreeFile()
        ' OpenMode.Output truncates, so each run replaces any earlier UTMCoords.dat.
        FileOpen(F2, gblAppDataFolder & "UTMCoords.dat", OpenMode.Output)

        Do While Not EOF(F1)

            NdxBuffer = LineInput(F1)
            If Trim(NdxBuffer) <> "" Then
                ' Index layout: code in columns 1-6, Stat in 8, state/province flag in 10, and a
                ' 30-character description from column 43.
                StateCode = Left(NdxBuffer, 6)
                Stat = Mid(NdxBuffer, 8, 1)
                StateOrProv = Mid(NdxBuffer, 10, 1)
                LatDeg = Val(Mid(NdxBuffer, 12, 2)) + Val(Mid(NdxBuffer, 15, 2)) / 60 +
                    Val(Mid(NdxBuffer, 18, 8)) / 3600
                LonDeg = Val(Mid(NdxBuffer, 27, 3)) + Val(Mid(NdxBuffer, 31, 2)) / 60 +
                      Val(Mid(NdxBuffer, 34, 8)) / 3600
                Desc = Mid(NdxBuffer, 43, 30)

                'Don't process unless we have a valid LatDeg/LonDeg
                If LatDeg <> 0 And LonDeg <> 0 Then
                    LatRad = DegToRad(LatDeg)
                    LonRad = DegToRad(LonDeg)
                    ' Cnt counts only projected marks, so the numbers in the file have no gaps
                    ' even when lines are skipped.
                    Cnt = Cnt + 1
                    GPPCTM(datFile, LatRad, LonRad, Nt, Easting, Est, NL)
                    ' ToString("00000000") rounds to a whole metre and zero-pads; for example
                    ' 4485123.6 becomes "04485124". A value with more digits widens the field and
                    ' shifts the later columns.
                    Print(F2, Cnt.ToString("0000") & " " & Nt.ToString("00000000") & " ")
                    Print(F2, Easting.ToString("00000000") & " " & Desc & " " & Stat & " " & StateOrProv & " ")
                    PrintLine(F2, str & " " & StateCode)
                End If
            End If

        Loop
        ' Both files are closed here so their numbers can be reused for the town pass below.
        FileClose(F1, F2)

        'Now add in the city names 
        FileOpen(F1, modWriteDesc.SupportFilePath & "\Towns.txt", OpenMode.Input)
        ' Towns.txt holds the name in columns 1-28, latitude as DDMMSS from column 30 and
        ' longitude as DDDMMSS from column 36, in whole seconds.
        FileOpen(F2, gblAppDataFolder & "UTMCities.dat", OpenMode.Output)

        Do Until EOF(F1)
            NdxBuffer = LineInput(F1)
            LatDeg = Val(Mid(NdxBuffer, 30, 2)) + Val(Mid(NdxBuffer, 32, 2)) / 60 + Val(Mid(NdxBuffer, 34, 2)) / 3600
            LatRad = DegToRad(LatDeg)
            LonDeg = Val(Mid(NdxBuffer, 36, 3)) + Val(Mid(NdxBuffer, 39, 2)) / 60 + Val(Mid(NdxBuffer, 41, 2)) / 3600
            LonRad = DegToRad(LonDeg)

            'Don't process unless we are inside the bounds of the PIDs
            If LatDeg > MinLat And LatDeg < MaxLat And LonDeg > MinLon And LonDeg < MaxLon Then
                ' The comparisons are strict, so a town lying exactly on the box edge is left out.
                GPPCTM(datFile, LatRad, LonRad, Nt, Easting, Est, NL)
                ' TAB(6) leaves the count columns blank so that northing and easting line up with
                ' UTMCoords.dat.
                Print(F2, TAB(6), Nt.ToString("00000000") & " ")
                PrintLine(F2, Easting.ToString("00000000") & " " & Trim(Left(NdxBuffer, 28)))
            End If
        Loop
        FileClose(F1, F2)

    End Sub

    ''' <summary>
    ''' Each array element is a fixed-column record. The box uses a &gt; 0 test while projection
    ''' uses &lt;&gt; 0, so a negative coordinate is projected but never widens the box.
    ''' </summary>
    Public Sub CreateUTMFileFromPidList(ByRef arrPidList() As String, ByRef ErrMsg As String)

        Dim Stat As String = ""
        Dim Desc As String = ""
        Dim Easting As Double
        Dim F1, F2 As Short
        Dim LatFt As String
        Dim LonDeg, LatDeg, LatRad, LonRad, Est, NL, Nt As Double
        Dim MinLat, MaxLat, MinLon, MaxLon As Double
        Dim latZone As Double
        Dim Cnt As Long
        Dim Obuffer As String = ""
        Dim StateCode As String = ""
        Dim str As String
        Dim Zone As Short
        Dim LonFt As String
        Dim datFile As String = ""

        'These will define the rectangle containing the PIDs
        MinLat = 90
        MaxLat = 0
        MinLon = 360
        MaxLon = 0
        For i As Short = LBound(arrPidList) To UBound(arrPidList)
            ' In these records the lat/lon fields are packed without separators: latitude is at
            ' 43-44, 45-46 and 47-54, and longitude at 57-59, 60-61 and 62-69.
            LatDeg = Val(Mid(arrPidList(i), 43, 2)) + Val(Mid(arrPidList(i), 45, 2)) / 60 +
             Val(Mid(arrPidList(i), 47, 8)) / 3600
            LonDeg = Val(Mid(arrPidList(i), 57, 3)) + Val(Mid(arrPidList(i), 60, 2)) / 60 +
             Val(Mid(arrPidList(i), 62, 8)) / 3600
            'Check for zero values
            If LatDeg > 0 And LonDeg > 0 Then
                'Get the min-max limits for LatDeg-LonDeg
                If MinLat > LatDeg Then MinLat = LatDeg
                If MaxLat < LatDeg Then MaxLat = LatDeg
                If MinLon > LonDeg Then MinLon = LonDeg
                If MaxLon < LonDeg Then MaxLon = LonDeg
            End If
        Next

        'Get the latitude of the "center" of the rectangle and 
        '   the UTM projection constant
        latZone = (MinLon + MaxLon) / 2
        Zone = 0 'Let this function determine the zone
        UTMConst(datFile, DegToRad(latZone), Zone)

        str = " "

        ' Open the index file, this will tell us the locations of the PIDs
        F2 = FreeFile()
        FileOpen(F2, gblAppDataFolder & "UTMCoords.dat", OpenMode.Output)

        For i As Short = LBound(arrPidList) To UBound(arrPidList)
            ' The code is in columns 7-12, single flag characters are in 26 and 28 (a "." becomes
            ' a blank), and Stat is in 76.
            StateCode = Mid(arrPidList(i), 7, 6)
            LatFt = Mid(arrPidList(i), 26, 1)
            If LatFt = "." Then LatFt = " "
            LonFt = Mid(arrPidList(i), 28, 1)
            If LonFt = "." Then LonFt = " "
            Stat = Mid(arrPidList(i), 76, 1)
            LatDeg = Val(Mid(arrPidList(i), 43, 2)) + Val(Mid(arrPidList(i), 45, 2)) / 60 +
                    Val(Mid(arrPidList(i), 47, 8)) / 3600
            LonDeg = Val(Mid(arrPidList(i), 57, 3)) + Val(Mid(arrPidList(i), 60, 2)) / 60 +
                  Val(Mid(arrPidList(i), 62, 8)) / 3600
            ' The description is taken from columns 78-107 and passed through Fmt3 with a width of
            ' 30.
            Desc = Fmt3(Mid(arrPidList(i), 78, 30), 30)

            'Don't process unless we have a valid LatDeg/LonDeg
            If LatDeg <> 0 And LonDeg <> 0 Then
                LatRad = DegToRad(LatDeg)
                LonRad = DegToRad(LonDeg)
                Cnt = Cnt + 1
                GPPCTM(datFile, LatRad, LonRad, Nt, Easting, Est, NL)
                ' Unlike CreateUTMFile2, this writes the two flag characters after the description
                ' and puts the code and Stat at the end.
                Print(F2, Fmt(Cnt, "0000") & " " & Fmt(Nt, "00000000") & " ")
                Print(F2, Fmt(Easting, "00000000") & " " & Desc & " ")
                Print(F2, LatFt & " " & LonFt & " ")
                PrintLine(F2, "  " & StateCode & " " & Stat)
            End If
        Next
        FileClose(F2)

        'Now add in the city names 
        F1 = FreeFile()
        FileOpen(F1, modWriteDesc.SupportFilePath & "\Towns.txt", OpenMode.Input)

        ' F2 is requested only after F1 is open, so the two file numbers differ.
        F2 = FreeFile()
        FileOpen(F2, gblAppDataFolder & "UTMCities.dat", OpenMode.Output)

        Do Until EOF(F1)
            Obuffer = LineInput(F1)
            ' The town filter and output format match CreateUTMFile2, but the box here comes from
            ' the array rather than from the index file.
            LatDeg = Val(Mid(Obuffer, 30, 2)) + Val(Mid(Obuffer, 32, 2)) / 60 + Val(Mid(Obuffer, 34, 2)) / 3600
            LatRad = DegToRad(LatDeg)
            LonDeg = Val(Mid(Obuffer, 36, 3)) + Val(Mid(Obuffer, 39, 2)) / 60 + Val(Mid(Obuffer, 41, 2)) / 3600
            LonRad = DegToRad(LonDeg)

            'Don't process unless we are inside the bounds of the PIDs
            If LatDeg > MinLat And LatDeg < MaxLat And LonDeg > MinLon And LonDeg < MaxLon Then
                GPPCTM(datFile, LatRad, LonRad, Nt, Easting, Est, NL)
                Print(F2, TAB(6), Fmt(Nt, "00000000") & " ")
                PrintLine(F2, Fmt(Easting, "00000000") & " " & Trim(Left(Obuffer, 28)))  'City name
            End If
        Loop
        FileClose(F1, F2)

    End Sub

End Module
