' Lets the user enter an actual and a photo latitude and longitude, and fills in the shift between
' each pair when the user leaves the photo box. DMSToRad and RadToSec convert the values, and any
' shift whose size exceeds 3 is rejected with a message. OK sets Tag to "Okay" and Cancel or
' Escape sets it to "", and both only hide the form, so the caller reads Tag afterwards. The
' window position is saved when the form closes and restored when it loads, under separate keys
' when gblMonitors equals 2.
Option Strict Off
Option Explicit On
Friend Class dlgLatLonShift
	Inherits System.Windows.Forms.Form

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Tag = ""
        Me.Hide()

    End Sub

    Private Sub dlgLatLonShift_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (Me.WindowState = FormWindowState.Normal) Then
            If (gblMonitors = 2) Then
                ' Negative coordinates are not stored, so the previously saved value stays in
                ' effect.
                If (Me.Top >= 0) Then SaveSetting(My.Application.Info.Title, Me.Name, "Top2", Me.Top.ToString())
                If (Me.Left >= 0) Then SaveSetting(My.Application.Info.Title, Me.Name, "Left2", Me.Left.ToString())
            Else
                If (Me.Top >= 0) Then SaveSetting(My.Application.Info.Title, Me.Name, "Top", Me.Top.ToString())
                If (Me.Left >= 0) Then SaveSetting(My.Application.Info.Title, Me.Name, "Left", Me.Left.ToString())
            End If
        End If

    End Sub

    Private Sub dlgLatLonShift_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000

        If KeyCode = System.Windows.Forms.Keys.Escape Then
            KeyCode = 0
            Me.Tag = ""
            Me.Hide()
        End If

    End Sub

    Private Sub dlgLatLonShift_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Call CheckKeyPress(e, 2)

    End Sub

    Private Sub dlgLatLonShift_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = frmMain.Icon

        If (Me.WindowState = FormWindowState.Normal) Then
            If (gblMonitors = 2) Then
                ' A missing setting falls back to "0", which puts the form at the top-left corner.
                Me.Top = Val(GetSetting(My.Application.Info.Title, Me.Name, "Top2", "0"))
                Me.Left = Val(GetSetting(My.Application.Info.Title, Me.Name, "Left2", "0"))
            Else
                Me.Top = Val(GetSetting(My.Application.Info.Title, Me.Name, "Top", "0"))
                Me.Left = Val(GetSetting(My.Application.Info.Title, Me.Name, "Left", "0"))
            End If
        End If

        ' A saved position beyond 768 down or 1024 across is reset to 0.
        If (Me.Top > 768) Then Me.Top = 0
        If (Me.Left > 1024) Then Me.Left = 0


    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Me.Tag = "Okay"
        Me.Hide()

    End Sub

    Private Sub txtPhotoLat_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPhotoLat.Leave
        ' Nothing is computed until both boxes hold non-blank text.
        If Trim(Me.txtLat.Text) <> "" And Trim(Me.txtPhotoLat.Text) <> "" Then
            Dim ActualLat As Double = DMSToRad((Me.txtLat.Text))
            Dim PhotoLat As Double = DMSToRad((Me.txtPhotoLat.Text))
            ' The photo value minus the actual value is converted. A result of 2.5 shows as
            ' "2.50", and 0.4 shows as "0.40". A result of -3.2 triggers the message and leaves
            ' txtShiftLat unchanged.
            Dim gblShiftLat As Single = RadToSec(PhotoLat - ActualLat)

            If Math.Abs(gblShiftLat) > 3.0# Then
                MsgBox("Invalid shift!" & vbNewLine & "Check entry.")
            Else
                Me.txtShiftLat.Text = gblShiftLat.ToString("######0.00")
            End If
        End If

    End Sub

    Private Sub txtPhotoLon_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPhotoLon.Leave
        If Trim(Me.txtLon.Text) <> "" And Trim(Me.txtPhotoLon.Text) <> "" Then
            Dim ActualLon As Double = DMSToRad((Me.txtLon.Text))
            Dim PhotoLon As Double = DMSToRad((Me.txtPhotoLon.Text))
            ' Computed the same way as the latitude shift, with the same limit of 3.
            Dim gblShiftLon As Single = RadToSec(PhotoLon - ActualLon)

            If Math.Abs(gblShiftLon) > 3.0# Then
                MsgBox("Invalid shift!" & vbNewLine & "Check entry.")
            Else
                Me.txtShiftLon.Text = gblShiftLon.ToString("######0.00")
            End If
        End If

    End Sub
End Class
