' Runs a word-by-word spell check of the text in rtfSpell through a hidden Microsoft Word
' instance, pausing at each questionable word so the user can change, ignore or add it. Start
' resets the scan position and calls CheckWords, which walks the text from lStart, cleans each
' token with FixWord, skips known or ignored words, and asks GetSuggestions to query Word. Each
' button handler updates the shared state (sAlready, arrIgnored, arrLearn1/arrLearn2, lStart) and
' calls CheckWords again to resume. When the scan ends, the uppercased text goes into Tag and the
' form hides; Cancel puts "Canceled" there instead. Load must run first to start Word and fill the
' known-word list, and closing writes the user dictionary, learned corrections and window
' placement, then quits Word unless blnMultiDesc is set.
Option Strict Off
Option Explicit On
Friend Class frmSpellIt
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' When True, the "complete" message is suppressed and closing the form leaves Word and
    ''' spell.doc open, so the public SpellIt instance can be reused; Load only creates Word when
    ''' SpellIt is Nothing.
    ''' </summary>
    Public blnMultiDesc As Boolean

    ''' <summary>
    ''' Hidden Word application used for GetSpellingSuggestions and CheckSpelling; created in Load
    ''' and quit in FormClosing.
    ''' </summary>
    Public SpellIt As Microsoft.Office.Interop.Word.Application

    Public SpDoc As Microsoft.Office.Interop.Word.Document
    Dim SpErrors As Microsoft.Office.Interop.Word.SpellingSuggestions
	Dim SplError As Microsoft.Office.Interop.Word.SpellingSuggestion


	''' <summary>
	''' Set only when Word cannot be created (error 429 in Load), which turns CheckWords into a
	''' no-op.
	''' </summary>
	Dim bDontCheck As Boolean
    ''' <summary>
    ''' Highest index of the built-in entries in sAlready (54); entries above it come from
    ''' UserDictionary.txt or the Add button and are the ones written back on close.
    ''' </summary>
    Dim lngOriginal As Integer
	''' <summary>
	''' 1-based character position in rtfSpell.Text where the next token starts; CheckWords advances
	''' it, FixWord nudges it past stripped leading characters, and Start resets it to 0.
	''' </summary>
	Dim lStart As Integer
	''' <summary>
	''' Position of the delimiter (space, period or end-of-text + 1) ending the current token;
	''' Ignore uses it to skip past the flagged word.
	''' </summary>
	Dim lSpcSpot As Integer
    Dim sCheckWord As String = ""
	
	''' <summary>
	''' Lowercase known-word list; any token found here is never sent to Word.
	''' </summary>
	Dim sAlready() As String
	
	''' <summary>
	''' Scans from lStart and returns as soon as a word has suggestions or a Word error occurs,
	''' leaving lStart on that word so a later call resumes there. Example: for "HELO WORLD.", the
	''' first pass finds the space at 5 and extracts "HELO" (Mid 1, 4); the next starts at 6, finds
	''' no space (end = 12) but the period at 11, so it extracts "WORLD"; the third starts at 12,
	''' finds nothing past it, and ends the loop.
	''' </summary>
	Private Sub CheckWords()
		Dim lEndHere As Boolean
		Dim lPeriod As Integer
		Dim sUpper As String = ""
		
		If bDontCheck Then Exit Sub
		
		If Len(rtfSpell.Text) = 0 Then Exit Sub
		
		
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		
		' A zero start from cmdStart becomes 1 because Mid and InStr are 1-based.
		If lStart = 0 Then lStart = 1
		
		Do 
			' Searching from lStart + 1 means a delimiter sitting at lStart itself is taken into
			' the token, e.g. the space after a period; FixWord's LTrim removes it and shifts
			' lStart.
			lSpcSpot = InStr(lStart + 1, rtfSpell.Text, " ")
			
			lPeriod = InStr(lStart + 1, rtfSpell.Text, ".")
			If lSpcSpot = 0 Then
				lSpcSpot = Len(rtfSpell.Text) + 1
				lEndHere = True
			End If
			' A period earlier than the next space ends the token there, and the scan is not
			' treated as finished, since text may follow the period.
			If lPeriod > 0 And lPeriod < lSpcSpot Then
				lSpcSpot = lPeriod
				lEndHere = False
			End If
			
			If lSpcSpot > lStart Then
				sCheckWord = Mid(rtfSpell.Text, lStart, lSpcSpot - lStart)
				sUpper = Mid(rtfSpell.Text, lSpcSpot + 1, 4)
			End If
			
			' The comparison is case-sensitive; it works because the key handlers force the text
			' to uppercase. A token followed by "ROAD" or "STRE..." is skipped without checking,
			' e.g. the name in "SMITH STREET".
			If sUpper = "ROAD" Or sUpper = "STRE" Then sCheckWord = ""
			
			If sCheckWord <> "" Then Call FixWord(sCheckWord)
			If sCheckWord <> "" Then
				Dim iReturn As Integer
				' Returns a suggestion count (>0) to stop and prompt, -1 for a correct word, or a
				' large negative COM error number; only values below -1 abort the scan.
				iReturn = GetSuggestions(sCheckWord)
				If iReturn > 0 Then
					If lstCorrect.Items.Count > 0 Then
						
						lblFind.Text = UCase(sCheckWord)
						
						' SelectionStart is 0-based, hence lStart - 1; the red selection is what
						' cmdChange later replaces through SelectedText.
						rtfSpell.SelectionStart = lStart - 1
						rtfSpell.SelectionLength = Len(sCheckWord)
						rtfSpell.SelectionColor = System.Drawing.Color.Red
						
						System.Windows.Forms.Cursor.Current = Cursors.Default
						Exit Sub
					End If
				ElseIf iReturn < -1 Then
					System.Windows.Forms.Cursor.Current = Cursors.Default
					Exit Sub
				End If
			End If
			
			lStart = lSpcSpot + 1
			sCheckWord = ""
			If lEndHere Then Exit Do
		Loop 
		
		System.Windows.Forms.Cursor.Current = Cursors.Default
		
		If Not (blnMultiDesc) Then MsgBox("Spell check is complete.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.Title)
		
		cmdStart.Enabled = True
		txtSpell.Text = ""
		lblFind.Text = ""
		lstCorrect.Items.Clear()
		
		' The whole text, uppercased, is returned through Tag when the scan finishes normally.
		Tag = UCase(rtfSpell.Text)
		Me.Hide()
		
	End Sub
	
	''' <summary>
	''' Trims one token in place: it strips leading CR/LF pairs, one trailing punctuation or
	''' closing-bracket character, and one leading opening bracket, CR or LF. It then returns "" if
	''' the word is in sAlready or arrIgnored. lStart is shifted for each leading character removed
	''' after the newline loop, so the red highlight in CheckWords stays aligned with the cleaned
	''' word.
	''' </summary>
	Private Sub FixWord(ByRef sWordToFix As String)
		
		On Error Resume Next
		
		If Len(sWordToFix) = 0 Then Exit Sub
		
		Do While Strings.Left(sWordToFix, 2) = vbNewLine
			If Strings.Left(sWordToFix, 2) = vbNewLine Then sWordToFix = Strings.Right(sWordToFix, Len(sWordToFix) - 2)
		Loop 
		
		If Len(sWordToFix) = 0 Then Exit Sub
		
		Select Case Asc(Strings.Right(sWordToFix, 1))
			Case 10, 13, 33, 41, 44, 46, 58, 59, 61, 63, 93, 125
				sWordToFix = Strings.Left(sWordToFix, Len(sWordToFix) - 1)
		End Select
		
		If Len(sWordToFix) = 0 Then Exit Sub
		
		Select Case Asc(Strings.Left(sWordToFix, 1))
			Case 10, 13, 40, 91, 123
				sWordToFix = Strings.Right(sWordToFix, Len(sWordToFix) - 1)
				lStart = lStart + 1
		End Select
		
		If Len(sWordToFix) = 0 Then Exit Sub
		
		' Shifts lStart by the number of leading spaces LTrim will drop, e.g. " WORD" moves lStart
		' by 1.
		lStart = lStart + Len(sWordToFix) - Len(LTrim(sWordToFix))
		sWordToFix = LTrim(sWordToFix)
		
		Dim I As Integer
		For I = 0 To UBound(sAlready)
			If sAlready(I) = LCase(sWordToFix) Then
				sWordToFix = ""
				Exit For
			End If
		Next 
		
		For I = 0 To UBound(arrIgnored)
			If arrIgnored(I) = LCase(sWordToFix) Then
				sWordToFix = ""
				Exit Sub
			End If
		Next 
	End Sub
	
	''' <summary>
	''' sWord is ByRef, so the caller's sCheckWord ends up lowercase or capitalised. The list is
	''' filled with uppercase suggestions and txtSpell is primed for cmdChange.
	''' </summary>
	Private Function GetSuggestions(ByRef sWord As String) As Integer
		
		lstCorrect.Items.Clear()
		txtSpell.Text = ""
		
		sWord = LCase(sWord)
		
		Dim x1 As Integer
		
		On Error GoTo SaveError
		
		' Any COM failure here jumps to SaveError, and its error number becomes the return value
		' for the two codes handled there.
		SpErrors = SpellIt.GetSpellingSuggestions(sWord)
		
		' A word containing "~-" skips the check and falls into SaveError with Err.Number 0, which
		' takes Case Else and returns -1 after the message.
		If InStr(sWord, "~-") <= 0 Then
			
			x1 = SpErrors.Count
			
			If SpErrors.Count > 0 Then
				' Retries with an initial capital, so a word Word accepts only when capitalised
				' (e.g. a proper name) ends up with no suggestions instead of being flagged.
				sWord = UCase(Strings.Left(sWord, 1)) & LCase(Mid(sWord, 2))
				
				SpErrors = SpellIt.GetSpellingSuggestions(sWord)
				
				If InStr(sWord, "~-") > 0 Then
					GoTo SaveError
				Else
					x1 = SpErrors.Count
				End If
			End If
			
			If SpErrors.Count > 0 Then
				lstCorrect.Items.Clear()
				For	Each SplError In SpErrors
					lstCorrect.Items.Add(UCase(SplError.Name))
				Next SplError
				lstCorrect.Enabled = True
			Else
				' No suggestions and a correct spelling give -1; no suggestions and a wrong
				' spelling give 1 with a disabled "(No Suggestion)" entry, so the user can still
				' type a replacement in txtSpell.
				If SpellIt.CheckSpelling(sWord) Then
					x1 = - 1
				Else
					x1 = 1
					lstCorrect.Items.Add("(No Suggestion)")
					txtSpell.Text = UCase(sWord)
					lstCorrect.Enabled = False
				End If
			End If
			
			' This is a bitwise And: Enabled True is -1, so the result is Count when enabled and 0
			' when disabled. Selecting index 0 fires SelectedIndexChanged, which copies the first
			' suggestion into txtSpell.
			If lstCorrect.Items.Count And lstCorrect.Enabled Then lstCorrect.SelectedIndex = 0
			
			GetSuggestions = x1
			Exit Function
		End If
		
' Only the two listed COM codes return a value below -1, which makes CheckWords stop; every other
' error returns -1, so the scan continues past the word.
SaveError: 
		Select Case Err.Number

            Case -2147417851
                x1 = Err.Number
                MsgBox("The file SPELL.Doc is missing or is corrupted." & vbNewLine & _
                 "Reinstall this program, or recreate the file using Microsoft Word.", _
                 MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, _
                 My.Application.Info.Title)
                GetSuggestions = x1
                Exit Function

            Case -2147417848
                x1 = Err.Number
                MsgBox("Unexpected error", _
                 MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, _
                 My.Application.Info.Title)
                GetSuggestions = x1
                Exit Function

            Case Else
                x1 = -1
                MsgBox("Unexpected error", _
                 MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, _
                 My.Application.Info.Title)
                GetSuggestions = x1
                Exit Function
        End Select
	End Function
	
	''' <summary>
	''' Adds the flagged word to sAlready without advancing lStart; the rescan re-extracts the same
	''' word, finds it known and moves on.
	''' </summary>
	Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
		
		On Error GoTo ErrorHandler
		
		rtfSpell.SelectionColor = System.Drawing.Color.Black
		
		Dim I As Integer
		I = UBound(sAlready)
		ReDim Preserve sAlready(I + 1)
		sAlready(I + 1) = LCase(lblFind.Text)
		
		Call CheckWords()
		Exit Sub
		
ErrorHandler: 
		MsgBox(Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Title)
		Exit Sub

    End Sub
	
	''' <summary>
	''' Cancel returns "Canceled" through Tag instead of the text and leaves the form hidden rather
	''' than closed, so its state and Word remain available.
	''' </summary>
	Public Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		
		On Error GoTo ErrorHandler
		
		cmdStart.Enabled = True
		txtSpell.Text = ""
		lblFind.Text = ""
		lstCorrect.Items.Clear()
		Tag = "Canceled"
		Me.Hide()
		
		Me.Refresh()
		
		Exit Sub
		
ErrorHandler: 
		MsgBox(Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Title)
		Exit Sub

    End Sub
	
	''' <summary>
	''' Records the misspelling and replacement as an uppercase pair in the parallel arrays
	''' arrLearn1/arrLearn2, starting at index 1, and swaps the red selection for txtSpell's text.
	''' lStart is not advanced, so the replacement itself is checked next.
	''' </summary>
	Private Sub cmdChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChange.Click
		Dim sChg1 As Short
		Dim sChg2 As String = ""
		Dim sChg3 As String = ""
		
		On Error GoTo ErrorHandler
		
		sChg2 = rtfSpell.SelectedText
		sChg3 = txtSpell.Text
		sChg1 = UBound(arrLearn1) + 1
		ReDim Preserve arrLearn1(sChg1)
		ReDim Preserve arrLearn2(sChg1)
		
		arrLearn1(sChg1) = UCase(sChg2)
		arrLearn2(sChg1) = UCase(sChg3)
		
		rtfSpell.SelectionColor = System.Drawing.Color.Black
		rtfSpell.SelectedText = txtSpell.Text
		
		Call CheckWords()
		Exit Sub
		
ErrorHandler: 
		MsgBox(Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Title)
		Exit Sub

    End Sub
	
	Private Sub cmdFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFormat.Click
		Dim sErrorDesc As String
		Dim sWorkText As String = ""
		Dim sOldText As String = ""
		
		sWorkText = ""
		sOldText = ""
		sErrorDesc = ""
		
		sWorkText = rtfSpell.Text
		' The rich-text box is replaced with sOldText as returned by FormatText only when
		' FormatText leaves sErrorDesc empty; otherwise the text is untouched and the message is
		' shown.
		Call FormatText(sWorkText, sOldText, sErrorDesc, "")
		
		If sErrorDesc = "" Then
			rtfSpell.Text = sOldText
		Else
			MsgBox(sErrorDesc)
		End If
		
	End Sub
	
	''' <summary>
	''' Adds the current word to arrIgnored and moves lStart past its delimiter, so the scan resumes
	''' at the following word.
	''' </summary>
	Private Sub cmdIgnore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIgnore.Click
		
		On Error GoTo ErrorHandler
		
		Dim I As Integer
		rtfSpell.SelectionColor = System.Drawing.Color.Black
		I = UBound(arrIgnored)
		ReDim Preserve arrIgnored(I + 1)
		arrIgnored(I + 1) = LCase(sCheckWord)
		lStart = lSpcSpot + 1
		sCheckWord = ""
		Call CheckWords()
		Exit Sub
		
ErrorHandler: 
		MsgBox(Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Title)
		Exit Sub

    End Sub
	
	Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.Click
		
		On Error GoTo ErrorHandler
		
		cmdStart.Enabled = False
		cmdAdd.Enabled = True
		cmdChange.Enabled = True
		cmdIgnore.Enabled = True
		' CheckWords turns 0 into 1, restarting the scan from the beginning of the text.
		lStart = 0
		
		Call CheckWords()
		Exit Sub
		
ErrorHandler: 
		MsgBox(Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Title)
		Exit Sub

    End Sub
	
	Private Sub frmSpellIt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim keyCode As Short = eventArgs.KeyCode
        Dim shift As Short = eventArgs.KeyData \ &H10000

        ' Escape behaves like the Cancel button.
        If keyCode = System.Windows.Forms.Keys.Escape Then
            keyCode = 0
            cmdCancel_Click(cmdCancel, New System.EventArgs())
        End If
    End Sub

    Private Sub frmSpellIt_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Dim Cancel As Boolean = eventArgs.Cancel

        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        Dim sErrorDesc As String = ""
        Dim sLine As String = ""

        Dim iFile1 As Short
        Dim J As Short

        Dim I As Integer


        On Error Resume Next

        ' Entries after lngOriginal include both the words loaded from UserDictionary.txt and the
        ' ones added this session, so overwriting the file (Output mode) keeps the earlier user
        ' words.
        If sAlready IsNot Nothing AndAlso UBound(sAlready) > lngOriginal Then
        iFile1 = FreeFile()
        FileOpen(iFile1, SupportFilePath & "UserDictionary.txt", OpenMode.Output)
        For I = lngOriginal + 1 To UBound(sAlready)
            PrintLine(iFile1, sAlready(I))
        Next I
        FileClose(iFile1)
        End If


        ' Learned pairs are appended with the replacement aligned at column 21, then the file is
        ' re-sorted by SortFile; empty entries such as the unused index 0 are skipped.
        If GetSetting(My.Application.Info.Title, "Settings", "Learn", CStr(False)) Then
            iFile1 = FreeFile()
            FileOpen(iFile1, SupportFilePath & "Abbreviations.txt", OpenMode.Append)
            For J = LBound(arrLearn1) To UBound(arrLearn1)
                If arrLearn1(J) <> "" Then
                    PrintLine(iFile1, arrLearn1(J), TAB(21), arrLearn2(J))
                End If
            Next J
            FileClose(iFile1)

            Call SortFile(SupportFilePath & "Abbreviations.txt", sErrorDesc)
            If sErrorDesc <> "" Then
                MsgBox(sErrorDesc)
            End If

        End If

        ' Placement is saved under separate "2"-suffixed keys when gblMonitors is 2, and negative
        ' Top/Left values are not saved; Load reads the same keys.
        If Me.WindowState = FormWindowState.Normal Then
            If gblMonitors = 2 Then
                If Not Me.Top < 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top2", Me.Top.ToString)
                If Not Me.Left < 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left2", Me.Left.ToString)
                SaveSetting(My.Application.Info.Title, Me.Name, "Height2", Me.Height.ToString)
                SaveSetting(My.Application.Info.Title, Me.Name, "Width2", Me.Width.ToString)
            Else
                If Not Me.Top < 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top", CStr(Me.Top))
                If Not Me.Left < 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left", CStr(Me.Left))
                SaveSetting(My.Application.Info.Title, Me.Name, "Height", Me.Height.ToString)
                SaveSetting(My.Application.Info.Title, Me.Name, "Width", Me.Width.ToString)
            End If
        End If

        FileClose(iFile1)

        ' In multi-description mode Word and spell.doc are left open for the next use of SpellIt.
        With SpellIt
            If Not (blnMultiDesc) Then
                SpDoc.Close()
                SpellIt.Quit()
            End If
        End With

        eventArgs.Cancel = Cancel

    End Sub
	
	Private Sub lstCorrect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCorrect.SelectedIndexChanged
		
		On Error GoTo ErrorHandler
		
		If lstCorrect.Text <> "(No Suggestion)" Then
			txtSpell.Text = lstCorrect.Text
		End If
		
		Exit Sub
		
ErrorHandler: 
		MsgBox(Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Title)
		Exit Sub

    End Sub
	
	Private Sub lstCorrect_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCorrect.DoubleClick
		Call cmdChange_Click(cmdChange, New System.EventArgs())
	End Sub

    ''' <summary>
    ''' Restores size and position (default 640x504, centred on the primary screen), then starts
    ''' Word, opens spell.doc and builds sAlready from the built-in list plus UserDictionary.txt.
    ''' sMsg names the stage in progress, so the error handler can report it.
    ''' </summary>
    Private Sub frmSpellIt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sMsg As String = ""
        Dim I As Integer
        Dim iUserDict As Short

        On Error GoTo ErrorHandler

        Me.Icon = frmMain.Icon

        If Me.WindowState = FormWindowState.Normal Then
            If gblMonitors = 2 Then
                Me.Height = CInt(CSng(GetSetting(My.Application.Info.Title, Me.Name, "Height2", "504")))
                Me.Width = CInt(CSng(GetSetting(My.Application.Info.Title, Me.Name, "Width2", "640")))
                Me.Top = CInt(CSng(GetSetting(My.Application.Info.Title, Me.Name, "Top2", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2))))
                Me.Left = CInt(CSng(GetSetting(My.Application.Info.Title, Me.Name, "Left2", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2))))
            Else
                Me.Height = CInt(CSng(GetSetting(My.Application.Info.Title, Me.Name, "Height", "504")))
                Me.Width = CInt(CSng(GetSetting(My.Application.Info.Title, Me.Name, "Width", "640")))
                Me.Top = CInt(CSng(GetSetting(My.Application.Info.Title, Me.Name, "Top", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2))))
                Me.Left = CInt(CSng(GetSetting(My.Application.Info.Title, Me.Name, "Left", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2))))
            End If
        End If
        ' Positions beyond 1024 across or 768 down are pulled back to fixed values, keeping the
        ' form reachable.
        If Me.Left > 1024 Then
            Me.Left = 500
        End If
        If Me.Top > 768 Then
            Me.Top = 350
        End If

        sMsg = "Cannont create new Word Application"

        If SpellIt Is Nothing Then
            SpellIt = New Microsoft.Office.Interop.Word.Application
            SpellIt.Visible = False 'True for testing only.
            sMsg = "Cannot open spell.doc"

            SpDoc = SpellIt.Documents.Open(SupportFilePath & "spell.doc")

            ReDim arrLearn1(0)
            ReDim arrLearn2(0)

            ' Marks the last built-in index; must match the highest sAlready index assigned below,
            ' or FormClosing would write built-in words to the user dictionary or drop user ones.
            lngOriginal = 54
            ReDim Preserve sAlready(lngOriginal)
            sAlready(0) = "a"
            sAlready(1) = "above"
            sAlready(2) = "along"
            sAlready(3) = "as"
            sAlready(4) = "be"
            sAlready(5) = "below"
            sAlready(6) = "by"
            sAlready(7) = "cm"
            sAlready(8) = "concrete"
            sAlready(9) = "corner"
            sAlready(10) = "described"
            sAlready(11) = "east"
            sAlready(12) = "feet"
            sAlready(13) = "flush"
            sAlready(14) = "foot"
            sAlready(15) = "for"
            sAlready(16) = "from"
            sAlready(17) = "get"
            sAlready(18) = "go"
            sAlready(19) = "ground"
            sAlready(20) = "highway"
            sAlready(21) = "house"
            sAlready(22) = "i"
            sAlready(23) = "in"
            sAlready(24) = "inch"
            sAlready(25) = "inches"
            sAlready(26) = "is"
            sAlready(27) = "it"
            sAlready(28) = "left"
            sAlready(29) = "mark"
            sAlready(30) = "meter"
            sAlready(31) = "meters"
            sAlready(32) = "next"
            sAlready(33) = "ngs"
            sAlready(34) = "north"
            sAlready(35) = "nos"
            sAlready(36) = "not"
            sAlready(37) = "of"
            sAlready(38) = "office"
            sAlready(39) = "on"
            sAlready(40) = "post"
            sAlready(41) = "reach"
            sAlready(42) = "recovered"
            sAlready(43) = "right"
            sAlready(44) = "road"
            sAlready(45) = "route"
            sAlready(46) = "south"
            sAlready(47) = "station"
            sAlready(48) = "street"
            sAlready(49) = "the"
            sAlready(50) = "to"
            sAlready(51) = "top"
            sAlready(52) = "west"
            sAlready(53) = "with"
            sAlready(54) = "witness"

            I = UBound(sAlready)
            iUserDict = FreeFile()

            FileOpen(iUserDict, SupportFilePath & "UserDictionary.txt", OpenMode.Input)

            ' Each line of UserDictionary.txt becomes one lowercase entry after index 54; a
            ' missing file raises an error that the handler reports before closing the form.
            While Not (EOF(iUserDict))
                I = I + 1
                ReDim Preserve sAlready(I)
                sAlready(I) = LineInput(iUserDict)
                sAlready(I) = LCase(sAlready(I))
            End While

            FileClose(iUserDict)

        End If

        sMsg = ""

        Me.Tag = "Okay"

        Exit Sub

ErrorHandler:

        Select Case Err.Number
            Case 32755 'User canceled
                FileClose(iUserDict)
                MsgBox(Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Title)
                Exit Sub

            Case 429 'MSWord is probably missing.
                ' Disables CheckWords so that any later scan call does nothing once the form has
                ' closed.
                bDontCheck = True
                MsgBox("The spell checker requires Microsoft Word 97 or greater.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.Title)
                Me.Close()
                Exit Sub

            Case -2147417848
                FileClose(iUserDict)
                MsgBox(sMsg & vbNewLine & Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Title)
                Me.Close()
                Exit Sub

            Case Else
                MsgBox(sMsg & vbNewLine & "Error Number:" & Str(Err.Number) & vbNewLine & Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Title)
                FileClose(iUserDict)
                Me.Close()
                Exit Sub
        End Select

    End Sub

    Private Sub rtfSpell_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles rtfSpell.KeyPress
        ' Lowercase letters become uppercase by subtracting &H20 (97 'a' becomes 65 'A'). Enter is
        ' turned into Tab to move focus, and any other character outside the allowed set beeps and
        ' is discarded.
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        Select Case KeyAscii
            Case 32, 45, 8, 0  '32-space,45-dash,8-backspace
            Case System.Windows.Forms.Keys.Return
                SendKeys.Send("{tab}")
                KeyAscii = 0

                'special characters accepted
            Case 39, 44, 46
                'alpha/numeric
            Case 48 To 57, 65 To 90 'numbers, uppercase letters

                'lowercase alphas converted to uppercase
            Case 97 To 122 'lowercase letters
                KeyAscii = KeyAscii - &H20

            Case Else
                ' Ignore all other characters.
                Beep()
                KeyAscii = 0
        End Select

        ' A KeyAscii of 0 marks the key as handled, so nothing is inserted.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub txtSpell_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSpell.KeyPress
        ' Same filter as rtfSpell, except that the only punctuation allowed is the period;
        ' apostrophes and commas are rejected in the replacement box.
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        Select Case KeyAscii
            Case 32, 45, 8, 0  '32-space,45-dash,8-backspace
            Case System.Windows.Forms.Keys.Return
                SendKeys.Send("{tab}")
                KeyAscii = 0

                'special characters accepted
            Case 46
                'alpha/numeric
            Case 48 To 57, 65 To 90 'numbers, uppercase letters

                'lowercase alphas converted to uppercase
            Case 97 To 122 'lowercase letters
                KeyAscii = KeyAscii - &H20

            Case Else
                ' Ignore all other characters.
                Beep()
                KeyAscii = 0
        End Select

        eventArgs.KeyChar = Chr(KeyAscii)
        ' Setting Handled for zero keeps the rejected or converted Enter key out of txtSpell.
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub rtfSpell_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles rtfSpell.TextChanged

    End Sub

End Class
