' Holds the load and validation logic for a recovery entry form. frmRecovery_Load places the form
' using saved settings, fills the combo boxes from support .dat files and seeds several fields
' from registry settings. LoadForm then copies the shared Desc record into the controls and onto
' frmRecoveryText, overwriting some of those defaults. CheckDescText checks the descriptive text
' on frmRecoveryText and returns problems through ErrMsg. cmdTextForm_Click opens that text form
' and hides this one, and the KeyPress handler filters and upper-cases typed characters using the
' shared blnCapIt flag.
Option Strict Off
Option Explicit On
Partial Friend Class frmRecovery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An empty ErrMsg means the text passed. Each failed check appends a message after vbCrLf, so
    ''' ErrMsg can begin with a line break when the first check did not fire. For example, RecType 1
    ''' with two-line text containing " STAMPED " yields the paragraph message, a line break, then
    ''' the stamping message. On Error Resume Next skips a failing statement and goes on to the next
    ''' check.
    ''' </summary>
    Private Sub CheckDescText(ByRef ErrMsg As String)

        Dim sdescf As String = ""
        Dim shist As String = ""
        On Error Resume Next
        ErrMsg = ""

        sdescf = Trim(frmRecoveryText.txtViewFile.Text)
        shist = Trim(frmRecoveryText.txtViewHist.Text)

        Select Case RecType
            Case 1, 3, 5
                ' Fewer than four carriage returns is taken as too few lines for the
                ' three-paragraph layout. Only RecType 1, 3 and 5 are checked, and
                ' frmRecovery_Load sets RecType to 4, so this check is skipped until RecType is
                ' changed.
                If CharacterCount(sdescf, vbCr) < 4 Then
                    ' insuffieient number of lines in three paragraph format
                    ErrMsg = "3-Paragraph text format expected."
                End If
        End Select

        'check for possible stamping
        If InStr(1, sdescf, " STAMPED ") > 0 Then
            ' InStr here uses a case-sensitive binary comparison, so only upper-case STAMPED with
            ' a space on each side matches; "STAMPED." at the end of a sentence does not.
            ErrMsg = ErrMsg & vbCrLf & "Possible stamping found in the descriptive text."
        End If
        'check text length
        If Len(sdescf) > 4900 Then
            ErrMsg = ErrMsg & vbCrLf & "Text exceeds 4900 characters."
        End If
        'check for location info with condition code X
        If cboCondition.Text = "X" Then
            ' The ElseIf chain reports only the first phrase found, even when several forbidden
            ' phrases appear together.
            If InStr(1, sdescf, "THE STATION IS LOCATED") > 0 Or InStr(1, sdescf, "THE MARK IS LOCATED") > 0 Then
                ErrMsg = ErrMsg & vbCrLf & "Location information not allowed with condition code 'X'"
            ElseIf InStr(1, sdescf, "TO REACH") > 0 Then
                ErrMsg = ErrMsg & vbCrLf & "'TO REACH' information not allowed with condition code 'X'"
            ElseIf InStr(1, sdescf, "MARK NOT FOUND") > 0 Then
                ErrMsg = ErrMsg & vbCrLf & "'MARK NOT FOUND' not allowed with condition code 'X'"
            ElseIf InStr(1, sdescf, "STATION NOT FOUND") > 0 Then
                ErrMsg = ErrMsg & vbCrLf & "'STATION NOT FOUND' not allowed with condition code 'X'"
            End If
        End If

        'check to see if historical text is the same as the new text
        If CompareHistNew(shist, sdescf) Then
            ErrMsg = ErrMsg & vbCrLf & "The new text cannot be the same as the historical text."
        End If

        'check for spelling errors
        If ErrMsg = "" Then
            ' The spell-check flag is set only when no other check failed and the text exactly
            ' matches one of these stock phrases or is empty. Any other text leaves
            ' Desc.SpellCheck unchanged.
            If sdescf = "RECOVERED AS DESCRIBED." Or sdescf = "RECOVERED IN GOOD CONDITION AS DESCRIBED." _
            Or sdescf = "" Or sdescf = "MARK NOT FOUND." _
            Or sdescf = "THE STRUCTURE INTO WHICH THE MARK WAS SET HAS BEEN REPLACED." _
            Or sdescf = "THE STRUCTURE INTO WHICH THE MARK WAS SET HAS BEEN REMOVED." _
            Or sdescf = "STATION NOT FOUND." _
            Or sdescf = "THE STRUCTURE INTO WHICH THE STATION WAS SET HAS BEEN REPLACED." _
            Or sdescf = "THE STRUCTURE INTO WHICH THE STATION WAS SET HAS BEEN REMOVED." _
            Or sdescf = "DESTROYED." Then
                Desc.SpellCheck = "Y" 'nothing suspicious found
            End If
        End If

    End Sub
    ''' <summary>
    ''' The tab and buttons shown depend on whether the text box already holds text. When working
    ''' offline with empty text, the form opens on tab 0 with clearing, formatting, spell check and
    ''' the edit, insert and template menus turned off.
    ''' </summary>
    Private Sub cmdTextForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTextForm.Click
        'open the text view/edit form
        frmRecoveryText.txtViewHist.ReadOnly = True
        frmRecoveryText.txtViewHist.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 240))
        If Trim(frmRecoveryText.txtViewFile.Text) = "" Then
            If blnWorkOffline Then
                With frmRecoveryText
                    .SSTab1.SelectedIndex = 0
                    .cmdClear.Visible = False 'don't allow clearing descriptive text
                    .cmdClose.Visible = False
                    .cmdFormat.Visible = False
                    .cmdChkSpell.Visible = False
                    .mnuEdit.Enabled = False  'don't allow editing
                    .mnuInsert.Enabled = False  'don't allow inserting 
                    .mnuTemplate.Enabled = False  'don't allow templates
                End With
            Else
                'use tab 1 in manual entry
                frmRecoveryText.SSTab1.SelectedIndex = 1 ' ssActionTBMainTextHist
            End If

        Else
            'always show both descriptive and historical text
            frmRecoveryText.SSTab1.SelectedIndex = 1 'ssActionTBMainTextHist
        End If

        frmRecoveryText.Show()
        ' When on-top mode is set, the topmost flag moves to the text form so it is not hidden
        ' behind this form.
        If blnOnTop Then
            Me.TopMost = False
            frmRecoveryText.TopMost = True

        End If

        ' Text is copied from Desc only when the box is empty, so edits already made in the text
        ' form survive reopening it.
        If Trim(frmRecoveryText.txtViewFile.Text) = "" Then
            frmRecoveryText.txtViewFile.Text = Trim(Desc.DescriptiveText)
            frmRecoveryText.txtViewHist.Text = Trim(Desc.HistoricalText)
        End If

        ' This form hides only once the text form is visible, leaving one of the two forms on
        ' screen.
        If frmRecoveryText.Visible = True Then
            Me.Hide()
        End If

    End Sub
    ''' <summary>
    ''' Enter is turned into a Tab keystroke to move focus, and the Enter itself is dropped.
    ''' Accepted keys are A-Z, underscore, backspace, NUL, space, + - . / digits = and @. Lower-case
    ''' letters are accepted and shifted to upper case when blnCapIt is set, e.g. 'a' (97) minus 32
    ''' gives 'A' (65). Any other key beeps and is discarded.
    ''' </summary>
    Private Sub frmRecovery_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        'force input to be upper case
        Dim KeyAscii As Integer
        KeyAscii = Asc(e.KeyChar)

        Select Case KeyAscii

            Case System.Windows.Forms.Keys.Enter
                SendKeys.Send("{tab}")
                KeyAscii = 0

            Case 65 To 90
                'who cares, it's already upper case
            Case 95
            Case 8
            Case 0
            Case 32
            Case 43, 45 '+ -
            Case 46 To 47 '. /
            Case 48 To 57             '0-9
            Case 61, 64 '= @
            Case 97 To 122            'a - z
                If blnCapIt Then  'from windows independent ini file [capitalization] section
                    KeyAscii = KeyAscii - 32 'convert to upper case
                End If
            Case Else
                Beep()
                KeyAscii = 0
        End Select
        ' A KeyAscii of zero writes Chr(0) back and marks the key handled, so the keystroke is
        ' swallowed.
        e.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Any error jumps to ErrHandler, which shows the error text along with sListVal. LoadCombo
    ''' reports failure through sListVal, so a non-empty value after any call also jumps there. That
    ''' skips the remaining loads, the registry defaults and RecType = 4.
    ''' </summary>
    Private Sub frmRecovery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lngLenListItem As Integer
        Dim intFileNo As Integer
        Dim sListVal As String = ""

        ' The font size in points is rounded to a whole number and used as an approximate
        ' character width in pixels, e.g. 8.25 gives 8.
        Dim intCharWidth As Integer = CInt(Val(cboCondition.Font.Size))
        Dim sLine As String = ""
        Dim sPub As String = ""

        On Error GoTo ErrHandler
        'save settings on exit; see Form_QueryUnload

        If Me.WindowState = FormWindowState.Normal Then
            ' With two monitors, the position is read from separate Top2 and Left2 keys. A missing
            ' key gives 0.
            If gblMonitors = 2 Then
                Me.Top = Val(GetSetting(My.Application.Info.Title, Me.Name, "Top2", "0"))
                Me.Left = Val(GetSetting(My.Application.Info.Title, Me.Name, "Left2", "0"))
            Else
                Me.Top = Val(GetSetting(My.Application.Info.Title, Me.Name, "Top", "0"))
                Me.Left = Val(GetSetting(My.Application.Info.Title, Me.Name, "Left", "0"))
            End If
        End If

        ' A saved position beyond 768 down or 1024 across is reset to 0 so the form opens within a
        ' small display.
        If Me.Top > 768 Then
            Me.Top = 0
        End If

        If Me.Left > 1024 Then
            Me.Left = 0
        End If

        ' The DesFile path is set and ReIndex is run only when DesFile.des exists in the app data
        ' folder.
        If My.Computer.FileSystem.FileExists(gblAppDataFolder & "DesFile.des") Then
            DesFile = gblAppDataFolder & "DesFile.des" 'reestablish che capability
            Call ReIndex(DesFile, sListVal) 'populate the cheList array
        End If

        'Load dataset and support file values
        '03/23/12: this support file(s) are not customized and are loaded from bundled-based SupportFiles folder
        LoadComboRegion(cboCountry, "Country", "")
        'customized support files
        '07/30/2013 Always load combos from Support Files folder
        LoadCombo(SupportFilePath & "Application.dat", cboApp, sListVal)
        If sListVal <> "" Then GoTo ErrHandler

        LoadCombo(SupportFilePath & "Satellite_usage.dat", cboSatellite, sListVal)
        If sListVal <> "" Then GoTo ErrHandler

        LoadCombo(SupportFilePath & "Groups.dat", cboRcvrAgcyGrp, sListVal)
        If sListVal <> "" Then GoTo ErrHandler

        ' Groups.dat fills both the recovering-agency group combo and the logo group combo.
        LoadCombo(SupportFilePath & "Groups.dat", cboLogoGroup, sListVal)
        If sListVal <> "" Then GoTo ErrHandler

        LoadCombo(SupportFilePath & "Monumentation_Category.dat", cboSurfCat, sListVal)
        If sListVal <> "" Then GoTo ErrHandler
        LoadCombo(SupportFilePath & "Magnetism.dat", cboSurfMag, sListVal)
        If sListVal <> "" Then GoTo ErrHandler
        LoadCombo(SupportFilePath & "Vertical_Stability.dat", cboStabOver, sListVal)
        If sListVal <> "" Then GoTo ErrHandler
        LoadCombo(SupportFilePath & "Setting.dat", cboSurfSet, sListVal)
        If sListVal <> "" Then GoTo ErrHandler

        ' Lines starting with N or S are skipped; blank lines are not skipped. "N-Not Recovered"
        ' is always added last. lngLenListItem holds the length of the last line read, so a last
        ' line of 20 characters at width 8 gives a 160-pixel dropdown. An empty file leaves the
        ' width unchanged.
        If My.Computer.FileSystem.FileExists(SupportFilePath & "Condition.dat") Then
            intFileNo = FreeFile()
            FileOpen(intFileNo, SupportFilePath & "Condition.dat", OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
            Do While Not EOF(intFileNo)
                sLine = LineInput(intFileNo)
                sLine = Trim(sLine)
                lngLenListItem = Len(sLine)
                'filter out "BLANK", we need to use "N = not recovered instead"
                'we'll hide S in case someone turned in a report in previously using S
                If Strings.Left(sLine, 1) <> "N" And Strings.Left(sLine, 1) <> "S" Then
                    cboCondition.Items.Add(sLine)
                End If
            Loop
            cboCondition.Items.Add("N-Not Recovered")
            FileClose(intFileNo)
            If lngLenListItem > 0 Then
                cboCondition.DropDownWidth = lngLenListItem * intCharWidth
            End If
        End If

        'use registry values if no data in rec manager file for first 2 groups
        cboRcvrAgcyGrp.Text = GetSetting(My.Application.Info.Title, "Settings", "RcvrAgcyGrp", "")
        ' These registry defaults can be overwritten later by LoadForm from the Desc record.
        cboRecAgcy.Text = GetSetting(My.Application.Info.Title, "Settings", "RcvrAgcy", "")

        'force COP to take its default from proc settings or registry
        txtRecCOP.Text = GetSetting(My.Application.Info.Title, "Settings", "COP", "")
        txtSubmitterName.Text = GetSetting(My.Application.Info.Title, "Settings", "SubmitterName", "")
        txtEmail.Text = GetSetting(My.Application.Info.Title, "Settings", "Email", "")
        ' blnCapIt is forced on here, so KeyPress upper-cases letters after load whatever the ini
        ' setting. blnSaved is set to True, so the form starts marked as saved.
        blnCapIt = True
        blnSaved = True

        'for manual entry get the name of the dat file so we can make it read-only
        If blnWorkOffline Then
            ' Offline entry requires a dat file on frmMain. FTA fills arrDSht, and the map and
            ' photo list buttons are hidden.
            If frmMain.DatFile = "" Then
                MsgBox("No dat file loaded!")
            Else
                Call FTA(frmMain.DatFile, arrDSht, sPub, sListVal)
                blnarrDShtLoaded = True
                cmdGoogleView.Visible = False
                cmdPhotoList.Visible = False
            End If
        End If
        ' A value of 4 is outside the 1, 3, 5 set checked in CheckDescText, so the paragraph-count
        ' check is off by default.
        RecType = 4  'default to westminster

        Exit Sub
ErrHandler:
        MsgBox(Err.Description & vbCrLf & sListVal, vbExclamation)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Copies the shared Desc record into the controls and the text form. Any error shows a message
    ''' and exits, leaving later fields as they were.
    ''' </summary>
    Sub LoadForm()
        Dim iret As String = ""
        Dim ssurfset As Short
        Dim sGrp As String = ""
        Dim sCode As String = ""
        Dim sGrpCode As String = ""
        'Fill out the form
        On Error GoTo ErrHandler 'bum deal?
        txtDesignation.Text = Trim(Desc.Designation)
        cboPid.Text = Trim(Desc.Pid)
        strCurPid = cboPid.Text
        txtAlias.Text = Trim(Desc.Alias_Renamed)
        cboCountry.Text = Trim(Desc.Country)
        cboState.Text = Trim(Desc.State)
        cboCounty.Text = Trim(Desc.County)
        cboSatellite.Text = Trim(Desc.Satellite)

        ' DRCode N or R fills the recovery fields. The agency comes from the record, or from
        ' gblAgency when the record's is blank. If both are empty, the agency combos keep their
        ' current text. Any other DRCode clears the recovery fields and forces condition "S" in
        ' both the combo and Desc.
        If Desc.DRCode = "N" Or Desc.DRCode = "R" Then
            If Trim(Desc.RcvrAgcySymbol) <> "" Then
                iret = Trim(Desc.RcvrAgcySymbol)
            Else
                iret = gblAgency
            End If
            If iret <> "" Then
                Call GetAgcyGrpCode(iret, sGrp, sGrpCode)
                cboRcvrAgcyGrp.Text = sGrp
                cboRecAgcy.Text = iret
            End If

            txtDateRec.Text = Trim(Desc.RcvrDate)
            'use cop from proc only if cop from data is null or blank
            If Trim(Desc.RcvrCOP) <> "" Then
                txtRecCOP.Text = Trim(Desc.RcvrCOP)
            Else
                txtRecCOP.Text = gblCOP
            End If
            'suppress S for markers that weren't recovered, 07/29/2009
            cboCondition.Text = Trim(Desc.Condition)
        Else
            'marker not recovered, don't populate certain boxes, 07/29/2009
            cboRcvrAgcyGrp.Text = ""
            cboRecAgcy.Text = ""
            txtDateRec.Text = ""
            txtRecCOP.Text = ""
            ' frmRecovery_Load leaves S out of the condition list, but setting Text still displays
            ' "S".
            cboCondition.Text = "S"
            Desc.Condition = "S"
        End If

        'set to tidewater for georod obs 07/08/2011
        If Trim(RemNull(Desc.VMNum)) <> "" Then
            cboApp.Text = "T"
        End If
        cboSurfCat.Text = Trim(Desc.SurfCat)

        cboSurfMag.Visible = True
        lblSurfMag.Visible = True
        cboSurfType.Text = Trim(Desc.SurfMkr)
        cboSurfMag.Text = Trim(Desc.SurfMag)
        cboStabOver.Text = Trim(Desc.StabOver)
        cboFPRCode.Text = Trim(Desc.RFP)
        txtFPRHt.Text = Trim(Desc.RFPHeight)
        cboFPRUnits.Text = Trim(Desc.RFPUnits)
        cboSurfSet.Text = Trim(Desc.SurfSet)
        txtSetPhrase.Text = Trim(Desc.SurfSetPhrase)
        sCode = Trim(Desc.LogoAgcyCode)
        ' GetAgcyGrpCode returns the group for the logo code through sGrp. sGrp is reused from the
        ' recovering-agency lookup above.
        Call GetAgcyGrpCode(sCode, sGrp, sGrpCode)
        cboLogoGroup.Text = sGrp
        cboAgcyInsc.Text = sCode

        txtStamp.Text = Trim(Desc.Stamping)

        ' Val turns a non-numeric SurfSet into 0, which falls to Case Else. For example, "31"
        ' takes the first branch: the set phrase is shown, and the FPR fields are hidden and
        ' cleared. Values in the second list clear and hide the set phrase but show the FPR
        ' fields.
        ssurfset = CShort(Val(Desc.SurfSet))
        Select Case ssurfset
            'stafftype
            Case 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40, 41
                txtSetPhrase.Visible = True
                lblslash.Visible = True
                lblFPR.Visible = False
                cboFPRCode.Visible = False
                cboFPRCode.Text = ""
                txtFPRHt.Visible = False
                txtFPRHt.Text = ""
                cboFPRUnits.Visible = False
                cboFPRUnits.Text = ""
                'remove setphrase from objects other than stafftype
            Case 7, 9, 15, 16, 17, 21, 46, 47, 48, 49, 50, 56, 57, 58, 59, 60, 66, 80
                txtSetPhrase.Text = ""
                txtSetPhrase.Visible = False
                lblslash.Visible = False 'slashes only for stafftype settings
                lblFPR.Visible = True
                cboFPRCode.Visible = True
                txtFPRHt.Visible = True
                cboFPRUnits.Visible = True
            Case Else
                'set back to default
                txtSetPhrase.Visible = True
                lblslash.Visible = True
                lblFPR.Visible = True
                cboFPRCode.Visible = True
                txtFPRHt.Visible = True
                cboFPRUnits.Visible = True
        End Select

        ' This overwrites any earlier text in the text form. cmdTextForm_Click refills only when
        ' empty, so text loaded here is what it shows.
        frmRecoveryText.txtViewFile.Text = Trim(Desc.DescriptiveText)
        frmRecoveryText.txtViewHist.Text = Trim(Desc.HistoricalText)
        frmRecoveryText.Text = "Descriptive text for " & Me.txtDesignation.Text

        With Me

            .txtLatitude.Text = Trim(Desc.Latitude)
            If Trim(.txtLatitude.Text) <> "" Then
                .txtLatitude.BackColor = System.Drawing.SystemColors.Window
            Else
                ' An empty latitude, longitude or hemisphere box gets a non-window back color to
                ' flag it; a filled box gets the normal window color.
                .txtLatitude.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0FFFF)
            End If

            .txtLongitude.Text = Trim(Desc.Longitude)
            If Trim(.txtLongitude.Text) <> "" Then
                .txtLongitude.BackColor = System.Drawing.SystemColors.Window
            Else
                .txtLongitude.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0FFFF)
            End If

            .txtHemi1.Text = Trim(Desc.Hemi1)
            ' A blank hemisphere in the record falls back to the global value before the color
            ' test.
            If .txtHemi1.Text = "" Then ' hemi1 from proc
                .txtHemi1.Text = gblHemi1
            End If

            If Trim(.txtHemi1.Text) <> "" Then
                .txtHemi1.BackColor = System.Drawing.SystemColors.Window
            Else
                .txtHemi1.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0FFFF)
            End If

            .txtHemi2.Text = Trim(Desc.Hemi2)
            ' This color is provisional; the test below sets the final color after the global
            ' fallback.
            .txtHemi2.BackColor = System.Drawing.SystemColors.Window

            If .txtHemi2.Text = "" Then ' hemi2 from proc
                .txtHemi2.Text = gblHemi2
            End If

            If Trim(.txtHemi2.Text) <> "" Then
                .txtHemi2.BackColor = System.Drawing.SystemColors.Window
            Else
                .txtHemi2.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0FFFF)
            End If

        End With
        Exit Sub

' The message names this procedure, and the controls not yet reached keep their previous values.
ErrHandler:
        MsgBox("Error in frmRecovery.Loadform procedure" & vbCrLf & Err.Description, MsgBoxStyle.Critical)

    End Sub
End Class
