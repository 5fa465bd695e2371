Imports System.IO

''' <summary>
''' The main window. Its Load gives the program-wide globals their start values; its menus start
''' the jobs. Long jobs report through the status strip (Items(0) main message, Items(1) second)
''' and the progress bar Pb, which stays hidden between jobs.
''' </summary>
Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Public DatFile As String = ""           'Datasheet (.dat) file loaded for offline work
    Public blnInHouse As Boolean            'Agency staff: saved setting "InHouse"
    Public blnNOSOL As Boolean              'The primary upload failed and the backup host was used
    Public connectedflag As Boolean

    Private arrPrintLines() As String       'PrintDoc's lines, header and position between pages
    Private strPrintHeader As String = ""
    Private strPrintSub As String = ""
    Private intPrintLine As Integer
    Private intPrintPage As Integer

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim sExeSupport As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SupportFiles")

        ' The work folder and the support files live in the user's application data; the support
        ' files are seeded from the copies beside the exe, since the program rewrites some of them.
        gblAppDataFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "OblaLor") & Path.DirectorySeparatorChar
        SupportFilePath = gblAppDataFolder & "SupportFiles" & Path.DirectorySeparatorChar
        Directory.CreateDirectory(SupportFilePath)
        If Directory.Exists(sExeSupport) Then
            For Each sFile As String In Directory.GetFiles(sExeSupport)
                If Not File.Exists(SupportFilePath & Path.GetFileName(sFile)) Then File.Copy(sFile, SupportFilePath & Path.GetFileName(sFile))
            Next
        End If
        If File.Exists(gblAppDataFolder & "DesFile.des") Then DesFile = gblAppDataFolder & "DesFile.des"

        For i = 0 To UBound(gblArrLogFName)
            gblArrLogFName(i) = gblAppDataFolder & "OblaLorLog" & i & ".txt"
        Next
        gblMonitors = Screen.AllScreens.Length
        gblTimeOut = CInt(Val(GetSetting(My.Application.Info.Title, "Settings", "Timeout", "60")))
        gblUnits = GetSetting(My.Application.Info.Title, "Settings", "Units", "METERS")
        gblZone1 = GetSetting(My.Application.Info.Title, "Settings", "Zone", "MD   1900")
        blnWorkOffline = False
        blnInHouse = CBool(GetSetting(My.Application.Info.Title, "Settings", "InHouse", "False"))
        mnuInHouse.Visible = blnInHouse

        If Me.WindowState = FormWindowState.Normal Then
            If gblMonitors = 2 Then
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top2", "0")))
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left2", "0")))
            Else
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top", "0")))
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left", "0")))
            End If
        End If
        If Me.Top > 768 Then Me.Top = 0
        If Me.Left > 1024 Then Me.Left = 0
        Pb.Hide()
        AddHandler Application.Idle, AddressOf EnableWindowsAfterDialog
    End Sub

    ''' <summary>
    ''' The program's dialogs hide themselves so that their callers can read them. Under Mono a
    ''' modal dialog that hides, rather than closes, leaves the other windows disabled: once no
    ''' modal dialog is showing, they are enabled again.
    ''' </summary>
    Private Sub EnableWindowsAfterDialog(ByVal sender As Object, ByVal e As EventArgs)
        For Each frm As Form In Application.OpenForms
            If frm.Modal AndAlso frm.Visible Then Exit Sub
        Next
        For Each frm As Form In Application.OpenForms
            If Not frm.Enabled Then frm.Enabled = True
        Next
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.WindowState = FormWindowState.Normal Then
            Dim sSuffix As String = If(gblMonitors = 2, "2", "")
            If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top" & sSuffix, Me.Top.ToString)
            If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left" & sSuffix, Me.Left.ToString)
        End If
    End Sub

#Region "Recovery, datasheet, plot, conversion and tool jobs"
    ''' <summary>The main window hides while frmRecovery is open; frmRecovery shows it again on close.</summary>
    Private Sub mnuNewRecovery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNewRecovery.Click
        Me.Hide()
        frmRecovery.Show()
    End Sub

    ''' <summary>Pick a saved station of DesFile and open it through EditDescription.</summary>
    Private Sub mnuEditRecovery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditRecovery.Click
        If Not PickRecoveries("Select the Station to Edit", False) Then Exit Sub
        If frmSelectPoints.Tag = "Okay" AndAlso frmSelectPoints.lstPoints.SelectedIndex >= 0 Then
            EditDescription(CShort(Val(frmSelectPoints.lstPoints.SelectedItem)))
        End If
    End Sub

    ''' <summary>
    ''' Okay shows the preliminary datasheets of the selected stations, Delete removes them
    ''' from DesFile, Insert starts a new recovery.
    ''' </summary>
    Private Sub mnuDsOfRecoveries_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDsOfRecoveries.Click
        Dim ErrMsg As String = ""
        Dim arrSSN As New List(Of Short)
        If Not PickRecoveries("Select Points to Print", True) Then Exit Sub
        For Each s As Object In frmSelectPoints.lstPoints.SelectedItems
            arrSSN.Add(CShort(Val(s)))
        Next
        Select Case frmSelectPoints.Tag
            Case "Okay"
                If arrSSN.Count = 0 Then Exit Sub
                ExportRecoveryDatasheets(arrSSN.ToArray, gblAppDataFolder & "temp.$$$", ErrMsg)
                If ErrMsg = "" Then ViewFile(gblAppDataFolder & "temp.$$$", True, 0, "Preliminary Datasheets") Else MsgBox(ErrMsg, MsgBoxStyle.Exclamation)
            Case "Delete"
                For Each n As Short In arrSSN
                    DeleteRecord(DesFile, n, ErrMsg)
                    If ErrMsg <> "" Then Exit For
                Next
                If ErrMsg = "" Then Compress(DesFile, ErrMsg)
                If ErrMsg <> "" Then MsgBox(ErrMsg, MsgBoxStyle.Exclamation)
            Case "Insert"
                mnuNewRecovery_Click(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Lists the stations of DesFile ("SSN PID DESIGNATION") in frmSelectPoints and shows it;
    ''' False when there is no saved station. Delete and Insert are offered when blnAll is True.
    ''' </summary>
    Private Function PickRecoveries(ByVal strTitle As String, ByVal blnAll As Boolean) As Boolean
        Dim arrStn() As String = RecoveryList()
        If arrStn.Length = 0 Then
            MsgBox("No saved recoveries.", MsgBoxStyle.Information, strTitle)
            Return False
        End If
        With frmSelectPoints
            .Text = strTitle
            .lstPoints.Items.Clear()
            .lstPoints.Items.AddRange(arrStn)
            .lstPoints.SelectionMode = If(blnAll, SelectionMode.MultiExtended, SelectionMode.One)
            .cmdDelete.Visible = blnAll
            .cmdInsert.Visible = blnAll
            .btnSelectAll.Visible = blnAll
            .Tag = ""
            .SizeForm()
            .ShowDialog()
        End With
        Return True
    End Function

    ''' <summary>The stations of DesFile as "SSN PID DESIGNATION" (SSN in four digits), re-indexed first.</summary>
    Friend Function RecoveryList() As String()
        Dim arrStn As New List(Of String)
        Dim ErrMsg As String = ""
        Dim ErrNum As Short
        If DesFile = "" OrElse Not File.Exists(DesFile) Then Return arrStn.ToArray
        ReIndex(DesFile, ErrMsg)
        For i As Short = 1 To HighSSN
            If RecordNumber(i) > 0 Then
                ReadRecord(DesFile, ErrNum, i)
                If ErrNum = 0 Then arrStn.Add(i.ToString("0000") & " " & Trim(RemNull(Desc.Pid)) & " " & Trim(RemNull(Desc.Designation)))
            End If
        Next
        Return arrStn.ToArray
    End Function

    ''' <summary>Writes the preliminary datasheet (ExportDsdata) of each station arrSSN of DesFile to strFile.</summary>
    Friend Sub ExportRecoveryDatasheets(ByVal arrSSN() As Short, ByVal strFile As String, ByRef ErrMsg As String)
        Dim ErrNum As Short
        Dim FNum As Short = FreeFile()
        ErrMsg = ""
        FileOpen(FNum, strFile, OpenMode.Output)
        Try
            For Each n As Short In arrSSN
                ReadRecord(DesFile, ErrNum, n)
                If ErrNum <> 0 Then
                    ErrMsg = "Station " & n & " was not found in " & DesFile
                    Exit For
                End If
                ExportDsdata(If(Trim(RemNull(Desc.Pid)) = "", Space(6), Desc.Pid), FNum, ErrMsg)
                If ErrMsg <> "" Then Exit For
            Next
        Finally
            FileClose(FNum)
        End Try
    End Sub

    ''' <summary>The project data of DesFile ("Registry" settings when there is none).</summary>
    Private Sub mnuProjData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuProjData.Click
        frmDataSet.SetUpForm(If(DesFile <> "" AndAlso File.Exists(DesFile), "des", "Registry"))
        frmDataSet.ShowDialog()
        If frmDataSet.Tag = "Okay" Then sbStatusBar.Items(0).Text = "Project data saved in " & DesFile
    End Sub

    ''' <summary>Open a datasheet file for offline work.</summary>
    Private Sub mnuOpenDat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOpenDat.Click
        With OFD1
            .Filter = "Datasheet files (*.dat)|*.dat"
            .Title = "Open Datasheet File"
            .FileName = ""
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
            OpenDatFile(.FileName)
        End With
    End Sub

    ''' <summary>
    ''' Makes strFile the datasheet file (DatFile) and indexes it into NdxFile (same name, .ndx);
    ''' CreateMarkIndex puts "Download date: …" in the status strip. Work offline becomes available.
    ''' </summary>
    Public Sub OpenDatFile(ByVal strFile As String)
        Dim ErrMsg As String = ""
        DatFile = strFile
        NdxFile = Path.ChangeExtension(strFile, ".ndx")
        CreateMarkIndex(DatFile, NdxFile, ErrMsg)
        mnuWorkOffline.Enabled = True
    End Sub

    ''' <summary>
    ''' Marks around a position (neighbour service) or of a county, their datasheets saved as
    ''' a .dat file and opened; for a position also the Google Earth, GPX and Street Atlas files.
    ''' </summary>
    Private Sub mnuGetMarks_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGetMarks.Click
        Dim ErrMsg As String = ""
        Dim strFile As String = ""
        ReDim arrCriteria(11)
        ' A criterion shows in the dialog only when it holds a value: a space shows an empty box.
        arrCriteria(0) = GetSetting(My.Application.Info.Title, "Settings", "State", " ")
        arrCriteria(1) = GetSetting(My.Application.Info.Title, "Settings", "County", " ")
        arrCriteria(2) = "N"
        arrCriteria(3) = "W"
        With dlgSelectionCriteria
            .Text = "Marks around a position, or else of a county"
            .SetUpForm()
            .Tag = ""
            .ShowDialog()
            If .Tag <> "OK" Then Exit Sub
        End With
        Me.Cursor = Cursors.WaitCursor
        GetMarksByCriteria(strFile, ErrMsg)
        Me.Cursor = Cursors.Default
        Pb.Visible = False
        If ErrMsg <> "" Then
            sbStatusBar.Items(0).Text = ""
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, "Get Marks and Datasheets")
        Else
            OpenDatFile(strFile)
            sbStatusBar.Items(1).Text = "Saved " & strFile
        End If
    End Sub

    ''' <summary>
    ''' The retrieval of the marks by arrCriteria: a latitude and longitude (2, 3: "N420530", "W0723510")
    ''' give the marks of the neighbour service (E3) and their KML/GPX/_SA.txt/-Pids.txt files;
    ''' otherwise state and county (0, 1; the county name or its 3-digit number) give the marks of
    ''' the county. The datasheets (E4) are saved
    ''' in gblAppDataFolder as Marks-yyyyMMdd-HHmmss.dat, returned in strDatFile.
    ''' </summary>
    Public Sub GetMarksByCriteria(ByRef strDatFile As String, ByRef ErrMsg As String)
        Dim strResult As String = "", strData As String = "", strVersion As String = "", strCo As String = ""
        Dim arrList(0) As String
        Dim arrPids As New List(Of String)
        Dim strBase As String = gblAppDataFolder & "Marks-" & Format(Now, "yyyyMMdd-HHmmss")

        ErrMsg = ""
        If Len(Trim(arrCriteria(2))) > 1 And Len(Trim(arrCriteria(3))) > 1 Then
            GetIntData("http://www.ngs.noaa.gov/CORS-Proxy/neighbors41/get_neighbors41?Lat=" & Mid(Trim(arrCriteria(2)), 2) & _
                       "&Lon=" & Mid(Trim(arrCriteria(3)), 2), strResult, gblTimeOut, 3, ErrMsg)
            If ErrMsg = "" Then ParseHTMLAllMks(strResult, arrList, ErrMsg)
            If ErrMsg <> "" Then Exit Sub
            For Each s As String In arrList
                arrPids.Add(Trim(Mid(s, 7, 6)))
            Next
            CreateGEFiles(arrList, gblAppDataFolder, strBase & ".kml", ErrMsg)
        Else
            GetStateCo(Trim(arrCriteria(0)), Trim(arrCriteria(1)), strCo)
            If strCo = "" Then strCo = Trim(arrCriteria(1))
            GetMkListByCO(Trim(arrCriteria(0)), strCo, arrList, gblTimeOut, ErrMsg)
            If ErrMsg <> "" Then Exit Sub
            For Each s As String In arrList
                If UBound(Split(s, "|")) >= 4 AndAlso Trim(Split(s, "|")(4)) <> "" Then arrPids.Add(Trim(Split(s, "|")(4)))
            Next
        End If
        If ErrMsg <> "" Then Exit Sub
        If arrPids.Count = 0 Then
            ErrMsg = "No marks found"
            Exit Sub
        End If
        GetIntDsdata1(arrPids.ToArray, strData, strVersion, gblTimeOut, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        strDatFile = strBase & ".dat"
        File.WriteAllText(strDatFile, strData)
    End Sub

    ''' <summary>
    ''' Google Earth (.kml), GPX and Street Atlas (_SA.txt) files for a list of marks saved by
    ''' Get marks (a -Pids.txt file of list lines).
    ''' </summary>
    Private Sub mnuGEFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGEFiles.Click
        Dim ErrMsg As String = ""
        Dim arrList(0) As String
        With OFD1
            .Filter = "Mark lists (*-Pids.txt)|*-Pids.txt|Text files (*.txt)|*.txt"
            .Title = "Open a Mark List"
            .FileName = ""
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
            FTA(.FileName, arrList, "", ErrMsg)
            If ErrMsg = "" Then CreateGEFiles(arrList, Path.GetDirectoryName(.FileName) & "\", Replace(.FileName, "-Pids.txt", "") & "-GE.kml", ErrMsg)
        End With
        Pb.Visible = False
        If ErrMsg <> "" Then MsgBox(ErrMsg, MsgBoxStyle.Exclamation, "Google Earth Files") Else sbStatusBar.Items(0).Text = "Saved " & Replace(OFD1.FileName, "-Pids.txt", "") & "-GE.kml, .gpx, _SA.txt"
    End Sub

    ''' <summary>Plot the recoveries of DesFile; mnuPlot_Click plots them anew in an open plot, whose Load does not run again.</summary>
    Private Sub mnuPlotRecoveries_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPlotRecoveries.Click
        Dim ErrMsg As String = ""
        If DesFile = "" OrElse Not File.Exists(DesFile) Then MsgBox("No saved recoveries.") : Exit Sub
        ReIndex(DesFile, ErrMsg)
        CreateUTMFile(ErrMsg)
        If ErrMsg <> "" Then MsgBox(ErrMsg, MsgBoxStyle.Exclamation) Else frmPlot.blnDatasheets = False : frmPlot.Show() : frmPlot.mnuPlot_Click(Nothing, Nothing)
    End Sub

    ''' <summary>Plot the marks of the open datasheet file, anew in an open plot as above.</summary>
    Private Sub mnuPlotDatasheets_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPlotDatasheets.Click
        Dim ErrMsg As String = ""
        If DatFile = "" Then MsgBox("No dat file loaded!") : Exit Sub
        CreateUTMFile2(ErrMsg)
        Pb.Visible = False
        If ErrMsg <> "" Then MsgBox(ErrMsg, MsgBoxStyle.Exclamation) Else frmPlot.blnDatasheets = True : frmPlot.Show() : frmPlot.mnuPlot_Click(Nothing, Nothing)
    End Sub

    ''' <summary>The marks of the open datasheet file as delimited text with the fields chosen in frmCDT.</summary>
    Private Sub mnuExportDelim_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExportDelim.Click
        Dim ErrMsg As String = ""
        Dim strOut As String
        If DatFile = "" Then MsgBox("No dat file loaded!") : Exit Sub
        frmCDT.ShowDialog()
        If frmCDT.Tag <> "Okay" Then Exit Sub
        strOut = Path.ChangeExtension(DatFile, Nothing) & "_Delim.txt"
        ExportDelimited(DatFile, strOut, ErrMsg)
        If ErrMsg <> "" Then MsgBox(ErrMsg, MsgBoxStyle.Exclamation) Else ViewFile(strOut, True, 0, strOut)
    End Sub

    ''' <summary>GPX and Garmin text conversions (each asks for its file).</summary>
    Private Sub mnuGPXToHH_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGPXToHH.Click
        ConvertGPXToHH("HH")
    End Sub

    Private Sub mnuGPXToDelim_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGPXToDelim.Click
        ConvertGPXToHH("Delimited")
    End Sub

    Private Sub mnuGPXToText_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGPXToText.Click
        ConvertGPXToHH("Text")
    End Sub

    Private Sub mnuGarminToHH_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGarminToHH.Click
        ConvertGarminHH()
    End Sub

    ''' <summary>Hand-held positions quoted in the datasheet text, to &lt;dat name&gt;-hh.txt.</summary>
    Private Sub mnuHHFromText_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHHFromText.Click
        If DatFile = "" Then MsgBox("No dat file loaded!") : Exit Sub
        Dim strHHFile As String = Strings.Left(DatFile, Len(DatFile) - 4) & "-hh.txt"
        HHFromText(DatFile, strHHFile)
        ViewFile(strHHFile, True, 0, strHHFile)
    End Sub

    ''' <summary>Reference mark positions from the box scores of the datasheet file, to &lt;dat name&gt;-bx.txt.</summary>
    Private Sub mnuHHFromBoxScores_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHHFromBoxScores.Click
        Dim strHH As String = "", ErrMsg As String = ""
        If DatFile = "" Then MsgBox("No dat file loaded!") : Exit Sub
        HHFromBoxScoreAll(strHH, ErrMsg)
        Pb.Visible = False
        If ErrMsg <> "" Then MsgBox(ErrMsg, MsgBoxStyle.Exclamation) : Exit Sub
        Dim strHHFile As String = Strings.Left(DatFile, Len(DatFile) - 4) & "-bx.txt"
        File.WriteAllText(strHHFile, strHH)
        ViewFile(strHHFile, True, 0, strHHFile)
    End Sub

    ''' <summary>Geodetic forward/inverse and GP-PC conversion.</summary>
    Private Sub mnuGeoInv_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGeoInv.Click
        frmGeoInvOblaLor.Show()
    End Sub

    Private Sub mnuGPPC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGPPC.Click
        Dim ErrMsg As String = ""
        ReIndex(DesFile, ErrMsg)                'the stations it gets and saves, as the plot's menu indexes them
        frmGPPC.Show()
    End Sub

    ''' <summary>The system time zones in a viewer.</summary>
    Private Sub mnuTimeZones_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTimeZones.Click
        GetTimeZoneInfo(gblAppDataFolder & "TimeZones.txt")
        ViewFile(gblAppDataFolder & "TimeZones.txt", True, 0, "Time Zones")
    End Sub

    ''' <summary>New Contrib.dat and Country.dat from the agency.</summary>
    Private Sub mnuUpdateSupport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuUpdateSupport.Click
        Dim strResult As String = "", strResult2 As String = "", ErrMsg As String = ""
        UpdateContribDatFile(strResult, gblTimeOut, ErrMsg)
        If ErrMsg = "" Then UpdateCountryDatFile(strResult2, gblTimeOut, ErrMsg)
        sbStatusBar.Items(0).Text = ""
        If ErrMsg <> "" Then MsgBox(ErrMsg, MsgBoxStyle.Exclamation, "Update Support Files") Else MsgBox("Update of Contrib.dat: " & strResult & vbCrLf & "Update of Country.dat: " & strResult2, MsgBoxStyle.Information, "Update Support Files")
    End Sub

    ''' <summary>Download a file by its http URL into gblAppDataFolder; a .zip is extracted there.</summary>
    Private Sub mnuDownload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDownload.Click
        Dim strURL As String = Trim(InputBox("URL of the file to download (http://...):", "Download File"))
        If strURL = "" Then Exit Sub
        Dim dlg As New dlgHttp
        dlg.strURL = strURL
        dlg.strHttpFile = gblAppDataFolder & Path.GetFileName(New Uri(strURL).LocalPath)
        If Not dlg.StartHttpDownload() Then Exit Sub
        If LCase(Path.GetExtension(dlg.strHttpFile)) = ".zip" Then
            UnZip(Path.GetFileName(dlg.strHttpFile), gblAppDataFolder)
        Else
            sbStatusBar.Items(0).Text = "Saved " & dlg.strHttpFile
        End If
    End Sub

    ''' <summary>The census county boundaries (KML) of a state into gblAppDataFolder.</summary>
    Private Sub mnuCoBdy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCoBdy.Click
        Dim ErrMsg As String = ""
        Dim strState As String = UCase(Trim(InputBox("State (2 letters):", "County Boundaries", GetSetting(My.Application.Info.Title, "Settings", "State", ""))))
        If strState = "" Then Exit Sub
        GetCoBdyFiles(strState, ErrMsg)
        If ErrMsg <> "" Then MsgBox(ErrMsg, MsgBoxStyle.Exclamation, "County Boundaries") Else sbStatusBar.Items(0).Text = "County boundaries saved in " & gblAppDataFolder
    End Sub

    ''' <summary>View or print a text file.</summary>
    Private Sub mnuViewText_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewText.Click
        If PickTextFile("View Text File") Then ViewFile(OFD1.FileName, True, 0, Path.GetFileName(OFD1.FileName))
    End Sub

    Private Sub mnuPrintText_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPrintText.Click
        If PickTextFile("Print Text File") AndAlso PD1.ShowDialog() = DialogResult.OK Then PrintFile(OFD1.FileName, Path.GetFileName(OFD1.FileName))
    End Sub

    Private Function PickTextFile(ByVal strTitle As String) As Boolean
        OFD1.Filter = "Text files (*.txt;*.dat)|*.txt;*.dat|All files (*.*)|*.*"
        OFD1.Title = strTitle
        OFD1.FileName = ""
        Return OFD1.ShowDialog() = DialogResult.OK
    End Function
#End Region

    ''' <summary>
    ''' Shows a file (blnIsFile True) or a text in a read-only editor window titled strCaption.
    ''' intX is not used.
    ''' </summary>
    Public Sub ViewFile(ByVal strFileOrText As String, ByVal blnIsFile As Boolean, ByVal intX As Integer, ByVal strCaption As String)
        Dim frm As New frmEdit
        Try
            With frm
                If blnIsFile Then
                    .txtEdit.Text = File.ReadAllText(strFileOrText)
                    .EditFileName = strFileOrText
                Else
                    .txtEdit.Text = strFileOrText
                    .EditFileName = ""
                End If
                .EditFileMode = "View"
                .ChangesNotSaved = False
                .Text = strCaption
                .TopMost = IsFormLoaded("frmRecovery") AndAlso frmRecovery.TopMost
                .Show()
                .BringToFront()
            End With
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & strFileOrText, MsgBoxStyle.Exclamation, strCaption)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the recovery form on station intRec of the project's .des file.
    ''' </summary>
    Public Sub EditDescription(ByVal intRec As Integer)
        Dim ErrNum As Short
        ReadRecord(DesFile, ErrNum, intRec)
        If ErrNum <> 0 Then
            MsgBox("Station " & intRec & " was not found in " & DesFile, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        frmRecovery.SSN = intRec
        frmRecovery.LoadForm()
        Me.Hide()
        frmRecovery.Show()
    End Sub

    ''' <summary>
    ''' Prints strLines on the printer chosen in PD1 in the main window's font: strHeader and
    ''' strSub head each page (no header when strHeader is ""), a line starting with a form feed
    ''' starts a new page, and each page is numbered at its foot. Errors come back in strErrDesc.
    ''' </summary>
    Public Sub PrintDoc(ByVal strHeader As String, ByVal strSub As String, ByVal strLines() As String, ByRef strErrDesc As String)
        Try
            arrPrintLines = strLines
            strPrintHeader = strHeader
            strPrintSub = strSub
            intPrintLine = 0
            intPrintPage = 0
            PrintDocument1.PrinterSettings = PD1.PrinterSettings
            PrintDocument1.DocumentName = strHeader
            PrintDocument1.Print()
        Catch ex As Exception
            strErrDesc = ex.Message
        End Try
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim sngLineHt As Single = Me.Font.GetHeight(e.Graphics)
        Dim y As Single = e.MarginBounds.Top
        Dim sLine As String

        intPrintPage += 1
        If strPrintHeader <> "" Then
            e.Graphics.DrawString(strPrintHeader, Me.Font, Brushes.Black, e.MarginBounds.Left, y)
            y += sngLineHt
            If strPrintSub <> "" Then
                e.Graphics.DrawString(strPrintSub, Me.Font, Brushes.Black, e.MarginBounds.Left, y)
                y += sngLineHt
            End If
            y += sngLineHt
        End If
        Do While intPrintLine <= UBound(arrPrintLines) AndAlso y + sngLineHt <= e.MarginBounds.Bottom - 2 * sngLineHt
            sLine = arrPrintLines(intPrintLine)
            If Strings.Left(sLine, 1) = vbFormFeed AndAlso y > e.MarginBounds.Top + sngLineHt * 3 Then Exit Do
            e.Graphics.DrawString(Replace(sLine, vbFormFeed, ""), Me.Font, Brushes.Black, e.MarginBounds.Left, y)
            y += sngLineHt
            intPrintLine += 1
        Loop
        e.Graphics.DrawString("Page " & intPrintPage, Me.Font, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Bottom - sngLineHt)
        e.HasMorePages = intPrintLine <= UBound(arrPrintLines)
    End Sub

    ''' <summary>
    ''' Called by the editor after it saved a file: a saved datasheet file is indexed again.
    ''' </summary>
    Public Sub UpdateFiles()
        Dim ErrMsg As String = ""
        ' The saved file was DatFile when DatFile is now newer than its index.
        If DatFile <> "" AndAlso File.Exists(DatFile) AndAlso NdxFile <> "" Then
            If File.GetLastWriteTime(DatFile) > File.GetLastWriteTime(NdxFile) Then CreateMarkIndex(DatFile, NdxFile, ErrMsg)
        End If
    End Sub

    ''' <summary>
    ''' The editor's line-by-line mode, which no caller sets, has no set-up of its own here.
    ''' </summary>
    Public Sub SetupEditor(ByVal strFExt As String)
    End Sub

    Public Sub insertline()
    End Sub

    Public Sub RenumLines()
    End Sub

    ''' <summary>
    ''' Submits photos. PhotosSubmitted counts the photos sent; frmRecovery reads it after
    ''' the call. Each chosen photo is shown (frmImage) and described (dlgPicData); it gets the
    ''' standard name, is cropped (dlgAutoCrop), scaled, labelled and uploaded (SubmitPhotoFile).
    ''' Photos kept from a failed upload are sent first.
    ''' </summary>
    Public Sub mnuSubPhoto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSubPhoto.Click
        Dim ErrMsg As String = "", strMsg As String = "", strPID As String = "", strDesig As String = ""
        Dim strDir As String = "", strDate As String = "", strName As String, strLabel As String
        Dim Lon As Double, Lat As Double, Alt As Double, Bearing As Double, Wd As Integer, Ht As Integer
        Dim FileDt As Date, TakenDt As Date, dtPhoto As Date, strType As String = ""

        PhotosSubmitted = 0
        If Directory.Exists(gblAppDataFolder & "PhotoUpload") Then
            For Each strName In Directory.GetFiles(gblAppDataFolder & "PhotoUpload", "*.jpg")
                If Not UploadSubmission(strName, "Photo", Path.GetFileName(strName), ErrMsg) Then Exit For
            Next
        End If
        With OFD1
            .Filter = "Photos (*.jpg)|*.jpg"
            .Title = "Submit Photo"
            .FileName = ""
            If Directory.Exists(gblPhotoDir) Then .InitialDirectory = gblPhotoDir
            .Multiselect = True
            If .ShowDialog() <> DialogResult.OK Then .Multiselect = False : Exit Sub
            .Multiselect = False
        End With
        For Each strPhoto As String In OFD1.FileNames
            ' The name gives what it can (PID-DESIG-nDIR-yyyyMMdd); the date comes from the name,
            ' else the EXIF taken date, else the file date (dlgPicData's DateMethod 1, 2, 3).
            strPID = FindPid(strPhoto) : strDesig = "" : strDir = "" : strDate = ""
            ParsePhotoName(strPhoto, strPID, strDesig, strDir, strDate)
            If strPID = "" AndAlso IsFormLoaded("frmRecovery") AndAlso frmRecovery.Visible Then strPID = UCase(Trim(frmRecovery.cboPid.Text))
            frmImage.GetExif(strPhoto, Lon, Lat, Alt, Bearing, FileDt, TakenDt, Wd, Ht, strType)
            frmImage.PicFName = strPhoto
            frmImage.LoadPic()
            frmImage.Show()
            With dlgPicData
                .Tag = ""
                .blnExif = (TakenDt <> Nothing)
                If Date.TryParseExact(strDate, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtPhoto) Then
                    .DateMethod = 1
                ElseIf .blnExif Then
                    .DateMethod = 2 : dtPhoto = TakenDt
                Else
                    .DateMethod = 3 : dtPhoto = FileDt
                End If
                .DTPicker1.Value = dtPhoto
                .txtFileName.Text = strPhoto
                .txtPid.Text = strPID
                .optPhotoNum2.Checked = (Val(strDir) = 2)
                .optPhotoNum3.Checked = (Val(strDir) = 3)
                .optPhotoNum1.Checked = Not (.optPhotoNum2.Checked Or .optPhotoNum3.Checked)
                .cboDirection.Text = Mid(strDir, 2)
                .Image1.Image = New Bitmap(frmImage.Picture2.Image)
                .ShowDialog()
            End With
            If dlgPicData.Tag <> "Okay" Then frmImage.Hide() : Exit For
            strPID = UCase(Trim(dlgPicData.txtPid.Text))
            strDesig = Trim(dlgPicData.txtDesignation.Text)
            strName = StdPhotoName(strPID, strDesig, frmImage.PicNumber, frmImage.PicDirection, frmImage.PicDate)
            Using Crop As New dlgAutoCrop
                Dim blnCrop As Boolean = (Crop.ShowDialog() = DialogResult.OK)
                strLabel = Trim(InputBox("Label written below the photo (blank: no label):", "Submit Photo", strPID & " " & strDesig))
                If SubmitPhotoFile(strPhoto, strName, If(blnCrop, Crop, Nothing), strLabel, ErrMsg) Then
                    strMsg &= strName & " submitted." & vbCrLf
                Else
                    strMsg &= strName & ": " & ErrMsg & vbCrLf
                End If
            End Using
            frmImage.Hide()
        Next
        ' dlgPicData saves changed positions and mark data in the HH, ST, LC, MT, SC and DN files.
        strMsg &= SendSubmissions("HHFile.txt", "STFile.txt", "LCFile.txt", "MTFile.txt", "SCFile.txt", "DNFile.txt")
        EndJob()
        If Trim(strMsg) <> "" Then MsgBox(strMsg, MsgBoxStyle.Information, "Submit Photo")
    End Sub

    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub mnuWorkOffline_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuWorkOffline.Click
        blnWorkOffline = mnuWorkOffline.Checked
    End Sub

    Private Sub mnuFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFont.Click
        FtD1.Font = Me.Font
        If FtD1.ShowDialog() = DialogResult.OK Then Me.Font = FtD1.Font
    End Sub

    Private Sub mnuHelpContents_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpContents.Click
        Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\OblaLor.chm")
    End Sub

#Region "Submit, photo and in-house jobs"
    Private Delegate Sub FileCheck(ByRef strFName As String, ByRef strRptFName As String, ByRef ErrMsg As String)

    ''' <summary>
    ''' Clears the status strip and hides the progress bar after a job.
    ''' </summary>
    Private Sub EndJob()
        sbStatusBar.Items(0).Text = ""
        sbStatusBar.Items(1).Text = ""
        Pb.Hide()
    End Sub

    ''' <summary>
    ''' The standard photo name PID-DESIG-nDIR-yyyyMMdd.jpg (PID-DESIG-V-yyyyMMdd.jpg for a view,
    ''' number 6 and above), as ViewPhoto builds it.
    ''' </summary>
    Friend Function StdPhotoName(ByVal strPID As String, ByVal strDesig As String, ByVal intNum As Short, ByVal strDir As String, ByVal strDate As String) As String
        If intNum < 6 Then Return FixPicName(strPID & "-" & strDesig & "-" & intNum & strDir & "-" & strDate & ".jpg")
        Return FixPicName(strPID & "-" & strDesig & "-V-" & strDate & ".jpg")
    End Function

    ''' <summary>
    ''' Submits one photo. Unless mnuSupPhotoRename is checked the photo is renamed strName in
    ''' its folder (strPhoto follows). A copy named strName is made in the data folder's PhotoUpload
    ''' folder, cut by Crop's margins when it is set to "Other" (not at "1024x768" nor without Crop),
    ''' scaled and cut to 1024 x 768, labelled with strLabel (none when "") and uploaded;
    ''' PhotosSubmitted counts it once sent. A copy that could not be sent stays in PhotoUpload for
    ''' the next submission.
    ''' </summary>
    Friend Function SubmitPhotoFile(ByRef strPhoto As String, ByVal strName As String, ByVal Crop As dlgAutoCrop, ByVal strLabel As String, ByRef ErrMsg As String) As Boolean
        Dim strCopy As String = gblAppDataFolder & "PhotoUpload" & Path.DirectorySeparatorChar & strName
        Dim blnDone As Boolean
        ErrMsg = ""
        Try
            If Not mnuSupPhotoRename.Checked AndAlso Path.GetFileName(strPhoto) <> strName Then
                If File.Exists(Path.Combine(Path.GetDirectoryName(strPhoto), strName)) Then
                    ErrMsg = strName & " exists already!"
                    Return False
                End If
                File.Move(strPhoto, Path.Combine(Path.GetDirectoryName(strPhoto), strName))
                strPhoto = Path.Combine(Path.GetDirectoryName(strPhoto), strName)
            End If
            Directory.CreateDirectory(gblAppDataFolder & "PhotoUpload")
            File.Copy(strPhoto, strCopy, True)
            If Crop IsNot Nothing AndAlso Crop.rbOther.Checked Then CropPhoto(strCopy, CInt(Val(Crop.tbLtSide.Text)), CInt(Val(Crop.tbRtSide.Text)), CInt(Val(Crop.tbTop.Text)), CInt(Val(Crop.tbBottom.Text)), blnDone)
            ResizePhoto(strCopy, blnDone)
            ' A scaled photo can still be taller than 768 (or 1024 upright): it is cut around the centre.
            CropPhoto(strCopy, 0, 0, 0, 0, blnDone)
            If strLabel <> "" Then InsertLabel(strCopy, strLabel)
        Catch ex As Exception
            ErrMsg = ex.Message
            Return False
        End Try
        If Not UploadSubmission(strCopy, "Photo", strName, ErrMsg) Then Return False
        PhotosSubmitted += 1
        Return True
    End Function

    ''' <summary>
    ''' Uploads strFile as strRemote, as the recovery upload sends DesFile.des: to
    ''' incoming/OblaLor/strKind/ on the primary upload host (setting "PrimaryUploadHost"), or, once
    ''' the primary has failed (blnNOSOL), to OblaLor/strKind/ on the backup host
    ''' ("BackupUploadHost"). A file sent is logged in gblArrLogFName(7) and deleted; a file not
    ''' sent is kept and ErrMsg says why. Returns True when sent.
    ''' </summary>
    Friend Function UploadSubmission(ByVal strFile As String, ByVal strKind As String, ByVal strRemote As String, ByRef ErrMsg As String) As Boolean
        Dim strResp As String = "", FNum As Integer
        ErrMsg = ""
        If blnWorkOffline Then
            ErrMsg = "Working offline: kept for later transmission."
            Return False
        End If
        If Not blnNOSOL Then
            FtpUpldFile("anonymous", GetUserName() & "@" & My.Computer.Name, "ftp://" & GetSetting(My.Application.Info.Title, "Settings", "PrimaryUploadHost", "ftp.primary-upload.example") & "/incoming/OblaLor/" & strKind & "/" & strRemote, strFile, strResp, ErrMsg)
            If ErrMsg <> "" Then blnNOSOL = True : connectedflag = False
        End If
        If blnNOSOL Then
            FtpUpldFile("anonymous", "anonymous", "ftp://" & GetSetting(My.Application.Info.Title, "Settings", "BackupUploadHost", "ftp.backup-upload.example") & "/OblaLor/" & strKind & "/" & strRemote, strFile, strResp, ErrMsg)
        End If
        If ErrMsg <> "" Then
            ErrMsg = "FTP Problem (" & ErrMsg & "): kept for later transmission."
            Return False
        End If
        FNum = FreeFile()
        FileOpen(FNum, gblArrLogFName(7), OpenMode.Append)
        PrintLine(FNum, Format(Now, "MM/dd/yy") & "  " & strKind & "/" & strRemote & "  " & Path.GetFileName(strFile))
        FileClose(FNum)
        File.Delete(strFile)
        Return True
    End Function

    ''' <summary>
    ''' Sends each named file of the data folder that holds data (e.g. HHFile.txt as
    ''' MMdd-HHmmss-hh.txt to the HH folder, Photopr.txt as …-photopr.txt to Photopr) through
    ''' UploadSubmission. Returns a line per file: submitted, or kept and why; "" when none had data.
    ''' </summary>
    Friend Function SendSubmissions(ByVal ParamArray arrNames() As String) As String
        Dim strMsg As String = "", strKind As String, ErrMsg As String = ""
        For Each strName As String In arrNames
            If File.Exists(gblAppDataFolder & strName) AndAlso FileLen(gblAppDataFolder & strName) > 0 Then
                strKind = Replace(Replace(strName, "File.txt", ""), ".txt", "")
                If UploadSubmission(gblAppDataFolder & strName, strKind, Format(Now, "MMdd-HHmmss") & "-" & LCase(strKind) & ".txt", ErrMsg) Then
                    strMsg &= strName & " submitted." & vbCrLf
                Else
                    strMsg &= strName & ": " & ErrMsg & vbCrLf
                End If
            End If
        Next
        Return strMsg
    End Function

    ''' <summary>
    ''' Shows the result of a submission, or that the dialog saved nothing.
    ''' </summary>
    Private Sub ShowSubmitted(ByVal strMsg As String, ByVal strCaption As String)
        EndJob()
        If strMsg = "" Then strMsg = "Nothing was saved to submit."
        MsgBox(strMsg, MsgBoxStyle.Information, strCaption)
    End Sub

    ''' <summary>
    ''' Appends the photo-trouble report of dlgBadPhoto, PID|lat|lon|IID|problem (the layout
    ''' ChkPhotoProblemFile reads), to Photopr.txt in the data folder.
    ''' </summary>
    Friend Sub SaveBadPhotoReport()
        Dim FNum As Integer = FreeFile()
        With dlgBadPhoto
            FileOpen(FNum, gblAppDataFolder & "Photopr.txt", OpenMode.Append)
            PrintLine(FNum, UCase(Trim(.txtPid.Text)) & "|" & Desc.Hemi1 & Trim(RemNull(Desc.Latitude)) & "|" & Desc.Hemi2 & Trim(RemNull(Desc.Longitude)) & "|" &
                      Trim(Mid(.lstChoices.SelectedItem, 51)) & "|" & .Controls.Find("rb" & .intOptionSelected, True)(0).Text)
            FileClose(FNum)
        End With
    End Sub

    ''' <summary>
    ''' Appends the new agency name request of dlgNewAgcyName to AgcyFile.txt in the data folder:
    ''' name|type|email|requester|country|state|county.
    ''' </summary>
    Friend Sub SaveAgcyRequest()
        Dim FNum As Integer = FreeFile()
        With dlgNewAgcyName
            FileOpen(FNum, gblAppDataFolder & "AgcyFile.txt", OpenMode.Append)
            PrintLine(FNum, Trim(.txtAgcyName.Text) & "|" & Trim(.cboAgcyType.Text) & "|" & Trim(.txtEmailAddress.Text) & "|" & Trim(.txtYourName.Text) & "|" &
                      Trim(.cboCountry.Text) & "|" & Trim(.cboState.Text) & "|" & Trim(.cboCounty.Text))
            FileClose(FNum)
        End With
    End Sub

    Private Sub mnuSubPhotoTrouble_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSubPhotoTrouble.Click
        dlgBadPhoto.Tag = ""
        dlgBadPhoto.ShowDialog()
        If dlgBadPhoto.Tag = "Okay" Then SaveBadPhotoReport()
        ShowSubmitted(SendSubmissions("Photopr.txt"), "Photo Trouble")
    End Sub

    Private Sub mnuSubHH_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSubHH.Click
        dlgLatLonHH.ShowDialog()
        ShowSubmitted(SendSubmissions("HHFile.txt", "DNFile.txt", "STFile.txt", "LCFile.txt", "MTFile.txt", "SCFile.txt"), "Hand-held Position")
    End Sub

    Private Sub mnuSubCounty_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSubCounty.Click
        dlgChangeCounty.ShowDialog()
        ShowSubmitted(SendSubmissions("CTFile.txt"), "State/County Change")
    End Sub

    Private Sub mnuSubTextProblem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSubTextProblem.Click
        dlgTextProblem.ShowDialog()
        ShowSubmitted(SendSubmissions("TXFile.txt"), "Text Problem")
    End Sub

    Private Sub mnuSubAgcyName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSubAgcyName.Click
        dlgNewAgcyName.Tag = ""
        dlgNewAgcyName.ShowDialog()
        If dlgNewAgcyName.Tag = "Okay" Then SaveAgcyRequest()
        ShowSubmitted(SendSubmissions("AgcyFile.txt"), "New Agency Name")
    End Sub

    Private Sub mnuViewIDBPhotos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewIDBPhotos.Click
        Dim ErrMsg As String = ""
        Dim strPID As String = UCase(Trim(InputBox("PID of the mark:", "View IDB Photos")))
        If strPID = "" Then Exit Sub
        ViewWebPhoto(strPID, gblTimeOut, ErrMsg)
        EndJob()
        If ErrMsg <> "" Then MsgBox(ErrMsg, MsgBoxStyle.Exclamation, "View IDB Photos")
    End Sub

    Private Sub mnuComparePhotos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuComparePhotos.Click
        Dim ErrMsg As String = ""
        ListPhotosHDIDB(ErrMsg)
        EndJob()
        If ErrMsg <> "" Then MsgBox(ErrMsg, MsgBoxStyle.Exclamation, "Compare Photos")
    End Sub

    ''' <summary>
    ''' The photo is shown in frmImage, whose Edit menu resizes, crops and labels it.
    ''' </summary>
    Private Sub mnuPreparePhoto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPreparePhoto.Click
        Dim strDir As String = "", strDate As String = ""
        With OFD1
            .Filter = "Photos (*.jpg)|*.jpg"
            .Title = "Prepare a Photo"
            .FileName = ""
            If Directory.Exists(gblPhotoDir) Then .InitialDirectory = gblPhotoDir
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        With frmImage
            .PicPid = "" : .picDesig = ""
            ParsePhotoName(OFD1.FileName, .PicPid, .picDesig, strDir, strDate)
            .PicFName = OFD1.FileName
            .LoadPic()
            .Show()
            .BringToFront()
        End With
    End Sub

    ''' <summary>
    ''' Picks a submitted file (OFD1), runs Check on it and shows its report (the file's name with .rpt).
    ''' </summary>
    Private Sub RunFileCheck(ByVal Check As FileCheck, ByVal strCaption As String)
        Dim strFile As String, strRpt As String = "", ErrMsg As String = ""
        With OFD1
            .Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
            .Title = strCaption
            .FileName = ""
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
            strFile = .FileName
        End With
        strRpt = Strings.Left(strFile, Len(strFile) - 4) & ".rpt"
        Check(strFile, strRpt, ErrMsg)
        ShowReport(strRpt, True, strCaption, ErrMsg)
    End Sub

    ''' <summary>
    ''' Ends a job: shows ErrMsg when set, else the report (a file when blnIsFile, else text).
    ''' </summary>
    Private Sub ShowReport(ByVal strRpt As String, ByVal blnIsFile As Boolean, ByVal strCaption As String, ByVal ErrMsg As String)
        EndJob()
        If ErrMsg <> "" Then
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, strCaption)
        Else
            ViewFile(strRpt, blnIsFile, 0, strCaption)
        End If
    End Sub

    ''' <summary>
    ''' The .dat checks read the datasheet file open for offline work; File > Open datasheet file is
    ''' offered when none is. Returns the file name without its extension, "" when none is open.
    ''' </summary>
    Private Function DatFileBase() As String
        If DatFile = "" Then mnuOpenDat.PerformClick()
        If DatFile = "" OrElse arrDsDataIndex Is Nothing Then
            MsgBox("Open a datasheet file first (File > Open datasheet file).", MsgBoxStyle.Exclamation)
            Return ""
        End If
        Return Strings.Left(DatFile, Len(DatFile) - 4)
    End Function

    ''' <summary>
    ''' Reads a PID file (one PID a line) picked with OFD1; Nothing when cancelled.
    ''' </summary>
    Private Function PickPidFile(ByVal strCaption As String) As String()
        Dim arrPids() As String = Nothing, ErrMsg As String = ""
        With OFD1
            .Filter = "PID files (*.txt)|*.txt|All files (*.*)|*.*"
            .Title = strCaption
            .FileName = ""
            If .ShowDialog() <> DialogResult.OK Then Return Nothing
        End With
        FTA(OFD1.FileName, arrPids, "", ErrMsg)
        If ErrMsg <> "" Then MsgBox(ErrMsg, MsgBoxStyle.Exclamation, strCaption) : Return Nothing
        Pb.Maximum = UBound(arrPids) + 1
        Pb.Value = 0
        Pb.Visible = True
        Return arrPids
    End Function

    Private Sub mnuChkCountyFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChkCountyFile.Click
        RunFileCheck(AddressOf ChkCountyFile, "Check County File")
    End Sub

    Private Sub mnuChkLogoCode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChkLogoCode.Click
        RunFileCheck(AddressOf ChkLogoCode, "Check Logo Code File")
    End Sub

    Private Sub mnuChkFPR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChkFPR.Click
        RunFileCheck(AddressOf ChkFPR, "Check FPR File")
    End Sub

    Private Sub mnuChkMarkType_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChkMarkType.Click
        RunFileCheck(AddressOf ChkMarkType, "Check Mark Type File")
    End Sub

    Private Sub mnuChkSetCode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChkSetCode.Click
        RunFileCheck(AddressOf CkkSetCode, "Check Setting Code File")
    End Sub

    Private Sub mnuChkDesignation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChkDesignation.Click
        RunFileCheck(AddressOf ChkDesignation, "Check Designation File")
    End Sub

    Private Sub mnuChkStamping_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChkStamping.Click
        RunFileCheck(AddressOf ChkStamping, "Check Stamping File")
    End Sub

    Private Sub mnuChkTextReports_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChkTextReports.Click
        RunFileCheck(AddressOf ChkTextReports, "Check Text Reports")
    End Sub

    Private Sub mnuHHDiscrep_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHHDiscrep.Click
        RunFileCheck(AddressOf HHDiscrep, "HH Discrepancies")
    End Sub

    Private Sub mnuChkPhotoProblems_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChkPhotoProblems.Click
        Dim strRpt As String = "", ErrMsg As String = ""
        ChkPhotoProblemFile(strRpt, gblTimeOut, ErrMsg)
        ShowReport(strRpt, True, "Check Photo Problem File", ErrMsg)
    End Sub

    Private Sub mnuDupRecReports_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDupRecReports.Click
        Dim strBase As String = DatFileBase(), ErrMsg As String = "", intNum As Integer
        If strBase = "" Then Exit Sub
        DupRecReports(DatFile, strBase & "-DupRec.txt", intNum, ErrMsg)
        ShowReport(strBase & "-DupRec.txt", True, "Duplicate recoveries: " & intNum & " PIDs", ErrMsg)
    End Sub

    Private Sub mnuFindBadChar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFindBadChar.Click
        Dim strBase As String = DatFileBase(), ErrMsg As String = "", intNum As Integer
        If strBase = "" Then Exit Sub
        FindBadChar(DatFile, strBase & "-BadChar.txt", strBase & "-BadChar.rpt", intNum, ErrMsg)
        ShowReport(strBase & "-BadChar.rpt", True, "Bad characters: " & intNum & " PIDs", ErrMsg)
    End Sub

    Private Sub mnuFindBadFormat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFindBadFormat.Click
        Dim strBase As String = DatFileBase(), ErrMsg As String = "", intNum As Integer
        If strBase = "" Then Exit Sub
        Dim arrPar() As String = Split(InputBox("Percent of short note lines allowed, and the length of a short line:", "Find Bad Format", "50,40") & ",", ",")
        If Val(arrPar(1)) <= 0 Then Exit Sub
        FindBadFormat(DatFile, strBase & "-BadFormat.txt", CSng(Val(arrPar(0))), CInt(Val(arrPar(1))), intNum, ErrMsg)
        ShowReport(strBase & "-BadFormat.txt", True, "Bad format: " & intNum & " PIDs", ErrMsg)
    End Sub

    Private Sub mnuFindWhiteSpace_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFindWhiteSpace.Click
        Dim strBase As String = DatFileBase(), ErrMsg As String = "", intNum As Integer
        If strBase = "" Then Exit Sub
        FindWhiteSpace(DatFile, strBase & "-WhiteSpace.txt", intNum, ErrMsg)
        ShowReport(strBase & "-WhiteSpace.txt", True, "Blank note lines: " & intNum & " PIDs", ErrMsg)
    End Sub

    Private Sub mnuFindNoMkType_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFindNoMkType.Click
        Dim strBase As String = DatFileBase(), ErrMsg As String = "", intNum As Integer
        If strBase = "" Then Exit Sub
        FindNoMkType(DatFile, strBase & "-NoMkType.txt", intNum, ErrMsg)
        ShowReport(strBase & "-NoMkType.txt", True, "No mark type: " & intNum & " PIDs", ErrMsg)
    End Sub

    Private Sub mnuFindZeroSetClass_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFindZeroSetClass.Click
        Dim strBase As String = DatFileBase(), ErrMsg As String = ""
        If strBase = "" Then Exit Sub
        FindZeroSetClass(DatFile, strBase & "-ZeroSetClass.txt", ErrMsg)
        ShowReport(strBase & "-ZeroSetClass.txt", True, "Setting 0 with a mark type", ErrMsg)
    End Sub

    Private Sub mnuCheckSPC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCheckSPC.Click
        Dim strRpt As String = "", ErrMsg As String = ""
        If DatFileBase() = "" Then Exit Sub
        CheckSPC(strRpt, ErrMsg)
        ShowReport(strRpt, False, "SPC Zone Check", ErrMsg)
    End Sub

    Private Sub mnuGetPosEllipHts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGetPosEllipHts.Click
        Dim strData As String = "", ErrMsg As String = ""
        Dim arrPids() As String = PickPidFile("Positions and Ellipsoid Heights")
        If arrPids Is Nothing Then Exit Sub
        ' The routine skips a list with only index 0: a single PID gets a blank entry after it.
        If UBound(arrPids) = 0 Then ReDim Preserve arrPids(1)
        GetPosEllipHts(arrPids, strData, gblTimeOut, ErrMsg)
        ShowReport(strData, False, "Positions and Ellipsoid Heights", ErrMsg)
    End Sub

    Private Sub mnuGetPhotoList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGetPhotoList.Click
        Dim strReport As String = "", ErrMsg As String = ""
        Dim arrPids() As String = PickPidFile("Photos in the IDB")
        If arrPids Is Nothing Then Exit Sub
        GetPhotoList(arrPids, strReport, gblTimeOut, ErrMsg)
        ShowReport(strReport, False, "Photos in the IDB", "")
    End Sub

    Private Sub mnuDelPhotosLoaded_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDelPhotosLoaded.Click
        Dim strRpt As String, ErrMsg As String = ""
        FBD1.Description = "Photo folder"
        If FBD1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If MsgBox("Delete the photos of " & FBD1.SelectedPath & " that are already in the IDB?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Delete Photos Loaded") <> MsgBoxResult.Yes Then Exit Sub
        strRpt = Path.Combine(FBD1.SelectedPath, "PhotosDeleted.txt")
        gblPhotoDir = FBD1.SelectedPath & Path.DirectorySeparatorChar
        DelPhotosAlreadyLoaded(strRpt, gblPhotoDir, gblTimeOut, ErrMsg)
        ShowReport(strRpt, True, "Photos Deleted", ErrMsg)
    End Sub
#End Region
End Class
