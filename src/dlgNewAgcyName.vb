' Collects a request for a new agency name, with its agency type, contact email, requester name
' and region. Load restores the saved window position and default country, state and county, then
' fills the country list and the agency types from Groups.dat. Leaving the country combo reloads
' the state list, and leaving the state combo reloads the county list, both by a two-character
' code. OK validates and hides with Tag "Okay", while Escape hides with an empty Tag, so Tag
' records whether the entry was accepted.
Option Strict Off
Option Explicit On
Friend Class dlgNewAgcyName
    Inherits System.Windows.Forms.Form

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Tabbing away once a selection is made fires the Leave handlers, which reload the dependent
    ''' region list.
    ''' </summary>
    Private Sub cbo_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCounty.DropDownClosed, cboState.DropDownClosed, cboCountry.DropDownClosed
        SendKeys.Send("{TAB}")
    End Sub

    Private Sub cboCountry_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCountry.Leave
        ' Only the first two characters are kept, and that code is what the state list is loaded
        ' by.
        cboCountry.Text = Strings.Left(cboCountry.Text, 2)
        LoadComboRegion(cboState, "State", Strings.Left(cboCountry.Text, 2))
    End Sub

    Private Sub cboState_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboState.Leave
        cboState.Text = Strings.Left(cboState.Text, 2)
        LoadComboRegion(cboCounty, "County", Strings.Left(cboState.Text, 2))
    End Sub

    Private Sub cboAgcyType_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboAgcyType.KeyPress
        ' Setting KeyAscii to 0 swallows the key. Only control keys, space and letters A to M get
        ' through, and a to m are uppercased, e.g. 'c' (99) becomes 'C' (67).
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Select Case KeyAscii
            Case 0
            Case 8
            Case 13 ' Return
                SendKeys.Send("{tab}") : KeyAscii = 0
            Case 32
            Case 65 To 77 ' A to M
                ' OKay
            Case 97 To 109 ' a to m
                KeyAscii -= 32 'Convert to upper
            Case Else
                Beep()
                KeyAscii = 0
        End Select
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub dlgNewAgcyName_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            ' Separate keys for two-monitor setups keep that position from overwriting the
            ' single-monitor one, and negative coordinates are never saved.
            If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, If(gblMonitors = 2, "Top2", "Top"), Me.Top.ToString)
            If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, If(gblMonitors = 2, "Left2", "Left"), Me.Left.ToString)
        End If
    End Sub

    Private Sub dlgNewAgcyName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Escape
                KeyCode = 0
                ' An empty Tag marks a cancel, and hiding rather than closing leaves the form's
                ' values readable.
                Me.Tag = ""
                Me.Hide()
            Case System.Windows.Forms.Keys.F1
                KeyCode = 0
                System.Windows.Forms.Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\OblaLor.chm", System.Windows.Forms.HelpNavigator.Topic, "SubmitReqAgcyName.htm")
        End Select
    End Sub

    Private Sub dlgNewAgcyName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sFile As String
        sFile = ""
        On Error GoTo ErrHandler
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            If gblMonitors = 2 Then
                ' A missing setting defaults to "0", placing the form at the top-left corner.
                Me.Top = Val(GetSetting(My.Application.Info.Title, Me.Name, "Top2", "0"))
                Me.Left = Val(GetSetting(My.Application.Info.Title, Me.Name, "Left2", "0"))
            Else
                Me.Top = Val(GetSetting(My.Application.Info.Title, Me.Name, "Top", "0"))
                Me.Left = Val(GetSetting(My.Application.Info.Title, Me.Name, "Left", "0"))
            End If
        End If
        ' A saved position past 1024 by 768 is reset to 0 on that axis.
        If (Me.Top > 768) Then Me.Top = 0
        If (Me.Left > 1024) Then Me.Left = 0
        ' REGISTRY KEYS

        cboCountry.Text = GetSetting(My.Application.Info.Title, "Settings", "Country", "US")
        cboState.Text = GetSetting(My.Application.Info.Title, "Settings", "State", "")
        cboCounty.Text = GetSetting(My.Application.Info.Title, "Settings", "County", "")

        LoadComboRegion(cboCountry, "Country", "")
        LoadCombo(My.Application.Info.DirectoryPath & "\Groups.dat", cboAgcyType, sFile)
        ' If sFile is not empty after LoadCombo, control falls into the handler below just as a
        ' raised error would, and the message then shows sFile.
        If sFile = "" Then Exit Sub
ErrHandler:
        ' With no arguments, FileClose closes every file opened with FileOpen.
        FileClose()
        MsgBox(Err.Description & vbNewLine & sFile, MsgBoxStyle.Critical)
    End Sub

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKButton.Click
        If CheckData() = True Then
            Me.Tag = "Okay"
            Me.Hide()
        End If
    End Sub
    Private Function CheckData() As Boolean
        Dim bReturn As Boolean

        bReturn = False
        If Trim(txtAgcyName.Text) = "" Then
            MsgBox("Full agency name required!")
        ElseIf Trim(txtEmailAddress.Text) = "" Then
            MsgBox("Email address required!")
        ElseIf InStr(2, txtEmailAddress.Text, "@") = 0 Then
            MsgBox("Invalid email address!")
        ElseIf Trim(txtYourName.Text) = "" Then
            MsgBox("Your name is required!")
        Else
            bReturn = True
        End If
        ' The checks run in order, so only the first failing field's message is shown.
        CheckData = bReturn
    End Function

    Private Sub txtAgcyName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAgcyName.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Select Case KeyAscii
            Case 0
            Case 8
            Case 13 ' Return
                SendKeys.Send("{tab}") : KeyAscii = 0
            ' Space, hyphen, '/' and digits (47 to 57) and capitals pass, and lowercase is shifted
            ' by 32, e.g. 'q' (113) becomes 'Q' (81).
            Case 32 To 32
            Case 45
            Case 47 To 57
            Case 65 To 90
            Case 97 To 122 ' a to z
                KeyAscii = KeyAscii - 32 'Convert to upper
            Case Else
                Beep()
                KeyAscii = 0
        End Select
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

End Class
