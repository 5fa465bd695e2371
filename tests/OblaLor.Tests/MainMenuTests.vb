Imports System.Drawing
Imports System.Linq
Imports System.Reflection

''' <summary>
''' The recovery, datasheet, plot, conversion and tool jobs of the main window, through its menu
''' items where they run without a prompt, else through the routine the item calls. The datasheet
''' file holds the stand-in's TT1001 and TT1005; the .des file two stations written by WriteRecord.
''' </summary>
Public Class MainMenuTests
    Implements IClassFixture(Of AgencyServerFixture)
    Private ReadOnly srv As AgencyStub
    Private ReadOnly tmp As String
    Private ReadOnly frm As frmMain = OblaLor.My.MyProject.Forms.frmMain

    Public Sub New(f As AgencyServerFixture)
        srv = f.Server
        srv.UseAsProxy()                            'another class's server may have been the proxy
        frm.Show()                                  'Load seeds the support files and globals
        Application.DoEvents()
        SupportFilePath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SupportFiles") & Path.DirectorySeparatorChar   'another class may have pointed it elsewhere
        tmp = Path.Combine(Path.GetTempPath(), "OblaLorMenu-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(tmp)
        gblAppDataFolder = tmp & "\"
        gblTimeOut = 30
    End Sub

    ''' <summary>A .dat file of the stand-in's datasheets of TT1001 and TT1005, opened as File > Open datasheet file does.</summary>
    Private Function OpenTwoSheetDat() As String
        Dim strData As String = "", strVer As String = "", ErrMsg As String = ""
        modIntData.GetIntDsdata1({"TT1001", "TT1005"}, strData, strVer, 30, ErrMsg)
        Assert.Equal("", ErrMsg)
        Dim strFile As String = Path.Combine(tmp, "two.dat")
        File.WriteAllText(strFile, strData)
        frm.OpenDatFile(strFile)
        Return strFile
    End Function

    ''' <summary>A .des file with the header and stations 1 (TT1001 SMITH) and 2 (TT1005 K 12).</summary>
    Private Sub WriteTwoStationDes()
        Dim ErrMsg As String = "", blnPrev As Boolean
        DesFile = Path.Combine(tmp, "DesFile.des")
        ClearDescVariable()
        WriteRecord(DesFile, 0, blnPrev, ErrMsg)
        For Each s() As String In {New String() {"1", "TT1001", "SMITH", "420530.12345", "0723510.12128"},
                                   New String() {"2", "TT1005", "K 12", "420525.00000", "0723445.00000"}}
            ClearDescVariable()
            Desc.Pid = s(1) : Desc.Designation = s(2)
            Desc.Hemi1 = "N" : Desc.Latitude = s(3) : Desc.Hemi2 = "W" : Desc.Longitude = s(4)
            Desc.HDat = "83" : Desc.State = "MA" : Desc.Country = "US"
            WriteRecord(DesFile, CInt(s(0)), blnPrev, ErrMsg)
            Assert.Equal("", ErrMsg)
        Next
    End Sub

    <Fact>
    Public Sub NewRecovery_HidesTheMainWindowUntilTheRecoveryFormCloses()
        frm.mnuNewRecovery.PerformClick()
        Application.DoEvents()
        Assert.True(OblaLor.My.MyProject.Forms.frmRecovery.Visible)
        Assert.False(frm.Visible)
        OblaLor.My.MyProject.Forms.frmRecovery.Close()
        Application.DoEvents()
        Assert.True(frm.Visible)
    End Sub

    <Fact>
    Public Sub SavedRecoveries_ListEditPreliminaryDatasheetsAndDelete()
        WriteTwoStationDes()
        Assert.Equal({"0001 TT1001 SMITH", "0002 TT1005 K 12"}, frm.RecoveryList())

        ' Okay: the preliminary datasheets of both stations in one file.
        Dim ErrMsg As String = ""
        Dim strOut As String = Path.Combine(tmp, "prelim.txt")
        frm.ExportRecoveryDatasheets(New Short() {1, 2}, strOut, ErrMsg)
        Assert.Equal("", ErrMsg)
        Dim strText As String = File.ReadAllText(strOut)
        Assert.Contains(" TT1001  SSN         -  0001", strText)
        Assert.Contains(" TT1005  SSN         -  0002", strText)
        frm.ExportRecoveryDatasheets(New Short() {7}, strOut, ErrMsg)
        Assert.Contains("Station 7 was not found", ErrMsg)

        ' Station 2 opens in the recovery form.
        frm.EditDescription(2)
        Application.DoEvents()
        Assert.Equal("TT1005", OblaLor.My.MyProject.Forms.frmRecovery.cboPid.Text)
        OblaLor.My.MyProject.Forms.frmRecovery.Close()
        Application.DoEvents()

        ' Delete: DeleteRecord + Compress leave station 1.
        DeleteRecord(DesFile, 2, ErrMsg)
        Compress(DesFile, ErrMsg)
        Assert.Equal({"0001 TT1001 SMITH"}, frm.RecoveryList())
    End Sub

    ''' <summary>
    ''' A new recovery, then the saved stations: TT1001 loaded online keeps its order, box score and plane-coordinate zone into its
    ''' preliminary datasheet.
    ''' </summary>
    <Fact>
    Public Sub SavedOnlineRecovery_DatasheetShowsAdjustedTheBoxScoreAndThePlaneCoordinates()
        Dim ErrMsg As String = "", blnPrev As Boolean
        DesFile = Path.Combine(tmp, "DesFile.des")
        ClearDescVariable()
        WriteRecord(DesFile, 0, blnPrev, ErrMsg)
        GetMkData("TT1001", ErrMsg)
        Desc.SSNum = "0001"
        WriteRecord(DesFile, 1, blnPrev, ErrMsg)
        Dim strOut As String = Path.Combine(tmp, "prelim.txt")
        frm.ExportRecoveryDatasheets(New Short() {1}, strOut, ErrMsg)
        Assert.Equal("", ErrMsg)
        Dim strText As String = File.ReadAllText(strOut)
        Assert.Contains(" TT1001* NAD 83(2011) POSITION- 42 05 30.12345(N) 072 35 10.12128(W)   ADJUSTED", strText)
        Assert.Contains(" TT1001| TT1002 SMITH RM 1                           21.164 METERS 31819     |", strText)
        Assert.Contains(" TT1001;SPC MA M     -   871,826.663   110,146.843   MT  0.99996635   -0 43 46.5", strText)
    End Sub

    ''' <summary>
    ''' Hand-held recoveries of the stand-in's southern marks: TT3301 (American Samoa) gets its national grid address
    ''' with the 10,000,000 m false northing; TT3302, at 85 30 S beyond the grid, stops the datasheets with the grid's error.
    ''' A station on Guam (eastern longitude) gets the zone and easting east of Greenwich.
    ''' </summary>
    <Fact>
    Public Sub SavedSouthernRecoveries_NationalGridAddressOrItsError()
        Dim ErrMsg As String = "", blnPrev As Boolean
        DesFile = Path.Combine(tmp, "DesFile.des")
        ClearDescVariable()
        WriteRecord(DesFile, 0, blnPrev, ErrMsg)
        For n As Short = 1 To 2
            ClearDescVariable()
            GetMkData("TT330" & n, ErrMsg)
            Assert.Equal("", ErrMsg)
            Desc.SSNum = n.ToString("0000")
            WriteRecord(DesFile, n, blnPrev, ErrMsg)
        Next
        ClearDescVariable()
        Desc.SSNum = "0003" : Desc.Designation = "GUAM 1" : Desc.HDat = "83" : Desc.HTech = "X"
        Desc.Hemi1 = "N" : Desc.Latitude = "132800.00000" : Desc.Hemi2 = "E" : Desc.Longitude = "1444500.00000"
        WriteRecord(DesFile, 3, blnPrev, ErrMsg)
        Dim strOut As String = Path.Combine(tmp, "prelim.txt")
        frm.ExportRecoveryDatasheets(New Short() {1, 3}, strOut, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Contains(" TT3301_U.S. NATIONAL GRID SPATIAL ADDRESS: 2LNK3340621345(NAD 83)", File.ReadAllText(strOut))
        Assert.Contains("_U.S. NATIONAL GRID SPATIAL ADDRESS: 55PBQ5641489857(NAD 83)", File.ReadAllText(strOut))
        frm.ExportRecoveryDatasheets(New Short() {1, 2}, strOut, ErrMsg)
        Assert.Equal("Position outside the US National Grid!", ErrMsg)
    End Sub

    <Fact>
    Public Sub SavedRecovery_IsListedAtOnceAndKeepsItsValuesWhenEdited()
        Dim f As frmRecovery = OblaLor.My.MyProject.Forms.frmRecovery
        DesFile = ""                                'no record file when the program started
        f.cboPid.Text = "TT1005" : f.txtDesignation.Text = "K 12" : f.cboCondition.Text = "G" : f.txtDateRec.Text = "20240501"
        f.txtHemi1.Text = "N" : f.txtLatitude.Text = "420525.00000" : f.txtHemi2.Text = "W" : f.txtLongitude.Text = "0723445.00000"
        f.SaveData()
        Assert.Equal({"0001 TT1005 K 12"}, frm.RecoveryList())

        ' Leaving the PID box keeps the saved values; the mark is not loaded again.
        frm.EditDescription(1)
        Application.DoEvents()
        f.cboPid.Focus() : f.txtDesignation.Focus()
        Application.DoEvents()
        Assert.Equal("20240501", f.txtDateRec.Text)
        f.Close()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ProjectData_ShowsTheHeaderOfTheDesFile()
        WriteTwoStationDes()
        ClearDescVariable()
        Desc.DescriptiveText = Space(37) & "ACC12345"
        Dim ErrMsg As String = "", blnPrev As Boolean
        WriteRecord(DesFile, 0, blnPrev, ErrMsg)
        OblaLor.My.MyProject.Forms.frmDataSet.SetUpForm("des")
        Assert.Equal("ACC12345", OblaLor.My.MyProject.Forms.frmDataSet.txtAccession.Text)
    End Sub

    ''' <summary>Project data with no record file: the agency OKed last time comes back, symbol and name; the hand-held position offers the symbol.</summary>
    <Fact>
    Public Sub ProjectData_WithNoRecordFileShowsTheAgencySavedLast()
        Dim f As frmDataSet = OblaLor.My.MyProject.Forms.frmDataSet
        Dim strSeen As String = ""
        Dim Watch As New Timer With {.Interval = 200}
        AddHandler Watch.Tick, Sub()
                                   If Not f.Visible Then Exit Sub
                                   If strSeen = "" Then
                                       strSeen = "OKed"
                                       f.cboAgency.Text = "NGS" : f.cmdOkay.PerformClick()
                                   Else
                                       strSeen = f.cboAgency.Text & "|" & f.txtAgcyName.Text
                                       f.cmdCancel.PerformClick()
                                   End If
                               End Sub
        DesFile = ""
        Watch.Start()
        frm.mnuProjData.PerformClick()
        File.Delete(DesFile)                        'as an upload does
        frm.mnuProjData.PerformClick()
        Watch.Stop()
        Assert.Equal("NGS|NATIONAL GEODETIC SURVEY", strSeen)
        Using dlg As New dlgLatLonHH                'the hand-held position's agency is the symbol
            dlg.Show()
            Assert.Equal("NGS", dlg.cboAgcy.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OpenDatFile_IndexesBothSheetsAndOffersWorkOffline()
        OpenTwoSheetDat()
        Assert.Equal({"TT1001", "TT1005"}, arrDsDataIndex.Where(Function(s) Trim(Left(s & "", 6)) <> "").Select(Function(s) Left(s, 6)).ToArray)
        Assert.StartsWith("Download date: ", frm.sbStatusBar.Items(0).Text)
        Assert.True(frm.mnuWorkOffline.Enabled)
        Assert.False(frm.Pb.Visible)

        ' The editor saved the .dat file with a third sheet: UpdateFiles indexes it again.
        Dim strData As String = "", strVer As String = "", ErrMsg As String = ""
        modIntData.GetIntDsdata1({"TT1006"}, strData, strVer, 30, ErrMsg)
        File.AppendAllText(frm.DatFile, strData)
        File.SetLastWriteTime(frm.DatFile, Now.AddMinutes(1))
        frm.UpdateFiles()
        Assert.Contains(arrDsDataIndex, Function(s) Left(s & "", 6) = "TT1006")
    End Sub

    <Fact>
    Public Sub GetMarks_ByPositionAndByCounty()
        ' Two searches in one session through the menu: the dialog is filled and OKed as it shows.
        Dim arrAsk As New Queue(Of String())({New String() {"", "", "N420530", "W0723510"}, New String() {"MA", "013", "N", "W"}})
        Dim Watch As New Timer With {.Interval = 200}
        AddHandler Watch.Tick, Sub()
                                   With OblaLor.My.MyProject.Forms.dlgSelectionCriteria
                                       If Not .Visible Then Exit Sub
                                       Dim s() As String = arrAsk.Dequeue()
                                       .cboState.Text = s(0) : .cboCounty.Text = s(1) : .txtLat.Text = s(2) : .txtLon.Text = s(3)
                                       .OKButton.PerformClick()
                                   End With
                               End Sub
        Watch.Start()
        frm.mnuGetMarks.PerformClick()
        Dim strDat As String = frm.DatFile
        Dim strText As String = File.ReadAllText(strDat)
        For Each p As String In {"TT1001", "TT1002", "TT1003", "TT1004", "TT1005", "TT1006"}
            Assert.Contains(" " & p & "  PID         -  " & p, strText)
        Next
        Assert.DoesNotContain("TT1007", strText)
        Dim strBase As String = Left(strDat, Len(strDat) - 4)
        Assert.Contains("<name>", File.ReadAllText(strBase & ".kml"))
        Assert.True(File.Exists(strBase & ".gpx"))
        Assert.True(File.Exists(strBase & "_SA.txt"))
        Assert.Equal(6, File.ReadAllLines(strBase & "-Pids.txt").Count(Function(l) Mid(l, 7, 2) = "TT"))

        System.Threading.Thread.Sleep(1100)         'the file name carries the second
        frm.mnuGetMarks.PerformClick()
        Watch.Stop()
        Assert.NotEqual(strDat, frm.DatFile)
        strText = File.ReadAllText(frm.DatFile)
        Assert.Contains(" TT1001  PID         -  TT1001", strText)
        Assert.Contains(" TT1006  PID         -  TT1006", strText)
        Assert.DoesNotContain("TT1007", strText)
    End Sub

    ''' <summary>
    ''' The map files of a mark list (the -Pids.txt lines of Get marks) with a horizontal, a vertical-only
    ''' and an unknown mark: each placemark shows its own setting, and each waypoint comment the name alone.
    ''' </summary>
    <Fact>
    Public Sub GEFiles_EveryKindOfMarkShowsItsSetting()
        Dim ErrMsg As String = ""
        Dim Line = Function(p As String, o As String, lat As String, lon As String, d As String, mt As String, sc As String) _
            "|....|" & p & "|....|......|" & o & "|...........|N" & lat & "|W" & lon & "|....|G|" & d.PadRight(50) & "|" & mt & "|" & sc & "|" & d.PadRight(50) & "|"
        Dim arrList() As String = {Line("TT1001", "5..", "420530.12345", "0723510.12128", "SMITH", "DD", "7 "),
                                   Line("TT1005", "..1", "420525.00000", "0723445.00000", "K 12", "DB", "40"),
                                   Line("TT1006", "...", "420600.00000", "0723530.00000", "OLD MILL", "DD", "9 ")}
        Dim strKml As String = Path.Combine(tmp, "list-GE.kml")
        CreateGEFiles(arrList, tmp & "\", strKml, ErrMsg)
        Assert.Equal("", ErrMsg)
        Dim arrPlace() As String = Split(File.ReadAllText(strKml), "<Placemark>").Skip(1).ToArray
        Assert.Equal(3, arrPlace.Length)
        Assert.Contains("Setting: 7<br>", arrPlace.Single(Function(s) s.Contains("<name>SMITH</name>")))
        Assert.Contains("Setting: 40<br>", arrPlace.Single(Function(s) s.Contains("<name>K 12</name>")))
        Assert.Contains("Setting: 9<br>", arrPlace.Single(Function(s) s.Contains("<name>OLD MILL</name>")))
        Assert.DoesNotContain("|", File.ReadAllText(Path.Combine(tmp, "list-GE.gpx")))
    End Sub

    ''' <summary>The open plot shows the kind asked for, recoveries (TT1001 alone) or datasheets, either way round.</summary>
    <Fact>
    Public Sub PlotDatasheetsAndRecoveries_ShowTheKindChosenInTheOpenPlot()
        Dim Plot As frmPlot = OblaLor.My.MyProject.Forms.frmPlot
        Dim Pids = Function() CType(GetType(frmPlot).GetField("Pid", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Plot), String()).Where(Function(p) p <> "").ToArray
        Dim ErrMsg As String = ""
        WriteTwoStationDes()
        DeleteRecord(DesFile, 2, ErrMsg) : Compress(DesFile, ErrMsg)
        frm.mnuPlotRecoveries.PerformClick()
        Application.DoEvents()
        Assert.Equal({"TT1001"}, Pids())
        OpenTwoSheetDat()
        frm.mnuPlotDatasheets.PerformClick()
        Application.DoEvents()
        Assert.True(Plot.Visible)
        Assert.Equal(2, File.ReadAllLines(gblAppDataFolder & "UTMCoords.dat").Count(Function(l) l.Contains("TT100")))
        Assert.Equal({"TT1001", "TT1005"}, Pids())
        Dim strDes As String = DesFile : DesFile = ""   'the grid ticks take the .dat file's limits
        Using bmp As New Bitmap(800, 600), g As Graphics = Graphics.FromImage(bmp)
            Plot.PlotLatLonTicks(0, 0, New PaintEventArgs(g, Rectangle.Empty))
        End Using
        DesFile = strDes
        frm.mnuPlotRecoveries.PerformClick()
        Application.DoEvents()
        Assert.Equal({"TT1001"}, Pids())
        Plot.Close()
    End Sub

    <Fact>
    Public Sub ExportDelimited_WritesTheCheckedItemsOfEachMark()
        Dim strDat As String = OpenTwoSheetDat()
        Dim ErrMsg As String = ""
        For i As Integer = 0 To 50
            CType(OblaLor.My.MyProject.Forms.frmCDT.Controls.Find("chkItem_" & i, True)(0), CheckBox).Checked = (i = 6 Or i = 11 Or i = 14 Or i = 27 Or i = 40 Or i = 44 Or i = 49)
        Next
        OblaLor.My.MyProject.Forms.frmCDT.cboDelimChar.Text = "|"
        OblaLor.My.MyProject.Forms.frmCDT.cboSPCZone.Text = "MD"
        OblaLor.My.MyProject.Forms.frmCDT.cboUTMZone.Text = ""
        OblaLor.My.MyProject.Forms.frmCDT.optMeters.Checked = True
        OblaLor.My.MyProject.Forms.frmCDT.optBoth.Checked = True
        Dim strOut As String = Path.Combine(tmp, "delim.txt")
        ExportDelimited(strDat, strOut, ErrMsg)
        Assert.Equal("", ErrMsg)
        Dim lines() As String = File.ReadAllLines(strOut)
        Assert.Equal(3, lines.Length)
        Assert.Equal("PID|Latitude|Longitude|Ortho Ht (meters)|US National Grid|SPC Northing|SPC Easting|UTM Zone|UTM Northing (m)|UTM Easting (m)|Elevation - NGVD 29 (M)", lines(0))
        Dim f1() As String = Split(lines(1), "|"), f2() As String = Split(lines(2), "|")
        Assert.Equal({"TT1001", "N420530.12345", "W0723510.12128", ""}, f1.Take(4).ToArray)
        Assert.Equal({"TT1005", "104.118"}, {f2(0), f2(3)})
        Assert.StartsWith("18T", f1(4))
        Assert.Equal("18", f1(7))
        ' The bench mark lies 5.1" (158 m) south and 25" (574 m) east: on a grid turned by the
        ' convergence (1.6 deg in UTM 18, more in the MD zone) the northings differ by less.
        Assert.InRange(Val(f1(8)) - Val(f2(8)), 135, 150)
        Assert.InRange(Val(f1(5)) - Val(f2(5)), 115, 150)
        Assert.InRange(Val(f2(9)) - Val(f1(9)), 560, 590)
        Assert.Equal("", f1(10))

        ' Horizontal control only: the scaled bench mark drops out.
        OblaLor.My.MyProject.Forms.frmCDT.OptHoriz.Checked = True
        ExportDelimited(strDat, strOut, ErrMsg)
        Assert.Equal(2, File.ReadAllLines(strOut).Length)
        OblaLor.My.MyProject.Forms.frmCDT.optBoth.Checked = True
    End Sub

    <Fact>
    Public Sub HHFromBoxScores_WritesTheReferenceMarksOfTheDatFile()
        Dim strDat As String = OpenTwoSheetDat()
        Dim strBase As String = Left(strDat, Len(strDat) - 4)
        frm.mnuHHFromBoxScores.PerformClick()
        ' The reference marks of TT1001 (azimuths to the minute); its azimuth mark (tenths of a second) is left out.
        Assert.Equal({"TT1003|SMITH RM 2|N420529.49|W0723509.50|HH1|NGS", "TT1002|SMITH RM 1|N420530.64|W0723510.73|HH1|NGS"},
                     File.ReadAllLines(strBase & "-bx.txt"))
        Assert.False(frm.Pb.Visible)
        ' The recovery text of the scaled TT1005 quotes a hand-held position.
        frm.mnuHHFromText.PerformClick()
        Assert.Equal({"TT1005|K 12|N420527.4|W0723441.9|HH2|NGS"}, File.ReadAllLines(strBase & "-hh.txt"))
    End Sub

    <Fact>
    Public Sub UpdateSupportFiles_RewritesContribAndCountry()
        Dim strSupport As String = SupportFilePath
        SupportFilePath = tmp & "\"
        Try
            Dim strResult As String = "", ErrMsg As String = ""
            For n As Integer = 1 To 2                   'the second run replaces the files of the first
                UpdateContribDatFile(strResult, 30, ErrMsg)
                Assert.Equal("", ErrMsg)
                Assert.StartsWith("Update complete!", strResult)
                UpdateCountryDatFile(strResult, 30, ErrMsg)
                Assert.Equal("", ErrMsg)
            Next
            Assert.Equal({"Contrib.dat", "Country.dat"}, Directory.GetFiles(tmp, "*.dat").Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray)
            Assert.True(File.ReadAllLines(Path.Combine(tmp, "Contrib.dat")).Length > 4000)
            Assert.True(File.ReadAllLines(Path.Combine(tmp, "Country.dat")).Length > 3500)
        Finally
            SupportFilePath = strSupport
        End Try
    End Sub

    <Fact>
    Public Sub Downloads_CountyBoundariesHttpFileAndUnzip()
        Dim ErrMsg As String = ""
        GetCoBdyFiles("MA", ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Contains("<kml", File.ReadAllText(gblAppDataFolder & "2010dtcounty_25.kml"))

        Dim dlg As New dlgHttp
        dlg.strURL = "http://www2.census.gov/geo/tiger/KML/2010_Proto/2010county_dt/2010dtcounty_25.kml"
        dlg.strHttpFile = Path.Combine(tmp, "dl.kml")
        Assert.True(dlg.StartHttpDownload())
        Assert.Equal(File.ReadAllText(gblAppDataFolder & "2010dtcounty_25.kml"), File.ReadAllText(dlg.strHttpFile))

        Directory.CreateDirectory(Path.Combine(tmp, "z"))
        Zip({dlg.strHttpFile}, Path.Combine(tmp, "z", "a.zip"))
        File.Delete(dlg.strHttpFile)
        UnZip("a.zip", Path.Combine(tmp, "z"))
        Assert.True(File.Exists(Path.Combine(tmp, "z", "dl.kml")))
        Assert.Equal("File(s) extracted.", frm.sbStatusBar.Items(0).Text)
    End Sub

    <Fact>
    Public Sub ViewFile_ShowsATextFileInTheViewer()
        Dim strFile As String = Path.Combine(tmp, "view.txt")
        File.WriteAllText(strFile, "LINE ONE" & vbCrLf & "LINE TWO")
        frm.ViewFile(strFile, True, 0, "view.txt")
        Dim ed As frmEdit = Application.OpenForms.OfType(Of frmEdit)().Last()
        Assert.Equal("LINE ONE" & vbCrLf & "LINE TWO", ed.txtEdit.Text)
        Assert.Equal(strFile, ed.EditFileName)
        ed.Close()
    End Sub

    ''' <summary>Editor Find Next / Replace: a word not in the text replaces nothing; a replacement that holds the word is not searched again.</summary>
    <Fact>
    Public Sub Editor_ReplaceChangesOnlyTheMatches()
        Using ed As New frmEdit
            ed.Show()
            ed.txtEdit.Text = "STATION 2 AND 2A"
            ed.mnuFind_Click(Nothing, EventArgs.Empty)
            ed.txtFind.Text = "DISK" : ed.txtReplace.Text = "TABLET"
            ed.cmdFindNext.PerformClick()
            ed.cmdReplace.PerformClick()
            Assert.Equal("STATION 2 AND 2A", ed.txtEdit.Text)
            ed.txtFind.Text = "2" : ed.txtReplace.Text = "12"
            ed.cmdFindNext.PerformClick()
            ed.cmdReplace.PerformClick()
            ed.cmdReplace.PerformClick()
            Assert.Equal("STATION 12 AND 12A", ed.txtEdit.Text)
        End Using
    End Sub
    ''' <summary>The inverse form gives the azimuths and distance between two typed positions.</summary>
    <Fact>
    Public Sub GeodeticInverse_GivesAzimuthsAndDistance()
        Dim f As New frmGeoInvOblaLor
        f.Show()
        f.OptInverse.Checked = True
        f.txtLatitude.Text = "38-54-00" : f.txtLongitude.Text = "077-00-00"
        f.txtToLat.Text = "39-00-00" : f.txtToLon.Text = "076-30-00"
        f.cmdCompute.PerformClick()
        Assert.Equal("44,742.707", f.txtEllpDistM.Text)
        Assert.Equal("75-28-36.5", Trim(f.txtFdAz.Text))
        Assert.Equal("255-47-28.0", Trim(f.txtBkAz.Text))
        f.Close()
    End Sub

    ''' <summary>Send to NGS appends the computed To position, as the box shows it, to HHFile.txt.</summary>
    <Fact>
    Public Sub GeodeticForward_SendToNGSAppendsTheToPosition()
        Dim f As New frmGeoInvOblaLor
        f.Show()
        f.OptForward.Checked = True
        f.txtLatitude.Text = "38-54-00" : f.txtLongitude.Text = "077-00-00"
        f.txtFdAz.Text = "75-28-36.5" : f.txtEllpDistM.Text = "44,742.707"
        f.cboToPid.Text = "TT1009" : f.txtToDesig.Text = "NEW MARK"
        f.cmdCompute.PerformClick()
        f.CmdSavePos.PerformClick()
        Assert.Equal({"TT1009|NEW MARK|N390000.0|W0763000.0|HH2|NGS"}, File.ReadAllLines(gblAppDataFolder & "HHFile.txt"))
        f.Close()
    End Sub

    ''' <summary>The GP-PC form turns a typed position into Maryland plane coordinates.</summary>
    <Fact>
    Public Sub PlaneCoordinates_FromATypedPosition()
        Dim f As New frmGPPC
        f.Show()
        f.OptSPCMt.Checked = True
        f.cboSPCZone.Text = "MD   1900"
        f.txtLatitude.Text = "39-00-00" : f.txtLongitude.Text = "076-30-00"
        GetType(frmGPPC).GetMethod("ComputeData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
        Assert.Equal("148,125", f.txtNorth.Text)
        Assert.Equal("443,311", f.txtEast.Text)
        Assert.Equal("0.99995219", f.txtScale.Text)
        f.Close()
    End Sub

    ''' <summary>
    ''' GP-PC from the menu with the index empty as at start: a save to station 1 keeps its record,
    ''' station 1 loads with its plane coordinates, a southern, eastern station reloads with both signs.
    ''' </summary>
    <Fact>
    Public Sub PlaneCoordinates_SaveAndGetStations()
        Dim ErrNum As Short
        Dim GetPos As MethodInfo = GetType(frmGPPC).GetMethod("cboSource_Leave", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim Answer As New Timer With {.Interval = 200}
        AddHandler Answer.Tick, Sub()
                                    For Each fm As Form In Application.OpenForms.OfType(Of Form).Where(Function(m) m.Visible AndAlso m.Modal).ToArray
                                        fm.DialogResult = DialogResult.OK   'Position saved to file!
                                    Next
                                End Sub
        WriteTwoStationDes()
        Array.Clear(RecordNumber, 0, RecordNumber.Length)
        frm.mnuGPPC.PerformClick()
        Dim f As frmGPPC = OblaLor.My.MyProject.Forms.frmGPPC
        f.OptSPCMt.Checked = True
        Answer.Start()
        f.txtElM.Text = "25.0" : f.cboDestination.Text = "1"
        f.cmdSave.PerformClick()
        ReadRecord(DesFile, ErrNum, 1)
        Assert.Equal("TT1001", Desc.Pid)
        Assert.Equal("25.0", Trim(Desc.OHt))
        f.txtStaName.Text = "SYDNEY" : f.txtLatitude.Text = "-33-51-54.5" : f.txtLongitude.Text = "-151-12-35.6"
        f.cboDestination.Text = "3"
        f.cmdSave.PerformClick()
        Answer.Stop()
        f.cboSPCZone.Text = "MD   1900"
        f.cboSource.Text = "1"
        GetPos.Invoke(f, {f.cboSource, EventArgs.Empty})
        Assert.Equal("SMITH", f.txtStaName.Text)
        Assert.Equal("42-05-30.12345", f.txtLatitude.Text)
        Assert.Equal("MD   1900", f.cboSPCZone.Text)
        Assert.Equal("500,336.516", f.txtNorth.Text)
        f.cboSource.Text = "3"
        GetPos.Invoke(f, {f.cboSource, EventArgs.Empty})
        Assert.Equal("SYDNEY", f.txtStaName.Text)
        Assert.Equal("-33-51-54.5", f.txtLatitude.Text)
        Assert.Equal("-151-12-35.6", f.txtLongitude.Text)
        f.Close()
    End Sub

    ''' <summary>A .GPX file (upper-case extension) is converted beside itself and kept; every question is answered Yes.</summary>
    <Fact>
    Public Sub ConvertGPXToHH_UpperCaseExtension_KeepsTheInputFile()
        Dim strIn As String = Path.Combine(tmp, "PTS.GPX")
        File.WriteAllText(strIn, "<wpt lat=""42.0917"" lon=""-72.5862"">" & vbLf & "<name>TT1001</name>" & vbLf & "<cmt>SMITH</cmt>" & vbLf)
        Dim strGPX As String = File.ReadAllText(strIn)
        Dim Answer As New Timer With {.Interval = 200}
        AddHandler Answer.Tick, Sub()
                                    For Each fm As Form In Application.OpenForms.OfType(Of Form).Where(Function(f) f.Visible AndAlso f.Modal).ToArray
                                        Dim FileName As ComboBox = fm.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                        If FileName IsNot Nothing Then
                                            FileName.Text = strIn
                                            fm.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                        ElseIf fm.Controls.OfType(Of TextBox).Any AndAlso fm.AcceptButton IsNot Nothing Then
                                            fm.AcceptButton.PerformClick()  'the agency symbol as offered
                                        Else
                                            fm.DialogResult = DialogResult.Yes
                                        End If
                                    Next
                                End Sub
        Answer.Start()
        frm.mnuGPXToHH.PerformClick()
        Answer.Stop()
        Assert.Equal(strGPX, File.ReadAllText(strIn))
        Assert.StartsWith("TT1001|SMITH|N420530.1|W0723510.3|HH2|", File.ReadAllText(Path.Combine(tmp, "PTS-hh.txt")))
    End Sub
End Class
