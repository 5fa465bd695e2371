' A file editor form that shows text in txtEdit and sets its menus, read-only state and status bar
' from the public EditFileMode field each time the form is activated. Find Next, Replace and
' clicks in the text share lngStart as the position where the next case-insensitive search begins.
' Cut, paste, delete line and replace-all keep the previous text in strLastDTxt so Undo can fall
' back to it. Unsaved changes are tracked by ChangesNotSaved and by comparing the text length with
' OrgTextLen, and saving writes UNIX or DOS line endings according to blnUnix. A recompute command
' rewrites fixed-column shot records, and PID mode returns a clicked six-character code through
' Me.Tag.
Option Strict Off
Option Explicit On
Imports System.IO
Friend Class frmEdit
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Compared as a literal string in Activated, KeyPress, txtEdit_Click and both close paths; the
	''' values acted on are "View", "Edit", "AllChar", "Linebyline", "PIDList" and "PID", and any
	''' other value leaves the menus as designed.
	''' </summary>
	Public EditFileMode As String
	''' <summary>
	''' Used for the caption, as the save target, and through its last three characters, lowercased,
	''' to pick help topics, the recompute command and line renumbering; an empty value or one
	''' containing CRLF makes Save prompt for a name.
	''' </summary>
	Public EditFileName As String
	''' <summary>
	''' Set by edits, paste, replace-all and most key-ups, cleared by a successful save and by the
	''' close menu; FormClosing uses it to decide whether to cancel after a save attempt.
	''' </summary>
	Public ChangesNotSaved As Boolean

	Dim lngStart As Integer
	' indicates where the next search should begin

	Dim strLastDTxt As String

	''' <summary>
	''' The last search string; its length sets both the selection length and how far lngStart moves
	''' past a match.
	''' </summary>
	Dim strFind As String
	Dim OldCaption As String

	''' <summary>
	''' The Num Lock, Caps Lock and Insert flags mirror status bar panels 2, 3 and 4 and are flipped
	''' on key-up rather than re-read from the keyboard.
	''' </summary>
	Dim blnCapsOn As Boolean
	Dim blnNumLock As Boolean
	Dim blnInsert As Boolean
    ''' <summary>
    ''' Chooses LF or CRLF line endings in both save paths and the "UNIX" or "DOS" label in status
    ''' panel 5.
    ''' </summary>
    Public blnUnix As Boolean
    Public ErrText As String
    ''' <summary>
    ''' Text length captured on every activation and after each save; a different length at close is
    ''' taken as unsaved changes, so an edit that keeps the length the same is caught only through
    ''' ChangesNotSaved.
    ''' </summary>
    Dim OrgTextLen As Integer

    ''' <summary>
    ''' GetLineFromCharIndex is zero-based, so one is added; a caret anywhere in the third line
    ''' gives 2 + 1 = 3.
    ''' </summary>
    Public Function GetCurrentLine() As Integer
        Dim intStart As Integer
        Dim intLine As Integer
        intStart = txtEdit.SelectionStart
        intLine = txtEdit.GetLineFromCharIndex(intStart) + 1
        GetCurrentLine = intLine
    End Function
    ''' <summary>
    ''' The column is the caret's distance from the first character of its own line, plus one; with
    ''' the line starting at index 10 and the caret at 13 the result is 13 - 10 + 1 = 4.
    ''' </summary>
    Public Function GetCurrentCol() As Integer
        Dim IntPos, IntLine, IntCol As Integer
        IntPos = txtEdit.SelectionStart
        IntLine = txtEdit.GetLineFromCharIndex(IntPos)
        IntCol = (IntPos - txtEdit.GetFirstCharIndexFromLine(IntLine)) + 1
        GetCurrentCol = IntCol
    End Function

    ''' <summary>
    ''' Gives the editor back the space of the search panel; unlike Resize, the menu height is not
    ''' subtracted here.
    ''' </summary>
    Private Sub CancelButton_Renamed_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton_Renamed.Click
        'cancel search & replace
        fraSearchNReplace.Visible = False
        txtEdit.Height = Me.ClientRectangle.Height - sb.Height
    End Sub

    ''' <summary>
    ''' Searches from lngStart, selects the match and moves lngStart past it, so repeated calls step
    ''' through the text; for "bc" in "abcabc" the first call selects index 1 and sets lngStart to
    ''' 3, the second selects index 4 and sets lngStart to 6, and the third finds nothing.
    ''' </summary>
    Public Sub cmdFindNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindNext.Click
        ' Any runtime error makes execution continue with the next statement instead of raising.
        On Error Resume Next
        txtEdit.Focus()
        strFind = txtFind.Text

        ' Both strings are uppercased so the match ignores case; InStr takes a one-based start, so
        ' lngStart + 1 begins at zero-based index lngStart.
        Dim lngFound As Integer = InStr(lngStart + 1, UCase(txtEdit.Text), UCase(strFind))
        ' On no match the selection is collapsed and lngStart is left unchanged, so further
        ' searches keep failing until a click or a replace moves lngStart.
        If lngFound = 0 Then
            txtEdit.SelectionLength = 0
            Exit Sub
        End If
        ' InStr returned a one-based position, which is one past the zero-based index the text box
        ' expects, so it is first assigned and then reduced by one.
        txtEdit.SelectionStart = lngFound

        If txtEdit.SelectionStart > 0 Then
            txtEdit.SelectionStart = txtEdit.SelectionStart - 1
        End If

        ' lngStart becomes the zero-based index just after the match.
        lngStart = txtEdit.SelectionStart + Len(strFind)

        txtEdit.SelectionLength = Len(strFind)
    End Sub

    ''' <summary>
    ''' Hides instead of closing, so FormClosing's save prompt and FormClosed's position saving do
    ''' not run.
    ''' </summary>
    Private Sub cmdOkay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOkay.Click
        Me.Hide()
    End Sub

    Private Sub cmdReplace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReplace.Click

        'replace next instance of search string with replacement string
        If txtEdit.SelectionLength > 0 Then txtEdit.SelectedText = txtReplace.Text
        ' The search continues from lngStart, set to the caret just past the inserted
        ' replacement.
        lngStart = txtEdit.SelectionStart
        ' With lngStart at the caret after the inserted text, Find Next selects the following
        ' match, so repeated Replace clicks walk through the text; with nothing selected the call
        ' only searches.
        Call cmdFindNext_Click(cmdFindNext, New System.EventArgs())
    End Sub

    Private Sub cmdReplaceAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReplaceAll.Click
        Dim intReply As Short

        ' 48 + 4 + 256 is the exclamation icon, Yes and No buttons, and No as the default button.
        intReply = MsgBox("This will replace all occurrances!" & vbCrLf & "Continue?", 48 + 4 + 256)

        If intReply = MsgBoxResult.No Then
            Exit Sub
        End If

        ' The snapshot lets Undo restore the text when the text box cannot undo the whole
        ' replacement.
        strLastDTxt = txtEdit.Text
        ' Replace uses a binary, case-sensitive comparison by default, unlike Find Next, which
        ' ignores case; an empty find string leaves the text unchanged.
        txtEdit.Text = Replace(txtEdit.Text, txtFind.Text, txtReplace.Text)
        ChangesNotSaved = True
    End Sub

    ''' <summary>
    ''' Runs on every activation, not only the first, so OrgTextLen and the font are reset each time
    ''' the form regains focus.
    ''' </summary>
    Private Sub frmEdit_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        On Error GoTo L0

        ' Hidden first so only the Linebyline branch for lvl or bok files shows it; this overrides
        ' the Translev setting made in Load, since activation follows load.
        mnuRecomp.Visible = False
        ' View mode is read-only, allows only copying, and hides every line command.
        If EditFileMode = "View" Then
            mnuFile.Visible = True
            mnuEdit.Visible = False
            mnuSearch.Visible = True
            pmnuCut.Visible = False
            pmnuCopy.Visible = True
            pmnuPaste.Visible = False
            txtEdit.ReadOnly = True
            mnuInsLine.Visible = False
            pmnuInsertLine.Visible = False
            mnuDelLine.Visible = False
            pmnuDeleteLine.Visible = False
            mnuEditLine.Visible = False
            pmnuEditLine.Visible = False
            sb.Visible = True
            cmdOkay.Visible = False
            OrgTextLen = Len(txtEdit.Text)
        ElseIf EditFileMode = "Edit" Then
            mnuFile.Visible = True
            mnuEdit.Visible = True
            mnuSearch.Visible = True
            pmnuCut.Visible = True
            pmnuCopy.Visible = True
            pmnuPaste.Visible = True
            txtEdit.ReadOnly = False
            mnuInsLine.Visible = False
            mnuDelLine.Visible = False
            mnuEditLine.Visible = False
            sb.Visible = True
            cmdOkay.Visible = False
            OrgTextLen = Len(txtEdit.Text)

        ElseIf EditFileMode = "AllChar" Then
            mnuFile.Visible = True
            mnuEdit.Visible = True
            mnuSearch.Visible = True
            pmnuCut.Visible = True
            pmnuCopy.Visible = True
            pmnuPaste.Visible = True
            txtEdit.ReadOnly = False
            mnuInsLine.Visible = False
            mnuDelLine.Visible = False
            mnuEditLine.Visible = False
            sb.Visible = True
            cmdOkay.Visible = False
            OrgTextLen = Len(txtEdit.Text)

        ElseIf EditFileMode = "Linebyline" Then
            mnuFile.Visible = True
            mnuEdit.Visible = False
            txtEdit.ReadOnly = False
            mnuSearch.Visible = True
            mnuInsLine.Enabled = True
            mnuDelLine.Enabled = True
            mnuEditLine.Enabled = True
            mnuInsLine.Visible = True
            pmnuInsertLine.Visible = True
            mnuDelLine.Visible = True
            pmnuDeleteLine.Visible = True
            mnuEditLine.Visible = True
            sb.Visible = True
            cmdOkay.Visible = False
            OrgTextLen = Len(txtEdit.Text)
            ' The extension test compares the lowercased last three characters of the name, so
            ' "DATA.LVL" matches "lvl".
            If LCase(Microsoft.VisualBasic.Right(EditFileName, 3)) = "lvl" Or LCase(Microsoft.VisualBasic.Right(EditFileName, 3)) = "bok" Then
                mnuRecomp.Visible = True
            End If
        ElseIf EditFileMode = "PIDList" Then
            mnuFile.Visible = False
            mnuEdit.Visible = False
            mnuSearch.Visible = False
            pmnuCut.Visible = True
            pmnuCopy.Visible = True
            pmnuPaste.Visible = True
            txtEdit.ReadOnly = False
            mnuInsLine.Visible = False
            mnuDelLine.Visible = False
            mnuEditLine.Visible = False
            sb.Visible = False
            cmdOkay.Visible = True
            OrgTextLen = Len(txtEdit.Text)
        ElseIf EditFileMode = "PID" Then
            mnuFile.Visible = True
            mnuEdit.Visible = False
            mnuSearch.Visible = False
            pmnuCut.Visible = False
            pmnuCopy.Visible = False
            pmnuPaste.Visible = False
            txtEdit.ReadOnly = False
            mnuInsLine.Visible = False
            mnuDelLine.Visible = False
            mnuEditLine.Visible = False
            sb.Visible = False
            cmdOkay.Visible = True
            OrgTextLen = Len(txtEdit.Text)
        End If

        ' The caption shows the path only when the file exists on disk.
        If File.Exists(EditFileName) Then
            Me.Text = EditFileName
        End If

        ' &H90 and &H14 are the Windows virtual-key codes for Num Lock and Caps Lock; a nonzero
        ' result is treated as on.
        If modWriteDesc.GetKeyState(&H90) Then
            sb.Items(2).Text = "Num Lock"
            blnNumLock = True
        Else
            sb.Items(2).Text = ""
            blnNumLock = False
        End If

        If modWriteDesc.GetKeyState(&H14) Then
            sb.Items(3).Text = "Caps Lock"
            blnCapsOn = True
        Else
            sb.Items(3).Text = ""
            blnCapsOn = False
        End If

        ' Panel 5 shows the line-ending style that saving will write.
        If blnUnix Then
            sb.Items(5).Text = "UNIX"
        Else
            sb.Items(5).Text = "DOS"
        End If
        ' Replaces any font chosen through Tools > Font each time the form is activated.
        txtEdit.Font = frmMain.Font
        Exit Sub
' Any error while setting up the form is shown as a message, and the remaining steps are skipped.
L0:
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Escape closes through the menu path with its save prompt, F1 opens help and F3 opens the
    ''' search panel.
    ''' </summary>
    Private Sub frmEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000
        Select Case KeyCode

            Case System.Windows.Forms.Keys.Escape
                KeyCode = 0
                mnuCloseEditor_Click(mnuCloseEditor, New System.EventArgs())

            Case System.Windows.Forms.Keys.F1
                KeyCode = 0

                ' The help file is chosen by the application title; for Translev the topic depends
                ' on the file extension, and any other title shows no help.
                Select Case My.Application.Info.Title
                    Case "WinDesc"
                        Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Windesc.chm", HelpNavigator.Topic, "About.htm")
                    Case "Translev"
                        Select Case LCase(Microsoft.VisualBasic.Right(EditFileName, 3))
                            Case "abs"
                                Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Translev.chm", HelpNavigator.Topic, "Abstracts.htm#viewing_the_abstract_file")
                            Case "lvl"
                                Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Translev.chm", HelpNavigator.Topic, "LvlFile.htm#editing_lvl_files")
                            Case "hgz"
                                Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Translev.chm", HelpNavigator.Topic, "VertObs.htm#editing_the_bluebook_file")
                            Case Else
                                Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Translev.chm", HelpNavigator.Topic, "welcome.htm")
                        End Select
                    Case "OblaLor"
                        Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\OblaLor.chm", HelpNavigator.Topic, "About.htm")
                End Select
            ' txtEdit_KeyUp separately handles F3 by clicking Find Next.
            Case System.Windows.Forms.Keys.F3
                KeyCode = 0
                mnuFind_Click(mnuFind, New System.EventArgs())
        End Select
    End Sub

    ''' <summary>
    ''' Outside AllChar mode only digits, uppercase letters, space, backspace, return, "*", "-" and
    ''' "." are allowed; lowercase letters are uppercased, so typing "a" (97) inserts "A" (65).
    ''' </summary>
    Private Sub frmEdit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Select Case KeyAscii
            Case 0 ' null
            Case 8 ' backspace
            Case 13 ' return
            Case 32 ' space
            Case 42 ' *
            Case 45 ' -
            Case 46 ' .
            Case 48 To 57 ' 0 to 9
            Case 65 To 90 ' A to Z

            Case 97 To 122
                If EditFileMode <> "AllChar" Then
                    KeyAscii = KeyAscii - 32
                End If
            ' Any other character, such as "," (44), beeps and is replaced by character 0 outside
            ' AllChar mode.
            Case Else
                If EditFileMode <> "AllChar" Then
                    Beep()
                    KeyAscii = 0
                End If

        End Select
        ' Writing the code back makes the text box insert the converted character.
        e.KeyChar = Chr(KeyAscii)
        ' Marking the event handled stops the rejected character from reaching the text box.
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Each release of Num Lock or Caps Lock flips the flag read at activation, so the panels stay
    ''' correct only while no toggle is missed.
    ''' </summary>
    Private Sub frmEdit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000

        Select Case KeyCode
            Case System.Windows.Forms.Keys.NumLock
                If blnNumLock = True Then
                    blnNumLock = False
                    sb.Items(2).Text = ""
                Else
                    blnNumLock = True
                    sb.Items(2).Text = "Num Lock"
                End If
            Case System.Windows.Forms.Keys.CapsLock
                If blnCapsOn = True Then
                    blnCapsOn = False
                    sb.Items(3).Text = ""
                Else
                    blnCapsOn = True
                    sb.Items(3).Text = "Caps Lock"
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Records the designer caption, disables Paste until a copy or cut, and uses the main form's
    ''' icon.
    ''' </summary>
    Private Sub frmEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OldCaption = Text
        mnuPaste.Enabled = False
        Me.Icon = frmMain.Icon
        ' A saved position outside the primary screen is replaced by one near the centre, using
        ' fixed offsets.
        If Me.Top > Screen.PrimaryScreen.Bounds.Height Or Me.Left > Screen.PrimaryScreen.Bounds.Width Then
            Me.Left = (Screen.PrimaryScreen.Bounds.Width \ 2) - 320
            Me.Top = (Screen.PrimaryScreen.Bounds.Height \ 2) - 209
        End If

        sb.Items(4).Text = "Insert"    'insert key default
        blnInsert = True
        ' Activated runs afterwards and hides this menu again except for lvl or bok files in
        ' Linebyline mode.
        If My.Application.Info.Title = "Translev" Then
            mnuRecomp.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Prompts only in Edit and Linebyline modes; choosing Yes saves, and the close is cancelled if
    ''' the save left ChangesNotSaved set, which happens when the save dialog is cancelled or
    ''' writing raises an error.
    ''' </summary>
    Private Sub frmEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim blnCancel As Boolean = False
        Dim intAns As Short
        ' A length different from the last recorded one counts as a change even if ChangesNotSaved
        ' was cleared.
        If Len(txtEdit.Text) <> OrgTextLen Then
            ChangesNotSaved = True
        End If
        If ChangesNotSaved = True AndAlso (EditFileMode = "Edit" Or EditFileMode = "Linebyline") Then
            intAns = MsgBox("Save Changes?", MsgBoxStyle.YesNoCancel, My.Application.Info.Title)
            If intAns = MsgBoxResult.Cancel Then
                blnCancel = True
            ElseIf intAns = MsgBoxResult.Yes Then
                mnuSaveFile_Click(mnuSaveFile, New System.EventArgs())
                blnCancel = ChangesNotSaved
            End If
        End If
        e.Cancel = blnCancel
    End Sub
    ''' <summary>
    ''' In the normal window state, enforces a minimum height of 260 and fits the editor between the
    ''' menu, the status bar and, when shown, the search panel.
    ''' </summary>
    Private Sub frmEdit_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        If Me.WindowState = FormWindowState.Normal Then
            If Me.Height < 260 Then
                Me.Height = 260
            End If
            With txtEdit
                .Width = Me.ClientRectangle.Width
                If Me.ClientRectangle.Height > 21 Then
                    If fraSearchNReplace.Visible Then
                        .Height = Me.ClientRectangle.Height - (sb.Height + MainMenu1.Height + fraSearchNReplace.Height)
                        ' Keeps the search panel 129 pixels above the bottom of the client area,
                        ' matching mnuFind_Click.
                        fraSearchNReplace.Top = Me.ClientRectangle.Height - 129
                    Else
                        .Height = Me.ClientRectangle.Height - (sb.Height + MainMenu1.Height)
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' The position is saved only in the normal state and only for non-negative coordinates; with
    ''' two monitors it goes to the separate Top2 and Left2 keys.
    ''' </summary>
    Private Sub frmEdit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.WindowState = 0 Then
            If gblMonitors = 2 Then
                If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top2", CStr(Me.Top))
                If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left2", CStr(Me.Left))
            Else
                If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top", CStr(Me.Top))
                If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left", CStr(Me.Left))
            End If
        End If


        ' The form's Name selects which global active flag is cleared; with any other Name no flag
        ' is touched.
        Select Case Me.Name
            Case "frmErrors"
                blnErrFormActive = False
            Case "frmHisText"
                blnHistTextFormActive = False
            Case "frmDiscrep"
                blnDiscrepFormActive = False
            Case "frmWebRec"
                blnWebRecFormActive = False
        End Select
    End Sub

    ''' <summary>
    ''' Prompts for every mode except View, including AllChar and the PID modes; Cancel keeps the
    ''' form open.
    ''' </summary>
    Sub mnuCloseEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCloseEditor.Click
        Dim intAns As Short
        If Len(txtEdit.Text) <> OrgTextLen Then
            ChangesNotSaved = True
        End If
        If ChangesNotSaved = True And Not EditFileMode = "View" Then
            intAns = MsgBox("Save Changes?", MsgBoxStyle.YesNoCancel, My.Application.Info.Title)
            If intAns = MsgBoxResult.Cancel Then
                Exit Sub
            ElseIf intAns = MsgBoxResult.Yes Then
                mnuSaveFile_Click(mnuSaveFile, New System.EventArgs())
            End If
        End If
        ' Cleared before Close, although FormClosing repeats the length check and may prompt again
        ' in Edit or Linebyline mode.
        ChangesNotSaved = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' An empty selection does nothing; after copying, Cut and Copy are disabled and Paste enabled
    ''' until the next paste swaps them back.
    ''' </summary>
    Sub mnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopy.Click, CopyToolStripMenuItem.Click
        If txtEdit.SelectionLength = 0 Then Exit Sub
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(txtEdit.SelectedText)
        mnuCut.Enabled = False
        mnuCopy.Enabled = False
        mnuPaste.Enabled = True
    End Sub

    ''' <summary>
    ''' Stores the text for Undo, puts the selection on the clipboard, removes it and leaves the
    ''' caret where the cut began; ChangesNotSaved is not set here, but the shorter text is caught
    ''' by the length check at close.
    ''' </summary>
    Sub mnuCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCut.Click, CutToolStripMenuItem.Click
        Dim lngSelStart As Integer
        If txtEdit.SelectionLength = 0 Then Exit Sub
        My.Computer.Clipboard.Clear()

        ' store current text
        strLastDTxt = txtEdit.Text

        ' cut the selected text
        lngSelStart = txtEdit.SelectionStart
        My.Computer.Clipboard.SetText(txtEdit.SelectedText)
        txtEdit.SelectedText = ""

        ' set new selection start
        txtEdit.SelectionStart = lngSelStart
        mnuCut.Enabled = False
        mnuCopy.Enabled = False
        mnuPaste.Enabled = True
    End Sub

    ''' <summary>
    ''' Removes the current selection, which in Linebyline mode is the line picked by a click, and
    ''' copies it to the clipboard with its CRLF pairs removed; an empty selection leaves the
    ''' clipboard unchanged.
    ''' </summary>
    Sub mnuDelLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelLine.Click
        Dim strCopy As String = ""
        Dim IntPos As Integer
        strLastDTxt = txtEdit.Text

        strCopy = txtEdit.SelectedText
        strCopy = Replace(strCopy, vbCrLf, "")
        If strCopy <> "" Then My.Computer.Clipboard.SetText(strCopy)
        IntPos = txtEdit.SelectionStart
        txtEdit.SelectedText = ""
        ChangesNotSaved = True
        ' For lvl files the main form renumbers the lines after a deletion.
        If LCase(Microsoft.VisualBasic.Right(EditFileName, 3)) = "lvl" Then
            frmMain.RenumLines()
        End If
        ' The caret is restored only while the old position is still inside the shortened text.
        If IntPos < Len(txtEdit.Text) Then
            txtEdit.SelectionStart = IntPos
        End If
    End Sub

    ''' <summary>
    ''' Shows the caret's line in panel 0 and passes the file extension, which Path.GetExtension
    ''' returns with its leading dot, such as ".lvl", to frmMain.SetupEditor.
    ''' </summary>
    Sub mnuEditLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditLine.Click
        Dim strFExt As String = ""
        'creates Line label on StatusBar
        On Error Resume Next
        strFExt = System.IO.Path.GetExtension(EditFileName)
        sb.Items(0).Text = "Line  " & GetCurrentLine().ToString
        Call frmMain.SetupEditor(strFExt)
    End Sub

    ''' <summary>
    ''' Prints the selection, or the whole text when nothing is selected, by writing it to a
    ''' temporary file in gblAppDataFolder and handing that file to PrintFile.
    ''' </summary>
    Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click
        Dim strPText As String = ""
        Dim Pfile As Short
        On Error GoTo L0
        If txtEdit.SelectionLength > 0 Then
            strPText = txtEdit.SelectedText
        Else
            strPText = txtEdit.Text
        End If
        ' Only text that has LF breaks and no CR at all is converted, so mixed line endings are
        ' printed as they are.
        If InStr(strPText, vbLf) > 0 And InStr(strPText, vbCr) = 0 Then
            ' unix file
            strPText = Replace(strPText, vbLf, vbCrLf)
        End If
        Pfile = FreeFile()
        FileOpen(Pfile, gblAppDataFolder & "PFile.tmp", OpenMode.Output)
        Print(Pfile, strPText)
        FileClose(Pfile)
        PrintFile(gblAppDataFolder & "PFile.tmp", "")
        Exit Sub
L0:
        ' FileClose with no argument closes every file opened with FileOpen, including the
        ' temporary file if the error came after opening it.
        FileClose()
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Print File From Edit Form")
    End Sub

    ''' <summary>
    ''' The editor is shrunk to make room only when the client area is taller than 167 pixels;
    ''' otherwise the panel is simply made visible.
    ''' </summary>
    Sub mnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFind.Click
        On Error Resume Next
        fraSearchNReplace.Visible = True
        If Me.ClientRectangle.Height > 167 Then
            txtEdit.Height = Me.ClientRectangle.Height - (sb.Height + MainMenu1.Height + fraSearchNReplace.Height)
            fraSearchNReplace.Top = Me.ClientRectangle.Height - 129
        End If
    End Sub

    Sub mnuInsLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInsLine.Click
        frmMain.insertline()
    End Sub

    ''' <summary>
    ''' Stores the text for Undo and inserts the clipboard text over the selection; Paste is then
    ''' disabled until a later copy or cut enables it.
    ''' </summary>
    Sub mnuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPaste.Click, PasteToolStripMenuItem.Click

        ' store current text
        strLastDTxt = txtEdit.Text

        ' paste text
        txtEdit.SelectedText = My.Computer.Clipboard.GetText()
        ChangesNotSaved = True
        mnuCut.Enabled = True
        mnuCopy.Enabled = True
        mnuPaste.Enabled = False
    End Sub

    ''' <summary>
    ''' Unlike mnuFilePrint_Click, does nothing without a selection and leaves LF-only line breaks
    ''' unconverted.
    ''' </summary>
    Sub mnuPrintSelText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrintSelText.Click
        Dim strPText As String = ""
        Dim Pfile As Short
        On Error GoTo L0
        If txtEdit.SelectionLength > 0 Then
            strPText = txtEdit.SelectedText
        Else
            Exit Sub
        End If
        Pfile = FreeFile()
        FileOpen(Pfile, gblAppDataFolder & "PFile.tmp", OpenMode.Output)
        Print(Pfile, strPText)
        FileClose(Pfile)
        ' Windows paths ignore case, so "Pfile.tmp" is the file just written as "PFile.tmp".
        PrintFile(gblAppDataFolder & "Pfile.tmp", "")
        Exit Sub
L0:
        FileClose()
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Print Selected Text")
    End Sub

    ''' <summary>
    ''' Rewrites the text as fixed-column records chosen by their first character: B starts a set
    ''' and resets totals, O lines adjust the running coordinate, S lines are shots that are summed
    ''' and renumbered, and each E line is rebuilt with the set's counts, sums and means.
    ''' </summary>
    Sub mnuRecomp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRecomp.Click
        Dim I, intRep As Short
        Dim dblEast1, dblNorth1, dblEast, dblNorth As Double
        Dim dblECoor, dblNCoor, dblECoorVar, dblNCoorVar As Double
        Dim sngECC, sngNCC, sngECP, sngNCP, sngMECP, sngMNCP, sngTotME, sngTotMN As Single
        Dim dblMECC, dblMNCC As Double
        Dim strLine As String = ""
        Dim stTlines() As String

        On Error GoTo L0

        ' Splits on CRLF only, so text with bare LF breaks is handled as one long line.
        stTlines = Split(txtEdit.Text, vbCrLf)

        ' all lines must be at least 92 characters long
        For I = LBound(stTlines) To UBound(stTlines) Step 1
            ' Short lines are padded to 92 characters so fixed-column reads never run past the
            ' end; longer lines are cut to 92 unless they start with "P".
            If Len(stTlines(I)) < 92 Then
                stTlines(I) = stTlines(I) & Space(92 - Len(stTlines(I)))
            ElseIf Microsoft.VisualBasic.Left(stTlines(I), 1) <> "P" Then
                stTlines(I) = Microsoft.VisualBasic.Left(stTlines(I), 92)
            End If

            Select Case Microsoft.VisualBasic.Left(stTlines(I), 1)
                Case "B"
                    intRep = 0          ' shot reps

                    ' initialize total values
                    sngECC = 0
                    sngECP = 0
                    sngNCP = 0
                    sngTotME = 0
                    sngTotMN = 0
                    dblECoor = 0.0#
                    dblNCoor = 0.0#
                    dblECoorVar = 0.0#
                    dblNCoorVar = 0.0#
                    dblNorth = 0.0#
                    dblNorth1 = 0.0#

                Case "O"
                    ' A blank or zero field gives Val 0 and is skipped; the flag in column 25
                    ' decides the sign, A subtracting and B adding the value from columns 8 to 15.
                    If Val(Mid(stTlines(I), 8, 8)) Then
                        If Mid(stTlines(I), 25, 1) = "A" Then
                            dblECoor = dblECoor - Val(Mid(stTlines(I), 8, 8))
                        ElseIf Mid(stTlines(I), 25, 1) = "B" Then
                            dblECoor = dblECoor + Val(Mid(stTlines(I), 8, 8))
                        End If
                    End If
                    ' The second reading, columns 32 to 39 with its flag in column 49, uses the
                    ' opposite signs: A adds and B subtracts.
                    If Val(Mid(stTlines(I), 32, 8)) Then
                        If Mid(stTlines(I), 49, 1) = "A" Then
                            dblECoor = dblECoor + Val(Mid(stTlines(I), 32, 8))
                        ElseIf Mid(stTlines(I), 49, 1) = "B" Then
                            dblECoor = dblECoor - Val(Mid(stTlines(I), 32, 8))
                        End If
                    End If


                Case "S"
                    ' intRep counts shots since the last B line and becomes the shot number and
                    ' the divisor for the means.
                    intRep = intRep + 1
                    dblEast = Val(Mid(stTlines(I), 6, 7))
                    sngECP = sngECP + Val(Mid(stTlines(I), 22, 5))
                    dblNorth = Val(Mid(stTlines(I), 28, 7))
                    sngNCP = sngNCP + Val(Mid(stTlines(I), 44, 5))
                    sngMECP = Val(Mid(stTlines(I), 50, 5))
                    sngTotME = sngTotME + sngMECP
                    sngMNCP = Val(Mid(stTlines(I), 56, 5))
                    sngTotMN = sngTotMN + sngMNCP

                    ' renumber shots
                    stTlines(I) = "S" & Fmt(intRep, "##0") & Mid(stTlines(I), 5)

                    ' Decimal points in columns 79 and 87 mark a second pair of readings, and the
                    ' two differences are averaged: east 10.5, north 10.2, east1 10.6 and north1
                    ' 10.1 add (0.3 + 0.5) / 2 = 0.4.
                    If Mid(stTlines(I), 79, 1) = "." And Mid(stTlines(I), 87, 1) = "." Then
                        dblEast1 = Val(Mid(stTlines(I), 78, 7))
                        dblNorth1 = Val(Mid(stTlines(I), 86, 7))
                        dblECoor = dblECoor + (dblEast - dblNorth + dblEast1 - dblNorth1) / 2
                    Else
                        dblECoor = dblECoor + dblEast - dblNorth
                    End If

                    ' Odd and even shots swap which pair of readings feeds dblNCoor and
                    ' dblECoorVar; dblEast1 and dblNorth1 keep whatever they last held when a line
                    ' has no second pair.
                    If intRep Mod 2 = 1 Then
                        dblNCoor = dblNCoor + dblEast - dblNorth
                        dblECoorVar = dblECoorVar + dblEast1 - dblNorth1
                    Else
                        dblNCoor = dblNCoor + dblEast1 - dblNorth1
                        dblECoorVar = dblECoorVar + dblEast - dblNorth
                    End If

                    dblNCoorVar = dblNCoorVar + dblEast - dblNorth

                Case "E"
                    ' The difference and the sum of the summed values from columns 22 and 44
                    ' become the two error checks written to the E line.
                    sngECC = sngECP - sngNCP
                    sngNCC = sngECP + sngNCP

                    ' With no S lines since the last B, intRep is 0 and these floating-point
                    ' divisions give NaN or infinity instead of raising an error.
                    dblMECC = sngTotME / intRep
                    dblMNCC = sngTotMN / intRep

                    ' save line for later tests
                    strLine = stTlines(I)

                    ' update total error checks
                    stTlines(I) = Microsoft.VisualBasic.Left(strLine, 48) & Fmt(intRep, "##0") & " " & Fmt(sngECC, "##0.0") & " " & Fmt(sngNCC, "###0.0") & " " & Fmt(dblECoor, "###0.00000") & " "

                    ' sngMECP and sngMNCP hold the values from the last S line; if either is
                    ' nonzero, the means are written and the line continues from column 89,
                    ' otherwise from column 77.
                    If sngMECP <> 0 Or sngMNCP <> 0 Then
                        stTlines(I) = stTlines(I) & Fmt(dblMECC, "##0.0") & " " & Fmt(dblMNCC, "##0.0") & " " & Mid(strLine, 89)
                    Else
                        stTlines(I) = stTlines(I) & Mid(strLine, 77)
                    End If

                    ' For bok files with a positive last north1 reading, three extra results are
                    ' added as a new line, so Join produces one more line than was read.
                    If LCase(Microsoft.VisualBasic.Right(EditFileName, 3)) = "bok" And dblNorth1 > 0 Then
                        stTlines(I) = stTlines(I) & vbCrLf & "N BF = " & dblNCoor.ToString("###0.00000")
                        stTlines(I) = stTlines(I) & "  FB = " & dblECoorVar.ToString("###0.00000")
                        stTlines(I) = stTlines(I) & "  aFB = " & dblNCoorVar.ToString("###0.00000")
                    End If
            End Select
        Next I
        txtEdit.Text = Join(stTlines, vbCrLf)
        Exit Sub
L0:
        FileClose()
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Close runs whatever the save outcome; FormClosing repeats the prompt when ChangesNotSaved is
    ''' still set in Edit or Linebyline mode.
    ''' </summary>
    Public Sub mnuSaveAndExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveAndExit.Click
        Call mnuSaveFile_Click(mnuSaveFile, New System.EventArgs())
        Me.Close()
    End Sub
    ''' <summary>
    ''' Saves to a new file chosen in a dialog that starts in the last used directory, offering a
    ''' dat filter when the text contains "Retrieval Date".
    ''' </summary>
    Sub mnuSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
        Dim strStore As String = ""
        Dim intUserAns As Short
        Dim strError As String = ""
        Dim strData As String = ""
        On Error GoTo L0
        strData = GetSetting(My.Application.Info.Title, "Settings", "LastDesDirectory", "")
        With SFD1
            .Title = "Save File As..."
            If Directory.Exists(strData) Then
                .InitialDirectory = strData
            Else
                .InitialDirectory = "c:\"
            End If
            If InStr(1, txtEdit.Text, "Retrieval Date") > 0 Then
                .DefaultExt = "dat"
                .Filter = "dat (*.dat)|*.dat"
            Else
                .DefaultExt = "txt"
                .Filter = "txt (*.txt)|*.txt|all files (*.*)|*.*"
            End If
            Dim dlgResult As System.Windows.Forms.DialogResult = .ShowDialog()
            If dlgResult = Windows.Forms.DialogResult.OK Then
                ' EditFileName changes as soon as the dialog is accepted, so declining to
                ' overwrite still leaves the new name in place.
                EditFileName = .FileName
            Else
                Exit Sub
            End If
        End With

        If File.Exists(SFD1.FileName) Then
            intUserAns = MsgBox("File exists.  Overwrite?", MsgBoxStyle.YesNo, "Save File As")
            If intUserAns = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        strStore = txtEdit.Text
        ' For UNIX every CR is removed; for DOS, LF is turned into CRLF only when the text has no
        ' CR at all.
        If blnUnix Then
            strStore = Replace(strStore, vbCr, "")
        Else
            If InStr(strStore, vbCr) = 0 Then
                strStore = Replace(strStore, vbLf, vbCrLf)
            End If
        End If
        ' STF reports failure through strError, and a non-empty value falls through to L0 to be
        ' shown; success records the directory, but unlike mnuSaveFile_Click leaves
        ' ChangesNotSaved and OrgTextLen unchanged.
        Call STF(SFD1.FileName, strStore, strError)
        If strError <> "" Then
            ' report the error below
        Else
            strData = Path.GetDirectoryName(SFD1.FileName) & "\"
            SaveSetting(My.Application.Info.Title, "Settings", "LastDesDirectory", strData)
            Exit Sub
        End If
L0:
        FileClose()
        MsgBox(Err.Description & vbCrLf & strError, MsgBoxStyle.Exclamation, "File Save As")
    End Sub

    ''' <summary>
    ''' Asks for a name when EditFileName is empty or contains CRLF, moves any existing file to the
    ''' recycle bin and writes the text with the line endings chosen by blnUnix.
    ''' </summary>
    Sub mnuSaveFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveFile.Click
        Dim intFileNum As Short, strStore, strData As String
        Dim strError As String = ""
        On Error GoTo L0

        strData = GetSetting(My.Application.Info.Title, "Settings", "LastDesDirectory", "")
        If InStr(1, EditFileName, vbCrLf) > 0 Or EditFileName = "" Then

            With SFD1
                If Directory.Exists(strData) Then
                    .InitialDirectory = strData
                Else
                    .InitialDirectory = "c:\"
                End If
                .Filter = "All Files (*.*)|*.*"
                .Title = "Save File As..."
                .DefaultExt = "txt"
                Dim dlgResult As System.Windows.Forms.DialogResult = .ShowDialog()
                If dlgResult = Windows.Forms.DialogResult.OK Then
                    EditFileName = .FileName
                Else
                    Exit Sub
                End If
            End With
        End If
        ' kill file B4 writing to it to avoid editing existing version
        If File.Exists(EditFileName) Then
            FileIO.FileSystem.DeleteFile(EditFileName, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        End If
        ' With empty text nothing is written, although an existing file has already been moved to
        ' the recycle bin and ChangesNotSaved is still cleared below.
        If txtEdit.Text <> "" Then
            intFileNum = FreeFile() 'get a free file number
            FileOpen(intFileNum, EditFileName, OpenMode.Output)
            If blnUnix Then
                Print(intFileNum, Replace(txtEdit.Text, vbCrLf, vbLf))
            Else
                ' Removing every CR before turning LF into CRLF normalises mixed endings, so "a
                ' CRLF b LF c" is written with CRLF after both a and b.
                strStore = txtEdit.Text
                strStore = Replace(strStore, vbCr, "")
                strStore = Replace(strStore, vbLf, vbCrLf)
                Print(intFileNum, strStore)
            End If
            FileClose(intFileNum)
            frmMain.UpdateFiles()
            Me.Text = "File Editor     Changes Saved!"
            ' The saved length becomes the new baseline for the length checks at close.
            OrgTextLen = Len(txtEdit.Text)
        Else
            MsgBox("No data to save!")
        End If
        ChangesNotSaved = False
        Exit Sub
L0:
        ' Errors skip clearing ChangesNotSaved, so FormClosing cancels the close after a failed
        ' save.
        MsgBox(Err.Description & vbCrLf & strError, MsgBoxStyle.OkOnly, "Save File")
    End Sub

    Sub mnuToolsFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsFont.Click
        On Error GoTo L0

        ' Uses the main form's font dialog; the choice lasts only until the next activation resets
        ' the font to frmMain.Font.
        Dim dlgResult As System.Windows.Forms.DialogResult = frmMain.FtD1.ShowDialog()

        If dlgResult = Windows.Forms.DialogResult.OK Then
            txtEdit.Font = frmMain.FtD1.Font
        End If

        Exit Sub
L0:
        MsgBox(Err.Description)
    End Sub
    Sub mnuToolsSort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsSort.Click
        Dim SortColNum As Short
        Dim strerr As String = ""
        On Error GoTo L0
        ' Cancelling the box or typing non-numeric text gives 0, and nothing is sorted.
        SortColNum = Val(InputBox("Enter sort column:", "Sort report", "1"))
        If SortColNum > 0 Then
            Dim myLines As String()
            ' Splitting and joining on LF leaves any CR at the end of each line, so the text keeps
            ' its original separators.
            myLines = Split(txtEdit.Text, vbLf)
            SortStringList(myLines, SortColNum)
            txtEdit.Text = Join(myLines, vbLf)
        End If
        Exit Sub
L0:
        FileClose()
        MsgBox(Err.Description & vbCrLf & strerr)
    End Sub
    ''' <summary>
    ''' The text box keeps only one undo step and a second Undo would redo it, so the step is
    ''' cleared after use; the next Undo then restores the strLastDTxt snapshot instead.
    ''' </summary>
    Sub mnuUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        On Error Resume Next

        ' if can undo, then will
        If txtEdit.CanUndo Then
            txtEdit.Undo()
            txtEdit.ClearUndo()
        Else
            ' reset to stored value
            txtEdit.Text = strLastDTxt
        End If
    End Sub

    ''' <summary>
    ''' Each context-menu handler from here on forwards to the matching main-menu handler, passing
    ''' that menu item as sender.
    ''' </summary>
    Sub pmnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pmnuCopy.Click
        Call mnuCopy_Click(mnuCopy, New System.EventArgs())
    End Sub

    Sub pmnuCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pmnuCut.Click
        Call mnuCut_Click(mnuCut, New System.EventArgs())
    End Sub

    Sub pmnuDeleteLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pmnuDeleteLine.Click
        Call mnuDelLine_Click(mnuDelLine, New System.EventArgs())
    End Sub

    Sub pmnuEditLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pmnuEditLine.Click
        Call mnuEditLine_Click(mnuEditLine, New System.EventArgs())
    End Sub

    Sub pmnuInsertLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pmnuInsertLine.Click
        Call mnuInsLine_Click(mnuInsLine, New System.EventArgs())
    End Sub

    Sub pmnuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pmnuPaste.Click
        Call mnuPaste_Click(mnuPaste, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' In Linebyline mode a click selects the whole line, in PID mode it returns the line's first
    ''' six characters and hides the form, and in any other mode it updates the line and column
    ''' panels.
    ''' </summary>
    Private Sub txtEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEdit.Click
        Dim IntSPos, IntSLen As Integer
        Dim strGet As String = ""

        On Error Resume Next
        If EditFileMode = "Linebyline" Then
            Dim intInstr, intInstrRev As Integer
            IntSPos = txtEdit.SelectionStart
            If IntSPos > 0 Then
                ' InStr finds the next LF at or after the caret and InStrRev the one before it, so
                ' for "AB", LF, "CD", LF, "EF" with the caret inside CD, the results 6 and 3
                ' select "CD" and its LF from index 3.
                intInstr = InStr(IntSPos, txtEdit.Text, vbLf)
                intInstrRev = InStrRev(txtEdit.Text, vbLf, IntSPos)
                ' Without a following LF the line is taken as running to the end of the text; a
                ' caret exactly at the start of a line gives equal positions and an empty
                ' selection.
                If intInstr = 0 And intInstrRev > 0 Then
                    'last line
                    intInstr = Len(txtEdit.Text)
                ElseIf intInstr < intInstrRev Then
                    MsgBox("Text problem in this line")
                    Exit Sub
                End If
                IntSLen = intInstr - intInstrRev
                txtEdit.SelectionStart = intInstrRev
                txtEdit.SelectionLength = IntSLen
                strGet = txtEdit.SelectedText

                ' A line starting with a space moves the selection back one character, onto the
                ' preceding LF, keeping the same length.
                If Microsoft.VisualBasic.Left(strGet, 1) = " " Then
                    txtEdit.SelectionStart = intInstrRev - 1
                    txtEdit.SelectionLength = IntSLen
                End If

                mnuInsLine.Enabled = True
                mnuDelLine.Enabled = True
                mnuEditLine.Enabled = True
            End If
        ElseIf EditFileMode = "PID" Then
            'check if selected text is on a valid line beginning and highlight letter code

            IntSPos = txtEdit.SelectionStart
            If IntSPos > 0 Then
                Dim intInstr, intInstrRev As Integer
                ' The line start is found as in Linebyline mode, but six characters are always
                ' selected and no end-of-line position is used.
                intInstr = InStr(IntSPos, txtEdit.Text, vbLf)
                intInstrRev = InStrRev(txtEdit.Text, vbLf, IntSPos)
                If intInstr < intInstrRev Then
                    MsgBox("Text problem in this line")
                    Exit Sub
                End If
                txtEdit.SelectionStart = intInstrRev
                txtEdit.SelectionLength = 6
                strGet = txtEdit.SelectedText
                If Microsoft.VisualBasic.Left(strGet, 1) = " " Then
                    txtEdit.SelectionStart = intInstrRev - 1
                    txtEdit.SelectionLength = 6
                End If

                ' The selected code is left in Tag, and hiding rather than closing keeps the form
                ' with its Tag available.
                Me.Tag = txtEdit.SelectedText
                Me.Hide()
            End If

        Else
            Dim intLine As Integer
            Dim intCol As Integer
            intLine = GetCurrentLine()
            intCol = GetCurrentCol()
            sb.Items(0).Text = "Line  " & Str(intLine)
            sb.Items(1).Text = "Col  " & Str(intCol)
            ' Setting lngStart one past the caret makes the next search begin one character after
            ' the clicked position.
            lngStart = txtEdit.SelectionStart + 1
        End If

    End Sub

    Private Sub txtEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEdit.KeyDown

        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000

        Select Case KeyCode

            ' The Insert key only toggles the status label, in txtEdit_KeyUp.
            Case Windows.Forms.Keys.Insert
                ' does nothing
            Case Windows.Forms.Keys.Delete ' delete
                'A delete intercepted by a keyDOWN does not also activate keyUP
                'so if selected text will replace with ""
                If Len(txtEdit.SelectedText) > 0 Then
                    txtEdit.SelectedText = ""
                    KeyCode = 0
                    e.Handled = True
                End If
            Case Windows.Forms.Keys.V

        End Select
    End Sub

    ''' <summary>
    ''' Every key release other than Insert and F3, including arrows and modifier keys, sets
    ''' ChangesNotSaved; the line and column panels are refreshed after each key.
    ''' </summary>
    Private Sub txtEdit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEdit.KeyUp

        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000
        Dim intLine, intCol As Integer

        Select Case KeyCode
            Case Windows.Forms.Keys.Insert

                If blnInsert = True Then
                    blnInsert = False
                    sb.Items(4).Text = "Overwrite"
                Else
                    blnInsert = True
                    sb.Items(4).Text = "Insert"
                End If
            Case Windows.Forms.Keys.F3
                cmdFindNext.PerformClick()

            Case Else
                ChangesNotSaved = True
        End Select
        intLine = GetCurrentLine()
        intCol = GetCurrentCol()

        sb.Items(0).Text = "Line  " & Str(intLine)
        sb.Items(1).Text = "Col  " & Str(intCol)
    End Sub
    Private Sub txtEdit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtEdit.MouseUp
        ' MouseButtons values are bit flags; dividing by &H100000 gives 1 for the left button and
        ' 2 for the right, which opens the context menu at the click point.
        Dim Button As Short = e.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = e.X
        Dim y As Single = e.Y
        If Button = 2 Then
            ContextMenuStrip1.Show(txtEdit, x, y)
        End If
    End Sub
    ''' <summary>
    ''' Clamps the requested size to the working area; the width is placed against the right edge or
    ''' centred, and the height is centred on the primary screen or used to push the form down to
    ''' the bottom of the working area.
    ''' </summary>
    Public Sub SizeForm(ByVal intwidth As Integer, ByVal intHeight As Integer, ByVal blnRt As Boolean, ByVal blnCenterHeight As Boolean)
        If intwidth < My.Computer.Screen.WorkingArea.Width Then
            Me.Width = intwidth
            If blnRt Then
                Me.Left = My.Computer.Screen.WorkingArea.Width - intwidth
            ElseIf blnRt = False Then
                Me.Left = (My.Computer.Screen.WorkingArea.Width - intwidth) \ 2
            End If
        Else
            Me.Width = My.Computer.Screen.WorkingArea.Width
            Me.Left = 0
        End If
        If intHeight < My.Computer.Screen.WorkingArea.Height Then
            Me.Height = intHeight
            If blnCenterHeight Then
                Me.Top = (Screen.PrimaryScreen.Bounds.Height - intHeight) \ 2
            ElseIf (My.Computer.Screen.WorkingArea.Height - intHeight) > Me.Top Then
                Me.Top = My.Computer.Screen.WorkingArea.Height - intHeight
            End If
        Else
            Me.Height = My.Computer.Screen.WorkingArea.Height
            Me.Top = 0
        End If
    End Sub

    Private Sub btnGotoLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGotoLine.Click, mnuGotoLine.Click
        On Error Resume Next
        Dim lines() As String
        lines = txtEdit.Lines
        ' A cancelled or non-numeric entry gives 0, so the loop is skipped and the following
        ' statements fail; On Error Resume Next continues past each failure.
        Dim newLine As Integer = Val(InputBox("Enter line number:"))
        Dim linenum As Integer
        Dim P As Integer
        If lines.Length >= newLine Then
            For linenum = 0 To newLine - 1
                If linenum > 0 AndAlso Mid(txtEdit.Text, P, 2) = vbCrLf Then P = P + 1
                P = P + lines(linenum).Length + 1
            Next
            ' Selecting at P - 1, which is the end of the line, and scrolling brings the line into
            ' view before the caret moves to its start.
            txtEdit.Select(P - 1, 0)
            txtEdit.ScrollToCaret()
            txtEdit.SelectionStart = P - lines(linenum - 1).Length - 1
            sb.Items(0).Text = "Line  " & Str(newLine)

        End If
    End Sub
End Class
