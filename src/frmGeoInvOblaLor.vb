' Form for geodetic forward and inverse computations between two survey points picked by PID.
' Leaving either PID box looks the point up and copies the shared Desc record into the start or
' end fields. Offline, the lookup uses the datasheet file cached in arrDSht; otherwise it goes
' through GetMkData. Compute reads the DMS text, converts it to radians and calls GeoFwd2 (start,
' azimuth and distance give end point and back azimuth) or GeoInv2 (two points give azimuths and
' distance), then formats the results back to DMS. In forward mode the end point can be appended
' to HHFile.txt, and the window position is kept in the registry between sessions.
Option Explicit On

Imports System.IO
Friend Class frmGeoInvOblaLor
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Datasheet lines loaded from frmMain.DatFile by FTA in offline mode. blnarrDShtLoaded records
    ''' a successful load, so later From lookups reuse the array while this form instance lives;
    ''' cmdExit only hides the form.
    ''' </summary>
    Dim arrDSht() As String
    Dim blnarrDShtLoaded As Boolean
    ''' <summary>
    ''' Passed to RadToDMS when formatting the computed end position. Left at 0, it is replaced by 5
    ''' on the first forward compute. It is public, so another form can set it before showing this
    ''' one.
    ''' </summary>
    Public GeoFwdDec As Short


    Private Sub cboFromPid_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFromPid.SelectedIndexChanged
        ' Keeps only the first six characters, the same length both Leave handlers cut the PID to,
        ' so a list entry carrying more text shows just its PID.
        cboFromPID.Text = Strings.Left(cboFromPID.Text, 6)
    End Sub

    Private Sub cboToPid_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboToPid.SelectedIndexChanged
        cboToPid.Text = Strings.Left(cboToPid.Text, 6)
    End Sub

    Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
        Clearform()
    End Sub

    ''' <summary>
    ''' Runs the forward or inverse computation chosen by OptForward. Each mode checks its required
    ''' boxes in order and stops at the first empty one with a message. Any runtime error jumps to
    ''' ErrHandler, which shows the error together with whatever GeoInv2 left in EllpDistSec.
    ''' </summary>
    Private Sub cmdCompute_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCompute.Click
        Dim FdAz As Double
        Dim BkAz As Double
        Dim FwdAzSec As String = ""
        Dim BkAzSec As String = ""
        Dim EllpDistM As String = ""
        Dim EllpDistSec As String = ""
        Dim BkAz_Renamed As Double
        Dim FwdAz As Double
        Dim Lat1 As Double
        Dim Long1 As Double
        Dim Lat2 As Double
        Dim Long2 As Double
        Dim tmpString As String
        Dim RadLat1 As Double
        Dim RadLong1 As Double
        Dim RadLat2 As Double
        Dim RadLong2 As Double
        Dim Success As Boolean
        Dim dEllpDistM As Double
        Dim Place As Short
        Dim DecPlaces As Short
        Dim Symbol As Boolean
        Dim Degrees As Boolean
        Dim Length As Short
        Dim sTmp As String = ""
        On Error GoTo ErrHandler
        If OptForward.Checked = True Then 'We want to compute forward
            If Trim(txtLatitude.Text) = "" Then
                MsgBox("Starting latitude required!")
                Exit Sub
            ElseIf Trim(txtLongitude.Text) = "" Then
                MsgBox("Starting longitude required!")
                Exit Sub
            ElseIf Trim(txtFdAz.Text) = "" Then
                MsgBox("Foward azimuth required for geodetic forward!")
                Exit Sub
            ElseIf Trim(txtEllpDistM.Text) = "" Then
                MsgBox("Ellipsoidal distance required for geodetic forward!")
                Exit Sub
            End If
            If GeoFwdDec = 0 Then GeoFwdDec = 5
            tmpString = txtLatitude.Text
            Lat1 = DMSToRad(tmpString) 'Convert from DMS to radians
            tmpString = txtLongitude.Text
            Long1 = DMSToRad(tmpString) 'Convert from DMS to radians
            tmpString = txtFdAz.Text
            FdAz = DMSToRad(tmpString)
            EllpDistM = Trim(txtEllpDistM.Text)
            ' Commas are stripped before Val because Val stops at the first character it cannot
            ' read: Val("1,234.5") gives 1, while "1234.5" gives 1234.5.
            EllpDistM = Replace(EllpDistM, ",", "")
            dEllpDistM = Val(EllpDistM)
            ' With feet selected, the entry is converted before GeoFwd2: 328.083 /
            ' 3.28083333333333 gives about 100.000. The inverse branch applies the same factor the
            ' other way when displaying.
            If optFt.Checked Then dEllpDistM = dEllpDistM / 3.28083333333333
            '*********************************************************************************
            '* Compute geodetic forward
            '*********************************************************************************
            modGeoComps.GeoFwd2(Lat1, -Long1, Lat2, Long2, FdAz, BkAz_Renamed, dEllpDistM)
            '*********************************************************************************
            Long2 = -Long2
            'convert radians to DMS for display on the form
            RadToDMS(Lat2, sTmp, 4, GeoFwdDec) 'DMS
            ' Long1 went into GeoFwd2 negated and Long2 was negated back, so the form's longitudes
            ' carry the opposite sign from the one the geodetic routines use. The inverse branch
            ' negates both of its inputs the same way.
            txtToLat.Text = sTmp
            RadToDMS(Long2, sTmp, 4, GeoFwdDec, False, True) 'DMS and positive west longitude
            txtToLon.Text = sTmp
            'Display back azimuth on the form
            RadToDMS(BkAz_Renamed, sTmp, 3, 1, True, False)
            ' The back azimuth is formatted with 3 and 1, not the 4 and GeoFwdDec used for the
            ' coordinates.
            txtBkAz.Text = sTmp
        Else
            'Compute inverse
            If Trim(txtLatitude.Text) = "" Then
                MsgBox("Starting latitude required!")
                Exit Sub
            ElseIf Trim(txtLongitude.Text) = "" Then
                MsgBox("Starting longitude required!")
                Exit Sub
            ElseIf Trim(txtToLat.Text) = "" Then
                MsgBox("Ending latitude required!")
                Exit Sub
            ElseIf Trim(txtToLon.Text) = "" Then
                MsgBox("Ending longitude required!")
                Exit Sub
            End If
            'Convert from DMS to radians
            tmpString = txtLatitude.Text
            ' Both points are converted the same way. The end-point boxes may come from the To PID
            ' lookup or be typed by hand.
            Lat1 = DMSToRad(tmpString)
            tmpString = txtLongitude.Text
            Long1 = DMSToRad(tmpString)
            tmpString = txtToLat.Text
            Lat2 = DMSToRad(tmpString)
            tmpString = txtToLon.Text
            Long2 = DMSToRad(tmpString)
            '***********************************************************************************
            '* Compute Inverse GeoComp2
            '***********************************************************************************
            modGeoComps.GeoInv2(Lat1, -Long1, Lat2, -Long2, FwdAz, BkAz_Renamed, dEllpDistM, EllpDistSec)
            '***********************************************************************************
            If EllpDistSec <> "" Then
                ' GeoInv2 reports a failure as text in EllpDistSec. A non-empty value is shown,
                ' and the azimuth and distance boxes keep their previous contents.
                MsgBox(EllpDistSec)
                Exit Sub
            End If
            'Convert from radians to DMS
            RadToDMS(FwdAz, FwdAzSec, 3, 1) 'DMS
            RadToDMS(BkAz_Renamed, BkAzSec, 3, 1)
            'Display computed relations azimuths on the form
            txtFdAz.Text = FwdAzSec
            txtBkAz.Text = BkAzSec
            'Display computed ellipsoidal distance on the form
            If optFt.Checked Then
                ' The distance from GeoInv2 is shown in the chosen unit with thousands separators
                ' and three decimals: 1234.5 m displays as 1,234.500, and 100 m in feet displays
                ' as 328.083.
                txtEllpDistM.Text = Format(dEllpDistM * 3.28083333333333, "#,###,##0.000")
            Else
                txtEllpDistM.Text = Format(dEllpDistM, "#,###,##0.000")
            End If
        End If
        Exit Sub
ErrHandler:
        ' FileClose with no arguments closes all files opened with FileOpen, so an error part way
        ' through leaves no handle open.
        FileClose()
        MsgBox(Err.Description & vbCrLf & EllpDistSec)

    End Sub

    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        ' Hiding keeps the instance, so FormClosing does not run and the position is not saved
        ' here. The cached datasheet array and GeoFwdDec carry over to the next time the form is
        ' shown.
        Me.Hide()
    End Sub

    'Response to saving Position
    Private Sub CmdSavePos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdSavePos.Click
        ' Appends the end point in the To boxes as a pipe-delimited record to HHFile.txt in
        ' gblAppDataFolder, then clears the form. The save button is visible only in forward mode,
        ' so the record is normally a computed position.
        Dim Success As String = ""
        Dim StringLine As String = ""
        Dim FileNum As Short
        Dim tmpstring As String = ""
        Dim dDec As String

        On Error GoTo ErrHandler
        ' Only the latitude text decides the record type. The longitude is reformatted to the same
        ' precision whatever it held before.
        dDec = txtToLat.Text
        ' When NumDec reports 2 for the latitude, the record is tagged HH1 and both coordinates
        ' get two decimals. Otherwise it is tagged HH2 with one decimal. The text boxes themselves
        ' are rewritten in this format (DDMMSS.s, DDDMMSS.s), and the line carries them as
        ' N420530.1|W0723510.1 like the other HH records.
        If NumDec(dDec, True) = 2 Then
            tmpstring = "HH1"
            RadToDMS(DMSToRad(txtToLat.Text), txtToLat.Text, 4, 2)
            RadToDMS(DMSToRad(txtToLon.Text), txtToLon.Text, 4, 2, False, True)
        Else
            tmpstring = "HH2"
            RadToDMS(DMSToRad(txtToLat.Text), txtToLat.Text, 4, 1)
            RadToDMS(DMSToRad(txtToLon.Text), txtToLon.Text, 4, 1, False, True)
        End If
        'NGS
        StringLine = cboToPID.Text & "|" & txtToDesig.Text & "|N" & txtToLat.Text & "|W" & txtToLon.Text & "|" & tmpstring & "|NGS"
        ' FreeFile picks an unused file number. The path joins gblAppDataFolder directly to the
        ' file name, so that folder value must end with a separator.
        FileNum = CShort(FreeFile()) 'File Number
        FileOpen(FileNum, gblAppDataFolder & "HHFile" & ".txt", OpenMode.Append)
        PrintLine(FileNum, StringLine)
        FileClose(FileNum)
        ' Clearing runs only after a successful write. An error jumps past it and leaves the boxes
        ' filled for another try.
        cmdClear_Click(cmdClear, New System.EventArgs())
        Exit Sub
ErrHandler:
        FileClose()
        MsgBox(Err.Description & vbCrLf & Success)

    End Sub

    ''' <summary>
    ''' Stores the window's Top and Left under the application title and form name, using the
    ''' Top2/Left2 keys when gblMonitors is 2, so each monitor setup keeps its own place. Nothing is
    ''' stored when the form is minimized or maximized, and a negative coordinate is skipped,
    ''' leaving the earlier setting in place. Load reads the same keys back.
    ''' </summary>
    Private Sub frmGeoInvOblaLor_FormClosing(sender As Object, _
                                             e As FormClosingEventArgs) _
                                             Handles MyBase.FormClosing

        ' Save form position and size in registry.
        If Me.WindowState = FormWindowState.Normal Then
            '  Normal state. Save location and size.
            If gblMonitors = 2 Then
                If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top2", CStr(Me.Top))
                ' Don't save a negative number for left.
                If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left2", CStr(Me.Left))
            Else
                If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top", CStr(Me.Top))
                ' Don't save a negative number for left.
                If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left", CStr(Me.Left))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Escape closes the form, which runs FormClosing and saves the position. F1 opens the
    ''' GeoFwdInv.htm topic of Windesc.chm in the program's folder.
    ''' </summary>
    Private Sub frmGeoInvOblaLor_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = CShort(e.KeyCode)
        Dim Shift As Short = CShort(e.KeyData \ &H10000)
        On Error GoTo ErrHandler
        If KeyCode = System.Windows.Forms.Keys.Escape Then

            KeyCode = 0
            Me.Close()
            Exit Sub
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then

            'need to specify a path for Windesc
            Help.ShowHelp(Me, _
                          My.Application.Info.DirectoryPath & "\Windesc.chm", _
                          HelpNavigator.Topic, _
                          "GeoFwdInv.htm")
            KeyCode = 0
        End If
        Exit Sub
ErrHandler:
        FileClose()
        MsgBox(Err.Description)
    End Sub

    Private Sub frmGeoInvOblaLor_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = CShort(Strings.Asc(e.KeyChar))
        ' Enter is turned into Tab so it moves focus to the next control. Zeroing KeyAscii then
        ' marks the press handled, so the Enter itself is dropped; other keys are written back
        ' unchanged.
        If KeyAscii = 13 Then
            System.Windows.Forms.SendKeys.Send("{tab}")
            KeyAscii = 0
        End If
        e.KeyChar = Strings.Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Restores the position saved by FormClosing. A missing setting gives 0, which puts the form
    ''' at the top-left of the screen.
    ''' </summary>
    Private Sub frmGeoInvOblaLor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Get previous form screen position from registry.
        If Me.WindowState = FormWindowState.Normal Then
            'Normal state. Get size and screen location.
            'Keeps from hanging on reload if seconary monitor is selected, but not available
            'on subsequent load of program
            If gblMonitors = 2 Then
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top2", "0")))
                ' Get the form's left property from the registry.
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left2", "0")))
            Else
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top", "0")))
                ' Get the form's left property from the registry.
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left", "0")))
            End If
        End If
        'If totally out of bounds, then move the form back to the screen origin
        If Me.Top > 768 Then Me.Top = 0
        ' Each coordinate is checked on its own: a saved Top of 900 with a Left of 200 comes back
        ' at 0, 200.
        If Me.Left > 1024 Then Me.Left = 0

    End Sub


    Private Sub OptForward_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptForward.CheckedChanged
        ' The save button appears only while forward mode is selected; OptInverse hides it again.
        If eventSender.Checked Then
            CmdSavePos.Visible = True
        End If

    End Sub

    Private Sub OptInverse_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptInverse.CheckedChanged
        If eventSender.Checked Then
            CmdSavePos.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Blanks TextBox, ComboBox and ListBox text on the form and inside GroupBoxes one level deep.
    ''' Controls nested deeper, and the read-only state set by the From lookup, are left as they
    ''' are. On Error Resume Next lets the loop continue past any control that rejects the
    ''' assignment.
    ''' </summary>
    Private Sub Clearform()
        Dim Ctl As System.Windows.Forms.Control
        Dim Subctl As System.Windows.Forms.Control
        On Error Resume Next
        For Each Ctl In Controls
            If TypeOf Ctl Is GroupBox Then
                For Each Subctl In Ctl.Controls
                    If TypeOf Subctl Is TextBox Or TypeOf Subctl Is ComboBox Or TypeOf Subctl Is ListBox Then
                        Subctl.Text = ""
                    End If
                Next Subctl
            ElseIf TypeOf Ctl Is TextBox Or TypeOf Ctl Is ComboBox Or TypeOf Ctl Is ListBox Then
                Ctl.Text = ""
            End If
        Next Ctl
    End Sub

    Private Sub cboFromPID_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboFromPid.KeyPress
        ' Keystrokes in both PID boxes go through CheckKeyPress with the same argument, 3.
        CheckKeyPress(eventArgs, 3)
    End Sub

    ''' <summary>
    ''' Looks up the starting PID when focus leaves the box. An empty box is ignored, and an invalid
    ''' PID is reported without touching the other fields. ClearDescVariable resets the shared Desc
    ''' record before the lookup fills it. A failed lookup sends its Success text to ErrHandler,
    ''' which also restores the default cursor.
    ''' </summary>
    Private Sub cboFromPID_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFromPid.Leave
        Dim Success As String = ""
        Dim FromPid As String = ""
        Dim PrevPid As String = ""
        Dim SearchFile As String = ""
        Dim SearchSource As String = ""
        On Error GoTo ErrHandler
        FromPid = Strings.Left(cboFromPid.Text, 6)
        If FromPid = "" Then Exit Sub
        If Not isValidPID(FromPid) Then
            MsgBox("Invalid PID!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ClearDescVariable()
        If blnWorkOffline Then
            ' FTA reads the datasheet file only until a load succeeds; after that,
            ' blnarrDShtLoaded keeps later lookups on the cached array. A failed load empties the
            ' array and reports the error, so the next leave tries again.
            If Not blnarrDShtLoaded Then 'Load the array with the datasheets from the datasheet file even if the PID is not in the sheets.
                FTA(frmMain.DatFile, arrDSht, SearchSource, Success)
                If Success = "" Then blnarrDShtLoaded = True
            End If
            If blnarrDShtLoaded Then
                ClearDescVariable()
                GetDsht(FromPid, arrDSht, 1, True, True, _
                True, True, Success)
                If Success <> "" Then GoTo ErrHandler
            Else
                ReDim arrDSht(0)
                GoTo ErrHandler
            End If
        Else
            GetMkData(FromPid, Success)
            If Success <> "" Then GoTo ErrHandler
        End If
        txtFromDesig.Text = Trim(Desc.Designation)
        txtLatitude.Text = Trim(Desc.Latitude)
        txtLongitude.Text = Trim(Desc.Longitude)
        ' When Desc.HSource is "A", the starting coordinates are locked and greyed. Any other
        ' source makes them editable again; nothing else resets this state.
        If Desc.HSource = "A" Then
            txtLatitude.ReadOnly = True
            txtLatitude.BackColor = System.Drawing.ColorTranslator.FromOle(&HF0F0F0)
            txtLongitude.ReadOnly = True
            txtLongitude.BackColor = System.Drawing.ColorTranslator.FromOle(&HF0F0F0)
        Else
            txtLatitude.ReadOnly = False
            txtLatitude.BackColor = System.Drawing.Color.White
            txtLongitude.ReadOnly = False
            txtLongitude.BackColor = System.Drawing.Color.White
        End If

        Exit Sub
ErrHandler:
        FileClose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox(Err.Description & vbCrLf & Success, MsgBoxStyle.Exclamation)

    End Sub

    Private Sub cboToPID_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboToPid.KeyPress
        CheckKeyPress(eventArgs, 3)
    End Sub

    ''' <summary>
    ''' Looks up the ending PID the same way as the From box, but fills the To boxes, txtToSource
    ''' and txtEHt2. Its own blnarrDShtLoaded and arrDsht hide the form fields of the same names, so
    ''' offline it reads the datasheet file through FTA on every call and keeps nothing between
    ''' calls.
    ''' </summary>
    Private Sub cbotopid_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboToPid.Leave
        Dim Success As String = ""
        Dim ToPid As String = ""
        Dim PrevPid As String = ""
        Dim RptIndex As Short
        Dim SearchFile As String
        Dim SearchSource As String = ""
        Dim blnarrDShtLoaded As Boolean
        Dim arrDsht(0) As String
        On Error GoTo ErrHandler
        ToPid = Strings.Left(cboToPid.Text, 6)
        If ToPid = "" Then Exit Sub
        If Not isValidPID(ToPid) Then
            MsgBox("Invalid PID!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ClearDescVariable()
        If Success <> "" Then GoTo ErrHandler
        If blnWorkOffline Then
            If Not blnarrDShtLoaded Then 'Load the array with the datasheets from the datasheet file even if the PID is not in the sheets.
                FTA(frmMain.DatFile, arrDsht, SearchSource, Success)
                If Success = "" Then
                    blnarrDShtLoaded = True
                End If
            End If
            If blnarrDShtLoaded Then
                GetDsht(ToPid, arrDsht, 1, True, True, True, True, Success) 'get point data from dsheet file
                If Success <> "" Then
                    GoTo ErrHandler
                End If
            Else
                ReDim arrDsht(0)
                GoTo ErrHandler
            End If
        Else
            GetMkData(ToPid, Success)
            If Success <> "" Then
                GoTo ErrHandler
            End If
        End If
        txtToDesig.Text = Trim(Desc.Designation)
        ' Latitude and longitude are copied without the Trim the From lookup applies. In forward
        ' mode, the next compute overwrites these boxes.
        txtToLat.Text = Desc.Latitude
        txtToLon.Text = Desc.Longitude
        txtToSource.Text = Desc.HSource
        txtEHt2.Text = Desc.EHt
        Exit Sub
ErrHandler:
        FileClose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox(Err.Description & vbCrLf & Success, _
                MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' When feet is selected and a distance is shown, the value is taken as meters and converted,
    ''' so 100 becomes 328.083. Switching the radio pair raises both handlers, but only the newly
    ''' checked one acts.
    ''' </summary>
    Private Sub optFt_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFt.CheckedChanged
        Dim dEllpDist As Double
        Dim dEllpDistFt As Double
        Dim sTmp As String
        If optFt.Checked And Trim(txtEllpDistM.Text) <> "" Then
            sTmp = txtEllpDistM.Text
            sTmp = Replace(sTmp, ",", "")
            dEllpDist = Val(sTmp)
            dEllpDistFt = dEllpDist * 3.28083333333333
            txtEllpDistM.Text = Format(dEllpDistFt, "#,###,##0.000")
        End If

    End Sub

    ''' <summary>
    ''' The reverse of optFt: 328.083 becomes 100.000, again rounded to three decimals with
    ''' thousands separators.
    ''' </summary>
    Private Sub optMeters_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMeters.CheckedChanged
        Dim dEllpDistM As Double
        Dim dEllpDistFt As Double
        Dim sTmp As String
        If optMeters.Checked And Trim(txtEllpDistM.Text) <> "" Then
            sTmp = txtEllpDistM.Text
            sTmp = Replace(sTmp, ",", "")
            dEllpDistFt = Val(sTmp)
            dEllpDistM = dEllpDistFt / 3.28083333333333
            txtEllpDistM.Text = Format(dEllpDistM, "#,###,##0.000")
        End If

    End Sub

    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        ' Prints the form as it stands, including any computed results in its boxes.
        PrintForm1.Print()

    End Sub


End Class
