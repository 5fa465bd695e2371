' Checks a pipe-delimited photo problem file against the database record by record, logging each
' removal to a .rpt report. It then either writes delete statements to a .sql file or writes the
' surviving lines back over the source file. The helpers below work on description text. One reads
' latitude and longitude for a PID from arrDsDataIndex. One uppercases a single description and
' substitutes characters in it. One rejoins a range of " TEXT=" lines into paragraphs, passes them
' through FormatText and rewraps them into the same array slots at about 70 characters.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Partial Module modDsdata

    ''' <summary>
    ''' The first prompt decides the output. Yes writes only the .sql file and leaves the source
    ''' file as it was. No deletes any old .sql file and rewrites the source without the removed
    ''' lines.
    ''' </summary>
    Public Sub ChkPhotoProblemFile(ByRef strRptFName As String, ByVal intTimeOut As Integer, ByRef ErrMsg As String)
        'use to verify if PIDS from photo problem log exist in database
        Dim i As Integer, j As Integer, k As Object
        Dim strSql As String, arrSqlOut() As String
        Dim arrPIDsInDB() As String, arrIIDSInDB() As String, arrCmts() As String, arrPID() As String
        Dim arrIntPhotoList() As String
        Dim arrPhotoList() As Object
        Dim strPP, strTmp As String
        Dim blnCreateSQL As Boolean
        Dim blnMatch As Boolean
        Dim f As Short, intActv As Short
        Dim intPhoto As Integer, intJob As Integer
        Dim strPID As String, strFrame As String, strDsFile As String
        Dim strJob As String, strLine As String, strIID As String
        Dim strDir As String
        Dim strSqlFile As String, strComment As String, strDate As String
        Dim strLat, strLon As String
        Dim LP As Single

        ReDim arrPIDsInDB(0)
        ReDim arrIIDSInDB(0)
        ReDim arrCmts(0)
        ReDim arrIntPhotoList(0)

        On Error GoTo ErrHandler

        If MsgBox("Create SQL statements?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            blnCreateSQL = True
        End If

        strDir = GetSetting(My.Application.Info.Title, "Settings", "LastHHDirectory")
        ErrMsg = ""
        With frmMain.OFD1
            .Filter = "Text Files (*pr.txt)|*pr.txt"
            .Title = "Check Photo Problem File"
            If System.IO.Directory.Exists(strDir) Then
                .InitialDirectory = strDir
            Else
                .InitialDirectory = "c:\"
            End If
            .FileName = ""
            .DefaultExt = "txt"
            .ShowDialog()
            strDsFile = .FileName
        End With
        ' A cancelled dialog leaves FileName empty, and the path arithmetic here or on the next
        ' lines then raises an error that goes to ErrHandler.
        SaveSetting(My.Application.Info.Title, "Settings", "LastHHDirectory", System.IO.Path.GetDirectoryName(frmMain.OFD1.FileName))
        ' Both names drop the last four characters of the chosen path. For example,
        ' C:\HH\AB12pr.txt gives C:\HH\AB12pr.rpt and c:\hh\ab12pr.sql, because only the SQL name
        ' is lowercased.
        strRptFName = Left(strDsFile, Len(strDsFile) - 4) & ".rpt"
        strSqlFile = LCase(Left(strDsFile, Len(strDsFile) - 4)) & ".sql"
        ' The loop treats arrPIDsInDB as the file's records, one pipe-delimited line per element.
        ' An error from FTA returns before the report is opened.
        FTA(strDsFile, arrPIDsInDB, strLine, ErrMsg)
        If ErrMsg <> "" Then Exit Sub

        With frmMain
            ' The maximum is the last index, so setting Pb.Value = i stays in range for every
            ' record.
            .Pb.Maximum = UBound(arrPIDsInDB)
            .Pb.Value = 0
            .Pb.Visible = True
            .ToolStripStatusLabel1.Text = "Checking file..."
        End With

        ReDim arrPhotoList(0)
        ReDim arrSqlOut(0)
        f = FreeFile()
        ' Output mode overwrites any existing report of the same name on each run.
        FileOpen(f, strRptFName, OpenMode.Output)
        PrintLine(f, "PID              PROBLEM")
        PrintLine(f, "")
        For i = LBound(arrPIDsInDB) To UBound(arrPIDsInDB)
            ' Blank elements are skipped, and so is a one-element array, so its single record gets
            ' no checks.
            If Not (Trim(arrPIDsInDB(i)) = "") And Not (UBound(arrPIDsInDB) = 0) Then
                frmMain.Pb.Value = i
                ' Only adjacent identical lines are caught, starting at index 2. A line blanked
                ' here still runs through the checks below.
                If i > 1 Then
                    If arrPIDsInDB(i) = arrPIDsInDB(i - 1) Then
                        arrPIDsInDB(i) = ""
                        PrintLine(f, VB.TAB(8), "Duplicate line found & removed.")
                    End If
                End If

                arrPID = Split(arrPIDsInDB(i), "|")
                ' Splitting an empty string gives no elements; the ReDim adds two empty slots so
                ' arrPID(0) can be read.
                If UBound(arrPID) = -1 Then ReDim arrPID(1)
                strPP = arrPID(0)
                ' Only a five-field record sets these variables. The checks below read the IID
                ' from arrPID(3), so they rely on the layout PID|lat|lon|IID|comment.
                If UBound(arrPID) = 4 Then
                    strLat = arrPID(1)
                    strLon = arrPID(2)
                    strIID = arrPID(3)
                    strComment = arrPID(4)
                End If

                If isValidPID(arrPID(0)) Then
                    ' Each accepted IID is compared with this one, and a match blanks the record
                    ' so the same IID is not queried or deleted twice.
                    If i > 0 Then
                        For j = LBound(arrIIDSInDB) To UBound(arrIIDSInDB)
                            If arrPID(3) = arrIIDSInDB(j) Then
                                PrintLine(f, arrPID(3), VB.TAB(8), "Duplicate IID found and removed.")
                                arrPIDsInDB(i) = ""
                            End If
                        Next
                    End If

                    If arrPIDsInDB(i) <> "" Then
                        intPhoto = intPhoto + 1
                        ' intPhoto counts accepted records and doubles as the index of the newest
                        ' IID.
                        ReDim Preserve arrIIDSInDB(intPhoto)
                        arrIIDSInDB(intPhoto) = arrPID(3)
                        GetIntPhotoList(strPP, arrCmts, arrIntPhotoList, intTimeOut, ErrMsg)
                        If ErrMsg <> "" Then
                            ' After a failed lookup the code busy-waits about ten seconds and
                            ' retries once. VB.Timer counts seconds since midnight and resets to
                            ' zero then; the second test ends the wait at once after a reset,
                            ' because Timer drops far below LP - 11.
                            LP = VB.Timer + 10
                            Do While VB.Timer < LP And VB.Timer >= LP - 11 'Timer restarts at midnight
                            Loop
                            GetIntPhotoList(strPP, arrCmts, arrIntPhotoList, intTimeOut, ErrMsg)
                            ' A second failure goes to ErrHandler, leaving the report partly
                            ' written and producing neither the .sql file nor the rewritten
                            ' source.
                            If ErrMsg <> "" Then GoTo ErrHandler
                        End If
                    End If

                    ' An empty first element means no images were listed for this PID, so the
                    ' record is removed without searching for its IID.
                    If arrIntPhotoList(0) = "" Then
                        arrPIDsInDB(i) = ""
                        PrintLine(f, arrPID(0), VB.TAB(8), "IID not found in DB - Removed.")
                    Else
                        blnMatch = False

                        ' A record is kept only if its IID appears somewhere in the returned list.
                        ' For example, IID 4711 against the list {4710, 4711} matches at j = 1.
                        For j = LBound(arrIntPhotoList) To UBound(arrIntPhotoList)
                            If arrPID(3) = arrIntPhotoList(j) Then
                                blnMatch = True
                                Exit For
                            End If
                        Next

                        If Not blnMatch Then
                            arrPIDsInDB(i) = ""
                            PrintLine(f, arrPID(0), VB.TAB(8), "IID not found in DB - Removed.")
                        End If

                        ' The trimmed line is what gets written back in the non-SQL branch.
                        If Right(arrPIDsInDB(i), 1) = " " Then arrPIDsInDB(i) = RTrim(arrPIDsInDB(i))

                        '''''''create SQL file''''''
                        If arrPIDsInDB(i) <> "" And blnCreateSQL Then
                            ' Statements are added from index 1 onward; element 0 stays as ReDim
                            ' created it.
                            ReDim Preserve arrSqlOut(UBound(arrSqlOut) + 1)
                            arrSqlOut(UBound(arrSqlOut)) = "delete from IMAGES where IID = " & arrPID(3)

                        End If
                    End If
                Else
                    arrPIDsInDB(i) = ""
                    PrintLine(f, Fmt3(arrPID(0), 6) & "Invalid PID - Removed.")
                End If
            End If
        Next
        FileClose(f)
        frmMain.Pb.Visible = False
        frmMain.ToolStripStatusLabel1.Text = ""

        ' A single "go" follows all the delete statements, and the SQL file is written with UNIX
        ' line endings. In the other branch any old .sql file goes to the Recycle Bin and the
        ' source is rewritten with DOS endings.
        If blnCreateSQL Then
            ReDim Preserve arrSqlOut(UBound(arrSqlOut) + 1)
            arrSqlOut(UBound(arrSqlOut)) = "go"
            ATF(strSqlFile, arrSqlOut, "UNIX", ErrMsg, 0)
        Else
            If System.IO.File.Exists(strSqlFile) Then
                FileIO.FileSystem.DeleteFile(strSqlFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
            End If
            ATF(strDsFile, arrPIDsInDB, "DOS", ErrMsg, 0)
        End If
        Exit Sub
ErrHandler:
        ' FileClose with no arguments closes every file opened with FileOpen, so the report is
        ' released even after a mid-loop error.
        FileClose()
        frmMain.Pb.Visible = False
        frmMain.ToolStripStatusLabel1.Text = ""
        ' The runtime error text is put ahead of any message from the failed call, so the caller
        ' receives both.
        ErrMsg = Err.Description & vbNewLine & ErrMsg

    End Sub

    ''' <summary>
    ''' Finds the first entry whose first six characters equal strPID. It takes latitude from
    ''' characters 12 to 25 and longitude from 27 to 41, with spaces removed. With no match, strLat
    ''' and strLon keep the caller's values.
    ''' </summary>
    Sub GetLatLonFromArray(ByRef strPID As String, ByRef strLat As String, ByRef strLon As String)
        Dim XP As Integer

        For XP = LBound(arrDsDataIndex) To UBound(arrDsDataIndex)
            If Left(arrDsDataIndex(XP), 6) = strPID Then
                strLat = Mid(arrDsDataIndex(XP), 12, 14)
                strLat = Replace(strLat, " ", "")
                strLon = Mid(arrDsDataIndex(XP), 27, 15)
                strLon = Replace(strLon, " ", "")
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Edits strText in place and returns True if anything changed. Assigning through Mid keeps the
    ''' length fixed during the character pass; only the Replace calls change it.
    ''' </summary>
    Public Function FixBadChrInDescText(ByRef strText As String) As Boolean
        Dim XB As Integer
        ' An empty string returns False unchanged; a lone "$" is cleared and counts as a change.
        If strText = "" Then Exit Function

        FixBadChrInDescText = False

        If strText = "$" Then
            strText = ""
            FixBadChrInDescText = True
            Exit Function
        End If
        ' Only the first matching case runs. Text holding both "USC&GS" and another "&" keeps that
        ' second ampersand until the loop turns it into a space. For example, "N & S" becomes "N
        ' AND S".
        Select Case True
            Case InStr(1, strText, "USC&GS") > 0
                strText = Replace(strText, "USC&GS", "CGS")
                FixBadChrInDescText = True
            Case InStr(1, strText, "USC & GS") > 0
                strText = Replace(strText, "USC & GS", "CGS")
                FixBadChrInDescText = True
            Case InStr(1, strText, " & ") > 0
                strText = Replace(strText, " & ", " AND ")
                FixBadChrInDescText = True
            Case InStr(1, strText, "&") > 0
                strText = Replace(strText, "&", " AND ")
                FixBadChrInDescText = True
        End Select
        ' Characters kept as they are: space, $, apostrophe, parentheses, *, +, comma, hyphen,
        ' codes 46 to 58, = and A to Z. For example, "Mark; near?" becomes "MARK, NEAR@" here,
        ' then "MARK, NEAR".
        For XB = 1 To Len(strText)
            Select Case Asc(Mid(strText, XB, 1))
                Case 32, 36, 39, 40, 41, 42, 43, 44, 45, 46 To 58, 61, 65 To 90    'Good Characters
                    'Do nothing
                Case 34    '"
                    Mid(strText, XB) = "'"
                    FixBadChrInDescText = True
                Case 59   ';
                    Mid(strText, XB) = ","
                    FixBadChrInDescText = True
                Case 60, 63, 64
                    ' Marking <, ? and @ with @ lets the Replace after the loop delete all three.
                    Mid(strText, XB) = "@"
                    FixBadChrInDescText = True
                Case 94, 95
                    Mid(strText, XB) = " "
                    FixBadChrInDescText = True
                Case 97 To 122  'lower case letters
                    Mid(strText, XB) = Chr(Asc(Mid(strText, XB, 1)) - 32)
                    FixBadChrInDescText = True
                Case Else
                    Mid(strText, XB) = " "
                    FixBadChrInDescText = True
            End Select
        Next

        strText = Replace(strText, "@", "")
        ' Text containing "$250" loses every dollar sign. Otherwise each $ becomes two line feeds,
        ' " TEXT=", two line feeds and " TEXT=", which starts new TEXT lines in the output.
        If InStr(strText, "$250") > 0 Then
            strText = Replace(strText, "$", "")
            FixBadChrInDescText = True
            Exit Function
        End If

        If InStr(strText, "$") > 0 Then
            strText = Replace(strText, "$", vbLf & vbLf & " TEXT=" & vbLf & vbLf & " TEXT=")
            FixBadChrInDescText = True
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Reads every second element from intStartLn to intEndLn as " TEXT=" plus text; an element
    ''' that trims to "TEXT=" marks a paragraph break. Unless FormatText returns a message in
    ''' strRet, the whole range is cleared and refilled.
    ''' </summary>
    Public Sub ReformatTextInUpdate(ByRef arrUpDtFile() As String, ByVal intStartLn As Integer, ByVal intEndLn As Integer, Optional ByVal strState As String = "", Optional ByVal blnFormat As Boolean = True)
        '**** ByRef arrUpDtFile() array to be formated
        Dim XA, XB, intSpaceLoc, intParLoc As Integer, intReturnLn As Integer
        '*** intStartLn and intEndLn are assuming that array is exported from OblaLor DEL
        Dim XDes As Integer
        Dim strDescLine, strRet, strTemp, strTempDot As String
        strRet = ""
        strTemp = ""

        intReturnLn = (intEndLn - intStartLn) + 1
        strDescLine = ""
        Dim strNextSixteenLn As String = ""
        Dim strDescOnly As String = ""
        Dim strLineBuf As String = ""
        strTempDot = "." & vbCrLf
        Dim strTempCom As String = "," & vbCrLf
        ' Each pass reads arrUpDtFile(XA + 2), so that index must exist for the last line read.
        For XA = intStartLn To intEndLn Step 2
            If Trim(arrUpDtFile(XA)) <> "TEXT=" Then
                ' Before a "TO REACH" paragraph, the gathered text is made to end its breaks with
                ' a period. If it ends with a comma break, every comma break becomes a period
                ' break. Otherwise every break gets a period, and the inner Replace keeps existing
                ' periods from doubling.
                If Left(arrUpDtFile(XA), 14) = " TEXT=TO REACH" Then
                    If Right(strDescLine, 3) <> strTempDot Then
                        If Right(strDescLine, 3) = strTempCom Then
                            strDescLine = Replace(strDescLine, strTempCom, strTempDot)
                        Else
                            strDescLine = Replace(Replace(strDescLine, strTempDot, vbCrLf), vbCrLf, strTempDot)
                        End If
                    End If
                End If

                ' Mid from position 7 drops the six-character prefix. A line ending in "-" joins
                ' the next without a space, so "BENCH-" and "MARK" give "BENCH-MARK".
                If Right(Trim(arrUpDtFile(XA)), 1) <> "-" Then
                    strDescLine = strDescLine & Trim(Mid(arrUpDtFile(XA), 7)) & " "
                Else
                    strDescLine = strDescLine & Trim(Mid(arrUpDtFile(XA), 7))
                End If
            End If
            ' At a paragraph marker the paragraph ends with CRLF, and XA is advanced past the
            ' marker on top of the normal step of two.
            If Trim(arrUpDtFile(XA + 2)) = "TEXT=" Then
                strDescLine = RTrim(strDescLine) & vbCrLf
                XA = XA + 2
            End If

        Next

        If blnFormat Then
            FormatText(strDescLine, strNextSixteenLn, strRet, strState)
        End If

        ' The text is normalised to bare line feeds so each LF below ends a paragraph.
        strNextSixteenLn = Replace(strNextSixteenLn, vbCrLf, vbLf)
        If strRet <> "" Then
            Exit Sub
        End If

        '##################################################################################
        'Clear arrUpDtFile()
        '##################################################################################

        For XA = intStartLn To intEndLn
            arrUpDtFile(XA) = ""
        Next
        '###########################################################################
        'Enter formated text into arrUpDtFile()
        '###########################################################################
        XA = intStartLn
        ' strLineBuf is the line being built. intSpaceLoc and intParLoc are 1-based positions in
        ' it of the last space and of an open parenthesis to break before.
        For XB = 1 To Len(strNextSixteenLn)

            strDescOnly = Mid(strNextSixteenLn, XB, 1)
            Select Case strDescOnly
                Case Chr(13)
                    MsgBox("")
                Case Chr(10)
                    ' Consecutive line feeds count as one paragraph end. Once XA reaches the last
                    ' slot, later output is appended to that slot rather than moving on.
                    If strTemp <> Chr(10) Then
                        If XA < intEndLn Then
                            arrUpDtFile(XA) = " TEXT=" & Trim(strLineBuf) & Chr(10) & Chr(10) & " TEXT="
                            XA = XA + 2
                        ElseIf arrUpDtFile(XA) = "" Then
                            arrUpDtFile(XA) = " TEXT=" & Trim(strLineBuf) & Chr(10) & Chr(10) & " TEXT="
                        Else
                            arrUpDtFile(XA) = arrUpDtFile(XA) & vbLf & vbLf & " TEXT=" & Trim(strLineBuf) & Chr(10) & Chr(10) & " TEXT="
                        End If
                        strLineBuf = ""
                        intSpaceLoc = 0
                        intParLoc = 0
                    End If
                Case Chr(32)
                    intSpaceLoc = Len(strLineBuf) + 1
                    strLineBuf = strLineBuf & strDescOnly
                    If intParLoc > 0 Then
                        ' A parenthesis more than ten characters behind the latest space is
                        ' forgotten, so a break falls before "(" only while that group is short.
                        If intSpaceLoc - intParLoc > 10 Then
                            intParLoc = 0
                        End If
                    End If
                Case Chr(40)
                    intParLoc = Len(strLineBuf) + 1
                    strLineBuf = strLineBuf & strDescOnly
                Case Chr(41)
                    strLineBuf = strLineBuf & strDescOnly
                    ' A group closed by column 70 fits, so no break before it is needed.
                    If Len(strLineBuf) <= 70 Then
                        intParLoc = 0
                    End If
                Case Else
                    strLineBuf = strLineBuf & strDescOnly
            End Select

            ' XDes counts buffered characters not yet written, and XB moves back so the Next
            ' re-reads them. For example, a 71-character buffer with its last space at 66 writes
            ' 65 characters plus the six-character prefix. Then XDes = 71 - 71 + 5 = 5, and
            ' scanning resumes just after that space.
            If Len(strLineBuf) > 70 Then
                XDes = Len(strLineBuf)
                If XA < intEndLn Then
                    If intParLoc > 0 Then
                        arrUpDtFile(XA) = " TEXT=" & Trim(Left(strLineBuf, intParLoc - 1))
                        XDes = XDes - Len(arrUpDtFile(XA)) + 5
                        XB = XB - XDes
                    ElseIf intSpaceLoc > 0 Then
                        arrUpDtFile(XA) = " TEXT=" & Trim(Left(strLineBuf, intSpaceLoc - 1))
                        XDes = XDes - Len(arrUpDtFile(XA)) + 5
                        XB = XB - XDes
                    End If
                    XA = XA + 2
                    intParLoc = 0
                    intSpaceLoc = 0
                Else
                    If arrUpDtFile(XA) = "" Then
                        If intParLoc > 0 Then
                            arrUpDtFile(XA) = " TEXT=" & Trim(Left(strLineBuf, intParLoc - 1))
                            XDes = XDes - Len(arrUpDtFile(XA)) + 5
                            XB = XB - XDes
                        ElseIf intSpaceLoc > 0 Then
                            arrUpDtFile(XA) = " TEXT=" & Trim(Left(strLineBuf, intSpaceLoc - 1))
                            XDes = XDes - Len(arrUpDtFile(XA)) + 5
                            XB = XB - XDes
                        End If
                        intParLoc = 0
                        intSpaceLoc = 0
                    Else

                        If intParLoc > 0 Then
                            ' Appended pieces carry no prefix, so XDes subtracts only the text
                            ' length. Cutting at intParLoc - 2 makes the character before "("
                            ' start the next line.
                            arrUpDtFile(XA) = arrUpDtFile(XA) & vbLf & vbLf & " TEXT=" & Trim(Left(strLineBuf, intParLoc - 2))

                            XDes = XDes - Len(Trim(Left(strLineBuf, intParLoc - 2)))
                            XB = XB - XDes
                        ElseIf intSpaceLoc > 0 Then
                            arrUpDtFile(XA) = arrUpDtFile(XA) & vbLf & vbLf & " TEXT=" & Trim(Left(strLineBuf, intSpaceLoc - 1))

                            XDes = XDes - Len(Trim(Left(strLineBuf, intSpaceLoc - 1)))
                            XB = XB - XDes
                        Else
                            MsgBox("")
                        End If
                        intParLoc = 0
                        intSpaceLoc = 0
                    End If
                End If

                strLineBuf = ""
            End If
            strTemp = strDescOnly
        Next
        ' Leftover text fills the current slot, or is appended to the last slot if that slot
        ' already holds text.
        If Len(strLineBuf) > 0 Then
            If XA < intEndLn Then
                arrUpDtFile(XA) = " TEXT=" & Trim(strLineBuf)
            Else
                If arrUpDtFile(XA) = "" Then
                    arrUpDtFile(XA) = " TEXT=" & Trim(strLineBuf)
                Else
                    arrUpDtFile(XA) = arrUpDtFile(XA) & vbLf & vbLf & " TEXT=" & Trim(strLineBuf)
                End If
            End If
        End If
    End Sub
End Module
