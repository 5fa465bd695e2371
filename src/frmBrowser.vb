' Hosts a WebBrowser control with an address combo box, a toolbar and a timer that shows
' "Working..." in the caption while the browser is busy. Load restores the window geometry from
' the registry, navigates to StartingAddress if one is set, and then fills the combo from saved
' addresses. FormClosing writes the geometry back. Pressing Enter or picking a combo entry
' navigates. The Add button moves the current address to the front of a most-recent-first list
' that is persisted as Address1 to Address50.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Friend Class frmBrowser
	Inherits System.Windows.Forms.Form
	' Program name:	frmBrowser
	' Description:   Form that shows the Web Browser control.
	
	Dim AddressName As Collection
	Public StartingAddress As String
	''' <summary>
	''' While True, cboAddress_SelectedIndexChanged returns without navigating, so code that
	''' rewrites the combo does not start a new navigation.
	''' </summary>
	Dim mbDontNavigateNow As Boolean
	' ---------------------------------------------------------------------------------------------------------
	
	Private Sub LoadAddresses()  'Loads from registry. 
		Dim S As String
		Dim I As Short
		
		On Error GoTo myErrTrap
		AddressName = New Collection
		' Reads upward from Address1 and stops at the first missing or empty key, so if keys 1, 2
		' and 4 exist only two addresses load.
		For I = 1 To 50
			S = GetSetting(My.Application.Info.Title, Me.Name, "Address" & CStr(I), "")
			If Len(S) > 0 Then
				cboAddress.Items.Add(S)
				AddressName.Add(S)
			Else
				Exit For
			End If
		Next 
		Exit Sub
' Addresses read before the error stay loaded; FileClose with no arguments closes any files the VB
' runtime has open.
myErrTrap: 
		FileClose()
	End Sub
	
	Private Sub SaveAddress(ByRef strAddress As String)
		Dim I As Short
		
		' The combo gets the address appended as is; only AddressName is checked for an existing
		' copy.
		cboAddress.Items.Add(strAddress)
		' A case-insensitive match removes the earlier copy, so re-adding an address moves it to
		' the front instead of storing it twice.
		For I = 1 To 50
			If I > AddressName.Count Then Exit For
			If LCase(AddressName.Item(I)) = LCase(strAddress) Then
				AddressName.Remove(I)
				Exit For
			End If
		Next I
		' Inserting before index 1 needs an existing item, so an empty collection takes a plain
		' Add.
		If AddressName.Count > 0 Then
			AddressName.Add(strAddress, , 1)
		Else
			AddressName.Add(strAddress)
		End If
		' Caps the list at 50: with 50 stored, a new address makes 51 and the oldest, now at 51,
		' is dropped.
		If AddressName.Count > 50 Then AddressName.Remove(51)
		' Rewrites keys 1 to Count so the registry order matches AddressName.
		For I = 1 To 50
			If I > AddressName.Count Then Exit For
			SaveSetting(My.Application.Info.Title, Me.Name, "Address" & CStr(I), CStr(AddressName.Item(I)))
		Next 
	End Sub
	
	Private Sub frmBrowser_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = CInt(eventArgs.KeyData \ &H10000)
		
		Select Case KeyCode
			' Escape clears Tag and hides the form rather than closing it, so FormClosing does not
			' run and the geometry is not saved.
			Case System.Windows.Forms.Keys.Escape
                KeyCode = 0
                Me.Tag = ""
                Me.Hide()
			Case System.Windows.Forms.Keys.F1
				KeyCode = 0
				' F1 chooses a help file by application title; any other title shows nothing.
				Select Case My.Application.Info.Title
                    Case "OblaLor"
                        System.Windows.Forms.Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Oblalor.chm")
					Case "Translev"
                        System.Windows.Forms.Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Translev.chm")
                    Case "WinDesc", "Calibrate"
                        System.Windows.Forms.Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Windesc.chm")
				End Select
		End Select
	End Sub
	
	Private Sub frmBrowser_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
		'set the icon for the application
		On Error Resume Next
		'get the profile from the windows registry
		'set the height width from the last time used
		Me.Icon = frmMain.Icon
        Show()
        tbToolBar.Refresh()

        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            ' With two monitors the geometry uses keys ending in 2. The defaults are 640 by 480
            ' centred on the primary screen, so on 1920 by 1080 Top is (1080-480)\2=300 and Left
            ' is (1920-640)\2=640.
            If gblMonitors = 2 Then
                Me.Height = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Height2", CStr(480))))
                Me.Width = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Width2", CStr(640))))
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top2", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2))))
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left2", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2))))
            Else
                Me.Height = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Height", CStr(480))))
                Me.Width = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Width", CStr(640))))
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2))))
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2))))
            End If
        End If
        ' A saved position beyond the primary screen is reset, so on 1920 by 1080 Left becomes
        ' 960-324=636 and Top becomes 540-318=222.
        If Me.Top > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height Or Me.Left > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width Then
            Me.Left = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width \ 2 - 324  'default values if outside screen
            Me.Top = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height \ 2 - 318
        End If

        ' The starting address is added before LoadAddresses, so it sits above the saved entries.
        ' A relative or malformed string makes New Uri throw, which On Error Resume Next skips.
        If Len(StartingAddress) > 0 Then  'optional starting address to display
            cboAddress.Text = StartingAddress
            cboAddress.Items.Add(cboAddress.Text)
            timTimer.Enabled = True
            brwWebBrowser.Navigate(New System.Uri(StartingAddress))
        End If
		LoadAddresses()
	End Sub
	
	Private Sub brwWebBrowser_DownloadComplete()
		On Error Resume Next
		Me.Text = brwWebBrowser.DocumentTitle
		cboAddress.Text = brwWebBrowser.Url.ToString
	End Sub
	
	Private Sub brwWebBrowser_NavigateComplete(ByVal URL As String)
		Dim Found As Boolean
		Dim CItem As Object
		On Error Resume Next
		Me.Text = brwWebBrowser.DocumentTitle
		For	Each CItem In cboAddress.Items
			If CItem.ToString = brwWebBrowser.Url.ToString Then
				Found = True
				Exit For
			End If
		Next 
		' The flag stops SelectedIndex = 0 from re-navigating through
		' cboAddress_SelectedIndexChanged, and it is cleared again right after.
		mbDontNavigateNow = True
		If Found Then cboAddress.Items.Remove(CItem)
		cboAddress.Items.Insert(0, brwWebBrowser.Url.ToString)
		cboAddress.SelectedIndex = 0
		mbDontNavigateNow = False
	End Sub
	
	Private Sub cboAddress_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAddress.SelectedIndexChanged
		On Error Resume Next
		If mbDontNavigateNow Then Exit Sub
		timTimer.Enabled = True
		If Microsoft.VisualBasic.Left(cboAddress.Text, 4) = "www." Then
			cboAddress.Text = "http://" & cboAddress.Text
		ElseIf Microsoft.VisualBasic.Left(cboAddress.Text, 4) = "ftp:" Then 
		End If
		brwWebBrowser.Navigate(New System.Uri(cboAddress.Text))
	End Sub
	
	Private Sub cboAddress_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboAddress.KeyPress
		Dim KeyAscii As Short
		KeyAscii = Asc(eventArgs.KeyChar)
		On Error Resume Next
		' Enter is marked handled and treated as a navigation request, reusing the combo's
		' selection handler.
		If KeyAscii = 13 Then
			eventArgs.Handled = True
            cboAddress_SelectedIndexChanged(cboAddress, New System.EventArgs())
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub
	
	Private Sub frmBrowser_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		'save the height and width for the next time
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            If gblMonitors = 2 Then
                If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top2", CStr(Me.Top))
                If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left2", CStr(Me.Left))
                SaveSetting(My.Application.Info.Title, Me.Name, "Height2", CStr(Me.Height))
                SaveSetting(My.Application.Info.Title, Me.Name, "Width2", CStr(Me.Width))
            Else
                If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top", CStr(Me.Top))
                If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left", CStr(Me.Left))
                SaveSetting(My.Application.Info.Title, Me.Name, "Height", CStr(Me.Height))
                SaveSetting(My.Application.Info.Title, Me.Name, "Width", CStr(Me.Width))
            End If
		End If
	End Sub
	
	Private Sub timTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timTimer.Tick
		' Polls IsBusy; once the browser is idle the timer switches itself off and shows the page
		' title.
		If Not brwWebBrowser.IsBusy Then
			timTimer.Enabled = False
			Me.Text = brwWebBrowser.DocumentTitle
		Else
			Me.Text = "Working..."
		End If
	End Sub
	
	Private Sub tbToolBar_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbBtnBack.Click, tbBtnForward.Click, tbBtnRefresh.Click, tbBtnRefresh.Click, tbBtnHome.Click, tbBtnStop.Click, tbBtnAdd.Click, tbBtnSearch.Click
		' One handler serves the toolbar buttons and dispatches on the sender's Name.
		Dim Button As System.Windows.Forms.ToolStripItem = eventSender
		On Error Resume Next
		timTimer.Enabled = True
		Select Case Button.Name
			Case "tbBtnAdd"
				If Microsoft.VisualBasic.Left(cboAddress.Text, 4) = "www." Then
					cboAddress.Text = "http://" & cboAddress.Text
				End If
				' The extra parentheses pass a copy, so SaveAddress's ByRef parameter cannot
				' change cboAddress.Text.
				SaveAddress((cboAddress.Text))
				MsgBox("URL saved.")
			Case "tbBtnBack"
				brwWebBrowser.GoBack()
			Case "tbBtnForward"
				brwWebBrowser.GoForward()
			Case "tbBtnRefresh"
				brwWebBrowser.Refresh()
			Case "tbBtnHome"
				brwWebBrowser.GoHome()
			Case "tbBtnSearch"
				brwWebBrowser.GoSearch()
			Case "tbBtnStop"
				' The timer is stopped first so a later tick cannot replace the title with
				' "Working...".
				timTimer.Enabled = False
				brwWebBrowser.Stop()
				Me.Text = brwWebBrowser.DocumentTitle
			Case "tbBtnPrint"
				brwWebBrowser.Print()
			Case "tbBtnSaveAs"
				brwWebBrowser.ShowSaveAsDialog()
		End Select
	End Sub
	
	Private Sub brwWebBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles brwWebBrowser.DocumentCompleted
        On Error Resume Next
		' Shows the URL the browser ended on, which can differ from the typed one after a
		' redirect.
		cboAddress.Text = brwWebBrowser.Url.ToString
	End Sub
End Class
