Imports System.Diagnostics
Imports System.Net

''' <summary>
''' Test helper: starts the stand-in for the agency's web services and FTP upload hosts
''' (stubs/AgencyServer, built through the test project's ProjectReference) on free 127.0.0.1 ports,
''' with its own temporary upload folder, and stops it on Dispose. UseAsProxy routes every http://
''' request of this process through it, as http_proxy does for a run.
''' </summary>
Public Class AgencyStub
    Implements IDisposable
    Public ReadOnly HttpPort As Integer
    Public ReadOnly FtpPort As Integer
    Public ReadOnly FtpDir As String
    Private ReadOnly proc As Process

    ''' <param name="strRefuse">FTP path prefix the receiver answers with 550 (e.g. "/incoming").</param>
    Public Sub New(Optional strRefuse As String = "")
        FtpDir = Path.Combine(Path.GetTempPath(), "OblaLorFtp-" & Guid.NewGuid.ToString("N"))
        Dim strArgs As String = "--http-port 0 --ftp-port 0 --ftp-dir """ & FtpDir & """ --parent-pid " & Process.GetCurrentProcess.Id
        If strRefuse <> "" Then strArgs &= " --refuse " & strRefuse
        Dim strExe As String = FindExe()
        Dim psi As New ProcessStartInfo With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            psi.FileName = "mono" : psi.Arguments = """" & strExe & """ " & strArgs
        Else
            psi.FileName = strExe : psi.Arguments = strArgs
        End If
        proc = Process.Start(psi)
        AddHandler proc.ErrorDataReceived, Sub(s, e)
                                           End Sub                  'drained so the server's log never blocks it
        proc.BeginErrorReadLine()
        Do
            Dim strLine As String = proc.StandardOutput.ReadLine()
            If strLine Is Nothing Then Throw New InvalidOperationException("AgencyServer ended before giving its ports")
            If strLine.StartsWith("HTTP ") Then HttpPort = CInt(strLine.Substring(5))
            If strLine.StartsWith("FTP ") Then FtpPort = CInt(strLine.Substring(4)) : Exit Do
        Loop
    End Sub

    ''' <summary>AgencyServer.exe of the same configuration as this test assembly.</summary>
    Private Shared Function FindExe() As String
        Dim strBase As String = AppDomain.CurrentDomain.BaseDirectory
        Dim strCfg As String = If(strBase.Replace("\", "/").Contains("/bin/Release/"), "Release", "Debug")
        Dim d As DirectoryInfo = New DirectoryInfo(strBase)
        Do While d IsNot Nothing
            Dim strExe As String = Path.Combine(d.FullName, "stubs", "AgencyServer", "bin", strCfg, "net48", "AgencyServer.exe")
            If File.Exists(strExe) Then Return strExe
            d = d.Parent
        Loop
        Throw New FileNotFoundException("AgencyServer.exe not found above " & strBase)
    End Function

    ''' <summary>The URL of an upload to path strPath (starting with "/") on the receiver.</summary>
    Public Function FtpUrl(strPath As String) As String
        Return "ftp://127.0.0.1:" & FtpPort & strPath
    End Function

    Public Sub UseAsProxy()
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & HttpPort)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If Not proc.HasExited Then proc.Kill()
            proc.WaitForExit(5000)
        Catch
        End Try
        Try
            Directory.Delete(FtpDir, True)
        Catch
        End Try
    End Sub
End Class
