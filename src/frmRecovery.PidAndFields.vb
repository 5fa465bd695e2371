' Drives the recovery form's PID lookup and the field handlers around it. cboPid_Leave loads a
' record offline through GetDsData and GetDsht, or online through GetMkData, then copies the
' shared Desc record into the controls and sets strCurPid. The other handlers select text on
' entry, filter keystrokes, and convert typed positions on F2. They also keep the RecCOP setting,
' check set-phrase words against UserDictionary.txt, and rebuild the surface-type list from
' Monument.dat. cboSurfCat_Leave also hides or shows the surface-detail controls depending on
' whether the category is L.
Option Strict Off
Option Explicit On

Partial Friend Class frmRecovery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hidden with cboSatellite when the surface category is L, and shown again for any other
    ''' category in cboSurfCat_Leave.
    ''' </summary>
    Public WithEvents lblSatellite As System.Windows.Forms.Label

#Region "Private Fiels"
#End Region

#Region "Combo Boxes and Text Boxes"
    ''' <summary>
    ''' Loads the record for the PID typed in the combo when focus leaves it. Both load paths end at
    ''' ExitSub, where the shared Desc record is copied into the controls. Any error text returned
    ''' in strErr jumps to ErrorHandler, which leaves strCurPid unchanged.
    ''' </summary>
    Private Sub cboPid_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPid.Leave

        Dim strLine(), strErr, strGrpCode, strPath, strPid, strFG As String
        Dim Index As Integer

        strErr = ""
        strGrpCode = ""
        strPath = ""
        strPid = ""
        strFG = ""
        On Error GoTo ErrorHandler
        ' Only the first six characters are kept, so "ABC1234" becomes "ABC123" before validation.
        cboPid.Text = Microsoft.VisualBasic.Left(cboPid.Text, 6)
        strPid = Trim(cboPid.Text)
        ' And binds tighter than Or, so this exits for an empty PID, or for the already loaded PID
        ' when a designation is showing. Re-leaving the same PID with a blank designation reloads
        ' it.
        If strPid = "" Or strPid = strCurPid And Trim(txtDesignation.Text) <> "" Then Exit Sub

        '  Check for valid PID
        If Not isValidPID(strPid) Then
            MsgBox("Invalid PID!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Clearform runs before the load, so the PID text is put back afterwards.
        Clearform()
        cboPid.Text = strPid

        If blnWorkOffline Then
            ClearDescVariable()
            frmRecoveryText.txtViewHist.Text = ""
            frmRecoveryText.txtViewFile.Text = ""

            GetDsData(frmMain.DatFile, strPid, strFG, strErr)

            If strErr <> "" Then GoTo ErrorHandler

            ' strFG holds the fetched text, which is split into lines and passed to GetDsht with a
            ' starting index of 1.
            strLine = Split(strFG, vbNewLine)
            Index = 1
            GetDsht(strPid, strLine, Index, True, True, True, True, strErr)
            If strErr <> "" Then GoTo ErrorHandler
            ' strFG is reused here to hold today's date as an eight-digit year-month-day string
            ' for the recovery date box.
            strFG = Format(Today, "yyyyMMdd")
            txtDateRec.Text = strFG
        Else

            If frmMain.blnInHouse And Trim(cboPid.Text) = "" Then
                RecType = 3
                GoTo ExitSub
            End If
            ' If we are connected then we can get the data from the web site
            ' Otherwise we can use a local file.
            If Not IsWebConnected() Then
                strErr = "Not connected to the internet!"
                GoTo ErrorHandler

            End If
            GetMkData(strPid, strErr)
            If strErr <> "" Then GoTo ErrorHandler

        End If


' Both branches reach this point, so every control below is filled from whatever Desc holds after
' the load.
ExitSub:

        '  Copy Data from Stamper Worksheet to form"
        txtDesignation.Text = Trim(Desc.Designation)
        txtAlias.Text = Trim(Desc.Alias_Renamed)
        cboCountry.Text = Desc.Country
        cboState.Text = Desc.State
        cboCounty.Text = Trim(Desc.County)
        ' cboApp is set to T only when VMNum has text; otherwise it keeps the value left by
        ' Clearform.
        If Trim(RemNull(Desc.VMNum)) <> "" Then cboApp.Text = "T"

        cboSurfType.Text = Desc.SurfMkr
        ' strFG is reused as the output of the category lookup for the surface marker.
        GetMonCatCode(Desc.SurfMkr, strFG)
        cboSurfCat.Text = strFG
        cboSurfMag.Text = Trim(Desc.SurfMag)
        cboStabOver.Text = Trim(Desc.StabOver)
        cboSurfSet.Text = Desc.SurfSet
        txtSetPhrase.Text = Trim(Desc.SurfSetPhrase)
        cboFPRCode.Text = Desc.RFP
        cboFPRUnits.Text = Desc.RFPUnits
        txtFPRHt.Text = Desc.RFPHeight
        ' Val turns the set code into a number, so "16" falls in 15 To 17 and hides and clears the
        ' phrase box. A blank code gives 0 and reaches Case Else, which shows it.
        Select Case Val(Desc.SurfSet)
            Case 7, 9, 15 To 17, 21, 46 To 50, 56 To 60, 66, 80
                txtSetPhrase.Visible = False
                txtSetPhrase.Text = ""
                lblslash.Visible = False
            Case Else
                txtSetPhrase.Visible = True
                lblslash.Visible = True
        End Select
        cboAgcyInsc.Text = Trim(Desc.LogoAgcyCode)
        ' The group lookup runs only for a non-blank agency code; its second output, strFG, is not
        ' used afterwards.
        If Trim(Desc.LogoAgcyCode) <> "" Then
            GetAgcyGrpCode(Desc.LogoAgcyCode, strGrpCode, strFG)
            cboLogoGroup.Text = strGrpCode
        End If
        txtStamp.Text = Trim(Desc.Stamping)
        cboSatellite.Text = Desc.Satellite
        txtLatitude.Text = Trim(Desc.Latitude)
        txtHemi1.Text = Desc.Hemi1
        txtLongitude.Text = Trim(Desc.Longitude)
        txtHemi2.Text = Desc.Hemi2
        frmRecoveryText.txtViewHist.Text = Desc.HistoricalText
        ' When HSource is "A", the coordinate and hemisphere boxes are made read-only with a grey
        ' OLE background. Any other source makes them editable with a white background.
        If Desc.HSource = "A" Then
            txtLatitude.ReadOnly = True
            txtLatitude.BackColor = System.Drawing.ColorTranslator.FromOle(&HF0F0F0)
            txtLongitude.ReadOnly = True
            txtLongitude.BackColor = System.Drawing.ColorTranslator.FromOle(&HF0F0F0)
            txtHemi1.ReadOnly = True
            txtHemi1.BackColor = System.Drawing.ColorTranslator.FromOle(&HF0F0F0)
            txtHemi2.ReadOnly = True
            txtHemi2.BackColor = System.Drawing.ColorTranslator.FromOle(&HF0F0F0)
        Else
            txtLatitude.ReadOnly = False
            txtLatitude.BackColor = System.Drawing.Color.White
            txtLongitude.ReadOnly = False
            txtLongitude.BackColor = System.Drawing.Color.White
            txtHemi1.ReadOnly = False
            txtHemi1.BackColor = System.Drawing.Color.White
            txtHemi2.ReadOnly = False
            txtHemi2.BackColor = System.Drawing.Color.White
        End If
        ' strCurPid is set only after a full load (or by LoadForm), so a failed load is retried on the next leave.
        strCurPid = strPid
        ' Skips the error handler on success.
        Exit Sub

' FileClose with no argument closes every file opened with FileOpen, so a file left open by a
' failed load is released.
ErrorHandler:
        FileClose()
        MsgBox(Err.Description & vbNewLine & strErr, MsgBoxStyle.Exclamation)
    End Sub
    ''' <summary>
    ''' Pressing F2 (key code 113) prompts for a latitude in degrees and decimal minutes and
    ''' replaces the box with the DMSToDMS-style result of DMToDMS.
    ''' </summary>
    Private Sub txtLatitude_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLatitude.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        Dim Shift As Integer = e.KeyData \ &H10000
        Dim strValue As String

        strValue = ""
        On Error GoTo ErrorHandler
        If KeyCode = 113 Then   ' F2 to convert DDMM.mmm to DMS
            strValue = InputBox("Enter Latitude - DDMM.mmm", "HH Positon")
            ' Only input whose Pattern result is exactly DDDD.DDD is converted; anything else
            ' warns and leaves the box unchanged.
            If Pattern(strValue) <> "DDDD.DDD" Then
                MsgBox("Invalid latitude", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            txtLatitude.Text = DMToDMS(strValue)
        End If
        Exit Sub

ErrorHandler:
        FileClose()
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' After any click the caret moves to the end of the text, which is position 0 for an empty
    ''' box.
    ''' </summary>
    Private Sub txtLatitude_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLatitude.MouseUp
        Dim Button As Integer = e.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = e.X
        Dim Y As Single = e.Y

        txtLatitude.SelectionStart = Len(txtLatitude.Text)
    End Sub

    ''' <summary>
    ''' Longitude counterpart of the latitude F2 handler.
    ''' </summary>
    Private Sub txtLongitude_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLongitude.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        Dim Shift As Integer = e.KeyData \ &H10000
        Dim strValue As String

        strValue = ""
        On Error GoTo ErrorHandler
        If KeyCode = 113 Then   ' F2 to convert DDDMM.mmm to DMS
            strValue = InputBox("Enter Longitude - DDMM.mmm", "HH Positon")
            ' The accepted pattern has five D's before the point, one more than latitude's four.
            If Pattern(strValue) <> "DDDDD.DDD" Then
                MsgBox("Invalid longitude", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            txtLongitude.Text = DMToDMS(strValue)
        End If
        Exit Sub

ErrorHandler:
        FileClose()
        MsgBox(Err.Description)
    End Sub

    Private Sub txtLongitude_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLongitude.MouseUp
        Dim Button As Integer = e.Button \ &H100000
        Dim Shift As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = e.X
        Dim Y As Single = e.Y

        txtLongitude.SelectionStart = Len(txtLongitude.Text)
    End Sub

    ''' <summary>
    ''' Double-clicking restores the stored RecCOP setting, falling back to gblCOP when no setting
    ''' has been saved.
    ''' </summary>
    Private Sub txtRecCOP_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRecCOP.DoubleClick
        txtRecCOP.Text = GetSetting(My.Application.Info.Title, "Settings", "RecCOP", gblCOP)

    End Sub

    ''' <summary>
    ''' Entering the box resets its colours and selects all its text so typing replaces it.
    ''' </summary>
    Private Sub txtRecCOP_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecCOP.Enter
        txtRecCOP.BackColor = System.Drawing.Color.White
        txtRecCOP.ForeColor = System.Drawing.Color.Black
        txtRecCOP.SelectionStart = 0
        txtRecCOP.SelectionLength = Len(txtRecCOP.Text)
    End Sub

    Private Sub txtRecCOP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRecCOP.KeyPress
        CheckKeyPress(e, 4)
    End Sub

    ''' <summary>
    ''' Whatever the box holds, empty text included, is saved on every leave, and the double-click
    ''' handler reads it back.
    ''' </summary>
    Private Sub txtRecCOP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecCOP.Leave
        SaveSetting(My.Application.Info.Title, "Settings", "RecCOP", txtRecCOP.Text)
    End Sub

    Private Sub txtSetPhrase_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSetPhrase.Enter
        txtSetPhrase.SelectionStart = 0
        txtSetPhrase.SelectionLength = Len(txtSetPhrase.Text)
    End Sub

    ''' <summary>
    ''' Underscore (95) is turned into character 0 and marked handled, so it never reaches the box.
    ''' </summary>
    Private Sub txtSetPhrase_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSetPhrase.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 95 Then KeyAscii = 0
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Uppercases the phrase, passes each space-separated word through AutoFormat, and offers to
    ''' add any word missing from UserDictionary.txt. A word counts as present if its lowercase form
    ''' appears anywhere in the list text, even inside a longer word. On Error Resume Next lets a
    ''' failed read or AutoFormat call continue with the next step.
    ''' </summary>
    Private Sub txtSetPhrase_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSetPhrase.Leave

        Dim strErr, strText() As String
        Dim blnIsDirty As Boolean
        Dim I As Integer
        Dim response As MsgBoxResult
        Dim strWordList As String

        strWordList = ""
        strErr = ""
        On Error Resume Next
        txtSetPhrase.Text = UCase(txtSetPhrase.Text)
        FTS(SupportFilePath & "UserDictionary.txt", strWordList, strErr)
        strWordList = Trim(strWordList)
        ' Spaces in the loaded list become line breaks, so added words, which are joined with
        ' vbNewLine, use the same separator.
        strWordList = Replace(strWordList, " ", vbNewLine)
        If Trim(txtSetPhrase.Text) <> "" Then
            strText = Split(txtSetPhrase.Text, " ")
            For I = LBound(strText) To UBound(strText)
                ' Each word gets the two words before it as context, and those have already been
                ' formatted. For the third word, AutoFormat receives the formatted first and
                ' second words.
                If I = LBound(strText) Then
                    strText(I) = AutoFormat(strText(I), "", "")
                ElseIf I = LBound(strText) + 1 Then
                    strText(I) = AutoFormat(strText(I), "", strText(I - 1))
                Else
                    strText(I) = AutoFormat(strText(I), strText(I - 2), strText(I - 1))
                End If
                If InStr(1, strWordList, LCase(strText(I))) = 0 Then
                    response = MsgBox("Word: " & strText(I) & " not found in user dictionary and may" & vbNewLine & "not be spelled correctly.  Add it?", MsgBoxStyle.YesNo)
                    ' Adding a word needs two Yes answers; a No to either prompt skips it.
                    If response = MsgBoxResult.Yes Then response = MsgBox("Are you sure?", MsgBoxStyle.YesNo)
                    If response = MsgBoxResult.Yes Then
                        strWordList = strWordList & vbNewLine & LCase(strText(I))
                        ' The whole list is rewritten on each accepted word, and a write error
                        ' stops checking the remaining words.
                        STF(SupportFilePath & "UserDictionary.txt", strWordList, strErr)
                        If strErr <> "" Then
                            MsgBox(strErr)
                            Exit For
                        Else
                            blnIsDirty = True
                        End If
                    End If
                End If
            Next
            ' Join with no delimiter uses a single space, so runs of spaces in the input become
            ' empty words separated by single spaces.
            txtSetPhrase.Text = Join(strText)
        End If
        ' The dictionary is sorted once, and only when at least one word was added.
        If blnIsDirty Then SortFile(SupportFilePath & "UserDictionary.txt", strErr)
    End Sub
    Private Sub cboStabOver_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStabOver.Enter
        cboStabOver.SelectionStart = 0
        cboStabOver.SelectionLength = Len(cboStabOver.Text)
    End Sub

    ''' <summary>
    ''' Allows backspace and uppercase A to D; Enter is turned into a Tab so focus moves on. Any
    ''' other key beeps and is dropped.
    ''' </summary>
    Private Sub cboStabOver_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboStabOver.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        Select Case KeyAscii
            Case 0
            Case 8
            Case 13
                System.Windows.Forms.SendKeys.Send("{tab}")
                KeyAscii = 0
            Case 65 To 68
            Case Else
                Beep()
                KeyAscii = 0
        End Select
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtStamp_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStamp.Enter
        txtStamp.SelectionStart = 0
        txtStamp.SelectionLength = Len(txtStamp.Text)
    End Sub

    ''' <summary>
    ''' Sends focus back to the country box while no country is chosen or no states are loaded, so a
    ''' state can't be picked without its list.
    ''' </summary>
    Private Sub cboState_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboState.Enter
        On Error Resume Next
        If Trim(cboCountry.Text) = "" Or cboState.Items.Count = 0 Then
            cboCountry.Focus()
        Else
            cboState.ForeColor = System.Drawing.Color.Black
            cboState.SelectionStart = 0
            cboState.SelectionLength = Len(cboState.Text)
        End If


    End Sub

    Private Sub cboState_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboState.KeyPress
        CheckKeyPress(e, 4)
    End Sub

    ''' <summary>
    ''' Reloads the county list for whatever state text is present, including an empty one.
    ''' </summary>
    Private Sub cboState_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboState.Leave
        LoadComboRegion(cboCounty, "County", cboState.Text)
    End Sub

    Private Sub cboSurfCat_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSurfCat.Enter
        cboSurfCat.SelectionStart = 0
        cboSurfCat.SelectionLength = Len(cboSurfCat.Text)
        cboSurfCat.ForeColor = System.Drawing.Color.Black
    End Sub
    ''' <summary>
    ''' Rebuilds the surface-type list from Monument.dat, keeping only lines whose category code
    ''' matches the single-letter category. Category L clears and hides all surface-detail controls
    ''' and widens the type drop-down; other categories show them again.
    ''' </summary>
    Private Sub cboSurfCat_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSurfCat.Leave


        Dim Mfile As Integer
        Dim strData, strCX, strSurfType, strCat As String

        strCX = ""
        strData = ""
        strSurfType = ""
        On Error GoTo ErrorHandler
        Mfile = FreeFile()
        ' Only the first character is kept, so "LX" becomes "L".
        cboSurfCat.Text = Microsoft.VisualBasic.Left(cboSurfCat.Text, 1)
        ' The current type text is saved here and written back at the end, so rebuilding the list
        ' keeps the user's entry.
        strSurfType = cboSurfType.Text
        cboSurfType.Items.Clear()
        strCX = cboSurfCat.Text
        FileOpen(Mfile, SupportFilePath & "Monument.dat", OpenMode.Input)
        Do While Not EOF(Mfile)
            strData = LineInput(Mfile)
            GetMonCatCode(strData, strCat)        ' Monument Category Code
            ' A blank code never matches, so an empty category leaves the type list empty.
            If strCat <> "" And strCat = strCX Then cboSurfType.Items.Add(strData)
        Loop
        FileClose(Mfile)
        If cboSurfCat.Text = "L" Then
            cboSatellite.Text = ""
            cboSurfMag.Text = ""
            cboStabOver.Text = ""
            cboFPRCode.Text = ""
            txtFPRHt.Text = ""
            cboFPRUnits.Text = ""
            cboSurfSet.Text = ""
            txtSetPhrase.Text = ""
            cboLogoGroup.Text = ""
            cboAgcyInsc.Text = ""
            txtStamp.Text = ""
            lblSatellite.Visible = False
            cboSatellite.Visible = False
            cboSurfMag.Visible = False
            lblSurfMag.Visible = False
            cboStabOver.Visible = False
            lblStabOver.Visible = False
            cboFPRCode.Visible = False
            lblFPR.Visible = False
            txtFPRHt.Visible = False
            cboFPRUnits.Visible = False
            cboSurfSet.Visible = False
            lblSurfSet.Visible = False
            lblslash.Visible = False
            txtSetPhrase.Visible = False
            lblInscrAgcy.Visible = False
            cboLogoGroup.Visible = False
            cboAgcyInsc.Visible = False
            lblStamp.Visible = False
            txtStamp.Visible = False
            ' The drop-down is widened to 200 for category L and set back to 49 for other
            ' categories.
            cboSurfType.DropDownWidth = 200
        Else
            lblSatellite.Visible = True
            cboSatellite.Visible = True
            cboSurfMag.Visible = True
            lblSurfMag.Visible = True
            cboStabOver.Visible = True
            lblStabOver.Visible = True
            cboFPRCode.Visible = True
            lblFPR.Visible = True
            txtFPRHt.Visible = True
            cboFPRUnits.Visible = True
            cboSurfSet.Visible = True
            lblSurfSet.Visible = True
            lblslash.Visible = True
            txtSetPhrase.Visible = True
            lblInscrAgcy.Visible = True
            cboLogoGroup.Visible = True
            cboAgcyInsc.Visible = True
            lblStamp.Visible = True
            txtStamp.Visible = True
            cboSurfType.DropDownWidth = 49
        End If
        cboSurfType.Text = strSurfType

        Exit Sub


ErrorHandler:
        ' Mfile was taken from FreeFile before the open, so closing it here is valid even when the
        ' open itself failed.
        FileClose(Mfile)
        MsgBox("Error reading Monument.dat file!" & vbNewLine & Err.Description, MsgBoxStyle.Critical)
    End Sub
    Private Sub cboSurfMag_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSurfMag.Enter
        cboSurfMag.ForeColor = System.Drawing.Color.Black
        cboSurfMag.SelectionStart = 0
        cboSurfMag.SelectionLength = Len(cboSurfMag.Text)
    End Sub

    Private Sub cboSurfMag_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSurfMag.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        Select Case KeyAscii
            Case 0
            Case 8
            Case 13
                System.Windows.Forms.SendKeys.Send("{tab}")
                KeyAscii = 0
            ' Allows space and the uppercase letters A, B, H, I, M to P and R to T; Enter becomes
            ' Tab and anything else beeps.
            Case 32, 65, 66, 72, 73, 77 To 80, 82 To 84
            Case Else
                Beep()
                KeyAscii = 0
        End Select
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboSurfSet_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSurfSet.Enter
        cboSurfSet.ForeColor = System.Drawing.Color.Black
        cboSurfSet.SelectionStart = 0
        cboSurfSet.SelectionLength = Len(cboSurfSet.Text)
    End Sub

    Private Sub cboSurfSet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSurfSet.KeyPress
        CheckKeyPress(e, 1)
    End Sub

    ''' <summary>
    ''' Sends focus to the category box while it is blank, because the type list is built from the
    ''' category.
    ''' </summary>
    Private Sub cboSurfType_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSurfType.Enter
        On Error Resume Next
        If Trim(cboSurfCat.Text) = "" Then
            cboSurfCat.Focus()
        Else

            cboSurfType.ForeColor = System.Drawing.Color.Black
            cboSurfType.SelectionStart = 0
            cboSurfType.SelectionLength = Len(cboSurfType.Text)
        End If
    End Sub

    Private Sub cboSurfType_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSurfType.KeyPress
        CheckKeyPress(e, 3)
    End Sub
#End Region

End Class
