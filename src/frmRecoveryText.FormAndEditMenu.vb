' Edits the descriptive text of a recovery in a text box: typing is filtered to an allowed
' uppercase character set, and menus and keys insert canned sentences, format, spell check, and
' fetch historical description text for the PID chosen on frmRecovery. Data comes in from
' frmRecovery (description stamp, PID), and control returns to it on close, where both
' cmdClose_Click and FormClosing re-show it and restore its TopMost state. Window size and
' position and the AutoFormat, Learn, UseMark and CoSeat menu checks are kept with
' GetSetting/SaveSetting, read at Load and written at close. blnUseMark, set at Load, picks MARK
' or STATION wording in the canned sentences. Escape, Ctrl+W and the Close menu all route through
' cmdClose_Click.
Partial Friend Class frmRecoveryText
    Inherits System.Windows.Forms.Form

    Public WithEvents Page1 As System.Windows.Forms.TabPage
    Public WithEvents StatusBar1 As System.Windows.Forms.StatusStrip
    Public WithEvents _StatusBar1_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _StatusBar1_Panel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _StatusBar1_Panel3 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents _StatusBar1_Panel4 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents txtViewFile As System.Windows.Forms.TextBox
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents cmdFormat As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdChkSpell As System.Windows.Forms.Button

    ''' <summary>
    ''' Hands the text to frmSpellIt with Add, Ignore and Change disabled, then copies back whatever
    ''' checked text the dialog leaves in its Tag.
    ''' </summary>
    Private Sub cmdChkSpell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChkSpell.Click

        On Error GoTo PROC_ERR

        With frmSpellIt
            .blnMultiDesc = False
            .rtfSpell.Text = Me.txtViewFile.Text

            .cmdAdd.Enabled = False
            .cmdIgnore.Enabled = False
            .cmdChange.Enabled = False
            ' ShowDialog blocks until the spelling form is hidden or closed, so the Tag read below
            ' is final.
            .ShowDialog()
        End With

        'spell checking done: Tag holds the checked text, or "Canceled" or "Okay" (closed before a scan ended)
        If frmSpellIt.Tag <> "" And frmSpellIt.Tag <> "Canceled" And frmSpellIt.Tag <> "Okay" Then Me.txtViewFile.Text = CStr(frmSpellIt.Tag)

        ' Centers the splash over this form, e.g. Top 100, Height 500 and a splash Height of 100
        ' give 100 + (500 - 100) / 2 = 300.
        With dlgSplashMsg
            .Top = Me.Top + (Me.Height - dlgSplashMsg.Height) / 2
            .Left = Me.Left + (Me.Width - dlgSplashMsg.Width) / 2
            .lblMsg.Text = "Unloading spelling checker..."
            .Show()
            .Refresh()
        End With

        ' Lets the splash paint before the spelling form is closed.
        Application.DoEvents()
        frmSpellIt.Close()
        dlgSplashMsg.Close()

        Exit Sub

PROC_ERR:
        ' FileClose with no arguments closes every file opened with FileOpen, so no handle stays
        ' open after an error.
        FileClose()
        MsgBox(Err.Description, vbOKOnly + vbCritical, My.Application.Info.Title)

    End Sub
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click

        Me.txtViewFile.Text = ""

    End Sub

    ''' <summary>
    ''' Keeps the text as it was before formatting in strLastDTxt and enables mnuUndo afterwards,
    ''' optionally removing the description stamp from frmRecovery first.
    ''' </summary>
    Private Sub cmdFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFormat.Click

        Dim strINFile As String
        Dim intAns As Short
        Dim strOPFile As String = ""
        Dim strTmpString As String = ""
        Dim strRpt As String = ""
        Dim strDescStamp As String = ""

        strLastDTxt = Me.txtViewFile.Text
        strINFile = Me.txtViewFile.Text

        strDescStamp = Trim(frmRecovery.txtStamp.Text)
        ' Stamps of three characters or fewer after trimming are not looked for at all.
        If Len(strDescStamp) > 3 Then
            If InStr(1, strINFile, strDescStamp) > 0 Then
                ' InStr is 1-based and SelectionStart is 0-based, so a stamp found at character 5
                ' gives SelectionStart 4. Only the first occurrence is selected and removed.
                Me.txtViewFile.SelectionStart = InStr(1, txtViewFile.Text, strDescStamp) - 1
                Me.txtViewFile.SelectionLength = Len(strDescStamp)
                intAns = MsgBox("Remove stamping?" & vbCrLf & "'" & strDescStamp & "'", vbYesNoCancel, "Format Text")
                ' No keeps the stamp and still formats; Cancel returns without formatting, though
                ' strLastDTxt has already been overwritten.
                If intAns = vbYes Then
                    Me.txtViewFile.SelectedText = ""
                    strINFile = Me.txtViewFile.Text
                ElseIf intAns = vbCancel Then
                    Exit Sub
                End If
            End If
        End If

        ' FormatText fills strOPFile and strRpt; a non-empty report leaves the box unchanged and
        ' is shown instead.
        FormatText(strINFile, strOPFile, strRpt, "")
        If strRpt = "" Then
            Me.txtViewFile.Text = strOPFile
        Else
            MsgBox(strRpt)
        End If
        mnuUndo.Enabled = True

    End Sub

    ''' <summary>
    ''' Hides instead of closing, so the form and its text survive and FormClosing does not run;
    ''' only the AutoFormat and Learn checks are saved here.
    ''' </summary>
    Public Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        'save settings
        SaveSetting(My.Application.Info.Title, "Settings", "AutoFormat", CStr(mnuAutoFormat.Checked))
        SaveSetting(My.Application.Info.Title, "Settings", "Learn", CStr(mnuLearn.Checked))
        Me.Hide()
        frmRecovery.Show()
        If frmRecovery.blnOnTop Then frmRecovery.TopMost = True

    End Sub

    Private Sub frmRecoveryText_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated

        Dim intRetVal As Short

        'check key state
        intRetVal = GetKeyState(144)
        If intRetVal Then
        End If

    End Sub
    ''' <summary>
    ''' Handles the form's shortcut keys: Escape and Ctrl+W close, Ctrl+H empties the history box,
    ''' Ctrl+M swaps wording, F1 opens help, F7 and F8 fetch historical text for the current PID.
    ''' </summary>
    Private Sub frmRecoveryText_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim intI As Integer
        Dim i As Short

        Dim intKeyCode As Integer = e.KeyCode
        ' Dividing KeyData by &H10000 moves the modifier bits down: Ctrl (&H20000) becomes 2,
        ' equal to vbCtrlMask. Ctrl+Shift gives 3, so the Ctrl tests below match Ctrl alone.
        Dim intShift As Short = e.KeyData \ &H10000

        Dim strUrl As String = ""
        Dim strData As String = ""
        Dim strErr As String = ""
        Dim strPID As String = ""

        Dim strDescLines() As String
        Dim strHistTxt As String = ""
        Dim strCannedText As String = ""
        '---------------------------------------------------------------------------------------------

        On Error GoTo PROC_ERR

        Select Case intKeyCode
            Case System.Windows.Forms.Keys.Escape : intKeyCode = 0 : e.Handled = True : cmdClose_Click(cmdClose, New System.EventArgs())
            Case System.Windows.Forms.Keys.H
                If intShift = vbCtrlMask Then   'CNTRL + H to empty RTB
                    intKeyCode = 0
                    Me.txtViewHist.Text = ""
                End If
            Case System.Windows.Forms.Keys.W
                If intShift = vbCtrlMask Then   'CNTRL down or up CNTRL+W or Cntrl-W to close
                    intKeyCode = 0
                    cmdClose_Click(cmdClose, New System.EventArgs())
                End If
            Case System.Windows.Forms.Keys.M
                If intShift = vbCtrlMask Then   'CNTRL down  + M to replace ' Station' with ' Mark'
                    ' Matches only uppercase " STATION " with a space on both sides; "STATION." or
                    ' the word at the very start of the text is left alone.
                    Me.txtViewFile.Text = Replace(Me.txtViewFile.Text, " STATION ", " MARK ")
                    intKeyCode = 0
                End If
            Case System.Windows.Forms.Keys.F1
                'view help file
                Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\OblaLor.chm", HelpNavigator.Topic, "DescriptiveText.htm")
                intKeyCode = 0

            Case System.Windows.Forms.Keys.F7   'view historical desc for current PID
                intKeyCode = 0

                If Trim(frmRecovery.cboPid.Text) = "" Then
                    MsgBox("PID Required!", vbOKOnly)
                    Exit Sub
                End If

                ' Only the first six characters of the PID box are validated and sent.
                strUrl = Microsoft.VisualBasic.Left$(frmRecovery.cboPid.Text, 6)

                If isValidPID(strUrl) Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                    strUrl = "http://www.ngs.noaa.gov/cgi-bin/ds_mark.prl?" & "PidBox=" & strUrl
                    GetIntData(strUrl, strData, gblTimeOut, 1, strErr)
                    ' A fetch error shows the message and stops before any parsing.
                    If strErr <> "" Then MsgBox(strErr, vbExclamation + vbOKOnly, My.Application.Info.Title) : Exit Sub
                    strDescLines = Split(strData, vbLf)
                    i = 0
                    For intI = LBound(strDescLines) To UBound(strDescLines)
                        ' Keeps only lines whose 8th character is an apostrophe and takes their
                        ' text from the 9th character on.
                        If Mid$(strDescLines(intI), 8, 1) = "'" Then
                            ' A line under 60 characters after trimming ends a paragraph with a
                            ' blank line; longer lines are joined with a space, so wrapped lines
                            ' run together into one paragraph.
                            If Len(Trim(Mid(strDescLines(intI), 9))) < 60 Then
                                strHistTxt = strHistTxt & Mid(strDescLines(intI), 9) & vbCrLf & vbCrLf
                            Else
                                strHistTxt = strHistTxt & Mid(strDescLines(intI), 9) & " "
                            End If
                        End If
                    Next intI
                    ' The collected text opens in a separate viewer through frmMain.ViewFile, not
                    ' in this form.
                    frmMain.ViewFile(strHistTxt, False, 0, "Historical Text")

                End If

            Case System.Windows.Forms.Keys.F8       'Current PID
                intKeyCode = 0
                If Trim(frmRecovery.cboPid.Text) = "" Then
                    MsgBox("PID required!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "View Historical Text")
                    Exit Sub
                End If

                ' Unlike F7, the full PID box text is passed, and the result goes into
                ' txtViewHist.
                GetIntHistText(frmRecovery.cboPid.Text, strCannedText, gblTimeOut, strErr)
                If strErr = "" Then
                    Me.txtViewHist.Text = strCannedText
                Else
                    MsgBox(Err.Description & vbCrLf & strErr)
                End If

        End Select

        Exit Sub

PROC_ERR:
        FileClose()
        MsgBox(Err.Description & vbCrLf & strErr)

    End Sub

    ''' <summary>
    ''' Filters every character typed on the form: allowed codes pass, lowercase letters become
    ''' uppercase, and anything else beeps and is suppressed.
    ''' </summary>
    Private Sub frmRecoveryText_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        'integer codes
        Dim ASCII As Integer = Asc(e.KeyChar)

        ' Any keypress resets the text color to black.
        Me.txtViewFile.ForeColor = System.Drawing.Color.Black 'set font color to black

        Select Case ASCII
            Case 0, System.Windows.Forms.Keys.Back, System.Windows.Forms.Keys.Space   'extended codes, backspace and space
            Case System.Windows.Forms.Keys.Enter, 35, 39 To 57, 60, 61, 62, 65 To 90
                'allowable symbols- Enter, # ' ( ) * + , - . / 0-9 < = > A-Z
            Case 94 'UP arrow
            Case 97 To 122  'change lower to upper case
                ' Subtracting 32 maps lowercase to uppercase, e.g. 'a' (97) becomes 'A' (65).
                ASCII = ASCII - 32
            Case Else
                Beep()
                ASCII = 0
        End Select

        e.KeyChar = Chr(ASCII)
        ' A zero code is swapped in as Chr(0) and marked handled, so the character never reaches
        ' the text box.
        If ASCII = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Restores size and position, defaulting to 617 by 503 and centered on the primary screen, and
    ''' reloads the menu check states.
    ''' </summary>
    Private Sub frmRecoveryText_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'SETTINGS FOR AUTOFORMAT AND LEARN
        Me.Height = CSng(GetSetting(My.Application.Info.Title, Me.Name, "Height", "503"))
        Me.Width = CSng(GetSetting(My.Application.Info.Title, Me.Name, "Width", "617"))
        ' The centering default uses the height just restored, e.g. a 1080-pixel screen and a 503
        ' form give (1080 - 503) \ 2 = 288.
        Me.Top = CSng(GetSetting(My.Application.Info.Title, Me.Name, "Top", CStr((Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2)))
        Me.Left = CSng(GetSetting(My.Application.Info.Title, Me.Name, "Left", CStr((Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2)))

        ' Only positions past the bottom or right edge are reset; negative positions are kept.
        If Me.Top > Screen.PrimaryScreen.Bounds.Height Then Me.Top = 0
        If Me.Left > Screen.PrimaryScreen.Bounds.Width Then Me.Left = 0

        ' Stored strings such as "True" are converted implicitly to Boolean for Checked.
        mnuAutoFormat.Checked = GetSetting(My.Application.Info.Title, "Settings", "AutoFormat", CStr(True))
        mnuLearn.Checked = GetSetting(My.Application.Info.Title, "Settings", "Learn", CStr(False))

        mnuUseMark.Checked = GetSetting(My.Application.Info.Title, "Setting", "UseMark", CStr(False))
        mnuIncCoSeat.Checked = GetSetting(My.Application.Info.Title, "Settings", "CoSeat", CStr(False))

        ' UseStation is always set to the opposite of UseMark, so exactly one wording is checked.
        If mnuUseMark.Checked Then
            mnuUseStation.Checked = False
        Else
            mnuUseStation.Checked = True
        End If

        ' Canned-text handlers read blnUseMark rather than the menu check.
        blnUseMark = mnuUseMark.Checked

    End Sub

    Private Sub frmRecoveryText_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    ''' <summary>
    ''' Saves size and position, asks for confirmation for one close reason, and re-shows
    ''' frmRecovery.
    ''' </summary>
    Private Sub frmRecoveryText_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim blnCancel As Boolean = e.Cancel
        Dim intAns As Short

        Dim blnUnloadMode As System.Windows.Forms.CloseReason = e.CloseReason

        'save last position if not maximized or minimized
        If Me.WindowState = Windows.Forms.FormWindowState.Normal Then
            If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top", CStr(Me.Top))
            If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left", CStr(Me.Left))
            SaveSetting(My.Application.Info.Title, Me.Name, "Height", CStr(Me.Height))
            SaveSetting(My.Application.Info.Title, Me.Name, "Width", CStr(Me.Width))
        End If

        ' The prompt appears only when CloseReason is None; other reasons close without asking.
        If blnUnloadMode = System.Windows.Forms.CloseReason.None Then
            intAns = MsgBox("Any changes made to the text will not be saved." & vbCrLf & "Continue?", _
                            vbCritical + vbYesNo + vbQuestion, "Unload Descriptive Text Form")
            If intAns = vbNo Then blnCancel = True
        End If

        ' frmRecovery is shown even when the user answers No and the close is canceled.
        frmRecovery.Show()
        If frmRecovery.blnOnTop Then frmRecovery.TopMost = True

        e.Cancel = blnCancel

    End Sub

    Public Sub mnuAccessCover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAccessCover.Click

        InsertTextString("NOTE-ACCESS TO THE DATUM POINT IS THROUGH A 5-INCH LOGO CAP.")

    End Sub
    ''' <summary>
    ''' blnUseMark chooses MARK or STATION wording; the contact-permission handlers below follow the
    ''' same pattern.
    ''' </summary>
    Public Sub mnuAhead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAhead.Click

        If blnUseMark Then
            InsertTextString("TO THE MARK STRAIGHT AHEAD.  ")
        Else
            InsertTextString("TO THE STATION STRAIGHT AHEAD.  ")
        End If

    End Sub
    Public Sub mnuAreaRegraded_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAreaRegraded.Click

        InsertTextString("THE AREA HAS BEEN COMPLETELY REGRADED.")

    End Sub
    ''' <summary>
    ''' The new state is saved only by cmdClose_Click.
    ''' </summary>
    Public Sub mnuAutoFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoFormat.Click

        If mnuAutoFormat.Checked Then
            mnuAutoFormat.Checked = False
        Else
            mnuAutoFormat.Checked = True
        End If

    End Sub
    Public Sub mnuBrkPst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBrkPst.Click

        InsertTextString("THE CONCRETE POST WAS FOUND BROKEN OFF AND THE DISK WAS MISSING.")

    End Sub
    Public Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click

        cmdClose_Click(cmdClose, New System.EventArgs())

    End Sub
    Public Sub mnuConAirPtMan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAirPtMan.Click

        If blnUseMark Then
            ' The "___" is left in the text for the user to fill in.
            InsertTextString("CONTACT THE AIRPORT MANAGER AT ___ TO OBTAIN PERMISSION TO ACCESS THE MARK.")
        Else
            InsertTextString("CONTACT THE AIRPORT MANAGER AT ___ TO OBTAIN PERMISSION TO ACCESS THE STATION.")
        End If

    End Sub
    Public Sub mnuConMan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConMan.Click

        If blnUseMark Then
            InsertTextString("CONTACT THE MANAGER AT ___ TO OBTAIN PERMISSION TO ACCESS THE MARK.")
        Else
            InsertTextString("CONTACT THE MANAGER AT ___ TO OBTAIN PERMISSION TO ACCESS THE STATION.")
        End If

    End Sub
    Public Sub mnuConPropOwn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPropOwn.Click

        If blnUseMark Then
            InsertTextString("CONTACT THE PROPERTY OWNER AT  TO OBTAIN PERMISSION TO ACCESS THE MARK.")
        Else
            InsertTextString("CONTACT THE PROPERTY OWNER AT  TO OBTAIN PERMISSION TO ACCESS THE STATION.")
        End If

    End Sub
    ''' <summary>
    ''' The clipboard is cleared first, so copying with no selection leaves it empty.
    ''' </summary>
    Public Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click

        'copy text to Mswindows clipboard
        My.Computer.Clipboard.Clear()
        If Me.txtViewFile.SelectedText <> "" Then My.Computer.Clipboard.SetText(Me.txtViewFile.SelectedText)

    End Sub
    Public Sub mnuCourt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCourt.Click

        InsertTextString("TO REACH FROM THE COURTHOUSE IN ")

    End Sub
    ''' <summary>
    ''' Asks before overwriting only when the box holds non-blank text, then reads the whole
    ''' template file into the box.
    ''' </summary>
    Public Sub mnuCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCustom.Click

        'loads a custom template from sup file folder
        'uses CustomTemp.txt
        'replaces existing description text 

        Dim intAns As Short
        Dim intFN As Integer    'filenumber

        On Error GoTo PROC_ERR

        If Trim(Me.txtViewFile.Text) <> "" Then
            ' vbDefaultButton2 makes No the default answer.
            intAns = MsgBox("Overwrite existing text?", vbQuestion + vbYesNo + vbDefaultButton2 + vbCritical, "Use Custom Template")
            If intAns = vbNo Then Exit Sub
        End If

        intFN = FreeFile()

        FileOpen(intFN, SupportFilePath & "CustomTemp.txt", OpenMode.Input)
        ' LOF gives the file length, so InputString reads the entire file in one call.
        Me.txtViewFile.Text = InputString(intFN, LOF(intFN))
        FileClose(intFN)

        Exit Sub

PROC_ERR:
        ' Any open or read failure closes the file and reports that the template could not be
        ' opened.
        FileClose(intFN)
        MsgBox("Could not open 'CustomTemp.txt' File!")

    End Sub
    ''' <summary>
    ''' Clears the clipboard, copies any selection, then deletes it; with no selection the clipboard
    ''' simply ends up empty.
    ''' </summary>
    Public Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click

        'copy text to Mswindows clipboard and clear text box
        My.Computer.Clipboard.Clear()
        If Me.txtViewFile.SelectedText <> "" Then My.Computer.Clipboard.SetText(Me.txtViewFile.SelectedText)
        Me.txtViewFile.SelectedText = ""

    End Sub
    Public Sub mnuDelHistTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelHistTxt.Click

        Me.txtViewHist.Text = ""

    End Sub
    ''' <summary>
    ''' On Error Resume Next lets the text still be cleared if setting focus fails.
    ''' </summary>
    Public Sub mnuEditDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditDelete.Click
        'clears text box- sets focus to box
        On Error Resume Next
        Me.txtViewFile.Focus()
        Me.txtViewFile.Text = ""

    End Sub
    Public Sub mnuHelpCreTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpCreTemp.Click

        Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Windesc.chm", HelpNavigator.Topic, "DescriptiveText.htm#Creating Templates")

    End Sub
    Public Sub mnuHelpDescText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpDescText.Click

        Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Windesc.chm", HelpNavigator.Topic, "DescriptiveText.htm#Descriptive Text")

    End Sub
End Class
