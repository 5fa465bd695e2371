' Validates the latitude and longitude typed on the form and copies them, with their hemisphere
' letters, into Desc only when no error is found. Error text is accumulated and returned through
' ErrMsg. An empty latitude or longitude box sets ErrMsg to "Canceled" and calls Clearform. The
' submitter-name box refills from saved settings on double-click.
Partial Class frmRecovery
    Inherits System.Windows.Forms.Form

    'this checks the clue descriptor position for validity
    'if there is an erorr it returns the error message that is passed to the calling procedure
    Sub CheckPosition(ByRef ErrMsg As String)

        ErrMsg = ""
        txtLatitude.Text = Trim$(txtLatitude.Text)
        If txtLatitude.Text <> "" Then
            ' Latitude is DDMMSS with an optional decimal point at position 7, e.g. "451230.5".
            If InStr(1, txtLatitude.Text, ".", vbBinaryCompare) > 0 And InStr(1, txtLatitude.Text, ".", vbBinaryCompare) <> 7 Then
                ErrMsg = ErrMsg & "Invalid latitude!" & vbCrLf
            End If
            ' Mid$ slices degrees, minutes and seconds; "912030" fails because 91 > 90.
            If Val(Mid$(txtLatitude.Text, 1, 2)) > 90 Or Val(Mid$(txtLatitude.Text, 3, 2)) > 59 Or Val(Mid$(txtLatitude.Text, 5, 2)) > 59 Then ErrMsg = ErrMsg & "Invalid latitude!" & vbCrLf
            If Trim$(txtHemi1.Text) = "" Then ErrMsg = ErrMsg & vbCrLf & "N/S Hemisphere required!" & vbCrLf
            If ErrMsg = "" Then
                Desc.Latitude = txtLatitude.Text
                Desc.Hemi1 = txtHemi1.Text
            End If
        Else
            ' Returning here means longitude is never checked.
            ErrMsg = "Canceled"
            Call Clearform()
            Exit Sub
        End If
        txtLongitude.Text = Trim$(txtLongitude.Text)
        If txtLongitude.Text <> "" Then
            ' Pads to three degree digits, e.g. "451230" becomes "0451230".
            If InStr(1, txtLongitude.Text, ".", vbBinaryCompare) = 0 And Len(txtLongitude.Text) = 6 Then txtLongitude.Text = "0" & txtLongitude.Text
            ' Same padding for a decimal value: "451230.5" becomes "0451230.5", moving the point
            ' to position 8.
            If InStr(1, txtLongitude.Text, ".", vbBinaryCompare) = 7 Then txtLongitude.Text = "0" & txtLongitude.Text
            If InStr(1, txtLongitude.Text, ".", vbBinaryCompare) > 0 And InStr(1, txtLongitude.Text, ".", vbBinaryCompare) <> 8 Then
                ErrMsg = ErrMsg & vbCrLf & "Invalid longititude!" & vbCrLf
            End If
            If Val(Mid$(txtLongitude.Text, 1, 3)) > 360 Or Val(Mid$(txtLongitude.Text, 4, 2)) > 59 Or Val(Mid$(txtLongitude.Text, 6, 2)) > 59 Then ErrMsg = ErrMsg & vbCrLf & "Invalid longititude!" & vbCrLf
            If Trim$(txtHemi2.Text) = "" Then ErrMsg = ErrMsg & vbCrLf & "Hemisphere required!" & vbCrLf
            ' ErrMsg still holds any latitude errors, so longitude is stored only if both values
            ' pass.
            If ErrMsg = "" Then
                Desc.Longitude = txtLongitude.Text
                Desc.Hemi2 = txtHemi2.Text
            End If
        Else
            ErrMsg = "Canceled"
            Call Clearform()
            Exit Sub
        End If
    End Sub
    Private Sub txtSubmitterName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubmitterName.DoubleClick
        ' Reads the saved SubmitterName setting under the application title, or "" if none exists.
        txtSubmitterName.Text = GetSetting(My.Application.Info.Title, "Settings", "SubmitterName", "")


    End Sub

    Private Sub txtSubmitterName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubmitterName.Enter
        txtSubmitterName.BackColor = Color.White
        ' blnCapIt is False only while this box has focus.
        blnCapIt = False
    End Sub
    Private Sub txtSubmitterName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubmitterName.Leave
        blnCapIt = True
    End Sub


End Class
