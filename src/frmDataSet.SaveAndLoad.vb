' Collects the header data for a data set and, on Okay, packs it into the shared Desc record,
' writes it to DesFile and re-indexes that file. In the Calibrate product it also rewrites the
' header lines of TraFileName, then copies values into settings and globals. Load fills the combo
' boxes from support .dat files and restores the form position. FormClosing saves the position and
' asks for confirmation unless Me.Tag was set to "Okay" by a successful save, so Tag is the state
' shared by the two paths. The field handlers select text on entry, force the order of related
' fields, filter keys and check coordinates on leave.
Option Strict Off
Option Explicit On


Partial Friend Class frmDataSet
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Any runtime error, and any failed write or re-index, ends at IsAError. There the form closes
	''' with Tag still blank, so FormClosing asks whether to discard the changes.
	''' </summary>
	Sub cmdOkay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOkay.Click

		Dim ErrCode As Boolean
		Dim ErrMsg As String
		Dim Response As Short
		Dim sTemp As String
		Dim sTempGCS As String
		Dim sTempLat As String
		Dim sTempLon As String
		Dim sTempCOP As String
		Dim sTempMax As String
		Dim sTempMin As String
		ErrMsg = ""
		sTempGCS = ""
		sTempCOP = ""

		On Error GoTo IsAError

		' With no file chosen, the record goes to a scratch file in the application data folder,
		' and the window title then shows that path.
		If DesFile = "" Then
			DesFile = gblAppDataFolder & "TempDes.des"
		End If

		' CheckHData reports through Response; a value of 1 leaves before anything is written, and
		' the form stays open for correction.
		CheckHData(Response)
		If Response = 1 Then Exit Sub

		' DescriptiveText is the concatenation of these pieces in this order, each cut to the
		' width given to Fmt3, after 34 leading spaces. The project title part starts with "A" and
		' the comment part with "B".
		sTempGCS = Space(34) & Fmt3(cboAccType.Text, 3) & Fmt3(txtAccession.Text, 8) & Fmt3(txtLine.Text, 4) & Fmt3(txtJobCode.Text, 2) & Fmt3(cboAgcyGrp.Text, 1) & Fmt3(cboAgency.Text, 6) & Fmt3(txtAgcyName.Text, 80)
		sTempMin = "A" & Fmt3(txtProjTitle.Text, 280)
		sTempMax = "B" & Fmt3(txtComment.Text, 770)

		' Desc is cleared first, so only the fields set below come from this form.
		ClearDescVariable()
		Desc.SSNum = "0000"
		Desc.Latitude = Fmt3(txtMinLat.Text, 12)
		Desc.Hemi1 = Fmt3(cboMinHemi1.Text, 1)
		Desc.Longitude = Fmt3(txtMinLon.Text, 13)
		Desc.Hemi2 = Fmt3(cboMinHemi2.Text, 1)
		Desc.OHt = Fmt3(txtMaxEl.Text, 10) 		'10/3/2014 top elevation
		Desc.RcvrCOP = Fmt3(txtCOPInit.Text, 3)
		gblCOP = Desc.RcvrCOP '3.2017.1
		Desc.State = Fmt3(cboState.Text, 2)
		Desc.Laplace = RemNull(Desc.Laplace)

		' The maximum corner is stored inside DescriptiveText, with the hemisphere letter ahead of
		' the value, because Desc has fields only for the minimum corner.
		sTempLat = Fmt3(cboMaxHemi1.Text, 1) & Fmt3(txtMaxLat.Text, 12)
		sTempLon = Fmt3(cboMaxHemi2.Text, 1) & Fmt3(txtMaxLon.Text, 13)

		sTempCOP = Fmt3(txtCOPName.Text, 18)
		gblLatShift = Fmt(txtShiftLat.Text, "#0.00") '1.x.14
		gblLonShift = Fmt(txtShiftLon.Text, "#0.00") '1.x.14

		Desc.DescriptiveText = sTempGCS & sTempMin & sTempMax & sTempLat & sTempLon & sTempCOP & gblLatShift & gblLonShift   '1.x.14

		Desc.RcvrCOP = Fmt3(txtCOPInit.Text, 3)
		Desc.VDatum = Fmt3(cboVDatum.Text, 2)
		Desc.HOrder = cboHOrder.Text
		Desc.HClass = cboHClass.Text
		Desc.VOrder = cboVOrder.Text
		Desc.VClass = cboVClass.Text


		gblVOrder = cboVOrder.Text
		gblVClass = cboVClass.Text

		' LastSSN is padded to four digits, so 7 becomes "0007".
		Desc.BoxScore = LastSSN.ToString("0000") '3.2012.4 initialize Boxscore column

		Dim iFileNum As Short
		iFileNum = FreeFile()
		' Text longer than two characters is treated as a datum name and looked up in
		' Horizontal_Datum.dat. Each line is uppercased, and its text from the fourth character on
		' is compared with the combo text; the first two characters of the first matching line
		' become the code. If no line matches, HDat keeps its cleared value. Text of two or fewer
		' characters is used as the code as it stands.
		If Len(cboHDatum.Text) > 2 Then
			FileOpen(iFileNum, SupportFilePath & "Horizontal_Datum.dat", OpenMode.Input)
			Do While Not EOF(iFileNum)
				sTemp = LineInput(iFileNum)
				sTemp = UCase(sTemp)
				If Mid(sTemp, 4) = cboHDatum.Text Then
					Desc.HDat = Microsoft.VisualBasic.Left(sTemp, 2)
					Exit Do
				End If
			Loop 
			FileClose(iFileNum)
		Else
			Desc.HDat = cboHDatum.Text
		End If

		' Only the exact text "CLARK 1866" gives code "66"; every other ellipsoid, blank included,
		' gives "80".
		If cboEllipsoid.Text = "CLARK 1866" Then
            Desc.EDatum = "66"
		Else '3.2020.4
			Desc.EDatum = "80"
		End If
		Desc.MonDate = Fmt3(txtDtStart.Text, 8)
        '--2019.2.24
        '--replace with start and end dates for GPS, as makes sense for Hydro too 
		Desc.UdgSetDate = Fmt3(txtGPSStart.Text, 8)
		Desc.SatRptDt = Fmt3(txtGPSEnd.Text, 8)
		Desc.RcvrDate = Fmt3(txtDtComp.Text, 8)
		Desc.RecHistory = Trim(txtPhotoDir.Text) 'initialize Comment and 219 Record Comment (Month/Year) with Photo directory 1.x.5

		gblProjStartDt = CStr(Desc.MonDate)
		gblProjCompDt = CStr(Desc.RcvrDate)

		Dim ErrNum As Integer
		' Only ErrMsg decides failure here; ErrNum and ErrCode are not checked.
		WriteRecord(DesFile, ErrNum, ErrCode, ErrMsg)
		If ErrMsg <> "" Then
			GoTo IsAError
		End If

		' The re-index runs only after a successful write; a non-empty ErrMsg falls into the Else
		' branch, which holds the error label.
		ReIndex(DesFile, ErrMsg)
		If ErrMsg = "" Then
			ClearDescVariable()
			' Calibrate only: TraFileName is opened for output, which replaces its contents. Print
			' continues the current line, and TAB moves to a column, so the job line carries the
			' title, product name and version, then the date at column 61, the time at 72 and the
			' time zone code at 80. PrintLine ends it, and a second line starts with "P" and the
			' party-chief name.
			If Application.ProductName = "Calibrate" Then
				'WRITES THE INITIAL RECORDS FOR THE WORK FILE TRANSLEV.TRA
				FileOpen(iFileNum, TraFileName, OpenMode.Output)
				Print(iFileNum, "J ")
				Print(iFileNum, Fmt3(txtProjTitle.Text, 38))
				Print(iFileNum, "CALIBRATE ")
				Print(iFileNum, Application.ProductVersion)
				Print(iFileNum, TAB(61), Format(Now, "MM-dd-yyyy"))
				Print(iFileNum, TAB(72), Format(Now, "HH:mm:ss"))
				PrintLine(iFileNum, TAB(80), tzCode())
				PrintLine(iFileNum, "P     " & txtCOPName.Text)
				FileClose(iFileNum)
			End If

			'SAVE SOME VARIABLES
			SaveSetting(My.Application.Info.Title, "Settings", "RcvrAgcySymbol", cboAgency.Text)
			SaveSetting(My.Application.Info.Title, "Settings", "RecAgcy", cboAgency.Text)
			SaveSetting(My.Application.Info.Title, "Settings", "RcvrAgcyGrp", cboAgcyGrp.Text)
			SaveSetting(My.Application.Info.Title, "Settings", "RecCOP", txtCOPInit.Text)
			SaveSetting(My.Application.Info.Title, "Settings", "COP", txtCOPInit.Text) '1.x.7
			SaveSetting(My.Application.Info.Title, "Settings", "State", cboState.Text)
			SaveSetting(My.Application.Info.Title, "Settings", "VDatum", cboVDatum.Text)
			SaveSetting(My.Application.Info.Title, "Settings", "HDatum", cboHDatum.Text)
			SaveSetting(My.Application.Info.Title, "Settings", "Ellipsoid", Trim(Microsoft.VisualBasic.Left(cboEllipsoid.Text, 16)))

			gblVOrder = cboVOrder.Text
			gblVClass = cboVClass.Text
			gblProjTitle = txtProjTitle.Text
			gblVertDatum = cboVDatum.Text
			gblPhotoDir = txtPhotoDir.Text 'initialize Comment and 219 Record Comment (Month/Year) with Photo directory 1.x.5
			' Setting Tag before Close lets FormClosing skip the discard prompt.
			Me.Tag = "Okay"
			Me.Close()
		Else

' FileClose with no argument closes every file opened through FileOpen, including a half-read
' datum file. Err.Description is blank when control arrived here by GoTo rather than by a runtime
' error.
IsAError: 
		FileClose()
		MsgBox(ErrMsg & vbNewLine & Err.Description, MsgBoxStyle.Critical, "Save Dataset Data")
		Me.Close()
		End If

	End Sub

	''' <summary>
	''' Any message put into ErrMsg is dropped here.
	''' </summary>
	Private Sub cmdPhotoDir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPhotoDir.Click
		Dim ErrMsg As String
		ErrMsg = ""
		GetPhotoDirectory(ErrMsg)
	End Sub

	''' <summary>
	''' The dialog starts in the current photo folder if it exists, otherwise in the last des
	''' directory from settings. If neither applies, sDir stays blank and the dialog opens at c:\.
	''' It uses the FolderBrowserDialog owned by frmMain, and a confirmed choice gets a trailing
	''' backslash and updates gblPhotoDir at once.
	''' </summary>
	Sub GetPhotoDirectory(ByRef ErrMsg As String)
		Dim fbd As System.Windows.Forms.FolderBrowserDialog
		Dim response As DialogResult

		Dim sDir As String
		sDir = ""
		On Error GoTo IsAError

		If gblPhotoDir = "" Then
			sDir = GetSetting(My.Application.Info.Title, "Settings", "LastDesDirectory", "") '1.x.4
			If Microsoft.VisualBasic.Right(sDir, 1) <> "\" Then sDir = sDir & "\"
		ElseIf My.Computer.FileSystem.DirectoryExists(gblPhotoDir) Then
			If Microsoft.VisualBasic.Right(gblPhotoDir, 1) <> "\" Then gblPhotoDir = gblPhotoDir & "\"
			sDir = gblPhotoDir
		End If

		fbd = frmMain.FBD1

		If System.IO.Directory.Exists(sDir) Then
			fbd.SelectedPath = sDir
		Else
			fbd.SelectedPath = "c:\"
		End If
		response = fbd.ShowDialog()
		'UPGRADE_NOTE: Object fbd may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
		fbd = Nothing
		If response = System.Windows.Forms.DialogResult.OK Then
			txtPhotoDir.Text = frmMain.FBD1.SelectedPath & "\"
			gblPhotoDir = txtPhotoDir.Text 'initialize Comment and 219 Record Comment (Month/Year) with Photo directory 1.x.5
		End If

		Exit Sub
IsAError: MsgBox(Err.Description)

	End Sub

	Private Sub frmDataSet_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

		Me.Text = "Data Set Information - " & DesFile

	End Sub

	''' <summary>
	''' Only Esc (27) and F1 (112) are acted on. F1 opens the help file matching the application
	''' title, and any other title shows no help.
	''' </summary>
	Private Sub frmDataSet_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyAscii As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000

		If KeyAscii = 27 Then
			KeyAscii = 0
			Me.Close()
		ElseIf KeyAscii = 112 Then 'F1 key
			KeyAscii = 0
			Select Case My.Application.Info.Title
				Case "WinDesc", "Calibrate"
					Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Windesc.chm", HelpNavigator.Topic, "ProjectData.htm")
				Case "Translev"
					Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Translev.chm", HelpNavigator.Topic, "welcome.htm")
			End Select
		End If

	End Sub

	Private Sub frmDataSet_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Dim CurState As String
		Dim sVDatum As String '3.2020.5
		CurState = ""
		sVDatum = ""

		Me.Icon = frmMain.Icon
		' Tag is set again by this showing's save or cancel.
		Me.Tag = ""

		'-------initialize state and sheet width
		'THE FOLLOWING SETS THE SCALE MAP SIZE AND STATE
		If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
			If gblMonitors = 2 Then
				Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top2", "0")))
				Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left2", "0")))
			Else
				Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top", "0")))
				Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left", "0")))
			End If
		End If

		'make sure it's visible in case you changed monitors
		If (Me.Top > My.Computer.Screen.Bounds.Height) Or (Me.Left > My.Computer.Screen.Bounds.Width) Then
			Me.Left = My.Computer.Screen.Bounds.Width \ 2 - 370
			Me.Top = My.Computer.Screen.Bounds.Height \ 2 - 330
		End If

		LoadComboRegion(cboState, "State", "US")
		cboState.Text = gblState

		With cboAccType
			.Items.Add("D")
			.Items.Add("G")
			.Items.Add("GPS")
			.Items.Add("GTZ")
			.Items.Add("L")
			.Items.Add("ON")
			.Items.Add("P")
			.Items.Add("T")
			.Items.Add("TG") 'TEMP FOR VSS
			.Items.Add("W")

		End With

		LoadCombo(SupportFilePath & "Horizontal_Datum.dat", cboHDatum, CurState)
		cboHDatum.Text = gblHorzDatum
		LoadCombo(SupportFilePath & "Ellipsoid.dat", cboEllipsoid, CurState)
		LoadComboPart(SupportFilePath & "Ellipsoid.dat", cboEllipsoid, 1, 10, CurState)
        lblSM.Text = "6378137000" '3.2017.1
        lblFlat.Text = "2982572221" '3.2017.1
        lblSMn.Text = ""  '3.2017.1

		' The vertical datum text is read before the reload and put back afterwards, so a value
		' already shown survives; a blank value gets "88".
		sVDatum = cboVDatum.Text '3.2020.5
		LoadCombo(SupportFilePath & "Vertical_Datum.dat", cboVDatum, CurState) '1.x.13
		If sVDatum = "" Then '3.2020.5
            cboVDatum.Text = "88" '7.x.20
        Else
            cboVDatum.Text = sVDatum
        End If
		LoadCombo(SupportFilePath & "Groups.dat", cboAgcyGrp, CurState)

        cboAgcyGrp.Text = gblGroup
        cboAgency.Text = gblAgency

		' The minimum and maximum hemisphere combos start from the same two globals.
		With cboMaxHemi1
			.Items.Add("N")
			.Items.Add("S")
			.Text = gblHemi1
		End With
		With cboMaxHemi2
			.Items.Add("E")
			.Items.Add("W")
			.Text = gblHemi2
		End With
		With cboMinHemi1
			.Items.Add("N")
			.Items.Add("S")
			.Text = gblHemi1
		End With
		With cboMinHemi2
			.Items.Add("E")
			.Items.Add("W")
			.Text = gblHemi2
		End With

		txtCOPInit.Text = gblCOP

        ' Clear drops any items already in these lists, so only the codes added here remain;
        ' cboHClass is left with no items.
        With cboHOrder
            .Items.Clear()
            .Items.Add("A")
            .Items.Add("B")
            .Items.Add("1")
        End With
        With cboHClass
            .Items.Clear()
        End With
        With cboVOrder
            .Items.Clear()
            .Items.Add("1")
            .Items.Add("2")
            .Items.Add("3")
        End With
        With cboVClass
            .Items.Clear()
            .Items.Add(" ")
            .Items.Add("0")
            .Items.Add("1")
            .Items.Add("2")
        End With
	End Sub

	''' <summary>
	''' The position is saved only in the Normal window state, and a negative Top or Left is not
	''' saved. Cancel is copied out of eventArgs and written back at the end, so answering No keeps
	''' the form open.
	''' </summary>
	Private Sub frmDataSet_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'UPGRADE_NOTE: Parameter Cancel was upgraded to a parameter of type ByRef. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        Dim Response As Short

		'SAVE THE CONSTANTS FOR THIS PROJECT IF NOT MINIMIZED AND NOT MAXIMIZED
		If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
			If gblMonitors = 2 Then
				If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top2", Me.Top)
				If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left2", Me.Left)

			Else
				If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top", Me.Top)
				If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left", Me.Left)
			End If
		End If

		' Only a close by the close box or Esc, or after a failed save, asks for confirmation. Answering No cancels the close.
		If UnloadMode = System.Windows.Forms.CloseReason.UserClosing And CStr(Me.Tag) = "" Then
			Response = MsgBox("Any changes made to project data will not be saved." & vbCrLf & "Continue?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Unload Project Data Form")
			If Response = MsgBoxResult.No Then
                Cancel = True
			End If
		End If
        eventArgs.Cancel = Cancel

	End Sub

	''' <summary>
	''' An accession number cannot be entered before its type: with a blank type, focus goes back to
	''' the type combo.
	''' </summary>
	Private Sub txtAccession_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAccession.Enter

		On Error Resume Next

		If Trim(cboAccType.Text) = "" Then
			cboAccType.Focus()
			Exit Sub
		End If
		txtAccession.SelectionStart = 0
		txtAccession.SelectionLength = Len(txtAccession.Text)

	End Sub


	Private Sub cboAgcyGrp_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAgcyGrp.Enter

		cboAgcyGrp.SelectionStart = 0
		cboAgcyGrp.SelectionLength = Len(cboAgcyGrp.Text)

	End Sub

	''' <summary>
	''' Allowed keys are NUL, backspace and space, the characters ( ) + , - /, digits and uppercase
	''' letters. Lowercase letters become uppercase by subtracting 32, so 97 ('a') becomes 65 ('A').
	''' Enter moves to the next control with a Tab keystroke. Other keys beep and are replaced by
	''' Chr(0).
	''' </summary>
	Private Sub txtAgcyName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAgcyName.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		Select Case KeyAscii
			Case 0, 8, 32
			Case 13
				SendKeys.Send("{tab}")
				KeyAscii = 0
			Case 40, 41, 43, 44, 45, 47, 48 To 57
			Case 65 To 90
			Case 97 To 122
				KeyAscii = KeyAscii - 32
			Case Else
				Beep()
				KeyAscii = 0
		End Select
		eventArgs.KeyChar = Chr(KeyAscii)

	End Sub


	''' <summary>
	''' The agency needs a group first: with a blank group, focus returns to the group combo.
	''' </summary>
	Private Sub cboAgency_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAgency.Enter

		On Error Resume Next

		If Trim(cboAgcyGrp.Text) = "" Then
			cboAgcyGrp.Focus()
			Exit Sub
		End If
		cboAgency.SelectionStart = 0
		cboAgency.SelectionLength = Len(cboAgency.Text)

	End Sub

	''' <summary>
	''' The symbol is cut to six characters, the width used when the record is saved, and the agency
	''' name is filled in from it.
	''' </summary>
	Private Sub cboAgency_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAgency.Leave
		Dim AgcySmbl As String
		AgcySmbl = ""

		On Error Resume Next

		cboAgency.Text = Microsoft.VisualBasic.Left(cboAgency.Text, 6)
		AgcySmbl = cboAgency.Text

		txtAgcyName.Text = GetAgcyName(AgcySmbl)

	End Sub

	Private Sub txtComment_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		txtComment.SelectionStart = 0
		txtComment.SelectionLength = Len(txtComment.Text)

	End Sub

	''' <summary>
	''' Once the comment holds 770 or more characters every key is refused, which matches the 770
	''' width used for the comment part at save. Otherwise codes 39 to 57 (the apostrophe through
	''' the digits), "=", Enter, space and backspace pass, and lowercase letters are uppercased.
	''' Refused keys beep and are marked Handled.
	''' </summary>
	Private Sub txtComment_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		If Len(txtComment.Text) > 769 Then
			Beep()
			KeyAscii = 0
		Else
			Select Case KeyAscii
				Case 0, 8, 32
				Case 39 To 57 '' (
				Case 61 '=
				Case 65 To 90
				Case 97 To 122
					KeyAscii = KeyAscii - 32
				Case 13
				Case Else
					Beep()
					KeyAscii = 0
			End Select
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then eventArgs.Handled = True

	End Sub

	''' <summary>
	''' Like the other Enter handlers here, it selects the whole text so that typing replaces it.
	''' </summary>
	Private Sub txtCOPInit_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCOPInit.Enter

		txtCOPInit.SelectionStart = 0
		txtCOPInit.SelectionLength = Len(txtCOPInit.Text)

	End Sub


	Private Sub txtJobCode_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtJobCode.Enter

		txtJobCode.SelectionStart = 0
		txtJobCode.SelectionLength = Len(txtJobCode.Text)

	End Sub

	Private Sub txtLine_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLine.Enter

		txtLine.SelectionStart = 0
		txtLine.SelectionLength = Len(txtLine.Text)

	End Sub

	Private Sub txtMaxLat_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxLat.Enter

		txtMaxLat.SelectionStart = 0
		txtMaxLat.SelectionLength = Len(txtMaxLat.Text)

	End Sub


	''' <summary>
	''' IsValidDMS is given 90 as its type value for latitude. A failure only shows a warning; focus
	''' still moves and the text stays as typed.
	''' </summary>
	Private Sub txtMaxLat_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxLat.Leave

		Dim sOutput As String
		sOutput = txtMaxLat.Text
		Dim sType As Short
		sType = 90
		If IsValidDMS(sOutput, sType) = False Then
			MsgBox("Invalid maximum latitude!", MsgBoxStyle.Critical, My.Application.Info.Title)
		End If

	End Sub

	Private Sub txtMaxLon_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxLon.Enter

		txtMaxLon.SelectionStart = 0
		txtMaxLon.SelectionLength = Len(txtMaxLon.Text)

	End Sub


	''' <summary>
	''' A value with six characters before the decimal point, or six characters and no point, gets a
	''' leading zero, so "123045.5" becomes "0123045.5". Validation then runs with type value 360
	''' and only warns on failure.
	''' </summary>
	Private Sub txtMaxLon_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxLon.Leave

		Dim temp As String
		Dim DecPos As Short
		temp = Trim(txtMaxLon.Text)
		DecPos = InStr(1, temp, ".")
		If DecPos = 0 Then DecPos = Len(temp) + 1
		If DecPos = 7 Then temp = "0" & temp
		txtMaxLon.Text = temp

		Dim sType As Short
		sType = 360
		If IsValidDMS(temp, sType) = False Then
			MsgBox("Invalid maximum longitude!", MsgBoxStyle.Critical, My.Application.Info.Title)
		End If

	End Sub

	Private Sub txtMinLat_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMinLat.Enter

		txtMinLat.SelectionStart = 0
		txtMinLat.SelectionLength = Len(txtMinLat.Text)
	End Sub

End Class
