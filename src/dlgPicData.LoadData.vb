' Shows and edits photograph data for a survey mark identified by a PID. LoadData checks the PID
' and loads the mark into the shared Desc record, either from a data file cached in arrDSht when
' working offline or through GetMkData when online. It then copies Desc into the form and, when
' online, fills cboIDBPhotos from a remote photo list. The combo handlers cut selected entries
' down to their leading code and show or hide the set phrase fields, partly through ShowHide.
' Cancel and Delete hide the form and leave the result in Me.Tag, and cmdGoogleView_Click writes a
' KML file for the mark and opens it through the shell.
Option Strict Off
Option Explicit On

Partial Friend Class dlgPicData
    Inherits System.Windows.Forms.Form

    Public WithEvents lblSetPhrase As System.Windows.Forms.Label
    Public WithEvents txtSetPhrase As System.Windows.Forms.TextBox

	''' <summary>
	''' Resets each TextBox and ComboBox held directly in Me.Controls to visible, empty text and the
	''' default window colours. cboIDBPhotos keeps its colours and text in the loop; it is emptied
	''' after the loop by clearing its items as well as its text.
	''' </summary>
	Public Sub Clearform()

		Dim ctrl As Control
		For	Each ctrl In Me.Controls
			If TypeOf ctrl Is TextBox Or TypeOf ctrl Is ComboBox Then
				ctrl.Visible = True
				If ctrl.Name <> "cboIDBPhotos" Then
					ctrl.Text = ""
					ctrl.BackColor = System.Drawing.SystemColors.Window
					ctrl.ForeColor = System.Drawing.SystemColors.WindowText
				End If
				ctrl.Visible = True
			End If
		Next ctrl

        cboIDBPhotos.Items.Clear()
        cboIDBPhotos.Text = ""

	End Sub

	''' <summary>
	''' An empty PID does nothing and an invalid one only shows a warning. A PID equal to Desc.Pid
	''' refreshes the fields from the Desc already loaded. A new PID reloads Desc and the photo list
	''' and is stored in strLastPID. Any error, and each explicit GoTo, ends at LoadData_err.
	''' </summary>
	Public Sub LoadData()
		Dim arrSplit() As String
		Dim strResponse As String
		Dim intId As Short
		Dim strPID As String
		Dim strTest As String
		Dim strData As String = ""

		strResponse = ""
		strTest = ""
		strPID = ""


		On Error GoTo LoadData_err

		If isValidPID(txtPid.Text) = True Then

			If txtPid.Text <> Desc.Pid Then

				' The caption depends on blnExif, which is set outside this method.
				If blnExif = True Then
					Text = "Exif Info Available"
				Else
					Text = "Photograph Data"
				End If

                cboIDBPhotos.Items.Clear()
                cboIDBPhotos.Text = ""
                cboDirection.Text = ""

				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

				ClearDescVariable()

				If blnWorkOffline = True Then

					' The data file is read into arrDSht only once. If FTA reports an error,
					' blnarrDShtLoaded stays False, so the next call tries the read again.
					If blnarrDShtLoaded = False Then
						FTA(frmMain.DatFile, arrDSht, "", strResponse)
						If strResponse = "" Then
							blnarrDShtLoaded = True
						End If
					End If

					If blnarrDShtLoaded = True Then
						GetDsht(txtPid.Text, arrDSht, 1, True, True, True, True, strResponse)
						If strResponse <> "" Then GoTo LoadData_err
					Else
						' If the file could not be read, arrDSht is cut to one empty element and
						' the handler shows strResponse.
						ReDim arrDSht(0)
						GoTo LoadData_err
					End If

				Else
					' Both buttons are disabled while GetMkData runs, so the dialog cannot be
					' confirmed or cancelled during the fetch. They are enabled again once the
					' call returns.
					OKButton.Enabled = False
					btnCancel.Enabled = False

					GetMkData(txtPid.Text, strResponse)

					OKButton.Enabled = True
					btnCancel.Enabled = True

					If strResponse <> "" Then
						GoTo LoadData_err
					End If
				End If

				txtUID.Text = Desc.UID
				txtDesignation.Text = Trim(RemNull(Desc.Designation))
				txtCond.Text = Desc.Condition
				txtRecBy.Text = Desc.RcvrAgcySymbol
				txtRecDt.Text = Desc.RcvrDate
                txtLat.Text = " " & Trim(RemNull(Desc.Latitude))
                txtLon.Text = Trim(RemNull(Desc.Longitude))
                txtState.Text = Desc.State
                txtCounty.Text = Trim(RemNull(Desc.County))
				cboSurfType.Text = Trim(RemNull(Desc.SurfMkr))
				cboSetClass.Text = Trim(RemNull(Desc.SurfSet))
                cboAgcyInsc.Text = Trim(RemNull(Desc.LogoAgcyCode))
                txtStamping.Text = Trim(RemNull(Desc.Stamping))

                ' Val reads the leading number of the text, so "15 x" gives 15 and a blank box
                ' gives 0. A blank box falls to Case Else and shows the phrase. For the listed
                ' classes the phrase is blanked, and blnShowPhrase carries that choice to ShowHide
                ' below.
                Select Case Val(cboSetClass.Text)
                    Case 7, 9, 15 To 17, 21, 46 To 50, 56 To 60, 66, 80
                        txtSetPhrase.Text = ""
                        blnShowPhrase = False
                    Case Else
                        txtSetPhrase.Text = Trim(RemNull(Desc.SurfSetPhrase))
                        blnShowPhrase = True
                End Select

                If Val(cboSurfType.Text) > 0 Then
                    'Don't allow edits to these fields when using the stewardship mark
                    ' so they inherit the values from the parent mark record
                    Call ShowHide(False, False, False)
                Else
                    Call ShowHide(True, blnShowPhrase, True)
                End If

				' When the date came from the file modification date (method 3) and the recovering
				' agency is GEOCAC, a valid recovery date is put into DTPicker1. The method then
				' becomes 4, so the label below reads Recovery Dt.
				If DateMethod = 3 And Desc.RcvrAgcySymbol = "GEOCAC" Then
					If isValidDate(txtRecDt.Text) = True Then
						DTPicker1.Value = CnvDt(txtRecDt.Text)
						DateMethod = 4
					End If
				End If

				Select Case DateMethod
					Case 1
						lblMethod.Text = "Filename"
					Case 2
						lblMethod.Text = "Exif Info"
					Case 3
						lblMethod.Text = "File Mod Dt"
					Case 4
						lblMethod.Text = "Recovery Dt"
				End Select

				' Lets the filled fields repaint before the photo list request below.
				System.Windows.Forms.Application.DoEvents()

				If blnWorkOffline = False Then ' Get Photos from Internt

					cboIDBPhotos.Items.Clear()

					OKButton.Enabled = False
					Dim strURL As String = "http://www.ngs.noaa.gov/cgi-bin/get_image.prl?PROCESSING=list&PID=" & txtPid.Text
					' GetIntData reports failure through strResponse rather than by raising an
					' error.
					Call GetIntData(strURL, strData, 60, 3, strResponse)
					OKButton.Enabled = True
					' If the photo list request fails, the error is shown and the form continues with
					' an empty photo list.
					If strResponse <> "" Then
						MsgBox(strResponse)
						strData = ""
					End If

					' CR is removed and the text is split on LF, so both CRLF and LF endings give
					' one array entry per line.
					strData = Replace(strData, vbCr, "")

					arrSplit = Split(strData, vbLf)

					For intId = LBound(arrSplit) To UBound(arrSplit)
						' A photo row is a line that starts with <td><a href=, compared in lower
						' case. The text after IID=, with the closing quote and bracket removed,
						' is the image id. The line two below, cut at its first <, is the caption.
						' For example, a line ending IID=123"> gives 123.
						If LCase(Microsoft.VisualBasic.Left(arrSplit(intId), 12)) = "<td><a href=" Then
							strPID = Mid(arrSplit(intId), InStr(1, arrSplit(intId), "IID=") + 4)
							strPID = Replace(strPID, """>", "")

							strTest = arrSplit(intId + 2)
							strTest = Microsoft.VisualBasic.Left(strTest, InStr(1, strTest, "<") - 1)

							strTest = Fmt3(strTest,50)

							' Rows whose formatted caption is blank are skipped. Each item is the
							' caption followed directly by the image id.
							If Trim(strTest) <> "" Then
                                cboIDBPhotos.Items.Add(strTest & strPID)
							End If
						End If
					Next intId
				End If

                ' The first photo is preselected, and the photo controls are shown only if at
                ' least one photo was found. Offline, the list was cleared above and never
                ' refilled, so these controls end up hidden.
                If cboIDBPhotos.Items.Count > 0 Then
                    cboIDBPhotos.Text = cboIDBPhotos.Items(0).ToString
                    cmdViewPhotos.Visible = True
                    lblIDBPhoto.Visible = True
                    cboIDBPhotos.Visible = True
                Else
                    cmdViewPhotos.Visible = False
                    lblIDBPhoto.Visible = False
                    cboIDBPhotos.Visible = False
                End If

				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

				strLastPID = txtPid.Text
			Else

				' Same PID as before: Desc is reused without a reload. Unlike the new-PID branch,
				' the set phrase is always copied and ShowHide is not called. The existing photo
				' list is kept and only hidden when empty.
				txtUID.Text = Desc.UID
				txtDesignation.Text = Trim(RemNull(Desc.Designation))
				txtCond.Text = Desc.Condition
				txtRecBy.Text = Desc.RcvrAgcySymbol
				txtRecDt.Text = Desc.RcvrDate
				txtLat.Text = " " & Trim(RemNull(Desc.Latitude))
				txtLon.Text = Trim(RemNull(Desc.Longitude))
				txtState.Text = Desc.State
				txtCounty.Text = Trim(RemNull(Desc.County))
				cboSurfType.Text = Trim(RemNull(Desc.SurfMkr))
				cboSetClass.Text = Trim(RemNull(Desc.SurfSet))
				txtSetPhrase.Text = Trim(RemNull(Desc.SurfSetPhrase))
				cboAgcyInsc.Text = Trim(RemNull(Desc.LogoAgcyCode))
				txtStamping.Text = Trim(RemNull(Desc.Stamping))

				If cboIDBPhotos.Items.Count = 0 Then
					cboIDBPhotos.Visible = False
					lblIDBPhoto.Visible = False
				End If
			End If

			' Horizontal source A makes latitude and longitude read-only and gives them the form's
			' back colour. Any other source makes them editable on white.
			If Desc.HSource = "A" Then

				txtLat.ReadOnly = True
				txtLat.BackColor = BackColor

				txtLon.ReadOnly = True
                txtLon.BackColor = BackColor
			Else
				txtLat.ReadOnly = False
                txtLat.BackColor = System.Drawing.Color.White

				txtLon.ReadOnly = False
				txtLon.BackColor = System.Drawing.Color.White
			End If
        ElseIf txtPid.Text <> "" Then
			MsgBox("Invalid PID!")
		End If

		System.Windows.Forms.Application.DoEvents()

		Exit Sub

LoadData_err: 
		' FileClose with no arguments closes every file opened with FileOpen, so no file opened
		' during loading stays open. OK is re-enabled because the error may have arrived while it
		' was disabled.
		FileClose()
		OKButton.Enabled = True
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		MsgBox(Err.Description & vbCrLf & strResponse)

	End Sub

	''' <summary>
	''' Empties the photo list but leaves the combo visible, whereas LoadData hides it when it is
	''' empty.
	''' </summary>
	Public Sub ClearPhotoList()
		cboIDBPhotos.Visible = True
		cboIDBPhotos.Text = ""
        cboIDBPhotos.Items.Clear()
	End Sub

	''' <summary>
	''' The displayed image is disposed before hiding. Hide keeps the form instance and its fields,
	''' and Tag is cleared so it differs from the Delete value set by cmdDeletePhoto_Click.
	''' </summary>
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click

		If Not IsNothing(Image1.Image) Then
			Image1.Image.Dispose()
			Image1.Image = Nothing
		End If

		Me.Tag = "" 'set tag in case form closed by system close button
		cboDirection.Text = ""
		Me.Hide()

	End Sub

    ''' <summary>
    ''' Keeps only the first six characters, trimmed. Leave applies the same cut, so picked and
    ''' typed values end up alike.
    ''' </summary>
    Private Sub cboAgcyInsc_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAgcyInsc.SelectedIndexChanged
        cboAgcyInsc.Text = Trim(Microsoft.VisualBasic.Left(cboAgcyInsc.Text, 6))
    End Sub

    Private Sub cboAgcyInsc_DblClick()
        cboAgcyInsc.Text = "CGS"
    End Sub

    Private Sub cboAgcyInsc_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAgcyInsc.Leave
        cboAgcyInsc.Text = Trim(Microsoft.VisualBasic.Left(cboAgcyInsc.Text, 6))
    End Sub

    ''' <summary>
    ''' When any of these drop-downs closes, a Tab keystroke moves focus on. On Error Resume Next
    ''' ignores any failure of SendKeys.
    ''' </summary>
    Private Sub cbo_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSetClass.DropDownClosed, cboAgcyInsc.DropDownClosed, cboSurfType.DropDownClosed, cboDirection.DropDownClosed
        On Error Resume Next
        SendKeys.Send("{tab}")
    End Sub

    ''' <summary>
    ''' Each sender gets its own CheckKeyPress mode: 3 for the agency combo, 1 for set class, 5 for
    ''' direction, and 3 for surface type and the PID box.
    ''' </summary>
    Private Sub cbo_Keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPid.KeyPress, cboAgcyInsc.KeyPress, cboSetClass.KeyPress, cboSurfType.KeyPress, cboDirection.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If sender Is cboAgcyInsc Then
            Call CheckKeyPress(e, 3)
        ElseIf sender Is cboSetClass Then
            Call CheckKeyPress(e, 1)
        ElseIf sender Is cboDirection Then
            Call CheckKeyPress(e, 5)
        ElseIf sender Is cboSurfType Or sender Is cboAgcyInsc Or sender Is txtPid Then
            Call CheckKeyPress(e, 3)
        ElseIf sender Is txtPid Then
            Call CheckKeyPress(e, 3)
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboSetClass_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSetClass.SelectedIndexChanged
        ' Keeps the first two characters, trimmed, so "15 text" becomes "15" and "5 text" becomes
        ' "5".
        cboSetClass.Text = Trim(Microsoft.VisualBasic.Left(cboSetClass.Text, 2))
    End Sub

    Private Sub cboSetClass_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSetClass.Leave

        cboSetClass.Text = Trim(Microsoft.VisualBasic.Left(cboSetClass.Text, 2))

        ' These are text comparisons, not numeric ones, so "7" and "07" are listed separately.
        ' After the two-character cut, "16" matches "15" To "17". Classes 5 and 6 and all unlisted
        ' classes show the phrase.
        Select Case cboSetClass.Text
            Case "5", "6"
                lblSetPhrase.Visible = True
                txtSetPhrase.Visible = True
            Case "7", "9", "07", "09", "15" To "17", "21", "45" To "50", "55" To "60"
                lblSetPhrase.Visible = False
                txtSetPhrase.Visible = False
            Case "65", "66", "80"
                lblSetPhrase.Visible = False
                txtSetPhrase.Visible = False
            Case Else
                lblSetPhrase.Visible = True
                txtSetPhrase.Visible = True
        End Select

    End Sub

	Private Sub cboSurfType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSurfType.SelectedIndexChanged
		cboSurfType.Text = Trim(Microsoft.VisualBasic.Left(cboSurfType.Text, 2))
	End Sub

	Private Sub cboSurfType_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSurfType.Leave
		Dim blnSSPEnb As Boolean
		Dim blnSetClassEnb As Boolean

		cboSurfType.Text = Trim(Microsoft.VisualBasic.Left(cboSurfType.Text, 2))

		' A surface type above zero disables the fields just as LoadData does. Otherwise ShowHide
		' gets True, then the phrase flag chosen from the set class, then True.
		If Val(cboSurfType.Text) > 0 Then
			Call ShowHide(False, False, False)
		Else
			Select Case cboSetClass.Text
				Case "5", "6"
					blnSSPEnb = True
					blnSetClassEnb = False
				Case "7", "9", "07", "09", "15" To "17", "45" To "50", "55" To "60"
					blnSSPEnb = False
					blnSetClassEnb = True
				Case "21", "66", "80"
					blnSSPEnb = False
					blnSetClassEnb = False
				Case Else
					blnSSPEnb = True
					blnSetClassEnb = False
			End Select

            Call ShowHide(True, blnSSPEnb, True)

		End If

	End Sub

	Private Sub cmdDeletePhoto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDeletePhoto.Click

		Dim intResponse As Short

		' DefaultButton2 makes No the default, so pressing Enter does not delete.
		intResponse = MsgBox("Are you sure you want to delete this photo?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Edit Photo")
		' On Yes the image is released, Tag becomes Delete, TopMost is dropped and the form is
		' hidden.
		If intResponse = MsgBoxResult.Yes Then
			Image1.Image.Dispose()
			Image1.Image = Nothing
			Me.Tag = "Delete" 'set tag in case form closed by system close button
			Me.TopMost = False
			Me.Hide()
		End If

	End Sub

    ''' <summary>
    ''' Writes Dsdata.kml in the app data folder with a header, a look-at view and a placemark for
    ''' the mark. It then closes the file and opens it with ShellExecute's open verb. strStatus
    ''' names the current step for the error message.
    ''' </summary>
    Public Sub cmdGoogleView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoogleView.Click

        Dim strResponse As String = ""


        Dim intfh As Short
        Dim arrHStr() As String
        Dim strKmlPath As String = ""
        Dim dblLat As Double
        Dim dblLon As Double
        Dim dblRadLat As Double
        Dim dblRadLon As Double
        Dim strFiletoOpen As String = ""
        Dim strPath As String = ""
        Dim strDesig As String = ""
        Dim strUID As String = ""
        Dim strPID As String = ""
        Dim strCurrFolder As String = ""
        Dim strHemi1 As String = ""
        Dim strHemi2 As String = ""
        Dim strLat As String = ""
        Dim strLon As String = ""
        Dim strStatus As String = ""

        'This option launches Google Earth with point plotted
        ' Earth must be installed
        On Error GoTo GMK_err

        ' A blank designation gets one attempt at filling by focusing the PID box and sending Tab.
        ' If it is still blank, nothing is written.
        If Trim(txtDesignation.Text) = "" Then
            txtPid.Focus()
            SendKeys.Send("{tab}")
        End If

        If Trim(txtDesignation.Text) = "" Then
            MsgBox("PID and Designation required!")
            Exit Sub
        End If

        ReDim arrHStr(5)

        strPath = gblAppDataFolder
        strDesig = Trim(txtDesignation.Text)

        strLat = Trim(txtLat.Text)
        strLon = Trim(txtLon.Text)
        strHemi1 = Desc.Hemi1
        strHemi2 = Desc.Hemi2
        strPID = Trim(txtPid.Text)

        strKmlPath = gblAppDataFolder & "Dsdata.kml"
        intfh = FreeFile()

        strStatus = "Creating KML File"
        FileOpen(intfh, strKmlPath, OpenMode.Output)

        GoogleHdr(intfh)

        ' The coordinate text is converted to radians and then to degrees, and the sign comes from
        ' the hemisphere codes. For example, a longitude of 77.5 degrees with W becomes -77.5, and
        ' S does the same for latitude.
        dblRadLat = DMSToRad(strLat)
        dblRadLon = DMSToRad(strLon)
        dblLat = RadToDeg(dblRadLat)
        If strHemi1 = "S" Then
            dblLat = -dblLat
        End If
        dblLon = RadToDeg(dblRadLon)
        If strHemi2 = "W" Then
            dblLon = -dblLon
        End If

        Call GoogleLookAt(intfh, dblLat, dblLon, 250, 0, 0)

        strFiletoOpen = ""

        If strResponse <> "" Then
        Else

            strStatus = "Place Point In Google Earth"
            Call GooglePlacePt(intfh, strDesig, strPID, strDesig, strHemi1, strLat, strHemi2, strLon, "", Desc.HOrder, "", "", "Web", "", arrHStr, Desc.SurfMkr, Desc.SurfSet, Desc.Stamping, Desc.StabOver, Desc.Condition, "", "", Desc.VMNum, strResponse)

            If strResponse <> "" Then GoTo GMK_err

            ' The closing tags are written after the placemark, and the file is closed before the
            ' shell opens it.
            PrintLine(intfh, "</Document>")
            PrintLine(intfh, "</kml>")

            FileClose(intfh)

            strStatus = "Start Google Earth"
            strCurrFolder = System.IO.Path.GetDirectoryName(strKmlPath) 'CurDir
            strFiletoOpen = System.IO.Path.GetFileName(strKmlPath)


            Call ShellExecute(Handle.ToInt32, "open", strFiletoOpen, vbNullString, strCurrFolder, 1)

        End If

        Exit Sub

GMK_err:
        ' Closes every open file so an error part way through writing does not leave the KML file
        ' open. The message title is the step that was running.
        FileClose() 'close all files
        MsgBox(Err.Description & vbCrLf & strResponse, MsgBoxStyle.Exclamation, strStatus)

    End Sub

End Class
