Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Linq

''' <summary>
''' The main window's submit, photo and in-house jobs against the stand-in of
''' stubs/AgencyServer, whose FTP receiver is saved as both upload hosts.
''' </summary>
Public Class SubmitMenuTests
    Implements IClassFixture(Of AgencyServerFixture), IDisposable
    ''' <summary>
    ''' Shared fixture object; FtpPort and FtpDir locate its receiver.
    ''' </summary>
    Private ReadOnly srv As AgencyStub
    Private ReadOnly tmp As String
    ''' <summary>
    ''' The application's default frmMain instance, so every test class that uses it sees the same
    ''' form and its flags.
    ''' </summary>
    Private ReadOnly frm As frmMain = OblaLor.My.MyProject.Forms.frmMain
    ''' <summary>
    ''' Values of the two globals this class redirects, put back in Dispose.
    ''' </summary>
    Private ReadOnly strOldFolder As String, strOldLog As String

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with its own temp data
    ''' folder, both hosts on the fixture port, and frm.blnNOSOL and modFU.blnWorkOffline reset to
    ''' False.
    ''' </summary>
    Public Sub New(f As AgencyServerFixture)
        srv = f.Server
        frm.Show()
        Application.DoEvents()
        SupportFilePath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SupportFiles") & Path.DirectorySeparatorChar   'another class may have pointed it elsewhere
        strOldFolder = gblAppDataFolder : strOldLog = gblArrLogFName(7)
        tmp = Path.Combine(Path.GetTempPath(), "OblaLorSubmit-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(tmp)
        ' Must end in a separator because code appends bare file names to it, as in
        ' gblAppDataFolder & "HHFile.txt".
        gblAppDataFolder = tmp & Path.DirectorySeparatorChar
        ' Log slot 7 receives the upload records checked after each send.
        gblArrLogFName(7) = Path.Combine(tmp, "log7.txt")
        SetUploadHosts("127.0.0.1:" & srv.FtpPort)
        frm.blnNOSOL = False
        modFU.blnWorkOffline = False
    End Sub

    ''' <summary>
    ''' Removes the saved hosts and restores the redirected globals. A failed folder delete is
    ''' swallowed, so cleanup cannot fail a test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        DeleteSetting(OblaLor.My.Application.Info.Title, "Settings", "PrimaryUploadHost")
        DeleteSetting(OblaLor.My.Application.Info.Title, "Settings", "BackupUploadHost")
        frm.blnNOSOL = False
        gblAppDataFolder = strOldFolder : gblArrLogFName(7) = strOldLog
        frm.Hide()
        Try
            Directory.Delete(tmp, True)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Both hosts get the same value, so falling back to the backup reaches the same receiver, or
    ''' fails the same way when the port is dead.
    ''' </summary>
    Private Shared Sub SetUploadHosts(strHost As String)
        SaveSetting(OblaLor.My.Application.Info.Title, "Settings", "PrimaryUploadHost", strHost)
        SaveSetting(OblaLor.My.Application.Info.Title, "Settings", "BackupUploadHost", strHost)
    End Sub

    ''' <summary>The files received in the FTP folder strDir.</summary>
    Private Function Received(strDir As String) As String()
        ' Returns full paths under the fixture's FTP root.
        Return Directory.GetFiles(Path.Combine(srv.FtpDir, strDir))
    End Function

    ''' <summary>
    ''' Reading the bytes first means the returned image does not hold the file open, so the file
    ''' can be checked, replaced or deleted afterwards.
    ''' </summary>
    Private Shared Function LoadImage(strFile As String) As Image
        Return Image.FromStream(New MemoryStream(File.ReadAllBytes(strFile)))
    End Function

    ''' <summary>
    ''' Writes a plain gray JPEG of the given size; gray reads about 128 per channel, well apart
    ''' from a white label.
    ''' </summary>
    Private Shared Sub MakePhoto(strFile As String, intWd As Integer, intHt As Integer)
        Using bmp As New Bitmap(intWd, intHt)
            Using gr As Graphics = Graphics.FromImage(bmp)
                gr.Clear(Color.Gray)
            End Using
            bmp.Save(strFile, ImageFormat.Jpeg)
        End Using
    End Sub

    <Fact>
    Public Sub SubmitPhoto_RenamesCropsScalesLabelsAndUploads()
        Directory.CreateDirectory(Path.Combine(tmp, "photos"))
        Dim strPhoto As String = Path.Combine(tmp, "photos", "IMG_0001.jpg"), ErrMsg As String = ""
        MakePhoto(strPhoto, 2000, 1500)
        ' The counter is zeroed so the count checked afterwards comes from this one call.
        frm.mnuSupPhotoRename.Checked = False
        PhotosSubmitted = 0
        ' Joins PID, designation, photo number with direction, and date using dashes, then adds
        ' .jpg.
        Dim strName As String = frm.StdPhotoName("TT1001", "SMITH", 3, "NE", "20250102")
        Assert.Equal("TT1001-SMITH-3NE-20250102.jpg", strName)

        Using Crop As New dlgAutoCrop
            ' The "Other" choice with a left side of 100 cuts a 100-pixel margin from the
            ' 2000-wide photo before scaling.
            Crop.rbOther.PerformClick()
            Crop.tbLtSide.Text = "100"
            ' strPhoto is passed by reference and comes back as the renamed file in the same
            ' folder.
            Assert.True(frm.SubmitPhotoFile(strPhoto, strName, Crop, "TT1001 SMITH", ErrMsg), ErrMsg)
        End Using
        Assert.Equal(Path.Combine(tmp, "photos", strName), strPhoto)
        Assert.True(File.Exists(strPhoto))
        Assert.Equal(1, PhotosSubmitted)
        ' 1900 x 1500 after the margin, scaled to 1024 x 808, cut to 1024 x 768, white label band below.
        Using img As Image = LoadImage(Path.Combine(srv.FtpDir, "incoming", "OblaLor", "Photo", strName))
            Assert.Equal(ImageFormat.Jpeg.Guid, img.RawFormat.Guid)
            Assert.Equal({1024, 768}, {img.Width, img.Height})
            ' Row 766 lies inside the 768 rows, so a reading above 230 there, against gray's 128,
            ' shows the band is drawn within the final height.
            Assert.True(CType(img, Bitmap).GetPixel(1, 766).R > 230)
        End Using
        ' The staging copy in PhotoUpload is gone once the upload succeeds.
        Assert.Empty(Directory.GetFiles(Path.Combine(tmp, "PhotoUpload")))
        Assert.Contains("Photo/" & strName, File.ReadAllText(gblArrLogFName(7)))
    End Sub

    ''' <summary>Submit > Photo from its menu item, Auto Crop left at "1024x768": the whole photo arrives scaled to 1024 wide and labelled.</summary>
    <Fact>
    Public Sub SubmitPhoto_DefaultCrop_SendsTheWholePhotoScaled()
        ' Red and blue 100-pixel stripes on the two edges reveal whether either side was cut.
        Dim strPhoto As String = Path.Combine(tmp, "TT1001-SMITH-1-20240501.jpg")
        Using bmp As New Bitmap(3000, 2000), gr As Graphics = Graphics.FromImage(bmp)
            gr.Clear(Color.Gray) : gr.FillRectangle(Brushes.Firebrick, 0, 0, 100, 2000) : gr.FillRectangle(Brushes.RoyalBlue, 2900, 0, 100, 2000)
            bmp.Save(strPhoto, ImageFormat.Jpeg)
        End Using
        ' A WinForms timer ticks on the UI thread, even while a modal dialog runs its own message
        ' loop. Each tick therefore answers whichever dialog the menu click is blocked on.
        Dim Watch As New Timer With {.Interval = 200}
        AddHandler Watch.Tick, Sub()
                                   ' ToArray takes a snapshot, because clicking a button closes
                                   ' forms and changes OpenForms during the loop.
                                   For Each fm As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal).ToArray
                                       If TypeOf fm Is dlgPicData Then
                                           CType(fm, dlgPicData).OKButton.PerformClick()
                                       ElseIf TypeOf fm Is dlgAutoCrop Then
                                           CType(fm, dlgAutoCrop).OK_Button.PerformClick()
                                       ElseIf fm.Controls.OfType(Of ComboBox).Any Then
                                           ' The second combo box is the file name box; the path
                                           ' is typed there, then the dialog's accept button opens
                                           ' it.
                                           fm.Controls.OfType(Of ComboBox).ElementAt(1).Text = strPhoto : CType(fm.AcceptButton, Button).PerformClick()   'Mono's file name box, Open
                                       Else                                    'the label (kept as offered), then the result
                                           CType(fm.AcceptButton, Button).PerformClick()
                                       End If
                                   Next
                               End Sub
        Watch.Start()
        ' PerformClick returns only after the whole chain of dialogs has been answered, so the
        ' timer can be stopped straight after.
        frm.mnuSubPhoto.PerformClick()
        Watch.Stop()
        Dim arrSent() As String = Received(Path.Combine("incoming", "OblaLor", "Photo"))
        Assert.Single(arrSent)
        ' 3000 x 2000 scaled to 1024 x 683, both side stripes kept, a 20-row white label band below.
        Using img As Bitmap = CType(LoadImage(arrSent(0)), Bitmap)
            ' Worked: 2000 × 1024 / 3000 = 682.67, rounded to 683; adding the 20-row band gives
            ' 703.
            Assert.Equal({1024, 703}, {img.Width, img.Height})
            ' Each stripe shrinks to about 34 pixels, so x = 10 and x = 1013 fall inside the red
            ' and blue stripes. The loose limits allow for JPEG blur.
            Assert.True(img.GetPixel(10, 300).R > 140 AndAlso img.GetPixel(10, 300).B < 80)
            Assert.True(img.GetPixel(1013, 300).B > 180 AndAlso img.GetPixel(1013, 300).R < 110)
            ' Row 701 lies in the band, which spans rows 683 to 702.
            Assert.True(img.GetPixel(1, 701).G > 230)
        End Using
    End Sub

    ''' <summary>The photo data dialog: a hand-held mark whose longitude alone is corrected gets its HH line.</summary>
    <Fact>
    Public Sub PhotoData_ChangedLongitudeAloneIsWritten()
        Using dlg As New dlgPicData
            dlg.Show()
            dlg.txtPid.Text = "TT1002"
            ' LoadData fills the fields from mark TT1002's stored data, including the leading
            ' space in the latitude text.
            dlg.LoadData()
            Assert.Equal(" 420530.63579", dlg.txtLat.Text)
            ' Only the longitude is edited; the written line must still carry both coordinates
            ' with their N and W prefixes.
            dlg.txtLon.Text = "0723510.83362"
            dlg.optPhotoNum1.Checked = True
            dlg.OKButton.PerformClick()
        End Using
        Assert.Contains("|N420530.63579|W0723510.83362|", File.ReadAllText(gblAppDataFolder & "HHFile.txt"))
    End Sub

    ''' <summary>The photo data dialog: a designation that cannot be appended (data folder missing) is reported, the dialog stays open, and the next OK writes it.</summary>
    <Fact>
    Public Sub PhotoData_FailedWriteStaysOpenAndIsWrittenOnTheNextOK()
        ' strFolder keeps the real data folder so it can be restored between the two OKs.
        Dim strFolder As String = gblAppDataFolder, strShown As String = ""
        Dim Watch As New Timer With {.Interval = 200}
        AddHandler Watch.Tick, Sub()
                                   For Each fm As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal).ToArray
                                       ' Any modal message is dismissed with OK, and its title is
                                       ' kept so the test can confirm one was shown.
                                       strShown = fm.Text : fm.DialogResult = DialogResult.OK
                                   Next
                               End Sub
        Using dlg As New dlgPicData
            dlg.Show()
            dlg.txtPid.Text = "TT1002"
            dlg.LoadData()
            dlg.optPhotoNum1.Checked = True
            dlg.txtDesignation.Text = "SMITH RESET"
            ' A folder that does not exist makes the append fail.
            gblAppDataFolder = Path.Combine(tmp, "missing") & Path.DirectorySeparatorChar
            Watch.Start()
            dlg.OKButton.PerformClick()
            Watch.Stop()
            gblAppDataFolder = strFolder
            ' A Tag other than "Okay" together with a visible dialog means the failure kept the
            ' dialog open instead of closing it.
            Assert.NotEqual("Okay", CStr(dlg.Tag))
            Assert.True(dlg.Visible)
            Assert.NotEqual("", strShown)
            ' With the folder restored, a second OK must succeed on the same data.
            dlg.OKButton.PerformClick()
            Assert.Equal("Okay", CStr(dlg.Tag))
        End Using
        Assert.Contains("|SMITH RESET", File.ReadAllText(gblAppDataFolder & "DNFile.txt"))
    End Sub

    <Fact>
    Public Sub PhotoTrouble_WritesThePrLineAndSendsIt()
        Dim ErrMsg As String = ""
        ' The mark's data must load without error; the coordinates in the expected report line are
        ' TT1001's.
        modMarkData.GetMkData("TT1001", ErrMsg)
        Assert.Equal("", ErrMsg)
        With OblaLor.My.MyProject.Forms.dlgBadPhoto
            .txtPid.Text = "TT1001"
            .lstChoices.Items.Clear()
            ' Built in the same form as the entries ViewWebPhoto offers (compare the photo-list
            ' test), ending in photo number 5002.
            .lstChoices.Items.Add(Fmt3("TT1001-SMITH-2-20150612.jpg", 50) & "5002")
            .lstChoices.SelectedIndex = 0
            ' Option 5 is the choice written as "Poor quality" in the expected line.
            .intOptionSelected = 5
        End With
        frm.SaveBadPhotoReport()
        ' SendSubmissions takes one or more local file names and returns a text report of each
        ' outcome.
        Assert.Contains("Photopr.txt submitted.", frm.SendSubmissions("Photopr.txt"))
        Dim arrSent() As String = Received(Path.Combine("incoming", "OblaLor", "Photopr"))
        Assert.Single(arrSent)
        Assert.EndsWith("pr.txt", arrSent(0))
        Assert.Equal("TT1001|N420530.12345|W0723510.12128|5002|Poor quality", File.ReadAllText(arrSent(0)).TrimEnd())
        ' The local file is deleted once the upload succeeds.
        Assert.False(File.Exists(gblAppDataFolder & "Photopr.txt"))
    End Sub

    ''' <summary>
    ''' Hand-held position (the county change and text problem send their CT/TX files the same way): the saved HH record is kept while no
    ''' upload host answers, and sent (then deleted and logged) once one does.
    ''' </summary>
    <Fact>
    Public Sub HandHeldPosition_IsSavedKeptOnFailureAndSent()
        Using dlg As New dlgLatLonHH
            dlg.rbDDMMSSs.Checked = True
            dlg.cboAgcy.Text = "TESTAG"
            dlg.txtPid.Text = "TT1001"
            dlg.txtDesignation.Text = "SMITH"
            dlg.txtHemi1.Text = "N" : dlg.txtNewLat.Text = "420530.12"
            dlg.txtHemi2.Text = "W" : dlg.txtNewLon.Text = "0723510.12"
            ' The dialog is never shown. Its OK handler is not public, so it is called through
            ' reflection with a null sender.
            GetType(dlgLatLonHH).GetMethod("OK_Button_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dlg, {Nothing, EventArgs.Empty})
        End Using
        Assert.True(File.Exists(gblAppDataFolder & "HHFile.txt"))

        ' Nothing listens on port 1 here, so both primary and backup fail.
        SetUploadHosts("127.0.0.1:1")
        Assert.Contains("HHFile.txt: FTP Problem", frm.SendSubmissions("HHFile.txt"))
        Assert.True(File.Exists(gblAppDataFolder & "HHFile.txt"))
        ' After the failure the record stays on disk and blnNOSOL is set on the form.
        Assert.True(frm.blnNOSOL)

        ' The flag is cleared and the real port restored before retrying.
        frm.blnNOSOL = False
        SetUploadHosts("127.0.0.1:" & srv.FtpPort)
        ' CTFile.txt is passed as well, although none was written; only the HH record reaches the
        ' receiver.
        Assert.Contains("HHFile.txt submitted.", frm.SendSubmissions("HHFile.txt", "CTFile.txt"))
        Dim arrSent() As String = Received(Path.Combine("incoming", "OblaLor", "HH"))
        Assert.Single(arrSent)
        ' The remote name is four digits, a dash, six digits and -hh.txt, so it does not match the
        ' local file name.
        Assert.Matches("^\d{4}-\d{6}-hh\.txt$", Path.GetFileName(arrSent(0)))
        Assert.Equal("TT1001|SMITH|N420530.12|W0723510.12|HH1|TESTAG", File.ReadAllText(arrSent(0)).TrimEnd())
        Assert.False(File.Exists(gblAppDataFolder & "HHFile.txt"))
        Assert.Contains("HH/" & Path.GetFileName(arrSent(0)), File.ReadAllText(gblArrLogFName(7)))
    End Sub

    <Fact>
    Public Sub NewAgencyName_RequestIsWrittenAndSent()
        ' Fields are set on the default dialog instance without showing it; SaveAgcyRequest reads
        ' them from there.
        With OblaLor.My.MyProject.Forms.dlgNewAgcyName
            .txtAgcyName.Text = "TEST COUNTY SURVEYOR"
            .cboAgcyType.Text = "COUNTY"
            .txtEmailAddress.Text = "lee@example.org"
            .txtYourName.Text = "Lee Sample"
            .cboCountry.Text = "US" : .cboState.Text = "MD" : .cboCounty.Text = "HOWARD"
        End With
        frm.SaveAgcyRequest()
        Assert.Contains("AgcyFile.txt submitted.", frm.SendSubmissions("AgcyFile.txt"))
        Dim arrSent() As String = Received(Path.Combine("incoming", "OblaLor", "Agcy"))
        ' The request is one line of the seven fields joined by "|", in the order they were set.
        Assert.Equal("TEST COUNTY SURVEYOR|COUNTY|lee@example.org|Lee Sample|US|MD|HOWARD", File.ReadAllText(arrSent(0)).TrimEnd())
    End Sub

    <Fact>
    Public Sub ViewIDBPhotos_OffersTheMarksPhotos()
        Dim arrOffered As New List(Of String), ErrMsg As String = ""
        ' The list is read and cancelled as soon as it shows, so no photo is fetched.
        Dim Watch As New Timer With {.Interval = 200}
        AddHandler Watch.Tick, Sub()
                                   ' ViewWebPhoto shows frmListings modally; the tick copies its
                                   ' entries and then cancels it.
                                   If OblaLor.My.MyProject.Forms.frmListings.Visible Then
                                       For Each o As Object In OblaLor.My.MyProject.Forms.frmListings.lstChoices.Items
                                           arrOffered.Add(CStr(o))
                                       Next
                                       OblaLor.My.MyProject.Forms.frmListings.cmdCancel.PerformClick()
                                   End If
                               End Sub
        Watch.Start()
        ViewWebPhoto("TT1001", 30, ErrMsg)
        Watch.Stop()
        Assert.Equal("", ErrMsg)
        ' Exactly two entries, photo numbers 5001 and 5002, in that order.
        Assert.Equal({Fmt3("TT1001-SMITH-1-20150612.jpg", 50) & "5001", Fmt3("TT1001-SMITH-2-20150612.jpg", 50) & "5002"}, arrOffered.ToArray)
    End Sub

    ''' <summary>
    ''' View IDB photos after Submit > Photo was cancelled in the photo-data dialog leaves its photo window hidden
    ''' and disabled; the chosen IDB photo (not saved) still shows in an enabled window.
    ''' </summary>
    <Fact>
    Public Sub ViewIDBPhotos_AfterACancelledSubmit_ShowsThePhotoEnabled()
        Dim strPhoto As String = Path.Combine(tmp, "TT1001-SMITH-3-20240501.jpg"), strShown As String = "", ErrMsg As String = ""
        ' Kept because FtpDnldFile changes the current directory while downloading.
        Dim strCwd As String = Environment.CurrentDirectory
        MakePhoto(strPhoto, 400, 300)
        Dim Watch As New Timer With {.Interval = 200}
        ' The photo-data dialog is cancelled, the first listing is chosen, and the Submit Photo
        ' file dialog gets strPhoto. Anything else is answered No; when it is frmImage, its title
        ' and Enabled state are recorded first.
        AddHandler Watch.Tick, Sub()
                                   For Each fm As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal).ToArray
                                       If TypeOf fm Is dlgPicData Then
                                           CType(fm, dlgPicData).btnCancel.PerformClick()
                                       ElseIf TypeOf fm Is frmListings Then
                                           CType(fm, frmListings).lstChoices.SelectedIndex = 0 : CType(fm, frmListings).cmdOK.PerformClick()
                                       ElseIf fm.Text = "Submit Photo" Then
                                           fm.Controls.OfType(Of ComboBox).ElementAt(1).Text = strPhoto : CType(fm.AcceptButton, Button).PerformClick()   'Mono's file name box, Open
                                       Else                                    'Save photo to hard drive? No; then the photo
                                           If TypeOf fm Is frmImage Then strShown = fm.Text & " " & fm.Enabled
                                           fm.DialogResult = DialogResult.No
                                       End If
                                   Next
                               End Sub
        Watch.Start()
        ' Submit stops at the cancelled data dialog, and the later view must not inherit that
        ' window's hidden, disabled state.
        frm.mnuSubPhoto.PerformClick()
        ViewWebPhoto("TT1001", 30, ErrMsg)
        Watch.Stop()
        Environment.CurrentDirectory = strCwd                                   'FtpDnldFile moved it into tmp
        Assert.Equal("TT1001-SMITH-1-20150612.jpg True", strShown)
    End Sub

    <Fact>
    Public Sub ComparePhotos_GridPlaceholderIsBesideTheProgram()
        ' CodeBase is a URI, so LocalPath turns it into the folder holding the program, where
        ' 1photo.png must sit as a real PNG.
        Using img As Image = LoadImage(Path.Combine(Path.GetDirectoryName(New Uri(GetType(frmMain).Assembly.CodeBase).LocalPath), "1photo.png"))
            Assert.Equal(ImageFormat.Png.Guid, img.RawFormat.Guid)
        End Using
    End Sub

    ''' <summary>
    ''' Check photo problems: a mark with two IDB photos, one with one photo and one with none;
    ''' the photo-less mark's line is removed and the input is rewritten without it.
    ''' </summary>
    <Fact>
    Public Sub InHouseCheckPhotoProblems_ReportsEachLineAndRewritesTheInput()
        Dim strFile As String = Path.Combine(tmp, "checkpr.txt")
        ' TT1001 has two IDB photos, TT1006 one and TT1005 none.
        File.WriteAllLines(strFile, {"TT1001|N420530.12345|W0723510.12128|5002|Poor quality",
                                     "TT1006|N420600.00000|W0723530.00000|5003|Wrong mark",
                                     "TT1005|N420525.00000|W0723445.00000|5009|Poor quality"})
        Dim Viewer As frmEdit = RunInHouseCheck(frm.mnuChkPhotoProblems, strFile)     '"Create SQL statements?" is answered No
        Assert.Equal(Path.Combine(tmp, "checkpr.rpt"), Viewer.EditFileName)
        Viewer.Close()
        ' The report has a header, a blank line, and a line only for the mark that was removed.
        Assert.Equal({"PID              PROBLEM", "", "TT1005 IID not found in DB - Removed."}, File.ReadAllLines(Path.Combine(tmp, "checkpr.rpt")))
        ' The final empty element means the rewritten file ends with an extra line break.
        Assert.Equal({"TT1001|N420530.12345|W0723510.12128|5002|Poor quality", "TT1006|N420600.00000|W0723530.00000|5003|Wrong mark", ""}, File.ReadAllLines(strFile))
    End Sub

    <Fact>
    Public Sub PreparePhoto_CropsAndLabelsOnTwoLinesAsJpeg()
        Dim strPhoto As String = Path.Combine(tmp, "TT1005-K_12-1-20240501.jpg"), blnCropped As Boolean
        MakePhoto(strPhoto, 1100, 700)
        ' Cutting 50 from each side of the 1100 width leaves 1000, with the 700 height kept.
        CropPhoto(strPhoto, 50, 50, 0, 0, blnCropped)
        Assert.True(blnCropped)
        ' Longer than 8% of the 1000-pixel width: two lines split at the comma, 40 more rows.
        Assert.True(InsertLabel(strPhoto, "TT1005 K 12 BENCH MARK DISK SET IN THE TOP OF A CONCRETE POST, LOOKING NORTH FROM THE ROAD"))
        Using img As Image = LoadImage(strPhoto)
            Assert.Equal(ImageFormat.Jpeg.Guid, img.RawFormat.Guid)
            ' 700 rows plus the 40 added for the two-line label give 740.
            Assert.Equal({1000, 740}, {img.Width, img.Height})
        End Using
    End Sub

    ''' <summary>A photo within 1024 x 768: Crop at its defaults leaves it as it is and lets it go; a long label without a comma is kept whole.</summary>
    <Fact>
    Public Sub PreparePhoto_WithinLimits_LongLabelWithoutComma()
        Dim strPhoto As String = Path.Combine(tmp, "TT1005-K_12-1-20240502.jpg"), blnCropped As Boolean = True
        MakePhoto(strPhoto, 1000, 700)
        ' blnCropped starts True so that the call setting it to False is visible: with all four
        ' sides 0, nothing is cut.
        CropPhoto(strPhoto, 0, 0, 0, 0, blnCropped)
        Assert.False(blnCropped)
        ' An exclusive open succeeds only if CropPhoto left no handle open on the file.
        File.Open(strPhoto, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Dispose()
        Assert.True(InsertLabel(strPhoto, "TT1005 K 12 BENCH MARK DISK SET IN THE TOP OF A CONCRETE POST LOOKING NORTH FROM THE ROAD"))
        Using img As Image = LoadImage(strPhoto)
            ' The label still adds 40 rows, as in the comma case, taking 700 to 740.
            Assert.Equal({1000, 740}, {img.Width, img.Height})
        End Using
    End Sub

    <Fact>
    Public Sub InHouseFindBadChar_ReportsTheBadStationOnly()
        Dim strDat As String = Path.Combine(tmp, "sheets.dat")
        ' Each sheet starts with a line beginning "1", then a PID line, then a quoted description
        ' line. Only TT1001's description has lower-case letters.
        File.WriteAllLines(strDat, {"1        SHEET 1",
                                    "TT1001 " & "  PID  " & Space(10) & "TT1001",
                                    "TT1001 'THE MARK IS set IN ROCK.",
                                    "1        SHEET 2",
                                    "TT1002 " & "  PID  " & Space(10) & "TT1002",
                                    "TT1002 'THE MARK IS SET IN ROCK.",
                                    "1"})
        frm.DatFile = strDat
        ' The index lists the sheets' PIDs in file order.
        arrDsDataIndex = {"TT1001", "TT1002"}
        frm.mnuFindBadChar.PerformClick()
        Application.DoEvents()
        Dim arrRpt() As String = File.ReadAllLines(Path.Combine(tmp, "sheets-BadChar.rpt"))
        ' The report names the PID, then the offending characters, each followed by a space;
        ' TT1002 does not appear.
        Assert.Equal({"TT1001  s e t "}, arrRpt)
        Dim Viewer As frmEdit = Application.OpenForms.OfType(Of frmEdit).Last()
        Assert.StartsWith("TT1001  s e t", Viewer.txtEdit.Text)
        Viewer.Close()
        ' The progress bar must be hidden again when the search ends.
        Assert.False(frm.Pb.Visible)
        ' Cleared so later tests on the shared form see no data file.
        frm.DatFile = ""
    End Sub

    <Fact>
    Public Sub InHouseCheckLogoCodes_ReportsBesideTheFileAndKeepsTheDiscrepancy()
        Dim strFile As String = Path.Combine(tmp, "LCFile.txt")
        ' PID|UID|logo lines: the first matches the IDB, the second has an invalid logo.
        File.WriteAllLines(strFile, {"TT1001|900101|CGS", "TT1005|900105|XYZ"})
        Dim Viewer As frmEdit = RunInHouseCheck(frm.mnuChkLogoCode, strFile)
        Assert.Equal(Path.Combine(tmp, "LCFile.rpt"), Viewer.EditFileName)
        Assert.Contains("TT1001 IDB Values are correct - Removed.", Viewer.txtEdit.Text)
        Assert.Contains("TT1005 Logo [XYZ] not valid", Viewer.txtEdit.Text)
        Assert.DoesNotContain("UID does not match", Viewer.txtEdit.Text)
        Viewer.Close()
        ' The input is rewritten to keep only the line still in question.
        Assert.Equal({"TT1005|900105|XYZ"}, File.ReadAllLines(strFile))
    End Sub

    ''' <summary>
    ''' Check mark types with a file of PID and mark type alone (no UID): each line is checked against its
    ''' own mark, so both discrepancies are kept.
    ''' </summary>
    <Fact>
    Public Sub InHouseCheckMarkTypes_TwoFieldLinesKeepEachDiscrepancy()
        Dim strFile As String = Path.Combine(tmp, "MTFile.txt")
        ' Only PID and mark type, so no UID comparison can be made.
        File.WriteAllLines(strFile, {"TT1001|DR", "TT1005|DD"})
        Dim Viewer As frmEdit = RunInHouseCheck(frm.mnuChkMarkType, strFile)
        Assert.Equal(Path.Combine(tmp, "MTFile.rpt"), Viewer.EditFileName)
        Assert.DoesNotContain("UID does not match", Viewer.txtEdit.Text)
        Viewer.Close()
        Assert.Equal({"TT1001|DR", "TT1005|DD"}, File.ReadAllLines(strFile))
    End Sub

    ''' <summary>Check FPR on a file in a folder named with capitals: the report and the .dis file are written beside it.</summary>
    <Fact>
    Public Sub InHouseCheckFPR_ReportsBesideTheFile()
        ' tmp's name contains capitals, which this check must keep when building the output paths.
        Dim strFile As String = Path.Combine(tmp, "FPRFile.txt")
        File.WriteAllLines(strFile, {"TT1001|900101|F"})
        Dim Viewer As frmEdit = RunInHouseCheck(frm.mnuChkFPR, strFile)
        Assert.Equal(Path.Combine(tmp, "FPRFile.rpt"), Viewer.EditFileName)
        Viewer.Close()
        ' A .dis file with the same base name is written next to the input.
        Assert.True(File.Exists(Path.Combine(tmp, "FPRFile.dis")))
    End Sub

    ''' <summary>
    ''' Runs an in-house check from its menu item as a user would: strFile is typed in the open dialog, a question
    ''' is answered No and a message (the check failed) is closed the same way. Returns the report's viewer.
    ''' </summary>
    Private Function RunInHouseCheck(mnuCheck As ToolStripMenuItem, strFile As String) As frmEdit
        ' This loop has no Visible filter. A modal with a drop-down combo box is taken as the open
        ' dialog and gets strFile plus a click on Open; every other modal is answered No.
        Dim Pick As New Timer With {.Interval = 200}
        AddHandler Pick.Tick, Sub()
                                  For Each fm As Form In Application.OpenForms.OfType(Of Form).Where(Function(f) f.Modal).ToArray
                                      Dim FileName As ComboBox = fm.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                      If FileName Is Nothing Then fm.DialogResult = DialogResult.No : Continue For
                                      FileName.Text = strFile
                                      fm.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                                  Next
                              End Sub
        Pick.Start()
        mnuCheck.PerformClick()
        Pick.Stop()
        ' The last frmEdit in OpenForms is the viewer opened by this run.
        Return Application.OpenForms.OfType(Of frmEdit).Last()
    End Function
End Class
