''' <summary>
''' Collects search criteria for a lookup and hands them back through the shared arrCriteria array.
''' Each input control's Tag holds its index in that array, and labels share the index of their
''' field. SetUpForm copies stored values into the fields and shows only those with a value, and OK
''' writes the fields back. On OK, the type and stability choices become short codes before the form
''' hides with Tag set to "OK". Window position and the country, state and county choices are saved
''' as settings and restored on Load; the three region lists are filtered in that order.
''' </summary>
Friend Class dlgSelectionCriteria
    Inherits System.Windows.Forms.Form
    Public strMethod As String
    Public strType As String

    Public Sub SetUpForm()

        Dim ctlWindowObject As System.Windows.Forms.Control
        Dim intCriterionNumber As Integer

        ' Only controls with a non-empty Tag take part, and that Tag is converted to the
        ' arrCriteria index. Reading arrCriteria here means it must be filled before this is
        ' called.
        For Each ctlWindowObject In Me.Controls

            If ctlWindowObject.Tag <> "" Then
                intCriterionNumber = ctlWindowObject.Tag
                ' A field shows the stored value and is hidden when that value is empty, so
                ' criteria not in use disappear.
                If TypeOf ctlWindowObject Is System.Windows.Forms.ComboBox Or TypeOf ctlWindowObject Is System.Windows.Forms.TextBox Then
                    ctlWindowObject.Text = arrCriteria(intCriterionNumber)
                    If arrCriteria(intCriterionNumber) <> "" Then
                        ctlWindowObject.Visible = True
                    Else
                        ctlWindowObject.Visible = False
                    End If

                ElseIf TypeOf ctlWindowObject Is System.Windows.Forms.Label Then
                    If arrCriteria(intCriterionNumber) <> "" Then
                        ctlWindowObject.Visible = True
                    Else
                        ctlWindowObject.Visible = False
                    End If

                End If
            End If

        Next

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' An empty Tag tells the caller to ignore arrCriteria. Hide rather than Close keeps the
        ' instance for reuse.
        Me.Tag = ""
        Me.Hide()
    End Sub

    Private Sub dlgSelectionCriteria_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Position is saved only in the normal state, because minimized or maximized coordinates
        ' are not useful to restore. Negative values are also skipped.
        If Me.WindowState = FormWindowState.Normal Then
            ' Separate keys are used when gblMonitors is 2, matching the keys Load reads, so each
            ' layout keeps its own position.
            If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, If(gblMonitors = 2, "Top2", "Top"), Me.Top.ToString)
            If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, If(gblMonitors = 2, "Left2", "Left"), Me.Left.ToString)
        End If

    End Sub

    Private Sub dlgSelectionCriteria_Leave(sender As Object, e As System.EventArgs) Handles Me.Leave
        ' These saved values become the starting text of the three region combos the next time the
        ' form loads.
        SaveSetting(My.Application.Info.Title, "Settings", "Country", cboCountry.Text)
        SaveSetting(My.Application.Info.Title, "Settings", "State", cboState.Text)
        SaveSetting(My.Application.Info.Title, "Settings", "County", cboCounty.Text)
    End Sub

    Private Sub dlgSelectionCriteria_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = frmMain.Icon

        Dim strTask As String = ""

        ' Any failure in loading jumps to LoadError, which closes open files and shows the error
        ' text; strTask is never changed, so only the description appears.
        On Error GoTo LoadError
        Select Case Me.WindowState
            Case FormWindowState.Normal
                If gblMonitors = 2 Then
                    Me.Top = Val(GetSetting(My.Application.Info.Title, Me.Name, "Top2", "0"))
                    Me.Left = Val(GetSetting(My.Application.Info.Title, Me.Name, "Left2", "0"))
                Else
                    Me.Top = Val(GetSetting(My.Application.Info.Title, Me.Name, "Top", "0"))
                    Me.Left = Val(GetSetting(My.Application.Info.Title, Me.Name, "Left", "0"))
                End If
        End Select
        ' A saved Top above 768 or a Left above 1024 is reset to 0 so the form is not placed off
        ' screen.
        If Me.Top > 768 Then Me.Top = 0
        If Me.Left > 1024 Then Me.Left = 0

        ' Country defaults to "US" when nothing is saved; State and County default to empty.
        cboCountry.Text = GetSetting(My.Application.Info.Title, "Settings", "Country", "US")
        cboState.Text = GetSetting(My.Application.Info.Title, "Settings", "State")
        cboCounty.Text = GetSetting(My.Application.Info.Title, "Settings", "County")

        ' Order matters here: states are filtered by the country text and counties by the state
        ' text, so each list is loaded after the one it depends on.
        LoadComboRegion(cboCountry, "Country", "")
        LoadComboRegion(cboState, "State", cboCountry.Text)
        LoadComboRegion(cboCounty, "County", cboState.Text)

        ' These strings must match the Case labels in OKButton_Click exactly, or the choice stays
        ' as raw text instead of a code.
        cboType.Items.Clear()
        cboType.Items.Add("ANY TYPE")
        cboType.Items.Add("HORIZONTAL")
        cboType.Items.Add("HORIZONTAL A")
        cboType.Items.Add("HORIZONTAL B")
        cboType.Items.Add("HORIZONTAL 1")
        cboType.Items.Add("HORIZONTAL 2")
        cboType.Items.Add("PACS & SACS")
        cboType.Items.Add("VERTICAL")
        cboType.Items.Add("VERTICAL - NAVD88 ONLY")
        cboType.Items.Add("VERTICAL 1")
        cboType.Items.Add("VERTICAL 2")
        cboType.Items.Add("VERTICAL GPS")
        cboType.Items.Add("CORS")
        cboType.Items.Add("GPS")
        cboType.Items.Add("GPS HT MOD")
        cboType.Items.Add("GPS ON BMS")
        cboType.Items.Add("WISCONSIN HT MOD")
        cboType.Items.Add("FBN/CBN")
        cboType.Items.Add("TIDAL")
        cboType.Items.Add("DESTROYED")
        cboType.Items.Add("VERTICAL W/SCALED H POS")
        cboType.Text = "ANY TYPE"

        cboStab.Items.Clear()
        cboStab.Items.Add("ANY STABILITY")
        cboStab.Items.Add("A STABILITY ONLY")
        cboStab.Items.Add("B STABILITY OR BETTER")
        cboStab.Items.Add("C STABILITY OR BETTER")
        cboStab.Items.Add("D STABILITY OR BETTER")
        cboStab.Text = "ANY STABILITY"

        Exit Sub

LoadError:
        FileClose()
        MsgBox(Err.Description & vbNewLine & strTask)

    End Sub

    Private Sub Box_KeyPress(ByVal sender As Object,
                                ByVal e As KeyPressEventArgs) Handles _
                                txtStartPID.KeyPress,
                                txtEndPID.KeyPress,
                                txtOffset.KeyPress,
                                txtLat.KeyPress, txtLon.KeyPress,
                                txtRadius.KeyPress, txtProjID.KeyPress,
                                cboType.KeyPress, cboState.KeyPress,
                                cboCounty.KeyPress, cboStab.KeyPress,
                                txtDesig.KeyPress
        'PURPOSE: Add character validation to text boxes to limit entries.

        Dim intAscii As Short
        Dim intFunctionType As Short
        Dim intCriterionNumber As Short

        intAscii = Asc(e.KeyChar)
        ' The Tag is read late-bound and chooses the mode passed to CheckKeyPress. For example,
        ' Tag 6 gives mode 3 and Tag 11 gives mode 2; tags not listed, such as 5 or 8, get mode 8.
        intCriterionNumber = CInt(sender.tag)

        Select Case intCriterionNumber
            Case 0, 6, 9, 10
                intFunctionType = 3
            Case 1, 7
                intFunctionType = 4
            Case 2, 3
                intFunctionType = 5
            Case 4, 11
                intFunctionType = 2
            Case Else
                intFunctionType = 8
        End Select

        CheckKeyPress(e, intFunctionType)

        ' intAscii holds the key as first pressed, so a NUL or Enter is swallowed whatever
        ' CheckKeyPress did to e.
        If intAscii = 0 Or intAscii = 13 Then e.Handled = True

    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click

        Dim ctlWindowObject As Control
        Dim intCriterionNumber As Integer

        ' An error on any line is passed over and the loop moves on to the next control.
        On Error Resume Next

        For Each ctlWindowObject In Me.Controls
            If TypeOf ctlWindowObject Is TextBox Or
           TypeOf ctlWindowObject Is ComboBox Then

                intCriterionNumber = ctlWindowObject.Tag
                ' The raw text is stored first. For tags 6 and 7 it is then replaced by a code
                ' from the table below.
                arrCriteria(intCriterionNumber) = ctlWindowObject.Text

                If intCriterionNumber = 6 Or intCriterionNumber = 7 Then
                    ' Tags 6 and 7 share one Select, so type texts write index 6 and stability
                    ' texts write index 7. Several labels share a code: "GPS" and "GPS ON BMS"
                    ' both give "H-G", and three vertical entries give "V-0".
                    Select Case ctlWindowObject.Text
                        Case "ANY TYPE" : arrCriteria(6) = "X-0"
                        Case "CORS" : arrCriteria(6) = "COR"
                        Case "DESTROYED" : arrCriteria(6) = "D-D"
                        Case "FBN/CBN" : arrCriteria(6) = "F-C"
                        Case "GPS" : arrCriteria(6) = "H-G"
                        Case "GPS ON BMS" : arrCriteria(6) = "H-G"
                        Case "GPS HT MOD" : arrCriteria(6) = "GP2"
                        Case "HORIZONTAL" : arrCriteria(6) = "H-0"
                        Case "HORIZONTAL A" : arrCriteria(6) = "H-A"
                        Case "HORIZONTAL B" : arrCriteria(6) = "H-B"
                        Case "HORIZONTAL 1" : arrCriteria(6) = "H-1"
                        Case "HORIZONTAL 2" : arrCriteria(6) = "H-2"
                        Case "PACS & SACS" : arrCriteria(6) = "P-S"
                        Case "TIDAL" : arrCriteria(6) = "TID"
                        Case "VERTICAL" : arrCriteria(6) = "V-0"
                        Case "VERTICAL - NAVD88 ONLY" : arrCriteria(6) = "V-0"
                        Case "VERTICAL 1" : arrCriteria(6) = "V-1"
                        Case "VERTICAL 2" : arrCriteria(6) = "V-2"
                        Case "VERTICAL GPS" : arrCriteria(6) = "V-G"
                        Case "WISCONSIN HT MOD" : arrCriteria(6) = "MOD"
                        Case "VERTICAL W/SCALED H POS" : arrCriteria(6) = "V-0"

                        Case "ANY STABILITY" : arrCriteria(7) = "0"
                        Case "A STABILITY ONLY" : arrCriteria(7) = "A"
                        Case "B STABILITY OR BETTER" : arrCriteria(7) = "B"
                        Case "C STABILITY OR BETTER" : arrCriteria(7) = "C"
                        Case "D STABILITY OR BETTER" : arrCriteria(7) = "D"

                        ' Unknown stability text clears index 7. Unknown type text leaves the raw
                        ' text in index 6.
                        Case Else
                            If intCriterionNumber = 7 Then
                                arrCriteria(7) = ""
                            End If
                    End Select

                End If
            End If
        Next

        ' "OK" tells the caller to use arrCriteria. Cancel sets "", and the caller sets "" before
        ' showing, so the close box leaves it. Hide keeps the form alive so it can be shown again.
        Me.Tag = "OK"
        Me.Hide()

    End Sub

    Private Sub cboState_Leave(sender As Object, e As EventArgs) Handles cboState.Leave
        ' The text is cut to its first two characters before counties are reloaded for that value,
        ' so the stored state is always at most two characters.
        cboState.Text = Strings.Left(cboState.Text, 2)
        LoadComboRegion(cboCounty, "County", Strings.Left(cboState.Text, 2))
    End Sub

    Private Sub cbo_DropDownClosed(sender As Object, e As System.EventArgs) Handles cboCountry.DropDownClosed, cboCounty.DropDownClosed, cboState.DropDownClosed, cboStab.DropDownClosed, cboType.DropDownClosed
        ' Sending Tab moves focus on after a pick, which fires the Leave handlers that trim the
        ' text and reload the dependent list.
        SendKeys.Send("{TAB}")
    End Sub

    Private Sub cboCountry_Leave(sender As Object, e As EventArgs) Handles cboCountry.Leave
        ' Like the state handler: the country is cut to two characters and the state list is
        ' reloaded for it. This does not refresh the county list.
        cboCountry.Text = Strings.Left(cboCountry.Text, 2)
        LoadComboRegion(cboState, "State", Strings.Left(cboCountry.Text, 2))
    End Sub

    Private Sub cboCounty_Leave(sender As Object, e As EventArgs) Handles cboCounty.Leave
        ' Unlike country and state, the county is only trimmed and keeps its full length.
        cboCounty.Text = Trim(cboCounty.Text)
    End Sub

    Private Sub txtLat_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtLat.Validating
        'PURPOSE: Verify input enterd is a Latitude in format NDDMMSS

        Dim strWorkString As String
        Dim strTempString As String
        Dim intTempValue As Short

        strWorkString = txtLat.Text
        ' A blank field is accepted so latitude can be left out of the criteria.
        If Trim(strWorkString) = "" Then
            Exit Sub
        ElseIf Strings.Left(strWorkString, 1) = "N" Or Strings.Left(strWorkString, 1) = "S" Then
            ' For example, "N450000" passes "450000" to IsValidDMS with a limit of 90. Any decimal
            ' point in the text is rejected, and e.Cancel keeps focus in the box.
            strTempString = Mid(strWorkString, 2)
            intTempValue = 90
            If IsValidDMS(strTempString, intTempValue) = False Or InStr(strWorkString, ".") > 0 Then
                MsgBox("Invalid format!")
                e.Cancel = True
            End If
        Else
            MsgBox("Invalid format!")
            e.Cancel = True
        End If

    End Sub

    Private Sub txtLon_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtLon.Validating
        'PURPOSE: Verify input enterd is a Longitude in format EDDDMMSS

        Dim strWorkString As String
        Dim strTempString As String
        Dim intTempValue As Short

        strWorkString = txtLon.Text
        If Trim(strWorkString) = "" Then
            Exit Sub
        ElseIf Strings.Left(strWorkString, 1) = "E" Or Strings.Left(strWorkString, 1) = "W" Then
            ' Same checks as latitude, but the first letter must be E or W and the limit passed is
            ' 360. For example, "W0893000" passes "0893000".
            strTempString = Mid(strWorkString, 2)
            intTempValue = 360
            If IsValidDMS(strTempString, intTempValue) = False Or InStr(strWorkString, ".") > 0 Then
                MsgBox("Invalid format!")
                e.Cancel = True
            End If
        Else
            MsgBox("Invalid format!")
            e.Cancel = True
        End If
    End Sub

    Private Sub cboState_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboState.SelectedIndexChanged

    End Sub

    Private Sub cboState_MarginChanged(sender As Object, e As EventArgs) Handles cboState.MarginChanged

    End Sub

End Class
