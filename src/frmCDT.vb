' Presents a settings dialog for zone, unit and delimiter choices and hands the result back
' through its Tag. Load restores the window position and stored choices and fills the combo boxes.
' Okay stores the zones, sets Tag to "Okay" and hides the form. Cancel clears Tag and hides it.
' Hiding rather than closing keeps the instance alive, so the caller can read Tag and the controls
' afterwards. Closing stores the window position.
Option Explicit On
Friend Class frmCDT
	Inherits System.Windows.Forms.Form
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' An empty Tag tells the caller the dialog was cancelled, since Okay is the only path that
		' sets "Okay".
		Me.Tag = ""
        Me.Hide()
	End Sub
	
	Private Sub cmdChkAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChkAll.Click
		
        ' Top-level controls and the controls inside them, such as fraSPC, fraUTM and fraSuper,
        ' are visited; chkItem_40 and chkItem_44 sit on the form and are checked.
		SetChildChecks(Me, True)
		' Only the check-all path changes the option buttons; clearing all leaves them as they
		' were.
		optBoth.Checked = True
	End Sub
	
	Private Sub cmdChkNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChkNone.Click
		
		SetChildChecks(Me, False)
	End Sub
	
	Private Sub SetChildChecks(ByVal Parent As System.Windows.Forms.Control, ByVal Value As Boolean)
		Dim C As System.Windows.Forms.Control
		For Each C In Parent.Controls
			If TypeOf C Is System.Windows.Forms.CheckBox Then
				CType(C, System.Windows.Forms.CheckBox).Checked = Value
			End If
			' Recursing into every child, not just containers, reaches check boxes nested at any
			' depth.
			SetChildChecks(C, Value)
		Next C
	End Sub
	
	Private Sub cmdOkay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOkay.Click
        'save the zone between runs
        SaveSetting(My.Application.Info.Title, "Settings", "Zone", cboSPCZone.Text)
        SaveSetting(My.Application.Info.Title, "Settings", "UTMZone", cboUTMZone.Text)
		' The list shows the word "Tab", so it is swapped for the real tab character before
		' hiding. A caller reading cboDelimChar.Text then gets a usable delimiter either way.
		If cboDelimChar.Text = "Tab" Then cboDelimChar.Text = vbTab
        Me.Tag = "Okay"
        Me.Hide()
    End Sub
	
	Private Sub frmCDT_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a normal-state window with non-negative coordinates is stored, under Top2 and
        ' Left2 with two monitors, else under Top and Left.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            If Me.Top >= 0 Then
                If gblMonitors = 2 Then
                    SaveSetting(My.Application.Info.Title, Me.Name, "Top2", Me.Top.ToString)
                Else
                    SaveSetting(My.Application.Info.Title, Me.Name, "Top", Me.Top.ToString)
                End If
            End If
            If Me.Left >= 0 Then
                If gblMonitors = 2 Then
                    SaveSetting(My.Application.Info.Title, Me.Name, "Left2", Me.Left.ToString)
                Else
                    SaveSetting(My.Application.Info.Title, Me.Name, "Left", Me.Left.ToString)
                End If
            End If
        End If

    End Sub
    Private Sub frmCDT_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        'get stored location and settings for form
        Dim sTmp As String = ""
        Dim i As Short
        Dim lFile1 As String = ""
		
        On Error GoTo PROC_ERR

        If (Me.WindowState = System.Windows.Forms.FormWindowState.Normal) Then 'get last location of form
            If gblMonitors = 2 Then
                ' A missing key returns the default "0", so on first run the form opens at the
                ' top-left corner.
                Me.Top = Val(GetSetting(My.Application.Info.Title, Me.Name, "Top2", "0"))
                Me.Left = Val(GetSetting(My.Application.Info.Title, Me.Name, "Left2", "0"))
            Else

                Me.Top = Val(GetSetting(My.Application.Info.Title, Me.Name, "Top", "0"))
                Me.Left = Val(GetSetting(My.Application.Info.Title, Me.Name, "Left", "0"))

            End If
        End If
        ' A stored position beyond these limits resets to zero, so a saved Top of 900 becomes 0.
        If Me.Top > 768 Then 'form off screen
            Me.Top = 0
        End If
        If Me.Left > 1024 Then
            Me.Left = 0
        End If
        'delimeter items
        cboDelimChar.Items.Add(":")
        cboDelimChar.Items.Add("|")
        cboDelimChar.Items.Add(",")
        cboDelimChar.Items.Add(";")
        cboDelimChar.Items.Add("Tab")

        LoadComboPart(My.Application.Info.DirectoryPath & "\Zones.txt", cboSPCZone, 1, 5, sTmp)
        ' A non-empty sTmp after loading the zone list jumps to the handler and skips the
        ' remaining setup.
        If sTmp <> "" Then
            GoTo PROC_ERR
        End If

        'previously selected zone
        Me.cboSPCZone.Text = GetSetting(My.Application.Info.Title, "Settings", "Zone", "")
        Me.cboUTMZone.Text = GetSetting(My.Application.Info.Title, "settings", "UTMZone", "")

        ' Stored strings "True" or "False" convert with CBool; without stored values, meters
        ' starts off and survey feet starts on.
        optMeters.Checked = CBool(GetSetting(My.Application.Info.Title, "Settings", "optMeters", "False"))
        optUSFt.Checked = CBool(GetSetting(My.Application.Info.Title, "Settings", "optSurveyFt", "True"))
        'fill combobox with Numbers 1 - 24 (UTM Zones)
        For i = 1 To 24
            ' The format "00" pads single digits, so zone 5 is listed as "05".
            cboUTMZone.Items.Add(i.ToString("00"))
        Next i

        Exit Sub
PROC_ERR:
        ' FileClose with no arguments closes all files opened through the runtime's file functions
        ' before the sub ends.
        FileClose()

    End Sub
End Class
