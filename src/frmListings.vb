''' <summary>
''' List picker. The caller fills lstChoices, sets Text and size, shows the form with ShowDialog
''' and reads Tag afterwards: "" = cancelled, anything else = the selected item of lstChoices was
''' chosen. The form is hidden, not closed, so the caller can still read the selection.
''' </summary>
Friend Class frmListings

    Private Sub frmListings_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Each showing starts as cancelled, so a closed window never leaves the last choice behind.
        If Me.Visible Then Me.Tag = ""
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ChooseItem()
    End Sub

    Private Sub lstChoices_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstChoices.DoubleClick
        ChooseItem()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Tag = ""
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Marks the current item as chosen and hides the form. Nothing happens while no item is
    ''' selected.
    ''' </summary>
    Private Sub ChooseItem()
        If lstChoices.SelectedIndex < 0 Then
            Beep()
            Exit Sub
        End If
        Me.Tag = "OK"
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub
End Class
