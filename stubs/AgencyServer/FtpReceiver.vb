' Part of the stand-in for the agency's FTP upload hosts (see Program.vb): a small passive-mode FTP
' server on 127.0.0.1 that stores what OblaLor uploads.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Accepts any user and password. Paths are kept: STOR /incoming/OblaLor/Recovery/x.des writes
''' DIR/incoming/OblaLor/Recovery/x.des. STOR and MKD under the --refuse prefix get "550", so a test can
''' make the primary upload path fail and the backup path run. Commands: USER PASS OPTS PWD CWD CDUP
''' TYPE MODE STRU PASV EPSV STOR RETR SIZE LIST NLST MKD DELE NOOP SYST FEAT QUIT.
''' </summary>
Module FtpReceiver
    Private strRoot As String, strRefuse As String

    Sub Start(intPort As Integer, strDir As String, strRefusePrefix As String)
        strRoot = Path.GetFullPath(strDir)
        strRefuse = strRefusePrefix
        Directory.CreateDirectory(strRoot)
        Dim l As New TcpListener(IPAddress.Loopback, intPort)
        l.Start()
        Dim t As New Threading.Thread(Sub()
                                          Do
                                              Dim c As TcpClient = l.AcceptTcpClient()
                                              Dim s As New Threading.Thread(Sub() Session(c))
                                              s.IsBackground = True
                                              s.Start()
                                          Loop
                                      End Sub)
        t.IsBackground = True
        t.Start()
    End Sub

    ''' <summary>Resolves strArg against the virtual folder strCwd into an absolute "/a/b" path.</summary>
    Private Function Resolve(strCwd As String, strArg As String) As String
        Dim parts As New List(Of String)
        If Not strArg.StartsWith("/") Then parts.AddRange(strCwd.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries))
        For Each p As String In strArg.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
            If p = ".." Then
                If parts.Count > 0 Then parts.RemoveAt(parts.Count - 1)
            ElseIf p <> "." Then
                parts.Add(p)
            End If
        Next
        Return "/" & String.Join("/", parts)
    End Function

    Private Function LocalPath(strVirtual As String) As String
        Return Path.Combine(strRoot, strVirtual.TrimStart("/"c).Replace("/"c, Path.DirectorySeparatorChar))
    End Function

    Private Function Refused(strVirtual As String) As Boolean
        Return strRefuse <> "" AndAlso strVirtual.StartsWith("/" & strRefuse.TrimStart("/"c), StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub Session(c As TcpClient)
        Dim strCwd As String = "/"
        Dim pasv As TcpListener = Nothing
        Try
            Using ns As NetworkStream = c.GetStream(), rd As New StreamReader(ns, Text.Encoding.ASCII),
                  wr As New StreamWriter(ns, Text.Encoding.ASCII)
                wr.NewLine = vbCrLf : wr.AutoFlush = True
                wr.WriteLine("220 AgencyServer FTP stand-in ready")
                Do
                    Dim strLine As String = rd.ReadLine()
                    If strLine Is Nothing Then Exit Do
                    Console.Error.WriteLine("FTP " & If(strLine.StartsWith("PASS", StringComparison.OrdinalIgnoreCase), "PASS ***", strLine))
                    Dim i As Integer = strLine.IndexOf(" "c)
                    Dim strCmd As String = UCase(If(i < 0, strLine, strLine.Substring(0, i)))
                    Dim strArg As String = If(i < 0, "", strLine.Substring(i + 1))
                    Dim strPath As String = Resolve(strCwd, strArg)
                    Select Case strCmd
                        Case "USER" : wr.WriteLine("331 Password required")
                        Case "PASS" : wr.WriteLine("230 Logged in")
                        ' TYPE, MODE and STRU take any argument with 200, and the choice changes
                        ' nothing, since STOR and RETR copy bytes unchanged; a standard FTP server
                        ' answers 504 for a type it does not support and converts line endings in
                        ' ASCII type.
                        Case "OPTS", "TYPE", "MODE", "STRU", "NOOP" : wr.WriteLine("200 OK")
                        Case "SYST" : wr.WriteLine("215 UNIX Type: L8")
                        Case "FEAT" : wr.WriteLine("211-Features:") : wr.WriteLine(" SIZE") : wr.WriteLine(" EPSV") : wr.WriteLine("211 End")
                        Case "PWD", "XPWD" : wr.WriteLine("257 """ & strCwd & """ is the current directory")
                        ' CWD accepts any path, even one with no folder behind it, and replies
                        ' 250; a standard FTP server answers 550 for a directory that does not
                        ' exist.
                        Case "CWD" : strCwd = strPath : wr.WriteLine("250 Directory changed to " & strCwd)
                        Case "CDUP" : strCwd = Resolve(strCwd, "..") : wr.WriteLine("250 Directory changed to " & strCwd)
                        Case "PASV", "EPSV"
                            If pasv IsNot Nothing Then pasv.Stop()
                            pasv = New TcpListener(IPAddress.Loopback, 0)
                            pasv.Start()
                            Dim p As Integer = CType(pasv.LocalEndpoint, IPEndPoint).Port
                            If strCmd = "PASV" Then
                                wr.WriteLine("227 Entering Passive Mode (127,0,0,1," & (p \ 256) & "," & (p Mod 256) & ")")
                            Else
                                wr.WriteLine("229 Entering Extended Passive Mode (|||" & p & "|)")
                            End If
                        Case "MKD", "XMKD"
                            If Refused(strPath) Then
                                wr.WriteLine("550 Permission denied")
                            Else
                                Directory.CreateDirectory(LocalPath(strPath)) : wr.WriteLine("257 """ & strPath & """ created")
                            End If
                        Case "SIZE"
                            If File.Exists(LocalPath(strPath)) Then wr.WriteLine("213 " & New FileInfo(LocalPath(strPath)).Length) Else wr.WriteLine("550 No such file")
                        Case "DELE"
                            If File.Exists(LocalPath(strPath)) Then File.Delete(LocalPath(strPath)) : wr.WriteLine("250 Deleted") Else wr.WriteLine("550 No such file")
                        Case "STOR", "RETR", "LIST", "NLST"
                            ' A refused STOR or missing RETR file closes the passive listener
                            ' without accepting, so the client must send PASV or EPSV again before
                            ' its next transfer.
                            If pasv Is Nothing Then wr.WriteLine("425 Use PASV first") : Continue Do
                            If strCmd = "STOR" AndAlso Refused(strPath) Then wr.WriteLine("550 Permission denied") : pasv.Stop() : pasv = Nothing : Continue Do
                            If strCmd = "RETR" AndAlso Not File.Exists(LocalPath(strPath)) Then wr.WriteLine("550 No such file") : pasv.Stop() : pasv = Nothing : Continue Do
                            wr.WriteLine("150 Opening data connection")
                            Using dc As TcpClient = pasv.AcceptTcpClient(), ds As NetworkStream = dc.GetStream()
                                Select Case strCmd
                                    Case "STOR"
                                        Directory.CreateDirectory(Path.GetDirectoryName(LocalPath(strPath)))
                                        Using fs As FileStream = File.Create(LocalPath(strPath))
                                            ds.CopyTo(fs)
                                        End Using
                                    Case "RETR"
                                        Using fs As FileStream = File.OpenRead(LocalPath(strPath))
                                            fs.CopyTo(ds)
                                        End Using
                                    Case Else
                                        Dim strDir As String = If(strArg = "" OrElse strArg.StartsWith("-"), LocalPath(strCwd), LocalPath(strPath))
                                        Dim sb As New Text.StringBuilder
                                        If Directory.Exists(strDir) Then
                                            For Each e As String In Directory.GetFileSystemEntries(strDir).OrderBy(Function(x) x)
                                                If strCmd = "NLST" Then
                                                    sb.Append(Path.GetFileName(e) & vbCrLf)
                                                ElseIf Directory.Exists(e) Then
                                                    sb.Append("drwxr-xr-x 1 ftp ftp 0 " & Format(Directory.GetLastWriteTime(e), "MMM dd HH:mm") & " " & Path.GetFileName(e) & vbCrLf)
                                                Else
                                                    sb.Append("-rw-r--r-- 1 ftp ftp " & New FileInfo(e).Length & " " & Format(File.GetLastWriteTime(e), "MMM dd HH:mm") & " " & Path.GetFileName(e) & vbCrLf)
                                                End If
                                            Next
                                        End If
                                        Dim b() As Byte = Text.Encoding.ASCII.GetBytes(sb.ToString)
                                        ds.Write(b, 0, b.Length)
                                End Select
                            End Using
                            pasv.Stop() : pasv = Nothing
                            wr.WriteLine("226 Transfer complete")
                        Case "QUIT" : wr.WriteLine("221 Goodbye") : Exit Do
                        Case Else : wr.WriteLine("502 Command not implemented")
                    End Select
                Loop
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("FTP session ended: " & ex.Message)
        Finally
            If pasv IsNot Nothing Then pasv.Stop()
            c.Close()
        End Try
    End Sub
End Module
