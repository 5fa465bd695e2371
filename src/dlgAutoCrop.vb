''' <summary>
''' Collects a margin choice. OK and Cancel set DialogResult before closing, the rbTen and rbOther
''' buttons are kept opposite, and the gbMargins group with its four margin boxes is enabled only
''' while rbOther is in effect.
''' </summary>
Public Class dlgAutoCrop

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checking rbTen clears all four margin boxes so the disabled group keeps no stale values.
    ''' Unchecking it turns rbOther on, so neither state leaves both buttons off.
    ''' </summary>
    Private Sub rbTen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTen.CheckedChanged
        If Me.rbTen.Checked Then
            Me.tbBottom.Text = ""
            Me.tbLtSide.Text = ""
            Me.tbRtSide.Text = ""
            Me.tbTop.Text = ""

            Me.rbOther.Checked = False
            Me.gbMargins.Enabled = False         'disable other
        Else
            Me.rbOther.Checked = True
            Me.gbMargins.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Decides from rbTen rather than rbOther, so both handlers apply the same rule whichever
    ''' button raised the change.
    ''' </summary>
    Private Sub rbOther_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOther.CheckedChanged
        If Me.rbTen.Checked Then
            rbOther.Checked = False
            gbMargins.Enabled = False       'disable others
            Me.tbBottom.Text = ""
            Me.tbLtSide.Text = ""
            Me.tbRtSide.Text = ""
            Me.tbTop.Text = ""
        Else
            rbOther.Checked = True
            gbMargins.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' All four margin boxes share one key filter, passing CheckKeyPress the event arguments and
    ''' the value 1.
    ''' </summary>
    Private Sub tb_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbLtSide.KeyPress, tbTop.KeyPress, tbRtSide.KeyPress, tbBottom.KeyPress
        CheckKeyPress(e, 1)
    End Sub
End Class
