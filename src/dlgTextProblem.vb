Imports VB = Microsoft.VisualBasic
Friend Class dlgTextProblem

    '-----------------------------------------------------------------------------------------
    '------Check boxes to collect comments in one short string for each point range:
    '------"HSDGCPOM", "H" = contians HH pos, "S" = contains sposeled word, "D" = duplicated text,
    '------"G" = bad grammer, "C" = illeagal chars, "P" = parag/spacing, "O" = other, "M" = tech
    '------is mark (ie dates, cop, etc)
    '-----------------------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExit.Click
        Call ClearAform(Me, True)
        Call ClearCheckBoxes(Me)
        Me.Tag = "Okay"
        ' Hide keeps the instance alive so it can be shown again with the cleared fields.
        Me.Hide()
    End Sub

    '-------------------------------------------------------------------------------
    'SAVE FORM INFO TO TEXT FILE IN SETTINGS FOLDER MODIFIED FOR IBASE5
    'WITH FIELDS SEPARATED BY "|"...TXFILE.TXT IS THE SEND/RECIEVE FILE
    '-------------------------------------------------------------------------------
    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSave.Click
        Dim ff As Short
        Dim OutF As String
        Dim myEmail As String
        myEmail = GetSetting(My.Application.Info.Title, "Settings", "Email", "")
        OutF = ""

        'Remove in case they copy a date from an empty line in DIMES
        txtDtSet.Text = Trim(txtDtSet.Text)
        txtDtSet.Text = Replace(txtDtSet.Text, vbTab, "")

        ' From here on, any error closes every open file and shows the message. The form is not
        ' cleared, so the user can correct the entries and save again.
        On Error GoTo TXError

        'Set flags to blanks
        If Trim(txtPid.Text) = "" Then
            MsgBox("PID required!")
            Exit Sub
        Else
            ' The empty check uses the trimmed PID, but the record keeps the text exactly as
            ' typed.
            OutF = txtPid.Text & "|"
        End If

        ' The letters are appended in a fixed order (H S D G C P O M), so each one appears at most
        ' once and always in the same position relative to the others.
        If chk1.Checked Then OutF = OutF & "H"
        If chk2.Checked Then OutF = OutF & "S"
        If chk3.Checked Then OutF = OutF & "D"
        If chk4.Checked Then OutF = OutF & "G"
        If chk5.Checked Then OutF = OutF & "C"
        If chk6.Checked Then OutF = OutF & "P"
        If chk7.Checked Then OutF = OutF & "O"
        If chkDtSet.Checked Then OutF = OutF & "M"
        If Len(OutF) < 8 Then OutF = OutF & Space$(8 - Len(OutF))
        OutF = OutF & "|" & txtDesignation.Text

        'Next write date, set by, and agency if a Tech Mark problem is checked
        If chkDtSet.Checked Then
            If isValidDate(txtDtSet.Text) Then
                OutF = OutF & "|" & txtDtSet.Text & "|" & txtMonCOP.Text & "|" &
                       cboRecAgcy.Text & "|" & myEmail
            Else
                MsgBox("Invalid Setting Date!")
                Exit Sub
            End If
        End If

        'TXFile.txt is the data file
        ff = FreeFile()
        ' Append mode adds one line per save and keeps earlier reports in the file.
        FileOpen(ff, gblAppDataFolder & "TXFile.txt", OpenMode.Append)
        PrintLine(ff, OutF)
        FileClose(ff)

        ' The form is cleared only after a successful write.
        Call ClearAform(Me, True)
        Call ClearCheckBoxes(Me)
        Exit Sub

TXError:
        FileClose()
        MsgBox(Err.Description)
        Exit Sub
    End Sub

    Private Sub txtPid_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPid.KeyPress
        CheckKeyPress(eventArgs, 3)
    End Sub

    Private Sub txtPid_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPid.Leave
        Dim ErrStr As String = ""

        Dim tPid As String = ""
        Dim tDtSet As String = ""
        Dim tHist As String = ""

        On Error GoTo LError

        'Used for designation and IBM text
        tPid = Trim(txtPid.Text)
        If tPid = "" Then
            Exit Sub
        Else
            If Not isValidPID(tPid) Then
                MsgBox("Invalid PID!", vbCritical)
                Exit Sub
            End If
        End If

        'Get mark info from IDB
        LoadDescFromIDB(tPid, True, False, True, False, gblTimeOut, ErrStr)
        ' On a lookup error, the designation and history from the previous PID stay on screen.
        If ErrStr <> "" Then GoTo LError        'errors is mark not found

        'Okay, we got useful info
        txtDesignation.Text = Desc.Designation

        'Get IBM text file and find date set (if it exists)
        Call GetIntHistText(tPid, tHist, gblTimeOut, ErrStr)

        If ErrStr <> "" Then GoTo LError

        'Find and pull date set, and put into form
        tDtSet = VB.Left(tHist, 8) 'SETTING DATE
        'strip out tab from UNK time
        If InStr(tDtSet, vbTab) > 1 Then tDtSet = VB.Left(tDtSet, InStr(tDtSet, vbTab) - 1)
        If Trim(tDtSet) = "UNK" Then tDtSet = ""
        txtDtSet.Text = tDtSet
        txtMonCOP.Text = ""
        txtHistory.Text = tHist

        Exit Sub

LError:
        FileClose()
        MsgBox(Err.Description & vbCrLf & ErrStr)
        Exit Sub

    End Sub

    Private Sub dlgTextProblem_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'SaveMe
        If Me.WindowState = FormWindowState.Normal Then
            ' Positions are saved only in the Normal state, and negative values are never stored.
            If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, If(gblMonitors = 2, "Top2", "Top"), Me.Top.ToString)
            If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, If(gblMonitors = 2, "Left2", "Left"), Me.Left.ToString)
            If Me.Width > 0 And Me.Height > 0 Then
                SaveSetting(My.Application.Info.Title, Me.Name, "Width", Me.Width.ToString)
                SaveSetting(My.Application.Info.Title, Me.Name, "Height", Me.Height.ToString)
            End If
        End If

    End Sub

    Private Sub chkDtSet_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDtSet.CheckedChanged
        If chkDtSet.Checked Then
            gbxDtSet.Visible = True
        Else
            gbxDtSet.Visible = False
        End If

    End Sub

    Private Sub dlgTextProblem_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim ErrStr As String = ""

        'Set invisible
        gbxDtSet.Visible = False

        'Load recovery agencies
        LoadComboPart(modWriteDesc.SupportFilePath & "Contrib.dat", cboRecAgcy, 2, 6, ErrStr)
        If Me.WindowState = FormWindowState.Normal Then
            If gblMonitors = 2 Then
                Me.Top = Val(VB.GetSetting(My.Application.Info.Title, Me.Name, "Top2", "0"))
                Me.Left = Val(VB.GetSetting(My.Application.Info.Title, Me.Name, "Left2", "0"))
            Else
                Me.Top = Val(VB.GetSetting(My.Application.Info.Title, Me.Name, "Top", "0"))
                Me.Left = Val(VB.GetSetting(My.Application.Info.Title, Me.Name, "Left", "0"))
            End If
        End If
        ' A saved position beyond 1024 by 768 is reset to 0 so the dialog is not placed off
        ' screen.
        If Me.Top > 768 Then Me.Top = 0
        If Me.Left > 1024 Then Me.Left = 0

        ' When no size has been saved, the dialog opens at 1024 by 768.
        Me.Width = Val(GetSetting(My.Application.Info.Title, Me.Name, "Width", "1024"))
        Me.Height = Val(GetSetting(My.Application.Info.Title, Me.Name, "Height", "768"))

    End Sub

    Private Sub txtDtSet_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDtSet.KeyPress
        CheckKeyPress(eventArgs, 1)
    End Sub

    Private Sub txtSetBy_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMonCOP.KeyPress
        CheckKeyPress(eventArgs, 4)
    End Sub

    Private Sub cboRecAgcy_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboRecAgcy.KeyPress
        CheckKeyPress(eventArgs, 3)
    End Sub

    Private Sub txtPid_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPid.TextChanged

    End Sub
End Class
