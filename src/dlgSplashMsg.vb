Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class dlgSplashMsg
	Inherits System.Windows.Forms.Form
	
	' variables
	Public ViewTime As single
	
	Private Sub dlgSplashMsg_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		Dim Start_time as single
		' The window always stays at least 1.5 seconds.
		If ViewTime < 1.5 Then ViewTime = 1.5
		Start_time = VB.Timer() + ViewTime
		' Paint now, because the wait loop below blocks message handling and the message would
		' otherwise never be drawn.
		Me.Refresh()
		Do
			
		Loop While (Start_time > VB.Timer())
		Me.Close()
	End Sub
	
	Private Sub dlgSplashMsg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Icon = frmMain.Icon
		Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2
		Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2
	End Sub
End Class
