Imports System.Net

''' <summary>
''' Asks for a user name and password when a web reply says "Unauthorized" (GetIntData shows it
''' with ShowDialog(frmMain) and then reads LoginSucceeded). OK keeps the sign-in as Credential
''' and sets it on the default web proxy, which the next request goes through.
''' </summary>
Friend Class frmLogin

    Public LoginSucceeded As Boolean
    Public Credential As NetworkCredential

    Private Sub frmLogin_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Every showing starts as not signed in; the user name of a previous sign-in is offered again.
        If Me.Visible Then
            LoginSucceeded = False
            txtPassword.Text = ""
            If txtUserName.Text = "" Then txtUserName.Text = Environment.UserName
            txtUserName.Focus()
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Trim(txtUserName.Text) = "" Then
            MsgBox("User name required!", MsgBoxStyle.Exclamation, "Login")
            txtUserName.Focus()
            Exit Sub
        End If
        Credential = New NetworkCredential(Trim(txtUserName.Text), txtPassword.Text)
        If WebRequest.DefaultWebProxy IsNot Nothing Then WebRequest.DefaultWebProxy.Credentials = Credential
        LoginSucceeded = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        LoginSucceeded = False
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub
End Class
