' Runs a dialog for picking a photo of a mark and a numbered option. Leaving the PID box loads the
' mark's designation and fills the list with photos from an online image listing. The view button
' downloads the selected photo and opens it in a viewer form. OK sets Tag to "Okay" and Cancel or
' Escape set it to "", and both only hide the form so the caller can still read Tag,
' intOptionSelected and the list selection. The window position is saved and restored per monitor
' count.
Option Strict Off
Option Explicit On


Friend Class dlgBadPhoto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the number of the chosen radio button, or 0 while none has been clicked, which OK
    ''' refuses.
    ''' </summary>
    Public intOptionSelected As Integer
    Dim strPhotoName As String
    Dim strPhotoNum As String

    Public Sub Clearform()

        ClearAform(Me, True)
    End Sub

    Private Sub CancelButton_Renamed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton_Renamed.Click
        Me.Tag = ""
        Me.Hide()
    End Sub

    Private Sub cboDirection_KeyPress(ByRef KeyAscii As Short)
        Select Case KeyAscii
            Case 8, 0                           'let backspace through
            Case 13
                SendKeys.Send("{tab}")
                KeyAscii = 0

            ' Keys.E, N, S and W share the ASCII codes of the upper case letters, so these keys
            ' pass unchanged.
            Case Keys.E, Keys.N, Keys.S, Keys.W 'already upper case

            Case Asc("e"), Asc("n"), Asc("s"), Asc("w")
                KeyAscii = KeyAscii - 32        'force upper case

            Case Else
                Beep()
                KeyAscii = 0
        End Select
    End Sub

    Private Sub cmdViewImg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdViewImg.Click
        Dim iName, FName As String
        Dim pic As frmImage
        Dim pid As String

        iName = ""
        pid = ""
        FName = ""
        pic = New frmImage

        On Error GoTo ErrHandler

        ' Each list item is a 50 character field followed by the image ID, as built in
        ' txtPid_Leave with Fmt3(...,50), so the item is split at column 50.
        pid = Trim(Strings.Left(lstChoices.SelectedItem, 50))
        iName = Trim(Mid(lstChoices.SelectedItem, 51))
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Old .jpg files in the folder are deleted before the download.
        If Dir(gblAppDataFolder & "*.jpg") <> "" Then Kill(gblAppDataFolder & "*.jpg")
        GetIntPhotoFile(iName, gblAppDataFolder, pid, FName)

        ' A non-empty FName from GetIntPhotoFile counts as failure, and the handler shows it after
        ' Err.Description.
        If FName <> "" Then GoTo ErrHandler

        pic.PicFName = gblAppDataFolder & pid
        ParsePhotoName(pid, pic.PicPid, pic.picDesig, pic.PicDirection, pic.PicDate)

        pic.LoadPic()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        pic.Show()
        Exit Sub

ErrHandler:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' On error the dialog closes before the message appears.
        Me.Close()
        MsgBox(Err.Description & vbCrLf & FName, MsgBoxStyle.Critical)
    End Sub


    Private Sub dlgBadPhoto_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The position is saved only in the Normal state and only for non-negative coordinates.
        ' Two-monitor setups use the separate keys Top2 and Left2.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then

            If Me.Top >= 0 Then
                SaveSetting(My.Application.Info.Title, Me.Name, If(gblMonitors = 2, "Top2", "Top"), Me.Top.ToString)
            End If

            If Me.Left >= 0 Then
                SaveSetting(My.Application.Info.Title, Me.Name, If(gblMonitors = 2, "Left2", "Left"), Me.Left.ToString)
            End If
        End If

    End Sub

    Private Sub dlgBadPhoto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = e.KeyCode
        ' Dividing by &H10000 moves the modifier bits down, so Shift gives 1, Ctrl 2 and
        ' Shift+Ctrl 3.
        Dim Shift As Short = e.KeyData \ &H10000

        Select Case KeyCode
            Case System.Windows.Forms.Keys.Escape
                KeyCode = 0
                Me.Tag = ""
                Me.Hide()

            Case System.Windows.Forms.Keys.F1
                KeyCode = 0
                System.Windows.Forms.Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\OblaLor.chm", HelpNavigator.Topic, "SubmitPhotoTrouble.htm")
        End Select
    End Sub

    Private Sub dlgBadPhoto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Icon = frmMain.Icon

        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            If gblMonitors = 2 Then
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top2", "0")))
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left2", "0")))
            Else
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top", "0")))
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left", "0")))
            End If
        End If

        ' Saved coordinates past 768 down or 1024 across are reset to 0, so a saved Left of 1500
        ' becomes 0.
        If Me.Top > 768 Then Me.Top = 0
        If Me.Left > 1024 Then Me.Left = 0
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' A photo selection is checked before an option, and either check failing keeps the dialog
        ' open.
        If lstChoices.SelectedItems.Count = 0 Then
            MsgBox("Please select a photo or click 'Exit'", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If intOptionSelected = 0 Then
            MsgBox("Please select an option or click 'Exit'", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Me.Tag = "Okay"
        Me.Hide()
    End Sub

    Private Sub txtPID_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPid.KeyPress
        ' Digits and capitals pass. Lower case is shifted by 32, so 'a' (97) becomes 'A' (65).
        ' Enter tabs on, and any other key beeps and is dropped through Handled.
        Dim KeyAscii As Short = Asc(e.KeyChar)

        Select Case KeyAscii
            Case 8                            'backspace
            Case 0
            Case Keys.Enter
                SendKeys.Send("{tab}")
                KeyAscii = 0
            Case Asc("0") To Asc("9"), Asc("A") To Asc("Z")

            Case Asc("a") To Asc("z")
                KeyAscii = KeyAscii - 32         ' Force to upper case.
            Case Else
                ' reject any other character.
                Beep()
                KeyAscii = 0
        End Select
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True

    End Sub

    Private Sub txtPid_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPid.Leave
        Dim S As String = ""
        Dim straryIDs() As String
        Dim intctr As Short
        Dim strURL As String = ""
        Dim stdDesig As String = "", IID As String = "", errMsg As String
        Dim pid As String = ""


        errMsg = ""

        On Error GoTo errExit

        ' The upper-cased PID is used only in the listing URL, while the lookups get the raw text.
        pid = UCase(txtPid.Text)

        lstChoices.Items.Clear()

        If isValidPID(txtPid.Text) = True Then
            ' GetMkData reports failure through errMsg rather than an exception, so errMsg is
            ' checked right after the call.
            GetMkData(txtPid.Text, errMsg)
            If errMsg <> "" Then GoTo errExit

            txtDesignation.Text = Desc.Designation

            strURL = "http://www.ngs.noaa.gov/cgi-bin/get_image.prl?PROCESSING=list&PID=" & pid

            GetIntData(strURL, S, 60, 3, errMsg)
            If errMsg <> "" Then GoTo errExit

            S = Replace(S, vbCr, "")
            ' Carriage returns are removed first, so splitting on line feeds gives clean lines.
            straryIDs = Split(S, vbLf)

            For intctr = LBound(straryIDs) To UBound(straryIDs)
                ' A line beginning "<td><a href=" holds the image ID after "IID=", with the
                ' closing quote and bracket stripped. The designation sits two lines below it, cut
                ' at its first "<". If such a line is among the last two, the index raises an
                ' error that goes to errExit.
                If LCase(Strings.Left(straryIDs(intctr), 12)) = "<td><a href=" Then
                    IID = Mid(straryIDs(intctr), InStr(1, straryIDs(intctr), "IID=") + 4)
                    IID = Replace(IID, """>", "")
                    stdDesig = straryIDs(intctr + 2)
                    stdDesig = Strings.Left(stdDesig, InStr(1, stdDesig, "<") - 1)
                    stdDesig = Fmt3(stdDesig, 50)
                    ' Rows with a blank designation are skipped.
                    If Trim(stdDesig) <> "" Then
                        lstChoices.Items.Add(stdDesig & IID)
                    End If
                End If
            Next intctr


            Exit Sub
        Else
            ' An empty PID moves focus to Cancel without a message.
            If Trim(txtPid.Text) = "" Then
                CancelButton_Renamed.Focus()
                Exit Sub
            Else
                If isValidPID(txtPid.Text) = False Then
                    MsgBox("Invalid PID!")
                    Exit Sub
                End If
            End If
        End If
        Exit Sub

errExit:
        ' FileClose with no arguments closes every file opened with FileOpen before the error is
        ' shown.
        FileClose()
        MsgBox(Err.Description & vbCr & vbLf & errMsg)
    End Sub

    Private Sub rb1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb1.Click, rb2.Click, rb3.Click, rb4.Click, rb5.Click, rb6.Click, rb7.Click

        ' The option number is the third character of the button's name, so "rb3" gives 3. Only
        ' single digit numbers fit.
        Me.intOptionSelected = CInt(Val(Mid(CStr(sender.name), 3, 1)))
    End Sub
End Class
