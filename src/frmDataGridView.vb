''' <summary>
''' A dialog that shows a grid, returns OK or Cancel through its buttons and opens pictures when
''' certain cells are clicked. Clicking column 1 opens a disk photo whose file name is in column 2,
''' joined to gblPhotoDir. Clicking column 4 passes the names in columns 5 and 6 to GetIntPhotoFile,
''' then opens the file gblAppDataFolder &amp; column 5. Both pictures show in a modal frmImage
''' whose PicFName must be set before LoadPic. On closing, the form saves its position and width
''' under keys chosen by gblMonitors.
''' </summary>
Public Class frmDataGridView

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Setting DialogResult on a form shown modally hides it and hands this value back to the
        ' caller of ShowDialog.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOkay_Click(sender As Object, e As EventArgs) Handles btnOkay.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub DGV_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellContentClick
        ' When a DGV cell contains an image
        ' This allows user to select row and see full-sized image in a pop up window

        Dim ans As String
        Dim FrmImage2 As frmImage
        Dim FrmImage3 As New frmImage
        FrmImage2 = New frmImage
        Dim sName As String
        Dim sFile As String

        ans = ""
        sName = ""
        sFile = ""

        On Error GoTo errTrap

        FrmImage2.Name = "frmImage2"
        FrmImage3.Name = "FrmImage3"

        If e.ColumnIndex = 1 Then
            ' Show photo on Hard Drive
            If DGV.Rows(e.RowIndex).Cells(2).Value.ToString = "" Then
                Exit Sub
            End If

            ' ans names the current stage, so errTrap can print it after Err.Description and show
            ' where the failure happened.
            ans = "LoadPic problem"
            FrmImage3.PicFName = gblPhotoDir & DGV.Rows(e.RowIndex).Cells(2).Value.ToString
            FrmImage3.LoadPic()
            ' With every menu hidden and the caption cleared, the pop-up is a bare viewer;
            ' ShowDialog blocks until the user closes it.
            With FrmImage3
                .mnuOptions.Visible = False
                .mnuFile.Visible = False
                .mnuEdit.Visible = False
                .mnuPrint.Visible = False
                .mnuHelp.Visible = False
                .Text = ""

                ans = "Window show problem"
                .ShowDialog()
            End With

            If IsFormLoaded("frmImage3") = True Then
                FrmImage3.Picture2.Dispose()
                FrmImage3.Close()
                FrmImage3 = Nothing
                Exit Sub
            End If
        ElseIf e.ColumnIndex = 4 Then
            ' Show "photo" in IDB

            If DGV.Rows(e.RowIndex).Cells(5).Value.ToString = "" Then
                Exit Sub
            End If

            On Error GoTo errTrap

            sFile = DGV.Rows(e.RowIndex).Cells(5).Value.ToString
            sName = DGV.Rows(e.RowIndex).Cells(6).Value.ToString

            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' A non-empty ans after this call counts as failure and goes to errTrap, which also
            ' resets the wait cursor.
            GetIntPhotoFile(sName, gblAppDataFolder, sFile, ans)
            If ans <> "" Then
                GoTo errTrap
            End If

            ' The file is expected in gblAppDataFolder after GetIntPhotoFile, for example sFile
            ' "x.jpg" loads gblAppDataFolder & "x.jpg".
            FrmImage2.PicFName = gblAppDataFolder & sFile
            'before calling .LoadPic must set .PicFname first with the filename
            FrmImage2.LoadPic()

            Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' Unlike the column 1 viewer, this one keeps its File menu visible.
            FrmImage2.mnuFile.Visible = True

            FrmImage2.ShowDialog()


            If IsFormLoaded("frmImage2") = True Then
                FrmImage2.Picture2.Dispose()
                FrmImage2.Close()
                FrmImage2 = Nothing
            End If
        End If

        Exit Sub
errTrap:
        FileClose()

        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MsgBox(Err.Description & vbNewLine & ans)

    End Sub

    Private Sub frmDataGridView_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Place below in closing event of every form
        ' ********************************************
        If Me.WindowState = FormWindowState.Normal Then
            ' Two-monitor setups use keys ending in 2, so each layout keeps its own saved
            ' geometry; negative Top or Left values are not saved.
            If gblMonitors = 2 Then
                If Me.Top >= 0 Then
                    SaveSetting(My.Application.Info.Title, Me.Name, "Top2", CStr(Me.Top))
                End If
                If Me.Left >= 0 Then
                    SaveSetting(My.Application.Info.Title, Me.Name, "Left2", CStr(Me.Left))
                End If
                SaveSetting(My.Application.Info.Title, Me.Name, "Width2", CStr(Me.Width))
            Else    ' gblMonitors = 1 or 3 (treat 3 like 1)
                If Me.Top >= 0 Then
                    SaveSetting(My.Application.Info.Title, Me.Name, "Top", CStr(Me.Top))
                End If
                If Me.Left >= 0 Then
                    SaveSetting(My.Application.Info.Title, Me.Name, "Left", CStr(Me.Left))
                End If
                SaveSetting(My.Application.Info.Title, Me.Name, "Width", CStr(Me.Width))
            End If
        End If

    End Sub

End Class
