' Backs a form that converts a survey station between geographic latitude and longitude and grid
' coordinates, either State Plane or UTM. It also converts to and from Earth-centred X, Y, Z.
' Stations are loaded from and saved to the description file through the shared Desc record:
' ReadRecord fills Desc, the handlers copy it to and from the text boxes, and WriteRecord with
' ReIndex stores it. ComputeData runs the forward conversion and is re-run whenever a position,
' height, zone or unit choice changes. ComputePCGP runs the inverse conversion from F3 or after
' leaving the Z box. The selected zone is kept in the application settings between sessions.
Option Strict Off
Option Explicit On
Friend Class frmGPPC
	Inherits System.Windows.Forms.Form
	
	Private Sub cboDestination_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDestination.SelectedIndexChanged
		' Picking an entry from the list gets the same four-character cut as typing and leaving
		' the box.
		Call cboDestination_Leave(cboDestination, New System.EventArgs())
	End Sub
	
	''' <summary>
	''' Keeps only the first four characters of the trimmed text, so an entry such as "0012 ABC"
	''' becomes "0012", the station number that cmdSave reads with Val.
	''' </summary>
	Private Sub cboDestination_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDestination.Leave
		Dim msg As String
		msg = Trim(cboDestination.Text)
		msg = Strings.Left(msg, 4)
		cboDestination.Text = msg
	End Sub	
	
	''' <summary>
	''' A pick from the list loads the station at once, through the same code as leaving the box.
	''' </summary>
	Private Sub cboSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSource.SelectedIndexChanged
		Call cboSource_Leave(cboSource, New System.EventArgs())
	End Sub
	
	''' <summary>
	''' Loads station number 1 to 9999 from the description file into the form, fills in the zone
	''' and then runs ComputeData. A number outside that range leaves the form untouched.
	''' </summary>
	Private Sub cboSource_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSource.Leave
		Dim SSNum As Short
		Dim FileHandle As Short
		Dim EllH As Double
		Dim GeoH As Double
		Dim OrthoH As Double
		Dim LatString As String
		Dim DeciPt As Short
		Dim LongString As String
		Dim tmpString As String
		Dim ZoneNumber As String
		Dim ZoneDesc As String
		Dim SPCZone As String
		
		On Error GoTo cboSource_Err
		' Cutting to four characters lets a list entry carrying more text still give the station
		' number to Val.
		cboSource.Text = Strings.Left(cboSource.Text, 4)
		SSNum = Val(cboSource.Text)
		If SSNum > 0 And SSNum < 10000 Then
			Call ReadRecord((DesFile), FileHandle, SSNum)
			
			' A nonzero FileHandle ends the load here, before any field is filled from Desc.
			If FileHandle > 0 Then Exit Sub
			
			LatString = Trim(Desc.Latitude)
			
			txtStaName.Text = Trim(Desc.Designation)
			
			' The stored latitude is DDMMSS with an optional decimal part. With the point at
			' position 7, "391234.567" shows as "39-12-34.567"; with no point, "391234" shows as
			' "39-12-34". Other layouts leave the box as it was.
			DeciPt = InStr(1, LatString, ".")
			
			If DeciPt = 0 Or DeciPt = 7 Then
				txtLatitude.Text = Strings.Left(LatString, 2) & "-" & Mid(LatString, 3, 2) & "-" & Mid(LatString, 5)
			End If
			' A southern latitude is shown with a leading minus, the same sign cmdSave turns back
			' into "S".
			If Desc.Hemi1 = "S" Then txtLatitude.Text = "-" & txtLatitude.Text
			
			LongString = Trim(Desc.Longitude)
			' Longitude carries three degree digits, so the point is expected at position 8:
			' "0764512.3" shows as "076-45-12.3".
			DeciPt = InStr(1, LongString, ".")
			If DeciPt = 0 Or DeciPt = 8 Then
				txtLongitude.Text = Strings.Left(LongString, 3) & "-" & Mid(LongString, 4, 2) & "-" & Mid(LongString, 6)
			End If
			' On this form west longitude is positive and east is negative, which is the reverse
			' of latitude's sign rule.
			If Desc.Hemi2 = "E" Then txtLongitude.Text = "-" & txtLongitude.Text
			
			txtElM.Text = Trim(Desc.OHt)
			txtGeoid.Text = Trim(Desc.GHt)
			txtEllipHt.Text = Trim(Desc.EHt)
			' With no stored orthometric height, it is taken as ellipsoid height minus geoid
			' height: 30.5 and -33.2 give 63.7, shown as "63.7".
			If Trim(Desc.OHt) = "" Then
				EllH = Val(Desc.EHt)
				GeoH = Val(Desc.GHt)
				OrthoH = EllH - GeoH
				txtElM.Text = OrthoH.ToString("###0.0")
			End If
			
			
			' The zone falls back first to the station's stored zone and then to gblZone1, and an
			' existing entry in the box is left as it is.
			If Trim(cboSPCZone.Text) = "" Then cboSPCZone.Text = Desc.SPCSZone1
			If Trim(cboSPCZone.Text) = "" Then cboSPCZone.Text = gblZone1
			
			SPCZone = Trim(cboSPCZone.Text)
			If SPCZone <> "" Then
				ZoneNumber = Fmt3(SPCZone, 5)
				Call GetZonePar(ZoneNumber, tmpString, ZoneDesc)
				' The combo shows only the first 10 characters of the zone description, without the
				' trailing blank, so the last four are the zone number ComputeData looks up.
				cboSPCZone.Text = RTrim(Strings.Left(ZoneDesc, 10))
			End If
			Call ComputeData()
		End If
		Exit Sub
		
cboSource_Err: 
		MsgBox(Err.Description)
	End Sub	
	
	
	Private Sub cboSPCZone_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSPCZone.SelectedIndexChanged
		If Trim(txtLongitude.Text) <> "" Then Call ComputeData()
	End Sub
	  
	Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
		modFU.ClearAform(Me, True)
		' Clearing the form also empties the zone box, so the saved zone is put back and the
		' default unit is restored.
		cboSPCZone.Text = GetSetting(My.Application.Info.Title, "Settings", "Zone", "MD   1900")
		If gblUnits = "FEET" Then optSPCFt.Checked = True
	End Sub	
	
	Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
		ClearAform(Me, True)
		' Hide rather than Close keeps the form instance, so it can be shown again without
		' reloading the zone list.
		Me.Tag = ""
		Me.Hide()
	End Sub
	
	''' <summary>
	''' Writes the form's values into the station record named by the destination box and then
	''' rebuilds the file index. On success the form is cleared for the next station.
	''' </summary>
	Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
		Dim DesignationStr As String
		Dim OHtStr As String
		Dim EHtStr As String
		Dim GHtStr As String
		Dim LatString As String
		Dim LongString As String
		Dim ZoneDesc As String
		
		Dim SSNum2 As Short
		Dim ExitingRecord As Boolean
		Dim FileHandle As Short
		Dim errmsg As String
		On Error GoTo savegppcerr
		
		LatString = Trim(txtLatitude.Text)
		' Separators are stripped so the record stores DDMMSS.sss, the layout cboSource_Leave
		' parses back. A leading minus (south, east) is kept as the hemisphere below.
		LatString = Replace(LatString, "-", "") 'Strip out '-'
		LatString = Replace(LatString, ",", "") 'Strip out ','
		LatString = Replace(LatString, " ", "") 'Strip out ' '
		LongString = Trim(txtLongitude.Text)
		LongString = Replace(LongString, "-", "") 'Strip out '-'
		LongString = Replace(LongString, ",", "") 'Strip out ','
		LongString = Replace(LongString, " ", "") 'Strip out ' '
		OHtStr = Trim(txtElM.Text)
		GHtStr = Trim(txtGeoid.Text)
		EHtStr = Trim(txtEllipHt.Text)
		DesignationStr = UCase(Trim(txtStaName.Text))
		ZoneDesc = UCase(Trim(cboSPCZone.Text))
		SSNum2 = Val(cboDestination.Text)
		' Desc is reset before ReadRecord, so for an existing station it holds that station's
		' stored values. Each blank box below then keeps the stored field instead of erasing it.
		Call ClearDescVariable()
		
		Call ReadRecord((DesFile), FileHandle, SSNum2)
		' Whether the record already exists depends on FileHandle, and WriteRecord receives that
		' flag.
		If FileHandle = 0 Then
			ExitingRecord = False
		Else
			ExitingRecord = True
		End If
		
		Desc.SSNum = SSNum2.ToString("0000")
		
		If Trim(DesignationStr) <> "" Then Desc.Designation = (DesignationStr)
		If Trim(LatString) <> "" Then
			Desc.Latitude = (LatString)
			' The sign is read from the untrimmed box text because the minus was stripped from
			' LatString. For example, "-39-12-34.5" is stored as "391234.5" with Hemi1 "S".
			Desc.Hemi1 = If(Strings.Left(Trim(txtLatitude.Text), 1) = "-", "S", "N")
		End If
		If Trim(LongString) <> "" Then
			Desc.Longitude = (LongString)
			' For longitude, a leading minus means east, which matches how cboSource_Leave
			' displays it.
			Desc.Hemi2 = If(Strings.Left(Trim(txtLongitude.Text), 1) = "-", "E", "W")
		End If
		If Trim(OHtStr) <> "" Then Desc.OHt = (OHtStr)
		If Trim(GHtStr) <> "" Then Desc.GHt = (GHtStr)
		If Trim(EHtStr) <> "" Then Desc.EHt = (EHtStr)
		If Trim(ZoneDesc) <> "" Then
			Desc.SPCSZone1 = (ZoneDesc)
		End If
		' WriteRecord and ReIndex report failure through errmsg rather than raising an error. A
		' nonempty errmsg falls through to the label below, which shows errmsg in preference to
		' Err.Description.
		Call WriteRecord((DesFile), SSNum2, ExitingRecord, errmsg)
		If errmsg = "" Then
			Call ReIndex((DesFile), errmsg)
			If errmsg = "" Then
				MsgBox("Position saved to file!")
				' The zone is saved before ClearAform empties the box, so the next station starts
				' with the same zone.
				SaveSetting(My.Application.Info.Title, "Settings", "Zone", cboSPCZone.Text)
				ClearAform(Me, True)
				cboSPCZone.Text = GetSetting(My.Application.Info.Title, "Settings", "Zone", "MD   1900")
				If gblUnits = "FEET" Then optSPCFt.Checked = True
				Exit Sub
			End If
		End If
savegppcerr: 
		If errmsg = "" Then
			MsgBox(Err.Description)
		Else
			MsgBox(errmsg)
		End If
	End Sub	
	
	Private Sub frmGPPC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Short = e.KeyCode
		' Shift holds the modifier bits of KeyData, which sit above the low 16 key-code bits.
		Dim Shift As Short = e.KeyData \ &H10000
		Dim ZoneNumber As Short
		On Error GoTo FormErr
		If KeyCode = System.Windows.Forms.Keys.Escape Then
			KeyCode = 0
			Me.Close()
			Exit Sub
		End If
		If KeyCode = System.Windows.Forms.Keys.F1 Then
			KeyCode = 0
			Dim SupportFile As String
			SupportFile = My.Application.Info.DirectoryPath & "\Windesc.chm"
			Help.ShowHelp(Me, SupportFile, HelpNavigator.Topic, "GPPC.htm")
			Exit Sub
		End If
		' F3 runs the grid-to-geographic conversion. In UTM mode the zone is asked for first and
		' placed in lblUTMZone, whose last two characters ComputePCGP reads back.
		If KeyCode = System.Windows.Forms.Keys.F3 Then
			If OptUTM.Checked = True Then
				ZoneNumber = Val(InputBox("Enter UTM Zone:", "UTM to Geographic", ""))
				' A zero or non-numeric entry, or a value above 30, is rejected before any
				' conversion is done.
				If ZoneNumber = 0 Or ZoneNumber > 30 Then
					MsgBox("Invalid UTM zone!", MsgBoxStyle.Critical)
					Exit Sub
				End If
				lblUTMZone.Text = Str(ZoneNumber)
				lblUTMZone.Visible = True
				cboSPCZone.Visible = False
			End If
			ComputePCGP()
		End If
		Exit Sub	
FormErr: 
		MsgBox(Err.Description, MsgBoxStyle.Critical)
	End Sub	
	
	Private Sub frmGPPC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Call CheckKeyPress(e, 8)
	End Sub
	
	Private Sub frmGPPC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim mycheck As String
		Dim defzone As String
		On Error GoTo LoadErr
		' The window position is restored from separate setting keys depending on whether
		' gblMonitors is 2.
		If Me.WindowState = FormWindowState.Normal Then
			If gblMonitors = 2 Then
				Me.Top = Val(GetSetting(My.Application.Info.Title, Me.Name, "Top2", "0"))
				Me.Left = Val(GetSetting(My.Application.Info.Title, Me.Name, "Left2", "0"))
			Else
				Me.Top = Val(GetSetting(My.Application.Info.Title, Me.Name, "Top", "0"))
				Me.Left = Val(GetSetting(My.Application.Info.Title, Me.Name, "Left", "0"))
			End If
		End If
		' A stored position beyond the primary screen's width or height is replaced by fixed
		' offsets from the screen centre, so the window does not open out of view.
		If Me.Top > Screen.PrimaryScreen.Bounds.Height Or Me.Left > Screen.PrimaryScreen.Bounds.Width Then
			Me.Left = (Screen.PrimaryScreen.Bounds.Width \ 2) - 303
			Me.Top = (Screen.PrimaryScreen.Bounds.Height \ 2) - 262
		End If
		' The zone list is filled from zones.txt in the support folder. A nonempty mycheck reports
		' a load failure, and the load then stops before the default zone is set.
		Call LoadComboPart(SupportFilePath & "zones.txt", cboSPCZone, 1, 10, mycheck)
		If mycheck <> "" Then
			FileClose()
			MsgBox(Err.Description & vbCrLf & mycheck, MsgBoxStyle.Critical)
			Exit Sub
		End If
		defzone = GetSetting(My.Application.Info.Title, "Settings", "Zone", "MD   1900")
		cboSPCZone.Text = defzone
		If gblUnits = "FEET" Then optSPCFt.Checked = True
		Exit Sub
		
LoadErr: 
		FileClose()
		MsgBox(Err.Description & vbCrLf & mycheck, MsgBoxStyle.Critical)
	End Sub	
	
	Private Sub frmGPPC_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		' Errors while saving the zone are ignored, so a settings failure cannot disrupt closing
		' the form.
		On Error Resume Next
		SaveSetting(My.Application.Info.Title, "Settings", "Zone", cboSPCZone.Text)
	End Sub
	
	Private Sub optSPCFt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSPCFt.CheckedChanged
		On Error GoTo optSPCFtErr
		' Choosing either State Plane unit brings the zone combo back in place of the UTM label.
		' The results are recomputed only once a longitude has been entered.
		If sender.Checked = True Then
			lblUTMZone.Visible = False
			cboSPCZone.Visible = True
			If txtLongitude.Text <> "" Then Call ComputeData()
		End If
		Exit Sub
optSPCFtErr: 
		MsgBox(Err.Description, MsgBoxStyle.Critical)
	End Sub	
	
	Private Sub OptSPCMt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptSPCMt.CheckedChanged
		On Error GoTo OptSPCMtErr
		If sender.Checked = True Then
			lblUTMZone.Visible = False
			cboSPCZone.Visible = True
			If txtLongitude.Text <> "" Then Call ComputeData()
		End If
		Exit Sub
OptSPCMtErr: 
		MsgBox(Err.Description, MsgBoxStyle.Critical)
	End Sub
	
	Private Sub OptUTM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptUTM.CheckedChanged
		If sender.Checked = True Then
			cboSPCZone.Visible = False
			lblUTMZone.Visible = True
			If txtLongitude.Text <> "" Then Call ComputeData()
		End If
	End Sub
	
    Private Sub txtEast_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEast.Enter
        txtEast.SelectionStart = 0
        txtEast.SelectionLength = Len(txtEast.Text)
    End Sub
	
	Private Sub txtEllipHt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEllipHt.Leave
		If Trim(txtLongitude.Text) <> "" Then Call ComputeData()
	End Sub
	
	Private Sub txtElM_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElM.Leave
		Call ComputeData()
	End Sub
	
	Private Sub txtGeoid_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGeoid.Leave
		Call ComputeData()
	End Sub
	
    Private Sub txtLatitude_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLatitude.Enter
        txtLatitude.SelectionStart = 0
        txtLatitude.SelectionLength = Len(txtLatitude.Text)
    End Sub
	
    Private Sub txtLongitude_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLongitude.Enter
        txtLongitude.SelectionStart = 0
        txtLongitude.SelectionLength = Len(txtLongitude.Text)
    End Sub
	
	Private Sub txtLongitude_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLongitude.Leave
		If Trim(txtLongitude.Text) <> "" Then Call ComputeData()
	End Sub
	
	''' <summary>
	''' Projects the latitude and longitude onto the selected grid and fills northing, easting,
	''' convergence angle, scale factor, units, combined factor and X, Y, Z. With either coordinate
	''' empty it returns without changing anything.
	''' </summary>
	Private Sub ComputeData()
        Dim dNorth As Double
        Dim dEast As Double
        Dim MsgString As String
        Dim lat1 As Double
        Dim long1 As Double
        Dim AzStr As String
        Dim Units As Double
        Dim ZoneNum As String
        Dim Theta As Double
        Dim Az As Double
        Dim Scale1 As Double
        Dim Ell_Ht As Double
        Dim UnitType As String
        Dim Ix As Double
        Dim Iy As Double
        Dim iz As Double
        Dim Zone5 As String
        Dim ZoneDesc As String
        Dim ProjStr1 As String
        Dim CombinedFactor As Double
        Dim ElevHt As Double
        Dim GeoidHt As Double
        Dim DeciPt As Short
        Dim UTMZone As Short

        On Error GoTo ComputeDataErr

        If Trim(txtLatitude.Text) = "" Then Exit Sub
        If Trim(txtLongitude.Text) = "" Then Exit Sub
        lat1 = DMSToRad((txtLatitude.Text))
        long1 = DMSToRad((txtLongitude.Text))
        Ell_Ht = Val(txtEllipHt.Text)
        If OptUTM.Checked = True Then
            cboSPCZone.Visible = False
            lblUTMZone.Visible = True
            ' For UTM, UTMConst builds the zone parameters from the longitude and returns the zone
            ' number. The first 10 characters of that parameter string are shown as the zone
            ' label.
            Call UTMConst(Zone5, long1, UTMZone)
            lblUTMZone.Text = Strings.Left(Zone5, 10)
            Call GPPCTM(Zone5, lat1, long1, dNorth, dEast, Theta, Scale1)
            If lat1 < 0 Then
                ' South of the equator UTM northings carry a 10,000,000 m false northing.
                dNorth = dNorth + 10000000.0#
            End If
        Else
            cboSPCZone.Visible = True
            lblUTMZone.Visible = False
            ' The combo text ends in the four-character zone number, which GetZonePar uses to
            ' fetch the zone parameter string.
            ZoneNum = Strings.Right(cboSPCZone.Text, 4)
            Call GetZonePar(ZoneDesc, ZoneNum, Zone5)
            ' Positions 225–226 of the parameter string name the projection, and they select
            ' Lambert (LC), transverse Mercator (TM) or oblique Mercator (OM) formulas. Any other
            ' code leaves northing and easting at zero.
            ProjStr1 = Mid(Zone5, 225, 2)
            Select Case ProjStr1
                Case "LC"
                    Call GPPCLC(Zone5, lat1, long1, dNorth, dEast, Theta, Scale1)
                Case "TM"
                    Call GPPCTM(Zone5, lat1, long1, dNorth, dEast, Theta, Scale1)
                Case "OM"
                    Call GPPCOM(Zone5, lat1, long1, dNorth, dEast, Theta, Scale1)
            End Select
        End If
        ' NumDec's result for the latitude text decides the precision of the grid output. A result
        ' of 5 gives three decimals, and anything else gives whole units.
        DeciPt = NumDec(txtLatitude.Text, True)
        If DeciPt = 5 Then
            txtNorth.Text = dNorth.ToString("##,###,##0.000")
            txtEast.Text = dEast.ToString("##,###,##0.000")
        Else
            txtNorth.Text = dNorth.ToString("##,###,##0")
            txtEast.Text = dEast.ToString("##,###,##0")
        End If
        Call RadToDMS(Theta, AzStr, 2, 1, False, False)
        txtTheta.Text = AzStr
        txtScale.Text = Scale1.ToString("0.00000000")
        ' Positions 221–223 of the zone parameters pick the foot definition. "iFT" uses
        ' 3.2808398950131235 feet per metre, labelled International Feet, and any other value uses
        ' 3.2808333333333333, labelled US Survey Feet.
        UnitType = Mid(Zone5, 221, 3)
        If UnitType = "iFT" Then
            Units = 3.2808398950131235
            If optSPCFt.Checked = True Then txtUnits.Text = "International Feet" Else txtUnits.Text = "Meters"
        Else
            Units = 3.2808333333333333
            If optSPCFt.Checked = True Then txtUnits.Text = "US Survey Feet" Else txtUnits.Text = "Meters"
        End If
        ' The projections return metres, so when feet are chosen the grid values are multiplied by
        ' the foot factor and rewritten with the same precision rule.
        If optSPCFt.Checked = True Then
            DeciPt = NumDec(txtLatitude.Text, True)
            If DeciPt = 5 Then
                txtNorth.Text = (dNorth * Units).ToString("##,###,##0.000")
                txtEast.Text = (dEast * Units).ToString("##,###,##0.000")
            Else
                txtNorth.Text = (dNorth * Units).ToString("##,###,##0")
                txtEast.Text = (dEast * Units).ToString("##,###,##0")
            End If
        End If
        ElevHt = Val(txtElM.Text)
        GeoidHt = Val(txtGeoid.Text)
        ' The combined factor needs both an elevation and a geoid height. A zero in either blanks
        ' the grid factor box, since Val gives zero for empty text.
        If GeoidHt = 0 Or ElevHt = 0 Then
            txtGrid.Text = ""
        Else
            ' A missing ellipsoid height is taken as elevation plus geoid height: 63.7 and -33.2
            ' give 30.5.
            If Ell_Ht = 0 Then Ell_Ht = ElevHt + GeoidHt
            Call x_combined_factor(lat1, Ell_Ht, Az, Scale1, CombinedFactor)
            txtGrid.Text = CombinedFactor.ToString("0.00000000")
        End If
        If Trim(txtLatitude.Text) <> "" And Trim(txtLongitude.Text) <> "" And Trim(txtEllipHt.Text) <> "" Then
            ' The longitude is negated because this form treats west as positive, so GeoToXYZ
            ' receives east-positive longitude.
            Call GeoToXYZ(lat1, -long1, Ell_Ht, Ix, Iy, iz)
            txtX.Text = Ix.ToString("#######0.000")
            txtY.Text = Iy.ToString("#######0.000")
            txtZ.Text = iz.ToString("#######0.000")
        End If
        Exit Sub
ComputeDataErr: 
        ' Error numbers 16 and 6 are reported as a zone or position problem, and the error message
        ' box is shown for every error that reaches this label.
        If Err.Number = 16 Or Err.Number = 6 Then
            MsgString = "Invalid Zone or Lat/Lon"
        End If
        MsgBox(MsgString, 0, Me.Text)
    End Sub
    
 	Private Sub txtNorth_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNorth.Enter
		txtNorth.SelectionStart = 0
		txtNorth.SelectionLength = Len(txtNorth.Text)
	End Sub
	
	''' <summary>
	''' Converts the northing and easting back to latitude and longitude, convergence angle and
	''' scale factor in the selected zone and units. X, Y, Z, when all three are filled, then
	''' recompute latitude, longitude and ellipsoid height.
	''' </summary>
	Private Sub ComputePCGP()
        Dim lat1 As Double
        Dim MsgString As String
        Dim Theta As Double
        Dim Scale1 As Double
        Dim Long1 As Double
        Dim Temp As String
        Dim Northing As Double
        Dim Easting As Double
        Dim UnitType As String
        Dim UnitConst As Double
        Dim ZoneNum As String
        Dim ZoneDesc As String
        Dim Zone8 As String
        Dim UTMZone As Short
        Dim tmpString As String
        Dim ProjStr1 As String
        Dim Ix As Double
        Dim Iy As Double
        Dim iz As Double
        Dim Ell_Ht As Double

        On Error GoTo ComputePCGPErr

        tmpString = txtNorth.Text
        ' Thousands separators written by ComputeData are removed before Val, which would
        ' otherwise stop reading at the first comma.
        Temp = Replace(tmpString, ",", "") 'Strip out ','
        Northing = Val(Temp)
        Temp = txtEast.Text
        Temp = Replace(Temp, ",", "") 'Strip out ','
        Easting = Val(Temp)
        ' The grid conversion runs only when both northing and easting are positive. Otherwise
        ' only the X, Y, Z step below can change the position.
        If Northing > 0 And Easting > 0 Then
            If OptUTM.Checked = True Then
                UTMZone = Val(Strings.Right(lblUTMZone.Text, 2))
                Call UTMConst(Zone8, Long1, UTMZone)
                txtUnits.Text = "Meters"
            ElseIf optSPCFt.Checked = True Then
                cboSPCZone.Visible = True
                lblUTMZone.Visible = False
                ZoneNum = Strings.Right(cboSPCZone.Text, 4)
                Call GetZonePar(ZoneDesc, ZoneNum, Zone8)
                UnitType = Mid(Zone8, 221, 3)
                If UnitType = "iFT" Then
                    UnitConst = 3.2808398950131235
                    txtUnits.Text = "International Feet"
                Else
                    UnitConst = 3.2808333333333333
                    txtUnits.Text = "US Survey Feet"
                End If
                ' Grid values entered in feet are divided by the foot factor, so the inverse
                ' formulas always work in metres.
                Northing = Northing / UnitConst
                Easting = Easting / UnitConst
            Else
                ZoneNum = Strings.Right(cboSPCZone.Text, 4)
                Call GetZonePar(ZoneDesc, ZoneNum, Zone8)
                txtUnits.Text = "Meters"
            End If
            ProjStr1 = Mid(Zone8, 225, 2)
            Select Case ProjStr1
                Case "LC"
                    Call PCGPLC(Zone8, lat1, Long1, Northing, Easting, Theta, Scale1)
                ' "UT" is the projection code in the UTM parameter string, so it shares the
                ' transverse Mercator inverse with "TM".
                Case "TM", "UT"
                    Call PCGPTM(Zone8, lat1, Long1, Northing, Easting, Theta, Scale1)
                Case "OM"
                    Call PCGPOM(Zone8, lat1, Long1, Northing, Easting, Theta, Scale1)
            End Select
            Call RadToDMS(lat1, Temp, 3, 5, False, False)
            txtLatitude.Text = Temp
            Call RadToDMS(Long1, Temp, 3, 5, False, True)
            txtLongitude.Text = Temp
            Call RadToDMS(Theta, tmpString, 2, 1, False, False)
            txtTheta.Text = tmpString
            txtScale.Text = Scale1.ToString("0.00000000")
        End If
        ' The X, Y, Z result is applied last, so when both grid values and Cartesian values are
        ' filled, the position comes from X, Y, Z.
        If Trim(txtX.Text) <> "" And Trim(txtY.Text) <> "" And Trim(txtZ.Text) <> "" Then
            Ix = Val(txtX.Text)
            Iy = Val(txtY.Text)
            iz = Val(txtZ.Text)
            Call XYZToGeo(Ix, Iy, iz, Ell_Ht, lat1, Long1)
            Call RadToDMS(lat1, Temp, 3, 5, False, False)
            txtLatitude.Text = Temp
            Call RadToDMS(Long1, Temp, 3, 5, False, True)
            txtLongitude.Text = Temp
            txtEllipHt.Text = Ell_Ht.ToString("###0.000")
        End If
        Exit Sub
ComputePCGPErr: 
        If Err.Number = 16 Or Err.Number = 6 Then
            MsgString = "Invalid Zone or Lat/Lon"
        End If
        MsgBox(MsgString, 0, Me.Text)
    End Sub
   
	Private Sub txtZ_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZ.Leave
		' Leaving Z starts the inverse conversion only after all three Cartesian values have been
		' entered.
		If Trim(txtX.Text) <> "" And Trim(txtY.Text) <> "" And Trim(txtZ.Text) <> "" Then Call ComputePCGP()
	End Sub
End Class
