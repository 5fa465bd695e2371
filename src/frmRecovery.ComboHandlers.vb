' Event handlers for the recovery form: they cut combo entries to their leading characters, filter
' keystrokes, and refill dependent lists. Leaving the country combo refills the states, and
' leaving either group combo refills an agency list from Contrib.dat. The surface-set and FPR-code
' choices show or hide the set-phrase, FPR height and units fields, and leaving the units combo
' turns feet into inches. The buttons open a geodetic forward dialog that can copy a position
' back, write and open a KML file, list neighbors in an edit window, and show photos for a PID.
' Errors go through On Error labels that close open files and show a message.
Partial Class frmRecovery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picking an item puts its whole display text in the box, and only the first six characters
    ''' are kept.
    ''' </summary>
    Private Sub cboAgcyInsc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAgcyInsc.SelectedIndexChanged
        cboAgcyInsc.Text = Strings.Left(cboAgcyInsc.Text, 6)
    End Sub

    ''' <summary>
    ''' Drops the underscore key (ASCII 95): the code is zeroed, and a zero KeyChar is marked
    ''' Handled so the character never reaches the box. Every other key passes unchanged.
    ''' </summary>
    Private Sub cboAgcyInsc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboAgcyInsc.KeyPress
        Dim KeyAscii As Integer
        KeyAscii = Asc(e.KeyChar)
        If KeyAscii = 95 Then KeyAscii = 0
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Typed text is cut to six characters on leaving as well, because KeyPress only filters
    ''' underscores and does not limit length.
    ''' </summary>
    Private Sub cboAgcyInsc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAgcyInsc.Leave
        cboAgcyInsc.Text = Strings.Left(cboAgcyInsc.Text, 6)
    End Sub

    ''' <summary>
    ''' Only one character is kept. There is no SelectedIndexChanged handler for cboApp, so a picked
    ''' item keeps its full text until focus leaves.
    ''' </summary>
    Private Sub cboApp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboApp.Leave
        cboApp.Text = Strings.Left(cboApp.Text, 1)
    End Sub

    Private Sub cboCondition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCondition.SelectedIndexChanged
        cboCondition.Text = Strings.Left(cboCondition.Text, 1)
    End Sub

    Private Sub cboCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCountry.SelectedIndexChanged
        ' The two-character code kept here is what cboCountry_Leave passes to LoadComboRegion.
        cboCountry.Text = Strings.Left(cboCountry.Text, 2)
    End Sub

    ''' <summary>
    ''' Same underscore filter as cboAgcyInsc_KeyPress.
    ''' </summary>
    Private Sub cboCountry_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCountry.KeyPress
        Dim KeyAscii As Integer
        KeyAscii = Asc(e.KeyChar)
        If KeyAscii = 95 Then KeyAscii = 0
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub cboCountry_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCountry.Leave
        ' Refills cboState from region data for the text in cboCountry. A typed value is not cut
        ' to two characters before this call.
        On Error GoTo PROC_ERR
        LoadComboRegion(cboState, "State", cboCountry.Text)
PROC_EXIT:
        Exit Sub
PROC_ERR:
        ' FileClose with no arguments closes every file opened with FileOpen, so a failed read
        ' leaves no handle open.
        FileClose()
        MsgBox("Country.dat file not found!" & vbCrLf & Err.Description, MsgBoxStyle.Critical)
        Resume PROC_EXIT
    End Sub

    Private Sub cboCounty_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCounty.Leave
        ' Periods are removed, so "St. Louis" becomes "St Louis".
        cboCounty.Text = Replace(cboCounty.Text, ".", "")
    End Sub

    Private Sub cboFPRCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFPRCode.SelectedIndexChanged
        ' Code "F" takes no height, so height and units are blanked as well as hidden and no stale
        ' values stay behind. Any other code, including an empty one, shows both fields again.
        If cboFPRCode.Text = "F" Then
            txtFPRHt.Text = ""
            txtFPRHt.Visible = False
            cboFPRUnits.Text = ""
            cboFPRUnits.Visible = False
        Else
            txtFPRHt.Visible = True
            cboFPRUnits.Visible = True
        End If
    End Sub

    Private Sub cboFPRCode_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFPRCode.Enter
        ' Selecting all text on entry lets the next keystroke replace the whole value.
        With cboFPRCode
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
            .ForeColor = Color.Black
        End With
    End Sub

    ''' <summary>
    ''' Repeats the SelectedIndexChanged logic so a typed code gets the same show/hide effect as a
    ''' picked one.
    ''' </summary>
    Private Sub cboFPRCode_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFPRCode.Leave
        If cboFPRCode.Text = "F" Then
            txtFPRHt.Text = ""
            txtFPRHt.Visible = False
            cboFPRUnits.Text = ""
            cboFPRUnits.Visible = False
        Else
            txtFPRHt.Visible = True
            cboFPRUnits.Visible = True
        End If
    End Sub

    Private Sub cboFPRUnits_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFPRUnits.Enter
        With cboFPRUnits
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
            .ForeColor = Color.Black
        End With
    End Sub

    Private Sub cboFPRUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFPRUnits.Leave
        ' Units "FT" or "F" are turned into inches only when the height is positive, so "5.5" with
        ' "FT" becomes "66" and "IN". The "##0" format rounds to whole inches: 5.3 ft gives 63.6,
        ' shown as "64". Since the units become "IN", leaving again does not convert twice.
        If (cboFPRUnits.Text = "FT" Or _
        cboFPRUnits.Text = "F") AndAlso Val(txtFPRHt.Text) > 0 Then
            txtFPRHt.Text = Format(Val(txtFPRHt.Text) * 12, "##0")
            cboFPRUnits.Text = "IN"
        End If
    End Sub

    Private Sub cboLogoGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLogoGroup.SelectedIndexChanged
        cboLogoGroup.Text = Strings.Left(cboLogoGroup.Text, 1)
    End Sub

    Private Sub cboLogoGroup_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboLogoGroup.KeyPress
        Dim KeyAscii As Integer
        Dim strCategory As String
        KeyAscii = Asc(e.KeyChar)
        ' Allowed keys are null, backspace (8), space (32) and uppercase A to M. Enter (13)
        ' becomes a Tab to move focus, and anything else beeps and is dropped. Lowercase letters
        ' fall into Case Else and are rejected.
        Select Case KeyAscii
            Case 0, 8, 32
                ' do nothing
            Case 13
                ' SendKeys posts the Tab, then zeroing KeyAscii marks the Enter handled so the
                ' combo does not process it as well.
                SendKeys.Send("{tab}")
                KeyAscii = 0
            Case Asc("A") To Asc("M")
                ' do nothing
            Case Else
                Beep()
                KeyAscii = 0
        End Select
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub cboLogoGroup_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLogoGroup.Leave
        Dim Err1 As String = ""
        Dim strCategory As String
        Dim strComboSelect As String
        ' The text is captured before it is cut to one character. LoadComboCat gets the full text
        ' as entered, while the box keeps only the first character.
        strComboSelect = cboLogoGroup.Text
        strCategory = ""

        On Error GoTo PROC_ERR

        ' load agency/inscription combo
        cboLogoGroup.Text = Strings.Left(cboLogoGroup.Text, 1)
        ' Fills cboAgcyInsc from Contrib.dat with the same numeric arguments as the
        ' cboRcvrAgcyGrp_Leave call. A non-empty Err1 from the loader jumps to PROC_ERR.
        LoadComboCat(SupportFilePath & "Contrib.dat", cboAgcyInsc, strComboSelect, 1, 1, 2, 6, 0, 0, Err1)
        If Err1 <> "" Then
            GoTo PROC_ERR
        End If
PROC_EXIT:
        Exit Sub
PROC_ERR:
        ' When the jump came from the Err1 check rather than a runtime error, Err1 carries the
        ' loader's message.
        MsgBox(Err.Description & vbCrLf & Err1, MsgBoxStyle.Critical)
        Resume PROC_EXIT
    End Sub

    Private Sub cboRcvrAgcyGrp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRcvrAgcyGrp.SelectedIndexChanged
        cboRcvrAgcyGrp.Text = Strings.Left(cboRcvrAgcyGrp.Text, 1)
    End Sub

    Private Sub cboRcvrAgcyGrp_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRcvrAgcyGrp.Leave
        Dim Err1 As String = ""
        Dim strRcvrAgcyGrp As String = ""
        On Error GoTo PROC_ERR

        ' Here the text is cut before it is read, so the loader gets only the one-character group.
        cboRcvrAgcyGrp.Text = Strings.Left(cboRcvrAgcyGrp.Text, 1)
        strRcvrAgcyGrp = cboRcvrAgcyGrp.Text
        LoadComboCat(SupportFilePath & "Contrib.dat", cboRecAgcy, strRcvrAgcyGrp, 1, 1, 2, 6, 0, 0, Err1)
        If Err1 <> "" Then
            GoTo PROC_ERR
        End If
PROC_EXIT:
        Exit Sub
PROC_ERR:
        ' Any failure, whether a runtime error or a non-empty Err1, is reported as Contrib.dat not
        ' found. Err1 itself is not shown.
        FileClose()
        MsgBox("Contrib.dat file not found!" & vbCrLf & Err.Description, MsgBoxStyle.Critical)
        Resume PROC_EXIT
    End Sub

    Private Sub cboRecAgcy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRecAgcy.SelectedIndexChanged
        cboRecAgcy.Text = Strings.Left(cboRecAgcy.Text, 6)
    End Sub

    ''' <summary>
    ''' Same underscore filter as the other agency combos.
    ''' </summary>
    Private Sub cboRecAgcy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboRecAgcy.KeyPress
        Dim KeyAscii As Integer
        KeyAscii = Asc(e.KeyChar)
        If KeyAscii = 95 Then KeyAscii = 0
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub cboRecAgcy_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRecAgcy.Leave
        cboRecAgcy.Text = Strings.Left(cboRecAgcy.Text, 6)
    End Sub

    Private Sub cboSatellite_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSatellite.SelectedIndexChanged
        cboSatellite.Text = Strings.Left(cboSatellite.Text, 1)
    End Sub

    Private Sub cboSatellite_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSatellite.Enter
        With cboSatellite
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
            .ForeColor = Color.Black
        End With
    End Sub

    Private Sub cboSatellite_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSatellite.KeyPress
        ' Key filtering is handed to CheckKeyPress with argument 6.
        CheckKeyPress(e, 6)
    End Sub

    Private Sub cboSatellite_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSatellite.Leave
        cboSatellite.Text = Strings.Left(cboSatellite.Text, 1)
    End Sub

    Private Sub cboStabOver_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStabOver.SelectedIndexChanged
        cboStabOver.Text = Strings.Left(cboStabOver.Text, 1)
    End Sub

    Private Sub cboStabOver_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStabOver.Leave
        cboStabOver.Text = Strings.Left(cboStabOver.Text, 1)
    End Sub

    Private Sub cboState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboState.SelectedIndexChanged
        ' Choosing a state reveals cboCounty; none of these handlers hide it again.
        cboState.Text = Strings.Left(cboState.Text, 2)
        cboCounty.Visible = True
    End Sub

    Private Sub cboSurfCat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSurfCat.SelectedIndexChanged
        cboSurfCat.Text = Strings.Left(cboSurfCat.Text, 1)
    End Sub

    Private Sub cboSurfMag_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSurfMag.SelectedIndexChanged
        cboSurfMag.Text = Strings.Left(cboSurfMag.Text, 1)
    End Sub

    Private Sub cboSurfMag_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSurfMag.Leave
        cboSurfMag.Text = Strings.Left(cboSurfMag.Text, 1)
    End Sub

    Private Sub cboSurfSet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSurfSet.SelectedIndexChanged
        Dim lngSurfSet As Short
        ' Val parses the first two characters, so text starting "7 " reads as 7 and "30" as 30.
        ' Text with no leading digits gives 0, which falls to Case Else.
        cboSurfSet.Text = Strings.Left(cboSurfSet.Text, 2)

        ' trigger monument set defaults
        lngSurfSet = Val(cboSurfSet.Text)

        Select Case lngSurfSet
            ' These set codes show only the FPR fields; the set phrase is cleared and hidden along
            ' with its slash label.
            Case 7, 9, 15, 16, 17, 21, 46, 47, 48, 49, 50, 56, 57, 58, 59, 60, 66, 80
                'use Long Line(Tele/Micro/Loop), Latitude/Longitude, Super straightedge, MMS unitary control, PACS, Bench mark,
                ' Underground Detector, SIS Pin, Submerged, Fixed control, Air Force Ballistic, Hurricane Liberty, or No mark of record, FPR info only
                txtSetPhrase.Text = ""
                txtSetPhrase.Visible = False
                lblslash.Visible = False
                lblFPR.Visible = True
                cboFPRCode.Visible = True
                txtFPRHt.Visible = True
                cboFPRUnits.Visible = True
            ' Codes 30 through 41 show the set phrase only. The FPR fields are hidden and cleared
            ' so no FPR values remain for these sets.
            Case 30 To 41
                'use Witness phrase only
                txtSetPhrase.Visible = True
                lblslash.Visible = True
                lblFPR.Visible = False
                cboFPRCode.Visible = False
                cboFPRCode.Text = ""
                txtFPRHt.Visible = False
                txtFPRHt.Text = ""
                cboFPRUnits.Visible = False
                cboFPRUnits.Text = ""
            ' All other codes, including 0 from an empty box, show both the set phrase and the FPR
            ' fields, and nothing is cleared.
            Case Else
                ' use setphrase and FPR info
                txtSetPhrase.Visible = True
                lblslash.Visible = True
                lblFPR.Visible = True
                cboFPRCode.Visible = True
                txtFPRHt.Visible = True
                cboFPRUnits.Visible = True
        End Select


    End Sub

    Private Sub cboSurfType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSurfType.SelectedIndexChanged
        cboSurfType.Text = Strings.Left(cboSurfType.Text, 2)
    End Sub

    Private Sub cboSurfType_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSurfType.Leave
        cboSurfType.Text = Strings.Left(cboSurfType.Text, 2)
        ' Semicolons are removed after cutting to two characters, so "5;" becomes "5".
        cboSurfType.Text = Replace(cboSurfType.Text, ";", "")
    End Sub

    Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Clearform()
    End Sub

    Private Sub cmdGeoFwd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGeoFwd.Click
        ' When this form is held on top, it gives TopMost to the geo form so the dialog is not
        ' hidden behind it. The state is restored after the dialog closes.
        If Me.blnOnTop Then
            Me.TopMost = False
            frmGeoInvOblaLor.TopMost = True
        End If

        On Error GoTo PROC_ERR

        With frmGeoInvOblaLor
            .lblPID.Visible = False
            .lblFromSource.Visible = False
            .cboFromPid.Visible = False
            .txtFromDesig.Visible = False
            .CmdSavePos.Visible = False
            ' Hides the from-point controls and selects forward mode. The current PID and position
            ' become the dialog's to-point.
            .OptForward.Checked = True

            ' carry from point from form back
            .cboToPid.Text = cboPid.Text
            .txtLatitude.Text = Me.txtLatitude.Text
            .txtLongitude.Text = Me.txtLongitude.Text
            .GeoFwdDec = 1
            ' A cancelled dialog goes on to restore the on-top state and close the geo form, as below.
            If .ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                ' transfer point to likely field
                If Val(MsgBox("Transfer position from geo fwd window?", MsgBoxStyle.YesNo, "Geo Fwd")) = vbYes Then
                    Me.txtLatitude.Text = frmGeoInvOblaLor.txtToLat.Text
                    Me.txtLongitude.Text = frmGeoInvOblaLor.txtToLon.Text
                End If
            End If
        End With
        If Me.blnOnTop Then
            If IsFormLoaded(frmGeoInvOblaLor.Name) Then frmGeoInvOblaLor.TopMost = False
            Me.TopMost = True
        End If
PROC_EXIT:
        ' PROC_EXIT closes the geo form on both the normal and error paths. On the error path the
        ' TopMost restore above is skipped.
        If IsFormLoaded(frmGeoInvOblaLor.Name) Then frmGeoInvOblaLor.Close()
        Exit Sub
PROC_ERR:
        FileClose()
        MsgBox(Err.Description)
        Resume PROC_EXIT
    End Sub

    Private Sub cmdGoogleView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGoogleView.Click
        Dim Err1 As String = ""
        Dim intFileNum As Integer
        Dim x() As String
        Dim strFile As String = ""
        Dim dblLat As Double
        Dim dblLon As Double
        Dim dblLatRad As Double
        Dim dblLonRad As Double
        Dim strDesc As String = ""
        Dim strInsc As String = ""
        Dim strSource As String = ""
        Dim strTitle As String = ""
        Dim strHref As String = ""
        Dim strStab As String = ""
        Dim strNS As String = ""
        Dim strEW As String = ""
        Dim strLat As String = ""
        Dim strLon As String = ""
        Dim strPid As String = ""
        Dim strCaption As String = ""
        On Error GoTo PROC_ERR
        ReDim x(5)
        ' An empty latitude or longitude exits before any file is opened.
        If Trim(txtLatitude.Text) = "" Or Trim(txtLongitude.Text) = "" Then
            MsgBox("Position required", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        strSource = Trim(txtDesignation.Text)
        strLat = Trim(txtLatitude.Text)
        strLon = Trim(txtLongitude.Text)
        strNS = "N"
        strEW = "W"
        strPid = Trim(cboPid.Text)
        ' The KML always goes to the same name in gblAppDataFolder. OpenMode.Output truncates, so
        ' any earlier file is replaced.
        strFile = gblAppDataFolder & "Dsdata.kml"
        intFileNum = FreeFile()
        ' strCaption follows the current stage and becomes the error box title, so a failure is
        ' labeled with the step that was running.
        strCaption = "Creating KML File"
        FileOpen(intFileNum, strFile, OpenMode.Output)
        Call GoogleHdr(intFileNum)

        ' convert to degree format
        dblLatRad = DMSToRad(strLat)
        ' The DMS text is turned into radians and then decimal degrees. With strNS fixed at "N"
        ' and strEW at "W", latitude stays positive and longitude is always negated, which places
        ' the point in the western hemisphere.
        dblLonRad = DMSToRad(strLon)
        dblLat = RadToDeg(dblLatRad)
        If strNS = "S" Then
            dblLat = -dblLat
        End If
        dblLon = RadToDeg(dblLonRad)
        If strEW = "W" Then
            dblLon = -dblLon
        End If

        ' write lookat 
        Call GoogleLookAt(intFileNum, dblLat, dblLon, 250, 0, 0)

        ' SSN is zero-padded to four digits, so 42 gives "--0042".
        strDesc = "--" & Format(SSN, "0000")
        If Err1 = "" Then
            strCaption = "Place Point In Google Earth"
            ' GooglePlacePt sets Err1 on failure. The closing Document and kml tags are written
            ' only after the placemark succeeds.
            Call GooglePlacePt(intFileNum, strSource, strPid, strSource, strNS, strLat, strEW, strLon, Desc.OHt, Desc.HOrder, Desc.VOrder, Desc.VSource, "Web", strDesc, x, cboSurfType.Text, cboSurfSet.Text, txtStamp.Text,
             cboStabOver.Text, cboCondition.Text, "", strHref, "", Err1)
            If Err1 = "" Then
                PrintLine(intFileNum, "</Document>")
                PrintLine(intFileNum, "</kml>")
                FileClose(intFileNum)
                strCaption = "Start Google Earth"
                strHref = gblAppDataFolder
                strInsc = "Dsdata.kml"
                ' ShellExecute with the "open" verb hands Dsdata.kml, with gblAppDataFolder as
                ' working directory, to the program registered for .kml files.
                Call ShellExecute(Me.Handle.ToInt32, "open", strInsc, vbNullString, strHref, vbNormalFocus)
            Else
                GoTo PROC_ERR
            End If
        Else
            GoTo PROC_ERR
        End If
PROC_EXIT:
        Exit Sub
PROC_ERR:
        FileClose()
        MsgBox(Err.Description & vbCrLf & Err1, MsgBoxStyle.Exclamation, strCaption)
        Resume PROC_EXIT
    End Sub

    Private Sub cmdNbr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNbr.Click
        Dim Err1 As String = ""
        Dim x() As String
        Dim frm As frmEdit
        Dim intRows As Integer
        Dim strLat As String = ""
        Dim strLon As String = ""
        Dim strList As String = ""
        Dim strEditText As String = ""

        On Error GoTo PROC_ERR
        ReDim x(0)
        ' The position is passed only when both fields are filled. Otherwise GetNeighbor gets two
        ' empty strings.
        If Not Trim(txtLatitude.Text) = "" And Not Trim(txtLongitude.Text) = "" Then
            strLat = Trim(txtLatitude.Text)
            strLon = Trim(txtLongitude.Text)
        End If
        ' GetNeighbor fills x with result lines using the shared timeout, and sets Err1 on
        ' failure.
        ModIntData.GetNeighbor(strLat, strLon, x, ModIntData.gblTimeOut, Err1)
        If Err1 <> "" Then
            GoTo PROC_ERR
        End If

        ' format array
        FmtArray(x, 53)

        ' display in edit window
        intRows = UBound(x)
        strEditText = Join(x, vbCrLf)
        frm = New frmEdit
        With frm
            .WindowState = FormWindowState.Normal
            If .WindowState = FormWindowState.Normal Then
                ' The height is 15 pixels per row plus nine rows of margin, where intRows is
                ' UBound, one less than the line count. With UBound 20 that is (20 + 9) * 15 =
                ' 435, centered on a 1080-pixel screen at (1080 - 435) \ 2 = 322. If it would not
                ' fit, the window takes the full screen height at top 0.
                If Screen.PrimaryScreen.Bounds.Height > (intRows + 9) * 15 Then
                    'reduce height of window to number of rows read
                    .Height = (intRows + 9) * 15
                    .Top = (Screen.PrimaryScreen.Bounds.Height - .Height) \ 2
                Else
                    ' enlarge window to screen height
                    .Height = Screen.PrimaryScreen.Bounds.Height
                    .Top = 0
                End If
            End If
            .txtEdit.Text = strEditText
            ' The list opens as a modal dialog in View mode, with no file name and ChangesNotSaved
            ' cleared.
            .EditFileMode = "View"
            .EditFileName = ""
            If .WindowState = FormWindowState.Normal Then
                .Width = 530
            End If
            .ChangesNotSaved = False
            .ShowDialog()
        End With
PROC_EXIT:
        Exit Sub
PROC_ERR:
        FileClose()
        MsgBox(Err.Description & vbCrLf & Err1)
        Resume PROC_EXIT
    End Sub

    Private Sub cmdPhotoList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPhotoList.Click
        Dim Err1 As String = ""
        Dim strPid As String = ""
        On Error GoTo PROC_ERR

        strPid = cboPid.Text
        ' An invalid PID gets a message and returns directly, without reaching PROC_ERR.
        If isValidPID(strPid) Then
            frmImage.ViewIDBPhotos(strPid, Err1)
            If Not Err1 = "" Then
                GoTo PROC_ERR
            End If
        Else
            MsgBox("Invalid PID!")
            Exit Sub
        End If
PROC_EXIT:
        Exit Sub
PROC_ERR:
        FileClose()
        ' Error cleanup clears frmMain's first status-bar item and hides its Pb control before the
        ' message is shown.
        With frmMain
            .sbStatusBar.Items(0).Text = ""
            .Pb.Visible = False
        End With
        MsgBox(Err.Description & vbCrLf & Err1)
        Resume PROC_EXIT
    End Sub
End Class
