' Turns a block of text holding coordinate lines into written driving directions, and handles the
' editing menus of the recovery-text form. TurnByTurn walks the lines in order and converts each
' point to radians. It measures each leg with GeoInv2 and builds sentences whose wording depends
' on the one-letter code at column 24 of the previous and current lines. AddDistKMMI or
' AddDistMIKM, chosen by gblUnits, append each accumulated distance. The menu handlers insert
' fixed phrases at the caret through InsertTextString. blnUseMark follows the Use Mark menu check
' and decides whether the text says MARK or STATION, and strLastDTxt gets a copy of txtViewFile
' before each edit.
Partial Friend Class frmRecoveryText
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' strTextIn is read line by line. strTextOut is only appended to, never cleared, so the caller
    ''' sets its starting text and keeps whatever was built if an error stops the loop.
    ''' </summary>
    Private Sub TurnByTurn(ByRef strTextIn As String, ByRef strTextOut As String)

        Dim strDelim() As String
        Dim strTemp As String
        Dim strDistance As String
        Dim strAngle As String
        Dim strMark As String
        Dim strGeoName As String
        Dim strTurn As String
        Dim strScab As String
        Dim strCounty As String
        Dim strState As String
        Dim strConnector As String
        Dim sngDirA() As Double
        Dim sngDirB() As Double
        Dim sngAz1 As Double
        Dim sngAz2 As Double
        Dim sngPrevAz As Double
        Dim sngDist As Double
        Dim sngTotDist As Double
        Dim strLocations As String
        Dim strBearing As String
        Dim strNewDir As String
        Dim i As Short
        Dim j As Short
        Dim c As Short
        Dim strSubMark As String
        Dim strSubL As String
        Dim strSubMarkL As String
        Dim strRP As String
        Dim strFirstRP As String = ""
        Dim strGoodRP As String
        Dim strLatRP As String
        Dim strLongRP As String


        ' Any runtime error jumps to errhand, which closes open files and shows the message;
        ' strTextOut then holds the text built so far.
        On Error GoTo errhand

        ' Copy of the editor text taken before the new directions are produced, as
        ' InsertTextString also does before it edits.
        strLastDTxt = txtViewFile.Text

        ' Reference point latitude from frmRecovery is reformatted only when its decimal point is
        ' the seventh character. For example, 385212.345 becomes "38-52-12.3 ", because Mid keeps
        ' four characters from the fifth and a space is appended. Any other layout leaves an empty
        ' string.
        strLatRP = Trim(frmRecovery.txtLatitude.Text)
        j = InStr(1, strLatRP, ".")
        If j = 7 Then
            strLatRP = Microsoft.VisualBasic.Left(strLatRP, 2) & "-" & Mid(strLatRP, 3, 2) & "-" & Mid(strLatRP, 5, 4) & " "
        Else
            strLatRP = ""
        End If

        ' Longitude is reformatted only when its decimal point is the eighth character, so
        ' 0771234.567 becomes 077-12-34.5. Otherwise the trimmed text is kept as typed.
        strLongRP = Trim(frmRecovery.txtLongitude.Text)
        j = InStr(1, strLongRP, ".")
        If j = 8 Then
            strLongRP = Microsoft.VisualBasic.Left(strLongRP, 3) & "-" & Mid(strLongRP, 4, 2) & "-" & Mid(strLongRP, 6, 4)
        End If


        ' Each CRLF-separated line counts as a point when it has a decimal point at columns 9 and
        ' 21, the seconds of the latitude and longitude fields. All other lines are copied
        ' unchanged to strTextOut.
        strDelim = Split(strTextIn, vbCrLf)
        For j = LBound(strDelim) To UBound(strDelim)
            If Mid(strDelim(j), 9, 1) = "." And Mid(strDelim(j), 21, 1) = "." Then
                ' Blank leading columns (the latitude degrees and minutes, and the longitude
                ' degrees and minutes) are filled from the previous line, so repeated prefixes can
                ' be left out of the input. Each line is patched in place, so the fill carries
                ' forward across several short lines in a row.
                If Microsoft.VisualBasic.Left(strDelim(j), 3) = Space(3) Then
                    Mid(strDelim(j), 1, 3) = Microsoft.VisualBasic.Left(strDelim(j - 1), 3)
                End If
                If Mid(strDelim(j), 4, 3) = Space(3) Then
                    Mid(strDelim(j), 4, 3) = Mid(strDelim(j - 1), 4, 3)
                End If
                If Mid(strDelim(j), 11, 5) = Space(5) Then
                    Mid(strDelim(j), 11, 5) = Mid(strDelim(j - 1), 11, 5)
                End If
                If Mid(strDelim(j), 16, 3) = Space(3) Then
                    Mid(strDelim(j), 16, 3) = Mid(strDelim(j - 1), 16, 3)
                End If
                ' Only lines with a dash at column 3 are used as points; they are also collected
                ' into strLocations for Locations.txt.
                If Mid(strDelim(j), 3, 1) = "-" Then
                    strLocations = strLocations & strDelim(j) & vbCrLf
                    ' Despite the variable names, columns 1-10 hold the latitude and columns 12-22
                    ' the longitude; both are converted by modCalcs.DMSToRad.
                    strDistance = Microsoft.VisualBasic.Left(strDelim(j), 10)
                    strAngle = Mid(strDelim(j), 12, 11)
                    ' strBearing takes the previous point's code, which describes how the leg from
                    ' that point begins. strMark takes the current point's code, which describes
                    ' what the leg reaches.
                    strBearing = strMark
                    strMark = Mid(strDelim(j), 24, 1)
                    ' strSubMarkL is the previous point's description, cut before " IN " when that
                    ' appears from the fourth character on. For example, "US 50 IN TOWN" gives "US
                    ' 50 ", because Left keeps the text through the space.
                    If InStr(4, strSubL, " IN ", vbBinaryCompare) > 0 Then
                        strSubMarkL = Microsoft.VisualBasic.Left(strSubL, InStr(4, strSubL, " IN ", vbBinaryCompare))
                    Else
                        strSubMarkL = strSubL
                    End If
                    strSubL = Trim(Mid(strDelim(j), 26))
                    ' c counts points; the arrays grow with ReDim Preserve and are used from index
                    ' 1, leaving index 0 unused.
                    c = c + 1
                    ReDim Preserve sngDirA(c)
                    sngDirA(c) = modCalcs.DMSToRad(strDistance)
                    ReDim Preserve sngDirB(c)
                    sngDirB(c) = modCalcs.DMSToRad(strAngle)
                    ' The first point only opens the text with a starting landmark chosen by its
                    ' code, since no leg exists yet.
                    If c = 1 Then
                        'PSUEDO TURN
                        Select Case strMark
                            Case "A"
                                ' For an airport the line must contain " AND ". The airport name
                                ' is the description before its first " AND ", and the road name
                                ' becomes the text after the last " AND " in the whole line.
                                If InStr(1, strDelim(j), " AND ") > 0 Then
                                    strGoodRP = Microsoft.VisualBasic.Left(strSubL, InStr(1, strSubL, " AND ") - 1)
                                    strTextOut = strTextOut & "TO REACH FROM THE " & strGoodRP & " AIRPORT, "
                                    strSubL = Mid(strDelim(j), InStrRev(strDelim(j), " AND ") + 5)
                                End If
                            Case "B"
                                strTextOut = strTextOut & "TO REACH FROM THE " & strSubL & " BRIDGE, "
                            Case "C", "J"
                                strTextOut = strTextOut & "TO REACH FROM THE JUNCTION OF " & strSubL & ", "
                            Case "H"
                                strTextOut = strTextOut & "TO REACH FROM THE COURTHOUSE IN " & strSubL & ", "
                            Case "P"
                                strTextOut = strTextOut & "TO REACH FROM THE POST OFFICE IN " & strSubL & ", "
                            Case "I"
                                strTextOut = strTextOut & "TO REACH FROM THE INTERSECTION OF " & strSubL & ", "
                        End Select
                        ' The code is cleared so the second point's strBearing is empty and its
                        ' leg starts with a plain GO phrase.
                        strMark = ""
                        If InStr(1, strDelim(j), " AND ") > 0 Then
                            strSubL = Mid(strDelim(j), InStrRev(strDelim(j), " AND ") + 5)
                        End If
                    Else
                        ' Gets the distance and forward azimuth from the previous point to this
                        ' one, with longitudes passed negated. sngTotDist adds up each leg, so
                        ' legs joined at a bend are reported as one distance.
                        GeoInv2(sngDirA(c - 1), -sngDirB(c - 1), sngDirA(c), -sngDirB(c), sngAz1, sngAz2, sngDist, strGeoName)
                        sngTotDist = sngTotDist + sngDist
                        ' The azimuth becomes a compass heading through CompassDir, then its
                        ' spelled-out wording through ExpCompDir.
                        strTurn = CompassDir(sngAz1)
                        strTurn = ExpCompDir(strTurn)
                        ' The lead-in for this leg depends on the previous point's code. The turn
                        ' is judged by TurnDir, going from the previous leg's azimuth sngPrevAz to
                        ' this one.
                        Select Case strBearing
                            Case " ", ""
                                If Trim(strSubMarkL) <> "" Then
                                    strTextOut = strTextOut & "GO " & strTurn & " ON " & strSubMarkL & " FOR "
                                Else
                                    strTextOut = strTextOut & "GO " & strTurn & " FOR "
                                End If
                            ' At a bend no new lead-in is written, so the sentence from the
                            ' earlier leg stays open and its distance keeps adding up.
                            Case "B"
                            Case "F"
                                If TurnDir(sngPrevAz, sngAz1) = "STRAIGHT" Then
                                    strTextOut = strTextOut & "CONTINUE STRAIGHT AND GO " & strTurn & " ON " & strSubMarkL & " FOR "
                                Else
                                    strTextOut = strTextOut & "BEAR " & TurnDir(sngPrevAz, sngAz1) & " AND GO " & strTurn & " ON " & strSubMarkL & " FOR "
                                End If
                            Case "A", "C", "G", "I", "J", "R", "T", "X"
                                If TurnDir(sngPrevAz, sngAz1) = "STRAIGHT" Then
                                    ' When the previous description already begins with CONTINUE,
                                    ' it is used as the whole lead-in instead of being prefixed
                                    ' with CONTINUE STRAIGHT AHEAD ON.
                                    If Microsoft.VisualBasic.Left(strSubMarkL, 8) <> "CONTINUE" Then
                                        strTextOut = strTextOut & "CONTINUE STRAIGHT AHEAD ON " & strSubMarkL & " FOR "
                                    Else
                                        strTextOut = strTextOut & strSubMarkL & " FOR "
                                    End If
                                Else
                                    strTextOut = strTextOut & "TURN " & TurnDir(sngPrevAz, sngAz1) & " AND GO " & strTurn & " ON " & strSubMarkL & " FOR "
                                End If
                            Case "P"
                                strTextOut = strTextOut & "GO " & strTurn & " ON " & strSubMarkL & ", CONTINUING FOR "
                            ' The side-road case first finishes the sentence left open by the
                            ' earlier "TO A SIDE ROAD ON THE " with the turn side, then starts the
                            ' turn sentence.
                            Case "S"
                                strTextOut = strTextOut & TurnDir(sngPrevAz, sngAz1) & ".  " & "TURN " & TurnDir(sngPrevAz, sngAz1) & " AND GO " & strTurn & " ON " & strSubMarkL & " FOR "
                        End Select
                        ' The current point's code closes the sentence with the running distance
                        ' and a landmark, and each landmark case then resets sngTotDist to 0. B
                        ' and any unlisted code leave the distance running. Example: legs of 900 m
                        ' and 709.3 m across a bend give 1609.3, written miles-first as 1.00 MI
                        ' (1.61 KM).
                        Select Case strMark
                            Case "B" ' at a bend
                            Case "F" 'at a fork
                                If gblUnits = "METERS" Then
                                    strTextOut = AddDistKMMI(sngTotDist, strTextOut) & " TO A FORK.  "
                                Else
                                    strTextOut = AddDistMIKM(sngTotDist, strTextOut) & " TO A FORK.  "
                                End If
                                sngTotDist = 0
                            Case "G" 'at a gate
                                If gblUnits = "METERS" Then
                                    strTextOut = AddDistKMMI(sngTotDist, strTextOut) & " TO A GATE.  "
                                Else
                                    strTextOut = AddDistMIKM(sngTotDist, strTextOut) & " TO A GATE.  "
                                End If
                                sngTotDist = 0
                            Case "I" 'at an intersection
                                If gblUnits = "METERS" Then
                                    strTextOut = AddDistKMMI(sngTotDist, strTextOut) & " TO AN INTERSECTION.  "
                                Else
                                    strTextOut = AddDistMIKM(sngTotDist, strTextOut) & " TO AN INTERSECTION.  "
                                End If
                                sngTotDist = 0
                            Case "J" 'at a junction
                                If gblUnits = "METERS" Then
                                    strTextOut = AddDistKMMI(sngTotDist, strTextOut) & " TO A JUNCTION.  "
                                Else
                                    strTextOut = AddDistMIKM(sngTotDist, strTextOut) & " TO A JUNCTION.  "
                                End If
                                sngTotDist = 0
                            Case "A" 'at an airport
                                If gblUnits = "METERS" Then
                                    strTextOut = AddDistKMMI(sngTotDist, strTextOut) & " TO AN AIRPORT.  "
                                Else
                                    strTextOut = AddDistMIKM(sngTotDist, strTextOut) & " TO AN AIRPORT.  "
                                End If
                                sngTotDist = 0
                            Case "M"
                                ' At the mark, the frmRecovery reference point is added as point
                                ' c+1. The direction from the current point to it, compared with
                                ' the leg just driven, tells whether the mark is straight ahead or
                                ' to one side. The distance written is sngTotDist, which leaves
                                ' out this last GeoInv2 distance.
                                ReDim Preserve sngDirA(c + 1)
                                ReDim Preserve sngDirB(c + 1)
                                sngDirA(c + 1) = modCalcs.DMSToRad(strLatRP)
                                sngDirB(c + 1) = modCalcs.DMSToRad(strLongRP)
                                sngPrevAz = sngAz1
                                GeoInv2(sngDirA(c), -sngDirB(c), sngDirA(c + 1), -sngDirB(c + 1), sngAz1, sngAz2, sngDist, strGeoName)
                                If gblUnits = "METERS" Then
                                    If TurnDir(sngPrevAz, sngAz1) = "STRAIGHT" Then
                                        strTextOut = AddDistKMMI(sngTotDist, strTextOut) & " TO THE MARK STRAIGHT AHEAD"
                                        ' strSubL, the current point's description, names where
                                        ' the mark is.
                                        If strSubL <> "" Then
                                            strTextOut = strTextOut & " AT " & strSubL
                                        End If
                                        strTextOut = strTextOut & "." & vbCrLf & vbCrLf
                                    Else
                                        strTextOut = AddDistKMMI(sngTotDist, strTextOut) & " TO THE MARK ON THE " & TurnDir(sngPrevAz, sngAz1)
                                        If strSubL <> "" Then
                                            strTextOut = strTextOut & " AT " & strSubL
                                        End If
                                        strTextOut = strTextOut & "." & vbCrLf & vbCrLf
                                    End If
                                Else
                                    If TurnDir(sngPrevAz, sngAz1) = "STRAIGHT" Then
                                        strTextOut = AddDistMIKM(sngTotDist, strTextOut) & " TO THE MARK STRAIGHT AHEAD"
                                        If strSubL <> "" Then
                                            strTextOut = strTextOut & " AT " & strSubL
                                        End If
                                        strTextOut = strTextOut & "." & vbCrLf & vbCrLf
                                    Else
                                        strTextOut = AddDistMIKM(sngTotDist, strTextOut) & " TO THE MARK ON THE " & TurnDir(sngPrevAz, sngAz1)
                                        If strSubL <> "" Then
                                            strTextOut = strTextOut & " AT " & strSubL
                                        End If
                                        strTextOut = strTextOut & "." & vbCrLf & vbCrLf
                                    End If
                                End If
                                ' With Use Station selected, " MARK " is replaced throughout all
                                ' of the output built so far, not only in this sentence.
                                If Not blnUseMark Then
                                    strTextOut = Replace(strTextOut, " MARK ", " STATION ")
                                    strTextOut = Replace(strTextOut, " MARK. ", " STATION. ")
                                End If
                                sngTotDist = 0
                            Case "P" 'a ramp
                                If gblUnits = "METERS" Then
                                    strTextOut = AddDistKMMI(sngTotDist, strTextOut) & " TO A RAMP.  "
                                Else
                                    strTextOut = AddDistMIKM(sngTotDist, strTextOut) & " TO A RAMP.  "
                                End If
                                sngTotDist = 0
                            Case "R" 'at a reverse "Y" fork
                                If gblUnits = "METERS" Then
                                    strTextOut = AddDistKMMI(sngTotDist, strTextOut) & " TO A REVERSE 'Y' FORK.  "
                                Else
                                    strTextOut = AddDistMIKM(sngTotDist, strTextOut) & " TO A REVERSE 'Y' FORK.  "
                                End If
                                sngTotDist = 0
                            Case "S" 'at a side road
                                If gblUnits = "METERS" Then
                                    strTextOut = AddDistKMMI(sngTotDist, strTextOut) & " TO A SIDE ROAD ON THE "
                                Else
                                    strTextOut = AddDistMIKM(sngTotDist, strTextOut) & " TO A SIDE ROAD ON THE "
                                End If
                                sngTotDist = 0
                            Case "T" 'at a T-intersection
                                If gblUnits = "METERS" Then
                                    strTextOut = AddDistKMMI(sngTotDist, strTextOut) & " TO A T-INTERSECTION.  "
                                Else
                                    strTextOut = AddDistMIKM(sngTotDist, strTextOut) & " TO A T-INTERSECTION.  "
                                End If
                                sngTotDist = 0
                            Case "X", "C" 'at a crossroads
                                If gblUnits = "METERS" Then
                                    strTextOut = AddDistKMMI(sngTotDist, strTextOut) & " TO A CROSSROADS.  "
                                Else
                                    strTextOut = AddDistMIKM(sngTotDist, strTextOut) & " TO A CROSSROADS.  "
                                End If
                                sngTotDist = 0
                        End Select
                        ' This leg's azimuth (toward the mark in the M case) becomes the reference
                        ' for the next turn decision.
                        sngPrevAz = sngAz1
                    End If
                End If
            Else
                strTextOut = strTextOut & strDelim(j) & vbCrLf
            End If
        Next

        ' Point lines are written to Locations.txt in gblAppDataFolder only when at least one was
        ' found; OpenMode.Output replaces any existing file.
        If Trim(strLocations) <> "" Then
            i = FreeFile()
            FileOpen(i, gblAppDataFolder & "Locations.txt", OpenMode.Output)
            PrintLine(i, strLocations)
            FileClose(i)
        End If

Exit Sub

errhand:

        ' FileClose with no arguments closes every file opened with FileOpen, so Locations.txt is
        ' not left open after a failed write.
        FileClose()
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' TotDist is in meters: miles = meters × 0.0006214 and kilometers = meters ÷ 1000, each
    ''' written with two decimals. This version is used when gblUnits is not METERS.
    ''' </summary>
    Public Function AddDistMIKM(ByVal TotDist As Double, ByVal strText As String) As String

        Dim strDist As String
        Dim KM As Double
        Dim MI As Double

        strDist = strText
        MI = TotDist * 0.0006214
        strDist = strDist & MI.ToString("##0.00") & " MI ("
        KM = TotDist / 1000
        strDist = strDist & KM.ToString("##0.00") & " KM)"
        AddDistMIKM = strDist

    End Function

    ''' <summary>
    ''' Same conversion as AddDistMIKM but with kilometers first; for example, 5000 gives 5.00 KM
    ''' (3.11 MI).
    ''' </summary>
    Public Function AddDistKMMI(ByVal TotDist As Double, ByVal strText As String) As String

        Dim strDist As String
        Dim MI As Double
        Dim KM As Double

        strDist = strText
        KM = TotDist / 1000
        strDist = strDist & KM.ToString("##0.00") & " KM ("
        MI = TotDist * 0.0006214
        strDist = strDist & MI.ToString("##0.00") & " MI)"
        AddDistKMMI = strDist

    End Function

    ''' <summary>
    ''' Inserts the standard phrase at the caret, worded for MARK or STATION according to
    ''' blnUseMark.
    ''' </summary>
    Public Sub mnuUnableToLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnableToLoc.Click

        If blnUseMark Then
            InsertTextString("INSUFFICIENT REFERENCE OBJECTS EXIST TO LOCATE THE MARK.")
        Else
            InsertTextString("INSUFFICIENT REFERENCE OBJECTS EXIST TO LOCATE THE STATION.")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the high-tide note.
    ''' </summary>
    Public Sub mnuUnderWater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUnderWater.Click

        If blnUseMark Then
            InsertTextString("NOTE-THE MARK IS UNDER WATER AT HIGH TIDE.")
        Else
            InsertTextString("NOTE-THE STATION IS UNDER WATER AT HIGH TIDE.")
        End If
    End Sub
	
    Public Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click

        ' Any error raised by Undo is ignored.
        On Error Resume Next
        txtViewFile.Undo()

    End Sub
	
    ''' <summary>
    ''' The two menu checks are kept opposite to each other. The new Use Mark state is saved with
    ''' SaveSetting under the application title and copied to blnUseMark.
    ''' </summary>
    Public Sub mnuUseMark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUseMark.Click

        If mnuUseMark.Checked Then
            mnuUseMark.Checked = False
            mnuUseStation.Checked = True
        Else
            mnuUseMark.Checked = True
            mnuUseStation.Checked = False
        End If
        SaveSetting(My.Application.Info.Title, "Setting", "UseMark", CStr(mnuUseMark.Checked))
        blnUseMark = mnuUseMark.Checked

    End Sub

    ''' <summary>
    ''' Works the same way as mnuUseMark_Click and also stores mnuUseMark's state, so the single
    ''' UseMark setting covers both menus.
    ''' </summary>
    Public Sub mnuUseStation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUseStation.Click

        If mnuUseStation.Checked Then
            mnuUseStation.Checked = False
            mnuUseMark.Checked = True
        Else
            mnuUseStation.Checked = True
            mnuUseMark.Checked = False
        End If
        SaveSetting(My.Application.Info.Title, "Setting", "UseMark", CStr(mnuUseMark.Checked))
        blnUseMark = mnuUseMark.Checked

    End Sub

    ''' <summary>
    ''' Phrase is ByRef, so a variable passed in is itself rewritten when MARK is replaced.
    ''' </summary>
    Public Sub InsertTextString(ByRef Phrase As String)

        Dim LeftText As String
        Dim RightText As String
        Dim i As Integer
        Dim j As Integer

        LeftText = ""
        RightText = ""

        If blnUseMark Then
        Else
            Phrase = Replace(Phrase, "MARK", "STATION")
        End If

        strLastDTxt = txtViewFile.Text
        ' The caret position splits the text. Everything before it is kept, but after it only the
        ' text up to the last non-space character, so trailing spaces and line breaks are dropped.
        ' Any selected text stays in place.
        i = txtViewFile.SelectionStart
        ' For example, "ABC  " with the caret at 1 keeps "A" and "BC". A caret inside the trailing
        ' blanks makes j negative, which is clamped to 0.
        j = Len(RTrim(txtViewFile.Text)) - i
        If j < 0 Then j = 0
        LeftText = Microsoft.VisualBasic.Left(txtViewFile.Text, i)
        RightText = Mid(txtViewFile.Text, i + 1, j)
        txtViewFile.Text = LeftText & Phrase & RightText
        ' The caret lands just after the inserted phrase, and Undo is enabled.
        txtViewFile.SelectionStart = i + Len(Phrase)
        mnuUndo.Enabled = True

    End Sub
End Class
