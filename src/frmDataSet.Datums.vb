' Loads, normalizes and checks the fields of a data set's header form. SetUpForm fills the
' controls from one of three sources picked by its Ext argument: a fixed-column record read from
' the des file, a coded text file named by BbkFile, or saved registry settings. Along the way it
' copies several values into shared gbl* globals that other code reads. Enter handlers select all
' text, and Leave handlers cut combo codes to two characters, pad longitude and warn on bad
' coordinates. Ellipsoid choices are looked up in Ellipsoid.dat, and CheckHData validates the two
' date boxes. Cancel sets Tag to "Canceled" before closing so the caller can tell how the form
' ended.
Partial Friend Class frmDataSet
    Inherits System.Windows.Forms.Form

#Region "TEXT BOXES"

    ''' <summary>
    ''' Only warns: the text and focus stay as they are, and 90 is the limit passed for latitude.
    ''' </summary>
    Private Sub txtMinLat_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinLat.Leave

        Dim sDMS As String
        sDMS = txtMinLat.Text
        If Not IsValidDMS(sDMS, 90) Then MsgBox("Invalid minimum latitude!", MsgBoxStyle.Critical, My.Application.Info.Title)

    End Sub

    Private Sub txtMinLon_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinLon.Enter

        txtMinLon.SelectionStart = 0
        txtMinLon.SelectionLength = Len(txtMinLon.Text)

    End Sub

    ''' <summary>
    ''' Pads the longitude before checking it with a limit of 360, and writes the padded text back
    ''' to the box. k is the position of the decimal point, or length+1 when there is none, so k-1
    ''' digits precede it. For "123045.2" the point is at 7, six digits come before it, and the text
    ''' becomes "0123045.2". A box with seven or more leading digits is left unchanged.
    ''' </summary>
    Private Sub txtMinLon_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinLon.Leave
        Dim sDMS As String, k As Short

        sDMS = Trim(txtMinLon.Text)
        k = InStr(1, sDMS, ".")
        If k = 0 Then k = Len(sDMS) + 1
        If k = 7 Then sDMS = "0" & sDMS
        txtMinLon.Text = sDMS

        If Not IsValidDMS(sDMS, 360) Then MsgBox("Invalid minimum longitude!", MsgBoxStyle.Critical, My.Application.Info.Title)
    End Sub

    Private Sub txtProjTitle_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProjTitle.Enter
        txtProjTitle.SelectionStart = 0
        txtProjTitle.SelectionLength = Len(txtProjTitle.Text)
    End Sub

    ''' <summary>
    ''' Blanks text boxes, combos and list boxes placed on the form or one level down inside a
    ''' GroupBox. Controls nested deeper or held in other containers, and labels, keep their text.
    ''' </summary>
    Public Sub Clearform()
        Dim txt As Control
        Dim txt1 As Control

        For Each txt In Controls
            If TypeOf txt Is GroupBox Then
                For Each txt1 In txt.Controls
                    If TypeOf txt1 Is TextBox Or TypeOf txt1 Is ComboBox Or TypeOf txt1 Is ListBox Then
                        txt1.Text = ""
                    End If
                Next
            ElseIf TypeOf txt Is TextBox Or TypeOf txt Is ComboBox Or TypeOf txt Is ListBox Then
                txt.Text = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' Any Ext other than the listed cases leaves the form untouched. On any runtime error,
    ''' FileClose with no argument closes every open file before the message is shown.
    ''' </summary>
    Public Sub SetUpForm(ByRef Ext As String)
        Dim k As Short, r As String
        On Error GoTo ErrorHandler

        Select Case Ext

            Case "des"

                ClearDescVariable()
                ' The fields are filled from Desc only when ReadRecord leaves k at 0; any other
                ' value takes the blanking branch.
                RecordNumber(0) = 1
                ReadRecord(DesFile, k, 0)

                If k = 0 Then
                    ' DescriptiveText is a fixed-column record, and Mid is 1-based, so Mid(x, 35,
                    ' 3) takes columns 35-37 as the trailing notes say. txtLine and the shift
                    ' fields are not trimmed.
                    cboAccType.Text = Trim(Mid(Desc.DescriptiveText, 35, 3))     '35-37
                    txtAccession.Text = Trim(Mid(Desc.DescriptiveText, 38, 8))   '38-45
                    txtLine.Text = Mid(Desc.DescriptiveText, 46, 4)              '46-49
                    txtJobCode.Text = Trim(Mid(Desc.DescriptiveText, 50, 2))    '50-51
                    cboAgcyGrp.Text = Trim(Mid(Desc.DescriptiveText, 52, 1))    '52
                    gblGroup = cboAgcyGrp.Text
                    cboAgency.Text = Trim(Mid(Desc.DescriptiveText, 53, 6))     '53-58
                    gblAgency = cboAgency.Text
                    txtAgcyName.Text = Trim(Mid(Desc.DescriptiveText, 59, 80))  '59-138
                    ' The title spans columns 140-419 and the comment spans 421-1190, so the max
                    ' corner starts at 1191. RTrim keeps any leading spaces in the comment.
                    txtProjTitle.Text = Trim(Mid(Desc.DescriptiveText, 140, 280))
                    gblProjTitle = Trim(Mid(Desc.DescriptiveText, 140, 280))
                    txtComment.Text = RTrim(Mid(Desc.DescriptiveText, 421, 770))
                    cboState.Text = Desc.State
                    gblState = Desc.State
                    txtCOPInit.Text = Desc.RcvrCOP
                    gblCOP = Desc.RcvrCOP

                    cboMaxHemi1.Text = Trim(Mid(Desc.DescriptiveText, 1191, 1))    '1191
                    txtMaxLat.Text = Trim(Mid(Desc.DescriptiveText, 1192, 12))    '1192-1203
                    cboMaxHemi2.Text = Trim(Mid(Desc.DescriptiveText, 1204, 1))    '1204
                    txtMaxLon.Text = Trim(Mid(Desc.DescriptiveText, 1205, 13))    '1205-1217
                    txtMaxEl.Text = Trim(Desc.OHt)
                    txtCOPName.Text = Trim(Mid(Desc.DescriptiveText, 1218, 18))    '1218-1235
                    txtShiftLat.Text = Mid(Desc.DescriptiveText, 1236, 5)   '1236-1240 Google Shift Lat
                    txtShiftLon.Text = Mid(Desc.DescriptiveText, 1241, 5)   '1241-1245 Google Shift Lon
                    gblLatShift = txtShiftLat.Text
                    gblLonShift = txtShiftLon.Text

                    txtMinLat.Text = Trim(Desc.Latitude)
                    cboMinHemi1.Text = Trim(Desc.Hemi1)
                    txtMinLon.Text = Trim(Desc.Longitude)
                    cboMinHemi2.Text = Trim(Desc.Hemi2)

                    cboVDatum.Text = Trim(Desc.VDatum)
                    cboHOrder.Text = Trim(Desc.HOrder)
                    cboHClass.Text = Trim(Desc.HClass)
                    cboVOrder.Text = Trim(Desc.VOrder)
                    cboVClass.Text = Trim(Desc.VClass)
                    cboHDatum.Text = Desc.HDat
                    gblHorzDatum = Desc.HDat
                    ' Only "66" selects CLARK 1866; every other value, including blank, shows
                    ' GRS-80.
                    If Desc.EDatum = "66" Then cboEllipsoid.Text = "CLARK 1866" Else cboEllipsoid.Text = "GRS-80"
                    ' Blank dates show defaults in the boxes, but the globals set below take the
                    ' raw Desc values, so those stay blank.
                    If Trim(Desc.MonDate) = "" Then txtDtStart.Text = "19000101" Else txtDtStart.Text = Trim(Desc.MonDate)
                    If Trim(Desc.RcvrDate) = "" Then txtDtComp.Text = "20200101" Else txtDtComp.Text = Trim(Desc.RcvrDate)
                    txtGPSStart.Text = Trim(Desc.UdgSetDate)
                    txtGPSEnd.Text = Trim(Desc.SatRptDt)

                    gblProjStartDt = Desc.MonDate
                    gblProjCompDt = Desc.RcvrDate
                    gblPhotoDir = Trim(Desc.RecHistory)
                    ' Val yields 0 when BoxScore is blank or not numeric.
                    LastSSN = Val(Desc.BoxScore)
                    txtPhotoDir.Text = gblPhotoDir

                Else

                    ' Agency group, agency and COP are restored from the globals of an earlier
                    ' load, and the agency name is looked up again. Shifts, max elevation, dates,
                    ' ellipsoid, horizontal datum and photo directory are not cleared here, so
                    ' they keep whatever they showed before.
                    cboAccType.Text = ""
                    txtAccession.Text = ""
                    txtLine.Text = ""
                    txtJobCode.Text = ""
                    cboAgcyGrp.Text = gblGroup
                    cboAgency.Text = gblAgency
                    txtAgcyName.Text = GetAgcyName(cboAgency.Text)
                    txtProjTitle.Text = ""
                    txtComment.Text = ""
                    cboState.Text = ""
                    txtCOPInit.Text = gblCOP
                    cboMaxHemi1.Text = ""
                    txtMaxLat.Text = ""
                    cboMaxHemi2.Text = ""
                    txtMaxLon.Text = ""
                    txtCOPName.Text = ""
                    txtMinLat.Text = ""
                    cboMinHemi1.Text = ""
                    txtMinLon.Text = ""
                    cboMinHemi2.Text = ""

                    cboVDatum.Text = ""
                    cboHOrder.Text = ""
                    cboHClass.Text = ""
                    cboVOrder.Text = ""
                    cboVClass.Text = ""

                End If
            Case "bbk", "lst", "ha"

                ' When BbkFile is empty the routine exits before opening anything and before the
                ' registry datum default at the end of this branch.
                k = FreeFile()

                If BbkFile = "" Then Exit Sub
                FileOpen(k, BbkFile, OpenMode.Input)

                ' The first line is a header: job code in columns 8-9, agency in 19-24 and agency
                ' name in 25-66.
                If Not EOF(k) Then
                    r = LineInput(k)
                    txtJobCode.Text = Mid$(r, 8, 2)
                    cboAgency.Text = Mid$(r, 19, 6)
                    txtAgcyName.Text = Mid$(r, 25, 42)
                End If

                ' Each later line is routed by the code in columns 8-9. A 01 line replaces the
                ' title and each 02 line appends to it with a space, so a 02 before a 01 is lost.
                ' A later 05 overwrites an earlier one, and other codes are ignored.
                While Not EOF(k)
                    r = LineInput(k)
                    Select Case Mid(r, 8, 2)
                        Case "00"
                            ' Columns 11-18 are handed to GetAlphaNum along with the accession and
                            ' accession type boxes.
                            GetAlphaNum(Mid$(r, 11, 8), txtAccession.Text, cboAccType.Text)
                            txtLine.Text = Mid$(r, 19, 4)
                        Case "01"
                            txtProjTitle.Text = Trim(Mid$(r, 11))
                        Case "02"
                            txtProjTitle.Text = txtProjTitle.Text & " " & Trim(Mid$(r, 11))
                        Case "05"
                            txtComment.Text = Trim(Mid$(r, 11))
                    End Select
                End While
                FileClose(k)

                cboVDatum.Text = GetSetting(My.Application.Info.Title, "Settings", "VDatum", "88")
            ' Values come from the "Settings" section under the application title. Each has a
            ' default used when nothing has been saved, such as "00000" for the accession and "88"
            ' for the vertical datum.
            Case "Registry", "dsc"
                txtAccession.Text = GetSetting(My.Application.Info.Title, "Settings", "Accession", "00000")
                txtJobCode.Text = GetSetting(My.Application.Info.Title, "Settings", "JobCode", "")
                ' OK saves the symbol as RcvrAgcySymbol; its name is looked up as in the "des" branch.
                ' gblAgency is set too, as there: Load puts it into cboAgency.
                cboAgency.Text = GetSetting(My.Application.Info.Title, "Settings", "RcvrAgcySymbol", "")
                gblAgency = cboAgency.Text
                txtAgcyName.Text = GetAgcyName(cboAgency.Text)
                cboVDatum.Text = GetSetting(My.Application.Info.Title, "Settings", "VDatum", "88")
                cboVOrder.Text = GetSetting(My.Application.Info.Title, "Settings", "Order", "")
                cboVClass.Text = GetSetting(My.Application.Info.Title, "Settings", "Class", "")
            Case Else
        End Select

        Exit Sub
ErrorHandler:
        FileClose()
        MsgBox(Err.Description, , "Set Up DataSet Form")

    End Sub

    ''' <summary>
    ''' Keeps the first 40 characters, the name part of the list item. It then shows three
    ''' 10-character fields, at columns 41, 51 and 61, of the first trimmed Ellipsoid.dat line
    ''' containing that name. If no line matches, the labels keep their old values.
    ''' </summary>
    Private Sub cboEllipsoid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEllipsoid.SelectedIndexChanged
        Dim sTemp As String = "", I As Short
        Dim sEll As String = ""

        cboEllipsoid.Text = Trim(Strings.Left(cboEllipsoid.Text, 40))
        sEll = Trim(cboEllipsoid.Text)

        On Error GoTo ErrorHandler
        I = FreeFile()

        FileOpen(I, SupportFilePath & "Ellipsoid.dat", OpenMode.Input)

        While Not EOF(I)
            sTemp = LineInput(I)
            sTemp = Trim(sTemp)
            ' InStr matches substrings, so a name that is part of a longer entry stops at the
            ' first line containing it.
            If InStr(1, sTemp, sEll) > 0 Then
                lblSM.Text = Mid(sTemp, 41, 10)
                lblFlat.Text = Mid(sTemp, 51, 10)
                lblSMn.Text = Mid(sTemp, 61, 10)
                Exit While
            End If
        End While
        FileClose(I)

        Me.Refresh()

        Exit Sub

ErrorHandler:
        MsgBox("Error opening Ellipsoid.dat file")

    End Sub

    Private Sub cboEllipsoid_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEllipsoid.Enter

        cboEllipsoid.SelectionStart = 0
        cboEllipsoid.SelectionLength = Len(cboEllipsoid.Text)
    End Sub

    ''' <summary>
    ''' Does the same lookup as the selection handler, but for typed text. A blank name exits first,
    ''' since InStr with an empty search string reports a match on the first line.
    ''' </summary>
    Private Sub cboEllipsoid_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEllipsoid.Leave
        Dim sTemp As String = "", I As Short
        Dim sEll As String = ""

        sEll = Trim(cboEllipsoid.Text)
        If sEll = "" Then Exit Sub
        On Error GoTo ErrorHandler
        I = FreeFile()

        FileOpen(I, SupportFilePath & "Ellipsoid.dat", OpenMode.Input)

        While Not EOF(I)
            sTemp = LineInput(I)
            sTemp = Trim(sTemp)
            If InStr(1, sTemp, sEll) > 0 Then
                lblSM.Text = Mid(sTemp, 41, 10)
                lblFlat.Text = Mid(sTemp, 51, 10)
                lblSMn.Text = Mid(sTemp, 61, 10)
                Exit While
            End If
        End While
        FileClose(I)

        Me.Refresh()

        Exit Sub

ErrorHandler:
        MsgBox("Error opening Ellipsoid.dat file")

    End Sub

    Private Sub cboHDatum_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHDatum.SelectedIndexChanged
        ' Only the two-character datum code is kept.
        cboHDatum.Text = Strings.Left(cboHDatum.Text, 2)
    End Sub
    Private Sub cboHDatum_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHDatum.Enter
        cboHDatum.SelectionStart = 0
        cboHDatum.SelectionLength = Len(cboHDatum.Text)
    End Sub
    Private Sub cboHDatum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHDatum.Leave
        ' Codes 27 and 83 set the ellipsoid and its label values directly, without reading the
        ' file. Any other code leaves them as they are.
        cboHDatum.Text = Strings.Left(cboHDatum.Text, 2)
        If cboHDatum.Text = "27" Then
            cboEllipsoid.Text = "CLARK 1866"
            lblSM.Text = "6378206400"
            lblFlat.Text = ""
            lblSMn.Text = "6356583800"
        ElseIf cboHDatum.Text = "83" Then
            cboEllipsoid.Text = "GRS-80"
            lblSM.Text = "6378137000"
            lblFlat.Text = "2982572221"
            lblSMn.Text = ""
        End If


    End Sub

    ''' <summary>
    ''' E comes back 0 when both dates pass and 1 when either fails. Both failures are gathered into
    ''' one message box, and blank dates are not checked.
    ''' </summary>
    Public Sub CheckHData(ByRef E As Short)
        Dim txt As Control
        Dim sErr As String = ""
        Dim sD As String

        E = 0
        sErr = ""
        For Each txt In Me.Controls
            If TypeOf txt Is TextBox Or TypeOf txt Is ComboBox Then
                ' The system Window colour clears highlights left by an
                ' earlier check, but only for controls placed directly on the form.
                txt.BackColor = System.Drawing.SystemColors.Window
            End If
        Next txt
        sD = Trim(txtDtStart.Text)

        If sD <> "" Then
            ' The untrimmed text is what isValidDate tests; trimming only decided whether to test
            ' at all.
            sD = txtDtStart.Text
            If Not isValidDate(sD) Then
                txtDtStart.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)        'light yellow
                sErr = "Invalid starting date!"
                E = 1
            End If
        End If
        sD = Trim(txtDtComp.Text)
        If sD <> "" Then
            sD = txtDtComp.Text
            If Not isValidDate(sD) Then
                txtDtComp.BackColor = System.Drawing.ColorTranslator.FromOle(&H80FFFF)        'light yellow
                sErr = sErr & vbCrLf & "Invalid completion date!"
                E = 1
            End If
        End If

        If E = 1 Then MsgBox(sErr)

    End Sub

#End Region
#Region "COMBO BOXES"


    ''' <summary>
    ''' Closing any listed drop-down sends Tab to move focus on. That fires the control's Leave
    ''' handler, such as the two-character cut. On Error Resume Next ignores a failed SendKeys.
    ''' </summary>
    Private Sub cboDropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboState.DropDownClosed, cboAgency.DropDownClosed, cboMinHemi2.DropDownClosed, cboMaxHemi2.DropDownClosed, cboMaxHemi1.DropDownClosed, cboMinHemi1.DropDownClosed, cboAgcyGrp.DropDownClosed, cboAccType.DropDownClosed, cboEllipsoid.DropDownClosed, cboHClass.DropDownClosed, cboHOrder.DropDownClosed, cboHDatum.DropDownClosed, cboVDatum.DropDownClosed, cboVClass.DropDownClosed, cboVOrder.DropDownClosed
        On Error Resume Next
        SendKeys.Send("{tab}")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The caller reads Tag after Close to tell a cancel from other exits.
        Me.Tag = "Canceled"
        Me.Close()
    End Sub

    Private Sub cboState_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboState.Leave
        ' Only the two-character state code is kept.
        cboState.Text = Strings.Left(cboState.Text, 2)
    End Sub

    Private Sub cboVDatum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVDatum.Leave
        ' Only the two-character datum code is kept.
        cboVDatum.Text = Strings.Left(cboVDatum.Text, 2)
    End Sub

#End Region

#Region "TEXT BOXES"

    ''' <summary>
    ''' Filters typing in the title and comment boxes. Enter moves to the next control instead of
    ''' adding a line. Lowercase letters are raised by 32, so 'a' (97) becomes 'A' (65). NUL,
    ''' backspace, space, codes 39 to 47, digits, '=' and capitals pass as typed. Anything else
    ''' beeps and is dropped.
    ''' </summary>
    Private Sub txtProjTitle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProjTitle.KeyPress, txtComment.KeyPress
        Dim iKeyAscii As Integer

        iKeyAscii = Asc(e.KeyChar)
        Select Case iKeyAscii
            Case 13 'Carriage Return (Enter)
                SendKeys.Send("{tab}")
                iKeyAscii = 0 'don't beep
            Case 0, 8, 32, 39 To 47, 48 To 57, 61, 65 To 90 'Backspace, Space, punctuation, 0-9, uppercase A-Z
            Case 97 To 122 'change lowercase to uppercase
                iKeyAscii = iKeyAscii - 32
            Case Else
                Beep()
                iKeyAscii = 0
        End Select
        ' Chr(0) cancels the key, so rejected characters and Enter never reach the box.
        e.KeyChar = Chr(iKeyAscii)
    End Sub

#End Region

End Class
