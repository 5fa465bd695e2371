' Builds and uses a fixed-width index of marks in a datasheet text file so that one mark's
' description can later be read straight from the file. CreateMarkIndex reads the .dat file line
' by line and collects flags from each mark's indented lines. When the next "1" line begins, it
' writes one index line holding those flags and the 1-based position where the mark's text starts.
' A final line holds the file length. GetDsData and DeletePid join arrDsDataIndex, find a PID and
' take that record's start and the next record's start as a character range, which they read or
' blank out. LoadNdxFile refills arrDsDataIndex from a saved index, and AddDsData appends raw text
' to the .dat file.
Imports System.IO
Imports System.Math
Imports VB = Microsoft.VisualBasic

Partial Module modDsdata

    Public Sub CreateMarkIndex(ByRef DsDataFile As String, ByRef NdxFile As String, ByRef ErrMsg As String)
        Dim DsDatFile As Short
        Dim DsNdxFile As Short
        Dim DsIndex As Integer

        Dim Pid As String
        Dim strNdx As String
        Dim strAgency As String
        Dim strDesigNar As String
        Dim strTidal As String
        Dim strState As String
        Dim strOrder As String
        Dim strOrder3 As String
        Dim strReferenced As String
        Dim strLatitude As String
        Dim strLongitude As String
        Dim dblNetAccuracy As Double
        Dim TempString As String
        Dim DsLine As String
        Dim DsDescLine As String
        Dim RecOffSet As Integer
        Dim DateMonument As String
        Dim UpdateDate As String

        Dim strDsdepth As String
        Dim strRefObj As String
        Dim ValidBluebook As String
        Dim ValidMarker As String
        Dim strDtMn As String
        Dim strDtRecov As String
        Dim strDtVsbl As String

        Dim strSum As String
        Dim ValidPhotos As String
        Dim strKmz As String
        Dim arrPhotos() As String
        Dim strPhotoString As String
        Dim intListOrder As Integer

        ' initialize variables
        strNdx = ""
        DateMonument = ""
        strDtVsbl = ""
        strState = ""
        ValidBluebook = ""
        strDesigNar = ""
        strAgency = ""
        strReferenced = ""
        strOrder = ""
        strDsdepth = ""
        strLatitude = ""
        strLongitude = ""
        strRefObj = ""
        ValidPhotos = ""
        Pid = ""
        DsLine = ""
        strKmz = ""
        ValidMarker = ""
        TempString = ""
        strTidal = ""
        strOrder3 = ""
        strDtRecov = ""
        strDtMn = ""
        strPhotoString = ""
        UpdateDate = ""
        DsDescLine = ""
        strSum = ""
        ReDim arrPhotos(0)

        On Error GoTo ErrorHandler

        ' initialize default photo location
        If gblPhotoDir = "" Then
            ' Photos are looked for in the current directory unless a folder was set earlier, and
            ' the "sk.jpg" check below uses the same folder.
            gblPhotoDir = My.Computer.FileSystem.CurrentDirectory & "\"
        End If

        ' Put the file names in everything if it present into a array
        If System.IO.Directory.Exists(gblPhotoDir) Then
            Dim s() As String
            ' Only the first six characters of each .jpg name are kept, uppercased and joined with
            ' spaces, so a mark counts as photographed when its PID appears in strPhotoString.
            s = System.IO.Directory.GetFiles(gblPhotoDir, "*.jpg")
            For j As Short = VB.LBound(s) To VB.UBound(s)
                strSum = VB.Left(Path.GetFileName(s(j)), 6)
                ReDim Preserve arrPhotos(j)
                arrPhotos(j) = VB.UCase(strSum)
            Next j
            strPhotoString = VB.Join(arrPhotos)
        End If

        ' Open .DAT file as an input file.
        DsDatFile = FreeFile()
        FileOpen(DsDatFile, DsDataFile, OpenMode.Input)

        With frmMain.Pb
            .Value = 0
            ' The bar gets one step per 4800 bytes of input, and each mark written below adds one
            ' step up to that cap, so a 480,000-byte file gives a maximum of 100.
            .Maximum = LOF(DsDatFile) \ 4800
            .Visible = True
        End With

        ' Set mouse over message and point at Pb.
        frmMain.ToolStripStatusLabel1.Text = "Creating mark index..."

        ' Open Index file as an output file.
        DsNdxFile = FreeFile()
        FileOpen(DsNdxFile, NdxFile, OpenMode.Output)

        'initialize record arrays to null - new records
        '   can be added rather than assigning index values
        '   (variable length records)
        Erase arrDsDataIndex
        ' The fields are filled with blanks of their column widths so that every index line keeps
        ' the same layout and the offset columns stay at fixed positions.
        strNdx = Space(5)
        DateMonument = Space(6)
        strOrder = " "
        strOrder3 = " "
        strLatitude = Space(14)
        strLongitude = Space(15)
        strDesigNar = " "
        strTidal = " "
        strAgency = " "
        dblNetAccuracy = 0
        strRefObj = " "
        ValidBluebook = " "
        strReferenced = " "
        ValidMarker = " "
        ValidPhotos = " "
        strKmz = " "
        strDtVsbl = " "
        strState = " "
        strDtRecov = Space(4)
        strDtMn = Space(4)
        strDsdepth = " "
        Pid = ""

        ' Record offset in the data file
        intListOrder = 1
        ' intListOrder is the 1-based character position where the current mark starts, and
        ' RecOffSet counts the length of that mark's lines so far. Each line is assumed to end in
        ' a two-character CRLF, which is the +2 in every length update.
        Do While Not EOF(DsDatFile)
            ' Read each line of the file.
            DsLine = LineInput(DsDatFile)

            ' Before the first PID is seen, blank and PROGRAM header lines only move the start
            ' position forward, so the first mark's offset skips past them.
            If Left(DsLine, 25) = Space(25) Or DsLine = "" Then
                ' Blank line. Could be at end of file, or a blank line in
                '   the middle of a description.
                If Pid = "" Then intListOrder = intListOrder + Len(DsLine) + 2
            ElseIf Left(DsLine, 7) = "PROGRAM" Then
                ' Prog description line.
                If Pid = "" Then intListOrder = intListOrder + Len(DsLine) + 2
            ElseIf Left(DsLine, 7) = ("1      ") Then
                ' First record ( alltic ) in a multi-record group.
                If Pid = "" Then
                    ' This is the first sets of 1 record in the descriptions.
                    RecOffSet = Len(DsLine) + 2
                    ' Only the first "1" line sets UpdateDate, from column 55 onward, and it is
                    ' shown as the download date when indexing finishes.
                    UpdateDate = Trim(Mid(DsLine, 55))
                Else
                    ' this is the second set of 1 records in the desc
                    ' write the data

                    If InStr(1, strPhotoString, Pid, vbBinaryCompare) > 1 Then
                        ValidPhotos = "Y"
                    ElseIf ValidPhotos = "W" Then
                        ValidPhotos = "W"

                    Else
                        ValidPhotos = " "
                    End If
                    ' begin kmz code
                    If File.Exists(gblPhotoDir & Pid & "sk.jpg") Then
                        strKmz = "Y"
                    Else
                        strKmz = " "
                    End If

                    ' Get reference object info.
                    If Trim(ValidMarker) = "" Then
                        ' Words are matched with spaces around them, and a space was added to the
                        ' designation when it was stored, so a trailing " TOWER" still matches.
                        ' This rule is used only when no marker or stability code set a value.
                        If (InStr(1, strDesigNar, " TANK ", vbBinaryCompare) > 0) Or (InStr(1, strDesigNar, " SPIRE ", vbBinaryCompare) > 0) _
                              Or (InStr(1, strDesigNar, " MAST ", vbBinaryCompare) > 0) Or (InStr(1, strDesigNar, " TOWER ", vbBinaryCompare) > 0) _
                              Or (InStr(1, strDesigNar, " STACK ", vbBinaryCompare) > 0) Or (InStr(1, strDesigNar, " ANTENNA ", vbBinaryCompare) > 0) _
                              Or (InStr(1, strDesigNar, " BEACON ", vbBinaryCompare) > 0) Then
                            ValidMarker = "L"
                        End If
                    End If

                    ReDim Preserve arrDsDataIndex(DsIndex)
                    ' With the designation, state and date fields at widths 30, 23 and 6,
                    ' everything before the offset totals 134 characters. The 9-digit offset
                    ' therefore begins 134 characters after the PID. Each line is 151 characters
                    ' long, so after joining with a space the next record starts 152 characters
                    ' later.
                    arrDsDataIndex(DsIndex) = Pid & " " & strOrder & " " & strOrder3 & " " & strLatitude & " " & strLongitude & " " & _
                                      Fmt3(strDesigNar, 30) & " " & Fmt3(strState, 23) & " " & strTidal & " " & strAgency & " " & strRefObj & " " & _
                                      ValidBluebook & " " & strReferenced & " " & strDsdepth & " " & ValidMarker & " " & ValidPhotos & " " & strKmz & " " & _
                                      strDtMn & " " & strDtRecov & " " & strDtVsbl & " " & DateMonument & " " & intListOrder.ToString("000000000") & " " & strNdx & " |"

                    ' Write index.
                    PrintLine(DsNdxFile, arrDsDataIndex(DsIndex))
                    ' The next mark begins right after the one just written, and the current "1"
                    ' line becomes the first part of its length.
                    intListOrder = intListOrder + RecOffSet
                    RecOffSet = Len(DsLine) + 2
                    DsIndex = DsIndex + 1
                    ' reinitalize variables
                    strOrder = " "
                    strOrder3 = " "
                    strLatitude = Space(14)
                    strLongitude = Space(15)
                    dblNetAccuracy = 0
                    strTidal = " "
                    strAgency = " "
                    strRefObj = " "
                    ValidBluebook = " "
                    strReferenced = " "
                    ValidMarker = " "
                    ValidPhotos = " "
                    strKmz = " "
                    strDtVsbl = " "
                    strDsdepth = " "
                    strDtMn = Space(4)
                    strDtRecov = Space(4)
                    strNdx = Space(5)
                    DateMonument = Space(6)
                    ' This reset gives the next mark blank flags. Pid, strDesigNar and strState
                    ' are not reset here and keep their values until they are overwritten.
                    If frmMain.Pb.Value < frmMain.Pb.Maximum Then
                        frmMain.Pb.Value += 1
                    End If
                End If
            ElseIf Left(DsLine, 1) = " " Then
                ' Info is a continuation of the previous line i.e.:
                '    POSITION -  N302337.79 W0823411.24     NAD 83/90
                RecOffSet = RecOffSet + Len(DsLine) + 2
                ' here we are looking for information
                If Mid(DsLine, 9, 6) = " CORS " Then
                    ValidBluebook = "C"
                End If

                If Mid(DsLine, 9, 5) = " FBN " Then
                    strAgency = "F"
                End If
                If Mid(DsLine, 9, 5) = " CBN " Then
                    strAgency = "C"
                End If
                If Mid(DsLine, 9, 6) = " PACS " Then
                    strRefObj = "P"
                End If
                If Mid(DsLine, 9, 6) = " SACS " Then
                    strRefObj = "S"
                End If
                If Mid(DsLine, 9, 8) = " HT_MOD " Then
                    strDsdepth = "H"
                End If
                If Mid(DsLine, 9, 10) = " TIDAL BM " Then
                    strTidal = "T"
                End If
                If Mid(DsLine, 9, 13) = " WATER LEVEL " Then
                    strTidal = "W"
                End If

                If Mid(DsLine, 9, 14) = " DESIGNATION -" Then
                    strDesigNar = (Mid(DsLine, 25, 35) & " ")
                End If
                ' A PID is taken only when columns 25 to 30 are not blank, and setting it also
                ' switches the blank-line and "1" line handling above into per-mark mode.
                If Mid(DsLine, 8, 6) = "  PID " And Trim(Mid(DsLine, 25, 6)) <> "" Then
                    Pid = Mid(DsLine, 25, 6)
                End If
                If Mid(DsLine, 9, 14) = " STATE/COUNTY-" Then
                    strState = Mid(DsLine, 28, 18)
                ElseIf Mid(DsLine, 22, 10) = " POSITION-" Then
                    strLatitude = Mid(DsLine, 33, 14)
                    strLongitude = Mid(DsLine, 51, 15)
                ElseIf Mid(DsLine, 9, 9) = " NETWORK " Then
                    strOrder = "0"
                    ' CDbl raises an error on non-numeric text, which sends control to
                    ' ErrorHandler and stops indexing. For example, " 1.5 " is stored as "01.50".
                    dblNetAccuracy = CDbl(Mid(DsLine, 55, 5))
                    strNdx = dblNetAccuracy.ToString("00.00")
                ElseIf Mid(DsLine, 9, 11) = "Photographs" Then ' Verfies if at least 1 photo exists
                    ValidPhotos = "W"
                ElseIf Mid(DsLine, 9, 12) = " HORZ ORDER " Then
                    If Mid(DsLine, 29, 7) = "SPECIAL" Then
                        strOrder = "S"
                    End If
                    If Mid(DsLine, 29, 1) = "A" Then
                        strOrder = "A"
                    End If
                    If Mid(DsLine, 29, 1) = "B" Then
                        strOrder = "B"
                    End If
                    If Mid(DsLine, 29, 5) = "FIRST" Then
                        strOrder = "1"
                    End If
                    If Mid(DsLine, 29, 6) = "SECOND" Then
                        strOrder = "2"
                    End If
                    If Mid(DsLine, 29, 5) = "THIRD" Then
                        strOrder = "3"
                    End If
                ElseIf Mid(DsLine, 9, 12) = " VERT ORDER " Then
                    If Mid(DsLine, 29, 5) = "FIRST" Then
                        strOrder3 = "1"
                    End If
                    If Mid(DsLine, 29, 6) = "SECOND" Then
                        strOrder3 = "2"
                    End If
                    If Mid(DsLine, 29, 5) = "THIRD" Then
                        strOrder3 = "3"
                    End If
                    If Mid(DsLine, 31, 6) = "POSTED" Then
                        strOrder3 = "P"
                    End If
                ElseIf Mid(DsLine, 8, 8) = "_MARKER:" Then
                    ' Contains the reference station code.
                    If IsNumeric(Mid(DsLine, 17, 2)) And Mid(DsLine, 17, 2) <> "71" Then
                        ValidMarker = "L"
                    End If
                ElseIf Mid(DsLine, 8, 12) = "_STABILITY: " Then
                    ValidMarker = Mid(DsLine, 20, 1)
                ElseIf Mid(DsLine, 8, 12) = "_SATELLITE: " Then
                    If InStr(20, DsLine, "NOT SUITABLE") > 0 Then
                        strReferenced = "N"
                    Else
                        strReferenced = "Y"
                    End If
                ElseIf Mid(DsLine, 9, 9) = " HISTORY " Then
                    ' Monumented or first-observed rows give the monument year and the condition
                    ' "G". Other rows give the recovery year and first condition letter, with S
                    ' mapped to O and M to N. A column-header row, whose year column reads "Date",
                    ' clears both.
                    If Mid(DsLine, 33, 10) = "MONUMENTED" Or Mid(DsLine, 33, 14) = "FIRST OBSERVED" Then
                        strDtMn = Mid(DsLine, 24, 4)
                        strDtVsbl = "G"
                    Else
                        If Mid(DsLine, 24, 4) <> "Date" Then
                            strDtRecov = Mid(DsLine, 24, 4)
                            strDtVsbl = Mid(DsLine, 33, 1)
                            If strDtVsbl = "S" Then
                                strDtVsbl = "O"
                            End If
                            If strDtVsbl = "M" Then
                                strDtVsbl = "N"
                            End If
                        Else
                            strDtRecov = "    "
                            strDtVsbl = " "
                        End If
                    End If
                    DateMonument = Fmt3(Mid(DsLine, 50, 6), 6)

                End If
            Else
                ' Lines starting with any other character still count toward the mark's length, so
                ' the next mark's offset stays correct.
                RecOffSet = RecOffSet + Len(DsLine) + 2
            End If
        Loop

        ' The loop writes a mark only when the following "1" line appears, so the last mark in the
        ' file is written here with the same steps.
        If InStr(1, strPhotoString, Pid, vbBinaryCompare) > 1 Then
            ValidPhotos = "Y"
        ElseIf ValidPhotos = "W" Then
            ValidPhotos = "W"

        Else
            ValidPhotos = " "
        End If
        ' begin kmz code
        If File.Exists(gblPhotoDir & Pid & "sk.jpg") Then
            strKmz = "Y"
        Else
            strKmz = " "
        End If


        ' Save
        ReDim Preserve arrDsDataIndex(DsIndex + 1)

        arrDsDataIndex(DsIndex) = Pid & " " & strOrder & " " & strOrder3 & " " & strLatitude & " " & strLongitude & " " & _
                                  Fmt3(strDesigNar, 30) & " " & Fmt3(strState, 23) & " " & strTidal & " " & strAgency & " " & strRefObj & " " & _
                                  ValidBluebook & " " & strReferenced & " " & strDsdepth & " " & ValidMarker & " " & ValidPhotos & " " & strKmz & " " & _
                                  strDtMn & " " & strDtRecov & " " & strDtVsbl & " " & DateMonument & " " & intListOrder.ToString("000000000") & " " & strNdx & " |"

        ' Write index
        PrintLine(DsNdxFile, arrDsDataIndex(DsIndex))
        intListOrder = intListOrder + RecOffSet

        ' The trailer puts the file length in the same column as a record's offset. A lookup 152
        ' characters past the last mark therefore finds where that mark ends.
        arrDsDataIndex(DsIndex + 1) = (Space(134) & LOF(DsDatFile).ToString("000000000") & (Space(6)) & " |")
        PrintLine(DsNdxFile, arrDsDataIndex(DsIndex + 1)) ' Write total file size.

        FileClose(DsDatFile, DsNdxFile)
        frmMain.Pb.Visible = False
        frmMain.sbStatusBar.Items(0).Text = "Download date: " & UpdateDate
        Exit Sub

ErrorHandler:
        ' FileClose with no arguments closes every open file, including whichever of the two was
        ' open when the error happened.
        FileClose()
        frmMain.Pb.Visible = False
        frmMain.ToolStripStatusLabel1.Text = ""
        MsgBox(Err.Description, vbCritical, "Create Mark Index")
    End Sub

    Public Sub GetDsData(ByRef DsDataFile As String, ByRef strPID As String, ByRef strDesc As String, ByRef ErrMsg As String)
        Dim DatFile As Short
        Dim DescLength As Integer
        Dim DescStart As Integer
        Dim EndDesc As Integer
        Dim llIndex As Integer
        Dim strData As String

        ErrMsg = ""
        strData = ""
        ' Search memory for pid.
        If strPID = "" Then Exit Sub
        ' The index is joined with single spaces, matching the 152-character spacing that
        ' CreateMarkIndex builds between records. The first place strPID occurs in this text is
        ' taken as the record start.
        strData = Join(arrDsDataIndex)
        llIndex = InStr(1, strData, strPID)

        'if pid exisits determine its length
        If llIndex > 0 Then
            ' Val returns 0 for blank or non-numeric text, and a start of 0 skips the read below.
            ' For example, a start of 1001 and a next start of 3501 read 2500 characters.
            DescStart = Val(Mid(strData, llIndex + 134, 9))
            EndDesc = Val(Mid(strData, llIndex + 286, 9))
            DescLength = EndDesc - DescStart
        Else
            ' pid is not present.
            ErrMsg = "PID not found!"
            Exit Sub
        End If

        ' return data from .dat file
        If File.Exists(DsDataFile) = True And DescStart > 0 Then
            DatFile = FreeFile()
            If DescLength > 0 Then
                FileOpen(DatFile, DsDataFile, OpenMode.Binary)
                ' In Binary mode, FileGet reads as many characters as the string already holds, so
                ' this pre-sizing decides how much text is returned.
                strDesc = Space(DescLength)
                FileGet(DatFile, strDesc, DescStart, False)
                FileClose(DatFile)
            Else
                ErrMsg = "Invalid description Length!"
            End If
        End If
    End Sub

    Public Sub LoadNdxFile(ByRef NdxFile As String)
        Dim NdxFn As Short
        Dim ntFile As String

        ntFile = ""

        ' Load index file into array
        NdxFn = FreeFile()
        FileOpen(NdxFn, NdxFile, OpenMode.Input)
        ' read all lines in file
        ntFile = InputString(NdxFn, LOF(NdxFn))

        FileClose(NdxFn)
        ' split the data into individual records.
        arrDsDataIndex = Split(ntFile, vbCrLf)
    End Sub
    Public Sub DeletePid(ByRef DatFile As String, ByRef strPID As String, ByRef ErrMsg As String)
        Dim Temp As String
        Dim strBlank As String
        Dim NewLength As Integer
        Dim LlTempFn As Short
        Dim OldLength As Integer
        Dim TempLlIndex As Integer
        Dim LlIndex As Integer

        Temp = ""
        strBlank = ""
        On Error GoTo ErrorHandler
        ErrMsg = ""
        Temp = ""
        ' find pid

        Temp = Join(arrDsDataIndex)
        ' The mark is found in the in-memory index and not in the .dat file, so the index must be
        ' loaded or built first. The index itself is not changed here.
        LlIndex = InStr(1, Temp, strPID)
        ErrMsg = "Unable to open .dat file for writing."
        If LlIndex > 0 Then
            ' An offset of 0 is treated as position 1 so that FilePut gets a valid 1-based
            ' position.
            TempLlIndex = Val(Mid(Temp, LlIndex + 134, 9))
            If TempLlIndex = 0 Then TempLlIndex = 1
            OldLength = Val(Mid(Temp, LlIndex + 286, 9)) - TempLlIndex
            ' The record is replaced by spaces followed by CRLF, which is two characters shorter
            ' than the record plus the line break. The file length and the positions of all later
            ' records stay the same. For example, a 500-character record becomes 498 spaces plus
            ' CRLF.
            NewLength = OldLength - 2

            ' Records of four characters or fewer are left as they are, but the call still reports
            ' success.
            If NewLength > 2 Then
                strBlank = Space(NewLength) & vbCrLf
                LlTempFn = FreeFile()

                FileOpen(LlTempFn, DatFile, OpenMode.Binary)
                FilePut(LlTempFn, strBlank, TempLlIndex, False)
                FileClose(LlTempFn)
            End If

            ErrMsg = ""
            Exit Sub
        End If

        ErrMsg = "PID not found!"
        Exit Sub

ErrorHandler:

        ' The error text replaces the preset message, and FileClose() closes any file left open by
        ' the failed write.
        ErrMsg = Err.Description
        FileClose()
    End Sub

    Public Sub AddDsData(ByRef DatFile As String, ByRef strData As String, ByRef ErrMsg As String)
        Dim DatFn As Short

        On Error GoTo ErrorHandler
        ' The message is set before opening the file so that the failure dialog has context. It is
        ' cleared only after the append succeeds.
        ErrMsg = "Unable to open .dat file for writing."
        ' Add to .dat file at the end
        '   of the file.

        DatFn = FreeFile()

        FileOpen(DatFn, DatFile, OpenMode.Append)
        ' PrintLine adds a line break after the text. This only appends to the file, and
        ' arrDsDataIndex does not change.
        PrintLine(DatFn, strData)
        FileClose(DatFn)
        ErrMsg = ""
        Exit Sub

ErrorHandler:
        FileClose()
        MsgBox(ErrMsg & vbCrLf & Err.Description)
    End Sub
End Module
