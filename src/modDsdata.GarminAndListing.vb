' Converts a tab-separated Garmin waypoint export into a pipe-delimited coordinate file, and lists
' the marks found in a fixed-column data file. ConvertGarminHH keeps the Grid, Datum and Header
' values as state while reading, and each Waypoint row is checked against them, so those rows must
' come before any waypoint. GetMarkListing fills the caller's array from index 1 upward.
Option Explicit On
Partial Module modDsdata

    Sub ConvertGarminHH()
        Dim sDatum As String = ""
        Dim fnumGarminFile As Short
        Dim fnumHHCoorFile As Short
        Dim sGarminFileName As String = ""
        Dim sHHCoorFileName As String = ""
        Dim sTemp As String = ""
        Dim sInput As String = ""
        Dim sGrid As String = ""
        Dim iResponse As Short

        Dim sAgcy As String = ""
        Dim itemList() As String
        Dim sEast As String = ""
        Dim sNorth As String = ""
        Dim bGoodHeader As Boolean
        Dim sDefDir As String = ""
        On Error GoTo ErrHandler
        ' The file dialog opens in the last saved directory if it still exists, and otherwise in
        ' c:\.
        sDefDir = GetSetting(My.Application.Info.Title, "Settings", "LastDesDirectory", "")
        With frmMain.OFD1
            .Filter = "Text Files (*.txt)|*.txt"
            .Title = "Open Garmin Waypoint Text File"
            If System.IO.Directory.Exists(sDefDir) Then
                .InitialDirectory = sDefDir
            Else
                .InitialDirectory = "c:\"
            End If
            .FileName = ""
            .DefaultExt = "txt"
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            sGarminFileName = .FileName
        End With
        ' The output name is the GetPathFNameWOExt result for the input with "-hh.txt" appended,
        ' so it sits beside the input.
        sHHCoorFileName = GetPathFNameWOExt(sGarminFileName) & "-hh.txt"
        If System.IO.File.Exists(sHHCoorFileName) Then
            iResponse = MsgBox("File exists." & vbNewLine & "Overwrite?", vbYesNo, "Convert Garmin to HH")
            ' 7 is vbNo, so only No cancels and Yes goes on to overwrite.
            If iResponse = 7 Then
                Exit Sub
            End If
        End If
        'OK let's get agency symbol
        sAgcy = GetSetting(My.Application.Info.Title, "Settings", "RecAgcy", "MDSHA")

        ' If the input box is cancelled it returns an empty string, and that empty agency is saved
        ' and written.
        sAgcy = UCase(InputBox("Enter Agency Symbol:", "Convert Garmin TO HH", sAgcy))
        SaveSetting(My.Application.Info.Title, "Settings", "RecAgcy", sAgcy)


        ' FreeFile returns the lowest unused number, so the first file must be opened before
        ' FreeFile is called again or both handles would be the same.
        fnumGarminFile = FreeFile()
        FileOpen(fnumGarminFile, sGarminFileName, OpenMode.Input)
        fnumHHCoorFile = FreeFile()
        FileOpen(fnumHHCoorFile, sHHCoorFileName, OpenMode.Output)
        Do Until EOF(fnumGarminFile)
            sInput = LineInput(fnumGarminFile)
            If sInput <> "" Then
                itemList = Split(sInput, vbTab)
                Select Case itemList(0)
                    Case "Grid"
                        sGrid = itemList(1)
                    Case "Datum"
                        sDatum = itemList(1)
                    Case ("Header")
                        ' Only fields 1, 3 and 4 are checked, and the header row needs at least
                        ' five tab fields or indexing fails into the error handler.
                        If itemList(1) = "Name" And (itemList(3) = "Type") And (itemList(4) = "Position") Then
                            bGoodHeader = True
                        End If
                    Case ("Waypoint")
                        ' These checks run on every Waypoint row, and a failure closes both files,
                        ' leaving a partly written output.
                        If sGrid <> "Lat/Lon hddd" & Chr(176) & "mm'ss.s""" Then
                            FileClose(fnumGarminFile, fnumHHCoorFile)
                            MsgBox("Invalid grid!", MsgBoxStyle.Critical, "Convert Garmin to HH")
                            Exit Sub
                        End If
                        If sDatum <> "NAD83" Then
                            FileClose(fnumGarminFile, fnumHHCoorFile)
                            MsgBox("Invalid datum!", MsgBoxStyle.Critical, "Convert Garmin to HH")
                            Exit Sub
                        End If
                        If bGoodHeader = False Then
                            FileClose(fnumGarminFile, fnumHHCoorFile)
                            MsgBox("Invalid data format!", MsgBoxStyle.Critical, "Convert Garmin to HH")
                            Exit Sub
                        End If
                        ' Characters 1-11 of the position are taken as northing and characters 13
                        ' onward as easting, with spaces removed. A 9-character easting such as
                        ' "Xabcdefgh" becomes "Xabcdefgh" with a zero after the first character,
                        ' "X0abcdefgh".
                        sNorth = Left(itemList(4), 11)
                        sNorth = Replace(sNorth, " ", "")
                        sEast = Mid(itemList(4), 13)
                        sEast = Replace(sEast, " ", "")
                        If Len(sEast) = 9 Then
                            sEast = Left(sEast, 1) & "0" & Mid(sEast, 2)
                        End If
                        'Save only locations, not lines and polygons
                        If Len(itemList(1)) = 6 And Not IsDate(Left(itemList(2), 9)) Then
                            ' Print does not end the line, so the three calls write one record:
                            ' name|DESCRIPTION|north|east|HH2|agency.
                            Print(fnumHHCoorFile, itemList(1) & "|" & UCase(itemList(2)) & "|")
                            Print(fnumHHCoorFile, sNorth & "|" & sEast & "|")
                            PrintLine(fnumHHCoorFile, "HH2|" & sAgcy)
                        End If
                End Select
            End If
        Loop
        FileClose(fnumGarminFile, fnumHHCoorFile)
        MsgBox("Conversion complete!", MsgBoxStyle.OkOnly, "Convert Garmin Waypoint File")
        Exit Sub
ErrHandler:
        ' FileClose with no arguments closes every open file, not just the two opened here.
        FileClose()
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Each line with "DESIGNAT" at column 10 adds an entry made of columns 2-7 and 25-54. ReDim
    ''' Preserve grows the array by one for each match, so index 0 is never written. If nothing
    ''' matches, arrList is left as passed. With no error handler, open or read errors reach the
    ''' caller.
    ''' </summary>
    Sub GetMarkListing(ByRef DsDataFileName As String, ByRef arrList() As String)
        Dim fnumDSDataFile As Short
        Dim strLine As String = ""
        Dim lListItems As Short

        fnumDSDataFile = FreeFile()
        FileOpen(fnumDSDataFile, DsDataFileName, OpenMode.Input)

        Do Until EOF(fnumDSDataFile)
            strLine = LineInput(fnumDSDataFile)
            If Mid(strLine, 10, 8) = "DESIGNAT" Then
                lListItems = lListItems + 1
                ReDim Preserve arrList(lListItems)
                arrList(lListItems) = Mid(strLine, 2, 6) & " " & Mid(strLine, 25, 30)
            End If
        Loop
        FileClose(fnumDSDataFile)
    End Sub


End Module
