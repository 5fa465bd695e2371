' Handles the recovery form's field-leave and key events and its Cancel button. Leaving the code
' box normalises it to two digits and from that value sets cboStabOver, RodFlag and whether the
' phrase box shows. Cancel offers to save, then renames any pending DesFile.des, reads its
' stations and sends it by FTP, first to the primary host and then to the backup. On success it
' logs the stations and deletes the file. On failure it restores the original name so the file is
' sent later. It then returns to frmMain and clears the form.
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmRecovery
    Inherits System.Windows.Forms.Form

    Private Sub cboSurfSet_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSurfSet.Leave
        Dim Resp As String
        Dim fNum As Integer

        Resp = ""
        fNum = FreeFile()
        ' Keeps the first two characters and pads them through Val, so "7x" becomes "07" and
        ' non-numeric text becomes "00". Every Select below reads this cleaned value.
        cboSurfSet.Text = VB.Left(cboSurfSet.Text, 2)
        cboSurfSet.Text = Format(Val(cboSurfSet.Text), "00")

        ' cboStabOver is overwritten only when RecType is below 6; otherwise the user's choice
        ' stands. Unlisted codes such as 6, 25 to 29 or 42 to 44 fall to Case Else and get "D".
        If RecType < 6 Then
            Select Case Val(cboSurfSet.Text)
                Case 0 To 5, 9, 10, 12, 13, 15, 17 To 19, 21 To 23, 30, 31, 33
                    cboStabOver.Text = "D"
                Case 7, 8, 11, 14, 16, 20, 24, 32, 34, 35, 45, 80 To 92, 97, 98
                    cboStabOver.Text = "C"
                Case 36 To 39, 46 To 54, 65
                    cboStabOver.Text = "B"
                Case 40, 41, 66 To 78, 93 To 96, 99
                    cboStabOver.Text = "A"
                Case 55 To 60
                    cboStabOver.Text = "A"
                Case Else
                    cboStabOver.Text = "D"
            End Select
        End If


        ' RodFlag is 1 only for 15 to 24, 45 to 50 and 55 to 60. For example, "18" gives 1 and
        ' "25" gives 0.
        Select Case Val(cboSurfSet.Text)
            Case 15 To 24, 45 To 50, 55 To 60
                RodFlag = 1
            Case Else
                RodFlag = 0
        End Select

        ' For the listed codes, such as 16, the phrase box is emptied and hidden together with its
        ' slash label. Any other code shows both again.
        Select Case Val(cboSurfSet.Text)

            Case 7, 9, 15 To 17, 21, 46 To 50, 56 To 60, 66, 80
                txtSetPhrase.Text = ""
                txtSetPhrase.Visible = False
                lblslash.Visible = False
            Case Else
                txtSetPhrase.Visible = True
                lblslash.Visible = True
        End Select

    End Sub
    Private Sub txtStamp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStamp.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' ASCII 95 is the underscore. Turning it into Chr(0) and marking the event handled stops
        ' it from being typed.
        If KeyAscii = 95 Then KeyAscii = 0
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtStamp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStamp.Leave
        txtStamp.Text = UCase(txtStamp.Text)
    End Sub
    Public Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Dim ArrStn(0) As String
        Dim StnNum As String
        Dim fNum As Integer
        Dim w As Integer
        Dim UsrInitials As String
        Dim RecDesFile As String
        StnNum = ""
        fNum = 0
        w = 0
        RecDesFile = ""
        UsrInitials = modFU.GetUserName & "@" & My.Computer.Name
        Dim UplStns As String = ""
        Dim UplStnsList As String = ""
        ' Any runtime error from here on jumps to LogError, which closes every open file and
        ' reports the error.
        On Error GoTo LogError
        Me.TopMost = False

        ' If cmdSave reports errors, the handler exits and the form stays open.
        If Trim(cboPid.Text) <> "" Then
            If MsgBox("Warning - Data has not been saved." & vbNewLine & "Do you wish to save it first?", vbYesNo, "Close Window") = vbYes Then
                Call cmdSave_Click(cmdSave, System.EventArgs.Empty)
                If blnErrors Then Exit Sub
            End If
        End If

        If frmRecoveryText.Visible Then frmRecoveryText.Hide()

        ' Uploading is attempted only when a non-empty DesFile.des exists and the app is online.
        If My.Computer.FileSystem.FileExists(gblAppDataFolder & "DesFile.des") And Not modFU.blnWorkOffline Then
            If FileLen(gblAppDataFolder & "DesFile.des") > 0 Then
                Dim Dt As Date
                Dt = Now
                ' The name is month-day, hour-minute-second and "-rec.des", so each Cancel gets
                ' its own file.
                RecDesFile = Format(Dt, "MMdd-HHmmss") & "-rec.des"
                ' Switching drive and folder makes the relative names in Rename, GetStationList
                ' and the upload resolve in the app data folder.
                If Mid(gblAppDataFolder, 2, 1) = ":" Then ChDrive(Microsoft.VisualBasic.Left(gblAppDataFolder, 1))
                ChDir(gblAppDataFolder)
                Rename("DesFile.des", RecDesFile)
                ' A non-empty StnNum after this call is treated as a failure. The file gets its
                ' old name back and the error path runs.
                GetStationList(RecDesFile, ArrStn, StnNum)             '-Get station list for ftp file naming
                If StnNum <> "" Then
                    If My.Computer.FileSystem.FileExists(RecDesFile) Then Rename(RecDesFile, "DesFile.des")
                    GoTo LogError
                End If

                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' The primary host gets user@machine as its password. If it fails, blnNOSOL is
                ' set, so the backup is tried now and later cancels skip the primary.
                If Not frmMain.blnNOSOL Then                                                 'NOSOL tried
                    FtpUpldFile("anonymous", UsrInitials, "ftp://" & GetSetting(My.Application.Info.Title, "Settings", "PrimaryUploadHost", "ftp.primary-upload.example") & "/incoming/OblaLor/Recovery/" & RecDesFile, RecDesFile, UplStns, StnNum)
                    If StnNum <> "" Then frmMain.blnNOSOL = True : frmMain.connectedflag = False
                End If
                If frmMain.blnNOSOL Then
                    FtpUpldFile("anonymous", "anonymous", "ftp://" & GetSetting(My.Application.Info.Title, "Settings", "BackupUploadHost", "ftp.backup-upload.example") & "/OblaLor/Recovery/" & RecDesFile, RecDesFile, UplStns, StnNum)
                End If

                Me.Cursor = System.Windows.Forms.Cursors.Default
                ' StnNum still set means both attempts failed. Restoring DesFile.des keeps the
                ' data for the next Cancel.
                If StnNum <> "" Then
                    If My.Computer.FileSystem.FileExists(RecDesFile) Then Rename(RecDesFile, "DesFile.des")
                    GoTo LogError
                Else
                    ' A status bar reading "Operation aborted" means the upload did not complete,
                    ' so the file is restored rather than deleted.
                    If frmMain.sbStatusBar.Items(0).Text <> "Operation aborted" Then
                        UplStnsList = Join(ArrStn, vbNewLine)
                        MsgBox("Thank you very much for your submission for stations " & UplStnsList & vbNewLine & "The recoveries should be uploaded within 20 days.")
                        fNum = FreeFile()                   '-OPTION Append
                        Microsoft.VisualBasic.FileSystem.FileOpen(fNum, gblArrLogFName(7), OpenMode.Append)
                        PrintLine(fNum, Format(Now, "MM/dd/yy") & "  " & RecDesFile)
                        ' The loop starts at 1, so the log skips ArrStn(0), although the Join
                        ' above includes it.
                        For w = 1 To UBound(ArrStn)
                            PrintLine(fNum, "  " & ArrStn(w))                     '-Print stations into log file
                        Next w
                        FileClose(fNum)
                        ' The local copy is deleted only after the log entry is written.
                        VB.Kill(RecDesFile)
                    Else
                        Rename(RecDesFile, "DesFile.des")
                        MsgBox("FTP Problem." & vbNewLine & "File saved for later transmission.")
                    End If
                End If
            End If
        End If

        ' This point is reached both after a successful upload and when there was nothing to send.
        Me.Hide()
        frmMain.Show()

        Call Clearform()            'clear form before closing
        Me.Tag = ""
        frmRecoveryText.Tag = ""
        frmRecoveryText.Text = ""
        If IsFormLoaded("frmImage") Then frmImage.Close()
        blnarrDShtLoaded = False
        Exit Sub

' Every failure path ends here. The form is left open and the progress bar and status text are
' reset.
LogError:
        FileClose()
        Me.Cursor = System.Windows.Forms.Cursors.Default
        MsgBox(Err.Description & vbNewLine & StnNum & vbNewLine & "File saved for later transmission.", MsgBoxStyle.Critical, My.Application.Info.Title)
        frmMain.Pb.Visible = False
        frmMain.sbStatusBar.Items(0).Text = ""

    End Sub

End Class
