' Runs the recovery form's save path, its shortcut keys and its field focus and keystroke
' handling. cmdSave_Click checks the entry in a fixed order: it prompts about missing LOGO or FPR
' data, then calls CheckHeading, CheckPosition and CheckDescText, and checks the required
' submitter fields. It then calls SaveData and clears the form only when blnSaved comes back True.
' The form-level flag blnErrors tells other code whether the latest attempt stopped. The Enter,
' Leave and KeyPress handlers keep dependent combos in order, limit what keys are accepted and
' derive RecType from the condition code.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO

Partial Friend Class frmRecovery
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Each check that fails exits at once. The later checks and SaveData run only after every
	''' earlier one passes, so the user fixes one problem per click.
	''' </summary>
	Public Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
		
		Dim intErr As Short
		Dim strRtn, strInstruct, strMsg As String
		Dim rc As Integer
		
		On Error GoTo bErrorHandler
		
		' Reset so blnErrors reflects only this attempt. It is set True when the heading check
		' fails, the user declines the description warning or the save fails.
		blnErrors = False
		
		' These prompts only ask the user. Answering No lets the save go on with the LOGO or FPR
		' fields blank, while Yes moves focus to the field and abandons this attempt.
		If cboCondition.Text = "G" Then
			
			If cboSurfCat.Text = "D" Or cboSurfCat.Text = "F" Then
				If Trim(cboLogoGroup.Text) = "" Or Trim(cboAgcyInsc.Text) = "" Then
					If MsgBox("Is LOGO information available?",  MsgBoxStyle.YesNo, "Submit Recovery") = MsgBoxResult.Yes Then
						cboLogoGroup.Focus()
						Exit Sub
					End If
				End If
			End If
			
			If Trim(cboFPRCode.Text) = "" Then
				Select Case cboSurfSet.Text
					' These Case values are strings, so the ranges below compare by text order,
					' not by numeric value.
					Case "7",  "9",  "07",  "09"
						GoTo bLSTakeCare
					Case "16" To "17"
						GoTo bLSTakeCare
					Case "45" To "50"
						GoTo bLSTakeCare
					Case "55" To "60"
' The earlier cases jump here, so all the listed surface set codes share this one FPR prompt.
bLSTakeCare: 
						If MsgBox("Is FPR information available?",  MsgBoxStyle.YesNo, "Submit Recovery") = MsgBoxResult.Yes Then
							cboFPRCode.Focus()
							Exit Sub
						End If
				End Select
			End If
			
		End If
		
		'Check required fields
		CheckHeading(intErr)
		' Any non-zero intErr counts as failure. CheckHeading is expected to report the problem
		' itself, since nothing is shown here.
		If intErr Then
			blnErrors = True
			Exit Sub
		End If
		
		CheckPosition(strRtn)
		If strRtn <> "" Then
			MsgBox(strRtn)
			Exit Sub
		End If
		
		' When the description text is blank, CheckDescText is skipped. strRtn is still empty from
		' CheckPosition, so no warning appears.
		If Trim(frmRecoveryText.txtViewFile.Text) <> "" Then CheckDescText(strRtn)
		If strRtn <> "" Then
			rc = MsgBox(strRtn & vbCrLf & "Continue?",  MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Save")
			If rc = MsgBoxResult.No Then
				blnErrors = True
				Exit Sub
			Else
				' Choosing to continue past the description warning clears the flag, so this
				' attempt still counts as clean.
				blnErrors = False
			End If
		End If
		
		' Each required field that passes is stored with SaveSetting under "Settings" before the
		' next field is checked. A later failure therefore still keeps the earlier values, which
		' the double-click recall handlers can read back.
		If Trim(txtSubmitterName.Text) = "" Then
			MsgBox("Submitter's name required!",  MsgBoxStyle.OkOnly)
			' The empty field is marked with a back color. For cboRcvrAgcyGrp, cboRecAgcy and
			' txtEmail, their Enter handlers reset it to white.
			txtSubmitterName.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
			Exit Sub
		Else
			SaveSetting(My.Application.Info.Title, "Settings", "SubmitterName", txtSubmitterName.Text)
		End If
		
		If Trim(txtEmail.Text) = "" Then
			MsgBox("Submitter's email address is required!",  MsgBoxStyle.OkOnly)
			txtEmail.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
			Exit Sub
		Else
			SaveSetting(My.Application.Info.Title, "Settings", "Email", txtEmail.Text)
		End If
		
		If Trim(cboRcvrAgcyGrp.Text) = "" Then
			MsgBox("Recovering agency group required!",  MsgBoxStyle.OkOnly)
			cboRcvrAgcyGrp.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
			Exit Sub
		Else
			SaveSetting(My.Application.Info.Title, "Settings", "RcvrAgcyGrp", cboRcvrAgcyGrp.Text)
		End If
		
		If Trim(cboRecAgcy.Text) = "" Then
			MsgBox("Recovering agency required!",  MsgBoxStyle.OkOnly)
			cboRecAgcy.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
			Exit Sub
		Else
			SaveSetting(My.Application.Info.Title, "Settings", "RcvrAgcy", cboRecAgcy.Text)
		End If
		
		If Trim(txtRecCOP.Text) = "" Then
			MsgBox("Recovering Chief-of-Party initials required!",  MsgBoxStyle.OkOnly)
			txtRecCOP.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
			Exit Sub
		Else
			SaveSetting(My.Application.Info.Title, "Settings", "COP", txtRecCOP.Text)
		End If
		
		' Condition X asks for a photo only outside in-house use. Answering No, or submitting no
		' photos through the main form's menu handler, stops the save.
		If cboCondition.Text = "X" And Not frmMain.blnInHouse Then
			strInstruct = "A digital photograph is required of the mark" & vbCrLf & "to report a point as destroyed." & vbCrLf & "Do you have one?"
			rc = MsgBox(strInstruct,  MsgBoxStyle.YesNo, "Submit Recovery")
			If rc = MsgBoxResult.Yes Then
				frmMain.mnuSubPhoto_Click(Nothing, New System.EventArgs())
				If PhotosSubmitted = 0 Then Exit Sub
			Else
				Exit Sub
			End If
		End If
		
		' blnSaved is reset first, so a value left from an earlier save cannot pass the check
		' below.
		blnSaved = False
		SaveData()
		
		' SaveData sets blnSaved only when the record is written; else the form keeps its data.
		If Not blnSaved Then
			blnErrors = True
			Exit Sub
		End If
		
		' The form and frmRecoveryText are cleared only after a successful write. Tags are emptied
		' so the next record starts without the previous one's markers.
		Clearform()
		Me.Tag = ""
		frmRecoveryText.Tag = ""
		frmRecoveryText.Text = ""
		
		Exit Sub
		
bErrorHandler: 
		' Any run-time error above lands here. FileClose with no arguments closes every file
		' opened through FileOpen, so a failure mid-write does not leave one open.
		FileClose()
		blnErrors = True
		MsgBox(Err.Description)
		Exit Sub
		
	End Sub
	
	Public Sub frmRecovery_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As System.Windows.Forms.Keys = e.KeyCode
		' KeyData holds the modifier flags above the low 16 bits. Dividing by &H10000 gives 1 for
		' Shift and 2 for Ctrl, so for Shift+F5, KeyData = F5 Or &H10000 yields 1. Ctrl+Shift
		' would give 3 and fail the Shift = 1 tests.
		Dim Shift As Short = e.KeyData \ &H10000
		
		
		Dim strURL As String = ""
		Dim strRtn As String = ""
		Dim intI As Integer
		Dim strMsg As String
		Dim strTemp, strDS, strProgress, strHisData, strText As String
		Dim strPID, strRedRock, strLAT1, strLAT2, strLONG1, strLONG2 As String
		Dim strArray(), strInput() As String
		
		On Error GoTo bErrorHandler
		
		strPID = cboPid.Text
		
		Select Case KeyCode
			
			Case System.Windows.Forms.Keys.Escape
				KeyCode = 0
				cmdClear_Click(sender, e)
				cmdCancel_Click(sender, e)
				
			Case System.Windows.Forms.Keys.F1 'Open Help file
				
				KeyCode = 0
				Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\OblaLor.chm", HelpNavigator.Topic, "Recovery.htm")
				
			Case System.Windows.Forms.Keys.F5 'Show HistText
				
				KeyCode = 0
				
				' F5 and F6 act only with Shift held and a web connection present. Otherwise the
				' key is ignored silently.
				If Shift = 1 And IsWebConnected() Then
					
					' GetParent fills strRedRock from the current PID. It reports trouble through
					' strProgress, which must be empty before the parent's text is fetched.
					GetParent(strPID, strRedRock, gblTimeOut, strProgress)
					
					If strProgress = "" And isValidPID(strRedRock) Then
						GetIntHistText(strRedRock, strHisData, gblTimeOut, strProgress)
						frmMain.ViewFile(strHisData, False, 0, "Text for " & strRedRock & " (Parent)")
					Else
						MsgBox(strProgress)
					End If
				End If
				
			Case System.Windows.Forms.Keys.F6 'Extract lat/long from box score
				
				KeyCode = 0
				
				If Shift = 1 And IsWebConnected() Then
					
					If isValidPID(strPID) Then
						GetParent(strPID, strRedRock, gblTimeOut, strProgress)
						' Jumping to the handler shows strProgress beside Err.Description, which
						' may be empty here because no run-time error occurred.
						If strProgress <> "" Then GoTo bErrorHandler
						HHFromBoxScore(strRedRock, strHisData, gblTimeOut, strProgress)
						
						'Extract hh-mm-ss.ssh for parent
						strArray = Split(strHisData, vbCrLf)
						For intI = LBound(strArray) To UBound(strArray)
							' Only the first line whose first six characters equal the PID is
							' used. Exit For stops the scan there, and if no line matches, the
							' coordinate boxes stay unchanged.
							If VB.Left(strArray(intI), 6) = strPID Then
								strInput = Split(strArray(intI), "|")
								' Fields are "|"-separated. Field 2 holds latitude and field 3
								' longitude, and each field's first character goes to the
								' hemisphere box while the rest goes to the value box.
								strLAT1 = VB.Left(strInput(2), 1)
								strLAT2 = Mid(strInput(2), 2)
								strLONG1 = VB.Left(strInput(3), 1)
								strLONG2 = Mid(strInput(3), 2)
								
								'Output
								txtHemi1.Text = strLAT1
								txtLatitude.Text = strLAT2
								txtHemi2.Text = strLONG1
								txtLongitude.Text = strLONG2
								Exit For
							End If
						Next intI
					End If
					
				End If
				
			Case System.Windows.Forms.Keys.F8 'Show datasheet for this PID
				
				KeyCode = 0
				
				If Trim(cboPid.Text) <> "" Then
					strURL = "http://www.ngs.noaa.gov/cgi-bin/ds_mark.prl?PidBox=" & cboPid.Text
					GetIntData(strURL, strDS, gblTimeOut, 3, strProgress)
					If strProgress <> "" Then GoTo bErrorHandler
					' The page is split on line feeds alone. Kept lines are rejoined with CRLF for
					' the viewer.
					strArray = Split(strDS, vbLf)
					strDS = ""
					For intI = LBound(strArray) To UBound(strArray)
						' A line is kept when it starts with a space followed by the PID and holds
						' no "<a" link tag. The seven-character test matches only when the PID
						' text is six characters long.
						If VB.Left(strArray(intI), 7) = " " & cboPid.Text And InStr(1, strArray(intI), "<a") = 0 Then
							strDS = strDS & strArray(intI) & vbCrLf
						End If
					Next intI
					frmMain.ViewFile(strDS, False, 0, "Datasheet for " & cboPid.Text)
				End If
				
			Case System.Windows.Forms.Keys.V
				If Shift = 2 Then
				End If
				
		End Select
		
		Exit Sub
		
bErrorHandler: 
		
		FileClose()
		Cursor.Current = System.Windows.Forms.Cursors.Default
		' The cursor is restored here because a lookup may have left it changed, and strProgress
		' is appended so web lookup messages are shown as well.
		MsgBox(Err.Description & vbCrLf & strProgress, MsgBoxStyle.Critical, My.Application.Info.Title)
		
	End Sub
	
	Private Sub frmRecovery_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Cancel As Boolean = e.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = e.CloseReason
		
		If WindowState = System.Windows.Forms.FormWindowState.Normal Then
			' The position is saved only in the normal window state with non-negative coordinates.
			' When gblMonitors is 2, the "Top2"/"Left2" keys keep two-monitor positions apart from
			' single-monitor ones.
			If Top >= 0 Then SaveSetting(My.Application.Info.Title, Name, If(gblMonitors = 2, "Top2", "Top"), Top.ToString)
			If Left >= 0 Then SaveSetting(My.Application.Info.Title, Name, If(gblMonitors = 2, "Left2", "Left"), Left.ToString)
		End If
		
		' Closing this form brings the main form back into view.
		frmMain.Show()
		e.Cancel = Cancel
	End Sub
	
	Private Sub txtAlias_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Enter
		txtAlias.SelectionStart = 0
		txtAlias.SelectionLength = Len(txtAlias.Text)
	End Sub
	
	''' <summary>
	''' Focus is sent back to cboLogoGroup until a logo group is chosen and the inscription list has
	''' items. cboCounty and cboRecAgcy follow the same pattern with their parent combos.
	''' </summary>
	Private Sub cboAgcyInsc_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAgcyInsc.Enter
		
		On Error Resume Next
		
		If Trim(cboLogoGroup.Text) = "" Or cboAgcyInsc.Items.Count = 0 Then
			cboLogoGroup.Focus()
			Exit Sub
		End If
		
		cboAgcyInsc.ForeColor = System.Drawing.Color.Black
		cboAgcyInsc.SelectionStart = 0
		cboAgcyInsc.SelectionLength = Len(cboAgcyInsc.Text)
		
	End Sub
	
	Private Sub cboCondition_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCondition.Enter
		
		cboCondition.ForeColor = System.Drawing.Color.Black
		cboCondition.SelectionStart = 0
		cboCondition.SelectionLength = Len(cboCondition.Text)
		
	End Sub
	
	Private Sub cboCondition_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCondition.Leave
		
		'Set up condition
		
		On Error Resume Next
		
		' Only the first character is kept, so a pasted or picked entry such as a code followed by
		' a description reduces to the bare code before the Select.
		cboCondition.Text = VB.Left(cboCondition.Text, 1)
		
		Select Case cboCondition.Text
			
			' Condition N clears every surface, logo, stamp, stability and FPR field and sets both
			' Desc codes to "N". Any values typed earlier are lost.
			Case "N"
				
				RecType = 6
				
				'Avoid descrip questions
				Desc.DRCode = "N"
				Desc.Condition = "N"
				
				'Blank descrip variables as well as displayed values
				cboSurfCat.Text = ""
				cboSurfSet.Text = ""
				cboSurfType.Text = ""
				cboSurfMag.Text = ""
				cboLogoGroup.Text = ""
				cboAgcyInsc.Text = ""
				txtStamp.Text = ""
				txtSetPhrase.Text = ""
				cboStabOver.Text = ""
				cboFPRCode.Text = ""
				txtFPRHt.Text = ""
				cboFPRUnits.Text = ""
				
			' Condition X keeps the surface fields but drops the FPR data.
			Case "X"
				RecType = 4
				cboFPRCode.Text = ""
				txtFPRHt.Text = ""
				cboFPRUnits.Text = ""
				
			' P and any other code also land here, and not only G or D. RecType depends only on
			' in-house mode and whether the PID box is blank.
			Case Else
				
				'Either G or D: assume it's a found point unless inHouse AND PID blank
				
				If frmMain.blnInHouse And Trim(cboPid.Text) = "" Then
					RecType = 3
				Else
					RecType = 4
				End If
				
		End Select
		
	End Sub
	
	Private Sub cboCountry_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCountry.Enter
		cboCountry.SelectionStart = 0
		cboCountry.SelectionLength = Len(cboCountry.Text)
		cboCountry.ForeColor = System.Drawing.Color.Black
	End Sub
	
	Private Sub cboCounty_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCounty.Enter
		
		On Error Resume Next
		
		If Trim(cboState.Text) = "" Or cboCounty.Items.Count = 0 Then
			cboState.Focus()
			Exit Sub
		End If
		
		cboCounty.ForeColor = System.Drawing.Color.Black
		cboCounty.SelectionStart = 0
		cboCounty.SelectionLength = Len(cboCounty.Text)
		
	End Sub
	
	Private Sub txtAlias_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlias.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		' Character 95 is the underscore, which is swallowed. Setting e.Handled drops the
		' keystroke entirely.
		If KeyAscii = 95 Then KeyAscii = 0
		e.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then e.Handled = True
	End Sub
	
	Private Sub txtDateRec_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateRec.DoubleClick
		Dim strTemp As String
		' Double-click fills today's date as eight digits in year, month, day order.
		strTemp = Format(Today, "yyyyMMdd")
		txtDateRec.Text = strTemp
	End Sub
	
	Private Sub txtDateRec_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateRec.Enter
		txtDateRec.ForeColor = System.Drawing.Color.Black
		txtDateRec.SelectionStart = 0
		txtDateRec.SelectionLength = Len(txtDateRec.Text)
	End Sub
	
	Private Sub txtDesignation_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesignation.Enter
		txtDesignation.SelectionStart = 0
		txtDesignation.SelectionLength = Len(txtDesignation.Text)
	End Sub
	
	Private Sub txtDesignation_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesignation.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		If KeyAscii = 95 Then KeyAscii = 0
		e.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then e.Handled = True
	End Sub
	
	Private Sub txtEmail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.DoubleClick
		'Recall last submitter used on this machine
		txtEmail.Text = GetSetting(My.Application.Info.Title, "Settings", "Email", "")
	End Sub
	
	Private Sub txtEmail_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.Enter
		txtEmail.BackColor = System.Drawing.Color.White
		' blnCapIt is False only while focus is in the email box, and it is set True again on
		' Leave.
		blnCapIt = False
	End Sub
	
	Private Sub txtEmail_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmail.Leave
		blnCapIt = True
	End Sub
	
	Private Sub txtFPRHt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFPRHt.Enter
		
		txtFPRHt.SelectionStart = 0
		txtFPRHt.SelectionLength = Len(txtFPRHt.Text)
		txtFPRHt.ForeColor = System.Drawing.Color.Black
		' The prompt to measure to the top of the rod appears only when the height is still blank
		' and the surface type is F.
		If Trim(txtFPRHt.Text) = "" And cboSurfType.Text = "F" Then
			Me.ToolTip1.SetToolTip(txtFPRHt, " Enter FPR Ht to top of rod! ")
		Else
			Me.ToolTip1.SetToolTip(txtFPRHt, "Ht above/below ground surface")
		End If
		
	End Sub
	
	Private Sub cboLogoGroup_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLogoGroup.Enter
		cboLogoGroup.SelectionStart = 0
		cboLogoGroup.SelectionLength = Len(cboLogoGroup.Text)
		cboLogoGroup.ForeColor = System.Drawing.Color.Black
	End Sub
	
	Private Sub cboCondition_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCondition.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		' Only uppercase G, N, P and X get through, so a lowercase letter beeps and is dropped.
		' Enter is turned into a Tab so that the Leave handler runs.
		Select Case KeyAscii
			Case 0
			Case Keys.Back 'Allow backspace
			Case Keys.Enter 'Ridiculous to do this in edit box, but at least it works.
				SendKeys.Send("{tab}")
				KeyAscii = 0
			Case Asc("G") 'G
			Case Asc("N") 'N
			Case Asc("P") 'P = documenting as a control
			Case Asc("X") 'X
			Case Else
				Beep()
				KeyAscii = 0
		End Select
		
		e.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then e.Handled = True
	End Sub
	
	Private Sub cboCounty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCounty.KeyPress
		' The second argument picks the rule set inside CheckKeyPress, and fields with the same
		' number share the same filtering.
		CheckKeyPress(e, 4)
	End Sub
	
	Private Sub txtDateRec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDateRec.KeyPress
		CheckKeyPress(e, 1)
	End Sub
	
	Private Sub cboPid_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPid.Enter
		cboPid.SelectionStart = 0
		cboPid.SelectionLength = Len(cboPid.Text)
	End Sub
	
	Private Sub cboPid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPid.KeyPress
		CheckKeyPress(e, 3)
	End Sub
	
	Private Sub cboRcvrAgcyGrp_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRcvrAgcyGrp.Enter
		cboRcvrAgcyGrp.ForeColor = System.Drawing.Color.Black
		cboRcvrAgcyGrp.BackColor = System.Drawing.Color.White
		cboRcvrAgcyGrp.SelectionStart = 0
		cboRcvrAgcyGrp.SelectionLength = Len(cboRcvrAgcyGrp.Text)
	End Sub
	
	Private Sub cboRcvrAgcyGrp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboRcvrAgcyGrp.KeyPress
		CheckKeyPress(e, 3)
	End Sub
	
	Private Sub cboRecAgcy_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRecAgcy.Enter
		
		On Error Resume Next
		
		If Trim(cboRcvrAgcyGrp.Text) = "" Or cboRecAgcy.Items.Count = 0 Then
			cboRcvrAgcyGrp.Focus()
			Exit Sub
		End If
		
		cboRecAgcy.BackColor = System.Drawing.Color.White
		cboRecAgcy.ForeColor = System.Drawing.Color.Black
		cboRecAgcy.SelectionStart = 0
		cboRecAgcy.SelectionLength = Len(cboRecAgcy.Text)
		
	End Sub
	
End Class
