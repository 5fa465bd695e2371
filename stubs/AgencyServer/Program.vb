' Stand-in for the geodetic agency's web services (www.ngs.noaa.gov, www2.census.gov, www.google.com)
' and for its FTP upload hosts (ftp.primary-upload.example, ftp.backup-upload.example). It is not part
' of OblaLor: runs and tests start it so the program's online jobs work without the real servers.
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Command line:
'''   AgencyServer --http-port N --ftp-port M --ftp-dir DIR [--refuse PREFIX] [--data FILE] [--parent-pid P]
'''   AgencyServer --save-setting KEY VALUE
''' Port 0 picks a free port. The chosen ports are printed as "HTTP port" and "FTP port" lines. The
''' HTTP side answers as an HTTP proxy (the request line carries the absolute URL) on 127.0.0.1; the FTP
''' side is a passive-mode receiver storing uploads under DIR, refusing (550) uploads to paths that start
''' with PREFIX. With --parent-pid the server ends when that process is gone. --save-setting stores one
''' value the way OblaLor reads it: SaveSetting("OblaLor", "Settings", KEY, VALUE).
''' </summary>
Module Program
    Function Main(args() As String) As Integer
        Dim intHttp As Integer = 0, intFtp As Integer = 0, intParent As Integer = 0
        Dim strFtpDir As String = "", strRefuse As String = ""
        Dim strData As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "marks.txt")
        Dim i As Integer
        Try
            If args.Length = 3 AndAlso args(0) = "--save-setting" Then
                SaveSetting("OblaLor", "Settings", args(1), args(2))
                Return 0
            End If
            For i = 0 To args.Length - 2 Step 2
                Select Case args(i)
                    Case "--http-port" : intHttp = CInt(args(i + 1))
                    Case "--ftp-port" : intFtp = CInt(args(i + 1))
                    Case "--ftp-dir" : strFtpDir = args(i + 1)
                    Case "--refuse" : strRefuse = args(i + 1)
                    Case "--data" : strData = args(i + 1)
                    Case "--parent-pid" : intParent = CInt(args(i + 1))
                    Case Else : Throw New ArgumentException("unknown option " & args(i))
                End Select
            Next
            If args.Length Mod 2 <> 0 Then Throw New ArgumentException("option without value: " & args(args.Length - 1))
            If strFtpDir = "" Then Throw New ArgumentException("--ftp-dir is required")

            MarkData.Load(strData)
            If intHttp = 0 Then intHttp = FreePort()
            If intFtp = 0 Then intFtp = FreePort()
            WebAnswers.Start(intHttp)
            FtpReceiver.Start(intFtp, strFtpDir, strRefuse)
            Console.WriteLine("HTTP " & intHttp)
            Console.WriteLine("FTP " & intFtp)
            Console.Out.Flush()
            Do
                Threading.Thread.Sleep(500)
                If intParent <> 0 AndAlso Not IsRunning(intParent) Then Exit Do
            Loop
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("AgencyServer: " & ex.Message)
            Return 1
        End Try
    End Function

    ''' <summary>A port on 127.0.0.1 that nothing listens on at the moment of the call.</summary>
    Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    Private Function IsRunning(intPid As Integer) As Boolean
        Try
            Return Not Process.GetProcessById(intPid).HasExited
        Catch
            Return False
        End Try
    End Function
End Module
