' Builds an uppercase sentence that locates a point by its distance and direction from nearby
' objects, with an optional post or structure face and an optional height above a surface. Loading
' restores the saved window position, fills the object combos from a support text file, fills the
' structure and surface combos from fixed lists, and sets unit labels from gblUnits. OK sorts the
' distance rows, assembles the sentence, stores it in Tag and hides the form. Cancel and Escape
' store an empty Tag and close. The key-press handlers filter typing, and closing saves the
' position under keys that depend on the monitor count.
#Region " Imports "

Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

#End Region

Partial Friend Class frmRefObj

#Region " Private Fields "

    'Declare key press variable
    Private LastKey As Short

#End Region

#Region " Windows Event Procedures "

    ''' <summary>
    ''' The Escape branch of frmRefObj_KeyDown calls this handler directly, so both ways of
    ''' cancelling leave an empty Tag.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        'Return no data to calling form (mnuInsRefObj_Click inserts nothing for an empty Tag)
        Tag = ""

        'Close
        Me.Close()
    End Sub

    Private Sub cboDir_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboDirection_0.KeyPress, cboDirection_1.KeyPress, cboDirection_2.KeyPress, cboDirection_3.KeyPress, cboDirection_4.KeyPress, cboDirection_5.KeyPress, cboDirection_6.KeyPress, cboDirection_7.KeyPress

        ' All eight direction combos share this handler, and the filtering itself is done by
        ' CheckKeyPress.
        CheckKeyPress(e, 7)

    End Sub

    Private Sub cboObj_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboHigher.KeyPress, cboHighway.KeyPress, cboObject_0.KeyPress, cboObject_1.KeyPress, cboObject_2.KeyPress, cboObject_3.KeyPress, cboObject_4.KeyPress, cboObject_5.KeyPress, cboObject_6.KeyPress, cboStructure.KeyPress

        ' The object, structure, higher and highway combos share this filter, so every value typed
        ' into them is upper case.
        Dim KeyAscii As Integer

        KeyAscii = Asc(e.KeyChar)

        'Force upper case
        'Ignore invalid characters
        Select Case KeyAscii
            ' Code 0 and the characters listed with empty cases pass through unchanged because no
            ' case body runs for them.
            Case 0
            Case 8 'backspace
            Case 32 'spacebar
            Case 13
                ' Enter is turned into a Tab keystroke so focus moves to the next control, and the
                ' Enter itself is then suppressed.
                System.Windows.Forms.SendKeys.Send("{tab}")
                KeyAscii = 0
            Case 42 '*
            Case 43 '+
            Case 44 ',
            Case 45 '-
            Case 46 '.
            Case 47 '/
            Case 48 To 57 'number
            Case 61 '=
            Case 65 To 90 'alpha
            Case 97 To 122 'lower case alpha
                ' Lower case letters are shifted into the upper case range, for example 'a' (97)
                ' becomes 'A' (65).
                KeyAscii = KeyAscii - 32
            Case Else
                ' Any other character beeps and is zeroed so that it is dropped.
                Beep()
                KeyAscii = 0
        End Select

        ' Writing the code back replaces the typed character, and a zero code also marks the key
        ' as handled so nothing is inserted.
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub cmdClear_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdClear.Click

        Dim ctl As Control

        ' Errors are ignored so that a control which rejects the assignment does not stop the rest
        ' from being cleared.
        On Error Resume Next

        'Fill every input with ""
        For Each ctl In Controls
            ' Controls holds only the form's direct children, so this loop reaches only the text
            ' and combo boxes placed directly on the form.
            If TypeOf ctl Is TextBox Or TypeOf ctl Is ComboBox Then
                ctl.Text = ""
            End If
        Next ctl

    End Sub

    Private Sub cmdOkay_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdOkay.Click

        ' Slots 0 to 6 of each array are the sortable rows; dist(7) is the post size, dist(8) is
        ' the height, and dir(7) is the structure face.
        Dim dist(8) As String
        Dim obj(7) As String
        Dim dir(7) As String
        Dim a As Short
        Dim b As Short

        Dim ReqForObj As String

        Dim tempdist As String
        Dim tempdir As String
        Dim tempobj As String

        On Error GoTo cmdOkay_Click_Err

        'Dimension and assign variables

        dist(0) = txtDist_0.Text
        dist(1) = txtDist_1.Text
        dist(2) = txtDist_2.Text
        dist(3) = txtDist_3.Text
        dist(4) = txtDist_4.Text
        dist(5) = txtDist_5.Text
        dist(6) = txtDist_6.Text
        dist(7) = txtDist_7.Text
        dist(8) = txtDist_8.Text

        obj(0) = cboObject_0.Text
        obj(1) = cboObject_1.Text
        obj(2) = cboObject_2.Text
        obj(3) = cboObject_3.Text
        obj(4) = cboObject_4.Text
        obj(5) = cboObject_5.Text
        obj(6) = cboObject_6.Text

        dir(0) = cboDirection_0.Text
        dir(1) = cboDirection_1.Text
        dir(2) = cboDirection_2.Text
        dir(3) = cboDirection_3.Text
        dir(4) = cboDirection_4.Text
        dir(5) = cboDirection_5.Text
        dir(6) = cboDirection_6.Text
        dir(7) = cboDirection_7.Text

        'Sort the data using bubble sort
        For b = 1 To 6
            ' The bubble sort orders rows 0 to 6 by Val of the distance, largest first, and swaps
            ' direction and object together so each row stays intact. Six passes are enough for
            ' seven entries. For example, distances "5", "20" and "" (Val 0) end up ordered "20",
            ' "5", "", so blank rows sink to the end.
            For a = 0 To 5
                If Val(dist(a)) < Val(dist(a + 1)) Then

                    'Used to sort character data
                    tempdist = dist(a)
                    tempdir = dir(a)
                    tempobj = obj(a)

                    dist(a) = dist(a + 1)
                    dir(a) = dir(a + 1)
                    obj(a) = obj(a + 1)

                    dist(a + 1) = tempdist
                    dir(a + 1) = tempdir
                    obj(a + 1) = tempobj
                End If
            Next a
        Next b

        'Build the required for statement sub
        ReqForObj = "IT IS "
        For a = 0 To 6
            ' Only rows with a distance are written, and each row uses the unit in lblUnits_0, for
            ' example "IT IS 20 FT NORTH OF POLE, 5 FT EAST OF HYDRANT, ".
            If Trim(dist(a)) <> "" Then
                ReqForObj = ReqForObj & dist(a) & " " & lblUnits_0.Text & " " & dir(a) & " OF " & obj(a) & ", "
            End If
        Next a

        'Trim the extra comma and space
        If VB.Right(ReqForObj, 2) = ", " Then
            ' This removes the separator left after the last row. When no row was written the text
            ' stays "IT IS ".
            ReqForObj = VB.Left(ReqForObj, Len(ReqForObj) - 2)
        End If

        ' A post size takes precedence over a structure face. " AND" is added only when no height
        ' clause follows, because the height clause supplies its own " AND".
        If dist(7) <> "" Then
            If Trim(cboHigher.Text) = "" Then
                ReqForObj = ReqForObj & " AND"
            End If
            ' For example, a size of 6 with the unit IN gives " SET IN THE TOP OF A 6-IN <shape>
            ' CONCRETE POST".
            ReqForObj = ReqForObj & " SET IN THE TOP OF A " & dist(7) & "-" & lblUnits_7.Text & " " & cboShape.Text & " CONCRETE POST"
        ElseIf Trim(cboDirection_7.Text) <> "" Then
            If Trim(cboHigher.Text) = "" Then
                ReqForObj = ReqForObj & " AND"
            End If
            ReqForObj = ReqForObj & " SET VERTICALLY IN THE " & cboDirection_7.Text & " FACE OF THE " & cboStructure.Text
        End If

        ' Without a higher/lower choice the sentence simply ends here. Otherwise the height clause
        ' is added, and it includes the height only when txtDist_8 gives a nonzero Val.
        If Trim(cboHigher.Text) = "" Then
            ReqForObj = ReqForObj & "."
        Else
            If Val(txtDist_8.Text) = 0 Then
                ReqForObj = ReqForObj & " AND ABOUT " & cboHigher.Text & " THE " & cboHighway.Text & "."
            Else
                ReqForObj = ReqForObj & " AND ABOUT " & txtDist_8.Text & " " & lblUnits_8.Text & " " & cboHigher.Text & " THE " & cboHighway.Text & "."
            End If
        End If

        'Return text to calling form
        Tag = ReqForObj

        'Hide window
        Hide()

        Exit Sub

cmdOkay_Click_Err:
        ' FileClose with no argument closes every file opened through FileOpen. Tag keeps its
        ' previous value and the form stays visible.
        FileClose()
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    Private Sub frmRefObj_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000

        Select Case KeyCode
            ' Escape behaves exactly like the Cancel button.
            Case CShort(Keys.Escape) 'ESC
                KeyCode = 0
                btnCancel_Click(btnCancel, New System.EventArgs())
            Case CShort(Keys.F1) 'Help
                ' F1 opens the same topic in a help file beside the executable, and the file is
                ' chosen by the application title. Any other title opens no help.
                If My.Application.Info.Title = "WinDesc" Then
                    Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Windesc.chm", HelpNavigator.Topic, "DescriptiveText#RefObj.htm")
                ElseIf My.Application.Info.Title = "OblaLor" Then
                    Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\OblaLor.chm", HelpNavigator.Topic, "DescriptiveText#RefObj.htm")
                End If
                KeyCode = 0
        End Select

    End Sub

    Private Sub frmRefObj_Load(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim FileNo As Short
        Dim tempstring As String

        Const MF$ = "RefObj.dat"

        On Error GoTo frmRefObj_Load_Err

        tempstring = ""

        'Set location of last run on screen
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            If gblMonitors = 2 Then
                Me.Top = GetSetting(My.Application.Info.Title, Me.Name, "Top2", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2))
                Me.Left = GetSetting(My.Application.Info.Title, Me.Name, "Left2", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2))
            Else
                Me.Top = GetSetting(My.Application.Info.Title, Me.Name, "Top", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2))
                Me.Left = GetSetting(My.Application.Info.Title, Me.Name, "Left", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2))
            End If
        End If
        ' A position saved beyond these bounds is pulled back to 0 on that axis.
        If Me.Top > 768 Then Me.Top = 0
        If Me.Left > 1024 Then Me.Left = 0

        ' When the support file is missing, the object combos keep whatever items they already
        ' hold.
        If My.Computer.FileSystem.FileExists(SupportFilePath & MF) Then

            FileNo = FreeFile()
            FileOpen(FileNo, SupportFilePath & MF, OpenMode.Input)

            'Load the combo boxes from the ascii file
            cboObject_0.Items.Clear()
            cboObject_1.Items.Clear()
            cboObject_2.Items.Clear()
            cboObject_3.Items.Clear()
            cboObject_4.Items.Clear()
            cboObject_5.Items.Clear()
            cboObject_6.Items.Clear()
            Do Until EOF(FileNo) = True
                ' Each line is trimmed and added to all seven object combos, so the lists stay
                ' identical, and a blank line becomes an empty item.
                tempstring = LineInput(FileNo)
                tempstring = Trim(tempstring)
                cboObject_0.Items.Add(tempstring)
                cboObject_1.Items.Add(tempstring)
                cboObject_2.Items.Add(tempstring)
                cboObject_3.Items.Add(tempstring)
                cboObject_4.Items.Add(tempstring)
                cboObject_5.Items.Add(tempstring)
                cboObject_6.Items.Add(tempstring)
            Loop
            FileClose(FileNo)

        End If

        'Load cboStructure
        cboStructure.Items.Clear()
        cboStructure.Items.Add("BUILDING")
        cboStructure.Items.Add("ABUTMENT")
        cboStructure.Items.Add("PIER")
        cboStructure.Items.Add("RETAINING WALL")
        cboStructure.Items.Add("SEA WALL")
        cboStructure.Items.Add("SIGN BASE")
        cboStructure.Items.Add("LOADING DOCK")
        cboStructure.Items.Add("PARAPET WALL")
        cboStructure.Items.Add("STEP")
        cboStructure.Items.Add("BOULDER")
        cboStructure.Items.Add("ROCK OUTCROP")
        cboStructure.Items.Add("WING WALL")

        'Load cboHighway
        cboHighway.Items.Clear()
        cboHighway.Items.Add("DRIVEWAY")
        cboHighway.Items.Add("GROUND")
        cboHighway.Items.Add("PARKING LOT")
        cboHighway.Items.Add("HIGHWAY")
        cboHighway.Items.Add("RAILROAD")
        cboHighway.Items.Add("ROAD")
        cboHighway.Items.Add("STREET")
        cboHighway.Items.Add("TRAIL")
        cboHighway.Items.Add("WATER LEVEL")

        'Set unit labels
        If gblUnits = "METERS" Then
            ' Only METERS changes the labels here. Checking OptMetric also raises
            ' OptMetric_CheckedChanged, which writes the same values again.
            OptMetric.Checked = True
            lblUnits_0.Text = "M"
            lblUnits_1.Text = "M"
            lblUnits_2.Text = "M"
            lblUnits_3.Text = "M"
            lblUnits_4.Text = "M"
            lblUnits_5.Text = "M"
            lblUnits_6.Text = "M"
            lblUnits_7.Text = "CM"
            lblUnits_8.Text = "M"
        End If

        Exit Sub

frmRefObj_Load_Err:
        ' Any files still open from the read are closed before the error is shown.
        FileClose()
        MsgBox(Err.Description)

    End Sub

    Private Sub frmRefObj_FormClosing(ByVal Sender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        'Save location of last run on screen
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            If gblMonitors = 2 Then
                If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top2", CStr(Me.Top))
                If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left2", CStr(Me.Left))
            Else
                If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top", CStr(Me.Top))
                If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left", CStr(Me.Left))
            End If
        End If

        eventArgs.Cancel = Cancel

    End Sub

    Private Sub optEnglish_CheckedChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles optEnglish.CheckedChanged

        ' Sender is late-bound because Option Strict is Off. The handler acts only on the button
        ' that becomes checked, so the one being unchecked changes nothing. Label 7 is the post
        ' size and gets inches rather than feet.
        If Sender.Checked Then
            lblUnits_0.Text = "FT"
            lblUnits_1.Text = "FT"
            lblUnits_2.Text = "FT"
            lblUnits_3.Text = "FT"
            lblUnits_4.Text = "FT"
            lblUnits_5.Text = "FT"
            lblUnits_6.Text = "FT"
            lblUnits_7.Text = "IN"
            lblUnits_8.Text = "FT"
        End If

    End Sub

    Private Sub OptMetric_CheckedChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles OptMetric.CheckedChanged

        ' This mirrors optEnglish, using metres and giving centimetres for the post size.
        If Sender.Checked Then
            lblUnits_0.Text = "M"
            lblUnits_1.Text = "M"
            lblUnits_2.Text = "M"
            lblUnits_3.Text = "M"
            lblUnits_4.Text = "M"
            lblUnits_5.Text = "M"
            lblUnits_6.Text = "M"
            lblUnits_7.Text = "CM"
            lblUnits_8.Text = "M"
        End If

    End Sub

    Private Sub txtDist_KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDist_0.KeyPress, txtDist_1.KeyPress, txtDist_2.KeyPress, txtDist_3.KeyPress, txtDist_4.KeyPress, txtDist_5.KeyPress, txtDist_6.KeyPress, txtDist_7.KeyPress, txtDist_8.KeyPress

        ' All nine distance boxes, including the post size and the height, share this filter.
        CheckKeyPress(e, 2)

    End Sub

    ' Fix added 2010-11-16 
    Private Sub cboDir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDirection_0.SelectedIndexChanged
        ' Choosing a direction in the first direction combo moves focus on to the next control.
        System.Windows.Forms.SendKeys.Send("{TAB}")
    End Sub

    'Fix added 2011-06-01
    Private Sub cboShape_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboShape.KeyPress

        ' Typing in the post shape combo is filtered by CheckKeyPress.
        CheckKeyPress(e, 4)

    End Sub

#End Region

End Class
