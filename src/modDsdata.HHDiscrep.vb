Partial Module modDsdata

    ''' <summary>
    ''' Reads the hand-held file, writes the problem report, then replaces the hand-held file with
    ''' the lines that survived. ErrMsg is the only failure signal: callers must treat any non-empty
    ''' value as a failed run.
    ''' </summary>
    Public Sub HHDiscrep(ByRef strHHFName As String, ByRef strRptFName As String, ByRef ErrMsg$)
        '****************************************************************************
        'This sub goes through the right-arrow HH input file (strHHFName$) and reports
        'on problem HH input lines to the report file (strRptFName).  Bad HH input lines
        'are removed from the input (strHHFName$) file.  Bad HH lines include Duplicates,
        'Triplicates, HH input that has less quality than the IDB data, Invalid HH input
        'and HH input that is less than the standard distance.
        '****************************************************************************

        Dim intRptFNum As Short
        Dim i%, j%
        Dim arrTemp$(), arrSinPt$()
        Dim arrAllPIDData$(), arrOut$(), arrPIDs$(), strTemp$, strTemp2$
        Dim arrNewHH() As String
        Dim geocac_num As Short = 0
        Dim NGS_num As Short = 0
        Dim other_num As Short = 0
        Dim usgs_num As Short = 0
        Dim uspsqd_num As Short = 0
        Dim Upgrade_from_hh2_to_hh1 As Short = 0
        Dim strSource$, strPID$
        Dim PIDnum%
        Dim VDist#, netl#
        Dim LatRad#, LongRad#

        ReDim arrSinPt$(0)
        ReDim arrOut$(0)
        ReDim arrNewHH(0)
        ReDim arrAllPIDData$(0)

        On Error GoTo ErrHandler

        FTA(strHHFName, arrOut, , ErrMsg)               'Load HH file into array, arrOut$()
        If ErrMsg <> "" Then GoTo Quit

        With frmMain
            .Pb.Maximum = UBound(arrOut)
            .Pb.Value = 0
            .Pb.Visible = True
            .ToolStripStatusLabel1.Text = "Checking HH file..."
        End With


        ' The PID is the first six characters of each line. These PIDs are sent to the IDB in line
        ' order.
        ReDim arrPIDs(UBound(arrOut))
        For i = LBound(arrOut) To UBound(arrOut)
            arrPIDs(i) = Left(arrOut(i), 6)
        Next

        'Get the data from the IDB for the HH points
        GetIDBDataForAll(arrPIDs, arrAllPIDData, gblTimeOut, ErrMsg)
        If ErrMsg <> "" Then GoTo Quit

        intRptFNum = FreeFile()
        FileOpen(intRptFNum, strRptFName, OpenMode.Output)
        PrintLine(intRptFNum, "PID              PROBLEM")
        PrintLine(intRptFNum, "")

        For i = LBound(arrOut) To UBound(arrOut)                                    ' If no data then skip this section

            ' When arrOut holds a single line (UBound = 0), the loop checks nothing and that line
            ' is saved unchanged.
            If Trim(arrOut(i)) <> "" And UBound(arrOut) <> 0 Then

                frmMain.Pb.Value = i


                'make sure no duplicate or triplicate lines are returned
                If i > 0 Then
                    If arrOut(i) = arrOut(i - 1) Then
                        arrOut(i) = ""
                        PrintLine(intRptFNum, TAB(8), "Duplicate line found & removed.")
                    End If
                End If

                If i > 1 Then
                    If arrOut(i) = arrOut(i - 2) Then
                        arrOut(i) = ""
                        PrintLine(intRptFNum, TAB(8), "Triplicate line found & removed.")
                    End If
                End If

                'get the PID from the line
                arrTemp = Split(arrOut(i), "|")
                If UBound(arrTemp) = -1 Then ReDim arrTemp(1)       'this ridiculous line does nothing but stops some compiler warning
                strPID = arrTemp(0)

                'check for duplicate PIDs in database array and remove from array if found
                If isValidPID(arrTemp(0)) And (UBound(arrTemp) > 3) Then      'If a valid PID and key HH data exists

                    For j = LBound(arrPIDs) To UBound(arrPIDs)
                        If arrTemp(0) = arrPIDs(j) And j > 0 Then
                            PrintLine(intRptFNum, arrTemp(0), TAB(8), "Duplicate PID found.")
                            arrTemp(0) = ""
                        End If
                    Next

                    'construct new array of valid PIDs
                    PIDnum += 1                                     ' Put valid PIDs in array PIDs
                    ReDim Preserve arrPIDs(PIDnum)
                    arrPIDs(PIDnum) = arrTemp(0)

                    If UBound(arrTemp) < 4 Or UBound(arrTemp) > 5 Then PrintLine(intRptFNum, arrTemp(0), TAB(8), "Invalid format.")

                    strTemp = arrTemp(2) 'get the N/S for the HH
                    If Left(strTemp, 1) <> "N" And Left(strTemp, 1) <> "S" Then
                        PrintLine(intRptFNum, arrTemp(0), TAB(8), "N/S expected.  (" & strTemp & ")")
                        arrTemp(0) = ""                                     'signals an invalid PID
                    Else
                        ' The first character is the hemisphere and the rest is DMS. Latitude is
                        ' limited to 90 and longitude to 360.
                        If IsValidDMS(Mid(strTemp, 2), 90) = False Then     'get the HH latitude & validate
                            PrintLine(intRptFNum, arrTemp(0), TAB(8), "Invalid latitude. (" & strTemp & ")")
                            arrTemp(0) = ""                                 'signals an invalid PID
                        End If
                    End If

                    strTemp = arrTemp(3) 'get the E/W for the HH
                    If Left(strTemp, 1) <> "E" And Left(strTemp, 1) <> "W" Then
                        PrintLine(intRptFNum, arrTemp(0), TAB(8), "E/W expected.  (" & strTemp & ")")
                        arrTemp(0) = ""                                     'signals an invalid PID
                    Else
                        If IsValidDMS(Mid(strTemp, 2), 360) = False Then  'get the HH longitude & validate
                            PrintLine(intRptFNum, arrTemp(0), TAB(8), "Invalid longitude. (" & strTemp & ")")
                            arrTemp(0) = ""                                 'signals an invalid PID
                        End If
                    End If

                    strTemp = arrTemp(4)                    'get the HH quality
                    If (strTemp <> "HH1") And (strTemp <> "HH2") Then
                        PrintLine(intRptFNum, arrTemp(0), TAB(8), "Invalid HH code. (" & strTemp & ")  HH1 or HH2 expected.")
                        arrTemp(0) = ""                     'signals an invalid PID
                    End If

                    strTemp = Trim(Mid(arrTemp(2), 2))      'get the N/S for the HH
                    strTemp2 = Trim(Mid(arrTemp(3), 2))     'get the E/W for the HH
                    ' Per the report messages, HH1 coordinates must carry two decimal places and
                    ' HH2 coordinates one.
                    If arrTemp(4) = "HH1" Then
                        If NumDec(strTemp, True) <> 2 Then
                            PrintLine(intRptFNum, arrTemp(0), TAB(8), "Invalid Latitude. (" & strTemp & ")  Two decimal places expected.")
                            arrTemp(0) = ""                     'signals an invalid PID
                        End If
                        If NumDec(strTemp2, True) <> 2 Then
                            PrintLine(intRptFNum, arrTemp(0), TAB(8), "Invalid Longitude. (" & strTemp2 & ")  Two decimal places expected.")
                            arrTemp(0) = ""                     'signals an invalid PID
                        End If
                    ElseIf arrTemp(4) = "HH2" Then
                        If NumDec(strTemp, True) <> 1 Then
                            PrintLine(intRptFNum, arrTemp(0), TAB(8), "Invalid Latitude. (" & strTemp & ")  One decimal place expected.")
                            arrTemp(0) = ""                     'signals an invalid PID
                        End If
                        If NumDec(strTemp2, True) <> 1 Then
                            PrintLine(intRptFNum, arrTemp(0), TAB(8), "Invalid Longitude. (" & strTemp2 & ")  One decimal place expected.")
                            arrTemp(0) = ""                     'signals an invalid PID
                        End If
                    End If

                    'This section increments the sources
                    If UBound(arrTemp) = 5 Then
                        strTemp = Trim(arrTemp(5))    'get the source
                        If ChkOrganCode(strTemp) = False Then
                            PrintLine(intRptFNum, arrTemp(0), TAB(8), "Invalid agency code. (" & strTemp & ")")
                            arrTemp(0) = ""                     'signals an invalid PID
                        Else
                            strSource = strTemp
                            Select Case strSource
                                Case "GEOCAC"
                                    geocac_num += 1
                                Case "NGS"
                                    NGS_num += 1
                                Case "USGS"
                                    usgs_num += 1
                                Case "USPSQD"
                                    uspsqd_num += 1
                                Case Else
                                    other_num += 1
                            End Select
                        End If
                    End If


                    ' strPID was taken before any check could blank arrTemp(0), so the DB
                    ' comparisons still run for lines that already failed. After arrTemp(0) is
                    ' blanked, their report lines show an empty PID.
                    If strPID <> "" Then                                'If a valid two HH points
                        ' arrAllPIDData is read at the same index i as arrOut. This relies on
                        ' GetIDBDataForAll returning one entry per input line, in input order. The
                        ' check below aborts the whole run if the order has drifted.
                        arrSinPt = Split(arrAllPIDData(i), "|")         'Place current line data from database into temporary array, arrSinPT()
                        If strPID <> arrSinPt(4) Then
                            ErrMsg = "Trouble with HHDiscrep procedure" & vbCrLf & "strPID$ <> arrDBData(4)"
                            FileClose(intRptFNum)
                            frmMain.Pb.Visible = False
                            GoTo Quit
                        End If
                        ' The spaces around CORS limit the match to the separate word in the DB
                        ' designation.
                        If InStr(1, arrSinPt(2), " CORS ") <> 0 Then  'The the above if/then is there to make sure that C/s are not replaced by N/s or U/s
                            arrOut(i) = ""
                            PrintLine(intRptFNum, arrTemp(0), TAB(8), "CORS station - Removed.")
                        End If

                        If arrSinPt(2) <> arrTemp(1) Then ' Checking for status
                            Print(intRptFNum, arrTemp(0), TAB(8), "HH designation (" & arrTemp(1))
                            PrintLine(intRptFNum, ") does not match DB value (" & arrSinPt(2) & ")")
                            arrTemp(0) = ""                 'signals an invalid PID
                        End If

                        ' Only the first matching branch applies. A DB code of "A" always removes
                        ' the line. "O" with "X" removes HH2 lines only. A five-decimal DB
                        ' latitude removes the line. "O" with "W" and an HH1 line is only counted
                        ' as an upgrade.
                        If arrSinPt(33) = "A" Then
                            arrOut(i) = ""
                            PrintLine(intRptFNum, arrTemp(0), TAB(8), "HH quality less than DB quality - Removed.")
                            arrTemp(0) = ""                 'signals an invalid PID

                        ElseIf arrSinPt(33) = "O" And arrSinPt(35) = "X" And arrTemp(4) = "HH2" Then
                            arrOut(i) = ""
                            PrintLine(intRptFNum, arrTemp(0), TAB(8), "HH quality less than DB quality - Removed.")
                            arrTemp(0) = ""                 'signals an invalid PID

                        ElseIf NumDec(arrSinPt(31), True) = 5 Then
                            arrOut(i) = ""
                            PrintLine(intRptFNum, arrTemp(0), TAB(8), "HH quality less than DB quality - Removed.")
                            arrTemp(0) = ""                 'signals an invalid PID

                        ElseIf arrSinPt(33) = "O" And arrSinPt(35) = "W" And arrTemp(4) = "HH1" Then
                            Upgrade_from_hh2_to_hh1 += 1
                        End If

                        LatRad = DMSToRad(Mid(arrTemp(2), 2))               'newly submitted HH lat

                        ' The database's field 31 is preferred and field 29 is the fallback. A
                        ' result of 0 is taken to mean no usable value.
                        VDist = DMSToRad(Mid(arrSinPt(31), 2))              'Lat in NAD83 from database

                        If VDist = 0 Then
                            VDist = DMSToRad(Mid(arrSinPt(29), 2))
                        End If

                        If VDist = 0 Then
                            PrintLine(intRptFNum, arrTemp(0), TAB(8), "Latitude not found in IDB")
                            arrTemp(0) = ""     'signals an invalid PID
                        Else
                            'reject old HH as same position here if it is not paired within less than or equal to 35 seconds
                            If Math.Abs(VDist - LatRad) > DegToRad(0.009722222222222222) Then '35 seconds
                                Print(intRptFNum, arrTemp(0), TAB(8), "Latitude (" & arrTemp(2))
                                PrintLine(intRptFNum, ") is more that 35 seconds different from DB (" & arrSinPt(31) & ")")
                                arrTemp(0) = ""     'signals an invalid PID, so it won't be chosen to be in output file
                            End If
                        End If

                        LongRad = DMSToRad(Mid(arrTemp(3), 2))              'newly submitted HH long
                        netl = DMSToRad(Mid(arrSinPt(32), 2))

                        If netl = 0 Then
                            netl = DMSToRad(Mid(arrSinPt(30), 2))
                        End If
                        If netl = 0 Then
                            PrintLine(intRptFNum, arrTemp(0), TAB(8), "Longitude not found in IDB")
                            arrTemp(0) = ""                     'signals an invalid PID
                        Else
                            If Math.Abs(netl - LongRad) > DegToRad(0.009722222222222222) Then '35 seconds
                                Print(intRptFNum, arrTemp(0), TAB(8), "Longitude (" & arrTemp(3))
                                PrintLine(intRptFNum, ") is more that 35 seconds different from DB (" & arrSinPt(32) & ")")
                                arrTemp(0) = ""     'signals an invalid PID, so it won't be chosen to be in output file
                            End If
                        End If

                        ' 0.0000000277 degrees is 0.0001/3600, that is 0.0001 arc-seconds. Both
                        ' coordinates must fall within it for the position to count as unchanged.
                        If Math.Abs(VDist - LatRad) < DegToRad(0.000000027777777777777777) And Math.Abs(netl - LongRad) < DegToRad(0.000000027777777777777777) Then
                            arrOut(i) = ""
                            PrintLine(intRptFNum, arrTemp(0), TAB(8), "HH 83 Position same as IDB - Removed.")
                            arrTemp(0) = ""                     'signals an invalid PID
                        End If

                        ' Trailing spaces are trimmed so the saved line does not keep them.
                        If Right(arrOut(i), 1) = " " Then arrOut(i) = RTrim(arrOut(i))
                    End If
                ElseIf arrOut(i) <> "" Then
                    ' Only lines whose arrOut(i) is set to "" are dropped from the saved file.
                    ' Blanking arrTemp(0) changes the report text but keeps the line.
                    arrOut(i) = ""                                      'flags for deletion if flawed HH line
                    PrintLine(intRptFNum, Fmt3(arrTemp(0), 7) & "Invalid PID - Removed.")
                End If

            End If

        Next

        PrintLine(intRptFNum, "")
        PrintLine(intRptFNum, "Number of NGS: " & CStr(NGS_num))
        PrintLine(intRptFNum, "Number of USGS: " & CStr(usgs_num))
        PrintLine(intRptFNum, "Number of GEOCAC: " & CStr(geocac_num))
        PrintLine(intRptFNum, "Number of USPSQD: " & CStr(uspsqd_num))
        PrintLine(intRptFNum, "Number of Other: " & CStr(other_num))
        PrintLine(intRptFNum, "Number of HH2 to HH1 upgrades: " & CStr(Upgrade_from_hh2_to_hh1))

        FileClose(intRptFNum)
        frmMain.Pb.Visible = False
        frmMain.ToolStripStatusLabel1.Text = ""
        ' The original file goes to the Recycle Bin before the new one is written. If
        ' RemBlanksInArray or ATF fails, only the recycled copy remains.
        FileIO.FileSystem.DeleteFile(strHHFName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)

        'Delete any blank lines in the array, then save it as the DOSFlat (HH) file.
        RemBlanksInArray(arrOut, arrNewHH, ErrMsg)
        ATF(strHHFName, arrNewHH, "DOS", ErrMsg, 0)
        Exit Sub

' FileClose() with no argument closes every open file, including the report. The error text is put
' in front of any message already in ErrMsg.
ErrHandler:
        'General error handler
        FileClose()
        frmMain.Pb.Value = 0
        frmMain.ToolStripStatusLabel1.Text = ""
        ErrMsg = Err.Description & vbCrLf & ErrMsg

Quit:
        Exit Sub

    End Sub


End Module
