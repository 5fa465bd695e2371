' Handles the tab control and the two text boxes of the recovery text form. One tab shows
' historical text as read-only, and the other holds the descriptive text the user edits. Switching
' to the history tab loads its text once, from Desc when working offline or through GetIntHistText
' using the PID on frmRecovery, and hides the editing commands and menus. Typing a letter or digit
' in the history box moves to the edit tab and carries the character over, while the edit box
' reformats the phrase before the cursor through AutoFormat. ApproxLocation builds a sentence from
' a fixed-width town list that names the nearest towns with their distances and compass
' directions.
Partial Friend Class frmRecoveryText
    Inherits System.Windows.Forms.Form

    Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        ' bs is the tab being left: 0 (history) when the edit tab (1) is chosen, and the other way round.
        Dim bs As Short = 1 - SSTab1.SelectedIndex

        Dim strDbValue As String
        Dim strIntHtText As String

        'THIS ROUTINE IS THE SELECTED INDEX CHANGED EVENT FOR THE TAB CONTROL ON THE
        'FORM TEXT DESCRIPTION FORM.

        strDbValue = ""
        strIntHtText = ""
        On Error GoTo ErrorHandler
        ' Leaving the history tab means the edit tab is now shown, so the editing buttons and
        ' menus come back.
        If bs = 0 Then
            cmdClear.Visible = True
            cmdClose.Visible = True
            cmdFormat.Visible = True
            cmdChkSpell.Visible = True
            mnuEdit.Enabled = True
            mnuInsert.Enabled = True
            mnuTemplate.Enabled = True
        Else
            ' History is fetched only while the box is empty, so switching tabs again does not
            ' query a second time. F11 in the history box forces a reload.
            If Trim(txtViewHist.Text) = "" Then
                'READ THE HISTORICAL TEXT AND DISPLAY IT
                If blnWorkOffline Then
                    txtViewHist.Text = Trim(Desc.HistoricalText)
                Else
                    Dim strPid As String
                    strPid = frmRecovery.cboPid.Text
                    ' GetIntHistText fills strIntHtText. A non-empty strDbValue is treated as a
                    ' failure, and the handler shows it under the error description.
                    GetIntHistText(strPid, strIntHtText, gblTimeOut, strDbValue)
                    If strDbValue = "" Then
                        txtViewHist.Text = strIntHtText
                    Else
                        GoTo ErrorHandler
                    End If
                End If
            End If
            ' The edit controls are hidden while history is shown, so the history tab cannot be
            ' changed through them.
            cmdClear.Visible = False
            cmdClose.Visible = False
            cmdFormat.Visible = False
            cmdChkSpell.Visible = False
            mnuEdit.Enabled = False
            mnuInsert.Enabled = False
            mnuTemplate.Enabled = False
        End If

        Exit Sub

ErrorHandler:
        ' FileClose with no arguments closes every file opened through FileOpen, so nothing is
        ' left open after a failure.
        FileClose()

        MsgBox(Err.Description & vbCrLf & strDbValue)

    End Sub

    Private Sub txtViewFile_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtViewFile.TextChanged
        On Error Resume Next
        ' Any edit restores black text and clears the form Tag. Other code may use the Tag as a
        ' marker.
        txtViewFile.ForeColor = System.Drawing.Color.Black
        Me.Tag = ""
        If Len(Trim(Desc.DescriptiveText)) <> Len(txtViewFile.Text) Then
        End If

    End Sub
    ''' <summary>
    ''' Reads the town list, keeps towns in strState within 200000 m of the point, and sorts them by
    ''' distance. Phrase is set to a sentence naming the NumTowns nearest towns, optionally led by
    ''' the county seat. NumTowns is clamped while the sentence is built and restored before a
    ''' normal exit.
    ''' </summary>
    Sub ApproxLocation(ByRef LatRad1 As Double, ByRef LonRad1 As Double, ByRef Phrase As String, ByRef NumTowns As Short, ByRef strCounty As String, ByRef strState As String)
        'THIS ROUTINE IS A BY DEFAULT PUBLIC OR GLOBAL ROUTINE
        'THE BY DEFAULT PUBLIC KEYWORD CAN BE OMITTED.
        'THE DISTANCE SET TO 200000 METERS IS FURTHER THAN 25 MILES.
        'USING LATLONADJ, TRIAL YIELDED THAT THIS DISTANCE GAVE THE GREATEST NUMBER
        'OF TOWNS IN JAFFREY.
        Dim PHmx1 As Double
        Dim PHconmx1 As Double
        Dim PHdismx1 As Double
        Dim Azi As Double
        Dim BackAzi As Double
        Dim AziDeg As Double
        Dim strVal As String = ""
        Dim FileNum As Integer
        Dim Index As Short
        Dim Index2 As Short
        Dim lat1 As Double
        Dim lon1 As Double
        Dim no As Short
        Dim strFileText As String = ""
        Dim varFileArray() As String
        Dim varTownArray() As String
        Dim varCoArray() As String
        Dim varStArray() As String
        Dim varDistArray() As Double
        Dim varMidStateArray() As String
        Dim varCc1Array() As String
        Dim TmpTownAry As String = ""
        Dim TmpCoAry As String = ""
        Dim TmpBeaAry As String = ""
        Dim TmpDistAry As Double
        Dim TmpMidStateAry As String = ""
        Dim TmpCc1Ary As String = ""

        'ROUTINE RETURNS ONE OR TWO OR THREE TOWNS WITHIN NUM MILES OF
        'THE GIVEN LAT LONG
        ReDim varTownArray(0)
        ReDim varCoArray(0)
        ReDim varStArray(0)
        ReDim varDistArray(0)
        ReDim varMidStateArray(0)
        ReDim varCc1Array(0)

        On Error GoTo ErrorHandler
        Dim TSaveTowns As Short
        TSaveTowns = NumTowns
        ' The current edit text is saved in strLastDTxt before the sentence is built.
        strLastDTxt = txtViewFile.Text

        ' A zero latitude or longitude counts as "no position", and Phrase comes back empty.
        If LatRad1 = 0 Or LonRad1 = 0 Then
            Phrase = ""
            Exit Sub
        End If

        FileNum = FreeFile()
        FileOpen(FileNum, SupportFilePath & "Towns.txt", OpenMode.Input)
        ' The whole file is read at once and split into lines on CRLF. Fixed columns are used
        ' below: name 1–28, latitude sign 29, latitude DDMMSS 30–35, longitude DDDMMSS 36–42, flag
        ' 44, state 46–47, county 49–73.
        strFileText = InputString(FileNum, LOF(FileNum))
        FileClose(FileNum)
        varFileArray = Split(strFileText, vbCrLf)
        For Index = LBound(varFileArray) To UBound(varFileArray)

            If Mid(varFileArray(Index), 46, 2) = strState Then
                'CONVERT STRPOPTOWN FROM DDMMSS TO RADIANS
                PHmx1 = Val(Mid(varFileArray(Index), 30, 2)) + Val(Mid(varFileArray(Index), 32, 2)) / 60 + Val(Mid(varFileArray(Index), 34, 2)) / 3600
                If Mid(varFileArray(Index), 29, 1) = "-" Then
                    PHmx1 = -(PHmx1)
                End If
                PHconmx1 = Val(Mid(varFileArray(Index), 36, 3)) + Val(Mid(varFileArray(Index), 39, 2)) / 60 + Val(Mid(varFileArray(Index), 41, 2)) / 3600
                lat1 = DegToRad(PHmx1)
                lon1 = DegToRad(PHconmx1)
                ' Both longitudes are passed with their signs flipped. GeoInv2 returns the
                ' distance in meters in PHdismx1 and the back azimuth in radians.
                GeoInv2(LatRad1, -LonRad1, lat1, -lon1, Azi, BackAzi, PHdismx1, strVal)

                If (PHdismx1 < 200000) Then
                    ' Index 0 of each parallel array stays unused, and towns are stored from 1 to
                    ' no.
                    no = no + 1
                    ReDim Preserve varTownArray(no)
                    ReDim Preserve varCoArray(no)
                    ReDim Preserve varStArray(no)
                    ReDim Preserve varDistArray(no)
                    ReDim Preserve varMidStateArray(no)
                    ReDim Preserve varCc1Array(no)
                    varTownArray(no) = Microsoft.VisualBasic.Left(varFileArray(Index), 28)
                    varCc1Array(no) = Mid(varFileArray(Index), 44, 1)
                    varMidStateArray(no) = Mid(varFileArray(Index), 46, 2)
                    varCoArray(no) = Mid(varFileArray(Index), 49, 25)
                    AziDeg = RadToDeg(BackAzi)
                    ' The back azimuth is binned into 16 compass sectors, each 22.5° wide and
                    ' centred on a point. For example, 100° falls in 78.75–101.25 and gives "EAST
                    ' OF ". The 348.75–360 range wraps back to NORTH.
                    If AziDeg >= 0 And AziDeg < 11.25 Then
                        varStArray(no) = "NORTH OF "
                    End If
                    If AziDeg >= 11.25 And AziDeg < 33.75 Then
                        varStArray(no) = "NORTH-NORTHEAST OF "
                    End If
                    If AziDeg >= 33.75 And AziDeg < 56.25 Then
                        varStArray(no) = "NORTHEAST OF "
                    End If
                    If AziDeg >= 56.25 And AziDeg < 78.75 Then
                        varStArray(no) = "EAST-NORTHEAST OF "
                    End If
                    If AziDeg >= 78.75 And AziDeg < 101.25 Then
                        varStArray(no) = "EAST OF "
                    End If
                    If AziDeg >= 101.25 And AziDeg < 123.75 Then
                        varStArray(no) = "EAST-SOUTHEAST OF "
                    End If
                    If AziDeg >= 123.75 And AziDeg < 146.25 Then
                        varStArray(no) = "SOUTHEAST OF "
                    End If
                    If AziDeg >= 146.25 And AziDeg < 168.75 Then
                        varStArray(no) = "SOUTH-SOUTHEAST OF "
                    End If
                    If AziDeg >= 168.75 And AziDeg < 191.25 Then
                        varStArray(no) = "SOUTH OF "
                    End If
                    If AziDeg >= 191.25 And AziDeg < 213.75 Then
                        varStArray(no) = "SOUTH-SOUTHWEST OF "
                    End If
                    If AziDeg >= 213.75 And AziDeg < 236.25 Then
                        varStArray(no) = "SOUTHWEST OF "
                    End If
                    If AziDeg >= 236.25 And AziDeg < 258.75 Then
                        varStArray(no) = "WEST-SOUTHWEST OF "
                    End If
                    If AziDeg >= 258.75 And AziDeg < 281.25 Then
                        varStArray(no) = "WEST OF "
                    End If
                    If AziDeg >= 281.25 And AziDeg < 303.75 Then
                        varStArray(no) = "WEST-NORTHWEST OF "
                    End If
                    If AziDeg >= 303.75 And AziDeg < 326.25 Then
                        varStArray(no) = "NORTHWEST OF "
                    End If
                    If AziDeg >= 326.25 And AziDeg < 348.75 Then
                        varStArray(no) = "NORTH-NORTHWEST OF "
                    End If
                    If AziDeg >= 348.75 And AziDeg < 360 Then
                        varStArray(no) = "NORTH OF "
                    End If
                    ' Meters are converted to feet and then to miles. For example, 10000 m is
                    ' 32808.3 ft, which gives 6.21 mi.
                    varDistArray(no) = (PHdismx1 * 3.28083333333333) / 5280

                End If
            End If
        Next

        If no = 0 Then
            Phrase = "No towns"
            Exit Sub
        End If

        ' Insertion sort on distance that moves all six parallel arrays together. After the inner
        ' loop, Index2 is the slot just below the insert point. It is 0 if the loop ran out, so
        ' the town lands at Index2 + 1.
        For Index = 2 To no
            TmpDistAry = varDistArray(Index)
            TmpBeaAry = varStArray(Index)
            TmpTownAry = varTownArray(Index)
            TmpCoAry = varCoArray(Index)
            TmpMidStateAry = varMidStateArray(Index)
            TmpCc1Ary = varCc1Array(Index)
            For Index2 = Index - 1 To 1 Step -1
                ' Ties stop the shift, so equal distances keep their file order.
                If TmpDistAry >= varDistArray(Index2) Then Exit For
                varDistArray(Index2 + 1) = varDistArray(Index2)
                varStArray(Index2 + 1) = varStArray(Index2)
                varTownArray(Index2 + 1) = varTownArray(Index2)
                varCoArray(Index2 + 1) = varCoArray(Index2)
                varMidStateArray(Index2 + 1) = varMidStateArray(Index2)
                varCc1Array(Index2 + 1) = varCc1Array(Index2)
            Next
            varDistArray(Index2 + 1) = TmpDistAry
            varStArray(Index2 + 1) = TmpBeaAry
            varTownArray(Index2 + 1) = TmpTownAry
            varCoArray(Index2 + 1) = TmpCoAry
            varMidStateArray(Index2 + 1) = TmpMidStateAry
            varCc1Array(Index2 + 1) = TmpCc1Ary
        Next

        If blnUseMark = True Then
            Phrase = "THE MARK IS LOCATED ABOUT "
        Else
            Phrase = "THE STATION IS LOCATED ABOUT "
        End If

        If mnuIncCoSeat.Checked = True Then
            For Index = 1 To UBound(varTownArray)
                ' The county seat is the first sorted town whose county and state match and whose
                ' flag column holds "S". Only the first match is used, because of Exit For.
                If varCoArray(Index) = strCounty And varMidStateArray(Index) = strState And varCc1Array(Index) = "S" Then
                    If gblUnits = "METERS" Then
                        Phrase = Phrase & Format(varDistArray(Index) * 1.61, "#####0.0") & " KM (" & Format(varDistArray(Index), "#####0.0") & " MI) " & varStArray(Index) & Trim(varTownArray(Index))
                    Else
                        Phrase = Phrase & Format(varDistArray(Index), "#####0.0") & " MI (" & Format(varDistArray(Index) * 1.61, "#####0.0") & " KM) " & varStArray(Index) & Trim(varTownArray(Index))
                    End If
                    ' The separator after the seat is a comma when more towns remain and a full
                    ' stop when it was the only town.
                    Phrase = Phrase & If(UBound(varTownArray) > 1, ", ", ".  ")
                    ' The seat is taken out of the list, so the towns below do not repeat it.
                    For Index2 = Index To UBound(varTownArray) - 1
                        varDistArray(Index2) = varDistArray(Index2 + 1)
                        varStArray(Index2) = varStArray(Index2 + 1)
                        varTownArray(Index2) = varTownArray(Index2 + 1)
                    Next
                    ' Shrinking the town array lowers the count that NumTowns is clamped to below.
                    ReDim Preserve varTownArray(UBound(varTownArray) - 1)
                    Exit For

                End If
            Next Index

        End If
        ' NumTowns is capped at the number of towns found. For example, asking for 3 with only 2
        ' found prints 2.
        If UBound(varTownArray) < NumTowns Then NumTowns = UBound(varTownArray)

        ' The loop runs from the farthest chosen town down to the nearest, so the nearest comes
        ' last. With 3 towns the phrase reads "…TOWN3, …TOWN2 AND …TOWN1.  ".
        For Index = NumTowns To 1 Step -1

            ' Kilometres use a factor of 1.61 per mile. gblUnits decides which unit is printed
            ' first, with the other in brackets.
            If varDistArray(Index) > 0.6 And (Not varTownArray(Index) = "") Then 'greater than 3000 feet? then show value
                If gblUnits = "METERS" Then
                    Phrase = Phrase & Format(varDistArray(Index) * 1.61, "#####0.0") & " KM (" & Format(varDistArray(Index), "#####0.0") & " MI) " & varStArray(Index) & Trim(varTownArray(Index))
                Else
                    Phrase = Phrase & Format(varDistArray(Index), "#####0.0") & " MI (" & Format(varDistArray(Index) * 1.61, "#####0.0") & " KM) " & varStArray(Index) & Trim(varTownArray(Index))
                End If
            Else
                ' A close town is named with the state shown on frmRecovery rather than the state
                ' in the file.
                Phrase = Phrase & "IN THE TOWN OF " & Trim(varTownArray(Index)) & ", " & frmRecovery.cboState.Text
            End If
            If Index > 2 Then
                Phrase = Phrase + ", "
            ElseIf Index = 2 Then
                Phrase = Phrase + " AND "
            ElseIf Index = 1 Then
                Phrase = Phrase & ".  "
            End If
        Next

        NumTowns = TSaveTowns
        Exit Sub

' On error, the open file is closed and the routine returns without restoring NumTowns. Phrase
' keeps whatever had been built so far.
ErrorHandler:
        FileClose()
    End Sub
    ''' <summary>
    ''' When auto-format is on, typing Enter, a comma or a space rewrites the phrase just before the
    ''' cursor through AutoFormat. The two words before that phrase are passed as context. The typed
    ''' key itself is still passed to the box afterwards.
    ''' </summary>
    Private Sub txtViewFile_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtViewFile.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        Const SPC As Short = 32S
        Const CMA As Short = 44S
        Const RET As Short = 13S
        Dim strWord1, strWord2 As String
        Dim intStart As Short
        Dim intSLen As Short
        Dim intLen As Short
        Dim IntCursor As Short
        Dim strSelText As String
        Dim strPhrase, strNewPhrase As String
        strPhrase = ""
        strNewPhrase = ""
        strSelText = ""
        strWord1 = ""
        strWord2 = ""
        On Error GoTo ErrorHandler
        ' A space right after a space skips formatting. KeyUp also writes LastKey, and the space
        ' key code is likewise 32.
        If mnuAutoFormat.Checked = True And LastKey <> SPC Then
            Select Case KeyAscii
                Case RET, CMA, SPC
                    IntCursor = txtViewFile.SelectionStart
                    strSelText = Microsoft.VisualBasic.Left(txtViewFile.Text, IntCursor)
                    'LOCATE THE END OF THE PHRASE TO BE CORRECTED
                    intStart = InStrRev(strSelText, " ")
                    If InStrRev(strSelText, vbLf) > intStart Then
                        intStart = InStrRev(strSelText, vbLf)
                    End If
                    If intStart > 1 Then
                        intSLen = InStrRev(strSelText, " ", intStart - 1)
                    End If
                    'LOCATE END OF SECOND WORD
                    If intSLen > 1 Then
                        'LOCATE END OF FIRST WORD
                        intLen = InStrRev(strSelText, " ", intSLen - 1)
                    End If
                    If intSLen > 0 Then
                        strWord1 = Mid(strSelText, intSLen + 1, intStart - 1 - intSLen)
                        If intLen > 0 Then
                            strWord2 = Mid(strSelText, intLen + 1, intSLen - 1 - intLen)
                        End If
                    End If

                    If IntCursor > 0 Then
                        strPhrase = Trim(Mid(strSelText, intStart + 1, IntCursor - intStart))
                        strNewPhrase = AutoFormat(strPhrase, strWord2, strWord1)
                        If Not strNewPhrase = strPhrase Then
                            ' intStart is the 1-based position of the separator, which equals the
                            ' 0-based index of the phrase's first character. The replacement
                            ' therefore covers exactly the phrase.
                            txtViewFile.SelectionStart = intStart
                            txtViewFile.SelectionLength = Len(strPhrase)
                            txtViewFile.SelectedText = strNewPhrase
                        End If
                    End If
            End Select
        End If
        LastKey = KeyAscii
        GoTo ExitHere

ErrorHandler:
        ' The error path falls through to ExitHere, so the key is still handed back to the text
        ' box.
        FileClose()

        MsgBox(Err.Description, MsgBoxStyle.Critical, My.Application.Info.Title)

ExitHere:
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    Private Sub txtViewFile_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtViewFile.KeyUp
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Const CAPL As Short = 144S
        Dim intCapsLockState As Short

        On Error GoTo ErrorHandler
        If KeyCode = CAPL Then
            intCapsLockState = GetKeyState(CAPL)
            If intCapsLockState <> 0 Then

            End If
        End If
        ' LastKey is shared with KeyPress and ends up holding the code of the last key released.
        LastKey = KeyCode
        Exit Sub

ErrorHandler:
        FileClose()

        MsgBox(Err.Description, MsgBoxStyle.Critical, My.Application.Info.Title)

    End Sub
    Private Sub txtViewFile_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtViewFile.Leave
        ' Leaving the edit box converts all its text to upper case. This change fires TextChanged.
        txtViewFile.Text = UCase(txtViewFile.Text)
    End Sub
    Private Sub txtViewHist_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtViewHist.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Dividing KeyData by &H10000 leaves the modifier bits, and 1 means Shift alone. Shift+C
        ' copies the selected history text to the clipboard.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Const SHIFTKEY As Short = 1S
        Const KEY_COPY As Short = 67S
        Dim strDbValue As String
        Dim strIntHist As String = ""

        strDbValue = ""
        On Error GoTo ErrorHandler
        If KeyCode = KEY_COPY Then
            If Shift = SHIFTKEY Then
                My.Computer.Clipboard.Clear()
                My.Computer.Clipboard.SetText(txtViewHist.SelectedText)
                KeyCode = 0
            End If
        ElseIf KeyCode = System.Windows.Forms.Keys.F11 Then
            'RETRIEVE THE HISTORICAL TEXT FROM THE DATABASE
            If Trim(frmRecovery.cboPid.Text) = "" Then
                'PID REQUIRED
                MsgBox("PID required!", MsgBoxStyle.Exclamation, "View Historical Text For Any Mark")
                Exit Sub
            Else
                Dim strPid As String
                strPid = frmRecovery.cboPid.Text
                GetIntHistText(strPid, strIntHist, gblTimeOut, strDbValue)
            End If
            If strDbValue = "" Then
                txtViewHist.Text = strIntHist
            Else
                GoTo ErrorHandler
            End If
        ElseIf (KeyCode > 47 And KeyCode < 58) Or (KeyCode > 64 And KeyCode < 91) Then
            SSTab1.SelectedIndex = 1
            txtViewFile.Focus()
            txtViewFile.Text = txtViewFile.Text & Chr(KeyCode)
            txtViewFile.SelectionStart = Len(txtViewFile.Text)
            KeyCode = 0
        End If
        Exit Sub

ErrorHandler:
        FileClose()

        MsgBox(Err.Description & vbCrLf & strDbValue)

    End Sub
    Private Sub txtViewHist_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtViewHist.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        ' Typed characters from 48 to 122 are swallowed, so the history box cannot be typed into.
        ' KeyDown has already forwarded letters and digits.
        If KeyAscii > 47 And KeyAscii < 123 Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtViewHist_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtViewHist.TextChanged

    End Sub
End Class
