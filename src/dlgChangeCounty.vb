' Collects a station PID, fills the form from the shared Desc record, and lets the user pick a new
' state and county. It then appends one pipe-delimited line to CTFile.txt in the application data
' folder. The combos cascade: a country change reloads the state list, a state change reloads the
' county list, and a county change looks up the county code. OK sets Tag to "Okay" and keeps the
' dialog open; Cancel and Escape set Tag to "" and hide it, so a caller can read Tag afterwards.
' The Google view writes a KML file from Desc and opens it through the shell.
Option Strict Off
Option Explicit On
Friend Class dlgChangeCounty
    Inherits System.Windows.Forms.Form

    'this procedure clears all text and combo boxes and makes the controls visible
    Sub Clearform()
        Dim Control As System.Windows.Forms.Control
        Dim TheType As String
        ' Me.Controls holds only direct children, so controls nested inside a container are not
        ' reached. Matching uses the run-time class name from TypeName, so a subclass of TextBox
        ' or ComboBox is skipped.
        For Each Control In Me.Controls
            TheType = TypeName(Control)
            If TheType = "TextBox" Or TheType = "ComboBox" Then
                Control.Text = ""
                Control.Visible = True
                ' The system colours Window and WindowText replace the gray
                ' read-only look.
                Control.BackColor = System.Drawing.SystemColors.Window
                Control.ForeColor = System.Drawing.SystemColors.WindowText
            ElseIf TheType = "Frame" Or TheType = "Label" Or TheType = "CommandButton" Then
                Control.Visible = True
            End If
        Next Control
    End Sub

    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click

        ' Clearing before hiding means the next Show starts with empty fields, and the empty Tag
        ' tells the caller nothing was submitted.
        Call Clearform()
        Me.Tag = ""
        Me.Hide()
    End Sub

    Private Sub cboName_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCountyName.DropDownClosed, cboState.DropDownClosed, cboCountry.DropDownClosed
        On Error Resume Next

        ' After a pick from any of the three lists, Tab moves focus on, which fires that combo's
        ' Leave handler (uppercase, truncation or county-code lookup). Resume Next ignores a
        ' failure of SendKeys.
        SendKeys.Send("{tab}")
    End Sub

    Private Sub cboCountyName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCountyName.KeyPress
        ' Key filtering is handed to CheckKeyPress, the same call the PID box uses.
        Call CheckKeyPress(e, 3)
    End Sub

    ''' <summary>
    ''' Handling Leave as well as selection means a typed county name also gets its code, not only a
    ''' picked one.
    ''' </summary>
    Private Sub cboCountyName_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCountyName.SelectedIndexChanged, cboCountyName.Leave
        Dim StateFullName, Code, CoName As String

        StateFullName = "" : Code = "" : CoName = ""
        StateFullName = cboState.Text
        CoName = Trim(cboCountyName.Text)
        ' Arguments go as state, county name, code; the third variable is read back into the code
        ' box, so that box shows whatever GetStateCo leaves there.
        Call GetStateCo(StateFullName, CoName, Code)
        txtCoNum.Text = Code
    End Sub

    Private Sub cboState_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboState.SelectedIndexChanged, cboState.TextChanged
        On Error GoTo ErrHandler
        ' Only the first two characters are kept, so a list entry such as "TX Texas" becomes "TX"
        ' before the county list for that state is loaded.
        cboState.Text = Strings.Left(cboState.Text, 2)

        LoadComboRegion(cboCountyName, "County", cboState.Text)
        Exit Sub
ErrHandler:
        MsgBox(Err.Description)
    End Sub

    Private Sub cboState_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboState.Leave
        ' TextChanged only truncates; leaving also uppercases, so a typed "tx" ends as "TX".
        cboState.Text = Strings.Left(UCase(cboState.Text), 2)
    End Sub

    Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
        Call Clearform()
    End Sub

    Private Sub cmdGoogleView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoogleView.Click
        Dim SubDir As String
        Dim FName As Integer
        Dim KMLFile As String
        Dim KMLPath As String
        Dim Rec1(5) As String
        Dim Lon, Lat As String
        Dim tLat, tLon, LatRad, LonRad As Double
        Dim Desig As String, StampDate As String
        Dim Pid As String
        Dim H1, H2 As String
        Dim StatusLine As String
        Dim Temp As String

        On Error GoTo ErrHandler
        'Get gridpoint coords
        Desig = Trim(Desc.Designation)
        Lat = Trim(Desc.Latitude)
        Lon = Trim(Desc.Longitude)
        H1 = Desc.Hemi1
        H2 = Desc.Hemi2
        Pid = Trim(txtPid.Text)

        ' The same file name is reused, and opening it in Output mode replaces any earlier
        ' contents.
        KMLPath = gblAppDataFolder & "Dsdata.kml"
        FName = FreeFile()
        StatusLine = "Creating KML File"
        FileOpen(FName, KMLPath, OpenMode.Output)
        Call GoogleHdr(FName)

        'Convert gridpoint lat lon to decimal degree location
        '30 degrees, 50 minutes, 10.4333 seconds
        'Example -85.6428117
        LatRad = DMSToRad(Lat)
        LonRad = DMSToRad(Lon)

        tLat = RadToDeg(LatRad)
        ' Southern latitudes become negative, so 30°50'10.4333" S gives about -30.836.
        If H1 = "S" Then tLat = -tLat

        tLon = RadToDeg(LonRad)
        ' Western longitudes become negative in the same way, giving values like the -85.64 shown
        ' above.
        If H2 = "W" Then tLon = -tLon

        Call GoogleLookAt(FName, tLat, tLon, 250.0, 0.0, 0.0)

        'Write placemark data
        If Temp <> "" Then GoTo ErrHandler

        StatusLine = "Place Point In Google Earth"
        Call GooglePlacePt(FName, Desig, Pid, Desig, H1, Lat, H2, Lon, Desc.OHt, Desc.HOrder, Desc.VOrder, Desc.VSource, "Web", "", Rec1, Desc.SurfMkr, Desc.SurfSet, Desc.Stamping, Desc.StabOver, Desc.Condition, "", StampDate, "", Temp)
        ' GooglePlacePt reports problems through Temp rather than by raising, so a non-empty Temp
        ' is sent to the handler, which shows it after Err.Description.
        If Temp <> "" Then GoTo ErrHandler

        ' These end the Document and kml elements so Google Earth can read the file.
        PrintLine(FName, "</Document>")
        PrintLine(FName, "</kml>")
        FileClose(FName)

        'Start Google Earth
        StatusLine = "Start Google Earth"
        SubDir = gblAppDataFolder
        KMLFile = "Dsdata.kml"
        ' The "open" verb with the file name and its folder as working directory lets the .kml
        ' association start the viewer; 1 asks for a normally shown window.
        Call ShellExecute(Me.Handle.ToInt32, "open", KMLFile, vbNullString, SubDir, 1)
        Exit Sub

ErrHandler: 'Process error
        ' FileClose with no arguments closes every file opened with FileOpen, so the KML handle is
        ' released even when writing stopped partway.
        FileClose()
        MsgBox(Err.Description & vbNewLine & Temp, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, StatusLine)
    End Sub

    Private Sub dlgChangeCounty_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a normal window is saved, so minimized or maximized coordinates are never stored;
        ' negative coordinates are skipped as well.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            ' Two-monitor setups use separate keys (Top2/Left2) so the two layouts do not
            ' overwrite each other; Load reads the same keys.
            If gblMonitors = 2 Then
                If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top2", Me.Top.ToString)
                If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left2", Me.Left.ToString)
            Else
                If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top", Me.Top.ToString)
                If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left", Me.Left.ToString)
            End If
        End If
    End Sub

    Private Sub dlgChangeCounty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = e.KeyCode
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Escape
                ' Escape acts like Cancel but does not call Clearform, so the entered values are
                ' still there when the dialog is shown again.
                KeyCode = 0
                Me.Tag = ""
                Me.Hide()
            Case System.Windows.Forms.Keys.F1 ' Display associated Help topic
                KeyCode = 0
                System.Windows.Forms.Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\OblaLor.chm", HelpNavigator.Topic, "SubmitStCoChange.htm")
        End Select
    End Sub

    Private Sub dlgChangeCounty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        Select Case KeyAscii
            Case 39 To 57 'Numbers, Letters
            Case 65 To 90 'Capital letters
            Case 97 To 122 'Small letters to caps
                ' Lowercase becomes uppercase by subtracting 32, e.g. "a" (97) becomes "A" (65).
                KeyAscii = KeyAscii - 32
            Case 0, 8, 32 'Backspace
            ' Keys.Enter is 13, so a carriage return passes through unchanged.
            Case System.Windows.Forms.Keys.Enter
            Case Else
                Beep()
                KeyAscii = 0
        End Select
        e.KeyChar = Chr(KeyAscii)
        ' A rejected key is turned into 0 and marked handled, so it is dropped after the beep.
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub dlgChangeCounty_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Me.Icon = frmMain.Icon
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            If gblMonitors = 2 Then
                ' Val turns a missing or non-numeric setting into 0, so a first run opens at the
                ' top-left corner.
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top2", "0")))
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left2", "0")))
            Else
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top", "0")))
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left", "0")))
            End If
        End If

        ' Saved positions beyond 768 down or 1024 across are reset to 0 so the window is not
        ' placed off a smaller screen.
        If Me.Top > 768 Then Me.Top = 0
        If Me.Left > 1024 Then Me.Left = 0

        LoadComboRegion(cboCountry, "Country", "")
        ' States start with the US list, matching the two-letter country codes the other combos
        ' use.
        LoadComboRegion(cboState, "State", "US")
        Exit Sub
ErrHandler:
        FileClose()
        MsgBox(Err.Description)
    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click

        On Error GoTo ErrHandler
        Dim GridFile As Short
        Dim Dx, Dy As Double
        Dim NewLine As String
        Dim Temp As String
        Dim Country As String

        ' The country is derived from the state text, so county checks below apply only when that
        ' state maps to "US".
        Call GetCountry(cboState.Text, Country)

        If Trim(txtPid.Text) = "" Then
            MsgBox("PID required!")
            Exit Sub
        End If
        If Trim(cboState.Text) = "" Then
            MsgBox("State required!")
            Exit Sub
        End If

        If Country = "US" Then
            If Trim(cboCountyName.Text) = "" Then
                MsgBox("County required!")
                Exit Sub
            End If
            If isValidCounty(cboState.Text, cboCountyName.Text) = False Then
                MsgBox("Invalid state/county combination!")
                Exit Sub
            End If

            ' Mid from position 2 drops the hemisphere letter that txtPid_Leave put in front, e.g.
            ' "N30 50 10.4" becomes "30 50 10.4". If DMSToRad raises on a bad value, control goes
            ' to the handler before anything is written.
            Temp = Mid(txtLatitude.Text, 2)
            Dy = DMSToRad(Temp)
            Temp = Mid(txtLongitude.Text, 2)
            Dx = DMSToRad(Temp)
        End If
        Me.Tag = "Okay"
        ' Field order is PID, designation, latitude, longitude (both with their hemisphere
        ' letter), two-letter state, county code.
        NewLine = txtPid.Text & "|" & txtDesignation.Text & "|" & txtLatitude.Text & "|" & txtLongitude.Text & "|" & Strings.Left(cboState.Text, 2) & "|" & txtCoNum.Text
        GridFile = FreeFile()
        ' Append creates the file if it is missing and adds to its end, so each OK adds exactly
        ' one line; repeated PIDs are not checked.
        FileOpen(GridFile, gblAppDataFolder & "CTFile.txt", OpenMode.Append)

        PrintLine(GridFile, NewLine)
        FileClose(GridFile)

        NewLine = ""
        ' The form stays open after a save, ready for the next PID.
        Call Clearform()
        Exit Sub

ErrHandler: 'Process error
        FileClose()
        MsgBox(Err.Description)
    End Sub

    Private Sub txtPID_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPid.KeyPress
        Call CheckKeyPress(e, 3)
    End Sub

    Private Sub txtPid_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPid.Leave
        Dim Temp As String
        Dim State, Code, CoNum, Pid As String

        On Error GoTo ErrHandler
        Pid = Trim(txtPid.Text)
        ' An empty PID leaves every field as it is.
        If Pid = "" Then Exit Sub

        If isValidPID(Pid) = False Then
            MsgBox("Invalid PID!", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' LoadDescFromIDB fills the shared Desc record and reports failure as text in Temp, which
        ' is checked next.
        LoadDescFromIDB(Pid, True, False, True, False, gblTimeOut, Temp)

        If Temp <> "" Then GoTo ErrHandler
        txtDesignation.Text = Trim(Desc.Designation)
        txtLatitude.Text = Desc.Hemi1 & Trim(Desc.Latitude)
        txtLongitude.Text = Desc.Hemi2 & Trim(Desc.Longitude)
        ' Country is set before state and state before county, because each assignment fires a
        ' TextChanged handler that reloads the next list; setting them in another order would load
        ' the wrong lists.
        cboCountry.Text = Desc.Country

        cboState.Text = Desc.State
        cboCountyName.Text = Trim(Desc.County)

        txtStamping.Text = Trim(Desc.Stamping)

        State = Desc.State
        Code = Trim(Desc.County)
        ' Here the county name is passed in the middle argument and the code comes back in CoNum,
        ' the same order the county handler uses.
        Call GetStateCo(State, Code, CoNum)
        txtCoNum.Text = CoNum

        ' The Google view needs both coordinates, so its button appears only when both are
        ' present.
        If Trim(Desc.Latitude) <> "" And Trim(Desc.Longitude) <> "" Then
            cmdGoogleView.Visible = True
        Else
            cmdGoogleView.Visible = False
        End If
        Exit Sub
ErrHandler: ' Process error
        FileClose()
        MsgBox(Err.Description & vbNewLine & Temp)
    End Sub

    Private Sub cboCountry_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCountry.Leave
        cboCountry.Text = Strings.Left(UCase(cboCountry.Text), 2)
    End Sub

    Private Sub cboCountry_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCountry.TextChanged
        On Error Resume Next
        cboCountry.Text = Strings.Left(cboCountry.Text, 2)
        ' Changing the country code reloads the state list for that country, which in turn reloads
        ' counties through the state handler.
        LoadComboRegion(cboState, "State", cboCountry.Text)
    End Sub

    Private Sub txtPid_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPid.TextChanged
    End Sub
End Class
