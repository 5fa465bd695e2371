' Handles the events of the photo and recovery-data dialog. The handlers download a mark's
' recovery text or one of its photos, show each in its own modal window, and set which sections of
' the dialog are visible. Before each modal window opens, the dialog clears its own TopMost
' setting, and it sets TopMost again when the window closes. Positions found by these handlers are
' appended to HHFile.txt in the application data folder as pipe-separated lines. The window
' position is saved to the registry settings on Deactivate and FormClosing, and Load reads it
' back.
Option Strict Off
Option Explicit On
Partial Friend Class dlgPicData
    Inherits System.Windows.Forms.Form

    Private Sub CmdRecHistory_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdRecHistory.Click
        Dim strParentPID As String = ""
        Dim intFileNum As Short
        Dim strLine As String = ""
        Dim strSource, strPosition, strLatitude As String
        Dim strLongitude, strDatum, strSource2 As String
        Dim strPIDS() As String
        Dim i As Short
        Dim strParent, strParent2 As String
        Dim stat As String = ""
        Dim strHH2 As String = ""
        Dim strURL As String = ""
        strParent = ""
        strParent2 = ""
        On Error GoTo L1

        ' Failures in the parent lookup are ignored, because stat is cleared right after the call.
        ' An empty strParentPID just skips the choice between parent and child.
        GetParent(txtPid.Text, strParentPID, gblTimeOut, stat)

        stat = ""
        If isValidPID(txtPid.Text) Then
            If strParentPID <> "" Then
                If MsgBox("Get the parent's text?", vbYesNo, "Text") = vbYes Then
                    strURL = "http://www.ngs.noaa.gov/CORS-Proxy/piddesc/getdesc?pid=" & strParentPID
                Else
                    strURL = "http://www.ngs.noaa.gov/CORS-Proxy/piddesc/getdesc?pid=" & txtPid.Text
                End If
            Else
                strURL = "http://www.ngs.noaa.gov/CORS-Proxy/piddesc/getdesc?pid=" & txtPid.Text
            End If

            ' A non-empty stat jumps to L1. There the message is the empty error description
            ' followed by the status text.
            GetIntData(strURL, strParent2, gblTimeOut, 3, stat)
            If stat <> "" Then GoTo L1
            strParent2 = UCase(strParent2)
            ' Element 0 holds everything before the first cell, so the loop starts at 1. For
            ' example, "<TD>A</TD><TD>B</TD></TR>" splits into "", "A</TD>" and "B</TD></TR>", and
            ' the loop joins them into "A</TD>B</TD></TR>".
            strPIDS = Split(strParent2, "<TD>")
            For i = 1 To UBound(strPIDS)
                strParent &= strPIDS(i)
            Next
            strParent = Replace(strParent, "</TD></TR>", "|")
            ' Line breaks in the text become the same "|" separator as row ends. CRLF is checked
            ' first so that a bare LF is replaced only when no CRLF appears anywhere.
            If InStr(strParent, vbCrLf) > 0 Then
                strParent = Replace(strParent, vbCrLf, "|")
            Else
                strParent = Replace(strParent, vbLf, "|")
            End If
            strParent = Replace(strParent, "| ", "|")
            strParent = Replace(strParent, "</TD>", vbTab)
            strParent = RemoveHtmlCodes(strParent)
            ' Each "|" finally becomes a blank line, so the example ends as "A" tab "B" followed
            ' by two line breaks.
            strParent = Replace(strParent, "|", vbCrLf & vbCrLf)

            If Desc.HSource = "S" Then
                Call GetLatLonFromText(strParent, strLatitude, strLongitude, stat)
                If strLatitude <> "" And strLongitude <> "" And Desc.HSource = "S" Then
                    ' Mid(...,2) drops the first character of each coordinate before it is stored
                    ' in Desc. The full strings, including that character, are the ones written to
                    ' the file.
                    Desc.Latitude = Mid(strLatitude, 2)
                    Desc.Longitude = Mid(strLongitude, 2)
                    cmdGoogleView_Click(cmdGoogleView, New System.EventArgs())
                    If (MsgBox("Position found in text: " & strLatitude & " " & strLongitude & vbCrLf & "Send to NGS?", vbYesNo) = vbYes) Then
                        ' The record layout is PID|designation|latitude|longitude|HH2|GEOCAC. The
                        ' Ctrl+H handler reads latitude and longitude at the same offsets.
                        strHH2 = txtPid.Text & "|" & txtDesignation.Text & "|" & strLatitude & "|" & strLongitude & "|HH2|GEOCAC"
                        intFileNum = FreeFile()
                        FileOpen(intFileNum, gblAppDataFolder & "HHFile.txt", OpenMode.Append)
                        PrintLine(intFileNum, strHH2)
                        FileClose(intFileNum)
                    End If
                End If
            End If
            With frmEdit
                .Text = "Recovery Text:"
                If strParentPID <> "" Then .Text = "Recovery Text for Parent (" & strParentPID & "):" Else .Text = "Recovery Text:"
                .txtEdit.Text = strParent
                .EditFileMode = "View"
                .EditFileName = ""
                .TopMost = True
                Call frmEdit.ShowDialog()
            End With
            If IsFormLoaded("frmEdit") Then
                frmEdit.Close()
                frmEdit = Nothing
            End If
            TopMost = True
        End If
        Exit Sub
L1:
        FileClose()
        MsgBox(Err().Description & vbCrLf & stat)
    End Sub
    Private Sub cmdViewPhotos_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdViewPhotos.MouseUp
        ' Dividing by &H100000 maps MouseButtons.Left to 1. Any other button gives a different
        ' value and takes the Else branch.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim strComputer As String
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y
        Dim ThisPhoto As String = ""
        Dim frmImage3 As New frmImage
        Dim strPhotoURL As String = ""
        Dim strPhotoFName As String = ""
        Dim strIID As String = ""
        strComputer = My.User.Name & "@" & My.Computer.Name
        strComputer = Replace(strComputer, "\", "_")

        On Error GoTo L1
        ' The combo text is fixed-width: characters 1 to 50 hold the file name and everything from
        ' 51 on holds the image ID. A blank name exits before any download.
        strPhotoFName = Trim(Strings.Left(cboIDBPhotos.Text, 50))
        strIID = Trim(Mid(cboIDBPhotos.Text, 51))
        If Trim(strPhotoFName) = "" Then Exit Sub
        strPhotoURL = "http://www.ngs.noaa.gov/cgi-bin/get_image.prl?PROCESSING=get_image&IID=" & strIID
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If Button = 1 Then
            ' ThisPhoto returns an error message. When it is non-empty, the handler jumps to L1,
            ' which displays that message.
            GetIntPhotoFile(strIID, gblAppDataFolder, strPhotoFName, ThisPhoto)
            If ThisPhoto <> "" Then GoTo L1
            frmImage3.PicFName = gblAppDataFolder & strPhotoFName
            frmImage3.LoadPic()
        Else
            ' With any button other than left, a file that already exists at the bare name
            ' (relative to the current directory) is reused. Otherwise it is downloaded into the
            ' current directory. Either way it is not deleted afterwards, because the cleanup
            ' below only looks in the application data folder.
            If My.Computer.FileSystem.FileExists(strPhotoFName) = False Then
                GetIntPhotoFile(strIID, My.Computer.FileSystem.CurrentDirectory & "\", strPhotoFName, ThisPhoto)
                If ThisPhoto <> "" Then GoTo L1
            End If
            frmImage3.PicFName = strPhotoFName
            frmImage3.LoadPic()
        End If
        TopMost = False
        With frmImage3
            .mnuFile.Visible = False
            .mnuExit.Visible = False
            .mnuEdit.Visible = False
            .mnuPrint.Visible = False
            .mnuHelp.Visible = False
            .Text = ""
            .ShowDialog()
        End With
        TopMost = True
        If IsFormLoaded("frmImage2") Then
            frmImage3.Picture2.Dispose()
            frmImage3.Close()
            frmImage3 = Nothing
        End If
        ' After a left-click view, the downloaded photo and any Temp.jpg are deleted from the
        ' application data folder.
        If My.Computer.FileSystem.FileExists(gblAppDataFolder & strPhotoFName) Then Kill(gblAppDataFolder & strPhotoFName)
        If My.Computer.FileSystem.FileExists(gblAppDataFolder & "Temp.jpg") Then Kill(gblAppDataFolder & "Temp.jpg")
        Exit Sub
L1:
        FileClose()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        MsgBox(ThisPhoto, MsgBoxStyle.Exclamation)
    End Sub
    Private Sub dlgPicData_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        On Error Resume Next

        Dim blnShowReview, blnShowData, blnShowPhoto As Boolean

        blnShowReview = True
        blnShowData = True
        ' Only photo number 1 shows the photo section. Numbers 2 and 3 hide it unless it is shown
        ' elsewhere.
        If optPhotoNum1.Checked = True Then
            blnShowPhoto = True
        Else
            blnShowPhoto = False
        End If
        ' Setting classes in the listed values and ranges hide the data section. Every other
        ' value, including 0 from blank or non-numeric text, shows it.
        Select Case Val(cboSetClass.Text)
            Case 7, 9, 21, 15 To 17, 45 To 50, 55 To 60, 66, 80 'not an NGS station
                blnShowData = False
            Case Else
                blnShowData = True
        End Select
        ' Any positive surface type overrides the choices above and hides all three sections.
        If Val(cboSurfType.Text) > 0 Then
            blnShowReview = False
            blnShowData = False
            blnShowPhoto = False
        End If

        ' The direction controls are only hidden here, never shown, so another handler must make
        ' them visible for photo number 3.
        If optPhotoNum3.Checked = False Then
            cboDirection.Visible = False
            lblDirection.Visible = False
        End If
        ShowHide(blnShowReview, blnShowData, blnShowPhoto)
    End Sub
    Private Sub dlgPicData_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Deactivate
        On Error Resume Next
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            ' Positions are saved only in the Normal state, and only when non-negative. Separate
            ' "Top2"/"Left2" keys keep the two-monitor layout apart from the single-monitor one.
            If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, If(gblMonitors = 2, "Top2", "Top"), CStr(Me.Top))
            If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, If(gblMonitors = 2, "Left2", "Left"), CStr(Me.Left))
        End If
    End Sub
    Private Sub dlgPicData_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            ' This repeats the Deactivate save, so the last position is kept even if the form
            ' closes without deactivating first.
            If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, If(gblMonitors = 2, "Top2", "Top"), CStr(Me.Top))
            If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, If(gblMonitors = 2, "Left2", "Left"), CStr(Me.Left))
        End If
    End Sub
    Private Sub dlgPicData_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim stat As String = ""
        Dim strParent As String = ""
        Dim strParentPid As String
        Dim strHHFile As String = ""
        Dim i, intFileNum As Short
        Dim strLine() As String
        ReDim strLine(0)

        On Error Resume Next
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Escape
                KeyCode = 0
                ' Escape hides the form instead of closing it, so the instance and its control
                ' values survive. Tag is cleared before hiding.
                Me.Tag = ""
                Me.Hide()
            Case System.Windows.Forms.Keys.F1
                KeyCode = 0
                TopMost = False
                System.Windows.Forms.Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\OblaLor.chm", System.Windows.Forms.HelpNavigator.Topic, "Photo.htm#Editing the Photograph")
            Case System.Windows.Forms.Keys.G
                If eventArgs.Control Then
                    If Not IsWebConnected() Then
                        MsgBox("Not connected to the internet")
                        Exit Sub
                    End If
                    KeyCode = 0
                    eventArgs.SuppressKeyPress = True
                    TopMost = False
                    frmBrowser.StartingAddress = "http://www.geocaching.com/mark/details.aspx?PID=" & txtPid.Text
                    frmBrowser.ShowDialog()
                    TopMost = True
                End If
            Case System.Windows.Forms.Keys.H
                ' Shift is KeyData divided by &H10000, so 2 means Control with no other modifier.
                ' Ctrl+Shift+H gives 3 and does nothing.
                If Shift = 2 Then
                    KeyCode = 0
                    strParentPid = UCase(InputBox("Enter parent pid: ", "Compute Position of RM"))
                    If isValidPID(strParentPid) Then
                        HHFromBoxScore(strParentPid, strHHFile, gblTimeOut, stat)
                        If stat <> "" Then Exit Sub
                        ' The box-score result is split on "|". At the field equal to this PID,
                        ' the fields two and three places later are taken as latitude and
                        ' longitude, matching the layout written in CmdRecHistory. Because of
                        ' Resume Next, an index past the end is skipped silently.
                        If InStr(1, strHHFile, txtPid.Text) > 0 Then
                            strLine = Split(strHHFile, "|")
                            For i = LBound(strLine) To UBound(strLine)
                                If strLine(i) = txtPid.Text Then
                                    Desc.Latitude = Mid(strLine(i + 2), 2)
                                    Desc.Longitude = Mid(strLine(i + 3), 2)
                                    cmdGoogleView_Click(cmdGoogleView, New System.EventArgs())
                                End If
                            Next
                            ' The whole box-score result is appended as one line, even if the PID
                            ' appeared in it only as a substring.
                            intFileNum = FreeFile()
                            FileOpen(intFileNum, gblAppDataFolder & "HHFile.txt", OpenMode.Append)
                            PrintLine(intFileNum, strHHFile)
                            FileClose(intFileNum)
                        End If
                    End If
                End If
        End Select
    End Sub
    Private Sub dlgPicData_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strFileEntry As String = ""
        Dim stat, strUserName As String

        On Error Resume Next

        Me.Icon = frmMain.Icon

        ' The guard keeps the 16 compass points from being added twice if Load runs again on a
        ' combo that is already filled.
        If Me.cboDirection.Items.Count = 0 Then
            With cboDirection
                .Items.Add("N")
                .Items.Add("NNE")
                .Items.Add("NE")
                .Items.Add("ENE")
                .Items.Add("E")
                .Items.Add("ESE")
                .Items.Add("SE")
                .Items.Add("SSE")
                .Items.Add("S")
                .Items.Add("SSW")
                .Items.Add("SW")
                .Items.Add("WSW")
                .Items.Add("W")
                .Items.Add("WNW")
                .Items.Add("NW")
                .Items.Add("NNW")
            End With
        End If

        ' The read-only location fields take the form's background colour.
        txtCounty.BackColor = Me.BackColor
        txtState.BackColor = Me.BackColor
        txtLat.BackColor = Me.BackColor
        txtLon.BackColor = Me.BackColor

        LoadComboPart(SupportFilePath & "Contrib.dat", cboAgcyInsc, 2, 80, strFileEntry)
        LoadCombo(SupportFilePath & "Monument.dat", cboSurfType, strFileEntry)
        LoadCombo(SupportFilePath & "Setting.dat", cboSetClass, strFileEntry)

        strUserName = GetUserName()
        ' A fixed list of user names sets blnOkay to True; every other user gets False.
        Select Case strUserName
            Case "HP_Administrator", "Jordan Example", "jexample", "Jordan", "sam.sample", "lee.sample"
                blnOkay = True
            Case "Jordan.Example"
                blnOkay = True
            Case Else
                blnOkay = False
        End Select

        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            If gblMonitors = 2 Then
                ' A missing setting falls back to "0", so a first run opens at the top-left
                ' corner.
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top2", "0")))
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left2", "0")))
            Else
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top", "0")))
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left", "0")))
            End If
        End If
        ' A stored position beyond 768 down or 1024 across is reset to 0, so the dialog cannot
        ' open off a smaller screen.
        If Me.Top > 768 Then Me.Top = 0
        If Me.Left > 1024 Then Me.Left = 0
    End Sub
    Private Sub Image1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Image1.Click
        Dim frmImage3 As New frmImage
        Dim strError As String

        On Error GoTo L0
        ' strError is updated before each step, so the L0 handler reports which stage failed along
        ' with the error description.
        strError = "LoadPic problem"
        frmImage3.PicFName = txtFileName.Text
        frmImage3.LoadPic()
        strError = "Set not topmost problem"
        TopMost = False
        With frmImage3
            .mnuOptions.Visible = False
            .mnuFile.Visible = False
            .mnuEdit.Visible = False
            .mnuPrint.Visible = False
            .mnuHelp.Visible = False
            .Text = ""
        End With
        strError = "Set frmImage3 topmost problem"
        frmImage3.TopMost = True
        strError = "Window show problem"
        Call frmImage3.ShowDialog()
        strError = "frmImage3 unload problem"
        ' The cleanup runs only if IsFormLoaded reports "frmImage3". Before closing, it disposes
        ' Picture2 to release the image.
        If IsFormLoaded("frmImage3") Then
            frmImage3.Picture2.Dispose()
            frmImage3.Close()
            frmImage3 = Nothing
        End If
        strError = "dlgPicData topmost problem"
        TopMost = True
        Exit Sub
L0:
        FileClose()
        MsgBox(Err().Description & vbCrLf & strError)
    End Sub
End Class
