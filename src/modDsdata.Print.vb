' Rewrites a data file without its blank lines, looks up horizontal and vertical order codes for a
' point ID, prints formatted coordinate, combined-factor and grid-azimuth lines, and writes UTM
' listings for control points and nearby towns. The print helpers take an already open file number
' and read the shared Desc record, which the caller must fill first. SPC and azimuth printing both
' read zone parameters through GetZonePar and choose a projection routine from the two-character
' code at position 225 of ZoneProj. CreateUTMFile reuses Desc as its record buffer while scanning
' DesFile, so Desc holds the last record read when it returns.
Option Strict Off
Option Explicit On
Partial Module modDsdata

    ''' <summary>
    ''' Copies DatFile line by line to Temp.dat in the app data folder, keeping only lines that are
    ''' not blank, then deletes DatFile and renames the temp file to its name. ErrMsg is set before
    ''' each risky step, so the error handler reports the stage that failed; on success it is left
    ''' empty.
    ''' </summary>
    Public Sub CompressDsdataFile(ByRef DatFile As String, ByRef ErrMsg As String)

        'Purpose:   Remove blank lines from the <working directory>Dsfile.txt before
        '           Final.txt is created. This is done because multiple appends
        '           in WriteDescV3 that have missing data result in multiple
        '           blank lines written to the file.

        Dim TempFilePath As String
        Dim InFil As Short
        Dim IpLineCount As Integer
        Dim OtFil As Short
        Dim IpLine As String

        IpLine = ""                          'No type checking.

        On Error GoTo L0

        ErrMsg = "Unable to open .dat file for reading."
        InFil = FreeFile()
        FileOpen(InFil, DatFile, OpenMode.Input)
        OtFil = FreeFile()
        ErrMsg = "Unable to open a file in the product directory for writing."
        TempFilePath = gblAppDataFolder & "Temp.dat"
        FileOpen(OtFil, TempFilePath, OpenMode.Output)

        ' The progress bar is shown only for files over 8000 bytes, with one step per 8000 bytes,
        ' e.g. a 40000-byte file gives Maximum 5; it advances once every 100 lines read.
        If LOF(InFil) > 8000 Then
            With frmMain
                .Pb.Maximum = LOF(InFil) \ 8000
                .Pb.Value = 0
                .Pb.Visible = True
            End With
        End If
        While EOF(InFil) = False

            IpLine = LineInput(InFil)
            IpLineCount = IpLineCount + 1
            If IpLineCount Mod 100 = 0 Then
                ' Setting a ProgressBar Value above Maximum throws, and lines per 8000 bytes vary,
                ' so the bar stops at its maximum instead.
                If frmMain.Pb.Value < frmMain.Pb.Maximum Then
                    frmMain.Pb.Value = frmMain.Pb.Value + 1
                End If
            End If
            IpLine = Replace(IpLine, vbCrLf, "")
            ' Whitespace-only lines are dropped; kept lines lose trailing spaces but keep leading
            ' ones, so column alignment is preserved.
            If Trim(IpLine) <> "" Then
                PrintLine(OtFil, RTrim(IpLine))
            End If
        End While

        ' Both files must be closed before the original can be deleted and the temp file renamed
        ' over it.
        FileClose(InFil, OtFil)             'Added 4/27/06.
        frmMain.Pb.Visible = False
        ErrMsg = "Unable to write to .dat file."
        Kill(DatFile)
        Rename(gblAppDataFolder & "temp.dat", DatFile)

        ErrMsg = ""
        Exit Sub

' FileClose with no arguments closes every file opened with FileOpen, not only the two opened
' here.
L0:     FileClose()
        frmMain.Pb.Visible = False
        frmMain.ToolStripStatusLabel1.Text = ""                '28Apr10
        MsgBox(ErrMsg & vbCrLf & Err.Description)
    End Sub



    ''' <summary>
    ''' Joins all arrDsDataIndex entries with spaces and takes the characters 7 and 9 positions
    ''' after the first match of strPID. For an entry laid out as "AB1234 A 1", HO becomes "A" and
    ''' Vo becomes "1". Both stay a single space when the ID is not found.
    ''' </summary>
    Public Sub GetHVOrder(ByRef strPID As String, ByRef HO As String, ByRef Vo As String, ByRef ErrMsg As String)

        Dim strSegment As String
        Dim ix As Integer

        strSegment = ""

        HO = " "
        Vo = " "

        On Error GoTo L0

        strSegment = Join(arrDsDataIndex, " ")

        ' InStr finds the first match anywhere in the joined text, so strPID can also match inside
        ' a longer entry.
        ix = InStr(1, strSegment, strPID)
        If ix > 0 Then
            HO = Mid(strSegment, ix + 7, 1)        'doesn't include space
            Vo = Mid(strSegment, ix + 9, 1)
            ErrMsg = ""
        Else
            ErrMsg = "Pid Not Found!"
        End If
        Exit Sub
L0:
        ErrMsg = Err.Description
    End Sub

    ''' <summary>
    ''' Prints nothing when the first projection output stays 0, e.g. when the zone code is not LC,
    ''' TM or OM, because no routine then runs and the local keeps its default of zero.
    ''' </summary>
    Private Sub PrintSPC(ByRef PointID As String, ByRef ZoneTx As String, ByRef PhiRad As Double, _
                         ByRef LamRad As Double, ByRef FileNum As Short, ByRef KSPC As Double)

        Dim iFT As Double
        Dim EHtTx As String
        Dim ScaleFactor As Double
        Dim y As Double
        Dim GConvergence As Double
        Dim DMSConv As String
        Dim ZoneProj As String
        Dim ZoneEll As String
        Dim CardiTy As String

        GConvergence = 0

        GetZonePar(ZoneTx, ZoneEll, ZoneProj)

        ' ZoneProj is a fixed-layout string: characters 225-226 give the projection type and
        ' 221-223 give the foot unit text used below.
        CardiTy = Mid(ZoneProj, 225, 2)
        If CardiTy = "LC" Then             'Lambert conformal.
            GPPCLC(ZoneProj, PhiRad, LamRad, ScaleFactor, y, GConvergence, KSPC)
        ElseIf CardiTy = "TM" Then         'Trans Merc.
            GPPCTM(ZoneProj, PhiRad, LamRad, ScaleFactor, y, GConvergence, KSPC)
        ElseIf CardiTy = "OM" Then
            GPPCOM(ZoneProj, PhiRad, LamRad, ScaleFactor, y, GConvergence, KSPC)            'oblique Mercator ADD 5Oct2010
        End If

        EHtTx = Mid(ZoneProj, 221, 3)

        ' "iFT" selects the international foot (1/0.3048 m); any other text uses the US survey
        ' foot factor 3937/1200.
        If EHtTx = "iFT" Then
            iFT = 3.280839895013124
        Else
            iFT = 3.2808333333333333
        End If

        RadToDMS(GConvergence, DMSConv, 2, 1, False, False)

        If ScaleFactor <> 0.0# Then
            ' Source "A" prints metres to three decimals, the 8-decimal value and a signed
            ' convergence, then repeats the line in feet when the zone defines a foot unit. Any
            ' other source prints whole metres with an accuracy note chosen by Desc.HTech.
            Select Case Desc.HSource
                Case "A"
                    Print(FileNum, " " & PointID & ";SPC " & ZoneTx, TAB(22), "-")
                    Print(FileNum, TAB(24), Fmt(ScaleFactor, "#,###,##0.000"))
                    Print(FileNum, TAB(38), Fmt(y, "#,###,##0.000"))
                    Print(FileNum, TAB(53), " MT")
                    Print(FileNum, TAB(58), Fmt(KSPC, "0.00000000"))        'Changed from a single decimal to 8 decimals.
                    ' Forces an explicit sign so the convergence column always starts with + or -.
                    If Left(DMSConv, 1) <> "-" And Left(DMSConv, 1) <> "+" Then
                        DMSConv = "+" & DMSConv
                    End If
                    PrintLine(FileNum, TAB(71), DMSConv)            'May 2006, print grid convergence.

                    If EHtTx <> "   " Then
                        Print(FileNum, " " & PointID & ";SPC " & ZoneTx, TAB(22), "-")
                        Print(FileNum, TAB(24), Fmt(ScaleFactor * iFT, "#,###,##0.000"))
                        Print(FileNum, TAB(38), Fmt(y * iFT, "#,###,##0.000"))
                        Print(FileNum, TAB(53), EHtTx)
                        Print(FileNum, TAB(58), Fmt(KSPC, "0.00000000"))
                        If Left(DMSConv, 1) <> "-" And Left(DMSConv, 1) <> "+" Then
                            DMSConv = "+" & DMSConv
                        End If
                        PrintLine(FileNum, TAB(71), DMSConv)            'May 2006, print grid convergence.
                    End If

                Case Else
                    Print(FileNum, " " & PointID & ";SPC " & ZoneTx, TAB(22), "-")
                    Print(FileNum, TAB(24), Fmt(ScaleFactor, "#,###,##0."))
                    Print(FileNum, TAB(38), Fmt(y, "#,###,##0."))
                    Print(FileNum, TAB(54), "MT", TAB(58))
                    If Desc.HTech = "X" Then
                        PrintLine(FileNum, "(+/- 3 meters HH1 GPS)")
                    ElseIf Desc.HTech = "W" Then
                        PrintLine(FileNum, "(+/- 10 meters HH2 GPS)")
                    Else
                        PrintLine(FileNum, "(+/- 180 meters Scaled)")
                    End If

            End Select

        End If

    End Sub
    ''' <summary>
    ''' Prints a line of the form "A x B = A*B" to 8 decimals, using the two values returned by
    ''' x_combined_factor for the given latitude and an ellipsoid height in metres.
    ''' </summary>
    Private Sub PrintComGriFac(ByRef PointID As String, ByRef ZoneTx As String, ByRef PhiRad As Double, _
                               ByRef FileNum As Short, ByRef KSPC As Double)

        Dim GroundDist As Double
        Dim x As Double
        Dim OHt As Single
        Dim EHtMt As Double
        Dim GHt As Single

        Const ff As Double = 3.28083333333333

        ' Val returns 0 for blank or non-numeric fields, so a missing height reads as zero below.
        OHt = Val(Desc.OHt)

        EHtMt = Val(Desc.EHt)

        'Ellipsoid ht is required for the combined factor calculation.
        If Desc.EhtUnit = "FT" Then
            EHtMt = EHtMt / ff
        End If

        GHt = Val(Desc.GHt)
        ' A geoid height of exactly 0 is treated as missing and replaced by -33.34.
        If GHt = 0 Then
            GHt = -33.34            'Geoid ht is required for the combined factor calculation.
        End If

        ' An ellipsoid height of exactly 0 is treated as missing and rebuilt from the orthometric
        ' and geoid heights, e.g. OHt 100 with no geoid gives 100 + (-33.34) = 66.66 m.
        If EHtMt = 0 Then                        'In the case there is only an ortho ht and no geoid entered. Default geoid = -33.34
            EHtMt = OHt + GHt
        End If

        'Uses EHt to compute combined factor and ground scale distance.
        x_combined_factor(PhiRad, EHtMt, GroundDist, KSPC, x)            'Fixed 11Nov08 KSPC, y variables were switched.

        'Compute and present the Combined Grid Factor ~ 9 JULY 2001

        If Len(ZoneTx) <> 2 Then
            ' Zone text of any length other than two is labelled SPC; two-character zone text is
            ' labelled UTM instead.
            Print(FileNum, " " & PointID & "!SPC " & ZoneTx, TAB(22), "-")
        Else
            Print(FileNum, " " & PointID & "!UTM  " & ZoneTx, TAB(22), "-")
        End If
        Print(FileNum, TAB(26), GroundDist.ToString("0.00000000"))
        Print(FileNum, TAB(38), "x", TAB(42), KSPC.ToString("0.00000000"))
        PrintLine(FileNum, TAB(54), "=", TAB(58), (GroundDist * KSPC).ToString("0.00000000"))
    End Sub
    ''' <summary>
    ''' Derives the grid azimuth by subtracting the grid convergence from the geodetic azimuth, then
    ''' prints the first 40 characters of the mark text and the azimuth in DMS.
    ''' </summary>
    Private Sub PrintAzimuths(ByRef PointID As String, ByRef ZoneTx As String, ByRef PhiRad As Double, _
                              ByRef LamRad As Double, ByRef GeoAzRad As Double, ByRef AzMk As String, _
                              ByRef FileNum As Short)

        Dim ddd_ddmmss As String
        Dim y As Double
        Dim x As Double
        Dim por As Double
        Dim GridAzRad As Double
        Dim GConRad As Double
        Dim ZoneProj As String
        Dim ZoneEll As String
        Dim CardiTy As String

        ddd_ddmmss = ""

        GetZonePar(ZoneTx, ZoneEll, ZoneProj)

        CardiTy = Mid(ZoneProj, 225, 2)
        If CardiTy = "LC" Then             'Lambert conformal.
            GPPCLC(ZoneProj, PhiRad, LamRad, por, x, GConRad, y)
        ElseIf CardiTy = "TM" Then         'Trans Merc.
            GPPCTM(ZoneProj, PhiRad, LamRad, por, x, GConRad, y)
        ElseIf CardiTy = "OM" Then
            GPPCOM(ZoneProj, PhiRad, LamRad, por, x, GConRad, y)            'oblique Mercator ADD 5Oct2010
        End If

        ' If no projection routine matched, GConRad stays 0 and the grid azimuth equals the
        ' geodetic one.
        GridAzRad = GeoAzRad - GConRad

        ' A single wrap brings results back into 0 to 2π only when they are within one turn of
        ' that range, e.g. 0.01 - 0.02 = -0.01 becomes about 6.2732.
        If GridAzRad < 0.0# Then GridAzRad = GridAzRad + 6.283185307179586
        If GridAzRad >= 6.283185307179586 Then GridAzRad = GridAzRad - 6.283185307179586

        RadToDMS(GridAzRad, ddd_ddmmss, 2, 1, True, False)

        Print(FileNum, " " & PointID & ":" & "SPC " & ZoneTx, TAB(22), "-")
        Print(FileNum, TAB(25), Left(AzMk, 40))
        PrintLine(FileNum, TAB(66), ddd_ddmmss)
    End Sub
    ''' <summary>
    ''' Gets latitude and longitude limits from DesFile, fixes one UTM zone from their midpoint and
    ''' converts every qualifying control point to UTMCoords.dat. It then converts towns from
    ''' Towns.txt that fall inside the limits, plus a margin, to UTMCities.dat. Both output files
    ''' are overwritten.
    ''' </summary>
    Public Sub CreateUTMFile(ByRef ErrMsg As String)

        Dim NthElts(9999) As Double
        Dim EstElts(9999) As Double
        Dim ivar As Double

        Dim Latitude As Double
        Dim Longitude As Double
        Dim maxLon As Double
        Dim minLon As Double
        Dim maxLat As Double
        Dim minLat As Double
        Dim Easting As Double
        Dim Northing As Double
        Dim ScaleFac As Double
        Dim RowCount As Integer
        Dim irec As Integer
        Dim LineTx As String
        Dim RecLen As Integer
        Dim FnumIp As Short
        Dim FnumOt As Short
        Dim PrdFi As String
        Dim LimitPid As String
        Dim PIDTx As String
        Dim LamRad As Double
        Dim PhiRad As Double
        Dim kSPC As Double
        Dim ZoneProj As String

        GetLatLonLimits(DesFile, minLat, minLon, maxLat, maxLon, ScaleFac, PrdFi, LimitPid, NthElts, EstElts)

        ' A zero maximum latitude or longitude is taken to mean no positions were found, and
        ' nothing is written.
        If maxLat = 0.0# Or maxLon = 0.0# Then
            ErrMsg = "No geographic positions found!"
            Exit Sub
        End If

        Dim CentralLong As Double
        Dim Zone As Short                       'Mgr Forced


        ' The midpoint decides the single zone used for every point, e.g. limits 100 and 104 give
        ' 102.
        CentralLong = (minLon + maxLon) / 2

        Zone = 0
        ' UTMConst receives the midpoint in radians and fills ZoneProj, which every GPPCTM call
        ' below relies on.
        UTMConst(ZoneProj, DegToRad(CentralLong), Zone) 'Finds Zone and sets ZoneProj variable.

        FnumIp = FreeFile()
        RecLen = Len(Desc)

        FileOpen(FnumIp, DesFile, OpenMode.Random, , , RecLen)

        FnumOt = FreeFile()

        If LOF(FnumIp) >= RecLen Then
            ' Assigning the division to an Integer rounds it. A file shorter than one record
            ' leaves RowCount at 0, so no records are read, and the loop starts at 2, so record 1
            ' is never converted.
            RowCount = LOF(FnumIp) / RecLen          'LOF(FnumIp)/RecordLength

        End If
        FileOpen(FnumOt, gblAppDataFolder & "UTMCoords.dat", OpenMode.Output)

        ' for all records in the supportcontrolpoints file that are geocoordinates

        For irec = 2 To RowCount
            FileGet(FnumIp, Desc, irec)
            ' Only records with an SSNum that are not marked with condition "N" are written.
            If (Desc.SSNum <> "") And (Desc.Condition <> "N") Then
                PIDTx = Desc.Pid
                'get the LatLon of one record.  Note these are not radian positions but rather DDDMMSS.SSSSS numbers
                Latitude = (Val(Left(Desc.Latitude, 2)) + Val(Mid(Desc.Latitude, 3, 2)) / 60 + Val(Mid(Desc.Latitude, 5, 5)) / 3600)
                ' Latitude text is read as DDMM followed by five characters of seconds, e.g.
                ' "384530.12" gives 38 + 45/60 + 30.12/3600 ≈ 38.7584; longitude is read the same
                ' way with three degree digits. No sign is parsed.
                LamRad = DegToRad(Latitude)        'Radians
                Longitude = (Val(Left(Desc.Longitude, 3)) + Val(Mid(Desc.Longitude, 4, 2)) / 60 + Val(Mid(Desc.Longitude, 6, 5)) / 3600)
                PhiRad = DegToRad(Longitude)    'Radians


                '   convert geo to utm
                GPPCTM(ZoneProj, LamRad, PhiRad, Northing, Easting, kSPC, ivar)

                '   if record is in the south then correct the Northing.
                If Desc.Hemi1 = "S" Then
                    ' Southern points have their northing subtracted from 10,000,000, e.g.
                    ' 1,200,000 becomes 8,800,000.
                    Northing = 10000000 - Northing
                End If

                '   Write the positions in the UTMCoords file
                Print(FnumOt, Desc.SSNum & " " & Northing.ToString("00000000") & " ")
                ' Northing and easting are written as whole, zero-padded eight-digit numbers
                ' because the "00000000" format rounds away fractions.
                Print(FnumOt, Easting.ToString("00000000") & " " & Left(Desc.Designation, 30) & " ")
                Print(FnumOt, Desc.HOrder & " " & Desc.VOrder & " ")
                PrintLine(FnumOt, Desc.SurfCat & " " & PIDTx)

            End If
            'end for all records in the supportcontrolpoints file that are geocoordinates      28Nov06
        Next irec

        ' Both file numbers are released here and reused for the towns pass.
        FileClose(FnumIp, FnumOt)

        'for all records in the place file(towns)

        FileOpen(FnumIp, SupportFilePath & "\Towns.txt", OpenMode.Input)
        FileOpen(FnumOt, gblAppDataFolder & "UTMCities.dat", OpenMode.Output)


        While Not EOF(FnumIp)                           'Reads all records in place names within ~ 1 deg of geocoord limits.

            LineTx = LineInput(FnumIp)                       'Read a record from the place names file.

            ' Towns.txt lines are fixed-width: the name is in the first 28 characters, latitude
            ' DDMMSS is at column 30 and longitude DDDMMSS is at column 36, with whole seconds
            ' only.
            Latitude = (Val(Mid(LineTx, 30, 2)) + Val(Mid(LineTx, 32, 2)) / 60 + Val(Mid(LineTx, 34, 2)) / 3600)
            LamRad = DegToRad(Latitude)        'Radians
            Longitude = (Val(Mid(LineTx, 36, 3)) + Val(Mid(LineTx, 39, 2)) / 60 + Val(Mid(LineTx, 41, 2)) / 3600)
            PhiRad = DegToRad(Longitude)    'Radians

            ' Towns are kept within 0.2 degrees of the control-point limits, e.g. a minimum
            ' latitude of 38.0 accepts towns above 37.8.
            If Latitude > (minLat - 0.2) And Latitude < (maxLat + 0.2) And Longitude > (minLon - 0.2) And Longitude < (maxLon + 0.2) Then

                GPPCTM(ZoneProj, LamRad, PhiRad, Northing, Easting, kSPC, ivar)            'Lon and Lat are reversed

                Print(FnumOt, TAB(6), Northing.ToString("00000000") & " ")

                PrintLine(FnumOt, Easting.ToString("00000000") & " " & Trim(Left(LineTx, 28)))            'Need the first 28 char to make compatible with datsup ff.
            End If

        End While
        ' Closes the towns input and UTMCities.dat so the output file is complete when the sub
        ' returns.
        FileClose(FnumIp, FnumOt)

    End Sub

End Module
