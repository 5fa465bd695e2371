Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class dlgSplashMsg
	Inherits System.Windows.Forms.Form
	
	' variables
	Public ViewTime As single
	
	Private Sub dlgSplashMsg_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		Dim End_time as single
		Dim Begin_time As Double
		Dim Now_time As Double
		If ViewTime < 1.5 Then ViewTime = 1.5
		Begin_time = VB.Timer()
		End_time = Begin_time + ViewTime
		' The form is painted here because the wait loop below holds the thread until the form
		' closes.
		Me.Refresh()
		Do
			Now_time = VB.Timer()
			' Timer restarts at zero at midnight; count on from the previous day.
			If Now_time < Begin_time Then Now_time = Now_time + 86400
		Loop While (End_time > Now_time)
		Me.Close()
	End Sub
	
	Private Sub dlgSplashMsg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Icon = frmMain.Icon
		' For example, a 1080-pixel-high screen and a 200-pixel form give Top = 440.
		Me.Top = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2
		Me.Left = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2
	End Sub
End Class
