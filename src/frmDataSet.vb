' Dialog form for entering data-set details. Per-control key handlers filter typing, mostly by
' passing a mode code to the shared CheckKeyPress routine. Leaving the agency-group box cuts it to
' one letter and uses that letter to load the agency list from Contrib.dat. The Compute button
' reads coordinate limits from DesFile, rounds them to whole arc-seconds, and fills the limit,
' hemisphere and elevation boxes. Errors close open files and report in a message box.
Option Strict Off
Option Explicit On

Partial Friend Class frmDataSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The controls are declared WithEvents so the Handles clauses below can bind to their events.
    ''' </summary>
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents txtDtComp As System.Windows.Forms.TextBox
    Public WithEvents txtDtStart As System.Windows.Forms.TextBox
    Public WithEvents cboEllipsoid As System.Windows.Forms.ComboBox
    Public WithEvents lblSMn As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents lblFlat As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents lblSM As System.Windows.Forms.Label
    Public WithEvents lblSemiMajor As System.Windows.Forms.Label
    Public WithEvents lblDtComp As System.Windows.Forms.Label
    Public WithEvents lblDtStart As System.Windows.Forms.Label
    Public WithEvents lblEllipsoid As System.Windows.Forms.Label
    Public WithEvents cboHClass As System.Windows.Forms.ComboBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents cboHOrder As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cboHDatum As System.Windows.Forms.ComboBox
    Public WithEvents lblHDatum As System.Windows.Forms.Label
    Public WithEvents cboVDatum As System.Windows.Forms.ComboBox
    Public WithEvents lblVDatum As System.Windows.Forms.Label
    Public WithEvents cboVClass As System.Windows.Forms.ComboBox
    Public WithEvents cboVOrder As System.Windows.Forms.ComboBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblClass As System.Windows.Forms.Label
    Public WithEvents txtGPSStart As System.Windows.Forms.TextBox
    Public WithEvents lblGPSStart As System.Windows.Forms.Label
    Public WithEvents txtGPSEnd As System.Windows.Forms.TextBox
    Public WithEvents lblGPSComp As System.Windows.Forms.Label
    Public WithEvents txtComment As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Selects all text when the box gets focus, so the first keystroke replaces the old value
    ''' instead of adding to it.
    ''' </summary>
    Private Sub cboAccType_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAccType.Enter
        cboAccType.SelectionStart = 0
        cboAccType.SelectionLength = Len(cboAccType.Text)
    End Sub

    ''' <summary>
    ''' Each of the following handlers passes a different mode code to CheckKeyPress, which checks
    ''' the key. Controls are grouped by the kind of input they take.
    ''' </summary>
    Private Sub Box_KeyPressDigitsOnly(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDtComp.KeyPress, txtDtStart.KeyPress, cboHOrder.KeyPress, cboVOrder.KeyPress, txtGPSStart.KeyPress, txtGPSEnd.KeyPress
        CheckKeyPress(eventArgs, 1)
    End Sub

    Private Sub Box_KeyPressDigitsDecSign(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxEl.KeyPress, txtMaxLon.KeyPress, txtMinLon.KeyPress, txtMaxLat.KeyPress, txtMinLat.KeyPress
        CheckKeyPress(eventArgs, 2)
    End Sub

    Private Sub Box_KeyPressLettersAndDigits(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboAgency.KeyPress, txtLine.KeyPress, txtAccession.KeyPress, txtJobCode.KeyPress, cboEllipsoid.KeyPress, cboHOrder.KeyPress, cboHDatum.KeyPress, cboVDatum.KeyPress, cboVOrder.KeyPress
        CheckKeyPress(eventArgs, 3)
    End Sub

    Private Sub Box_KeyPressLettersOnly(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCOPInit.KeyPress, cboState.KeyPress, cboAgcyGrp.KeyPress, cboAccType.KeyPress
        CheckKeyPress(eventArgs, 4)
    End Sub

    Private Sub Box_KeyPressAllChar(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCOPName.KeyPress
        CheckKeyPress(eventArgs, 8)
    End Sub

    ''' <summary>
    ''' Keeps only the first character of the chosen item, so the box holds a single group letter
    ''' rather than the whole list entry.
    ''' </summary>
    Private Sub cboAgcyGrp_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAgcyGrp.SelectedIndexChanged
        cboAgcyGrp.Text = Microsoft.VisualBasic.Left(cboAgcyGrp.Text, 1)
    End Sub

    ''' <summary>
    ''' The group letter chosen here decides which agencies cboAgency lists. Choosing another group
    ''' and leaving the box reloads that list.
    ''' </summary>
    Private Sub cboAgcyGrp_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAgcyGrp.Leave
        Dim dum As String = ""
        Dim sCat As String = ""
        Dim sSubCat As String = ""

        On Error GoTo leave_error

        ' The box is cut to one letter again because typed text does not go through
        ' SelectedIndexChanged.
        cboAgcyGrp.Text = Microsoft.VisualBasic.Left(cboAgcyGrp.Text, 1)
        sCat = cboAgcyGrp.Text
        ' Loads cboAgency from Contrib.dat in the support-file folder, filtered by the one-letter
        ' category. The dum string is added to the error message if the load fails.
        LoadComboCat((SupportFilePath & "Contrib.dat"), cboAgency, sCat, 1, 1, 2, 6, 8, 60, dum)
        sSubCat = cboAgency.Text
        cboAgency.Text = sSubCat
        Exit Sub
leave_error:
        ' FileClose with no arguments closes every file opened with FileOpen, so a file left open
        ' by a failed load is not held.
        FileClose()
        MsgBox(Err.Description & vbCrLf & dum, vbExclamation, "Agency Group Box Lost Focus")
    End Sub

    ''' <summary>
    ''' Allows only the N/S hemisphere letters. NUL and backspace (8) pass unchanged, and Return
    ''' sends a Tab to move to the next control. Lower-case n (110) or s (115) minus 32 gives N (78)
    ''' or S (83), so 's' is stored as 'S'. Any other key beeps and is dropped.
    ''' </summary>
    Private Sub cboMaxHemi1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboMaxHemi1.KeyPress
        Dim keyAscii As Integer = Asc(eventArgs.KeyChar)
        Select Case keyAscii
            Case 0, 8
            Case System.Windows.Forms.Keys.Return
                System.Windows.Forms.SendKeys.Send("{tab}")
                keyAscii = 0

            Case 110, 115
                keyAscii = keyAscii - 32
            Case 78, 83
            Case Else
                Beep()
                keyAscii = 0
        End Select
        ' A zero code becomes Chr(0) and is marked Handled, so the rejected or Return key never
        ' reaches the combo box.
        eventArgs.KeyChar = Chr(keyAscii)
        If keyAscii = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter for the E/W letters: lower-case e (101) or w (119) minus 32 gives E (69) or W
    ''' (87).
    ''' </summary>
    Private Sub cboMaxHemi2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboMaxHemi2.KeyPress
        Dim keyAscii As Integer = Asc(eventArgs.KeyChar)
        Select Case keyAscii
            Case 0, 8
            Case System.Windows.Forms.Keys.Return
                System.Windows.Forms.SendKeys.Send("{tab}")
                keyAscii = 0

            Case 101, 119
                keyAscii = keyAscii - 32
            Case 69, 87
            Case Else
                Beep()
                keyAscii = 0
        End Select
        eventArgs.KeyChar = Chr(keyAscii)
        If keyAscii = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Same N/S filter as cboMaxHemi1, applied to the minimum-limit hemisphere.
    ''' </summary>
    Private Sub cboMinHemi1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboMinHemi1.KeyPress
        Dim keyAscii As Integer = Asc(eventArgs.KeyChar)
        Select Case keyAscii
            Case 0, 8
            Case System.Windows.Forms.Keys.Return
                System.Windows.Forms.SendKeys.Send("{tab}")
                keyAscii = 0

            Case 110, 115
                keyAscii = keyAscii - 32
            Case 78, 83
            Case Else
                Beep()
                keyAscii = 0
        End Select
        eventArgs.KeyChar = Chr(keyAscii)
        If keyAscii = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Same E/W filter as cboMaxHemi2, applied to the minimum-limit hemisphere.
    ''' </summary>
    Private Sub cboMinHemi2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboMinHemi2.KeyPress
        Dim keyAscii As Integer = Asc(eventArgs.KeyChar)
        Select Case keyAscii
            Case 0, 8
            Case System.Windows.Forms.Keys.Return
                System.Windows.Forms.SendKeys.Send("{tab}")
                keyAscii = 0
            Case 101, 119
                keyAscii = keyAscii - 32
            Case 69, 87
            Case Else
                Beep()
                keyAscii = 0
        End Select
        eventArgs.KeyChar = Chr(keyAscii)
        If keyAscii = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub cboVOrder_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If cboVOrder.Text = "3" Then
            MsgBox("*** Warning! ***" & vbCrLf & "NGS Does not accept third order work! ***", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' The dialog is shown modally. A non-empty Tag afterwards means it produced shift values,
    ''' which are copied in before the dialog is closed.
    ''' </summary>
    Private Sub cmdCompShift_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCompShift.Click
        dlgLatLonShift.ShowDialog(Me)
        If dlgLatLonShift.Tag <> "" Then
            txtShiftLat.Text = dlgLatLonShift.txtShiftLat.Text
            txtShiftLon.Text = dlgLatLonShift.txtShiftLon.Text
        End If
        dlgLatLonShift.Close()
    End Sub

    ''' <summary>
    ''' The two arrays hold 10000 elements each (indexes 0 to 9999) and are filled or used by
    ''' GetLatLonLimits.
    ''' </summary>
    Private Sub cmdCompute_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCompute.Click
        Dim EWPolRad(9999) As Double
        Dim NSPolRad(9999) As Double
        Dim dMaxElev As Double
        Dim dMinLat, dMaxLat, dMinLon, dMaxLon As Double
        Dim sNS As String = "", sEW As String = "" 'The values are N, S, E, or W
        Dim NSorEW As Double
        Dim dAns As Double
        Dim sLat, sLon As String
        sLat = ""
        sLon = ""

        On Error GoTo LimitsError
        ' Fills the min/max latitude and longitude in degrees, the maximum elevation and the
        ' hemisphere letters.
        GetLatLonLimits(DesFile, dMinLat, dMinLon, dMaxLat, dMaxLon, dMaxElev, sNS, sEW, EWPolRad, NSPolRad)
        ' Rounds the maximum outward to the next whole arc-second: 38.50012 degrees is 138600.432
        ' seconds, Int gives 138600, plus 1 gives 138601, then divided by 3600 gives about
        ' 38.500278 degrees. Even an exact whole second is pushed up by one.
        dMaxLat *= 3600
        dMaxLat = Int(dMaxLat)
        dMaxLat += 1
        dMaxLat /= 3600
        dAns = DegToRad(dMaxLat)
        RadToDMS(dAns, sLat, 4, 0, False, False)
        txtMaxLat.Text = sLat
        ' The minimum is only floored to a whole arc-second, with no added second, so the limits
        ' enclose the data.
        dMinLat *= 3600
        dMinLat = Int(dMinLat)
        dMinLat /= 3600
        dAns = DegToRad(dMinLat)
        RadToDMS(dAns, sLat, 4, 0, False, False)
        txtMinLat.Text = sLat
        dMaxLon *= 3600
        dMaxLon = Int(dMaxLon)
        dMaxLon += 1
        dMaxLon /= 3600
        NSorEW = DegToRad(dMaxLon)
        RadToDMS(NSorEW, sLon, 4, 0, False, True)
        txtMaxLon.Text = sLon
        ' A six-character longitude string gets a leading zero, making it seven characters.
        If Len(txtMaxLon.Text) = 6 Then txtMaxLon.Text = "0" & txtMaxLon.Text
        dMinLon *= 3600
        dMinLon = Int(dMinLon)
        dMinLon /= 3600
        NSorEW = DegToRad(dMinLon)
        ' The longitude conversions pass True as the last RadToDMS argument and the latitude
        ' conversions pass False.
        RadToDMS(NSorEW, sLon, 4, 0, False, True)
        txtMinLon.Text = sLon
        If Len(txtMinLon.Text) = 6 Then txtMinLon.Text = "0" & txtMinLon.Text
        ' One N/S letter and one E/W letter from GetLatLonLimits are used for both the minimum and
        ' maximum limits.
        cboMinHemi1.Text = sNS
        cboMaxHemi1.Text = sNS
        cboMinHemi2.Text = sEW
        cboMaxHemi2.Text = sEW
        ' Three decimals with at least one integer digit: 12.3456 becomes "12.346" and 0.5 becomes
        ' "0.500".
        txtMaxEl.Text = dMaxElev.ToString("###0.000")
        Exit Sub
LimitsError:
        ' Closes any file GetLatLonLimits left open before reporting the error.
        FileClose()
        MsgBox(Err.Description, , "Compute Project Limits")
    End Sub
End Class
