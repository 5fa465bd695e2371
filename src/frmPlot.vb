' Shows survey stations read from a fixed-width coordinate file as a zoomable map, with optional
' towns, labels, a title and latitude/longitude corner ticks, and lets the user act on the station
' nearest a click. Load reads the saved options and sets m_blnInitial, so the first Paint calls
' LoadPlotFile to fill the per-point arrays and FitPlot to choose the resolution and centre that
' show every station. SetView turns the zoom factor and view centre into m_Res and m_URect, which
' ScrXYToUTM and UTMToScrXY use to map pixels to ground coordinates and back. Mouse, wheel, drag
' and Find handlers change only m_ZF and the centre, then call Refresh so Paint redraws. A right
' click stores the nearest station in SnapPt, and every menu action (edit, delete, datasheet,
' photos, inverse, station list) works on that shared value.
Imports System.Resources
Imports System.IO
Imports System.Windows.Forms.Form
Partial Friend Class frmPlot

  Private arrSnapPt() As Integer
  ''' <summary>
  ''' Set by Find when a station was located; while it is True, Paint draws a red ring around
  ''' whichever point SnapPt holds.
  ''' </summary>
  Private booFound As Boolean
  ''' <summary>
  ''' One flag per point number, set when column 59 of the plot file holds "L"; Paint then draws
  ''' that station as a square.
  ''' </summary>
  Private blnLndMk(9999) As Boolean
  ''' <summary>
  ''' True from the "Station List" menu item until the next right-button release; meanwhile each
  ''' left click appends the PID of the nearest station to strStaList.
  ''' </summary>
  Private blnStaListing As Boolean
  Friend blnDatasheets As Boolean       'set by the caller: True plots frmMain.DatFile (CreateUTMFile2), False DesFile
  Private CityN() As Double
  Private CityE() As Double
  Private CityName() As String
  ''' <summary>
  ''' Des, Pid, East, North, H and V hold one station each, indexed by point number 0 to 9999 and
  ''' filled by LoadPlotFile. A point whose northing and easting are both zero is treated as absent
  ''' by Paint, FitPlot and Find.
  ''' </summary>
  Private Des(9999) As String
  Private Pid(9999) As String
  ''' <summary>
  ''' Toggled by a left press and cleared on release; DragX1/DragY1 hold the corner where the press
  ''' started and DragX2/DragY2 the current corner, in client pixels.
  ''' </summary>
  Private Dragging As Boolean
  Private DragX1 As Single
  Private DragX2 As Single
  Private DragY1 As Single
  Private DragY2 As Single
  Private East(9999) As Double
  Private H(9999) As String
  ''' <summary>
  ''' Lowest and highest point numbers read. LoadPlotFile starts them at 10000 and 0, so an empty or
  ''' missing file leaves HighPt below LowPt, every LowPt-to-HighPt loop runs zero times, and Paint
  ''' reports nothing to plot.
  ''' </summary>
  Private HighPt As Short
  ''' <summary>
  ''' Set by the Inverse and Station List actions so the next left click picks a station instead of
  ''' starting a zoom rectangle; InvFromPt is the station measured from.
  ''' </summary>
  Private Inversing As Boolean
  Private InvFromPt As Short
  Private InvToX As Single
  Private InvToY As Single
  Private InvToPt As Short
  Private LastPt As Short
  Private LowPt As Short
  ''' <summary>
  ''' When True, the next Paint reloads the plot file and refits the view; Load and the Plot menu
  ''' set it.
  ''' </summary>
  Private m_blnInitial As Boolean
  ''' <summary>
  ''' Client rectangle Paint tests each converted point against, so stations and towns outside the
  ''' window are not drawn.
  ''' </summary>
  Private m_CRect As System.Drawing.Rectangle
  ''' <summary>
  ''' Ground units of the coordinate file per pixel; it stays zero until FitPlot finds a point, and
  ''' while it is zero the conversions return 0,0 and Paint stops early.
  ''' </summary>
  Private m_Res As Double
  ''' <summary>
  ''' X is the easting of the left window edge and Y the northing of pixel row 0; northing falls as
  ''' the row number grows.
  ''' </summary>
  Private m_URect As RectangleF
  Private m_MaxZoom As Short
  Private ModF As Short
  Private North(9999) As Double
  Private ScrnRatio As Double
  Private SelectedFont As String = ""
  ''' <summary>
  ''' Point number of the selected station, set by a right click through FindClosestPt or by Find.
  ''' Most menu handlers exit when it is zero or less.
  ''' </summary>
  Private SnapPt As Short
  Private strStaList As String = ""
  Private V(9999) As String
  ''' <summary>
  ''' Zoom factor: each step halves m_Res, from 0 (every station in view) to m_MaxZoom.
  ''' </summary>
  Private m_ZF As Short
  Private m_Zoom As Boolean
  ''' <summary>
  ''' Easting and northing shown at the centre of the view; SetView builds m_URect around them.
  ''' </summary>
  Private m_ZoomX As Double
  Private m_ZoomY As Double

  <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
    MyBase.New()
    'This call is required by the Windows Form Designer.
    InitializeComponent()
    ' These five handlers have no Handles clause, so these lines are what connect them; removing
    ' one leaves that mouse or menu action without effect.
    AddHandler Me.MouseUp, AddressOf frmPlot_MouseUp
    AddHandler Me.MouseWheel, AddressOf frmPlot_MouseWheel
    AddHandler mnuZoomIn.Click, AddressOf mnuZoomIn_Click
    AddHandler mnuZoomOut.Click, AddressOf mnuZoomOut_Click
    AddHandler mnuFind.Click, AddressOf mnuFind_Click
  End Sub

  Private Sub frmPlot_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    '===========================================================================================================
    ' Purpose: To save the current size and location settings.
    '===========================================================================================================
    If Me.WindowState = FormWindowState.Normal Then
      ' Two-monitor setups use separate keys ending in "2", so each layout restores its own size
      ' and place; Load reads the same keys. A negative Top or Left is not saved, which keeps the
      ' previously stored value.
      If gblMonitors = 2 Then
        If Not Me.Top < 0 Then
          SaveSetting(My.Application.Info.Title, Me.Name, "Top2", Me.Top)
        End If
        If Not Me.Left < 0 Then
          SaveSetting(My.Application.Info.Title, Me.Name, "Left2", Me.Left)
        End If
        SaveSetting(My.Application.Info.Title, Me.Name, "Height2", Me.Height)
        SaveSetting(My.Application.Info.Title, Me.Name, "Width2", Me.Width)
      Else
        If Not Me.Top < 0 Then
          SaveSetting(My.Application.Info.Title, Me.Name, "Top", Me.Top)
        End If
        If Not Me.Left < 0 Then
          SaveSetting(My.Application.Info.Title, Me.Name, "Left", Me.Left)
        End If
        SaveSetting(My.Application.Info.Title, Me.Name, "Height", Me.Height)
        SaveSetting(My.Application.Info.Title, Me.Name, "Width", Me.Width)
      End If
    End If
  End Sub

  Private Sub frmPlot_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    '===========================================================================================================
    ' Purpose: This routine handles all the key presses on the form if Me.KeyPreview = True
    '===========================================================================================================
    Dim KeyCode As Short = e.KeyCode
    Dim Shift As Short = e.KeyData \ &H10000
    Dim appHelpFile As String

    ' Only Escape and F1 are acted on; all other keys pass through unchanged.
    Select Case KeyCode
      Case System.Windows.Forms.Keys.Escape 'ESCape key
        KeyCode = 0
        Me.Close()
      Case System.Windows.Forms.Keys.F1 'F1 key
        ' Opens the Plot.htm topic of the help file that sits beside the executable.
        appHelpFile = My.Application.Info.DirectoryPath & "\Windesc.chm"
        Help.ShowHelp(Me, appHelpFile, HelpNavigator.Topic, "Plot.htm")
    End Select
  End Sub

  Private Sub frmPlot_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    '=====================================================================================================
    ' Purpose: Sets up the plot screen and puts the stations on it.
    '=====================================================================================================
    m_blnInitial = True
    ' The form always opens maximized; the saved-size block below restores the registry values
    ' FormClosed writes, falling back to 600 by 718 centred on the primary screen.
    WindowState = FormWindowState.Maximized

    If Me.WindowState = FormWindowState.Normal Then
      If gblMonitors = 2 Then
        Me.Height = CType(GetSetting(My.Application.Info.Title, Me.Name, "Height2", 600), Single)
        Me.Width = CType(GetSetting(My.Application.Info.Title, Me.Name, "Width2", 718), Single)
        Me.Top = CType(GetSetting(My.Application.Info.Title, Me.Name, "Top2", (Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2), Single)
        Me.Left = CType(GetSetting(My.Application.Info.Title, Me.Name, "Left2", (Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2), Single)
      Else
        Me.Height = CType(GetSetting(My.Application.Info.Title, Me.Name, "Height", 600), Single)
        Me.Width = CType(GetSetting(My.Application.Info.Title, Me.Name, "Width", 718), Single)
        Me.Top = CType(GetSetting(My.Application.Info.Title, Me.Name, "Top", (Screen.PrimaryScreen.Bounds.Height - Me.Height) \ 2), Single)
        Me.Left = CType(GetSetting(My.Application.Info.Title, Me.Name, "Left", (Screen.PrimaryScreen.Bounds.Width - Me.Width) \ 2), Single)
      End If
      ' A saved position beyond 768 down or 1024 across is reset to 0 so the form does not open
      ' off screen.
      If Me.Top > 768 Then Me.Top = 0
      If Me.Left > 1024 Then Me.Left = 0
    End If

    ' Options come back as the text "True" or "False" that the menu handlers save. PlotNum and
    ' PlotPid both default to True, so a first run labels stations with number and PID together,
    ' although the menu handlers keep the two exclusive once clicked.
    mnuPltNum.Checked = CType(GetSetting(My.Application.Info.Title, Me.Name, "PlotNum", "True"), Boolean)
    mnuPltPID.Checked = CType(GetSetting(My.Application.Info.Title, Me.Name, "PlotPid", "True"), Boolean)
    mnuPltDes.Checked = CType(GetSetting(My.Application.Info.Title, Me.Name, "PlotDes", "True"), Boolean)
    mnuPlotGridTks.Checked = CType(GetSetting(My.Application.Info.Title, Me.Name, "PlotGrid", "True"), Boolean)
    mnuPltTitle.Checked = CType(GetSetting(My.Application.Info.Title, Me.Name, "PlotTitle", "True"), Boolean)
    mnuPlotCities.Checked = CType(GetSetting(My.Application.Info.Title, Me.Name, "PlotCities", "False"), Boolean)
    mnuPltGVectors.Checked = CType(GetSetting(My.Application.Info.Title, Me.Name, "PlotGVect", "False"), Boolean)

    ' The plot itself is not loaded here; m_blnInitial makes the first Paint do it once the client
    ' size is known.
    m_ZF = 0
    ScrnRatio = (Screen.PrimaryScreen.Bounds.Height / Screen.PrimaryScreen.Bounds.Width)

    mnuEdit.Visible = True
    mnuGPPC.Visible = True

    Me.Icon = frmMain.Icon

  End Sub

  Private Sub frmPlot_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
    '==========================================================================================================
    ' Purpose: To handle zooming into sections of the plot.
    '==========================================================================================================
    Dim Button As Short = e.Button \ &H100000
    Dim Shift As Short = Control.ModifierKeys \ &H10000
    Dim x As Single
    Dim y As Single

    x = e.X
    y = e.Y

    ' A left press records both drag corners at the press point, so MouseMove and MouseUp start
    ' from a zero-size rectangle.
    If Button = 1 Then
      DragX1 = x
      DragY1 = y
      DragX2 = x
      DragY2 = y

      ' In inverse or station-list mode the click picks a station rather than starting a zoom
      ' rectangle.
      If (Inversing) Or (blnStaListing) Then
        ' If no station lies within 500 ground units of the click, SnapPt keeps its earlier value
        ' and that station is used.
        FindClosestPt(x, y, SnapPt)
        InvToPt = SnapPt
        ' Clicking the from-station again does nothing and the mode stays active.
        If InvToPt = InvFromPt Then Exit Sub

        ' The picked station becomes the new from-station, so clicking it twice in a row adds it
        ' only once.
        If blnStaListing Then
          strStaList &= Pid(SnapPt) & vbCrLf
          InvFromPt = InvToPt
          Exit Sub
        End If

        Dim NDiff As Double
        Dim EDiff As Double
        Dim Azim As Double
        Dim SDist As Double
        ' Coordinate differences go to InverseXY, which returns the azimuth and distance between
        ' the two stations.
        EDiff = East(InvToPt) - East(InvFromPt)
        NDiff = North(InvToPt) - North(InvFromPt)
        InverseXY(EDiff, NDiff, Azim, SDist)
        ' EDiff and NDiff are reused for the display values. For example SDist 2500 shows 2.5 Km
        ' and 2500 * 3.28083333 / 5280 = 1.6 Miles; SDist 250 shows 250 Meters and 820 Feet.
        If SDist >= 1000 Then
          EDiff = SDist / 1000
          NDiff = SDist * 3.28083333333333 / 5280
          MsgBox(EDiff.ToString("####0.0") & " Km" & vbCrLf & NDiff.ToString("####0.0") & " Miles")
        Else
          NDiff = SDist * 3.28083333333333
          MsgBox(SDist.ToString("##0") & " Meters" & vbCrLf & NDiff.ToString("###0") & " Feet")
        End If
        ' Clearing the inverse state here means the next left click starts an ordinary drag.
        InvFromPt = 0
        InvToPt = 0
        InvToX = 0
        InvToY = 0
        Inversing = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
      End If

      ' Dragging flips on each left press; MouseUp normally ends it, so a press usually leaves it
      ' True.
      If Dragging Then
        Dragging = False
      Else
        Dragging = True
      End If
    ElseIf Button = 2 Then
      ' A right click ends any pending inverse. The nearest station is picked before the menu
      ' opens, so every menu item acts on it; the application title decides which menu appears.
      Inversing = False

      If My.Application.Info.Title = "WinDesc" Then
        FindClosestPt(x, y, SnapPt)
        ContextMenuStrip1.Show(x, y)
      ElseIf My.Application.Info.Title = "OblaLor" Then
        FindClosestPt(x, y, SnapPt)
        ContextMenuStrip2.Show(x, y)
      End If
    End If
  End Sub

  Private Sub frmPlot_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
    '===============================================================================================================
    ' Purpose: Monitors the movement of the mouse.
    '===============================================================================================================
    Dim Button As Short = e.Button \ &H100000
    Dim Shift As Short = Control.ModifierKeys \ &H10000
    Dim x As Single
    Dim UTMN As Double
    Dim UTME As Double
    Dim y As Single

    Dim pn As Pen

    x = e.X
    y = e.Y

    ' While the form is tagged "Edit", mouse movement neither updates the title nor draws
    ' anything.
    If Me.Tag = "Edit" Then Exit Sub

    ' The title bar shows the ground coordinates under the cursor and the zoom factor; Str puts a
    ' leading space before the number.
    ScrXYToUTM(x, y, UTMN, UTME)
    Me.Text = "North = " & UTMN.ToString("##,###,###") & "  East = " & UTME.ToString("##,###,###") & "  Zoom factor=" & Str(m_ZF)
    ' During an inverse only the cursor position is recorded, and only after a from-station is
    ' set.
    If Inversing Then
      If InvFromPt = 0 Then Exit Sub
      InvToX = x
      InvToY = y
    ElseIf Dragging Then
      ' Clamped to zero because the captured mouse can report negative positions when dragged past
      ' the left or top edge.
      DragX2 = x
      If DragX2 < 0 Then DragX2 = 0
      DragY2 = y
      If DragY2 < 0 Then DragY2 = 0
      ' Refresh repaints the plot, wiping the previous rectangle, and the new dashed one is drawn
      ' on a temporary Graphics; it is not part of Paint, so any later repaint removes it.
      Me.Refresh()
      pn = New Pen(System.Drawing.Color.Black, 1)
      pn.DashStyle = Drawing2D.DashStyle.DashDotDot
      Me.CreateGraphics().DrawRectangle(pn, DragX1, DragY1, DragX2 - DragX1, DragY2 - DragY1)
    End If
  End Sub

  Public Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
    '=======================================================================================================================================
    ' Purpose: wrapper for Delete record routine in clsWriteDesc
    '=======================================================================================================================================
    Dim tempZoom As Double
    Dim tempZoomY As Double
    Dim tempZF As Short
    Dim Msg As String = ""
    Dim X As Short

    On Error GoTo ErrHandler
    ' Nothing is deleted unless a station was picked.
    If SnapPt <= 0 Then Exit Sub

    ' DefaultButton2 makes No the default, so pressing Enter cancels.
    X = MsgBox("Warning-this will delete " & Des(SnapPt) & " from the .des file." & vbCrLf & "Continue?", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Delete Description")
    If X = vbNo Then Exit Sub

    ' The zoom state is saved before the record operations and put back after the plot file is
    ' rebuilt.
    tempZoom = m_ZoomX
    tempZoomY = m_ZoomY
    tempZF = m_ZF
    ' DeleteRecord removes record SnapPt from DesFile and reports failure through Msg, which stops
    ' the routine.
    DeleteRecord(DesFile, SnapPt, Msg)
    If Msg <> "" Then
      MsgBox(Msg)
      Exit Sub
    End If
    MsgBox("Description deleted!")

    ' Compress runs only after a successful delete.
    Compress(DesFile, Msg)
    If Msg <> "" Then
      MsgBox(Msg)
      System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
      Exit Sub
    End If

    ' CreateUTMFile writes the coordinate file again from the changed description file.
    CreateUTMFile(Msg)
    m_ZF = 0
    m_ZoomX = tempZoom
    m_ZoomY = tempZoomY
    m_ZF = tempZF
    Exit Sub
ErrHandler:
    FileClose()
    If Err.Number = 32755 Then Exit Sub 'if user selects cancel, don't give error message
    MsgBox(Err.Description)
  End Sub

  Public Sub mnuDSht_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDSht.Click 'gets datasheet for highlighted PID
    '======================================================================================================
    ' Purpose: View the datasheet for the select station.
    '======================================================================================================
    Dim Msg As String = ""
    Dim RecLen As Short
    Dim OutStr As String = ""
    Dim TmpFile As Short

    On Error GoTo ErrHandler

    If SnapPt <= 0 Then Exit Sub
    ' ReadRecord loads record SnapPt of DesFile into the shared Desc structure, whose PID selects
    ' the datasheet below.
    ReadRecord(DesFile, RecLen, SnapPt)
    TmpFile = FreeFile()
    FileOpen(TmpFile, gblAppDataFolder & "temp.$$$", OpenMode.Output)
    ' A blank PID is passed as six spaces, the width of the PID field.
    If Trim(Desc.Pid) = "" Then
      ExportDsdata(Space(6), TmpFile, Msg)
    Else
      ExportDsdata(Desc.Pid, TmpFile, Msg)
    End If
    FileClose(TmpFile)
    ' On this jump Err.Description is empty, so the message box shows only Msg.
    If Msg <> "" Then GoTo ErrHandler
    frmMain.ViewFile(gblAppDataFolder & "temp.$$$", True, 0, "Datasheet View")
    Exit Sub
ErrHandler:
    FileClose()
    If Err.Number = 32755 Then Exit Sub 'if user selects cancel, don't give error message
    MsgBox(Err.Description & Msg, MsgBoxStyle.Critical, "View Datasheet")
  End Sub
  Public Sub mnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
    '=====================================================================================================================
    ' Purpose: Wrapper call for the edit routine in the frmMain form module.
    '=====================================================================================================================
    If SnapPt <= 0 Then Exit Sub
    ' The point number is also the record number in the description file.
    frmMain.EditDescription(SnapPt)
  End Sub

  Public Sub mnuGPPC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGPPC.Click
    '======================================================================================================
    ' Purpose: To activate GPPC program to compute grid positions for the selected station.
    '======================================================================================================
    With frmGPPC
      .Show()
      .cboSource.Focus()
      ' The point number is typed into the source box without padding, then Tab moves focus on as
      ' if the user had tabbed out of it.
      .cboSource.Text = SnapPt.ToString
      System.Windows.Forms.SendKeys.Send("{tab}")
    End With
  End Sub

  Public Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
    '======================================================================================================
    ' Purpose: Invokes the help file.
    '======================================================================================================
    Dim appHelpFile As String
    ' Opens the Plot.htm topic only when the help file exists beside the executable.
    If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\Windesc.chm") Then
      appHelpFile = My.Application.Info.DirectoryPath & "\Windesc.chm"
      Help.ShowHelp(Me, appHelpFile, HelpNavigator.Topic, "Plot.htm")
    Else
      MsgBox("Windesc.chm not found!")
    End If
  End Sub

  Public Sub mnuInverse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInverse.Click
    '=======================================================================================================
    ' Purpose: Sets up for an inverse between the selected station and one other station.
    '=======================================================================================================
    Inversing = True
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Cross
    Dim x As Single
    Dim y As Single
    ' With x and y left at zero, FindClosestPt returns at once, so the station picked by the last
    ' right click becomes the from-station.
    FindClosestPt(x, y, SnapPt)
    InvFromPt = SnapPt
  End Sub

  Public Sub mnuPhotoArea_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPhotoArea.Click
    '====================================================================================================================================
    ' Purpose: Go to this user's photo site
    '====================================================================================================================================
    If SnapPt <= 0 Then Exit Sub
    ' The three photo-area items pass identical arguments and so open the same view.
    ViewPhoto(Pid(SnapPt), Des(SnapPt), 3, "", "", "")
  End Sub
  Public Sub mnuPhotoArea2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPhotoArea2.Click
    '====================================================================================================================================
    ' Purpose: Goto second user photo website.
    '====================================================================================================================================
    If SnapPt <= 0 Then Exit Sub
    ViewPhoto(Pid(SnapPt), Des(SnapPt), 3, "", "", "")
  End Sub
  Public Sub mnuPhotoArea3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPhotoArea3.Click
    '====================================================================================================================================
    ' Purpose: Goto third user photo website
    '====================================================================================================================================
    If SnapPt <= 0 Then Exit Sub
    ViewPhoto(Pid(SnapPt), Des(SnapPt), 3, "", "", "")
  End Sub
  Public Sub mnuPhotoMark_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPhotoMark.Click
    '====================================================================================================================================
    ' Purpose: Goto view the station mark.
    '====================================================================================================================================
    If SnapPt <= 0 Then Exit Sub
    ' The numeric argument selects which kind of picture ViewPhoto opens for the station.
    ViewPhoto(Pid(SnapPt), Des(SnapPt), 1, "", "", "")
  End Sub
  Public Sub mnuPhotoMon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPhotoMon.Click
    '====================================================================================================================================
    ' Purpose: Goto view the station monument.
    '====================================================================================================================================
    If SnapPt <= 0 Then Exit Sub
    ViewPhoto(Pid(SnapPt), Des(SnapPt), 2, "", "", "")
  End Sub
  Public Sub mnuVisDiag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuVisDiag.Click
    '====================================================================================================================================
    ' Purpose: Goto view the station visibility diagram from IPF.
    '====================================================================================================================================
    If SnapPt <= 0 Then Exit Sub
    ViewPhoto(Pid(SnapPt), Des(SnapPt), 6, "", "", "")
  End Sub
  Public Sub mnuPhotoWeb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPhotoWeb.Click
    '====================================================================================================================================
    ' Purpose: Goto view any NGS web photos of this station from 1929 catalog.
    '====================================================================================================================================
    Dim errMsg = ""
    ' ViewWebPhoto reports failure through errMsg, which is shown only when it is not empty.
    If SnapPt > 0 Then ViewWebPhoto(Pid(SnapPt), 120, errMsg)
    If errMsg <> "" Then MsgBox(errMsg)
  End Sub

  Public Sub mnuPlot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPlot.Click
    '====================================================================================================================================
    ' Purpose: To re-plot all the stations when the form if first refreshed.
    '====================================================================================================================================
    On Error GoTo ErrHandler

    Me.Cursor = System.Windows.Forms.Cursors.Default
    ' Makes the next Paint reload the plot file and refit, which also resets the zoom to show
    ' every station.
    m_blnInitial = True
    Me.Refresh()
    Exit Sub
ErrHandler:
    Me.Cursor = System.Windows.Forms.Cursors.Default
    MsgBox(Err.Description)
  End Sub

  Public Sub mnuExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExit.Click
    '======================================================================================================
    ' Purpose: Wrapper to end the program.
    '======================================================================================================
    Me.Close()
  End Sub

  Public Sub mnuPlotCities_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPlotCities.Click
    '======================================================================================================================================
    ' Purpose: Enables Cities and Towns to be plotted on the screen.
    '======================================================================================================================================
    If mnuPlotCities.Checked Then
      mnuPlotCities.Checked = False
    Else
      mnuPlotCities.Checked = True
    End If
    ' Each option toggle stores its new state as "True" or "False" for Load to read back. None of
    ' them repaints, so the change appears at the next repaint.
    SaveSetting(My.Application.Info.Title, Me.Name, "PlotCities", CType(mnuPlotCities.Checked, String))
  End Sub

  Public Sub mnuPlotGridTks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPlotGridTks.Click
    '======================================================================================================================================
    ' Purpose: Enables grid markers (ticks) to be put on the map
    '======================================================================================================================================

    If mnuPlotGridTks.Checked Then
      mnuPlotGridTks.Checked = False
    Else
      mnuPlotGridTks.Checked = True
    End If
    SaveSetting(My.Application.Info.Title, Me.Name, "PlotGrid", CType(mnuPlotGridTks.Checked, String))
  End Sub

  Public Sub mnuPltDes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPltDes.Click
    '======================================================================================================================================
    ' Purpose: Enables station designations to be shown next to the stations.
    '======================================================================================================================================
    If mnuPltDes.Checked Then
      mnuPltDes.Checked = False
    Else
      mnuPltDes.Checked = True
    End If

    SaveSetting(My.Application.Info.Title, Me.Name, "PlotDes", CType(mnuPltDes.Checked, String))
  End Sub

  Public Sub mnuPltGVectors_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPltGVectors.Click
    '======================================================================================================================================
    ' Purpose: Enables the project to show the gvecters between stations.
    '======================================================================================================================================
    If mnuPltGVectors.Checked Then
      mnuPltGVectors.Checked = False
    Else
      mnuPltGVectors.Checked = True
    End If
    SaveSetting(My.Application.Info.Title, Me.Name, "PlotGVect", CType(mnuPltGVectors.Checked, String))
  End Sub

  Public Sub mnuPltNum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPltNum.Click
    '======================================================================================================================================
    ' Purpose: Enables marks on the map to be identified by their number.
    '======================================================================================================================================
    If mnuPltNum.Checked Then
      mnuPltNum.Checked = False
    Else
      ' Numbers and PIDs are exclusive once chosen from the menu: turning one on turns the other
      ' off.
      mnuPltNum.Checked = True
      mnuPltPID.Checked = False
    End If
    SaveSetting(My.Application.Info.Title, Me.Name, "PlotNum", CType(mnuPltNum.Checked, String))
  End Sub

  Public Sub mnuPltPID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPltPID.Click
    '======================================================================================================================================
    ' Purpose: To enable the mark to be shown by it's PID.
    '======================================================================================================================================
    If mnuPltPID.Checked Then
      mnuPltPID.Checked = False
    Else
      mnuPltPID.Checked = True
      mnuPltNum.Checked = False
    End If
    SaveSetting(My.Application.Info.Title, Me.Name, "PlotPid", CType(mnuPltPID.Checked, String))
  End Sub

  Public Sub mnuPltTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPltTitle.Click
    '======================================================================================================================================
    ' Purpose: Enables the title of the project to be shewn on the map.
    '======================================================================================================================================
    If mnuPltTitle.Checked Then
      mnuPltTitle.Checked = False
    Else
      mnuPltTitle.Checked = True
    End If
    SaveSetting(My.Application.Info.Title, Me.Name, "PlotTitle", CType(mnuPltTitle.Checked, String))
  End Sub

  Public Sub mnuPrintView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrintView.Click
    '======================================================================================================================================
    ' Purpose: Sends map to the printer.
    '======================================================================================================================================

    Dim PrinterSettings As New System.Drawing.Printing.PrinterSettings

    'Default orientation may be landscape
    PrinterSettings.DefaultPageSettings.Landscape = True
    ' PrinterSettings margins are in hundredths of an inch, so 50 gives half an inch on each side.
    PrinterSettings.DefaultPageSettings.Margins.Left = 50
    PrinterSettings.DefaultPageSettings.Margins.Top = 50
    PrinterSettings.DefaultPageSettings.Margins.Bottom = 50
    PrinterSettings.DefaultPageSettings.Margins.Right = 50
    frmMain.PD1.PrinterSettings = PrinterSettings
    If frmMain.PD1.ShowDialog() <> DialogResult.OK Then Exit Sub

    Try
      ' The menu is hidden so it does not appear in the printed image of the form; Finally shows
      ' it again whether or not printing succeeds.
      MainMenu1.Visible = False
      PrintForm1.PrinterSettings = frmMain.PD1.PrinterSettings
      PrintForm1.Print()
    Catch ex As System.Exception
    Finally
      MainMenu1.Visible = True
    End Try

  End Sub

  Private Sub LoadPlotFile(ByRef ErrMsg As String)
    '=======================================================================================================================================
    ' Purpose: Loads a plot file with data to be charted to the screen.
    '=======================================================================================================================================
    '====================================================================================================
    ' I. This procedure loads a temporary file with data to plot.
    '====================================================================================================

    Dim Ans As Short
    Dim FIL As Short
    Dim InReirl As String = ""

    On Error GoTo ErrHandler

    ' The point range is reset before the existence check, so a missing file leaves HighPt below
    ' LowPt and Paint shows "Nothing to plot. File not found!".
    LowPt = 10000
    HighPt = 0

    'If the plot file does not exist, generate an error
    ErrMsg = ""
    FIL = FreeFile()

    ' A missing file returns before the arrays are cleared.
    If Not System.IO.File.Exists(gblAppDataFolder & "UTMCoords.dat") Then
      ErrMsg = "File not found!"
      Exit Sub
    End If

    'clear the plotting arrays
    Array.Clear(blnLndMk, 0, blnLndMk.Length)
    ' Clearing is required because a point number absent from the new file would otherwise keep
    ' its old station.
    Array.Clear(Des, 0, Des.Length)
    Array.Clear(Pid, 0, Pid.Length)
    Array.Clear(East, 0, East.Length)
    Array.Clear(North, 0, North.Length)
    ' The town arrays shrink to one empty element and grow below as lines are read.
    ReDim CityN(0)
    ReDim CityE(0)
    ReDim CityName(0)
    Array.Clear(H, 0, H.Length)
    Array.Clear(V, 0, V.Length)

    FileOpen(FIL, gblAppDataFolder & "UTMCoords.dat", OpenMode.Input)
    While Not EOF(FIL)
      ' Fixed columns: 1-4 point number, 6-13 northing, 15-22 easting, 24-53 designation, 55 H, 57
      ' V, 59 landmark flag, 61-66 PID.
      InReirl = LineInput(FIL)
      ' The point number is the array index. A number outside 0 to 9999 raises an error that
      ' ErrHandler turns into ErrMsg, and a repeated number overwrites the earlier line.
      Ans = CShort(Val(Microsoft.VisualBasic.Left(InReirl, 4)))
      If Ans < LowPt Then LowPt = Ans
      If Ans > HighPt Then HighPt = Ans
      North(Ans) = Val(Mid(InReirl, 6, 8))
      East(Ans) = Val(Mid(InReirl, 15, 8))
      Des(Ans) = Trim(Mid(InReirl, 24, 30))
      H(Ans) = Trim(Mid(InReirl, 55, 1))
      V(Ans) = Trim(Mid(InReirl, 57, 1))
      If Mid(InReirl, 59, 1) = "L" Then blnLndMk(Ans) = True
      Pid(Ans) = Trim(Mid(InReirl, 61, 6))
    End While
    FileClose(FIL)

    ' The towns file is read after the stations; if it is missing, the error goes to ErrHandler
    ' and ErrMsg, but the stations already read stay loaded.
    FileOpen(FIL, gblAppDataFolder & "UTMCities.dat", OpenMode.Input)
    While Not EOF(FIL)
      InReirl = LineInput(FIL)
      ' Ans continues from the last station number read, so if the last line was point 150 the
      ' first town lands at index 151. Lower slots stay Nothing, which VB compares equal to "", so
      ' Paint skips them.
      Ans += 1
      ReDim Preserve CityN(Ans)
      ReDim Preserve CityE(Ans)
      ReDim Preserve CityName(Ans)
      CityN(Ans) = Val(Mid(InReirl, 6, 8))
      CityE(Ans) = Val(Mid(InReirl, 15, 8))
      CityName(Ans) = Trim(Mid(InReirl, 24))
    End While
    FileClose(FIL)
    Exit Sub

ErrHandler:
    ' FileClose without arguments closes every file opened through FileOpen, whichever one was
    ' open when the error struck.
    FileClose()
    ErrMsg &= vbCrLf & Err.Description
  End Sub

  Public Sub PlotLatLonTicks(ByVal HighNorth As Double, ByVal LowEast As Double, ByVal e As System.Windows.Forms.PaintEventArgs)
    '===================================================================================================
    ' Purpose: Draget lines across the graph to portray lat/lon lines on the plot screen.
    ' Input:   HighNorth - Highest northing value shown on screen.
    '          LowEast   - lowest easting value shown on screen.
    '          e         - graphics canvas.
    '===================================================================================================

    Dim DMS As String = ""
    Dim East(9999) As Double
    Dim North(9999) As Double
    Dim Pn As New Pen(System.Drawing.Color.Black, 1)
    Dim Fnt As New Font("Courier New", CSng("10"))
    Dim Dh As String = ""
    Dim UTMEast(4) As Double
    Dim UTMNorth(4) As Double
    Dim EastMxSec As Integer
    Dim EastMnSec As Integer
    Dim NrthMxSec As Integer
    Dim NrthMnSec As Integer
    Dim small As Integer
    Dim Inc As Short
    Dim z0 As Double
    Dim Zre As Short
    Dim x2 As Single
    Dim y2 As Single
    Dim rec As System.Drawing.Rectangle
    Dim sf As StringFormat
    Dim TempStr As String = ""
    Dim NDes As String = ""
    Dim size As SizeF
    Dim UTMZone As Double
    Dim ZoneN As Short
    Dim CZone As String = ""
    Dim nwlon As Double
    Dim selat As Double
    Dim selon As Double
    Dim nwlat As Double
    Dim hinth As Double

    '==================================================================================================
    ' Get zone and meridian of the plot
    '==================================================================================================
    If blnDatasheets Then GetLatLonLimits2(nwlon, selat, selon, nwlat) : North(0) = (selat + nwlat) / 2 Else GetLatLonLimits(DesFile, nwlon, selat, selon, nwlat, hinth, TempStr, NDes, East, North)
    ' The local East and North arrays hide the form's fields. Only North(0), the middle
    ' longitude of the plotted file, is read, as the longitude that gives UTMConst its zone.
    UTMConst(CZone, DegToRad(North(0)), ZoneN)

    ' Limits are turned into whole arc seconds so the tick step can be chosen with integer
    ' arithmetic.
    EastMxSec = CInt(selon * 3600)
    EastMnSec = CInt(nwlon * 3600)
    NrthMxSec = CInt(nwlat * 3600)
    NrthMnSec = CInt(selat * 3600)
    ' The step follows the smaller of the two spans, so ticks fit along the narrower side.
    If (EastMxSec - EastMnSec) < (NrthMxSec - NrthMnSec) Then
      small = EastMxSec - EastMnSec
    Else
      small = NrthMxSec - NrthMnSec
    End If

    ' A span of 15 matches the 5 To 15 case first and gets a step of 2.
    Select Case small
      Case Is < 5
        Inc = 1
      Case 5 To 15
        Inc = 2
      Case 15 To 59
        Inc = 15
      Case 60 To 149
        Inc = 60
      Case 150 To 449
        Inc = 150
      Case Else
        Inc = 450
    End Select
    ' The minima move to the next multiple of Inc strictly above them and the maxima to the
    ' multiple at or below. For example with Inc 150, 1000 becomes 1150 - 100 = 1050 and 1300
    ' becomes 1200.
    If Inc > 1 Then
      EastMnSec += Inc
      EastMnSec -= EastMnSec Mod Inc
      NrthMnSec += Inc
      NrthMnSec -= NrthMnSec Mod Inc
      EastMxSec -= EastMxSec Mod Inc
      NrthMxSec -= NrthMxSec Mod Inc
    End If
    ' The rounded seconds are turned back into degrees and replace the limits used for the corners
    ' and labels.
    nwlon = EastMnSec / 3600
    selat = NrthMnSec / 3600
    selon = EastMxSec / 3600
    nwlat = NrthMxSec / 3600

    '================================================================================================================
    ' Get the UTM coordinates of the graticule
    '================================================================================================================
    GPPCTM(CZone, DegToRad(selon), DegToRad(nwlat), UTMEast(1), UTMNorth(1), UTMZone, z0)
    GPPCTM(CZone, DegToRad(selon), DegToRad(selat), UTMEast(2), UTMNorth(2), UTMZone, z0)
    GPPCTM(CZone, DegToRad(nwlon), DegToRad(nwlat), UTMEast(3), UTMNorth(3), UTMZone, z0)
    GPPCTM(CZone, DegToRad(nwlon), DegToRad(selat), UTMEast(4), UTMNorth(4), UTMZone, z0)

    ' A 10-pixel cross marks each corner whose projected values are both positive.
    For Zre = 1 To 4
      If UTMEast(Zre) > 0 And UTMNorth(Zre) > 0 And m_Res > 0 Then
        ' Paint passes LowEast = m_URect.X + 20 * m_Res and HighNorth = m_URect.Y - 40 * m_Res, so
        ' the + 20 and + 40 cancel and these are the same pixels UTMToScrXY gives. x is taken from
        ' UTMNorth and y from UTMEast.
        x2 = CType((UTMNorth(Zre) - LowEast) / m_Res, Single) + 20
        y2 = CType((HighNorth - UTMEast(Zre)) / m_Res, Single) + 40
        e.Graphics.DrawLine(Pn, x2 - 5, y2, x2 + 5, y2)
        e.Graphics.DrawLine(Pn, x2, y2 - 5, x2, y2 + 5)
      End If
    Next Zre

    For Zre = 1 To 4
      If UTMEast(Zre) > 0 And UTMNorth(Zre) > 0 And m_Res > 0 Then
        x2 = CType((UTMNorth(Zre) - LowEast) / m_Res, Single) + 20
        y2 = CType((HighNorth - UTMEast(Zre)) / m_Res, Single) + 40

        '======================================================================================================
        ' Draw latitude values 
        '======================================================================================================
        If Zre < 3 Then
          ' The first label, 15 pixels above the cross, shows selon for corners 1 and 2 and nwlon
          ' for 3 and 4.
          RadToDMS(DegToRad(selon), DMS, 5, 0, True, False)
        Else
          RadToDMS(DegToRad(nwlon), DMS, 5, 0, True, False)
        End If

        size = New System.Drawing.SizeF
        size = e.Graphics.MeasureString(DMS, Fnt)
        rec = New Rectangle(CInt(x2 + 4), CInt(y2 - 15), CInt(size.Width), CInt(size.Height))
        sf = New StringFormat
        sf.Alignment = StringAlignment.Near
        e.Graphics.DrawString(DMS, Fnt, System.Drawing.Brushes.Black, rec, sf)

        '======================================================================================================
        ' Draw Longitude values
        '======================================================================================================
        If Zre = 1 Or Zre = 3 Then
          ' The second label, level with the cross, shows nwlat for corners 1 and 3 and selat for
          ' 2 and 4.
          RadToDMS(DegToRad(nwlat), DMS, 5, 0, True, True)
        Else
          RadToDMS(DegToRad(selat), DMS, 5, 0, True, True)
        End If

        size = New System.Drawing.SizeF
        size = e.Graphics.MeasureString(DMS, Fnt)
        rec = New Rectangle(CInt(x2 + 4), CInt(y2 - 0), CInt(size.Width), CInt(size.Height))
        sf = New StringFormat
        sf.Alignment = StringAlignment.Near
        e.Graphics.DrawString(DMS, Fnt, System.Drawing.Brushes.Black, rec, sf)
      End If
    Next Zre

  End Sub

  Private Sub FindClosestPt(ByRef ApproxX As Single, ByRef ApproxY As Single, ByRef Point As Short)
    '==============================================================================================================
    ' Purpose: This routine takes the relative X and Y screen coordinates as input and finds
    '          the closest PLOTED point to those coordinates
    '==============================================================================================================
    'Returns the nearest point# as Point.
    'ApproxX and ApproxY are screen positions relative to the upper left corner of the FORM

    '=============================================================================================================================================
    Dim deltaX As Double
    Dim deltaY As Double
    Dim Dist As Double
    Dim y2 As Double
    Dim x2 As Double

    On Error GoTo ErrHandler
    ' A position of exactly 0,0 means no position, and Point is left unchanged; the Inverse and
    ' Station List actions rely on this.
    If ApproxX = 0 And ApproxY = 0 Then
      Exit Sub
    End If

    'Get relative coords
    ScrXYToUTM(ApproxX, ApproxY, x2, y2)

    'Find closest point
    Dim PtNum As Short
    ' Only stations within 500 ground units of the click can be picked; if none is, Point keeps
    ' whatever value it had.
    Dim CDist As Double = 500.0
    For PtNum = LowPt To HighPt
      ' Only stations with both coordinates positive are candidates.
      If North(PtNum) > 0 And East(PtNum) > 0 Then
        deltaY = North(PtNum) - x2
        deltaX = East(PtNum) - y2
        Dist = System.Math.Sqrt(deltaY ^ 2 + deltaX ^ 2)
        ' The comparison is strict, so of two equally distant stations the lower point number
        ' wins.
        If Dist < CDist Then
          CDist = Dist
          Point = PtNum
        End If
      End If
    Next
    Exit Sub
ErrHandler:
    MsgBox(Err.Description)
  End Sub

  Private Sub ScrXYToUTM(ByVal X As Integer, ByVal Y As Integer, ByRef UTMNorth As Double, ByRef UTMEast As Double)
    '===============================================================================================================
    ' Purpose: Convert X and Y screen coordinates to UTM coordinates.
    '===============================================================================================================
    UTMNorth = m_URect.Y - (Y * m_Res)
    UTMEast = m_URect.X + (X * m_Res)
  End Sub

  Private Sub UTMToScrXY(ByVal UTMNorth As Double, ByVal UTMEast As Double, ByRef X As Integer, ByRef Y As Integer)
    '=========================================================================================================
    ' Purpose: Convert UTM coordinates to X and Y screen coordinates.
    '=========================================================================================================
    If m_Res > 0 Then
      ' The inverse of ScrXYToUTM; CInt rounds to the nearest pixel, halves to even.
      X = CInt((UTMEast - m_URect.X) / m_Res)
      Y = CInt((UTMNorth - m_URect.Y) / -m_Res)
    Else
      X = 0
      Y = 0
    End If
  End Sub

  Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
    '===========================================================================================================================================================
    ' Purpose: Determines which item on the popup menu was selected and calls the appropriate routine.
    '===========================================================================================================================================================
    Dim ClickedItem As String
    Dim ErrMsg As String = ""
    Dim RecLen As Short
    Dim TmpFile As Short

    On Error GoTo ErrHandler
    ' Nothing happens unless the right click found a station.
    If SnapPt = 0 Then Exit Sub
    ' The item text decides the action, so renaming a menu item in the designer breaks its branch.
    ClickedItem = e.ClickedItem.ToString

    If ClickedItem = "Edit" Then
      frmMain.EditDescription(SnapPt)
    ElseIf ClickedItem = "D-Sheet" Then
      ' Same datasheet export as mnuDSht, but the temporary file is opened shared and the viewer
      ' title carries the PID.
      ReadRecord(DesFile, RecLen, SnapPt)
      TmpFile = FreeFile()
      FileOpen(TmpFile, gblAppDataFolder & "temp.$$$", OpenMode.Output, OpenAccess.Write, OpenShare.Shared)
      If Trim(Desc.Pid) = "" Then
        ExportDsdata(Space(6), TmpFile, ErrMsg)
      Else
        ExportDsdata(Desc.Pid, TmpFile, ErrMsg)
      End If
      FileClose(TmpFile)
      If ErrMsg <> "" Then GoTo ErrHandler
      frmMain.ViewFile(gblAppDataFolder & "temp.$$$", True, 0, "Preliminary Datasheet for " & Desc.Pid)
    ElseIf ClickedItem = "GPPC" Then
      With frmGPPC
        .Show()
        .cboSource.Focus()
        ' Here the point number is padded to four digits, so 12 becomes "0012".
        .cboSource.Text = Format(SnapPt, "0000")
        System.Windows.Forms.SendKeys.Send("{tab}")
      End With
    ElseIf ClickedItem = "Inverse" Then
      Inversing = True
      InvFromPt = SnapPt
    ElseIf ClickedItem = "Delete" Then
      ' The menu is closed before the modal confirmation box appears.
      ContextMenuStrip1.Hide()

      If MsgBox("Warning-this will delete " & Des(SnapPt) & " from the .des file." & vbCrLf & "Continue?", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo, "Delete Description") = MsgBoxResult.No Then Exit Sub
      DeleteRecord(DesFile, SnapPt, ErrMsg)
      If ErrMsg <> "" Then GoTo ErrHandler
      MsgBox("Description deleted!")

      Compress(DesFile, ErrMsg)
      If ErrMsg <> "" Then GoTo ErrHandler

      ' Refresh redraws from the arrays already in memory.
      Me.Refresh()
    Else
      Exit Sub
    End If
    Exit Sub
ErrHandler:
    FileClose()
    MsgBox(Err.Description & vbCrLf & ErrMsg)
  End Sub

  Private Sub ContextMenuStrip2_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip2.ItemClicked
    '======================================================================================================================================================
    ' Purpose: Determines which item on the popup menu was selected and calls the appropriate routine.
    '=====================================================================================================================================================
    Dim ClickedItem As String
    Dim ErrMsg As String = ""
    Dim OutFil As String = ""
    Dim x As Single
    Dim y As Single

    On Error GoTo ErrHandler
    If SnapPt = 0 Then Exit Sub
    Me.ContextMenuStrip2.Hide()
    ClickedItem = e.ClickedItem.ToString

    If ClickedItem = "Photo" Then
      ' Each web action runs only when IsWebConnected reports a connection.
      If IsWebConnected() Then ViewWebPhoto(Pid(SnapPt), 120, ErrMsg)
    ElseIf ClickedItem = "D-Sheet" Then 'gets datasheet for highlighted PID
      ' Offline, the datasheet for the PID is pulled from frmMain.DatFile into OutFil and shown;
      ' online, the browser opens the datasheet page only for a PID that isValidPID accepts.
      If blnWorkOffline Then
        GetDsData(frmMain.DatFile, Pid(SnapPt), OutFil, ErrMsg)
        frmMain.ViewFile(OutFil, False, 0, "Datasheet(s)")
      ElseIf isValidPID(Pid(SnapPt)) Then
        frmBrowser.StartingAddress = "http://www.ngs.noaa.gov/cgi-bin/ds_mark.prl?PidBox=" & Pid(SnapPt)
        frmBrowser.Show()
      End If
    ElseIf ClickedItem = "Inverse" Then
      Inversing = True
      ' x and y are zero here, so FindClosestPt keeps the station found by the right click as the
      ' from-station.
      FindClosestPt(x, y, SnapPt)
      InvFromPt = SnapPt
    ElseIf ClickedItem = "Mark Data" Then
      If SnapPt > 0 Then
        If IsWebConnected() Then
          frmBrowser.StartingAddress = "http://www.ngs.noaa.gov/CORS-Proxy/neighbors41/discreps?PIDS=" & Me.Pid(SnapPt)
          frmBrowser.Show()
        End If
      End If
    ElseIf ClickedItem = "Station List" Then
      ' Starts a station list with the picked station; each later left click appends one PID, and
      ' the next right-button release shows the list.
      Inversing = True
      FindClosestPt(x, y, SnapPt)
      InvFromPt = SnapPt
      strStaList = Pid(SnapPt) & vbCrLf
      blnStaListing = True
    ElseIf ClickedItem = "Text" Then
      If SnapPt > 0 Then
        If IsWebConnected() Then
          frmBrowser.StartingAddress = "http://www.ngs.noaa.gov/CORS-Proxy/piddesc/getdesc?PID=" & Pid(SnapPt)
          frmBrowser.Show()
        End If
      End If
    ElseIf ClickedItem = "Geocac" Then
      If SnapPt > 0 Then
        If IsWebConnected() Then
          frmBrowser.StartingAddress = "http://www.geocaching.com/mark/details.aspx?PID=" & Pid(SnapPt)
          frmBrowser.Show()
        End If
      End If
    ElseIf ClickedItem = "Delete" Then
      If SnapPt > 0 Then
        ' Only an explicit Yes deletes.
        If MsgBox("Warning-this will delete this point from the .dat file." & vbCrLf & "Continue?", MsgBoxStyle.YesNo, "Delete Description") = MsgBoxResult.Yes Then
          ' Removes the PID from the datasheet file, compresses it, rebuilds the mark index and
          ' rewrites the plot coordinate file through CreateUTMFile2, in that order.
          DeletePid(frmMain.DatFile, Pid(SnapPt), ErrMsg)
          If ErrMsg <> "" Then GoTo ErrHandler
          MsgBox("Description deleted!")
          CompressDsdataFile(frmMain.DatFile, ErrMsg)
          CreateMarkIndex(frmMain.DatFile, NdxFile, ErrMsg)
          CreateUTMFile2(ErrMsg)
          Me.Refresh()
        End If
      End If
    End If
    Exit Sub
ErrHandler:
    FileClose()
    MsgBox(Err.Description & vbCrLf & ErrMsg)
  End Sub

  Private Sub Closeup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Closeup.Click
    '==================================================================================================
    ' Purpose: Wrapper to get a closeup photo of the site.
    '==================================================================================================
    On Error GoTo ErrHandler
    If SnapPt <= 0 Then Exit Sub
    ViewPhoto(Pid(SnapPt), Des(SnapPt), 1, "", "", "")
    Exit Sub
ErrHandler:
    ' On any error the plot form is closed before the message is shown.
    Me.Close()
    MsgBox(Err.Description)
  End Sub

  Private Sub Eyelevel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Eyelevel.Click
    '=================================================================================================
    ' Purpose: Wrapper to get eye level photo of the slte.
    '=================================================================================================
    On Error GoTo ErrHandler
    If SnapPt <= 0 Then Exit Sub
    ViewPhoto(Pid(SnapPt), Des(SnapPt), 2, "", "", "")
    Exit Sub
ErrHandler:
    Me.Close()
    MsgBox(Err.Description)
  End Sub

  Private Sub Horizontal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Horizontal.Click
    '================================================================================================
    ' Purpose: Wrapper to get a photo of the horizon from Station.
    '================================================================================================
    On Error GoTo ErrHandler
    If SnapPt <= 0 Then Exit Sub
    ViewPhoto(Pid(SnapPt), Des(SnapPt), 3, "", "", "")
    Exit Sub
ErrHandler:
    Me.Close()
    MsgBox(Err.Description)
  End Sub

  Private Sub WebToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Web.Click
    '================================================================================================
    ' Purpose: Wrapper for web photo of local site from pages circa 1929.
    '================================================================================================
    On Error GoTo ErrHandler
    Dim ErrMsg As String = ""
    If SnapPt <= 0 Then Exit Sub
    ViewWebPhoto(Pid(SnapPt), 120, ErrMsg)
    ' A message from ViewWebPhoto is handled like an error, which also closes the form.
    If ErrMsg <> "" Then GoTo ErrHandler
    Exit Sub
ErrHandler:
    Me.Close()
    MsgBox(Err.Description & vbCrLf & ErrMsg)
  End Sub
  ' View state of the plot: the resolution that fits every point (m/pixel at zoom factor 0) and the
  ' centre of that fit. m_Res = m_FitRes / 2 ^ m_ZF, and m_ZoomX / m_ZoomY hold the easting and
  ' northing at the centre of the view.
  Private m_FitRes As Double
  Private m_FitE As Double
  Private m_FitN As Double

  Private Sub frmPlot_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    '===========================================================================================================
    ' Purpose: Draws the stations of UTMCoords.dat (and the towns of UTMCities.dat) as the Options ask.
    '          The first paint after Load or Plot loads the file and fits every station in the window.
    '===========================================================================================================
    Dim ErrMsg As String = ""
    Dim Pt As Short, i As Integer
    Dim x As Integer, y As Integer
    Dim Lbl As String
    ' Labels use Arial while SelectedFont is empty; town names use the italic form and the title a
    ' 12-point bold form.
    Dim Fnt As New Font(If(SelectedFont = "", "Arial", SelectedFont), 8)
    Dim CityFnt As New Font(Fnt, FontStyle.Italic)
    Dim TitleFnt As New Font(Fnt.FontFamily, 12, FontStyle.Bold)
    Dim Pn As New Pen(System.Drawing.Color.Black, 1)
    Dim sz As SizeF

    ' The first paint after Load or the Plot menu reads the file and fits the view once; later
    ' paints reuse the arrays and the current zoom.
    If m_blnInitial Then
      m_blnInitial = False
      LoadPlotFile(ErrMsg)
      FitPlot()
    End If
    ' Either an empty point range or a zero resolution, which FitPlot leaves when it finds no
    ' point, stops drawing; the load error, if any, is shown on one line.
    If HighPt < LowPt Or m_Res <= 0 Then
      e.Graphics.DrawString("Nothing to plot. " & Replace(ErrMsg, vbCrLf, " "), Fnt, Brushes.Black, 20, MainMenu1.Height + 20)
      Exit Sub
    End If
    ' Rebuilding the view on every paint picks up changes in window size while keeping the zoom
    ' factor and centre.
    SetView()

    If mnuPltTitle.Checked And gblProjTitle <> "" Then
      sz = e.Graphics.MeasureString(gblProjTitle, TitleFnt)
      e.Graphics.DrawString(gblProjTitle, TitleFnt, Brushes.Black, (ClientSize.Width - sz.Width) / 2, MainMenu1.Height + 4)
    End If

    If mnuPlotGridTks.Checked Then
      ' PlotLatLonTicks places a value at ((E - LowEast) / m_Res + 20, (HighNorth - N) / m_Res + 40).
      Try
        ' Passing edges offset by 20 and 40 pixels cancels the fixed offsets inside
        ' PlotLatLonTicks, so ticks line up with the stations. For example with m_Res 10 and
        ' m_URect.X 500,000, LowEast is 500,200.
        PlotLatLonTicks(m_URect.Y - 40 * m_Res, m_URect.X + 20 * m_Res, e)
      Catch ex As Exception
        ' A failure in the tick code prints its message at the bottom instead of stopping the rest
        ' of the paint.
        e.Graphics.DrawString("Grid ticks: " & ex.Message, Fnt, Brushes.Gray, 4, ClientSize.Height - 16)
      End Try
    End If

    If mnuPlotCities.Checked And CityName IsNot Nothing Then
      For i = 0 To UBound(CityName)
        ' Empty slots and towns at 0,0 are skipped.
        If CityName(i) <> "" And (CityN(i) <> 0 Or CityE(i) <> 0) Then
          UTMToScrXY(CityN(i), CityE(i), x, y)
          If m_CRect.Contains(x, y) Then
            e.Graphics.DrawLine(Pens.Gray, x - 3, y, x + 3, y)
            e.Graphics.DrawLine(Pens.Gray, x, y - 3, x, y + 3)
            e.Graphics.DrawString(CityName(i), CityFnt, Brushes.Gray, x + 4, y - 6)
          End If
        End If
      Next i
    End If

    For Pt = LowPt To HighPt
      ' Points with both coordinates zero are unused slots.
      If North(Pt) <> 0 Or East(Pt) <> 0 Then
        UTMToScrXY(North(Pt), East(Pt), x, y)
        If m_CRect.Contains(x, y) Then
          ' Landmarks are squares, stations with a horizontal order triangles, the others circles.
          If blnLndMk(Pt) Then
            e.Graphics.FillRectangle(Brushes.Black, x - 3, y - 3, 7, 7)
          ElseIf H(Pt) <> "" Then
            e.Graphics.FillPolygon(Brushes.Black, New Point() {New Point(x, y - 4), New Point(x - 4, y + 3), New Point(x + 4, y + 3)})
          Else
            e.Graphics.FillEllipse(Brushes.Black, x - 3, y - 3, 7, 7)
          End If
          ' The ring follows SnapPt, so after a Find it moves to whatever station a later right
          ' click selects.
          If booFound And Pt = SnapPt Then e.Graphics.DrawEllipse(New Pen(System.Drawing.Color.Red, 2), x - 9, y - 9, 19, 19)
          Lbl = ""
          ' Parts are joined with single spaces and trimmed; point 12 with numbers, PIDs and
          ' designations all on gives "0012", then the PID, then the designation.
          If mnuPltNum.Checked Then Lbl = Format(Pt, "0000")
          If mnuPltPID.Checked And Pid(Pt) <> "" Then Lbl = Trim(Lbl & " " & Pid(Pt))
          If mnuPltDes.Checked Then Lbl = Trim(Lbl & " " & Des(Pt))
          If Lbl <> "" Then e.Graphics.DrawString(Lbl, Fnt, Brushes.Black, x + 5, y - 6)
        End If
      End If
    Next Pt
  End Sub

  Private Sub FitPlot()
    '===========================================================================================================
    ' Purpose: Finds the resolution and centre that show every station, with 20 pixels of margin (plus room
    '          for the labels on the right and the menu and title on top), and resets the zoom.
    '===========================================================================================================
    Dim Pt As Short
    Dim MinE As Double = Double.MaxValue, MaxE As Double = Double.MinValue
    Dim MinN As Double = Double.MaxValue, MaxN As Double = Double.MinValue
    Dim PlotWd As Integer, PlotHt As Integer

    ' Reset first so that, with no points, m_Res stays zero and Paint stops.
    m_Res = 0
    For Pt = LowPt To HighPt
      If North(Pt) <> 0 Or East(Pt) <> 0 Then
        If East(Pt) < MinE Then MinE = East(Pt)
        If East(Pt) > MaxE Then MaxE = East(Pt)
        If North(Pt) < MinN Then MinN = North(Pt)
        If North(Pt) > MaxN Then MaxN = North(Pt)
      End If
    Next Pt
    ' The minimum is still above the maximum only when no point was found.
    If MinE > MaxE Then Exit Sub
    ' Room is left for a 20-pixel left margin and 160 pixels for labels on the right; a very small
    ' window still gets 50 pixels.
    PlotWd = Math.Max(ClientSize.Width - 20 - 160, 50)
    PlotHt = Math.Max(ClientSize.Height - MainMenu1.Height - 40 - 20, 50)
    ' For example, points 5000 m apart east-west in 500 pixels give 10 m/pixel. A single point is shown at
    ' 1 m/pixel.
    m_FitRes = Math.Max((MaxE - MinE) / PlotWd, (MaxN - MinN) / PlotHt)
    If m_FitRes <= 0 Then m_FitRes = 1
    ' The plot is centred on the middle of the points, shifted for the uneven label margin.
    m_FitE = (MinE + MaxE) / 2 + (160 - 20) / 2 * m_FitRes
    m_FitN = (MinN + MaxN) / 2 + (40 - 20) / 2 * m_FitRes
    ' Zooming in stops at about 5 cm per pixel.
    m_MaxZoom = CShort(Math.Max(0, Int(Math.Log(m_FitRes / 0.05) / Math.Log(2))))
    ' Refitting always returns to zoom factor 0 centred on the fit.
    m_ZF = 0
    m_Zoom = False
    m_ZoomX = m_FitE
    m_ZoomY = m_FitN
    SetView()
  End Sub

  Private Sub SetView()
    '===========================================================================================================
    ' Purpose: Sets m_Res and m_URect (X = easting of the left edge, Y = northing of the top edge, as
    '          ScrXYToUTM and UTMToScrXY use them) from the zoom factor and the centre of the view.
    '===========================================================================================================
    Dim CentreY As Double
    ' m_CRect is refreshed here so Paint's visibility test matches the current window.
    m_CRect = Me.ClientRectangle
    ' For example m_FitRes 10 and m_ZF 3 give 10 / 8 = 1.25 per pixel.
    m_Res = m_FitRes / (2 ^ m_ZF)
    ' The centre row is midway between the bottom of the menu and the bottom of the client area.
    CentreY = (MainMenu1.Height + ClientSize.Height) / 2
    ' The left edge lies half a window width west of the centre, and the top row lies CentreY rows
    ' north of it. For example centre easting 500,000, width 1000 and m_Res 2 give a left edge of
    ' 499,000.
    m_URect = New RectangleF(CSng(m_ZoomX - ClientSize.Width / 2 * m_Res), CSng(m_ZoomY + CentreY * m_Res),
                             CSng(ClientSize.Width * m_Res), CSng(ClientSize.Height * m_Res))
  End Sub

  Private Sub ZoomAt(ByVal NewZF As Integer, ByVal x As Integer, ByVal y As Integer)
    '===========================================================================================================
    ' Purpose: Changes the zoom factor (0 to m_MaxZoom) keeping the point under screen position x, y in
    '          place. Zoom factor 0 shows every station again.
    '===========================================================================================================
    Dim UTMN As Double, UTME As Double
    ' Without a fit there is nothing to zoom.
    If m_FitRes <= 0 Then Exit Sub
    ' The new factor is clamped to 0 through m_MaxZoom; when clamping leaves it unchanged, nothing
    ' is redrawn.
    If NewZF < 0 Then NewZF = 0
    If NewZF > m_MaxZoom Then NewZF = m_MaxZoom
    If NewZF = m_ZF Then Exit Sub
    ' The ground point under x, y is taken at the old resolution, before m_ZF changes.
    ScrXYToUTM(x, y, UTMN, UTME)
    m_ZF = CShort(NewZF)
    ' Returning to factor 0 restores the fitted centre whatever the mouse position.
    If m_ZF = 0 Then
      m_ZoomX = m_FitE
      m_ZoomY = m_FitN
    Else
      ' The centre moves so that (UTME, UTMN) stays at x, y at the new resolution.
      m_Res = m_FitRes / (2 ^ m_ZF)
      ' For example with x 700 in a 1000-wide window and a new m_Res of 5, the centre is 1000 east
      ' of... rather 1000 west of the cursor's easting, so the new left edge is 3500 west and x
      ' stays 700. SetView recomputes m_Res the same way at the next paint.
      m_ZoomX = UTME - (x - ClientSize.Width / 2) * m_Res
      m_ZoomY = UTMN + (y - (MainMenu1.Height + ClientSize.Height) / 2) * m_Res
    End If
    m_Zoom = (m_ZF > 0)
    Me.Refresh()
  End Sub

  Private Sub frmPlot_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    '===========================================================================================================
    ' Purpose: Ends a drag: zooms to the rectangle drawn. A right click while a station list is being
    '          picked shows the list.
    '===========================================================================================================
    Dim Button As Short = e.Button \ &H100000
    Dim N1 As Double, E1 As Double, N2 As Double, E2 As Double
    Dim NeedRes As Double, NewZF As Integer

    ' Only a left release that ends a drag zooms; the inverse and station-list clicks never set
    ' Dragging.
    If Button = 1 And Dragging Then
      Dragging = False
      DragX2 = e.X
      DragY2 = e.Y
      ' A press and release without moving (under 5 pixels) is a click, not a zoom.
      If Math.Abs(DragX2 - DragX1) < 5 Or Math.Abs(DragY2 - DragY1) < 5 Or m_FitRes <= 0 Then
        Me.Refresh()
        Exit Sub
      End If
      ' Both corners are converted at the current resolution, before the zoom changes.
      ScrXYToUTM(CInt(DragX1), CInt(DragY1), N1, E1)
      ScrXYToUTM(CInt(DragX2), CInt(DragY2), N2, E2)
      ' The largest zoom factor whose view still holds the whole rectangle.
      NeedRes = Math.Max(Math.Abs(E2 - E1) / ClientSize.Width, Math.Abs(N2 - N1) / (ClientSize.Height - MainMenu1.Height))
      NewZF = CInt(Int(Math.Log(m_FitRes / NeedRes) / Math.Log(2)))
      If NewZF < 0 Then NewZF = 0
      If NewZF > m_MaxZoom Then NewZF = m_MaxZoom
      m_ZF = CShort(NewZF)
      m_Zoom = (m_ZF > 0)
      ' The view centres on the middle of the rectangle.
      m_ZoomX = (E1 + E2) / 2
      m_ZoomY = (N1 + N2) / 2
      Me.Refresh()
    ElseIf Button = 2 And blnStaListing Then
      blnStaListing = False
      Inversing = False
      InvFromPt = 0
      frmMain.ViewFile(strStaList, False, 0, "Station List")
    End If
  End Sub

  Private Sub frmPlot_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    '===========================================================================================================
    ' Purpose: Wheel forward zooms in, backward zooms out, one factor of 2 per notch, around the mouse.
    '===========================================================================================================
    If e.Delta > 0 Then
      ZoomAt(m_ZF + 1, e.X, e.Y)
    ElseIf e.Delta < 0 Then
      ZoomAt(m_ZF - 1, e.X, e.Y)
    End If
  End Sub

  Private Sub mnuZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Zooms about the centre of the area below the menu, the same row SetView uses as centre.
    ZoomAt(m_ZF + 1, ClientSize.Width \ 2, (MainMenu1.Height + ClientSize.Height) \ 2)
  End Sub

  Private Sub mnuZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    ZoomAt(m_ZF - 1, ClientSize.Width \ 2, (MainMenu1.Height + ClientSize.Height) \ 2)
  End Sub

  Private Sub mnuFind_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    '===========================================================================================================
    ' Purpose: Finds a station by PID or point number, selects it (SnapPt), centres the view on it and
    '          circles it.
    '===========================================================================================================
    Dim Ans As String
    Dim Pt As Short, Found As Short = 0

    ' The entry is upper-cased, so PIDs match regardless of case.
    Ans = UCase(Trim(InputBox("PID or point number:", "Find")))
    If Ans = "" Then Exit Sub
    ' The first match in point order wins; a number such as "12" or "0012" matches point 12.
    For Pt = LowPt To HighPt
      If North(Pt) <> 0 Or East(Pt) <> 0 Then
        If UCase(Pid(Pt)) = Ans Or (IsNumeric(Ans) AndAlso Val(Ans) = Pt) Then
          Found = Pt
          Exit For
        End If
      End If
    Next Pt
    ' Point 0 cannot be reported as found, because 0 here means no match.
    If Found = 0 Then
      booFound = False
      MsgBox(Ans & " not found!", MsgBoxStyle.Exclamation, "Find")
      Exit Sub
    End If
    booFound = True
    SnapPt = Found
    ' The station is centred at the current zoom factor; the zoom factor itself is not changed.
    m_ZoomX = East(Found)
    m_ZoomY = North(Found)
    Me.Refresh()
  End Sub
End Class
