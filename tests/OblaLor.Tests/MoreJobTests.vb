Imports System.Linq
Imports System.Reflection

''' <summary>
''' The state/county change, text problem, photo folder comparison, HH from datasheet text, time
''' zone report and browser view jobs against the stand-in of
''' stubs/AgencyServer, through the dialogs' own handlers or the routines a prompt stands before.
''' </summary>
Public Class MoreJobTests
    Implements IClassFixture(Of AgencyServerFixture), IDisposable
    Private ReadOnly srv As AgencyStub
    Private ReadOnly tmp As String
    Private ReadOnly frm As frmMain = OblaLor.My.MyProject.Forms.frmMain
    Private ReadOnly strOldFolder As String

    Public Sub New(f As AgencyServerFixture)
        srv = f.Server
        srv.UseAsProxy()                            'another class's server may have been the proxy
        frm.Show()                                  'Load seeds the support files and globals
        Application.DoEvents()
        SupportFilePath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SupportFiles") & Path.DirectorySeparatorChar   'another class may have pointed it elsewhere
        strOldFolder = gblAppDataFolder
        tmp = Path.Combine(Path.GetTempPath(), "OblaLorJobs-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(tmp)
        gblAppDataFolder = tmp & "\"
        gblTimeOut = 30
        modFU.blnWorkOffline = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        gblAppDataFolder = strOldFolder
        Try
            Directory.Delete(tmp, True)
        Catch
        End Try
    End Sub

    ''' <summary>Runs the private event handler strName of obj with (Nothing, args).</summary>
    Private Shared Sub Raise(obj As Object, strName As String, args As EventArgs)
        obj.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(obj, {Nothing, args})
    End Sub

    ''' <summary>
    ''' Guards a handler that shows a MsgBox when the stand-in cannot give the mark: the test fails
    ''' here instead of waiting on the message.
    ''' </summary>
    Private Shared Sub AssertMarkLoads(strPid As String)
        Dim ErrMsg As String = ""
        Assert.True(isValidPID(strPid))
        LoadDescFromIDB(strPid, True, False, True, False, gblTimeOut, ErrMsg)
        Assert.Equal("", ErrMsg)
    End Sub

    <Fact>
    Public Sub CountyChange_LoadsTheMarkAndAppendsTheNewCounty()
        AssertMarkLoads("TT1001")
        Assert.True(isValidCounty("MA", "HAMPSHIRE"))
        Using dlg As New dlgChangeCounty
            dlg.Show()
            dlg.txtPid.Text = "TT1001"
            Raise(dlg, "txtPid_Leave", EventArgs.Empty)
            Assert.Equal({"SMITH", "N420530.12345", "W0723510.12128", "MA", "HAMPDEN", "013"},
                         {dlg.txtDesignation.Text, dlg.txtLatitude.Text, dlg.txtLongitude.Text, dlg.cboState.Text, dlg.cboCountyName.Text, dlg.txtCoNum.Text})
            dlg.cboCountyName.Text = "HAMPSHIRE"
            Raise(dlg, "cboCountyName_SelectedIndexChanged", EventArgs.Empty)
            Assert.Equal("015", dlg.txtCoNum.Text)
            Raise(dlg, "OKButton_Click", EventArgs.Empty)
            Assert.Equal("Okay", dlg.Tag)
            Assert.Equal("", dlg.txtPid.Text)
        End Using
        Assert.Equal({"TT1001|SMITH|N420530.12345|W0723510.12128|MA|015"}, File.ReadAllLines(gblAppDataFolder & "CTFile.txt"))
    End Sub

    <Fact>
    Public Sub TextProblem_LoadsTheMarkAndAppendsTheReport()
        AssertMarkLoads("TT1001")
        Using dlg As New dlgTextProblem
            dlg.Show()
            dlg.txtPid.Text = "TT1001"
            Raise(dlg, "txtPid_Leave", EventArgs.Empty)
            Assert.Equal("SMITH", Trim(dlg.txtDesignation.Text))
            Assert.Equal("19340615", dlg.txtDtSet.Text)
            Assert.Contains("GRASSY KNOLL", dlg.txtHistory.Text)
            dlg.chk2.Checked = True
            dlg.chkDtSet.Checked = True
            dlg.txtMonCOP.Text = "CGS" : dlg.cboRecAgcy.Text = "CGS"
            Assert.True(isValidDate(dlg.txtDtSet.Text))
            Raise(dlg, "OKButton_Click", EventArgs.Empty)
            Assert.Equal("", dlg.txtPid.Text)
        End Using
        Dim arrLines() As String = File.ReadAllLines(gblAppDataFolder & "TXFile.txt")
        Assert.Single(arrLines)
        Dim f() As String = Split(arrLines(0), "|")
        Assert.Equal({"TT1001", "SM", "SMITH", "19340615", "CGS", "CGS"}, f.Take(6).Select(Function(x) Trim(x)).ToArray)
    End Sub

    ''' <summary>
    ''' ListPhotosHDIDB asks for the folder (MsgBox, FBD1) first, so the routines it runs on the
    ''' folder are driven here: the local photos and the database photos of each PID.
    ''' </summary>
    <Fact>
    Public Sub CompareFolder_LocalAndDatabasePhotosOfEachPid()
        Dim strDir As String = tmp & ""
        For Each strName As String In {"TT1001-SMITH-1-20150612.jpg", "TT1001-SMITH-3-20240101.jpg", "TT1005-K_12-1-20240501.jpg"}
            File.WriteAllBytes(Path.Combine(tmp, strName), {0})
            Assert.True(IsValidPhotoName(strName), strName)
        Next
        Dim arrPID() As String = Nothing, arrLocal() As String = Nothing, arrName() As String = Nothing, arrNum() As String = Nothing
        Dim ErrMsg As String = ""
        GetPIDsFromPhotoNames(strDir, arrPID, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Equal({"TT1001", "TT1005"}, arrPID)
        GetPhotoFileListByPID(strDir, "TT1001", arrLocal)
        Assert.Equal({"TT1001-SMITH-1-20150612.jpg", "TT1001-SMITH-3-20240101.jpg"}, arrLocal)
        GetIntPhotoList("TT1001", arrName, arrNum, 30, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Equal({"TT1001-SMITH-1-20150612.jpg", "TT1001-SMITH-2-20150612.jpg"}, arrName)
        Assert.Equal({"5001", "5002"}, arrNum)
        GetIntPhotoList("TT1005", arrName, arrNum, 30, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Null(Assert.Single(arrName))
    End Sub

    ''' <summary>Compare photos from its menu item: after a run cancelled in the grid, the next run lists each row once.</summary>
    <Fact>
    Public Sub CompareFolder_CancelledThenRunAgain_ListsEachRowOnce()
        Dim strOldDir As String = gblPhotoDir, arrRows As New List(Of Integer)
        File.WriteAllBytes(Path.Combine(tmp, "TT1001-SMITH-1-20150612.jpg"), {0})
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "1photo.png"), Path.Combine(OblaLor.My.Application.Info.DirectoryPath, "1photo.png"), True)   'the runner's shadow copy lacks it
        SaveSetting(OblaLor.My.Application.Info.Title, "Settings", "LastPhotoDir", tmp & "\")
        Dim Watch As New Timer With {.Interval = 200}
        AddHandler Watch.Tick, Sub()
                                   For Each fm As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal).ToArray
                                       If TypeOf fm Is frmDataGridView Then
                                           arrRows.Add(CType(fm, frmDataGridView).DGV.Rows.Count) : CType(fm, frmDataGridView).btnCancel.PerformClick()
                                       Else
                                           fm.DialogResult = DialogResult.Yes      'the photo folder is the right one
                                       End If
                                   Next
                               End Sub
        Watch.Start()
        frm.mnuComparePhotos.PerformClick()
        frm.mnuComparePhotos.PerformClick()
        Watch.Stop()
        DeleteSetting(OblaLor.My.Application.Info.Title, "Settings", "LastPhotoDir")
        gblPhotoDir = strOldDir
        Assert.Equal({2, 2}, arrRows.ToArray)
    End Sub

    ''' <summary>
    ''' The GEOCAC recovery of TT1001 quotes a hand-held position 0.3" from the NAD 83 line;
    ''' it is written with one decimal as HH2 of that recovery's agency.
    ''' </summary>
    <Fact>
    Public Sub HHFromText_WritesThePositionQuotedInTheRecovery()
        Dim strData As String = "", strVer As String = "", ErrMsg As String = ""
        modIntData.GetIntDsdata1({"TT1001"}, strData, strVer, 30, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Contains("WITNESS POST.", strData)
        Dim strDat As String = Path.Combine(tmp, "hh.dat"), strHH As String = Path.Combine(tmp, "hh-hh.txt")
        File.WriteAllText(strDat, strData.Replace("WITNESS POST.", "WITNESS POST. HAND HELD N42 05 30.43 W072 35 10.38."))
        HHFromText(strDat, strHH)
        Assert.Equal({"TT1001|SMITH|N420530.4|W0723510.3|HH2|GEOCAC"}, File.ReadAllLines(strHH))
        Assert.Equal({"TT1001"}, File.ReadAllLines(Path.Combine(tmp, "hh-hh_pids.txt")))
    End Sub

    <Fact>
    Public Sub TimeZoneReport_ListsEverySystemZone()
        Dim strFile As String = Path.Combine(tmp, "TimeZones.txt")
        GetTimeZoneInfo(strFile)
        Dim arrLines() As String = File.ReadAllLines(strFile)
        Dim zones = TimeZoneInfo.GetSystemTimeZones()
        Assert.Equal(zones.Count, arrLines.Count(Function(l) l.StartsWith("ID: ")))
        Assert.Contains("ID: " & zones(0).Id, arrLines)
        Assert.Contains(arrLines, Function(l) l.StartsWith("   Offset from UTC: "))
    End Sub

    ''' <summary>The plot's right-click Text and Mark Data items open the agency pages of the selected PID.</summary>
    <Fact>
    Public Sub PlotTextAndMarkData_PointTheBrowserAtThePid()
        Assert.True(IsWebConnected())
        Dim Plot As New frmPlot
        GetType(frmPlot).GetField("SnapPt", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Plot, 1S)
        CType(GetType(frmPlot).GetField("Pid", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Plot), String())(1) = "TT1001"
        Try
            Raise(Plot, "ContextMenuStrip2_ItemClicked", New ToolStripItemClickedEventArgs(Plot.DSText))
            Assert.Equal("http://www.ngs.noaa.gov/CORS-Proxy/piddesc/getdesc?PID=TT1001", OblaLor.My.MyProject.Forms.frmBrowser.StartingAddress)
            Raise(Plot, "ContextMenuStrip2_ItemClicked", New ToolStripItemClickedEventArgs(Plot.DSMkData))
            Assert.Equal("http://www.ngs.noaa.gov/CORS-Proxy/neighbors41/discreps?PIDS=TT1001", OblaLor.My.MyProject.Forms.frmBrowser.StartingAddress)
        Finally
            OblaLor.My.MyProject.Forms.frmBrowser.Close()
            Plot.Dispose()
        End Try
    End Sub
End Class
