Imports System.Linq

''' <summary>One stand-in server for all web tests, used as this process's HTTP proxy.</summary>
Public Class AgencyServerFixture
    Implements IDisposable
    Public ReadOnly Server As New AgencyStub()

    Public Sub New()
        Server.UseAsProxy()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Dispose()
    End Sub
End Class

''' <summary>
''' The program's web routines (modIntData) against the stand-in of stubs/AgencyServer and its data
''' set (marks.txt: parent TT1001 SMITH, RM 1 TT1002, RM 2 TT1003, AZ MK TT1004, bench mark TT1005,
''' destroyed TT1006, TT1007 beyond the neighbour radius, TT3501 with a leveled 88 and an adjusted 29 height).
''' </summary>
Public Class WebTests
    Implements IClassFixture(Of AgencyServerFixture)
    Private ReadOnly srv As AgencyStub
    Private ReadOnly tmp As String

    Public Sub New(f As AgencyServerFixture)
        srv = f.Server
        tmp = Path.Combine(Path.GetTempPath(), "OblaLorWeb-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(tmp)
        gblAppDataFolder = tmp & "\"
    End Sub

    <Fact>
    Public Sub GetIDBData_GivesOneRowPerPidInRequestOrder()
        Dim arrPids() As String = {"TT1005", "TT1001", "XX9999"}
        Dim arrRows(0) As String, ErrMsg As String = ""
        modIntData.GetIDBDataForAll(arrPids, arrRows, 30, ErrMsg)
        Assert.Equal("", ErrMsg)
        Dim r0() As String = Split(arrRows(0), "|"), r1() As String = Split(arrRows(1), "|"), r2() As String = Split(arrRows(2), "|")
        Assert.Equal({"TT1005", "K 12", "12345"}, {r0(4), r0(2), r0(3)})
        Assert.Equal({"TT1001", "SMITH", "N420530.12345", "W0723510.12128"}, {r1(4), r1(2), r1(31), r1(32)})
        ' Unknown PID: only the PID is filled.
        Assert.Equal({"XX9999", "", ""}, {r2(4), r2(2), r2(31)})

        Dim arrData(0) As String
        modIntData.GetIDBData("TT1006", arrData, 30, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Equal({"OLD MILL", "X"}, {arrData(2), arrData(13)})
    End Sub

    ''' <summary>
    ''' Past the first block of 100 PIDs, each entry is read for itself: its form (here " PID" after
    ''' plain PIDs) and whether it is blank (here blank in the first block, a PID in the second).
    ''' </summary>
    <Fact>
    Public Sub GetIDBDataForAll_AndGetIntDsdata1_ReadEachPidPastTheFirstBlock()
        Dim arrPids(101) As String, arrRows(0) As String, ErrMsg As String = ""
        For i As Integer = 0 To 99
            arrPids(i) = "TT1001"
        Next
        arrPids(100) = " TT1005" : arrPids(101) = " TT1006"
        modIntData.GetIDBDataForAll(arrPids, arrRows, 30, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Equal({"TT1005", "TT1006"}, {Split(arrRows(100), "|")(4), Split(arrRows(101), "|")(4)})

        Dim strData As String = "", strVer As String = ""
        arrPids(0) = "" : arrPids(100) = "TT1005" : arrPids(101) = "TT1006"
        modIntData.GetIntDsdata1(arrPids, strData, strVer, 30, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Contains(" TT1005  PID         -  TT1005", strData)
        Assert.Contains(" TT1006  PID         -  TT1006", strData)
    End Sub

    ''' <summary>With no adjusted 88 height on the page, GetVData falls back to the leveled 88 one, not to the last row; with none at all it gives none.</summary>
    <Fact>
    Public Sub GetVData_TakesTheLeveled88HeightWhenNoneIsAdjusted()
        Dim arrVData(0) As String, ErrMsg As String = ""
        modIntData.GetVData("TT3501", arrVData, 30, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Equal({"TT3501", "162.31", "H", "88"}, {arrVData(0), arrVData(1), arrVData(2), arrVData(4)})
        modIntData.GetVData("TT1002", arrVData, 30, ErrMsg)          'a page with no heights gives none
        Assert.Equal("", arrVData(0) & arrVData(1) & arrVData(2))
    End Sub

    <Fact>
    Public Sub GetNeighbor_ListsMarksWithinRadiusNearestFirst()
        Dim arrNbrs(0) As String, ErrMsg As String = ""
        modIntData.GetNeighbor("420530.12345", "0723510.12128", arrNbrs, 30, ErrMsg)
        Assert.Equal("", ErrMsg)
        Dim pids As New List(Of String), km As New List(Of Double)
        For i As Integer = 1 To UBound(arrNbrs)
            pids.Add(Split(arrNbrs(i), "|")(0))
            km.Add(Val(Split(arrNbrs(i), "|")(1)))
        Next
        Assert.Equal({"TT1001", "TT1002", "TT1003", "TT1004", "TT1005", "TT1006"}, pids.ToArray)
        Assert.Equal(km.OrderBy(Function(x) x).ToArray, km.ToArray)
        Assert.Equal(0.021, km(1), 3)
    End Sub

    ''' <summary>GetParent finds a reference mark's parent, and reports an IDB request that fails (no server).</summary>
    <Fact>
    Public Sub GetParent_FindsTheParent_OrReportsAFailedRequest()
        Dim strParent As String = "", ErrMsg As String = ""
        modIntData.GetParent("TT1002", strParent, 30, ErrMsg)
        Assert.Equal({"TT1001", ""}, {strParent, ErrMsg})
        Try
            System.Net.WebRequest.DefaultWebProxy = New System.Net.WebProxy("http://127.0.0.1:1")      'nothing listens there
            modIntData.GetParent("TT1002", strParent, 30, ErrMsg)
        Finally
            srv.UseAsProxy()
        End Try
        Assert.NotEqual("", ErrMsg)
    End Sub

    <Fact>
    Public Sub HHFromBoxScore_ReproducesEachReferenceMarkPosition()
        Dim strHH As String = "", ErrMsg As String = ""
        modIntData.HHFromBoxScore("TT1001", strHH, 30, ErrMsg)
        Assert.Equal("", ErrMsg)
        Dim lines() As String = Split(strHH, vbCrLf).Where(Function(l) l <> "").ToArray
        Assert.Equal(3, lines.Length)
        Const Sec As Double = Math.PI / 180 / 3600
        For Each strLine As String In lines
            Dim f() As String = Split(strLine, "|")
            Dim arrData(0) As String
            modIntData.GetIDBData(f(0), arrData, 30, ErrMsg)
            Assert.Equal("", ErrMsg)
            Assert.Equal(arrData(2), f(1))
            Assert.InRange(Math.Abs(modCalcs.DMSToRad(Mid(f(2), 2)) - modCalcs.DMSToRad(Mid(arrData(31), 2))) / Sec, 0, 0.01)
            Assert.InRange(Math.Abs(modCalcs.DMSToRad(Mid(f(3), 2)) - modCalcs.DMSToRad(Mid(arrData(32), 2))) / Sec, 0, 0.01)
        Next
    End Sub

    ''' <summary>
    ''' Starts a small proxy for this process that answers bodies in turn (then empty ones) and counts
    ''' the requests in intAsked; the caller closes it and sets the stand-in back with srv.UseAsProxy.
    ''' </summary>
    Private Function AnswerInTurn(bodies As Queue(Of String), intAsked As Integer()) As Net.HttpListener
        Dim tl As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        tl.Start()
        Dim intPort As Integer = CType(tl.LocalEndpoint, Net.IPEndPoint).Port
        tl.Stop()
        Dim l As New Net.HttpListener
        l.Prefixes.Add("http://*:" & intPort & "/")                 'any host: proxied requests name the agency's host
        l.Start()
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              Do
                                                  Dim c As Net.HttpListenerContext = l.GetContext()
                                                  intAsked(0) += 1
                                                  Dim b() As Byte = Text.Encoding.ASCII.GetBytes(If(bodies.Count > 0, bodies.Dequeue(), ""))
                                                  c.Response.ContentLength64 = b.Length
                                                  c.Response.OutputStream.Write(b, 0, b.Length)
                                                  c.Response.Close()
                                              Loop
                                          Catch
                                          End Try
                                      End Sub)
        t.IsBackground = True
        t.Start()
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & intPort)
        Return l
    End Function

    ''' <summary>
    ''' GetIntData against a proxy that answers in turn: an empty first reply is asked for again with a
    ''' new request, and empty replies on every try are an error.
    ''' </summary>
    <Fact>
    Public Sub GetIntData_RetriesAnEmptyReplyAnew_AndReportsWhenAllAreEmpty()
        Dim bodies As New Queue(Of String), intAsked(0) As Integer
        Dim l As Net.HttpListener = AnswerInTurn(bodies, intAsked)
        Try
            Dim strURL As String = "http://www.ngs.noaa.gov/cgi-bin/ds_mark.prl?PidBox=TT1001", strRXD As String = "", ErrMsg As String = ""
            bodies.Enqueue("")
            bodies.Enqueue("TT1001 SMITH")
            modIntData.GetIntData(strURL, strRXD, 10, 1, ErrMsg)
            Assert.Equal("", ErrMsg)
            Assert.Equal("TT1001 SMITH", strRXD)
            Assert.Equal(2, intAsked(0))

            modIntData.GetIntData(strURL, strRXD, 10, 0, ErrMsg)
            Assert.Equal("", strRXD)
            Assert.StartsWith("No complete reply from the server!", ErrMsg)
        Finally
            srv.UseAsProxy()
            l.Close()
        End Try
    End Sub

    ''' <summary>Vertcon2788 reads the converted height from the reply's line that does not start with a tag, and reports a reply without it.</summary>
    <Fact>
    Public Sub Vertcon2788_ReadsTheConvertedHeight_OrReportsItsAbsence()
        Dim bodies As New Queue(Of String), intAsked(0) As Integer
        Dim l As Net.HttpListener = AnswerInTurn(bodies, intAsked)
        Try
            Dim str88 As String = "", ErrMsg As String = ""
            bodies.Enqueue("<H2>VCPTOOL CONVERSION</H2>" & vbLf & "<H3>Orthometric height: 13.21 meters<BR>" & vbLf &
                           "Converted to NAVD 88 height: &nbsp;13.34 meters<BR></H3>" & vbLf & "</Body></HTML>" & vbLf)
            modIntData.Vertcon2788("420530", "0723510", "13.21", str88, ErrMsg)
            Assert.Equal({"13.34", ""}, {str88, ErrMsg})
            bodies.Enqueue("<H2>VCPTOOL CONVERSION</H2>" & vbLf & "</Body></HTML>" & vbLf)
            modIntData.Vertcon2788("420530", "0723510", "13.21", str88, ErrMsg)
            Assert.Equal("No data returned", ErrMsg)
        Finally
            srv.UseAsProxy()
            l.Close()
        End Try
    End Sub

    <Fact>
    Public Sub GetIntPhotoList_AndGetIntPhotoFile_FetchAPhoto()
        Dim arrName(0) As String, arrNum(0) As String, ErrMsg As String = ""
        modIntData.GetIntPhotoList("TT1001", arrName, arrNum, 30, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Equal({"TT1001-SMITH-1-20150612.jpg", "TT1001-SMITH-2-20150612.jpg"}, arrName)
        Assert.Equal({"5001", "5002"}, arrNum)
        modIntData.GetIntPhotoFile(arrNum(1), tmp & "\", arrName(1), ErrMsg)
        Assert.Equal("", ErrMsg)
        Dim b() As Byte = File.ReadAllBytes(Path.Combine(tmp, arrName(1)))
        Assert.Equal(New Byte() {&HFF, &HD8}, New Byte() {b(0), b(1)})              'JPEG start of image

        modIntData.GetIntPhotoList("TT1002", arrName, arrNum, 30, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Null(Assert.Single(arrNum))
    End Sub

    ''' <summary>A failed photo download (unknown IID) must not break later downloads.</summary>
    <Fact>
    Public Sub FtpDnldFile_Failure_LeavesDownloadsWorking()
        Dim strName As String = "missing.jpg", ErrMsg As String = ""
        modIntData.FtpDnldFile("anonymous", "x", "http://www.ngs.noaa.gov/cgi-bin/get_image.prl?PROCESSING=get_image&IID=9", tmp, strName, False, ErrMsg)
        Assert.Equal("Unable to connect!", ErrMsg)
        ErrMsg = ""
        modIntData.GetIntPhotoFile("5001", tmp & "\", "p.jpg", ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.True(File.Exists(Path.Combine(tmp, "p.jpg")))
    End Sub

    ''' <summary>
    ''' The recovery upload of frmRecovery's close path (frmRecovery.StampAndCancel.vb), through FtpUpldFile, the
    ''' routine it calls (the close event itself needs message boxes): the primary path, and the backup
    ''' path when the primary host refuses.
    ''' </summary>
    <Fact>
    Public Sub FtpUpldFile_RecoveryReachesPrimary_OrBackupWhenPrimaryRefuses()
        Dim strDes As String = Path.Combine(tmp, "1215-120000-rec.des"), strResp As String = "", ErrMsg As String = ""
        File.WriteAllText(strDes, "TT1001 RECOVERY")
        modIntData.FtpUpldFile("anonymous", "me@host", srv.FtpUrl("/incoming/OblaLor/Recovery/1215-120000-rec.des"), strDes, strResp, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Equal("TT1001 RECOVERY", File.ReadAllText(Path.Combine(srv.FtpDir, "incoming", "OblaLor", "Recovery", "1215-120000-rec.des")))

        Using refusing As New AgencyStub("/incoming")
            modIntData.FtpUpldFile("anonymous", "me@host", refusing.FtpUrl("/incoming/OblaLor/Recovery/1215-120000-rec.des"), strDes, strResp, ErrMsg)
            Assert.Equal("Unable to connect!", ErrMsg)
            modIntData.FtpUpldFile("anonymous", "anonymous", refusing.FtpUrl("/OblaLor/Recovery/1215-120000-rec.des"), strDes, strResp, ErrMsg)
            Assert.Equal("", ErrMsg)
            Assert.True(File.Exists(Path.Combine(refusing.FtpDir, "OblaLor", "Recovery", "1215-120000-rec.des")))
            Assert.False(Directory.Exists(Path.Combine(refusing.FtpDir, "incoming")))
        End Using
    End Sub
End Class
