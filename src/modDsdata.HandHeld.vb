Option Strict Off
Option Explicit On


Partial Module modDsdata

    Public Sub FindAzMk(ByRef PointID As String, ByRef UTMZone As String, ByRef UTMThetaRad As Double, ByRef PFileNum As Short)

        Dim Designation As String = ""
        Dim X As Double, Y As Double
        Dim NoAz As Boolean, Dist As Double
        Dim telAzDeg As String = ""
        Dim telAzDescr As String = ""
        Dim NewFile As Short, DScNum As Short
        Dim NumRecords As Short, Record As Short, NewPID As Short
        Dim NewLon As Double, Lon As Double
        Dim NewLatVal As String = ""
        Dim NewLonVal As String = ""
        Dim PIDFile As Short, LatRad As Double, NewLat As Double
        Dim RowLen As Integer, Mk1 As String = ""

        NoAz = True
        ' Desc must already hold the station's record on entry. Its SSNum gives the station's
        ' record number.
        PIDFile = CShort(Val(Desc.SSNum))
        RowLen = Len(Desc)
        NumRecords = CShort(FileLen(DesFile) / RowLen)
        ' Record 1 is not scanned, so at least three records are needed for a mark besides the
        ' station.
        If NumRecords > 2 Then ' There must be an Azimuth Mark
            NewFile = FreeFile()
            FileOpen(NewFile, DesFile, OpenMode.Random, , OpenShare.Shared, RowLen)
            ' The station's position is read first because the loop overwrites Desc.
            FileGet(NewFile, Desc, RecordNumber(PIDFile))
            NewLatVal = Trim(Desc.Latitude)
            NewLat = DMSToRad(NewLatVal)
            NewLonVal = Trim(Desc.Longitude)
            NewLon = DMSToRad(NewLonVal)
            For Record = 2 To NumRecords
                FileGet(NewFile, Desc, Record)
                DScNum = CShort(Val(Desc.SSNum))
                ' Skips the station itself and any record whose HSource is not "A".
                If DScNum <> PIDFile And Desc.HSource = "A" Then
                    Designation = Trim(RemNull(Desc.Designation))
                    NewLatVal = Trim(Desc.Latitude)
                    LatRad = DMSToRad(NewLatVal)
                    NewLonVal = Trim(Desc.Longitude)
                    Lon = DMSToRad(NewLonVal)
                    ' Records not marked "E" have both longitudes negated before the inverse.
                    If Desc.Hemi2 = "E" Then
                        GeoInv2(NewLat, NewLon, LatRad, Lon, X, Y, Dist, telAzDescr)
                    Else
                        GeoInv2(NewLat, -NewLon, LatRad, -Lon, X, Y, Dist, telAzDescr)
                    End If
                    ' Limit to a max dist of 1000 but greater than 100 meters.
                    If Dist > 100 And Dist < 1000 Then
                        ' The header is printed once, before the first mark in range. Stations
                        ' with no mark in range print nothing.
                        If NoAz Then
                            PrintLine(PFileNum, " " + PointID)
                            Print(PFileNum, " " + PointID + ":", TAB(33), "Azimuth Mark(s)")
                            PrintLine(PFileNum, TAB(66), "Grid Az")
                            NoAz = False
                        End If
                        ' Desc now holds a mark, so the station record is read back to get its
                        ' SPCS zones. Designation was saved at 46 because this read overwrites it.
                        ' The next pass reads its own record again at 43.
                        FileGet(NewFile, Desc, RecordNumber(PIDFile))
                        ' The following does not allow us to print the Old
                        ' SPCS and UTM Az from History records.
                        If Trim(RemNull(Desc.SPCSZone1)) <> "" Then
                            PrintAzimuths(PointID, Desc.SPCSZone1, NewLat, NewLon, X, Designation, PFileNum)
                        End If
                        If Trim(RemNull(Desc.SPCSZone2)) <> "" Then
                            PrintAzimuths(PointID, Desc.SPCSZone2, NewLat, NewLon, X, Designation, PFileNum)
                        End If
                        If Trim(RemNull(Desc.SPCSZone3)) <> "" Then
                            PrintAzimuths(PointID, Desc.SPCSZone3, NewLat, NewLon, X, Designation, PFileNum)
                        End If
                        If Trim(RemNull(Desc.SPCSZone4)) <> "" Then
                            PrintAzimuths(PointID, Desc.SPCSZone4, NewLat, NewLon, X, Designation, PFileNum)
                        End If
                        If Trim(RemNull(Desc.SPCSZone5)) <> "" Then
                            PrintAzimuths(PointID, Desc.SPCSZone5, NewLat, NewLon, X, Designation, PFileNum)
                        End If
                        PrintUTMAz(PointID, UTMZone, UTMThetaRad, X, Designation, PFileNum)
                    End If 'Dist > 100 & Dist < 1000 
                End If 'DScNum <> PIDFile And Desc.HSource = "A" Then 
            Next Record
            FileClose(NewFile)
            ReadRecord(DesFile, NewPID, PIDFile)
        End If 'NumRecords > 2 Then 
    End Sub

    Public Sub HHFromBoxScoreAll(ByRef strHH As String, ByRef ErrMsg As String)

        Dim arrLines() As String
        Dim Bearing As Double, Accuracy As Double
        Dim Order As String, Distance As Double
        Dim HAM As String = "", DHz As String = ""
        Dim RecIndex As Short, Line As Short
        Dim Lon1 As Double, Lon2 As Double
        Dim LorT As String
        Dim Lat1 As Double, Lat2 As Double
        Dim LorC As String, strDesig As String, SpcsN As String, SpcsE As String
        Dim Destination As String = ""
        Dim SolRes As String
        Dim SolCentStr As String = ""

        SolRes = ""
        strDesig = ""
        SpcsN = ""
        SpcsE = ""
        LorT = ""
        Order = ""
        LorC = ""
        ' Maximum is the entry count because Value is set to RecIndex + 1.
        frmMain.Pb.Maximum = UBound(arrDsDataIndex) + 1
        frmMain.Pb.Visible = True
        For RecIndex = LBound(arrDsDataIndex) To UBound(arrDsDataIndex)
            frmMain.Pb.Value = RecIndex + 1
            ' Entries with a blank at column 8 are skipped. The first six characters are the PID.
            If Mid(arrDsDataIndex(RecIndex), 8, 1) <> " " Then
                Destination = Left(arrDsDataIndex(RecIndex), 6)
                GetDsData(frmMain.DatFile, Destination, strDesig, ErrMsg)
                If ErrMsg <> "" Then Exit Sub
                arrLines = Split(strDesig, vbCrLf)
                For Line = LBound(arrLines) To UBound(arrLines)
                    ' Box-score rows use the last POSITION line read as their origin. If a sheet
                    ' has rows before its POSITION line, they are computed from the previous
                    ' sheet's position.
                    If Mid(arrLines(Line), 23, 8) = "POSITION" Then
                        SpcsN = Replace(Mid(arrLines(Line), 33, 14), " ", "")
                        SpcsE = Replace(Mid(arrLines(Line), 51, 15), " ", "")
                        Lat1 = DMSToRad(SpcsN)
                        Lon1 = DMSToRad(SpcsE)
                        HAM = Mid(arrLines(Line), 48, 1)
                        DHz = Mid(arrLines(Line), 67, 1)
                    ElseIf Mid(arrLines(Line), 8, 2) = "| " And Mid(arrLines(Line), 61, 6) = "METERS" And Mid(arrLines(Line), 73, 2) = "  " Then
                        SolCentStr = Mid(arrLines(Line), 10, 6)
                        SolRes = Trim(Mid(arrLines(Line), 17, 30))
                        Distance = Val(Mid(arrLines(Line), 52, 8))
                        Order = Mid(arrLines(Line), 68, 3)
                        LorT = Mid(arrLines(Line), 71, 2)
                        LorC = Mid(arrLines(Line), 73, 2)
                        If LorC = "  " Then LorC = "00"
                        ' The bearing is whole degrees and minutes with zero seconds. Order "123"
                        ' and LorT "45" give "123 45 00".
                        Bearing = DMSToRad(Order + " " + LorT + " " + LorC)
                        GeoFwd2(Lat1, -Lon1, Lat2, Lon2, Bearing, Accuracy, Distance)
                        RadToDMS(Lat2, SpcsN, 4, 2, False, False)
                        RadToDMS(-Lon2, SpcsE, 4, 2, False, True)
                        ' HAM and DHz are the single characters beside the position values. They
                        ' are put in front of the projected latitude and longitude.
                        strHH += SolCentStr + "|" + SolRes + "|" + HAM + SpcsN + "|" + _
                        DHz + SpcsE + "|HH1|NGS" + vbCrLf
                    End If 'Mid(arrLines(Line), 23, 8) = "POSITION" Then ' For locating the position of the station
                Next Line
            End If 'Mid(arrDsDataIndex(RecIndex), 8, 1) <> " " Then
        Next RecIndex
    End Sub

    Public Sub CheckSPC(ByRef strRpt As String, ByRef ErrMsg As String)

        Dim arrLines() As String
        Dim slash As Boolean
        Dim DesZone As String = "", DsSPCSZone As String = "", DbSPCSZone As String = ""
        Dim RecIndex As Integer, Line As Short
        Dim DsState As String = "", DsCounty As String = ""
        Dim DbCounty As String = "", strDesig As String = ""
        Dim Pid As String = ""
        Dim DbState As String = ""

        frmMain.Pb.Maximum = UBound(arrDsDataIndex) + 1
        frmMain.Pb.Visible = True
        strRpt = "PID     DSZone DBZone" + vbCrLf + vbCrLf
        ' One record for each sheet
        For RecIndex = LBound(arrDsDataIndex) To UBound(arrDsDataIndex)
            frmMain.Pb.Value = RecIndex + 1
            If Mid(arrDsDataIndex(RecIndex), 8, 1) <> " " Then
                Pid = Left(arrDsDataIndex(RecIndex), 6)
                GetDsData(frmMain.DatFile, Pid, strDesig, ErrMsg)
                If ErrMsg <> "" Then Exit Sub
                arrLines = Split(strDesig, vbCrLf)
                For Line = LBound(arrLines) To UBound(arrLines)
                    ' The state and county must appear before the !SPC line, or the previous
                    ' sheet's values are used.
                    If Mid(arrLines(Line), 10, 12) = "STATE/COUNTY" Then
                        DbState = Mid(arrLines(Line), 25, 2)
                        DbCounty = Trim(Mid(arrLines(Line), 28))
                    ElseIf Mid(arrLines(Line), 8, 5) = "!SPC " Then
                        DsSPCSZone = Trim(Mid(arrLines(Line), 13, 5))
                        ' The second zone is taken from the line directly after !SPC.
                        DbSPCSZone = Trim(Mid(arrLines(Line + 1), 13, 5))
                        GetSPCZone(DbState, DbCounty, DesZone, DsState, DsCounty, slash, ErrMsg)
                        If ErrMsg <> "" Then Exit Sub
                        ' The zone returned by GetSPCZone is replaced. The compared value is
                        ' DbState and DsState joined by one space, trimmed ("MD", "VA S").
                        DesZone = Trim(DbState + " " + DsState)
                        ' A sheet is reported only when neither zone matches.
                        If DsSPCSZone <> DesZone And DbSPCSZone <> DesZone Then
                            strRpt += Pid + "  " + DsSPCSZone + "   " + DesZone + vbCrLf
                        End If
                        ' Only the first !SPC line of each sheet is checked.
                        Exit For
                    End If 'Mid(arrLines(Line), 10, 12) = "STATE/COUNTY" Then
                Next 'Line 
            End If '(arrDsDataIndex(RecIndex), 8, 1) <> " "
        Next RecIndex
    End Sub

    Public Sub HHFromText(ByRef DatFile As String, ByRef HHFile As String)
        ' Writes the hand-held positions found in the data sheet text to HHFile and their PIDs to an index file.

        Dim arrIndex() As String
        Dim PointID As String, ErrMsg As String
        Dim InFile As Short, OutHHFile As Short, OutPIDFile As Short, Line As Short
        Dim LatHHRad As Double, LatRad As Double, LonHHRad As Double, LonRad As Double
        Dim PID As String = ""
        Dim High As Short, RecIndex As Short
        Dim LineFromFile As String
        Dim arrLines() As String
        Dim LatStr As String = "", LonStr As String = "", IndexFile As String = ""
        Dim latitude As String = "", longitude As String = "", Order As String = "", strNGS As String = ""

        PointID = ""
        ErrMsg = ""
        LineFromFile = ""
        ReDim arrIndex(0), arrLines(0)

        ' Drops a four-character extension, so "sheets.dat" gives "sheets-hh_pids.txt".
        IndexFile = Left(DatFile, Len(DatFile) - 4) + "-hh_pids.txt"
        ' Read file and export lat and long to a text file.
        InFile = FreeFile()
        FileOpen(InFile, DatFile, OpenMode.Input)
        OutHHFile = FreeFile()
        FileOpen(OutHHFile, HHFile, OpenMode.Output)
        OutPIDFile = FreeFile()
        FileOpen(OutPIDFile, IndexFile, OpenMode.Output)
        Try
        ' Do once for every line of the dsdata file
        Do Until EOF(InFile)
            ' On the last line, a trailing comment has to be added to strNGS before the flush
            ' below, because the flush runs on EOF and the ElseIf chain would never reach it.
            LineFromFile = LineInput(InFile)
            ' Check to see if comments need to be added.
            If EOF(InFile) Then
                ' Set up comments line.
                If Mid(LineFromFile, 8, 1) = "'" Then ' This applies to comments at the end of the dsdata file.
                    strNGS = strNGS + " " + Mid(LineFromFile, 9)
                End If
            End If
            ' First line of a destination block in the file or last line in file
            If Left(LineFromFile, 1) = "1" Or Left(LineFromFile, 1) = "*" Or EOF(InFile) Then
                If strNGS <> "" Then
                    ' DS rounded positions to the longest significant digit. In some cases gives the HP to 7 decimal
                    ' places but the LP and L are 7 meter apart. Limit the number of decimal places to that of LP/L
                    GetLatLonFromText(strNGS, latitude, longitude, ErrMsg)
                    ' LatStr and LonStr are not reset between sheets. A sheet with no NAD 83
                    ' POSITION line is compared against the previous sheet's position.
                    If latitude <> "" And longitude <> "" And PointID <> "" Then
                        ' Convert the latitude and longitude to radians
                        LatRad = DMSToRad(LatStr) ' HP Position
                        LonRad = DMSToRad(LonStr) ' HP Position
                        LatHHRad = DMSToRad(Mid(latitude, 2))
                        LonHHRad = DMSToRad(Mid(longitude, 2))
                        ' Line points at the history entry that matches the current recovery.
                        ' GEOCAC and USPSQD sources keep one decimal place and are always HH2. For
                        ' example, "N123456.789" becomes "N123456.7".
                        If arrIndex(Line) = "GEOCAC" Or arrIndex(Line) = "USPSQD" Then
                            latitude = Left(latitude, InStr(1, latitude, ".") + 1)
                            longitude = Left(longitude, InStr(1, longitude, ".") + 1)
                            Order = "HH2"
                        Else
                            If NumDec(latitude, True) > 1 Then ' Limit the accuracy to two decimal places
                                latitude = Left(latitude, InStr(1, latitude, ".") + 2)
                                longitude = Left(longitude, InStr(1, longitude, ".") + 2)
                                Order = "HH1"
                            Else
                                Order = "HH2"
                            End If
                        End If 'arrIndex(Line) = "GEOCAC" Or arrIndex(Line) = "USPSQD" Then
                        ' Blank or NONE sources are relabelled only after Order is chosen, so they
                        ' go through the HH1/HH2 test above rather than the GEOCAC branch.
                        If arrIndex(Line) = "" Or arrIndex(Line) = "NONE" Then arrIndex(Line) = "GEOCAC"

                        ' Test lat and long of HP and HH for a difference of less than 15 seconds
                        If Math.Abs(RadToDeg(LatRad) - RadToDeg(LatHHRad)) * 3600 < 15 And Math.Abs(RadToDeg(LonRad) - RadToDeg(LonHHRad)) * 3600 < 15 Then
                            ' Put HH in separate row in file
                            PrintLine(OutHHFile, PID + "|" + PointID + "|" + latitude + "|" + longitude + "|" + _
                            Order + "|" + arrIndex(Line))
                            ' Create pid file
                            Print(OutPIDFile, PID + vbLf)
                        End If 'Math.Abs(RadToDeg(LatRad) - RadToDeg(LatHHRad)) * 3600 < 15 And Math.Abs(RadToDeg(LonRad) - RadToDeg(LonHHRad)) * 3600 < 15 Then
                    End If 'latitude <> "" And longitude <> "" And PointID <> "" Then
                End If 'Not strNGS=""

                ' Following is for the next line. Reset some var.
                Erase arrIndex
                ' Starts at -1 so the first HISTORY line fills index 0.
                Line = -1
                PointID = ""
                latitude = ""
                longitude = ""
                High = 0
                RecIndex = 0
                strNGS = ""
                If frmMain.Pb.Value < frmMain.Pb.Maximum Then frmMain.Pb.Value += 1
            ElseIf Mid(LineFromFile, 10, 11) = "DESIGNATION" Then
                PointID = Trim(Mid(LineFromFile, 25, 30))
                ' Within first line of a destination block in the file
            ElseIf Mid(LineFromFile, 8, 7) = "  PID  " Then
                PID = Mid(LineFromFile, 25, 6)
                ' Within first line of a destination block in the file
            ElseIf Mid(LineFromFile, 10, 6) = "NAD 83" And Mid(LineFromFile, 23, 8) = "POSITION" Then
                LatStr = Mid(LineFromFile, 33, 14)
                LatStr = Replace(LatStr, " ", "")
                LonStr = Mid(LineFromFile, 51, 15)
                LonStr = Replace(LonStr, " ", "")
            ElseIf Mid(LineFromFile, 10, 7) = "HISTORY" Then
                ' Within first line of a destination block in the file
                Line += 1
                ' arrIndex and arrLines stay parallel. Each holds one entry per history line: the
                ' source at columns 50-55 and the four-character field at 24-27.
                ReDim Preserve arrIndex(Line), arrLines(Line)
                arrIndex(Line) = Mid(LineFromFile, 50, 6)
                arrLines(Line) = Mid(LineFromFile, 24, 4)
            ElseIf Mid(LineFromFile, 34, 19) = "STATION DESCRIPTION" Then
                ' Within block following history block.
                ' Is the desc of the station.
                Line = 0
            ElseIf Mid(LineFromFile, 34, 16) = "STATION RECOVERY" Then
                ' Each recovery moves to the next history entry. It skips one more if the field at
                ' columns 52-55 does not match that entry.
                Line += 1
                If arrLines(Line) <> Mid(LineFromFile, 52, 4) Then
                    Line += 1
                End If
            ElseIf Mid(LineFromFile, 8, 1) = "'" Then
                strNGS = strNGS + " " + Mid(LineFromFile, 9)
            End If 'Left(LineFromFile, 1) = "1" Or EOF(InFile) Then
        Loop 'EOF(InFile) Then
        Finally
        ' With no arguments this closes every file opened with FileOpen, not just the three opened
        ' here.
        FileClose()
        End Try
        ' Sort the PID index file
        If FileLen(IndexFile) > 0 Then SortFile(IndexFile, ErrMsg)
    End Sub

End Module
