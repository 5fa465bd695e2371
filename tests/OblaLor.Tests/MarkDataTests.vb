Imports System.Reflection

''' <summary>
''' Loading a mark into Desc from datasheet lines (GetDsht, the inverse of ExportDsdata), the stations
''' of a .des file, and the datasheet style rules of the description text.
''' </summary>
Public Class MarkDataTests
    Implements IDisposable

    ' The globals the tests set, put back after each test (xunit makes one instance per test).
    Private ReadOnly SavedAppData As String = gblAppDataFolder
    Private ReadOnly SavedSupport As String = SupportFilePath
    Private ReadOnly SavedDesFile As String = DesFile
    Private ReadOnly SavedUnits As String = gblUnits

    ''' <summary>
    ''' Dispose runs after each test, even one that failed, so a test that points SupportFilePath or
    ''' DesFile at a temp folder does not leave later tests reading from it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        gblAppDataFolder = SavedAppData
        SupportFilePath = SavedSupport
        DesFile = SavedDesFile
        gblUnits = SavedUnits
    End Sub

    ''' <summary>A temp folder (ends in "\") holding the given support files.</summary>
    Private Shared Function TempFolder(ParamArray NameAndText() As String) As String
        ' A fresh GUID in "N" format gives each call its own folder, so a test never sees files
        ' that another test wrote.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "MarkData" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        For I As Integer = 0 To UBound(NameAndText) - 1 Step 2
            File.WriteAllText(Path.Combine(Folder, NameAndText(I)), NameAndText(I + 1))
        Next
        ' The trailing backslash lets callers append a file name directly, as in Folder &
        ' "DesFile.des".
        Return Folder & "\"
    End Function

    ''' <summary>
    ''' The datasheet is written the way the plot's D-Sheet item writes it (frmPlot.mnuDSht_Click: the
    ''' station read from the .des file, ExportDsdata into temp.$$$): VB file numbers belong to the
    ''' assembly that opened the file, so the test cannot open the file for ExportDsdata itself.
    ''' </summary>
    <Fact>
    Public Sub ExportedDatasheetParsesBackToTheSameFields()
        ' Monument.dat and Setting.dat supply lines for marker code DD and setting code 07, the
        ' codes the station record uses below.
        Dim Folder As String = TempFolder("Monument.dat", "DD;SURVEY DISK" & vbCrLf, "Setting.dat", "07;SET IN TOP OF CONCRETE MONUMENT" & vbCrLf)
        Dim ErrMsg As String = ""
        Dim PrevDesc As Boolean
        Dim ErrNum As Short
        Dim Start As Integer = 1
        Dim Diffs As New List(Of String)
        Dim Plot As New frmPlot

        SupportFilePath = Folder
        gblAppDataFolder = Folder
        DesFile = Folder & "DesFile.des"
        ClearDescVariable()
        Desc.SSNum = "0000"
        WriteRecord(DesFile, 0, PrevDesc, ErrMsg)

        ClearDescVariable()
        Desc.SSNum = "0001" : Desc.Pid = "TT1001" : Desc.Designation = "SMITH"
        Desc.State = "MD" : Desc.County = "MONTGOMERY" : Desc.Country = "US" : Desc.Quad = "SENECA" : Desc.QuadMapYr = "1979"
        Desc.Hemi1 = "N" : Desc.Latitude = "390530.12345" : Desc.Hemi2 = "W" : Desc.Longitude = "0771510.12128"
        Desc.HDat = "83" : Desc.HDatSuf = "2011" : Desc.HSource = "A" : Desc.HOrder = "1" : Desc.HTech = "G"
        Desc.ESource = "A" : Desc.EHt = "123.456" : Desc.ETech = "G"
        Desc.VDatum = "88" : Desc.VSource = "H" : Desc.OHt = "98.76" : Desc.VOrder = "2" : Desc.VClass = "1" : Desc.VTech = "N"
        Desc.GSource = "A" : Desc.GHt = "-33.123" : Desc.GModel = "12B " : Desc.VMNum = "F-207" : Desc.Photo = "Y"
        Desc.SurfCat = "D" : Desc.SurfMkr = "DD" : Desc.SurfSet = "07" : Desc.Stamping = "SMITH 1934" : Desc.LogoAgcyCode = "CGS"
        Desc.RFP = "P" : Desc.RFPHeight = "5" : Desc.RFPUnits = "CM" : Desc.SurfMag = "N" : Desc.StabOver = "C"
        Desc.Satellite = "Y" : Desc.SatRptDt = "20150612" : Desc.RPDepth = "1.5" : Desc.RPUnits = "FT"
        Desc.MonDate = "19340101" : Desc.MonAgcySymbol = "CGS"
        Desc.RecHistory = "19340101MCGS      19850612GNGS      "
        Desc.Condition = "G" : Desc.RcvrDate = "20150612" : Desc.RcvrAgcySymbol = "GEOCAC"
        Desc.BoxScore = "TT1002L35.125    0452312.5SMITH RM 1                    " &
                        "TT1003A512.300   1353030.0SMITH AZ MK                   "
        Desc.HistoricalText = "DESCRIBED BY COAST AND GEODETIC SURVEY 1934" & vbCrLf &
            "THE STATION IS LOCATED ABOUT 3 MI NORTH OF THE TOWN ON THE HIGHEST POINT OF A HILL IN A FIELD, 30 FT EAST OF A FENCE." &
            vbCrLf & vbCrLf & "RECOVERY NOTE BY NATIONAL GEODETIC SURVEY 1985" & vbCrLf & "RECOVERED AS DESCRIBED."
        ' ReIndex runs after the writes and before ReadRecord. The record is read back so that
        ' Want holds the fields as the .des file returns them, not as they were assigned above.
        WriteRecord(DesFile, 1, PrevDesc, ErrMsg)
        ReIndex(DesFile, ErrMsg)
        ReadRecord(DesFile, ErrNum, 1)
        Dim Want As DescType = Desc

        ' SnapPt is private, so reflection sets it. The value is 1S because FieldInfo.SetValue
        ' does not widen or narrow a boxed Integer into a Short field.
        GetType(frmPlot).GetField("SnapPt", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Plot, 1S)
        Plot.mnuDSht_Click(Nothing, EventArgs.Empty)
        Dim Views As New List(Of Form)
        ' Any frmEdit windows open after the handler are gathered first and closed in a second
        ' loop. Closing a form while enumerating Application.OpenForms would change the collection
        ' during the enumeration.
        For Each Frm As Form In Application.OpenForms
            If TypeOf Frm Is frmEdit Then Views.Add(Frm)
        Next
        For Each Frm As Form In Views
            Frm.Close()
        Next
        Plot.Dispose()
        ' Another sheet's line before it: the search must pick the PID's own lines.
        Dim AllLines As New List(Of String) From {"1", " TT0999  PID         -  TT0999"}
        ' The exported lines follow the two added lines, so the sheet of TT1001 starts at index 2
        ' of Lines.
        AllLines.AddRange(File.ReadAllLines(Folder & "temp.$$$"))
        Dim Lines() As String = AllLines.ToArray()

        ' Designation is overwritten first so that a field GetDsht fails to set shows up as a
        ' difference, instead of passing by keeping the value read earlier.
        Desc.Designation = "STALE"
        ' Start begins at 1, and the final assertion reads it after the call as the line where the
        ' sheet ends.
        GetDsht("TT1001", Lines, Start, True, True, True, True, ErrMsg)
        Assert.Equal("", ErrMsg)
        ' Each public field of DescType is compared after RTrim, so trailing spaces from fixed
        ' widths do not count. Every mismatch is collected with both values, so one failure names
        ' all differing fields.
        For Each Fld As FieldInfo In GetType(DescType).GetFields()
            If RTrim(CStr(Fld.GetValue(Want))) <> RTrim(CStr(Fld.GetValue(Desc))) Then
                Diffs.Add(Fld.Name & ": [" & RTrim(CStr(Fld.GetValue(Want))) & "] <> [" & RTrim(CStr(Fld.GetValue(Desc))) & "]")
            End If
        Next
        Assert.Equal("", String.Join(vbLf, Diffs))
        Assert.Equal(Lines.Length, Start)                   'The form feed line after the sheet (1-based)
    End Sub

    <Fact>
    Public Sub AbsentPidGivesAnErrorMessage()
        ' The lines hold only TT1001, so a search for TT9999 fails and the message must name the
        ' PID that was not found.
        Dim Lines() As String = {"1", " TT1001  PID         -  TT1001", " TT1001  DESIGNATION -  SMITH"}
        Dim ErrMsg As String = ""

        GetDsht("TT9999", Lines, 1, True, True, True, True, ErrMsg)
        Assert.Contains("TT9999", ErrMsg)
        ErrMsg = ""
        ' Passing Nothing for the line array must also produce a message.
        GetDsht("TT9999", Nothing, 1, True, True, True, True, ErrMsg)
        Assert.NotEqual("", ErrMsg)
    End Sub

    <Fact>
    Public Sub FormatTextPutsAReferenceObjectSentenceInDatasheetStyle()
        Dim OutText As String = ""
        Dim Again As String = ""
        ' ErrMsg starts non-empty so that the check below shows FormatText clears it on success.
        Dim ErrMsg As String = "old"

        ' Abbreviations.txt maps HWY to HIGHWAY for the expansion checked below.
        SupportFilePath = TempFolder("Abbreviations.txt", "HWY                 HIGHWAY" & vbCrLf)
        ' With METERS the metric value leads and feet follow in parentheses. For example, 30 ft ×
        ' 0.3048 = 9.144, shown as 9.1 M (30.0 FT); 12 ft gives 3.6576, shown as 3.7 M; 2 ft gives
        ' 0.6096, shown as 0.6 M.
        gblUnits = "METERS"
        FormatText("it is 30 ft ne of power pole,  12 FT W of fence AND ABOUT 2 FT HIGHER THAN THE HWY ." & vbCrLf & vbCrLf & vbCrLf &
                   "OMAHA, NE", OutText, ErrMsg)
        Assert.Equal("", ErrMsg)
        ' The expected text is uppercased, "ne" and "W" are spelled out, the double space and the
        ' space before the period are gone, and the three line breaks become one blank line.
        Assert.Equal("IT IS 9.1 M (30.0 FT) NORTHEAST OF POWER POLE, 3.7 M (12.0 FT) WEST OF FENCE AND ABOUT 0.6 M (2.0 FT) HIGHER THAN THE HIGHWAY." &
                     vbCrLf & vbCrLf & "OMAHA, NE", OutText)
        FormatText(OutText, Again, ErrMsg)                    'Formatted text stays as it is
        Assert.Equal(OutText, Again)

        ' With FEET the order flips: 3 m / 0.3048 = 9.84 ft, shown as 9.8 FT (3.0 M).
        gblUnits = "FEET"
        FormatText("IT IS 3 M S OF A TREE.", OutText, ErrMsg)
        Assert.Equal("IT IS 9.8 FT (3.0 M) SOUTH OF A TREE.", OutText)
    End Sub

    <Fact>
    Public Sub CompareHistNewBlocksACopyOfTheHistory()
        Dim Hist As String = "DESCRIBED BY COAST AND GEODETIC SURVEY 1934" & vbCrLf &
                             "THE STATION IS LOCATED ABOUT 3 MI NORTH OF THE TOWN." & vbCrLf & vbCrLf &
                             "RECOVERY NOTE BY NATIONAL GEODETIC SURVEY 1985" & vbCrLf & "RECOVERED AS DESCRIBED."

        ' Case, a line break and doubled spaces do not hide a copied sentence. The short recovery
        ' sentence is not blocked even though the history holds it, and neither is empty text or
        ' new wording.
        Assert.True(CompareHistNew(Hist, "the station is located about" & vbCrLf & "3 mi  north of the town."))
        Assert.False(CompareHistNew(Hist, "RECOVERED AS DESCRIBED."))
        Assert.False(CompareHistNew(Hist, ""))
        Assert.False(CompareHistNew(Hist, "THE MARK IS 5 M SOUTH OF A NEW FENCE."))
    End Sub

    <Fact>
    Public Sub StationListAndBoxScoreComeFromTheDesFile()
        Dim Folder As String = TempFolder()
        Dim ErrMsg As String = ""
        Dim PrevDesc As Boolean
        Dim Stations() As String = Nothing
        Dim Rows(0) As String
        Dim ErrNum As Short

        DesFile = Folder & "DesFile.des"
        ClearDescVariable()
        Desc.SSNum = "0000"
        WriteRecord(DesFile, 0, PrevDesc, ErrMsg)
        ' For SSN 1, 2 and 3, the term 2*SSN-2 gives 0, 2 and 4, so the latitudes are 39 05 30, 32
        ' and 34. Each station lies 2 seconds north of the one before, on the same longitude.
        For SSN As Integer = 1 To 3
            ClearDescVariable()
            Desc.SSNum = SSN.ToString("0000") : Desc.Pid = "TT100" & SSN : Desc.Designation = "SMITH " & SSN
            Desc.HSource = "A" : Desc.Hemi1 = "N" : Desc.Hemi2 = "W"
            Desc.Latitude = "39053" & (2 * SSN - 2) & ".00000" : Desc.Longitude = "0771510.00000"
            WriteRecord(DesFile, SSN, PrevDesc, ErrMsg)
        Next
        ReIndex(DesFile, ErrMsg)
        ' Deleting record 3 after ReIndex leaves only stations 1 and 2 in the list.
        DeleteRecord(DesFile, 3, ErrMsg)
        Assert.Equal("", ErrMsg)

        GetStationList(DesFile, Stations, ErrMsg)
        Assert.Equal("", ErrMsg)
        ' Element 0 is empty, and the stations follow from index 1 in record order.
        Assert.Equal({"", "TT1001 SMITH 1", "TT1002 SMITH 2"}, Stations)

        ReadRecord(DesFile, ErrNum, 1)
        CreateBoxScr(Rows)                                   'Seen from station 1: station 2 is 2" north
        ' CreateBoxScr resizes Rows so that it has one row after the empty element 0.
        Assert.Equal(2, Rows.Length)
        Assert.Equal("TT1002L", Left(Rows(1), 7))
        ' At this latitude one second of latitude is about 30.8 m, so 2 seconds is about 61.7 m.
        ' The distance in columns 8 to 15 must therefore fall between 61 and 62.5.
        Assert.InRange(Val(Mid(Rows(1), 8, 8)), 61.0, 62.5)
        ' A station due north gives the azimuth 0000000.0, followed by the designation.
        Assert.Equal("  0000000.0SMITH 2", RTrim(Mid(Rows(1), 16)))
        Assert.Equal("SMITH 1", RTrim(Desc.Designation))       'Desc is kept

        ' A .des file that does not exist must produce a message.
        GetStationList(Folder & "none.des", Stations, ErrMsg)
        Assert.NotEqual("", ErrMsg)
    End Sub

End Class
