' Builds recovery description records from this form's fields, checks those fields for edits,
' clears them, and checks coordinate entry. SaveData first seeds DesFile.des in the app data
' folder with a header record numbered 0 if the file does not exist. It then re-indexes the file,
' takes the number after the highest one found, fills the shared Desc record from this form and
' frmRecoveryText, and writes it. WriteRecord and ReIndex signal failure through a non-empty
' Filename, which sends control to a single error handler. ChkForChanges and Clearform both drive
' the shared blnSaved flag, and the Leave handlers turn coordinate entries into
' degrees-minutes-seconds, with east longitudes turned into west ones.
Partial Class frmRecovery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads and writes shared state: Desc, Desc2, LastSSN, SSN, DesFile and gblCOP. blnSaved is
    ''' set to True only after both the optional header write and the record write succeed.
    ''' </summary>
    Sub SaveData()

        '==========================================================
        'This subroutine writes a new description record           '
        '  from the information on the screen                     '
        '==========================================================

        Dim blnPrevDesc As Boolean
        Dim Filename As String = ""

        Dim Msg As String = ""
        Dim GeodAcy As String = ""
        Dim Hdr1 As String = ""
        Dim ArcField As String = ""
        Dim AddField As String = ""
        Dim Lons As String = ""

        Dim Rems(20) As String
        Dim gblCOP1 As String = ""
        Dim gblCOP2 As String = ""
        Dim Hdr2 As String = ""
        Dim Lat1 As String = ""
        Dim Lon1 As String = ""
        Dim Lon As Double
        Dim LatsECS As String = ""
        Dim LonsECS As String = ""
        Dim Lat As Double
        Dim Rec As String = ""
        Dim Qd As String = ""
        Dim ChkDig1 As String

        ' Any runtime error in the steps below jumps to SaveDataError, the same place the Filename
        ' checks send failures.
        On Error GoTo SaveDataError

        If My.Computer.FileSystem.FileExists(gblAppDataFolder & "DesFile.des") = False Then
            'If old file existed it would be overwritten
            '  so only create header if new file
            'Create file and write header
            Desc2 = Desc
            'Set defaults for accession if new file
            If Trim$(frmDataSet.txtAccession.Text) = "" Then
                ' These defaults are written into the frmDataSet controls themselves, so they
                ' remain visible there after the save.
                frmDataSet.cboAccType.Text = "GPS"
                frmDataSet.txtAccession.Text = "1909"
            End If
            ' The header starts with 34 spaces. Then come the accession and agency fields, each
            ' passed to Fmt3 with its own width: 3, 8, 4, 2, 1, 6 and 80.
            Hdr1 = Space(34) & _
                   Fmt3(frmDataSet.cboAccType.Text, 3) & _
                   Fmt3(frmDataSet.txtAccession.Text, 8) & _
                   Fmt3(frmDataSet.txtLine.Text, 4) & _
                   Fmt3(frmDataSet.txtJobCode.Text, 2) & _
                   Fmt3(frmDataSet.cboAgcyGrp.Text, 1) & _
                   Fmt3(frmDataSet.cboAgency.Text, 6) & _
                   Fmt3(frmDataSet.txtAgcyName.Text, 80)

            ' Segment A is the letter A plus the literal text passed through Fmt3 with width 280.
            ' Segment B is the letter B plus 770 spaces.
            Lons = "A" & Fmt3("WEB RECOVERIES", 280)
            Lat1 = "B" & Space(770)

            ' Desc is cleared before the header values are set, so no field from the record being
            ' edited reaches the header record.
            Call ClearDescVariable()

            Desc.SSNum = "0000"
            Desc.Latitude = Fmt3(txtLatitude.Text, 12)
            Desc.Hemi1 = Fmt3(txtHemi1.Text, 1)
            Desc.Longitude = Fmt3(txtLongitude.Text, 13)
            Desc.Hemi2 = Fmt3(txtHemi2.Text, 1)
            Desc.OHt = Space(10)
            Desc.RcvrCOP = Space(3)
            gblCOP = Desc.RcvrCOP

            Desc.State = Space(2)
            Desc.Laplace = RemNull(Desc.Laplace)
            ' Each coordinate block puts the hemisphere letter first, then the value, matching the
            ' order used in DescriptiveText below.
            gblCOP1 = Fmt3(txtHemi1.Text, 1) & Fmt3(txtLatitude.Text, 12)
            gblCOP2 = Fmt3(txtHemi2.Text, 1) & Fmt3(txtLongitude.Text, 13)
            AddField = Space(18)
            gblLatShift = Space(5)
            gblLonShift = Space(5)
            ' The header's descriptive text is joined in a fixed order: accession header, A
            ' segment, B segment, latitude block, longitude block, 18 spaces, then the two 5-space
            ' shift fields.
            Desc.DescriptiveText = Hdr1 & Lons & Lat1 & gblCOP1 & gblCOP2 & AddField & _
                                   gblLatShift & gblLonShift
            Desc.VDatum = "88"
            Desc.HClass = " "
            Desc.VOrder = " "
            Desc.VClass = " "
            gblVOrder = " "
            gblVClass = " "

            ' LastSSN is formatted to four digits; for example, 0 gives "0000".
            Desc.BoxScore = Format(LastSSN, "0000")
            'Box score should be 0000
            Desc.HDat = "83"
            Desc.EDatum = "80"
            Desc.MonDate = Space(8)
            Desc.RcvrDate = Fmt3(txtDateRec.Text, 8)
            Desc.RecHistory = ""
            Desc.HistoricalText = frmRecoveryText.txtViewHist.Text
            '----------Set project start/complete dates to receipt date --------------

            gblProjStartDt = Desc.RcvrDate
            ' Both project dates are set to the receive date typed on the form.
            gblProjCompDt = Desc.RcvrDate

            ' The header is written with record number 0. Success is detected only by Filename
            ' staying empty.
            Call WriteRecord(gblAppDataFolder & "DesFile.des", 0, blnPrevDesc, Filename)
            If Filename = "" Then
                ' Desc is assigned Desc2, which was taken from Desc before ClearDescVariable ran.
                ' DesFile is then pointed at the new file.
                Desc = Desc2
                DesFile = gblAppDataFolder & "DesFile.des" 'the saved recoveries are listed from DesFile
            Else
                GoTo SaveDataError
            End If

        End If

        '----------- Re-index the des file -------------

        Call ReIndex(gblAppDataFolder & "DesFile.des", Filename)
        ' HighSSN is read right after ReIndex runs, so ReIndex must come first. For example, if
        ' the highest record found is 12, SSN becomes 13 and is stored as "0013".
        LastSSN = HighSSN
        If Filename <> "" Then
            GoTo SaveDataError
        End If

        '-------- Pull Highest SSN from des file --------

        SSN = LastSSN + 1

        '--------- Add verification point information to object description --------

        Desc.Designation = Me.txtDesignation.Text
        Desc.SSNum = Format(SSN, "0000")

        Desc.Condition = Me.cboCondition.Text
        Desc.Country = Me.cboCountry.Text
        Desc.County = Me.cboCounty.Text
        Desc.Application = Me.cboApp.Text

        '--------- Write data from Docutron screen to description --------

        Desc.DescriptiveText = Strings.Right(frmRecoveryText.txtViewFile.Text, 4900)
        ' Condition N gives DRCode N with a blank RecCode. An in-house user with a blank condition
        ' gives R and F. Every other case gives R and M; the RecCode may be replaced again further
        ' down.
        If Me.cboCondition.Text = "N" Then
            Desc.DRCode = "N"
            Desc.RecCode = " "
        Else
            If frmMain.blnInHouse = True And Trim(Me.cboCondition.Text) = "" Then
                Desc.DRCode = "R"
                Desc.RecCode = "F"
            Else
                Desc.DRCode = "R"
                Desc.RecCode = "M"
            End If
        End If

        Desc.HDat = "83"
        Desc.Hemi1 = Me.txtHemi1.Text
        Desc.Hemi2 = Me.txtHemi2.Text
        Desc.HistoricalText = Strings.Right(Trim(frmRecoveryText.txtViewHist.Text), 4900)

        'Look at number of decimals in longitude to determine horizontal order,
        'type of observation technique, and source of coordinates

        Select Case NumDec(Me.txtLongitude.Text, True)
            ' The longitude decimal count sets the fields as follows: 0 gives order 4, blank
            ' technique and source S; 1 gives W and O; 2 gives X and O; 5 sets only HSource to A,
            ' leaving HOrder and HTech as they were. Any other count, such as 3 or 4, is handled
            ' like 0.
            Case 0
                Desc.HOrder = "4"
                Desc.HTech = " "
                Desc.HSource = "S"
            Case 1
                Desc.HOrder = "4"
                Desc.HTech = "W"
                Desc.HSource = "O"
            Case 2
                Desc.HOrder = "4"
                Desc.HTech = "X"
                Desc.HSource = "O"
            Case 5
                Desc.HSource = "A"
            Case Else
                Desc.HOrder = "4"
                Desc.HTech = " "
                Desc.HSource = "S"
        End Select

        Desc.Latitude = Me.txtLatitude.Text
        Desc.LoadThisDesc = "Y"
        Desc.LogoAgcyCode = Me.cboAgcyInsc.Text
        Desc.Longitude = Me.txtLongitude.Text
        Desc.Pid = Me.cboPid.Text
        Desc.RcvrAgcySymbol = Me.cboRecAgcy.Text
        Desc.RcvrCOP = Me.txtRecCOP.Text
        Desc.RcvrDate = Me.txtDateRec.Text

        ' For code F the set date comes from an InputBox, which returns an empty string if the
        ' user cancels. Every other code, including the blank one from condition N, is replaced by
        ' a count of carriage returns in the description text.
        If Desc.RecCode = "F" Then
            Desc.MonAgcySymbol = Me.cboAgcyInsc.Text
            Desc.MonDate = InputBox("Enter date set:", "Agency User")
            Desc.MonAgcySymbol = "UNK"
        Else
            ' More than three carriage returns give T; for example, four lines break three times,
            ' and only a fifth line makes it T.
            If StringCount(frmRecoveryText.txtViewFile.Text, Chr(13)) > 3 Then
                Desc.RecCode = "T"
            Else
                Desc.RecCode = "M"
            End If
        End If

        Desc.RFP = Me.cboFPRCode.Text
        Desc.RFPHeight = Me.txtFPRHt.Text
        Desc.RFPUnits = Me.cboFPRUnits.Text
        ' Feet are stored as inches; for example, 5 FT becomes Val 5 × 12 = 60, stored as "60"
        ' with units IN.
        If Desc.RFPUnits = "FT" Then
            Desc.RFPHeight = Format(Val(Desc.RFPHeight) * 12, "##")
            Desc.RFPUnits = "IN"
        End If
        Desc.Satellite = Me.cboSatellite.Text
        ' For a satellite record, recovered points take the receive date only when it is not
        ' blank. Non-recovered points take MonDate, which the InputBox may have filled.
        If Desc.Satellite = "Y" Then
            'Satellite data is received in the field.
            If Desc.DRCode = "R" Then
                If Trim$(RemNull(Desc.RcvrDate)) <> "" Then Desc.SatRptDt = Desc.RcvrDate
            Else
                Desc.SatRptDt = Desc.MonDate
            End If
        End If
        Desc.StabOver = Me.cboStabOver.Text
        Desc.Stamping = Me.txtStamp.Text
        Desc.State = Me.cboState.Text
        Desc.SubmitName = Me.txtSubmitterName.Text
        ' Every @ in the email is replaced with ~ before storing.
        Desc.SubmitEmail = Replace(Me.txtEmail.Text, "@", "~")
        Desc.SurfCat = Me.cboSurfCat.Text
        Desc.SurfMag = Me.cboSurfMag.Text
        Desc.SurfMkr = Me.cboSurfType.Text
        Desc.SurfSet = Me.cboSurfSet.Text
        Desc.SurfSetPhrase = Me.txtSetPhrase.Text
        ' The underground mark fields are blanked with one or two spaces each, and UdgStamp is set
        ' to an empty string.
        Desc.UdgCat = " "
        Desc.UdgMag = " "
        Desc.UdgMkr = "  "
        Desc.UdgSet = "  "
        Desc.UdgStab = " "
        Desc.UdgStamp = ""
        ' The quad is worked out from the latitude and longitude strings after converting them to
        ' radians.
        Lat = DMSToRad(Desc.Latitude)
        Lon = DMSToRad(Desc.Longitude)
        Qd = GetQuad(Lat, Lon)
        Desc.Quad = Qd
        ' The recovery record is written under its new SSN. LastSSN is updated before the Filename
        ' failure check.
        Call WriteRecord(gblAppDataFolder & "DesFile.des", SSN, blnPrevDesc, Filename)
        LastSSN = SSN
        If Filename <> "" Then GoTo SaveDataError
        blnSaved = True
        Exit Sub

SaveDataError:
        ' FileClose with no arguments closes every file opened through FileOpen. The message then
        ' shows Filename on one line and the error text on the next.
        FileClose()
        MsgBox(Filename & vbCrLf & Err().Description, vbCritical, My.Application.Info.Title)
        Exit Sub

    End Sub

    Private Sub cboDropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cboSatellite.DropDownClosed, _
        cboApp.DropDownClosed, cboCondition.DropDownClosed, cboCountry.DropDownClosed, _
        cboCounty.DropDownClosed, cboRcvrAgcyGrp.DropDownClosed, cboRecAgcy.DropDownClosed, cboState.DropDownClosed, _
        cboStabOver.DropDownClosed, cboSurfCat.DropDownClosed, cboSurfMag.DropDownClosed, cboSurfSet.DropDownClosed, _
        cboSurfType.DropDownClosed, cboLogoGroup.DropDownClosed, cboAgcyInsc.DropDownClosed, cboFPRCode.DropDownClosed, _
        cboFPRUnits.DropDownClosed

        On Error Resume Next
        ' Pressing Tab after any of these drop-downs closes moves focus to the next control. If
        ' the send fails, On Error Resume Next ignores it.
        Call SendKeys.Send("{tab}")

    End Sub
    Sub Clearform()

        Dim Ctl As Control
        Dim Ctl2 As Control
        ' Only top-level controls and the direct children of GroupBox and Panel controls are
        ' visited. Controls nested deeper keep their text.
        For Each Ctl In Controls
            If TypeOf Ctl Is GroupBox Or TypeOf Ctl Is Panel Then
                Ctl.Visible = True
                For Each Ctl2 In Ctl.Controls
                    If TypeOf Ctl2 Is TextBox Or TypeOf Ctl2 Is ComboBox Or TypeOf Ctl2 Is ListBox Then
                        Ctl2.Text = ""
                        Ctl2.Visible = True
                        ' The system colours for window
                        ' background and window text, so cleared fields follow the Windows colour
                        ' scheme.
                        Ctl2.BackColor = SystemColors.Window
                        Ctl.ForeColor = SystemColors.WindowText
                    End If
                Next Ctl2
            ElseIf TypeOf Ctl Is TextBox Or TypeOf Ctl Is ComboBox Or TypeOf Ctl Is ListBox Then
                Ctl.Text = ""
                Ctl.BackColor = SystemColors.Window
                Ctl.ForeColor = SystemColors.WindowText
                Ctl.Visible = True
            ElseIf TypeOf Ctl Is Button Or TypeOf Ctl Is Label Then
                Ctl.Visible = True
            End If
        Next Ctl
        Me.Text = "Description Entry Form"
        frmRecoveryText.txtViewFile.Text = ""
        frmRecoveryText.txtViewHist.Text = ""
        ' These five fields are restored from the application's stored settings, and each defaults
        ' to an empty string.
        Me.cboRcvrAgcyGrp.Text = GetSetting(My.Application.Info.Title, "Settings", "RcvrAgcyGrp", "")
        Me.cboRecAgcy.Text = GetSetting(My.Application.Info.Title, "Settings", "RcvrAgcy", "")
        Me.txtRecCOP.Text = GetSetting(My.Application.Info.Title, "Settings", "COP", "")
        Me.txtSubmitterName.Text = GetSetting(My.Application.Info.Title, "Settings", "SubmitterName", "")
        Me.txtEmail.Text = GetSetting(My.Application.Info.Title, "Settings", "Email", "")

        ' A freshly cleared form counts as saved, and blnLoaded is reset to False.
        blnSaved = True
        blnLoaded = False

    End Sub
    ''' <summary>
    ''' Every field comparison runs, with no early exit. Any single mismatch leaves blnSaved False.
    ''' </summary>
    Private Sub ChkForChanges()

        'Purpose: Check for changes in the data fields

        'Any changes have already been propagated before this routine is called
        'so we just need to check if the form fields are the same
        'as the corresponding description fields
        blnSaved = True
        ' Both sides are trimmed so that padding in the fixed-width record fields does not count
        ' as a change.
        If Trim(Desc.Alias_Renamed) <> Trim(txtAlias.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.Condition) <> Trim(cboCondition.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.Country) <> Trim(cboCountry.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.County) <> Trim(cboCounty.Text) Then
            blnSaved = False
        End If

        ' The text box is compared using the same last-4900-character slice that SaveData stores.
        If Trim(Desc.DescriptiveText) <> Trim(Strings.Right(frmRecoveryText.txtViewFile.Text, 4900)) Then
            blnSaved = False
        End If

        If Trim(Desc.Designation) <> Trim(txtDesignation.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.LogoAgcyCode) <> Trim(cboAgcyInsc.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.Pid) <> Trim(cboPid.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.RcvrAgcySymbol) <> Trim(cboRecAgcy.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.RcvrCOP) <> Trim(txtRecCOP.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.RcvrDate) <> Trim(txtDateRec.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.RFP) <> Trim(cboFPRCode.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.RFPHeight) <> Trim(txtFPRHt.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.RFPUnits) <> Trim(cboFPRUnits.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.Satellite) <> Trim(cboSatellite.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.StabOver) <> Trim(cboStabOver.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.State) <> Trim(cboState.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.SurfCat) <> Trim(cboSurfCat.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.SurfMag) <> Trim(cboSurfMag.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.SurfMkr) <> Trim(cboSurfType.Text) Then
            blnSaved = False
        End If
        If Trim(Desc.SurfSet) <> Trim(cboSurfSet.Text) Then
            blnSaved = False
        End If

        If Trim(Desc.SurfSetPhrase) <> Trim(txtSetPhrase.Text) Then
            blnSaved = False
        End If

    End Sub
    ''' <summary>
    ''' The key event args are passed to CheckKeyPress so it can filter the typed character; the
    ''' longitude box uses the same call.
    ''' </summary>
    Private Sub txtLatitude_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLatitude.KeyPress

        'Purpose: Call routine to remove bad keys
        'Called by: KeyPress Event
        'Calls: CheckKeyPress()

        Call CheckKeyPress(e, 2)

    End Sub
    Private Sub txtLatitude_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLatitude.Leave

        'Purpose: Do verification on the latitude field
        'Calls: NumDec(), DMToDMS(), FixLat(), IsValidDMS()

        'Defines variables
        Dim TempLat As String = ""

        Dim TempLatRad As String = ""
        Dim Milliseconds As String = ""
        Dim Seconds As String = ""

        'This error trap will keep the program from blowing up
        'if the user enters a bad character that was not trapped earlier
        On Error Resume Next

        ' When the text ends in a dot, every dot is removed, not only the last one; for example,
        ' "3512." becomes "3512".
        If Strings.Right(Me.txtLatitude.Text, 1) = "." Then Me.txtLatitude.Text = Replace(Me.txtLatitude.Text, ".", "")

        If NumDec(Me.txtLatitude.Text, True) = 3 Then
            'User entered Dec. Degrees, convert to DMS
            Me.txtLatitude.Text = DMToDMS(Me.txtLatitude.Text)
        End If

        ' FixLat runs after any decimal-degree conversion, so it always receives the DMS form.
        Me.txtLatitude.Text = FixLat(Me.txtLatitude.Text)

        ' Latitude is checked against a 90-degree limit. An invalid entry keeps its text and only
        ' shows the message.
        If IsValidDMS(Me.txtLatitude.Text, 90) = False Then
            MsgBox("Invalid Latitude!")
            Exit Sub
        Else
            Me.txtLatitude.BackColor = SystemColors.Window
        End If

    End Sub
    Private Sub txtLongitude_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLongitude.KeyPress

        'Purpose: Call routine to remove bad keys
        'Called by: KeyPress Event
        'Calls: CheckKeyPress()

        Call CheckKeyPress(e, 2)

    End Sub
    Private Sub txtLongitude_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLongitude.Leave
        'Purpose: Do verification on the longitude field
        'Calls: NumDec(), DMToDMS(), FixLon(), IsValidDMS(), CheckPosition(), DMSToRad(), RadToDMS()

        Dim TempLon As String = ""
        Dim L As Integer, R As Integer
        Dim Msg As String = ""

        Dim TempLonRad As Double
        Dim TempLonDec As String = ""

        On Error GoTo ErrHdlr


        ' Unlike latitude, the decimal count here is checked before trailing dots are stripped.
        If NumDec(Me.txtLongitude.Text, True) = 3 Then
            'User entered Dec. Degrees, convert to DMS
            Me.txtLongitude.Text = DMToDMS(Me.txtLongitude.Text)
        End If
        If Strings.Right(Me.txtLongitude.Text, 1) = "." Then Me.txtLongitude.Text = Replace(Me.txtLongitude.Text, ".", "")

        Me.txtLongitude.Text = FixLon(Me.txtLongitude.Text)
        ' R is the position of the dot and L is the number of characters after it. For example,
        ' "771234.56" gives R = 7 and L = 2. With no dot, R becomes the length plus 1, so L is -1.
        R = InStr(1, Me.txtLongitude.Text, ".")
        If R = 0 Then R = Len(Me.txtLongitude.Text) + 1
        L = Len(Me.txtLongitude.Text) - R

        ' Longitude is checked against 360 degrees rather than 180, because east values are turned
        ' into west ones below.
        If IsValidDMS(Me.txtLongitude.Text, 360) = False Then
            MsgBox("Invalid Longitude!")
            Exit Sub
        Else
            '----------- Default the hemisphere to west -------------

            If Me.txtHemi2.Text = "" Then Me.txtHemi2.Text = "W"

            ' CheckPosition reports a problem by filling Msg. A non-empty Msg stops the handler
            ' before any conversion.
            Call CheckPosition(Msg)
            If Msg <> "" Then
                MsgBox(Msg)
                Exit Sub
            End If

            '-------- Convert east longitude to the positive west longitude convention -----------

            TempLon = Trim$(Me.txtLongitude.Text)
            TempLonRad = DMSToRad(TempLon)
            If Me.txtHemi2.Text = "E" Then
                ' East longitude becomes positive west longitude by subtracting it from a full
                ' circle; for example, 10° E becomes 350°, shown with hemisphere W. The decimal
                ' count of the original entry is passed to RadToDMS.
                TempLonRad = (2 * Math.PI) - TempLonRad
                Call RadToDMS(TempLonRad, TempLonDec, 4, NumDec(TempLon, True), False, True)
                Me.txtLongitude.Text = TempLonDec
                Me.txtHemi2.Text = "W"
            End If
        End If
        Exit Sub

        '------- Error Trapping --------------

ErrHdlr:

        ' All FileOpen files are closed before the error text is shown.
        FileClose()
        MsgBox(Err().Description)
        Exit Sub

    End Sub
End Class
