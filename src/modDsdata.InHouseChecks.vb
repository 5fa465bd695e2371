' Scans a fixed-column text data file station by station and collects the PIDs of stations that
' fail one check, one check per Sub. Each Sub reads the file line by line and treats a line
' starting with "1" or "*" as the start of a new station, where per-station state is reset. It
' takes the six-character PID from columns 25-30 of any line with "  PID  " at column 8. Hits are
' appended to a growing array, which is then sorted with SortStringList, cleaned with
' RemDupsAndBlanksInArray and written with ATF. Most Subs also return the PID count in intNumPids
' and advance frmMain.Pb, whose Maximum comes from arrDsDataIndex.
Imports OblaLor.modCalcs
Imports OblaLor.modFU

Partial Module modDsdata

#Region "DUPLICATE RECORDS"
    ''' <summary>
    ''' Flags a station when one of its HISTORY lines has the same eight-character field in columns
    ''' 24-31 as the HISTORY line before it in that station. For example, two HISTORY lines in a row
    ''' that both carry "ABCDEFGH" there add the current PID once.
    ''' </summary>
    Public Sub DupRecReports(ByRef strDatFileName As String, _
                                        ByRef strDupRecPidFname As String, _
                                        ByRef intNumPids As Integer, _
                                        ByRef ErrMsg As String)
        Dim intdataFileNum As Integer
        Dim strCurrentPid As String, strCurrentLine As String
        Dim strDupRecPids(0) As String, intIndex As Integer
        Dim strPrevHistoryRecord As String, strHistoryField As String
        Dim blnDupRecHistory As Boolean, intDupRecCount As Integer
        Dim blnDummy As Boolean

        strCurrentPid = ""
        strCurrentLine = ""
        strPrevHistoryRecord = ""
        strHistoryField = ""
        intDupRecCount = 0
        ErrMsg = ""
        ' The guard tests frmMain.DatFile, not strDatFileName, so an empty strDatFileName alone
        ' does not stop the scan here.
        If frmMain.DatFile = "" Then ErrMsg = "No dat file open!" : Exit Sub

        intdataFileNum = FreeFile()
        FileOpen(intdataFileNum, strDatFileName, OpenMode.Input)

        Do Until EOF(intdataFileNum)
            strCurrentLine = LineInput(intdataFileNum)
            If Left(strCurrentLine, 1) = "1" Or Left(strCurrentLine, 1) = "*" Then
                'first line of new station
                strPrevHistoryRecord = ""
                ' The progress bar is only advanced here; its Maximum and visibility are left as
                ' the caller set them.
                If frmMain.Pb.Value < frmMain.Pb.Maximum Then frmMain.Pb.Value += 1
            ElseIf Mid(strCurrentLine, 8, 7) = "  PID  " Then
                strCurrentPid = Mid(strCurrentLine, 25, 6)
            ElseIf Mid(strCurrentLine, 10, 7) = "HISTORY" Then
                strHistoryField = Trim(Mid(strCurrentLine, 24, 8))
                ' A field shorter than eight characters after trimming is neither compared nor
                ' remembered, so the comparison skips over it to the last full-length field.
                If Len(strHistoryField) = 8 Then
                    If strHistoryField = strPrevHistoryRecord Then
                        ' strDupRecPids starts with one blank element, so when nothing is found
                        ' element 0 stays "" and the check after the cleanup leaves intNumPids
                        ' untouched.
                        ReDim Preserve strDupRecPids(intDupRecCount)
                        strDupRecPids(intDupRecCount) = strCurrentPid
                        intDupRecCount += 1
                    End If
                    strPrevHistoryRecord = strHistoryField
                End If
            End If
        Loop
        ' FileClose with no arguments closes every file opened with FileOpen, not only the data
        ' file.
        FileClose()
        SortStringList(strDupRecPids, 1)
        ' Three equal fields in a row in one station add the same PID twice, and this call reduces
        ' them to one.
        blnDummy = RemDupsAndBlanksInArray(strDupRecPids)  ' Should be no dups, so this is a formality...
        ' After the cleanup the upper bound plus one is the number of distinct PIDs found.
        If strDupRecPids(0) <> "" Then intNumPids = UBound(strDupRecPids) + 1
        ATF(strDupRecPidFname, strDupRecPids, "UNIX", ErrMsg, 50)
    End Sub
#End Region

#Region "BAD CHARACTERS"
    ''' <summary>
    ''' Joins the note text of each station and, at the next station start, reports every character
    ''' outside space, ASCII 39-58, "=", "?" and "A"-"Z". Lower-case letters therefore count as bad.
    ''' Stations with a CORS line are not reported.
    ''' </summary>
    Public Sub FindBadChar(ByVal strDatFilename As String, _
                                       ByVal strBadCharPidFName As String, _
                                       ByVal strRptFName As String, _
                                       ByRef intNumPids As Integer, _
                                       ByRef ErrMsg As String)
        Dim blnDescCorsFlag As Boolean, intTemp As Integer
        Dim intBadCharPidCount As Integer, blnDummy As Boolean
        Dim intI As Integer, strBadTxt As String
        Dim intDatFileNum As Integer, intBadCharRptFileNum As Integer
        Dim strCurrentLine As String, strPrevLine As String
        Dim strCurrentPid As String, strBadCharPid As String
        Dim strChar As String
        Dim strBadCharPids(0) As String
        Dim strDescLine As String

        strCurrentLine = ""
        strPrevLine = ""
        strCurrentPid = ""
        strBadCharPid = ""
        strBadTxt = ""
        strDescLine = ""
        strChar = ""
        ErrMsg = ""
        strBadTxt = ""

        If strDatFilename = "" Then ErrMsg = "No .dat file open!" : Exit Sub

        intDatFileNum = FreeFile()
        FileOpen(intDatFileNum, strDatFilename, OpenMode.Input)

        ' The report file is opened for Output, so an existing report is overwritten on every run.
        intBadCharRptFileNum = FreeFile()
        FileOpen(intBadCharRptFileNum, strRptFName, OpenMode.Output)

        frmMain.Pb.Visible = True
        frmMain.Pb.Value = 0
        ' The guarded increment further down keeps Value from passing this Maximum even when the
        ' file holds more stations than arrDsDataIndex has elements.
        frmMain.Pb.Maximum = UBound(arrDsDataIndex) + 1

        Do Until EOF(intDatFileNum)
            strCurrentLine = LineInput(intDatFileNum)
            ' The EOF test makes the last line close the last station so its notes are checked.
            ' That last line takes this branch, though, so its own text is never added to the
            ' notes.
            If Left(strCurrentLine, 1) = "1" Or Left((strCurrentLine), 1) = "*" _
                          Or EOF(intDatFileNum) Then
                'first line of new station
                If strPrevLine <> "" Then
                    ' strPrevLine holds every note of the station joined with no separator, so
                    ' each character is tested once.
                    For intTemp = 1 To Len(strPrevLine)
                        Select Case Asc(Mid(strPrevLine, intTemp, 1))
                            Case 32, 39 To 58, 61, 63, 65 To 90
                            Case Else
                                strBadTxt = strBadTxt & Mid(strPrevLine, intTemp, 1) & " "
                        End Select
                    Next intTemp


                    ' A station whose notes hold a bad character but that also had a CORS line is
                    ' skipped; the reset lines below still run for it.
                    If strBadTxt <> "" And blnDescCorsFlag = False Then
                        ReDim Preserve strBadCharPids(intBadCharPidCount)
                        strBadCharPids(intBadCharPidCount) = strCurrentPid
                        intBadCharPidCount += 1
                        ' The report line is the PID, two spaces, then each bad character followed
                        ' by a space; notes containing "ab" give "PID123  a b ".
                        PrintLine(intBadCharRptFileNum, strCurrentPid & "  " & strBadTxt)
                    End If
                    strBadTxt = ""
                    blnDescCorsFlag = False
                    strPrevLine = ""
                End If
                If frmMain.Pb.Value < frmMain.Pb.Maximum Then frmMain.Pb.Value += 1
            ElseIf Mid(strCurrentLine, 8, 7) = "  PID  " Then  'pid line
                strCurrentPid = Mid(strCurrentLine, 25, 6)
            ElseIf Mid(strCurrentLine, 8, 14) = "'DESCRIBED BY " And strDescLine = "" Then
            ElseIf Mid(strCurrentLine, 8, 18) = "'RECOVERY NOTE BY " And strDescLine = "" Then
            ElseIf Mid(strCurrentLine, 8, 1) = "'" Then  ' note
                ' A "'DESCRIBED BY " or "'RECOVERY NOTE BY " line is left out of the notes only
                ' when the line before it was blank from column 8 on. Otherwise it falls through
                ' to this branch and is checked like any other note.
                strPrevLine = strPrevLine & Mid(strCurrentLine, 9)
            ElseIf Mid(strCurrentLine, 10, 4) = "CORS" Then  'coordinate line
                blnDescCorsFlag = True
            End If
            ' This is updated for every line, so the two header tests above always see the
            ' previous line's text.
            strDescLine = Trim(Mid(strCurrentLine, 8))
        Loop
        FileClose()
        frmMain.Pb.Visible = False
        SortStringList(strBadCharPids, 1)
        blnDummy = RemDupsAndBlanksInArray(strBadCharPids)
        If strBadCharPids(0) <> "" Then intNumPids = UBound(strBadCharPids) + 1
        ATF(strBadCharPidFName, strBadCharPids, "UNIX", ErrMsg, 50)
    End Sub

#End Region

#Region "BAD FORMAT"
    ''' <summary>
    ''' Counts the note lines of each section as long or short against intLineLength and flags the
    ''' section when it has more than two short lines and the short-line percentage exceeds
    ''' sngPcShtLinesOk.
    ''' </summary>
    Public Sub FindBadFormat(ByVal strDatFilename As String, _
                                             ByVal strBadFormatPidFName As String, _
                                             ByVal sngPcShtLinesOk As Single, _
                                             ByVal intLineLength As Integer, _
                                             ByRef intNumPids As Integer, _
                                             ByRef ErrMsg As String)
        Dim intPidCount As Integer
        Dim intI As Integer
        Dim intDatFileNum As Integer
        Dim intLongLinCount As Integer, intShortLinCount As Integer
        Dim blnDummy As Boolean
        Dim strLineNoCrlf As String
        Dim sngPcntLongLin As Single
        Dim strCurrentLine As String, strCurrentPid As String
        Dim strStationFormatPids(0) As String  ' contains the SET PIDs which exceed the set % of short lines

        strLineNoCrlf = ""
        strCurrentLine = ""
        strCurrentPid = ""

        ErrMsg = ""
        If strDatFilename = "" Then ErrMsg = "No .dat file open!" : Exit Sub

        intDatFileNum = FreeFile()
        ' This is the only check here that opens the file with shared read access.
        FileOpen(intDatFileNum, strDatFilename, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

        frmMain.Pb.Visible = True
        frmMain.Pb.Value = 0
        frmMain.Pb.Maximum = UBound(arrDsDataIndex) + 1
        frmMain.sbStatusBar.Items(0).Text = "Searching .dat file..."
        frmMain.Refresh()

        Do Until EOF(intDatFileNum)
            strCurrentLine = LineInput(intDatFileNum)
            ' "STATION DESCRIPTION" or "STATION RECOVERY" at column 34 also closes a section, so
            ' description and recovery text are judged apart.
            If (Left(strCurrentLine, 1) = "1" Or Left(strCurrentLine, 1) = "*") Or _
               (Mid(strCurrentLine, 34, 19) = "STATION DESCRIPTION") Or _
               (Mid(strCurrentLine, 34, 16) = "STATION RECOVERY") Then
                ' first line of new station
                If intShortLinCount > 2 Then  ' only do the following if there are at least 3 short lines...
                    ' Despite its name, sngPcntLongLin holds the short-line share. With 4 short
                    ' and 2 long lines it is 4 / 6 * 100 = 66.7, which is flagged when
                    ' sngPcShtLinesOk is 50. The divisor is at least 3 here, so it is never zero.
                    sngPcntLongLin = intShortLinCount / (intLongLinCount + intShortLinCount) * 100
                    If intLongLinCount + intShortLinCount > 2 And sngPcntLongLin > sngPcShtLinesOk Then ' dont want to consider these...
                        ReDim Preserve strStationFormatPids(intPidCount)
                        strStationFormatPids(intPidCount) = strCurrentPid
                        intPidCount += 1
                    End If
                End If
                ' The counters are cleared at every boundary, whether or not the section was
                ' flagged.
                intLongLinCount = 0 : intShortLinCount = 0
                If frmMain.Pb.Value < frmMain.Pb.Maximum Then frmMain.Pb.Value += 1
            ElseIf Mid(strCurrentLine, 8, 7) = "  PID  " Then
                strCurrentPid = Mid(strCurrentLine, 25, 6)
            ElseIf Mid(strCurrentLine, 8, 1) = "'" Then  ' log
                ' Author header lines and blank notes count as neither long nor short.
                If Mid(strCurrentLine, 9, 12) = "DESCRIBED BY" Then GoTo next_line
                If Mid(strCurrentLine, 9, 12) = "RECOVERED BY" Then GoTo next_line
                If Mid(strCurrentLine, 9, 16) = "RECOVERY NOTE BY" Then GoTo next_line
                If Trim(Mid(strCurrentLine, 9)) = "" Then GoTo next_line
                Select Case Trim(Mid(strCurrentLine, 9))
                    ' Stock one-line recovery phrases are ignored so they do not make a section
                    ' look short-lined.
                    Case "AS DESCRIBED", "RECOVERED AS DESCRIBED.", "RECOVERED AS DESCRIBED", _
                              "RECOVERED IN GOOD CONDITION.", "RECOVERED IN GOOD CONDITION", _
                              "RECOVERED IN POOR CONDITION.", "RECOVERED IN POOR CONDITION", _
                              "MARK RECOVERED IN POOR CONDITION", "STATION RECOVERED POOR.", _
                              "NOT RECOVERED.", "NOT RECOVERED", "MARK NOT FOUND.", _
                              "MARK NOT FOUND", "NOT FOUND.", "NOT FOUND"
                        GoTo next_line
                    Case "BY ANONYMOUS FTP OR THE WORLDWIDE WEB."
                        ' This assigns 10 rather than adding, replacing any earlier long count.
                        ' With 3 short lines the share drops to 3 / 13 * 100 = 23.
                        intLongLinCount = 10
                    Case Else
                        ' The length is measured after trimming from column 9 on, and a line
                        ' exactly intLineLength long counts as short.
                        If Len(Trim(Mid(strCurrentLine, 9))) > intLineLength Then
                            intLongLinCount += 1
                        Else
                            intShortLinCount += 1
                        End If
                End Select
            End If
' Every skipped note jumps here, straight to the next read.
next_line:
        Loop
        ' for the last station...
        If intShortLinCount > 2 And intShortLinCount > intLongLinCount Then
            ' The last section is judged by a different rule: more than two short lines and more
            ' short than long lines, with sngPcShtLinesOk not used.
            ReDim Preserve strStationFormatPids(intPidCount)
            strStationFormatPids(intPidCount) = strCurrentPid
        End If

        FileClose()
        frmMain.Pb.Visible = False
        frmMain.sbStatusBar.Items(0).Text = "Sorting PIDs..."
        frmMain.Refresh()
        ' The sort and cleanup also drop the blank slot left when no section was flagged.
        SortStringList(strStationFormatPids, 1)
        blnDummy = RemDupsAndBlanksInArray(strStationFormatPids)
        If strStationFormatPids(0) <> "" Then intNumPids = UBound(strStationFormatPids) + 1

        frmMain.sbStatusBar.Items(0).Text = "Creating PID files..."
        ATF(strBadFormatPidFName, strStationFormatPids, "UNIX", ErrMsg, 50)
        frmMain.sbStatusBar.Items(0).Text = ""
        frmMain.Refresh()
    End Sub
#End Region

#Region "_WHITE SPACE"
    ''' <summary>
    ''' A note line that is blank after trimming is flagged when the last note line seen before it
    ''' was also blank. Lines that are not notes do not change that comparison.
    ''' </summary>
    Public Sub FindWhiteSpace(ByRef strDatFilename As String, _
                                           ByVal strWhtSpcPidFName As String, _
                                           ByRef intNumPids As Integer, _
                                           ByRef ErrMsg As String)
        ' Finds and records (in text file) pids that include blank description lines.

        Dim intI As Integer
        Dim intPidCount As Integer
        Dim blnDummy As Boolean
        Dim intDatFileNum As Integer
        Dim strCurrentPid As String, strCurrentLine As String
        Dim strWhiteSpacePids(0) As String
        Dim strPrevDescCorsTxt As String, strDescCorsTxt As String
        Dim strDescLine As String

        strCurrentLine = ""
        strCurrentPid = ""
        ' This starts empty, so a blank first note line in the file is flagged as well.
        strPrevDescCorsTxt = ""
        strDescCorsTxt = ""
        strDescLine = ""
        ErrMsg = ""

        If strDatFilename = "" Then ErrMsg = "No .dat file open!" : Exit Sub

        intDatFileNum = FreeFile()
        FileOpen(intDatFileNum, strDatFilename, OpenMode.Input)

        frmMain.Pb.Visible = True
        frmMain.Pb.Value = 0
        frmMain.Pb.Maximum = UBound(arrDsDataIndex) + 1

        Do Until EOF(intDatFileNum)
            strDescLine = LineInput(intDatFileNum)
            If Left(strDescLine, 1) = "1" Or Left(strDescLine, 1) = "*" Then  ' first line of new station
                strCurrentLine = strDescLine
                If frmMain.Pb.Value < frmMain.Pb.Maximum Then frmMain.Pb.Value += 1
            ElseIf Mid(strDescLine, 8, 7) = "  PID  " Then  ' pid line
                strCurrentPid = Mid(strDescLine, 25, 6)
            ElseIf Mid(strDescLine, 8, 1) = "'" Then   ' description line
                strCurrentLine = Trim(Mid(strDescLine, 9))
                If strCurrentLine = "" And strPrevDescCorsTxt = "" Then
                    ReDim Preserve strWhiteSpacePids(intPidCount)
                    strWhiteSpacePids(intPidCount) = strCurrentPid
                    intPidCount += 1
                End If
                ' Only note lines update this value.
                strPrevDescCorsTxt = strCurrentLine
            End If
        Loop
        FileClose()
        frmMain.Pb.Visible = False
        SortStringList(strWhiteSpacePids, 1)
        blnDummy = RemDupsAndBlanksInArray(strWhiteSpacePids)
        ' The upper bound plus one is the number of distinct PIDs found.
        If strWhiteSpacePids(0) <> "" Then intNumPids = UBound(strWhiteSpacePids) + 1
        ATF(strWhtSpcPidFName, strWhiteSpacePids, "UNIX", ErrMsg, 500)
    End Sub
#End Region

#Region "_NO MARK TYPE"
    ''' <summary>
    ''' Flags a station whose first note line comes before any "_MARKER" line at column 8. A station
    ''' with no note lines is never flagged.
    ''' </summary>
    Public Sub FindNoMkType(ByVal strDatFileName As String, _
                                         ByVal strNoMkPidFName As String, _
                                         ByRef intNumPids As Integer, _
                                         ByRef ErrMsg As String)
        ' Finds and records (in text file) pids that do not have a mark type specified.
        Dim blnIsNoMkPid As Boolean  ' flags whether the current pid doesn't have a mark type
        Dim intDatFileNum As Integer, intNoMkPidCount As Integer, intI As Integer
        Dim strCurrentPid As String, strCurrentLine As String
        Dim strNoMkPids(0) As String
        Dim blnDummy As Boolean

        strCurrentPid = ""
        strCurrentLine = ""

        ErrMsg = ""
        If strDatFileName = "" Then ErrMsg = "No .dat file open!" : Exit Sub

        intDatFileNum = FreeFile()
        FileOpen(intDatFileNum, strDatFileName, OpenMode.Input)

        frmMain.Pb.Visible = True
        frmMain.Pb.Value = 0
        frmMain.Pb.Maximum = UBound(arrDsDataIndex) + 1

        Do Until EOF(intDatFileNum)
            strCurrentLine = LineInput(intDatFileNum)
            If Left(strCurrentLine, 1) = "1" Or Left(strCurrentLine, 1) = "*" Then  ' first line of new station
                ' The flag is True once a marker line has been seen or the PID has already been
                ' recorded; the station start clears it.
                blnIsNoMkPid = False
                If frmMain.Pb.Value < frmMain.Pb.Maximum Then frmMain.Pb.Value += 1
            ElseIf Mid(strCurrentLine, 8, 7) = "  PID  " Then  ' pid line
                strCurrentPid = Mid(strCurrentLine, 25, 6)
            ElseIf Mid(strCurrentLine, 8, 7) = "_MARKER" Then ' marker type line
                blnIsNoMkPid = True
            ElseIf Mid(strCurrentLine, 8, 1) = "'" Then    ' description line
                If blnIsNoMkPid = False Then
                    ReDim Preserve strNoMkPids(intNoMkPidCount)
                    strNoMkPids(intNoMkPidCount) = strCurrentPid
                    intNoMkPidCount = intNoMkPidCount + 1
                    ' Setting the flag after recording stops later note lines from adding the same
                    ' PID again.
                    blnIsNoMkPid = True
                End If
            End If
        Loop
        FileClose()
        frmMain.Pb.Visible = False
        SortStringList(strNoMkPids, 1)
        blnDummy = RemDupsAndBlanksInArray(strNoMkPids)
        If strNoMkPids(0) <> "" Then intNumPids = UBound(strNoMkPids) + 1

        ATF(strNoMkPidFName, strNoMkPids, "UNIX", ErrMsg, 100)
    End Sub
#End Region

#Region "ZERO SET CLASS"
    ''' <summary>
    ''' Reads the two-character number after "_MARKER" and flags the station when a later "_SETTING:
    ''' 0" line follows a value above zero. Unlike the other checks it does not return a count.
    ''' </summary>
    Public Sub FindZeroSetClass(ByVal strDatFilename As String, _
                                      ByVal strZeroPidFName As String, _
                                      ByRef ErrMsg As String)
        Dim intDatFileNum As Integer, intZeroSetClass As Integer
        Dim intI As Integer, intZeroPidCount As Integer
        Dim strCurrentLine As String, strCurrentPid As String
        Dim strPrevLine As String, strZeroPids(0) As String
        Dim blnDummy As Boolean

        strCurrentLine = ""
        strPrevLine = ""
        strCurrentPid = ""

        ErrMsg = ""

        If strDatFilename = "" Then ErrMsg = "No .dat file open!" : Exit Sub

        intDatFileNum = FreeFile()
        FileOpen(intDatFileNum, strDatFilename, OpenMode.Input)

        frmMain.Pb.Visible = True
        frmMain.Pb.Value = 0
        frmMain.Pb.Maximum = UBound(arrDsDataIndex) + 1

        Do Until EOF(intDatFileNum)
            strPrevLine = LineInput(intDatFileNum)
            If Left(strPrevLine, 1) = "1" Or Left((strPrevLine), 1) = "*" Then  ' first line of new station
                ' The value is cleared at each station start, so a setting line only sees the
                ' marker value of its own station.
                strCurrentLine = strPrevLine : intZeroSetClass = 0
                If frmMain.Pb.Value < frmMain.Pb.Maximum Then frmMain.Pb.Value += 1
            ElseIf Mid(strPrevLine, 8, 7) = "  PID  " Then  ' pid line
                strCurrentPid = Mid(strPrevLine, 25, 6)
            ElseIf Mid(strPrevLine, 8, 7) = "_MARKER" Then  ' mark type line
                ' Val reads the leading digits of columns 17-18, so "12" gives 12, while blanks or
                ' a leading letter give 0, which is never flagged.
                intZeroSetClass = CInt(Val(Mid(strPrevLine, 17, 2)))
            ElseIf Mid(strPrevLine, 8, 11) = "_SETTING: 0" Then  ' setting line
                ' A setting line that appears before the marker line sees 0 and is not flagged.
                If intZeroSetClass > 0 Then
                    ReDim Preserve strZeroPids(intZeroPidCount)
                    strZeroPids(intZeroPidCount) = strCurrentPid
                    intZeroPidCount = intZeroPidCount + 1
                End If
            End If
        Loop
        FileClose()
        frmMain.Pb.Visible = False
        SortStringList(strZeroPids, 1)
        blnDummy = RemDupsAndBlanksInArray(strZeroPids)

        ' The file is written with "DOS" where every other check here passes "UNIX".
        ATF(strZeroPidFName, strZeroPids, "DOS", ErrMsg, 100)
    End Sub
#End Region

End Module
