' Lets the user review and edit a record's photo and mark fields. On OK, each changed field is
' appended as a pipe-delimited line to its own text file under gblAppDataFolder, and the new value
' is then copied into Desc, which later comparisons use to tell what was already written. The
' three photo-number option buttons switch which inputs are visible, and OK applies matching
' rules: a setting phrase for photo 2 with most setting classes, and a direction for photo 3
' unless blnOkay is set. Key-press handlers filter and upper-case typed text, and Leave handlers
' tidy coordinates. LoadData runs when the PID box is left and when the form is shown with a PID
' that differs from strLastPID.
Partial Friend Class dlgPicData
    Inherits System.Windows.Forms.Form

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click

        Dim strHHText As String = ""
        Dim strHHCode As String = ""

        ' A failed file write goes to OKButton_err: the dialog stays open with its entries, and the
        ' Desc field of that write keeps its old value, so a second OK writes it again.
        On Error GoTo OKButton_err
        ' Empty or "0" needs nothing, and the listed classes clear any phrase. Every other class
        ' needs a phrase only when photo 2 is chosen. The ranges compare strings, so "15" To "17"
        ' also matches longer text such as "155".
        Select Case cboSetClass.Text
            Case "", "0"
            Case "7", "9", "07", "09", "15" To "17", "21", "46" To "49", "50", "56" To "59", "60", "66", "80" 'No setting phrase required
                txtSetPhrase.Text = ""
            Case Else
                If txtSetPhrase.Text = "" And optPhotoNum2.Checked = True Then
                    MsgBox("Setting Phrase Required!")
                    Exit Sub
                End If
        End Select

        ' One handle number serves every append below, because each file is closed before the next
        ' is opened.
        Dim intOutf As Short = FreeFile()


        ' A changed latitude or a changed longitude triggers this block.
        If Trim(txtLat.Text) <> "" And (Trim(txtLat.Text) <> Trim(RemNull(Desc.Latitude)) Or Trim(txtLon.Text) <> Trim(RemNull(Desc.Longitude))) Then
            ' LoadData puts a space before the latitude, which IsValidDMS refuses.
            txtLat.Text = Trim(txtLat.Text)
            'If dms then pd else decimal
            'determine coord display
            If NumDec(txtLat.Text, True) = 1 Then strHHCode = "HH2"
            ' Any other count from NumDec leaves strHHCode empty in the written line.
            If NumDec(txtLat.Text, True) = 2 Then strHHCode = "HH1"
            ' Desc is updated only when this check passes; otherwise the user is asked to correct
            ' the coordinates.
            If IsValidDMS(txtLat.Text, 90) And IsValidDMS(txtLon.Text, 360) Then
                ' The line reads Pid|Designation|hemisphere+lat|hemisphere+lon|code|agency, with
                ' the agency passed through Fmt3 with width 6. Designation is still Desc's old
                ' value here, since the new designation is saved further down.
                strHHText = Desc.Pid & "|" & Desc.Designation & "|" & Desc.Hemi1 & txtLat.Text & "|" & Desc.Hemi2 & txtLon.Text & "|" & strHHCode & "|" & Fmt3(gblAgency, 6)
                intOutf = FreeFile()
                FileOpen(intOutf, gblAppDataFolder & "HHFile.txt", OpenMode.Append)
                PrintLine(intOutf, strHHText)
                FileClose(intOutf)
                Desc.Latitude = txtLat.Text
                Desc.Longitude = txtLon.Text
            Else
                MsgBox("Invalid Coordinates!")
                Exit Sub
            End If

        End If


        ' Each Desc field is updated once its file is appended. If OK is pressed again after a
        ' failed check below, unchanged values are not written twice.
        If Trim(txtStamping.Text) <> "" And Trim(txtStamping.Text) <> Trim(RemNull(Desc.Stamping)) Then
            ' Still the handle from FreeFile above; the coordinate block closed its own file.
            FileOpen(intOutf, gblAppDataFolder & "STFile.txt", OpenMode.Append)
            ' Val turns UID into a number and pads it to eight digits, so "123" becomes "00000123"
            ' and non-numeric text becomes "00000000".
            PrintLine(intOutf, Desc.Pid & "|" & Format(Val(Desc.UID), "00000000") & "|" & Trim(txtStamping.Text))
            FileClose(intOutf)
            Desc.Stamping = Trim(txtStamping.Text)
        End If

        If Trim(cboAgcyInsc.Text) <> "" And Trim(cboAgcyInsc.Text) <> Trim(RemNull(Desc.LogoAgcyCode)) Then
            FileOpen(intOutf, gblAppDataFolder & "LCFile.txt", OpenMode.Append)
            PrintLine(intOutf, Desc.Pid & "|" & Format(Val(Desc.UID), "00000000") & "|" & Trim(cboAgcyInsc.Text))
            FileClose(intOutf)
            Desc.LogoAgcyCode = Trim(cboAgcyInsc.Text)
        End If

        If Trim(cboSurfType.Text) <> "" And Trim(cboSurfType.Text) <> Trim(RemNull(Desc.SurfMkr)) Then
            FileOpen(intOutf, gblAppDataFolder & "MTFile.txt", OpenMode.Append)
            PrintLine(intOutf, Desc.Pid & "|" & Format(Val(Desc.UID), "00000000") & "|" & Trim(cboSurfType.Text))
            FileClose(intOutf)
            Desc.SurfMkr = Trim(cboSurfType.Text)
        End If

        ' Print without a newline, followed by PrintLine, yields one line: Pid|UID|class|phrase.
        If Trim(cboSetClass.Text) <> "" And Trim(cboSetClass.Text) <> Trim(RemNull(Desc.SurfSet)) Then
            FileOpen(intOutf, gblAppDataFolder & "SCFile.txt", OpenMode.Append)
            Print(intOutf, Desc.Pid & "|" & Format(Val(Desc.UID), "00000000") & "|")
            PrintLine(intOutf, Trim(cboSetClass.Text) & "|" & Trim(txtSetPhrase.Text))
            FileClose(intOutf)
            Desc.SurfSet = Trim(cboSetClass.Text)
            Desc.SurfSetPhrase = Trim(txtSetPhrase.Text)
        Else
            ' The class is empty or unchanged, but a new phrase is still saved with the current
            ' class text. Unlike the other checks, this one does not pass SurfSetPhrase through
            ' RemNull.
            If Trim(txtSetPhrase.Text) <> "" And Trim(txtSetPhrase.Text) <> Trim(Desc.SurfSetPhrase) Then
                FileOpen(intOutf, gblAppDataFolder & "SCFile.txt", OpenMode.Append)
                Print(intOutf, Desc.Pid & "|" & Format(Val(Desc.UID), "00000000") & "|")
                PrintLine(intOutf, Trim(cboSetClass.Text) & "|" & Trim(txtSetPhrase.Text))
                FileClose(intOutf)
                Desc.SurfSetPhrase = Trim(txtSetPhrase.Text)
            End If
        End If


        If Trim(txtDesignation.Text) <> "" And Trim(txtDesignation.Text) <> Trim(RemNull(Desc.Designation)) Then
            FileOpen(intOutf, gblAppDataFolder & "DNFile.txt", OpenMode.Append)
            PrintLine(intOutf, Desc.Pid & "|" & Format(Val(Desc.UID), "00000000") & "|" & Trim(txtDesignation.Text))
            FileClose(intOutf)
            Desc.Designation = Trim(txtDesignation.Text)
        End If

        ' The date becomes eight digits, year then month then day.
        frmImage.PicDate = Format(DTPicker1.Value, "yyyyMMdd")
        frmImage.PicDirection = cboDirection.Text
        If optPhotoNum1.Checked = True Then
            frmImage.PicNumber = 1
        ElseIf optPhotoNum2.Checked = True Then
            frmImage.PicNumber = 2
        Else
            frmImage.PicNumber = 3
            ' This check runs after all the file writes. Exiting here leaves Desc already updated
            ' and frmImage's fields set, so a second OK writes nothing again.
            If Trim(cboDirection.Text) = "" And blnOkay = False Then
                MsgBox("Photo direction required!")
                Exit Sub
            End If
        End If


        ' Hide, unlike Close, keeps the form and its Tag readable after OK.
        Me.Tag = "Okay"
        ' If no image is loaded, Dispose on Nothing raises an error, and Resume Next lets the form
        ' hide anyway.
        On Error Resume Next
        Image1.Image.Dispose()
        Image1.Image = Nothing
        Me.Hide()
        Exit Sub

OKButton_err:
        ' Closes the handle in case the failure came while a file was open.
        FileClose(intOutf)
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Photo 1 shows the stamping, logo, marker-type and setting-class inputs, and it hides and
    ''' clears the direction.
    ''' </summary>
    Private Sub optPhotoNum1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optPhotoNum1.CheckedChanged

        ' Process check box state changes.
        If sender.Checked Then
            cboAgcyInsc.Visible = True
            lbLogo.Visible = True
            cboSurfType.Visible = True
            lblMkType.Visible = True
            txtStamping.Visible = True
            lblStamp.Visible = True
            cboSetClass.Visible = True
            lblSetClass.Visible = True
            cboDirection.Visible = False
            lblDirection.Visible = False
            cboDirection.Text = ""
            cmdGoogleView.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Marker type is left as it was, and the direction is cleared as it is for photo 1.
    ''' </summary>
    Private Sub optPhotoNum2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optPhotoNum2.CheckedChanged
        ' Process check box state changes.
        If sender.Checked Then
            cboAgcyInsc.Visible = False
            lbLogo.Visible = False
            cboDirection.Visible = False
            lblDirection.Visible = False
            cboDirection.Text = ""
            cmdGoogleView.Visible = False
            txtStamping.Visible = False
            lblStamp.Visible = False
            cboSetClass.Visible = True
            lblSetClass.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Photo 3 shows the direction but does not clear it. Marker type visibility is left unchanged.
    ''' </summary>
    Private Sub optPhotoNum3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optPhotoNum3.CheckedChanged
        ' Process check box state changes.
        If sender.Checked Then
            cboAgcyInsc.Visible = False
            lbLogo.Visible = False
            txtStamping.Visible = False
            lblStamp.Visible = False
            cboSetClass.Visible = True
            lblSetClass.Visible = True
            cboDirection.Visible = True
            lblDirection.Visible = True
            cmdGoogleView.Visible = True
        End If
    End Sub

    Private Sub txtDesignation_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesignation.KeyPress

        ' A key is rejected by turning its code to 0 and marking it handled.
        Dim intKey As Short = Asc(e.KeyChar)

        Select Case intKey
            Case 0, 8 '0 Enables DEL key, 8 = Backspace
                'Allow the key to process
            Case 13 'Enter key: Return
                ' Enter is swallowed and a Tab is sent instead, so focus moves to the next
                ' control.
                SendKeys.Send("{tab}")
                intKey = 0
            Case 32, 43, 45, 46, 47, 61 'permitted
                'space, plus, minus, period, slash, equals
            Case 48 To 57 'permitted
                'numbers 0-9
            Case 65 To 90 'permitted
                'acceptable capital letters
            Case 97 To 122 'convert to upper case
                ' Lower-case letters sit 32 above capitals, so 'a' (97) becomes 'A' (65).
                intKey = intKey - 32
            Case Else
                'everything else prohibited
                Beep()
                intKey = 0
        End Select

        e.KeyChar = Chr(intKey)
        If intKey = 0 Then e.Handled = True

    End Sub

    Private Sub txtPid_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPid.DoubleClick
        ' A double-click on an empty PID box fills it with strLastPID, and nothing else happens.
        If txtPid.Text = "" Then
            txtPid.Text = strLastPID
        End If
    End Sub

    Private Sub txtPid_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPid.Leave
        ' Leaving the PID box reloads the dialog for whatever PID it holds.
        LoadData()
    End Sub

    Private Sub txtStamping_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStamping.KeyPress

        Dim intKey As Short

        ' This is the same filter as txtDesignation's, but a conversion error here is skipped
        ' rather than raised.
        On Error Resume Next

        intKey = Asc(e.KeyChar)

        Select Case intKey
            Case 0, 8, 32 '0 Enables DEL key, 8 = Backspace, 32 = space
                'Allow the key to process
            Case 13 'Enter key: Return
                SendKeys.Send("{tab}")
                intKey = 0
            Case 43, 45, 46, 47, 61 'permitted
                'plus, minus, period, slash, equals
            Case 48 To 57 'permitted
                'numbers 0-9
            Case 65 To 90 'permitted
                'acceptable capital letters
            Case 97 To 122 'convert to upper case
                intKey = intKey - 32
            Case Else
                'everything else prohibited
                Beep()
                intKey = 0
        End Select

        e.KeyChar = Chr(intKey)
        If intKey = 0 Then e.Handled = True

    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        ' Runs LoadData as the worker's job.
        LoadData()

    End Sub

    Private Sub dlgPicData_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Avoids a reload when the box already holds the last PID.
        If txtPid.Text <> strLastPID Then
            LoadData()
        End If
    End Sub

    Private Sub cmdViewPhotos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewPhotos.Click

        Dim strError As String = ""
        ' This local frmImage hides the form-level one that OK fills in, so a new viewer is
        ' created each time.
        Dim frmImage As New frmImage
        Dim strFileName As String = ""
        Dim strPhotoInfo As String = ""
        On Error GoTo errHandler
        ' An entry's first 50 characters hold the file name and the rest holds the photo info. A
        ' 60-character entry, for example, yields name = chars 1-50 and info = chars 51-60, each
        ' trimmed.
        strFileName = Trim(Microsoft.VisualBasic.Left(cboIDBPhotos.Text, 50))
        strPhotoInfo = Trim(Mid(cboIDBPhotos.Text, 51))
        GetIntPhotoFile(strPhotoInfo, gblAppDataFolder, strFileName, strError)
        frmImage.PicFName = gblAppDataFolder & strFileName
        frmImage.LoadPic()
        Exit Sub
errHandler:
        ' On any error this dialog is closed before the message shows the error text and strError.
        Me.Close()
        MsgBox(Err.Description & vbNewLine & strError, MsgBoxStyle.Critical)
    End Sub

    Private Sub txtSetPhrase_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtSetPhrase.KeyPress
        ' Keys are filtered by the shared CheckKeyPress routine with mode 3.
        CheckKeyPress(e, 3)
    End Sub

    ''' <summary>
    ''' Each flag controls a label together with its input. blnStampLogo covers both the stamping
    ''' and the logo agency pairs.
    ''' </summary>
    Private Sub ShowHide(blnSC As Boolean, blnSP As Boolean, blnStampLogo As Boolean)

        lblSetClass.Visible = blnSC
        cboSetClass.Visible = blnSC
        lblSetPhrase.Visible = blnSP
        txtSetPhrase.Visible = blnSP
        lblStamp.Visible = blnStampLogo
        txtStamping.Visible = blnStampLogo
        lbLogo.Visible = blnStampLogo
        cboAgcyInsc.Visible = blnStampLogo

    End Sub


    Private Sub txtLat_Leave(sender As System.Object, e As System.EventArgs) Handles txtLat.Leave
        txtLat.Text = Trim(txtLat.Text)
        ' Only text shaped like "4530.123" (eight characters, with the dot fifth) goes through
        ' DMToDMS. Anything else is left as typed.
        If InStr(txtLat.Text, ".") = 5 And Len(txtLat.Text) = 8 Then txtLat.Text = DMToDMS(txtLat.Text)
    End Sub

    Private Sub txtLon_Leave(sender As System.Object, e As System.EventArgs) Handles txtLon.Leave
        txtLon.Text = Trim(txtLon.Text)
        ' Longitude uses the same test one digit wider, nine characters with the dot sixth, as in
        ' "12215.123".
        If InStr(txtLon.Text, ".") = 6 And Len(txtLon.Text) = 9 Then txtLon.Text = DMToDMS(txtLon.Text)
    End Sub

    Private Sub cboAgcyInsc_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles cboAgcyInsc.MouseDoubleClick
        ' Sends the double-click on the agency box to the shared cboAgcyInsc_DblClick routine.
        cboAgcyInsc_DblClick()
    End Sub
End Class
