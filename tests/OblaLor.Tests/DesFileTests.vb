''' <summary>
''' The .des file routines of modWriteDesc: records written by WriteRecord come back through ReIndex
''' and ReadRecord; DeleteRecord + Compress drop one station only; unknown stations are reported.
''' </summary>
Public Class DesFileTests

    ''' <summary>A fresh .des file in a temp folder holding the header and stations 1-3.</summary>
    Private Function NewDesFile() As String
        ' Each call makes its own folder named by a new GUID, so no two tests share a .des file.
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "OblaLorDes" & Guid.NewGuid().ToString("N"))
        Dim FileName As String = Path.Combine(Folder, "DesFile.des")
        Dim PrevDesc As Boolean
        Dim ErrMsg As String = ""

        Directory.CreateDirectory(Folder)
        ' Desc is shared state, so it is cleared before each record to keep fields from one
        ' station out of the next.
        ClearDescVariable()
        Desc.SSNum = "0000"
        ' Record 0 is the header with SSNum "0000", which DeleteAndCompressDropOnlyThatStation
        ' reads back after compressing.
        WriteRecord(FileName, 0, PrevDesc, ErrMsg)
        Assert.Equal("", ErrMsg)
        For SSN As Integer = 1 To 3
            ClearDescVariable()
            Desc.Pid = "TT100" & SSN
            Desc.Designation = "SMITH " & SSN
            Desc.DescriptiveText = "Station " & SSN & " text."
            WriteRecord(FileName, SSN, PrevDesc, ErrMsg)
            Assert.Equal("", ErrMsg)
        Next
        Return FileName
    End Function

    <Fact>
    Public Sub WrittenRecordReadsBackAfterReIndex()
        Dim FileName As String = NewDesFile()
        Dim ErrMsg As String = ""
        ' ErrNum starts at -1, so the later check for 0 shows that ReadRecord really set it.
        Dim ErrNum As Short = -1

        ClearDescVariable()
        Desc.Designation = "NOT FROM FILE"
        ReIndex(FileName, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Equal("NOT FROM FILE", Desc.Designation)        'ReIndex does not use Desc
        ' HighSSN is 3, the highest station that NewDesFile wrote.
        Assert.Equal(3S, HighSSN)

        ReadRecord(FileName, ErrNum, 2)
        Assert.Equal(0S, ErrNum)
        Assert.Equal("0002", Desc.SSNum)
        Assert.Equal("TT1002", Desc.Pid)
        ' The fixed-length fields come back padded, so trailing spaces are trimmed before
        ' comparing.
        Assert.Equal("SMITH 2", RTrim(Desc.Designation))
        Assert.Equal("Station 2 text.", RTrim(Desc.DescriptiveText))
        Assert.Equal(Space(8), Desc.DynHt)                       'Cleared fields come back as spaces
    End Sub

    <Fact>
    Public Sub DeleteAndCompressDropOnlyThatStation()
        Dim FileName As String = NewDesFile()
        Dim ErrMsg As String = ""
        Dim ErrNum As Short

        ReIndex(FileName, ErrMsg)
        DeleteRecord(FileName, 2, ErrMsg)
        Assert.Equal("", ErrMsg)
        Compress(FileName, ErrMsg)
        Assert.Equal("", ErrMsg)

        ' Four records were written and one was deleted, so the compressed file holds exactly
        ' three records of Len(Desc) bytes: the header and stations 1 and 3.
        Assert.Equal(3 * Len(Desc), New FileInfo(FileName).Length)
        ReadRecord(FileName, ErrNum, 2)
        Assert.NotEqual(0S, ErrNum)
        ReadRecord(FileName, ErrNum, 3)
        Assert.Equal(0S, ErrNum)
        Assert.Equal("SMITH 3", RTrim(Desc.Designation))
        ReadRecord(FileName, ErrNum, 1)
        Assert.Equal(0S, ErrNum)
        Assert.Equal("SMITH 1", RTrim(Desc.Designation))
        ' The header at station 0 survives the compress.
        ReadRecord(FileName, ErrNum, 0)
        Assert.Equal("0000", Desc.SSNum)

        DeleteRecord(FileName, 2, ErrMsg)                        'Already gone
        Assert.NotEqual("", ErrMsg)
    End Sub

    <Fact>
    Public Sub ReadRecordOfUnknownStationReportsErrorAndKeepsDesc()
        Dim FileName As String = NewDesFile()
        Dim ErrMsg As String = ""
        Dim ErrNum As Short

        ReIndex(FileName, ErrMsg)
        ClearDescVariable()
        Desc.Designation = "KEEP ME"
        ' Station 77 was never written, so the read must fail and leave Desc as it was.
        ReadRecord(FileName, ErrNum, 77)
        Assert.NotEqual(0S, ErrNum)
        Assert.Equal("KEEP ME", Desc.Designation)
    End Sub

End Class
