' Validates the header entries of the recovery form before the record is used. Each failed check
' gives the offending control a fixed highlight colour and appends a CR/LF-terminated line to the
' message text Em. At the end all the messages are shown in one box. RecType decides which fields
' are required, and Country.dat is read once each for country, state and county. Accepted values
' are stored with SaveSetting under the application title, RodFlag is set from the setting code,
' and intE reports the outcome to the caller.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Friend Class frmRecovery
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' intE is the result: 0 when no message was collected, 1 when at least one was or when a
	''' runtime error occurred.
	''' </summary>
	Public Sub CheckHeading(ByRef intE As Short)
        '****************************************************************************************************
        'Name:      CheckHeading
        'System:    Data Sheet World
        'Function:  Validate box entries
        '****************************************************************************************************
        Dim T, Rcode, Lcode, Scode As String
        ' In the file scans FoundOne means "not found": it is set True before a scan and cleared
        ' only on a match.
        Dim FoundOne As Boolean
        Dim INsc As Integer
        Dim NowDt, CnvDt As Date
        Dim Em As String
        Dim FNum As Integer
        Dim Sval As Double
        Dim S As Short
        Dim Lin As String
        'Initialize variables
        On Error GoTo BadCheck
		' Presetting 1 means a jump to BadCheck leaves the caller seeing a failure, because the
		' handler never resets it.
		intE = 1
		NowDt = VB.DateAndTime.Now
		FoundOne = False
		'Validate header entries
		cboCountry.Text = VB.Trim(cboCountry.Text)
		' For RecType 1, 3, 4 and 5 a blank country is handed to GetCountry with the state, and
		' that branch skips the length check. Other record types accept a blank country, but a
		' country that is given must still be two characters.
		Select Case RecType
			Case 1, 3, 4, 5
				If cboCountry.Text = "" Then
					modWriteDesc.GetCountry(cboState.Text, cboCountry.Text)
				ElseIf Len(cboCountry.Text) <> 2 Then 
					cboCountry.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
					Em = Em & "Invalid Country entry!" & VB.Chr(13) & VB.Chr(10)
				End If
			Case Else
				If cboCountry.Text <> "" Then
					If Len(cboCountry.Text) <> 2 Then 
						cboCountry.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
						Em = Em & "Invalid country entry!" & VB.Chr(13) & VB.Chr(10)
					End If
				End If
		End Select
		' For each line of Country.dat, the two characters right after the first ";" are compared
		' with the country; for example "xx;US..." yields "US". A line with no ";" gives InStr 0,
		' so its first two characters are compared instead.
		If cboCountry.Text <> "" Then
			'Verify that the country phrase code is in the file
			FNum = FreeFile
			FileOpen(FNum, SupportFilePath & "Country.dat", OpenMode.Input)
			' An empty file leaves FoundOne True, so the entry is rejected.
			FoundOne = True
			Do Until EOF(FNum)
				Lin = LineInput(FNum)
				INsc = InStr(Lin, ";")
				Lin = Mid(Lin, INsc + 1, 2)
				If Lin = Me.cboCountry.Text Then
					FoundOne = False
					Exit Do
				End If
			Loop 
			FileClose(FNum)
			If FoundOne Then
				cboCountry.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
				Em = Em & "Invalid country entry!" & VB.Chr(13) & VB.Chr(10)
				' Clearing a rejected country also matters further down, because the county
				' requirement only applies when the country is "US".
				cboCountry.Text = ""
			Else
				VB.Interaction.SaveSetting(My.Application.Info.Title, "Settings", "Country", cboCountry.Text)
			End If
		End If
		cboState.Text = VB.Trim(cboState.Text)
		Select Case RecType
			Case 1, 3, 4, 5
				If cboState.Text = "" Then
					cboState.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
					Em = Em & "State entry required!" & VB.Chr(13) & VB.Chr(10)
				ElseIf Len(cboState.Text) <> 2 Then 
					cboState.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
					Em = Em & "Invalid state entry!" & VB.Chr(13) & VB.Chr(10)
				End If
			Case Else
				If cboState.Text <> "" Then
					If Len(cboState.Text) <> 2 Then 
						cboState.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
						Em = Em & "Invalid state entry!" & VB.Chr(13) & VB.Chr(10)
					End If
				End If
		End Select
		' The state is matched against the same two-character field of Country.dat that the
		' country check reads.
		If Me.cboState.Text <> "" Then
			'Verify that the state phrase code is in the file
			FNum = FreeFile
			FileOpen(FNum, SupportFilePath & "Country.dat", OpenMode.Input)
			FoundOne = True
			Do Until EOF(FNum)
				Lin = LineInput(FNum)
				INsc = InStr(Lin, ";")
				Lin = Mid(Lin, INsc + 1, 2)
				If Lin = Me.cboState.Text Then
					FoundOne = False
					Exit Do
				End If
			Loop 
			FileClose(FNum)
			If FoundOne Then
				cboState.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
				Em = Em & "Invalid state entry!" & VB.Chr(13) & VB.Chr(10)
				cboState.Text = ""
			Else
				VB.Interaction.SaveSetting(My.Application.Info.Title, "Settings", "State", cboState.Text)
			End If
		End If
		cboCounty.Text = VB.Trim(cboCounty.Text)
		Select Case RecType
			Case 1, 3, 4, 5
				' County is only required when the country is "US" and the state is one of the
				' codes listed below; any other state code skips the requirement.
				If cboCounty.Text = "" And cboCountry.Text = "US" Then
					Select Case cboState.Text
						Case "AK", "AL", "AR", "AZ", "CA", "CO", "CT", "DE", "FL", "GA", "HI", "IA", "ID", "IL", "IN", "KS", "KY", "LA", "MA", "MD", "ME", "MI", "MN", "MO", "MS", "MT", "NC", "ND", "NE", "NH", "NJ", "NM", "NV", "NY", "OH", "OK", "OR", "PA", "RI", "SC", "SD", "TN", "TX", "UT", "VA", "VT", "WA", "WI", "WV", "WY"
							'For these states, county is required
							cboCounty.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
							Em = Em & "County entry required!" & VB.Chr(13) & VB.Chr(10)
					End Select
				End If
		End Select
		If cboCounty.Text <> "" Then
			'Verify that the cnty phrase code is in the file
			FNum = FreeFile
			FileOpen(FNum, SupportFilePath & "Country.dat", OpenMode.Input)
			FoundOne = True
			Do Until EOF(FNum)
				Lin = LineInput(FNum)
				' The county is compared with everything after the last ";", not a fixed width,
				' and both sides are trimmed; for example "a;b;Kent " yields "Kent".
				INsc = InStrRev(Lin, ";")
				Lin = Mid(Lin, INsc + 1)
				If Trim(Lin) = VB.Trim(cboCounty.Text) Then
					FoundOne = False
					Exit Do
				End If
			Loop 
			FileClose(FNum)
			If FoundOne Then
				cboCounty.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
				Em = Em & "Invalid county entry!" & VB.Chr(13) & VB.Chr(10)
				cboCounty.Text = ""
			Else
				VB.Interaction.SaveSetting(My.Application.Info.Title, "Settings", "County", cboCounty.Text)
			End If
		End If
		cboPid.Text = VB.Trim(cboPid.Text)
		If cboPid.Text <> "" Then
			If Not modCalcs.isValidPID(Me.cboPid.Text) Then
				cboPid.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
				Em = Em & "Invalid PID entry!" & VB.Chr(13) & VB.Chr(10)
			End If
		End If
		' A blank PID passes the format check above, so record types 4 and 5 need this separate
		' presence check.
		If RecType = 4 Or RecType = 5 Then
			If VB.Trim(cboPid.Text) = "" Then
				cboPid.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
				Em = Em & "Entry required for marks in NGSIDB!" & VB.Chr(13) & VB.Chr(10)
			End If
		End If
		cboRcvrAgcyGrp.Text = VB.Trim(cboRcvrAgcyGrp.Text)
		cboRecAgcy.Text = VB.Trim(cboRecAgcy.Text)
		T = cboRecAgcy.Text
		' A blank group is derived from the agency code; Scode is discarded.
		If cboRcvrAgcyGrp.Text = "" Then
			modWriteDesc.GetAgcyGrpCode(T, Rcode, Scode)
			cboRcvrAgcyGrp.Text = Rcode
		End If
		' A group that is still blank is only highlighted and adds no message, so on its own it
		' does not make intE 1.
		If VB.Trim(cboRcvrAgcyGrp.Text) = "" Then
			cboRcvrAgcyGrp.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
		End If
		If cboRecAgcy.Text = "" Then
			cboRecAgcy.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
			Em = Em & "Recovery agency code required!" & VB.Chr(13) & VB.Chr(10)
		Else
			' These settings are written only when an agency is given; the COP text is saved here
			' before its own required check runs below.
			VB.Interaction.SaveSetting(My.Application.Info.Title, "Settings", "RcvrAgcyGrp", cboRcvrAgcyGrp.Text)
			VB.Interaction.SaveSetting(My.Application.Info.Title, "Settings", "RecAgcy", cboRecAgcy.Text)
			VB.Interaction.SaveSetting(My.Application.Info.Title, "Settings", "RecCOP", Me.txtRecCOP.Text)
		End If
		If VB.Trim(txtDateRec.Text) = "" Then
			txtDateRec.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
			Em = Em & "Date recovered required!" & VB.Chr(13) & VB.Chr(10)
		Else
			' The date must first pass isValidDate, then its CnvDt2 conversion must not be later
			' than NowDt, which was taken at entry; a date equal to NowDt passes.
			If modWriteDesc.isValidDate(VB.Trim(txtDateRec.Text)) Then
				'OK check date within bounds
				CnvDt = CnvDt2(VB.Trim(txtDateRec.Text))
				If CnvDt > NowDt Then
					txtDateRec.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
					Em = Em & "Invalid recovery date!" & VB.Chr(13) & VB.Chr(10)
				End If
			Else
				txtDateRec.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
				Em = Em & "Invalid recovery date!" & VB.Chr(13) & VB.Chr(10)
			End If
		End If
		If VB.Trim(txtRecCOP.Text) = "" Then
			txtRecCOP.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
			Em = Em & "Recovered COP required!" & VB.Chr(13) & VB.Chr(10)
		End If
		' The logo group is overwritten with the group derived from the inscription agency
		' whenever the inscription is non-blank.
		If VB.Trim(cboAgcyInsc.Text) <> "" Then
			T = VB.Trim(cboAgcyInsc.Text)
			GetAgcyGrpCode(T, Lcode, Scode)
			cboLogoGroup.Text = Lcode
		End If
		cboCondition.Text = VB.Trim(cboCondition.Text)
		' Condition codes G, N, O, P and X are accepted; any other non-blank code is reported and
		' cleared.
		Select Case cboCondition.Text
			Case "", " "
				cboCondition.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
				Em = Em & "Recovery condition required!" & VB.Chr(13) & VB.Chr(10)
			Case "G", "N", "O", "P", "X"
				FoundOne = False
			Case Else
				cboCondition.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
				Em = Em & "Recovery condition invalid!" & VB.Chr(13) & VB.Chr(10)
				cboCondition.Text = ""
		End Select
		'Conditionally verify surface mark specs
		If RecType < 6 Then
			cboSurfCat.Text = VB.Trim(cboSurfCat.Text)
			cboSurfType.Text = VB.Trim(cboSurfType.Text)
			cboSurfMag.Text = VB.Trim(cboSurfMag.Text)
			cboSurfSet.Text = VB.Trim(cboSurfSet.Text)
			cboFPRCode.Text = VB.Trim(cboFPRCode.Text)
			' Condition X skips the category check by blanking the category.
			If cboCondition.Text = "X" Then  'Making mark anew, no point to verify
				' MonCatCode, MonTypeCode, etc values
				cboSurfCat.Text = ""
			Else
				' A blank category is derived from the mark type before being checked against D,
				' L, O and R.
				If VB.Trim(cboSurfCat.Text) = "" Then
					GetMonCatCode(cboSurfType.Text, Rcode)
					cboSurfCat.Text = Rcode
				End If
				Select Case cboSurfCat.Text
					Case "D", "L", "O", "R"
					Case Else
						Em = Em & "Invalid surface mark category code!" & VB.Chr(13) & VB.Chr(10)
						cboSurfCat.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
				End Select
			End If
			If cboSurfType.Text <> "" Then
				' True means the type/setting pair is not in Smonuset.dat.
				FoundOne = Not IsValidSetting(Me.cboSurfType.Text, cboSurfSet.Text)
				' A type with a positive numeric value is handled as a landmark; for example "12"
				' gives Val 12, while "A1" gives 0. For a landmark the pair result is overridden
				' and the setting phrase and code must be blank. These two messages do not
				' highlight any field.
				If Val(Me.cboSurfType.Text) > 0 Then
					FoundOne = False
					If VB.Trim(txtSetPhrase.Text) <> "" Then
						Em = Em & "Setting phrase must be blank for landmarks!" & VB.Chr(13) & VB.Chr(10)
					End If
					If VB.Trim(cboSurfSet.Text) <> "" Then
						Em = Em & "Setting code must be blank for landmarks!" & VB.Chr(13) & VB.Chr(10)
					End If
				End If
				If FoundOne Then
					cboSurfType.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
					cboSurfSet.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
					Em = Em & "Mark type not allowed with setting code shown!" & VB.Chr(13) & VB.Chr(10)
				Else
					VB.Interaction.SaveSetting(My.Application.Info.Title, "Settings", "SurfType", cboSurfType.Text)
				End If
			Else
				' A blank mark type is reported as missing.
				cboSurfType.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
				Em = Em & "Surface mark type entry Required!" & VB.Chr(13) & VB.Chr(10)
			End If
			' FPR codes P and R require both a height and its units.
			If cboFPRCode.Text = "P" Or cboFPRCode.Text = "R" Then
				If VB.Trim(txtFPRHt.Text) = "" Then
					txtFPRHt.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
					Em = Em & "Height/depth required!" & VB.Chr(13) & VB.Chr(10)
				End If
				If VB.Trim(cboFPRUnits.Text) = "" Then
					cboFPRUnits.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
					Em = Em & "Height/depth units required!" & VB.Chr(13) & VB.Chr(10)
				End If
			End If
			'Conditionally validate setting phrase
			txtSetPhrase.Text = VB.Trim(txtSetPhrase.Text)
			' For example, a run of four spaces becomes two after this Replace and one after the
			' next. A run of five spaces ends as two.
			txtSetPhrase.Text = Replace(txtSetPhrase.Text, "   ", " ")
			txtSetPhrase.Text = Replace(txtSetPhrase.Text, "  ", " ")
			Select Case cboSurfSet.Text
				' These ranges compare text, not numbers, so "15" To "17" matches "15", "16" and
				' "17", and also any longer text that sorts between them, such as "150".
				Case "07", "09", "15" To "17", "21", "46" To "50", "56" To "60", "66", "80"
					If txtSetPhrase.Text <> "" Then
						txtSetPhrase.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
						Em = Em & "Setting phrase must be blank for setting indicated!" & VB.Chr(13) & VB.Chr(10)
					End If
				Case "30" To "41"
					If txtSetPhrase.Text = "" Then
						txtSetPhrase.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
						Em = Em & "Setting phrase must be shown for setting indicated!" & VB.Chr(13) & VB.Chr(10)
					End If
			End Select
			'conditionally surface mark stamping
			Select Case cboSurfSet.Text
				' These settings require a blank FPR code.
				Case "21", "30" To "41", "65", "66", "80"
					If Trim(cboFPRCode.Text) <> "" Then
						cboFPRCode.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
						Em = Em & "FPR code must be blank for setting indicated!" & VB.Chr(13) & VB.Chr(10)
					End If
			End Select
            'Verify surface mark magnetic code
			If cboSurfCat.Text = "L" Then
				If VB.Trim(cboSurfMag.Text) <> "" Then
					cboSurfMag.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
					Em = Em & "Surface mark magnetic code must be blank for landmarks!" & VB.Chr(13) & VB.Chr(10)
				End If
			Else
				Select Case cboSurfMag.Text
					Case "A", "B", "H", "I", "M", "N", "O", "P", "R", "S", "T", " ", ""
						FoundOne = False
						VB.Interaction.SaveSetting(My.Application.Info.Title, "Settings", "SurfMag", cboSurfMag.Text)
					Case Else
						cboSurfMag.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
						Em = Em & "Invalid surface mark magnetic code!" & VB.Chr(13) & VB.Chr(10)
						cboSurfMag.Text = ""
				End Select
			End If
			' The FPR fields are cleared for condition X only after their checks above have run on
			' the old values.
			Select Case cboCondition.Text
				Case "X"
					cboFPRCode.Text = ""
					txtFPRHt.Text = ""
					cboFPRUnits.Text = ""
			End Select
		End If
		' RodFlag is set for every RecType, even when the surface block was skipped. For example
		' "16" gives 16 and flag 1, while blank gives 0 and flag 0.
		Sval = Val(cboSurfSet.Text)
		Select Case Sval
			Case 15 To 24, 45 To 50, 55 To 60
				RodFlag = 1
			Case Else
				RodFlag = 0
		End Select
		' With stability "A", the setting must be 0, 49, 34 to 44, or 57 and above. For example 40
		' passes, 20 fails, and 50 fails because it is above 44 and below 57.
		S = Val(cboSurfSet.Text)
		If cboStabOver.Text = "A" Then
			If S <> 0 And S <> 49 Then
				If (S < 34 Or S > 44) And (S < 57) Then
					cboStabOver.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)
					Em = Em & "Invalid stability code for surface mark setting!" & VB.Chr(13) & VB.Chr(10)
				End If
			End If
		End If
		' All collected messages are shown together, one per line.
		If Em <> "" Then
			VB.Interaction.MsgBox(Em)
			intE = 1
			Exit Sub
		Else
			intE = 0
		End If
		Exit Sub
		'Error handling for CheckHeading
BadCheck: 
		' Only Err.Description is shown; intE keeps the 1 set at entry.
		VB.Interaction.MsgBox("Error in CheckHeading procedure" & VB.Chr(13) & VB.Chr(10) & Err.Description, MsgBoxStyle.Critical)
		Exit Sub
	End Sub
End Class
