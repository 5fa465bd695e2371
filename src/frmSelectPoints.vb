' Shows a list of points in a dialog whose buttons hide the form and leave the chosen action in
' Tag: "Okay", "Insert", "Delete", or an empty string for Cancel. The caller reads Tag once the
' form is hidden. The form's position is restored from application settings on load and saved
' again on every resize or visibility change. When gblMonitors is 2, the position is kept under
' separate Top2/Left2 keys. SizeForm sets the height from the number of list items, so the list
' should be filled before it is called.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmSelectPoints
    Inherits System.Windows.Forms.Form

    Private item As Object

    ''' <summary>
    ''' Cancel also hides the form, so the caller must tell it apart from the other buttons by the
    ''' empty Tag.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Hide()
        Me.Tag = ""
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Me.Hide()
        Me.Tag = "Delete"
    End Sub

    Private Sub cmdInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert.Click
        Me.Hide()
        Me.Tag = "Insert"
    End Sub

    Private Sub cmdOkay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOkay.Click
        Me.Hide()
        Me.Tag = "Okay"
    End Sub

    ''' <summary>
    ''' Escape closes the form instead of hiding it and does not touch Tag. All other keys are
    ''' ignored.
    ''' </summary>
    Private Sub frmSelectPoints_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000

        Select Case KeyCode
            Case System.Windows.Forms.Keys.Escape
                KeyCode = 0
                Me.Close()
        End Select
    End Sub

    Private Sub frmSelectPoints_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A saved position is only applied in the Normal window state, matching when the Resize
        ' handler saves it.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            If gblMonitors = 2 Then
                ' With no saved value, the form is centred: a screen height of 1080 and a form
                ' height of 400 give Top 340.
                Me.Top = CSng(VB.GetSetting(My.Application.Info.Title, Me.Name, "Top2", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2)))
                Me.Left = CSng(VB.GetSetting(My.Application.Info.Title, Me.Name, "Left2", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2)))
            Else
                Me.Top = CSng(VB.GetSetting(My.Application.Info.Title, Me.Name, "Top", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2)))
                Me.Left = CSng(VB.GetSetting(My.Application.Info.Title, Me.Name, "Left", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2)))
            End If
            ' A saved corner lying beyond the primary screen's bounds is replaced by one 512 wide
            ' and 384 high in from that screen's bottom-right corner.
            If Me.Top > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Or Me.Left > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width Then
                Me.Left = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - 512
                Me.Top = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - 384
            End If
        End If
    End Sub

    ''' <summary>
    ''' Also runs when the form is shown or hidden, so the last position is stored even without a
    ''' resize. Negative coordinates are never saved.
    ''' </summary>
    Private Sub frmSelectPoints_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize, MyBase.VisibleChanged
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            If gblMonitors = 2 Then
                If Me.Top >= 0 Then VB.SaveSetting(My.Application.Info.Title, "frmSelectPoints", "Top2", CStr(Me.Top))
                If Me.Left >= 0 Then VB.SaveSetting(My.Application.Info.Title, "frmSelectPoints", "Left2", CStr(Me.Left))
            Else
                If Me.Top >= 0 Then VB.SaveSetting(My.Application.Info.Title, "frmSelectPoints", "Top", CStr(Me.Top))
                If Me.Left >= 0 Then VB.SaveSetting(My.Application.Info.Title, "frmSelectPoints", "Left", CStr(Me.Left))
            End If

            ' Without Delete, Okay and Cancel are centred, e.g. Width 500 puts them at 108 and
            ' 293; with it they go back to 305 and 401. Visible reads False until the form is
            ' shown, so this runs again when it is.
            If Not cmdDelete.Visible Then
                Me.cmdOkay.Left = (Me.Width / 2) - 142
                Me.cmdCancel.Left = (Me.Width / 2) + 43
            Else
                Me.cmdOkay.Left = (Me.Width / 2) + 55
                Me.cmdCancel.Left = (Me.Width / 2) + 151
            End If
        End If
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim i As Integer
        ' SetSelected on each index only selects everything if the list allows multiple selection.
        For i = 0 To Me.lstPoints.Items.Count - 1
            Me.lstPoints.SetSelected(i, True)
        Next i
    End Sub

    ''' <summary>
    ''' For 10 points the height becomes 10 × 18 + 130 = 310. Up to 50 points, this reaches 1030.
    ''' </summary>
    Public Sub SizeForm()
        Dim pts As Integer

        pts = lstPoints.Items.Count

        ' Above 50 points the form takes the full primary-screen height and moves to the top,
        ' leaving the list to scroll.
        If pts > 50 Then
            Me.Height = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
            Me.Top = 0
        Else
            Me.Height = (pts * 18) + 130
        End If
        ' Mono does not move hidden anchored buttons: the bottom row is put level with Okay.
        cmdInsert.Top = cmdOkay.Top : cmdDelete.Top = cmdOkay.Top : btnSelectAll.Top = cmdOkay.Top
    End Sub
End Class
