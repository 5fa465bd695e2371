Imports System.Net
Imports System.IO

''' <summary>
''' Helpers that fetch NGS web pages and FTP files and cut values out of them at fixed text markers
''' or offsets. Results come back through ByRef arguments, with ErrMsg empty on success. Most
''' routines write to frmMain's status bar and progress bar, so they have to run on the UI thread.
''' </summary>
Module modIntData
    ''' <summary>
    ''' A value of 0 makes GetIntData fall back to 100 seconds.
    ''' </summary>
    Public gblTimeOut As Integer                                'Used to set connection threshold in seconds
    Private strDLFileName As String                             'Holds the filename for ftp download (make it global so it can be renamed in the async subs)
    Private tmr As New System.Windows.Forms.Timer               'For testing
    ''' <summary>
    ''' GetIntBinaryData, FtpDnldFile and FtpUpldFile all use this one WebClient. A WebClient runs
    ''' one operation at a time, so an asynchronous download has to complete before any of them is
    ''' called again.
    ''' </summary>
    Private WC As New WebClient                                 'Shared web client for downloads and uploads
#Region "DelPhotosAlreadyLoaded"
    ''' <summary>
    ''' Lists the .jpg files in strPhotoDirectory and asks the IDB which of their PIDs already have
    ''' photos. Local files whose names match a listed photo name (case-insensitive) are deleted,
    ''' and their names and photo numbers are written to strRptName, which is overwritten.
    ''' </summary>
    Sub DelPhotosAlreadyLoaded(ByRef strRptName As String, strPhotoDirectory As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)
        'Purpose:   Removes photos from strPhotoDir that have already been loaded in IDB
        'Inputs:    strPhotoDirectory; Photo folder containing photos for this station
        Dim arrFile() As String, arrPhotoIDBData() As String
        Dim arrExistPhotos(0) As String, arrPhotoNum(0) As String
        Dim arrPhotoRef(0) As String
        Dim i As Short, j As Short, cnt As Short, k As Short

        Dim PhotoData As String = ""
        Dim photoName As String = ""
        Dim currPid As String = ""
        Dim currHist As String = ""
        Dim currDsdata As String = ""
        Dim accumPhotoData As String = ""

        i = 0
        ErrMsg = ""
        ' ChDir moves the process working directory to the photo folder for the rest of the
        ' session, not just for this call.
        If System.IO.Directory.Exists(strPhotoDirectory) Then
            ChDir(strPhotoDirectory)        'Change dir to PhotoDir
        Else
            ErrMsg = (strPhotoDirectory & " Directory not found!")
            Exit Sub
        End If
        Dim intNumFiles As Integer
        modFU.GetFileList(strPhotoDirectory, "jpg", arrFile, intNumFiles, False, ErrMsg)   'File names without path
        If ErrMsg <> "" Then Exit Sub

        ' Each distinct PID in the file names, so that every PID is queried only once.
        GetPIDsFromPhotoNames(strPhotoDirectory, arrExistPhotos, ErrMsg)
        If ErrMsg <> "" Then Exit Sub

        ' ErrMsg is set before a step that may throw and cleared after it, so an exception that
        ' leaves this routine carries a message naming the step. The same pattern is used around
        ' the report file and each Kill.
        ErrMsg = "Unable to set Processing dialog property"
        ' One progress step per distinct PID; Value runs from 1 to Maximum in the loop below.
        frmMain.Pb.Maximum = UBound(arrExistPhotos) + 1
        frmMain.Pb.Value = 0
        frmMain.Pb.Visible = True

        frmMain.sbStatusBar.Items(0).Text = "Checking IDB"

        frmMain.sbStatusBar.Items(0).Text = "Getting exist photo names from IDB"
        'Cycle through the PIDs in the array and get a listing of photos already in CBIDB. Store just the filenames in arrPhotoRef().

        Try
            For i = LBound(arrExistPhotos) To UBound(arrExistPhotos)
                frmMain.Pb.Value = i + 1
                currPid = "http://www.ngs.noaa.gov/cgi-bin/get_image.prl?PROCESSING=list&PID=" & arrExistPhotos(i)
                ' GetIntData handles its own errors and reports through ErrMsg. A failed PID adds
                ' no text and the loop goes on, and its message is overwritten by the next PID.
                modIntData.GetIntData(currPid, PhotoData, intTimeOut, 3, ErrMsg)                      'pulls just the photo information from the IDB
                accumPhotoData = accumPhotoData & PhotoData
            Next
        Catch ex As Exception
            ErrMsg = "No web connection!"
            Exit Sub
        End Try

        ' Carriage returns are dropped first, so lines split on LF alone whatever line ending the
        ' server used.
        accumPhotoData = Replace(accumPhotoData, vbCr, "")
        arrPhotoIDBData = Split(accumPhotoData, vbLf)                              'first splits the variable into an array on every line break

        For i = LBound(arrPhotoIDBData) To UBound(arrPhotoIDBData)                 'then cycles through the array 
            ' In the listing page a photo row starts with a 12-character "<td><a href=" link, and
            ' the file name sits two lines below it.
            If LCase(Microsoft.VisualBasic.Left(arrPhotoIDBData(i), 12)) = "<td><a href=" Then
                currPid = arrPhotoIDBData(i)

                photoName = arrPhotoIDBData(i + 2)

                ' Keeps the text after "IID=", e.g. 12345"> becomes 12345 once the next line
                ' removes the closing quote and bracket.
                currPid = Mid(currPid, InStr(1, currPid, "IID=") + 4)              'photo number

                currPid = Replace(currPid, """>", "")


                ' Cuts the name at its first "<", so "XY1234.jpg</td>" gives "XY1234.jpg".
                photoName = Microsoft.VisualBasic.Left(photoName, InStr(1, photoName, "<") - 1)                      'photo file name
                If photoName <> "" Then
                    ' arrPhotoRef and arrPhotoNum grow together, so one index pairs a photo name
                    ' with its number. If nothing is listed, both keep one empty entry, which
                    ' matches no file.
                    ReDim Preserve arrPhotoRef(cnt)
                    ReDim Preserve arrPhotoNum(cnt)
                    arrPhotoRef(cnt) = photoName
                    arrPhotoNum(cnt) = currPid
                    cnt = cnt + 1
                End If

            End If
        Next


        'Get a listing of the files in the user's photo directory
        i = FreeFile()
        ErrMsg = "Unable to open photo directory for writing"
        frmMain.sbStatusBar.Items(0).Text = "Deleting photo from local drive"
        ' Maximum is the last file index and Value is the 0-based j, so the bar fills on the last
        ' file.
        frmMain.Pb.Maximum = UBound(arrFile)
        ' OpenMode.Output truncates an existing report.
        FileOpen(i, strRptName, OpenMode.Output)
        PrintLine(i, "Photos Deleted from PC:")
        PrintLine(i, "")
        ErrMsg = ""
        For j = LBound(arrFile) To UBound(arrFile)
            frmMain.Pb.Value = j
            For cnt = LBound(arrPhotoRef) To UBound(arrPhotoRef)        'Cycle through the file array looking for the exist file in the IDB array
                If UCase(arrPhotoRef(cnt)) = UCase(arrFile(j)) Then
                    ' The delete path is built from gblPhotoDir, not strPhotoDirectory, so
                    ' gblPhotoDir must end with a separator and point at the listed files.
                    If System.IO.File.Exists(gblPhotoDir & arrFile(j)) Then
                        ErrMsg = ("Unable to delete " & arrFile(j))
                        Kill(gblPhotoDir & arrFile(j))
                        k = k + 1
                        Print(i, arrFile(j))
                        ' TAB(60) moves the photo number to column 60 of the line the file name
                        ' started.
                        PrintLine(i, TAB(60), arrPhotoNum(cnt))
                        ErrMsg = ""
                    End If
                End If
            Next
        Next
        PrintLine(i, "")
        PrintLine(i, k.ToString & " Photos deleted ")
        PrintLine(i, "COMPLETED: " & Format(Now(), "HH:mm:ss") & " " & Format(Now(), "ddd dd MMMM yyyy"))
        frmMain.sbStatusBar.Items(0).Text = ""
        FileClose(i)
    End Sub
#End Region

    ''' <summary>
    ''' True only when a GET to a public web site answers without throwing. Any failure, including a
    ''' proxy refusal, gives False.
    ''' </summary>
    Public Function IsWebConnected() As Boolean
        Dim request As WebRequest, URL As Uri, response As WebResponse
        URL = New Uri("http://www.google.com/")
        request = WebRequest.Create(URL)
        request.Proxy.Credentials = CredentialCache.DefaultCredentials          'Required if hide behind a proxy server
        Try
            response = request.GetResponse
            response.Close()
            request = Nothing
            Return True
        Catch Exc As Exception
            request = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The first three characters go to the service as the equipment code, and the rest is searched
    ''' as a whole table cell: "GNSS5678" asks for code "GNS" and looks for
    ''' "&lt;td&gt;S5678&lt;/td&gt;". A failed request leaves the text empty and gives False; the
    ''' error message is dropped.
    ''' </summary>
    Public Function isEquipInEDB(ByRef strCodeNSerial As String, intTimeOut As Integer) As Boolean
        'Purpose:   Returns TRUE if strCodeNSerial exists in the NGS equipment DB.
        'Inputs:    strCodeNSerial; ie GNSS5678
        Dim strTXD As String = ""
        Dim EDBrecs As String = ""
        Dim ErrMsg As String = ""
        isEquipInEDB = False

        strTXD = ("http://www.ngs.noaa.gov/CORS-Proxy/get_rilist/rilist?ecode=" & Left(strCodeNSerial, 3))
        modIntData.GetIntData(strTXD, EDBrecs, intTimeOut, 3, ErrMsg)
        If InStr(1, EDBrecs, "<td>" & Mid(strCodeNSerial, 4) & "</td>") > 0 Then isEquipInEDB = True

    End Function
    ''' <summary>
    ''' Fetches strTXD as text into strRXD, trying up to intRetrys + 1 times. Known server messages
    ''' in the body end the loop with ErrMsg set. An empty body, a trailing null character, a body
    ''' ending in "=null", or a successful login after "Unauthorized" cause another try after a
    ''' 5-second wait. Exceptions jump to L1, and Err.Description is appended to ErrMsg.
    ''' </summary>
    Public Sub GetIntData(ByRef strTXD As String, ByRef strRXD As String, intTimeOut As Integer, _
    intRetrys As Integer, ByRef ErrMsg As String)
        Dim strStatusBar As String = ""
        Dim sngEndTime As Single, intStartPos As Integer
        Dim i As Short, intEndPos As Short

        On Error GoTo L1
        strRXD = ""
        If strTXD = "" Then Exit Sub

        ' A caller's status text is kept and restored at the end; "Retrieving data ..." is shown
        ' only when the bar was empty.
        strStatusBar = frmMain.sbStatusBar.Items(0).Text
        If strStatusBar = "" Then
            frmMain.sbStatusBar.Items(0).Text = ("Retrieving data ...")
        End If
        ' DoEvents lets the status text paint before the blocking request.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        For i = 0 To intRetrys
            Dim WR As HttpWebRequest = WebRequest.Create(strTXD)
            WR.Proxy.Credentials = CredentialCache.DefaultCredentials          'Required if hide behind a proxy server
            WR.UserAgent = "Mozilla/5.0 (Windows; U; MSIE 9.0; Windows NT 9.0; en-US)"
            ' Seconds to milliseconds, e.g. 30 gives 30000; 0 gives the 100-second fallback below.
            WR.Timeout = (intTimeOut * 1000)
            If WR.Timeout = 0 Then WR.Timeout = 100000
            Dim WebResp As HttpWebResponse
            ' Cleared on every attempt, so only the last attempt's result is reported.
            ErrMsg = ""
            WebResp = WR.GetResponse                                                'Get an HTTP response object
            Dim sIn As StreamReader = New StreamReader(WebResp.GetResponseStream()) 'get the responsestream, which is the stream text from the website.
            strRXD = sIn.ReadToEnd                                                  'Read the entire stream until the end into strRXD
            sIn.Close()

            If InStr(1, UCase(strRXD), "GOVERNMENT SHUTDOWN") > 0 Then
                ErrMsg = ("Government Shutdown")
                Exit For
            End If
            If InStr(1, UCase(strRXD), "MISSING OR BAD PARAMETERS") > 0 Then
                ErrMsg = ("Bad or missing parameters:" & vbCrLf & strTXD)
                Exit For
            End If

            ' This test is case-sensitive, unlike the others, which compare upper-case text.
            If InStr(1, strRXD, "Unauthorized") > 0 Then
                frmLogin.ShowDialog(frmMain)
                If frmLogin.LoginSucceeded = True Then
                    ErrMsg = ""
                    GoTo NextItemInForLoop
                Else
                    ErrMsg = ("Internet access failed!")
                    Exit For
                End If
            End If

            If InStr(1, UCase(strRXD), "INPUT INCOMPLETE") > 0 Then
                ErrMsg = "Invalid input data!"
                Exit For
            End If

            If InStr(1, UCase(strRXD), "THE REQUESTED RESOURCE") > 0 Then
                ' Adds 13 to skip the 12-character "Status 404 -" and the space after it; the
                ' resource name runs to the next "<".
                intStartPos = InStr(1, strRXD, "Status 404 -") + 13
                intEndPos = InStr(intStartPos, strRXD, "<")
                ErrMsg = ("The requested resource (" & Mid(strRXD, intStartPos, intEndPos - intStartPos) & ") is unavailable.")
                Exit For
            End If

            If InStr(1, UCase(strRXD), "TEMPORARILY UNAVAILABLE") <> 0 Then
                ErrMsg = ("Server is temporarily unavailable!")
                Exit For
            End If
            If strRXD = "" Then GoTo NextItemInForLoop
            If InStr(1, UCase(strRXD), "ERROR REPORT") > 0 Then
                ErrMsg = "Error running servlet." & vbCrLf & "Contact NGS to report problem."
                Exit For
            End If
            If InStr(1, UCase(strRXD), "ERROR:") > 0 Then
                ErrMsg = ""
                ' Adds 7 to skip "ERROR:" and one space. The message ends at the first LF after
                ' its first character.
                ErrMsg = Mid(strRXD, InStr(1, UCase(strRXD), "ERROR:") + 7)
                ErrMsg = Microsoft.VisualBasic.Left(ErrMsg, InStr(2, ErrMsg, vbLf))
                ErrMsg = Replace(ErrMsg, vbCr, "")
                ErrMsg = Replace(ErrMsg, vbLf, "")
                ErrMsg = Replace(ErrMsg, "</font>", "")
                ErrMsg = Replace(ErrMsg, "</p>", "")
                ' The request URL goes on the first line of the message so the caller sees which
                ' query failed.
                ErrMsg = Replace(strTXD, vbCrLf, "") & vbCrLf & ErrMsg
                Exit For
            End If
            ' A body that is a single null character, ends with one, or ends in "=null" is treated
            ' as incomplete and retried.
            If strRXD = vbNullChar Then GoTo NextItemInForLoop
            If Microsoft.VisualBasic.Right(strRXD, 1) = vbNullChar Then GoTo NextItemInForLoop
            If Microsoft.VisualBasic.Right(strRXD, 5) = "=null" Then GoTo NextItemInForLoop

            frmMain.sbStatusBar.Items(0).Text = ""           'Clear the status bar message
            Exit For
NextItemInForLoop:
            ' Busy-waits 5 seconds on the seconds-since-midnight Timer; the UI does not respond
            ' meanwhile.
            sngEndTime = Microsoft.VisualBasic.Timer + 5
            Do Until Microsoft.VisualBasic.Timer >= sngEndTime Or Microsoft.VisualBasic.Timer < sngEndTime - 6 'Timer restarts at midnight
            Loop
        Next
        If i > intRetrys Then ErrMsg = "No complete reply from the server!" : GoTo L1
        Cursor.Current = Cursors.Default
        frmMain.sbStatusBar.Items(0).Text = (strStatusBar)
        Exit Sub
' Reached through On Error, and when the tries run out. The status bar is cleared rather than restored,
' and Err.Description is added after any message already built.
L1:
        Cursor.Current = Cursors.Default
        frmMain.sbStatusBar.Items(0).Text = ""
        ErrMsg = (ErrMsg & vbCrLf & Err.Description)
    End Sub
    ''' <summary>
    ''' Downloads strTXD as bytes into b, making intRetrys attempts with no pause between them; with
    ''' 0 it makes none and leaves b and ErrMsg untouched. On failure b keeps its old content and
    ''' ErrMsg holds "Unable to connect!".
    ''' </summary>
    Public Sub GetIntBinaryData(ByRef strTXD As String, ByRef b As Byte(), _
    intRetrys As Integer, ByRef ErrMsg As String)
        If strTXD = "" Then Exit Sub

        For i As Integer = 1 To intRetrys
            Try
                WC.Headers.Add("User-Agent:Mozilla/5.0 (Windows; U; MSIE 9.0; Windows NT 9.0; en-US)")
                b = WC.DownloadData(strTXD)                     'Download the photo from the IDB.
                ErrMsg = ""
            Catch
                ErrMsg = "Unable to connect!"
                Continue For
            End Try
            Exit For
        Next

    End Sub


    Private Sub tmr_tick(ByVal sender As Object, ByVal e As EventArgs)
        WC.CancelAsync()
        tmr.Stop()
    End Sub
    Private Sub wc_DownloadFileCompleted(ByVal sender As Object, ByVal e As EventArgs)
        tmr.Stop()
    End Sub
#Region "FtpFileSize"
    ''' <summary>
    ''' Asks the FTP server for the size of strURI &amp; strRmtDir, so the caller supplies any
    ''' separator between them. On failure lngFileSize is left as it was and ErrMsg holds the
    ''' exception text.
    ''' </summary>
    Public Sub FtpFileSize(ByVal strURI As String, ByVal strRmtDir As String, _
    ByVal strUserName As String, ByVal strPassWord As String, ByVal blnKeepAlive As Boolean, _
    strRmtFileName As String, ByRef lngFileSize As Long, _
    intTimeOut As Integer, ByRef ErrMsg As String)
        Dim ftpReq As FtpWebRequest = WebRequest.Create(strURI & strRmtDir)

        On Error GoTo L0

        ftpReq.Timeout = (intTimeOut * 1000)
        ftpReq.KeepAlive = blnKeepAlive
        ftpReq.Credentials = New NetworkCredential(strUserName, strPassWord)
        ftpReq.Proxy.Credentials = CredentialCache.DefaultCredentials          'Required if hide behind a proxy server
        ftpReq.Method = ("SIZE")

        Dim ftpResp As FtpWebResponse = ftpReq.GetResponse
        ' For a SIZE request the reply's ContentLength carries the file size in bytes.
        lngFileSize = ftpResp.ContentLength
        ftpResp.Close()
        Exit Sub
L0:     ErrMsg = Err.Description
    End Sub
#End Region
#Region "FtpDnldFile"
    ''' <summary>
    ''' Relative local names resolve against strDLFolder when it exists, because of the ChDir below.
    ''' With blnAsync the call returns at once, and progress and completion arrive through DnLdPrgCH
    ''' and DnLdCompleted. ErrMsg then reflects only failures raised while starting.
    ''' </summary>
    Public Sub FtpDnldFile(ByVal strUserName As String, ByVal strPassword As String, ByVal strURI As String, _
    ByVal strDLFolder As String, ByRef strLocFileName As String, ByVal blnAsync As Boolean, ByRef ErrMsg As String)
        Dim strURIFileName As Uri
        If strURI = "" Then
            Exit Sub
        End If
        strURIFileName = New Uri(strURI)

        'Determine if download directory for the given OS user exists
        If My.Computer.FileSystem.DirectoryExists(strDLFolder) Then
            ChDir(strDLFolder)
        End If
        strDLFileName = strLocFileName
        Try
            'Set the progress bar maximum value to 100, as all progress bar operations are cast as a percentage
            frmMain.Pb.Maximum = 100
            WC.Headers.Add("User-Agent:Mozilla/5.0 (Windows; U; MSIE 9.0; Windows NT 9.0; en-US)")
            WC.Credentials = New System.Net.NetworkCredential(strUserName, strPassword)

            If blnAsync = True Then
                AddHandler WC.DownloadProgressChanged, AddressOf DnLdPrgCH
                AddHandler WC.DownloadFileCompleted, AddressOf DnLdCompleted
                frmMain.Pb.Visible = True
                WC.DownloadFileAsync(strURIFileName, strLocFileName)            'Begin downloading the file
            Else
                frmMain.sbStatusBar.Items(0).Text = "Downloading " & strLocFileName
                WC.DownloadFile(strURIFileName, strLocFileName)            'Begin downloading the file
                frmMain.sbStatusBar.Items(0).Text = "Downloading complete. "

            End If

        Catch e As Exception
            ErrMsg = "Unable to connect!"
            frmMain.Pb.Visible = False
            frmMain.sbStatusBar.Items(0).Text = "Error encountered."
            Exit Sub
        End Try
    End Sub
    'This subroutine is called for each progress update event of an asynchronous download
    Private Sub DnLdPrgCH(sender As Object, e As DownloadProgressChangedEventArgs)
        ' ProgressPercentage runs from 0 to 100, matching the Maximum of 100 set before the
        ' download started.
        frmMain.Pb.Value = e.ProgressPercentage
    End Sub
    'This subroutine is called when an asynchronous download completes
    Private Sub DnLdCompleted(sender As Object, e As EventArgs)
        frmMain.sbStatusBar.Items(0).Text = "Download complete."
        frmMain.Pb.Visible = False
    End Sub
#End Region
#Region "FtpUpldFile"
    ''' <summary>
    ''' Uploads strLocFileName with the FTP STOR method and returns the server reply as ASCII text
    ''' in strResponse. On failure strResponse is left unchanged.
    ''' </summary>
    Public Sub FtpUpldFile(ByVal strUserName As String, ByVal strPassword As String, ByRef strRmtAddress As String, _
    ByRef strLocFileName As String, ByRef strResponse As String, ByRef ErrMsg As String)
        Dim b() As Byte
        frmMain.sbStatusBar.Items(0).Text = "Uploading data ..."
        WC.Credentials = New System.Net.NetworkCredential(strUserName, strPassword)
        Try
            b = WC.UploadFile(strRmtAddress, "STOR", strLocFileName)
            ErrMsg = ""
            strResponse = (System.Text.Encoding.ASCII.GetString(b))
        Catch
            ErrMsg = "Unable to connect!"
        End Try
        frmMain.sbStatusBar.Items(0).Text = ""
    End Sub
#End Region
#Region "FtpDirList"
    ''' <summary>
    ''' Returns the remote listing one line per element, using LIST for the detailed form and NLST
    ''' for names only. arrLines(0) is always the empty seed line, so entries start at index 1. On
    ''' failure arrLines is untouched and ErrMsg holds the exception text.
    ''' </summary>
    Public Sub FtpDirList(ByVal strRmtAddress As String, ByVal strUserName As String, _
    ByVal strPassword As String, ByVal blnKeepAlive As Boolean, ByVal blnDetailed As Boolean, _
    ByRef arrLines() As String, intTimeOut As Integer, ByRef ErrMsg As String)
        Dim line As String = ""
        Dim inFpDir As StreamReader
        Dim ReqFtpDir As FtpWebRequest = WebRequest.Create(strRmtAddress)
        Dim dirFiles As List(Of String)    'dirFiles is a list of the lines returned

        On Error GoTo L0

        ReqFtpDir.Timeout = (intTimeOut * 1000)
        ReqFtpDir.KeepAlive = blnKeepAlive
        ReqFtpDir.Credentials = New NetworkCredential(strUserName, strPassword)
        ReqFtpDir.Proxy.Credentials = CredentialCache.DefaultCredentials          'Required if hide behind a proxy server
        If blnDetailed = True Then
            ReqFtpDir.Method = ("LIST")
        Else                                                    'Else only return filenames
            ReqFtpDir.Method = ("NLST")
        End If

        inFpDir = New StreamReader(ReqFtpDir.GetResponse.GetResponseStream)
        ' line starts as "", so the loop adds it before the first read; that is what puts the
        ' empty string at index 0.
        dirFiles = New List(Of String)
        'Cycle through the reader until the end of stream is reached
        While line IsNot Nothing
            dirFiles.Add(line)
            line = inFpDir.ReadLine()
        End While
        inFpDir.Close()
        arrLines = dirFiles.ToArray()
        Exit Sub
L0:     ErrMsg = Err.Description
    End Sub
#End Region
#Region "GetIntPhotoList"
    ''' <summary>
    ''' Fills two parallel arrays with the .jpg names and IDB photo numbers listed for strPID. Both
    ''' are reset to one empty element first, so with no photos they stay that way.
    ''' </summary>
    Public Sub GetIntPhotoList(ByRef strPID As String, ByRef arrPhotoName() As String, _
    ByRef arrPhotoNum() As String, intTimeOut As Integer, ByRef ErrMsg As String)
        'Purpose:   Retrieves photo list from IDB for strPID
        'Inputs:    strPID
        Dim arrResult() As String
        Dim i As Short, j As Short
        Dim strGETReq As String = ""
        Dim strPhotoName As String = ""
        Dim strPhotoNum As String = ""
        Dim strResult As String = ""
        ReDim arrPhotoName(0)
        ReDim arrPhotoNum(0)

        'strPID Must be the PID for which a list of photos in the IDB is being requested, otherwise 
        'one would have to determine the PID from the file names. The file names differ from site to site, e.g., ME0546_photo_1.jpg, 
        'MC4310_photo_2.jpg, L920249.jpg are all filenames based on the photo naming definition
        'at: http://www.ngs.noaa.gov/CBIDB_DOC/photo_naming.shtml

        strGETReq = "http://www.ngs.noaa.gov/cgi-bin/get_image.prl?PROCESSING=list&PID=" & _
        strPID
        GetIntData(strGETReq, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        If InStr(1, strResult, "No images") > 0 Then Exit Sub
        strResult = Replace(strResult, vbCr, "")
        arrResult = Split(strResult, vbLf)
        For i = LBound(arrResult) To UBound(arrResult)
            If LCase(Microsoft.VisualBasic.Left(arrResult(i), 12)) = ("<td><a href=") Then
                ' A link row whose name line is " </a></td>" has no file name and is then dropped
                ' by the .jpg test below.
                If arrResult(i + 2) = (" </a></td>") Then
                    strPhotoName = ("")
                Else
                    strPhotoName = arrResult(i + 2)
                    ' Starts five characters past the first "&" in the link.
                    strPhotoNum = Mid(arrResult(i), InStr(1, arrResult(i), "&") + 5)
                    ' Drops the two characters before ">", e.g. 12345"> gives 12345.
                    strPhotoNum = Microsoft.VisualBasic.Left(strPhotoNum, InStr(1, strPhotoNum, ">") - 2)
                    strPhotoName = Microsoft.VisualBasic.Left(strPhotoName, InStr(1, strPhotoName, "<") - 1)
                End If
                If InStr(LCase(strPhotoName), (".jpg")) > 0 Then
                    ReDim Preserve arrPhotoName(j)                          'Grow the array only for a new entry (filename)
                    ReDim Preserve arrPhotoNum(j)                          'Grow the array only for a new entry (photonumber)
                    arrPhotoName(j) = strPhotoName
                    arrPhotoNum(j) = strPhotoNum
                    j = j + 1
                End If
                strPhotoName = ("")                                         'Clear these strings
                strPhotoNum = ("")
            End If
        Next
    End Sub
#End Region

#Region "AddPhotoData"
    ''' <summary>
    ''' Each "|"-separated entry has the PID in field 4, as in GetIDBDataForAll rows. For every .jpg
    ''' listed in the IDB it gets "name|number|" appended, so entries should already end in "|".
    ''' Empty entries are skipped. A failed request adds nothing, and only the last call's message
    ''' stays in ErrMsg.
    ''' </summary>
    Public Sub AddPhotoData(ByRef arrIDBData() As String, ByRef ErrMsg As String)
        'Purpose:   Adds photofilename and photonum to arrPidIDBData
        'Inputs:    arrPidIDBData; Existing listing of stations in the IDB using the format
        '           PID,PhotoName,PhotoNum
        Dim arrPhotoIDBData() As String
        Dim strResult As String = ""
        Dim arrPhotoName(0) As String
        Dim arrPhotoNum(0) As String
        Dim i As Integer, j As Integer
        Dim strGETReq As String = "http://www.ngs.noaa.gov/cgi-bin/get_image.prl?PROCESSING=list&PID="
        frmMain.Pb.Maximum = UBound(arrIDBData) + 1
        frmMain.Pb.Visible = True
        For i = LBound(arrIDBData) To UBound(arrIDBData)
            If arrIDBData(i) <> ("") Then
                arrPhotoIDBData = Split(arrIDBData(i), ("|"))
                frmMain.sbStatusBar.Items(0).Text = ("Getting photo filenames in IDB...")
                ' Uses gblTimeOut, not a timeout argument.
                GetIntData(strGETReq & arrPhotoIDBData(4), strResult, gblTimeOut, 3, ErrMsg)
                If InStr(1, strResult, ("No images")) = 0 Then
                    strResult = Replace(strResult, vbCr, "")
                    arrPhotoIDBData = Split(strResult, vbLf)
                    For j = LBound(arrPhotoIDBData) To UBound(arrPhotoIDBData)
                        If LCase(Microsoft.VisualBasic.Left(arrPhotoIDBData(j), 12)) = ("<td><a href=") Then
                            ' Trim lets " </a></td>" and "</a></td>" both count as a link without
                            ' a name.
                            If Trim(arrPhotoIDBData(j + 2)) <> ("</a></td>") Then
                                arrPhotoName(0) = arrPhotoIDBData(j + 2)
                                arrPhotoNum(0) = Mid(arrPhotoIDBData(j), InStr(1, arrPhotoIDBData(j), "&") + 5)
                                arrPhotoNum(0) = Microsoft.VisualBasic.Left(arrPhotoNum(0), InStr(1, arrPhotoNum(0), ">") - 2)
                                arrPhotoName(0) = Microsoft.VisualBasic.Left(arrPhotoName(0), InStr(1, arrPhotoName(0), "<") - 1)
                                If InStr(LCase(arrPhotoName(0)), (".jpg")) > 0 Then
                                    arrIDBData(i) = arrIDBData(i) & arrPhotoName(0) & "|" & arrPhotoNum(0) & "|"
                                End If
                            End If
                        End If
                    Next
                End If
            End If
            frmMain.Pb.Value = i + 1
        Next
        frmMain.Pb.Value = 0
        frmMain.Pb.Visible = False
        frmMain.sbStatusBar.Items(0).Text = ""
    End Sub
#End Region
#Region "GetIntPhotoFile"
    'arrLines(i) contains PID, PhotoFileName, PhotoNum
    '
    'GetListOfPlaceHoldersInOneCounty
    '    arrPlHolder contains all the PIDs in a given county.
    '    arrPhotoIDBData contains all PIDs in all counties for a state.

    Public Sub GetIntPhotoFile(ByVal strPhotoNum As String, _
    ByVal strFolder As String, ByVal PhotoFile As String, ByRef ErrMsg As String)
        'Purpose:   Retrieves a remote photo (strPhotoName) from IDB and saves locally to strFolder
        'Inputs:    strPhotoNum; Photo number assigned by IDB for the photo
        '           strFolder; Local folder for which photo is to be saved to
        '           PhotoFile; strPID or strPid/strPid.JPG. If latter photo goes into designated subfolder under strfolder.
        Dim b() As Byte = New Byte(0) {}
        Dim fnum As Integer
        Dim strURL As String = "http://www.ngs.noaa.gov/cgi-bin/get_image.prl?PROCESSING=get_image&IID=" & strPhotoNum
        'This is the recommended way to retrieve this photo from the IDB: 
        '   http://www.ngs.noaa.gov/cgi-bin/get_image.prl?PROCESSING=get_image&IID=[photoNumber]
        GetIntBinaryData(strURL, b, 3, ErrMsg)
        If ErrMsg <> "" Then
            Exit Sub
        End If

        ' strFolder must end with a separator, and any subfolder named in PhotoFile must already
        ' exist. Nothing is written when the download failed.
        fnum = FreeFile()
        'Output the photo to the designated directory
        FileOpen(fnum, strFolder & PhotoFile, OpenMode.Binary, OpenAccess.Write, OpenShare.Shared)
        FilePut(fnum, b)
        FileClose(fnum)
        ErrMsg = ""
    End Sub
#End Region
#Region "GetIntHistText"
    ''' <summary>
    ''' Returns the mark's description history as upper-case text: one paragraph per table row,
    ''' paragraphs separated by a blank line, cells separated by tabs.
    ''' </summary>
    Public Sub GetIntHistText(ByRef strPID As String, ByRef strHistText As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)
        'Purpose:   Retrieves the PID history from the IDB
        'Inputs:    strPID; gets history for this PID
        'Ouput:     strHistText; Contains the history text from IDB
        'Other:     arrHist() contains the history from strResult
        Dim arrHist() As String
        Dim i As Short
        Dim strGET As String = "", strHistory As String = "", strResult As String = ""

        strHistText = ""
        ErrMsg = ""
        strGET = "http://www.ngs.noaa.gov/CORS-Proxy/piddesc/getdesc?pid=" & strPID

        GetIntData(strGET, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        strResult = UCase(strResult)            'Convert all to upper case
        arrHist = Split(strResult, "<TD>")
        ' Starts at 1 because element 0 is everything before the first cell.
        For i = 1 To UBound(arrHist)
            strHistText = strHistText & arrHist(i)
        Next
        ' Row ends become "|" before the bare "</TD>" becomes a tab; doing the tab first would
        ' break the "</TD></TR>" match.
        strHistText = Replace(strHistText, "</TD></TR>", "|")
        If InStr(strHistText, vbCrLf) > 0 Then
            strHistText = Replace(strHistText, vbCrLf, "|")
        Else
            strHistText = Replace(strHistText, vbLf, "|")
        End If
        strHistText = Replace(strHistText, vbLf, "|")
        strHistText = Replace(strHistText, "| ", "|")
        strHistText = Replace(strHistText, "</TD>", vbTab)
        strHistText = modIntData.RemoveHtmlCodes(strHistText)
        ' "|" serves as the paragraph marker up to here; every one becomes a blank line.
        strHistText = Replace(strHistText, "|", vbCrLf & vbCrLf)
        strHistText = modCalcs.RemEndCrLfSp(strHistText) & vbCrLf
        'remove NULL and double spaces from the first screen
        If InStr(strHistText, "NULL") > 0 Then
            ' "NULL" is the upper-cased empty value from the server. When any is found, the text
            ' is prefixed with an "UNK" line.
            strHistText = Replace(strHistText, "NULL", "")
            strHistText = modCalcs.RemEndCrLfSp(strHistText) & vbCrLf
            strHistText = ("UNK" & Space(5) & vbCrLf & vbCrLf & strHistText)
        End If

    End Sub
#End Region

#Region "Tidal Stations"

    ''' <summary>
    ''' Returns the text after each "data_menu.shtml?stn=" link up to the first "&amp;". Element 0
    ''' keeps the page text before the first link, so callers start at index 1. A piece without
    ''' "&amp;" becomes empty.
    ''' </summary>
    Public Sub GetTidalStations(ByRef strTXD As String, ByRef arrStations() As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)
        Dim i As Short
        Dim strLinksTo As String = ""
        Dim strResult As String = ""

        ErrMsg = ""
        strLinksTo = "<td><a href=""data_menu.shtml?stn="
        GetIntData(strTXD, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        arrStations = Split(strResult, strLinksTo)
        For i = 1 To UBound(arrStations)
            If arrStations(i) <> "" Then
                arrStations(i) = Microsoft.VisualBasic.Left(arrStations(i), InStr(1, arrStations(i), "&"))
                arrStations(i) = Replace(arrStations(i), "&", "")
                If Microsoft.VisualBasic.Right(arrStations(i), 1) = "," Then arrStations(i) = Microsoft.VisualBasic.Left(arrStations(i), Len(arrStations(i)) - 1)
            End If
        Next
    End Sub

#End Region
#Region "GetStateAndCounty"

    ''' <summary>
    ''' Both outputs are left unchanged on a request error, and cleared when no state is found.
    ''' </summary>
    Public Sub GetStateAndCounty(ByRef PhiRad As Double, ByRef LamRad As Double, _
    ByRef strState As String, ByRef strCounty As String, intTimeOut As Integer, ByRef ErrMsg As String)
        'This procedure uses latitude and longitude of a underlying object to
        'obtain the state and county data from the NGS server.

        'The data comes from the NGS server in this string:
        '<p><BR>       MA, HAMPDEN</Body></HTML> 
        '
        Dim strDMSLat As String = ""
        Dim strDMSLon As String = ""
        Dim strGETReq As String = ""
        Dim strResult As String = ""

        modCalcs.RadToDMS(PhiRad, strDMSLat, 3, 5, False, False)           'Latitude
        modCalcs.RadToDMS(LamRad, strDMSLon, 3, 5, False, True)          'Longitude

        strGETReq = "http://www.ngs.noaa.gov/CORS-Proxy/get_counties/getcounties?1=" & strDMSLat & "_" & strDMSLon
        GetIntData(strGETReq, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub

        ' Fixed offsets after "<p>": the two state letters at +32, and up to 25 characters of
        ' county text at +35, past the state code and comma; Trim drops the padding. If "<p>" is
        ' missing, the offsets count from the start of the page.
        strState = Mid(strResult, InStr(1, strResult, "<p>") + 32, 2)
        strCounty = Trim(Mid(strResult, InStr(1, strResult, "<p>") + 35, 25))

        If Trim(strState) = "" Then
            strState = ""
            strCounty = ""
        End If
    End Sub
#End Region
#Region "GetTidalStationNum"
    ''' <summary>
    ''' PID and VM number are validated first, so no request is sent for bad input.
    ''' </summary>
    Public Sub GetTidalStationNum(ByRef strPID As String, ByRef strVMNum As String, _
    ByRef strTidalStaNum As String, intTimeOut As Integer, ByRef ErrMsg As String)
        'Purpose:   Return Tidal Station Number, e.g., 9447660
        Dim intPos As Short
        Dim strResult As String = ""
        Dim strGet As String = ""

        If modCalcs.isValidPID(strPID) = False Then
            ErrMsg = ("Invalid PID")
            Exit Sub
        End If
        If modWriteDesc.isValidVMNum(strVMNum) = False Then
            ErrMsg = ("Invalid VMNumber")
            Exit Sub
        End If

        'Example link: <http://www.ngs.noaa.gov/cgi-bin/OPSD_ret.prl?PID=TY3891&VM=F-207> 
        strGet = ("http://www.ngs.noaa.gov/cgi-bin/OPSD_ret.prl?PID=" & strPID & "&VM=" & strVMNum)
        GetIntData(strGet, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub

        If InStr(1, strResult, "belongs to tide station") > 0 Then
            intPos = InStr(1, strResult, "belongs to tide station")
            ' Skips the 23-character phrase and one space, then takes 7 characters, e.g. "belongs
            ' to tide station 9447660" gives 9447660.
            strTidalStaNum = Mid(strResult, intPos + 24, 7)
        Else
            ErrMsg = ("Tidal station number not found")
        End If

    End Sub
#End Region

#Region "GetIDBData"

    ''' <summary>
    ''' Single-PID form of GetIDBDataForAll. The row's fields start at index 1 (see
    ''' GetIDBDataForAll), and on error arrDBData is one empty element.
    ''' </summary>
    Public Sub GetIDBData(ByRef strPID As String, ByRef arrDBData() As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)
        'Purpose:   Gets the 76-column array of IDB data for PID.
        Dim strResult(0) As String
        Dim strPIDArray(0) As String
        strPIDArray(0) = strPID
        GetIDBDataForAll(strPIDArray, strResult, intTimeOut, ErrMsg)
        If ErrMsg = "" Then
            arrDBData = Split(strResult(0), "|")            'Parse the string into an array
        Else
            ReDim arrDBData(0)
        End If
    End Sub
#End Region


#Region "GetIDBDataForAll"

    ''' <summary>
    ''' Requests rows for arrPids in blocks of 100 PIDs joined with "+". m is the block offset, and
    ''' at most 1000 blocks are tried.
    ''' </summary>
    Public Sub GetIDBDataForAll(ByRef arrPids() As String, ByRef arrIDBData() As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)
        'Purpose:   Downloads point data items of interest for the project.
        '           This procedure calls GetIntData to get the data from
        '           the IDB in blocks of 100 PIDs. Exits when all points are found or
        '           with error.
        Dim strTemp As String = "", strPartialResult As String = ""
        Dim i As Short, j As Short, m As Short   'm is the offset of the current block of PIDs
        Dim strGETReq As String = ""
        Dim blnDownLoad As Boolean
        Dim strResult As String = "", iIdx As Short
        Dim iRetryCnt As Integer = 0                                           'Used to determine # of attempts

        j = 1
        Do
            blnDownLoad = False
            strGETReq = "http://www.ngs.noaa.gov/CORS-Proxy/neighbors41/discreps?PIDS="      'Base getreq

            For i = 0 To 99                 'cycle thru each item in the array until find a populated array element
                ' Accepted forms are "|....|" followed by the PID in characters 7 to 12, a PID
                ' with leading spaces, or a PID in the first 6 characters.
                If Trim(arrPids(i + m)) <> ("") Then
                    If Microsoft.VisualBasic.Left(arrPids(i + m), 6) = "|....|" Then
                        strGETReq = strGETReq & Mid(arrPids(i + m), 7, 6) & "+"
                    ElseIf Microsoft.VisualBasic.Left(arrPids(i + m), 1) = " " Then
                        strGETReq = strGETReq & Microsoft.VisualBasic.Left(LTrim(arrPids(i + m)), 6) & "+"   'Trim the space off and add the PID
                    Else
                        strGETReq = strGETReq & Microsoft.VisualBasic.Left(arrPids(i + m), 6) & "+"   'Just add the PID
                    End If
                    blnDownLoad = True
                End If
                iIdx = i
                If iIdx + m = UBound(arrPids) Then Exit For
            Next

            ' When the block added no PID this removes the "=" instead, but the request is then
            ' not sent because blnDownLoad stays False.
            strGETReq = Microsoft.VisualBasic.Left(strGETReq, Len(strGETReq) - 1)           'Remove the trailing "+" from the getreq
            If blnDownLoad = True Then           'If the getreq contains PIDs
                GetIntData(strGETReq, strPartialResult, gblTimeOut, 3, ErrMsg)          'Get the data from the IDB for this PartialResult set of x PIDs
                If ErrMsg = "" Then
                    strResult = strResult & strPartialResult
                Else                            'Problem getting the data from the NGS IDB so...
                    ' Only "null" or "Unable to connect" errors are retried; any other error
                    ' leaves the loop, and the sub exits with that message.
                    If InStr(1, ErrMsg, "null") > 0 Or InStr(ErrMsg, "Unable to connect") > 0 Then
                        Do
                            ' Waits 10, 20, 30 and 40 seconds before successive retries, and after
                            ' the fourth failure gives up with ErrMsg set. A success resets the
                            ' count, so the next block gets its own four retries.
                            iRetryCnt = iRetryCnt + 10                  'This routine attempts to confirm whether the site is down.
                            'It is not meant to run for a long time.
                            frmMain.sbStatusBar.Items(0).Text = ("Unable to connect.  Retrying in " & iRetryCnt.ToString & " seconds.")
                            ' CInt rounds the target to a whole second, so a wait can be up to
                            ' half a second shorter or longer.
                            Dim intEndTime As Integer = CInt(Microsoft.VisualBasic.Timer + iRetryCnt)
                            Do Until Microsoft.VisualBasic.Timer >= intEndTime Or Microsoft.VisualBasic.Timer < intEndTime - iRetryCnt - 1 'Timer restarts at midnight
                            Loop
                            frmMain.sbStatusBar.Items(0).Text = ("Retrying...")
                            GetIntData(strGETReq, strPartialResult, intTimeOut, 3, ErrMsg)          'Get the data from the IDB for this chunk - if it contains no null, break the loop.
                            If ErrMsg = "" Then
                                strResult = strResult & strPartialResult
                                iRetryCnt = 0
                                Exit Do
                            ElseIf iRetryCnt = 40 Then
                                GoTo FoundTroubleExit
                            End If
                        Loop
                    Else
                        Exit Do                    'Hit the exit if error not null
                    End If
                End If
            End If

            If iIdx + m = UBound(arrPids) Then Exit Do            'Reached the end of the array
            If iIdx + m < frmMain.Pb.Maximum Then frmMain.Pb.Value = iIdx + m
            frmMain.sbStatusBar.Items(0).Text = (Str(m + 100) & " downloaded so far...")

            frmMain.Refresh()

            m = m + 100                                    'Advance to the next block of 100 PIDs
            j = j + 1
        Loop Until j > 1000
FoundTroubleExit:
        If ErrMsg <> "" Then Exit Sub           'Hit the exit if error not null

        frmMain.sbStatusBar.Items(0).Text = ("Parsing data...")

        ' Header cells are removed by exact text before the generic "<td>" removal; otherwise the
        ' header would survive as a data row.
        strResult = Replace(strResult, "<table border=1 cellpadding=5>", "")
        strResult = Replace(strResult, "<tbody><tr>", "")
        strResult = Replace(strResult, "<td>UID</td><td>DESIGNATION</td><td>VM NO.</td><td>PID</td>", "")
        strResult = Replace(strResult, "<td>ALIAS</td><td>COUNTRY</td><td>STATE</td><td>COUNTY_NAME</td>", "")
        strResult = Replace(strResult, "<td>SETTING_AGENCY</td><td>SETTING_DATE</td><td>RECOVERY_DATE</td>", "")
        strResult = Replace(strResult, "<td>RECOVERY_AGENCY</td><td>CONDITION</td><td>SAT_USE</td>", "")
        strResult = Replace(strResult, "<td>MARKER_TYPE</td><td>MAGNETIC_CODE</td><td>STABILITY</td>", "")
        strResult = Replace(strResult, "<td>SETTING_CODE</td><td>SPEC_SET_PHRASE</td><td>LOGO</td>", "")
        strResult = Replace(strResult, "<td>STAMPING</td><td>UDG_MARK_TYPE</td><td>UDG_MAG_CODE</td>", "")
        strResult = Replace(strResult, "<td>UDG_STABILITY</td><td>UDG_SET_CODE</td><td>UDG_SET_DATE</td>", "")
        strResult = Replace(strResult, "<td>ROD_PIPE_DEPTH</td><td>SLEEVE_DEPTH</td><td>NAD27LAT</td>", "")
        strResult = Replace(strResult, "<td>NAD27LON</td><td>NAD83LAT</td><td>NAD83LON</td><td>POS_SOURCE</td>", "")
        strResult = Replace(strResult, "<td>POS_QUALITY</td><td>POS_TECH</td>", "")
        strResult = Replace(strResult, "<td>FPR_CODE</td><td>FPR_DIST</td></tr>", "")
        strResult = Replace(strResult, vbLf, "")
        strResult = Replace(strResult, vbCr, "")
        ' Each row becomes "|f1|f2|...|" plus CRLF. After a Split on "|", index 0 is empty and
        ' column n of the header list is at index n: 2 DESIGNATION, 4 PID, 31 NAD83LAT, 32
        ' NAD83LON.
        strResult = Replace(strResult, "<tr><td>", "|")
        strResult = Replace(strResult, "<tr>", "")
        strResult = Replace(strResult, "<td>", "")
        ' Empty cells arrive as "null" and become empty fields; any "null" inside a value is
        ' removed too.
        strResult = Replace(strResult, "null", "")
        strResult = Replace(strResult, vbNullChar, "")
        strResult = Replace(strResult, "</td>", "|")
        strResult = Replace(strResult, "</tr>", vbCrLf)
        strResult = Replace(strResult, "</table>", "")
        strResult = Replace(strResult, "</body></html>", "")
        arrIDBData = Split(strResult, vbCrLf)
        frmMain.sbStatusBar.Items(0).Text = ("")
        ' The parsed rows are also handed to modFU.ATF with NGSIDBData.txt in gblAppDataFolder,
        ' and its ErrMsg is what the caller gets.
        modFU.ATF(gblAppDataFolder & "NGSIDBData.txt", arrIDBData, strTemp, ErrMsg, 0)
    End Sub
#End Region
#Region "GetVData"


    ''' <summary>
    ''' Picks one row by code and datum, in this order: A with 88 or the listed regional datums;
    ''' then P, H and R with 88; then A, H and S with 29; then H/G1, B/LT and O/LT. Columns used are
    ''' 1 height, 2 code and 4 datum. A 29 height is converted to 88 with Vertcon2788 when possible.
    ''' When no row fits, arrVData is fourteen empty slots.
    ''' </summary>
    Public Sub GetVData(ByRef strPID As String, ByRef arrVData() As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)
        'Purpose:   Retrieves vertical data from IDB and processes it as necessary
        'Inputs:    strPID
        'Outputs:   arrVData(); NAVD88 elev, adjustment, accuracy, method.  
        '           If NAVD 88 elev not found, converts 29 elev to 88.
        'Example:   GetVData("BC0618", arrVData, ...)
        Dim arrElev() As String
        Dim strGETReq As String = "", strPosition As String = "", strPosition2 As String = ""
        Dim strResult As String = "", strPosSource As String = "", strResults As String = ""
        Dim i As Short
        strGETReq = "http://www.ngs.noaa.gov/CORS-Proxy/retrieveMarkData/elev?pid="
        If Trim(strPID) = "" Then
            ErrMsg = ("No PID supplied!")
            Exit Sub
        End If
        If isValidPID(strPID) = False Then
            ErrMsg = ("Invalid PID!")
            Exit Sub
        End If
        GetIntData(strGETReq & strPID, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub       'The GetIntData proc reports the error
        strResult = UCase(strResult)
        ' Keeps the text after the first "=5>" and before "</TABLE>", so only the table body is
        ' split.
        strResult = Mid(strResult, InStr(1, strResult, "=5>") + 3)
        strResult = Microsoft.VisualBasic.Left(strResult, InStr(1, strResult, "</TABLE>") - 1)
        ' Null cells become empty so the "" tests below treat them as missing.
        strResult = Replace(strResult, ">NULL<", "><")
        strResult = Replace(strResult, "<TR><TD>", "")
        strResult = Replace(strResult, "</TD></TR>", "")
        strResult = Replace(strResult, vbCr, "")
        arrElev = Split(strResult, vbLf)
        ' Fourteen empty slots keep the check on index 4 valid when no row has a "|".
        ReDim arrVData(13)
        For i = LBound(arrElev) To UBound(arrElev)
            strResults = Replace(arrElev(i), "</TD><TD>", "|")
            strResults = modIntData.RemoveHtmlCodes(strResults)
            If InStr(1, strResults, "|") > 0 Then
                arrVData = Split(strResults, "|")                         'This fixes the bug where the next statement causes values carry over.
                If arrVData(2) = "A" Then
                    If arrVData(4) = "88" Then Exit For
                    If arrVData(4) = "AS" Then Exit For
                    If arrVData(4) = "GU" Then Exit For
                    If arrVData(4) = "NM" Then Exit For
                    If arrVData(4) = "PR" Then Exit For
                    If arrVData(4) = "VI" Then Exit For
                End If
            End If
        Next

        ' A pass that finds no row ends with i past the last row; each fallback pass runs only then.
        If i > UBound(arrElev) Then
            For i = LBound(arrElev) To UBound(arrElev)
                strResults = Replace(arrElev(i), "</TD><TD>", "|")
                strResults = modIntData.RemoveHtmlCodes(strResults)
                If InStr(1, strResults, "|") > 0 Then
                    arrVData = Split(strResults, "|")
                    If arrVData(2) = "P" And arrVData(4) = "88" Then Exit For
                End If
            Next
        End If

        If i > UBound(arrElev) Then                                     'If no ADJUSTED elev found look for HT of MON
            For i = LBound(arrElev) To UBound(arrElev)
                strResults = Replace(arrElev(i), "</TD><TD>", "|")
                strResults = modIntData.RemoveHtmlCodes(strResults)
                If InStr(1, strResults, "|") > 0 Then
                    arrVData = Split(strResults, "|")
                    If arrVData(2) = "H" And arrVData(4) = "88" Then Exit For
                End If
            Next
        End If
        If i > UBound(arrElev) Then                                     'If no ADJUSTED elev found look for HT of REF
            For i = LBound(arrElev) To UBound(arrElev)
                strResults = Replace(arrElev(i), "</TD><TD>", "|")
                strResults = modIntData.RemoveHtmlCodes(strResults)
                If InStr(1, strResults, "|") > 0 Then
                    arrVData = Split(strResults, "|")
                    If arrVData(2) = "R" And arrVData(4) = "88" Then Exit For
                End If
            Next
        End If
        If i > UBound(arrElev) Then                                    'If no ADJUSTED or MON or REF elev found
            For i = LBound(arrElev) To UBound(arrElev)                 'look for ORIGINAL elev in navd 29
                strResults = Replace(arrElev(i), "</TD><TD>", "|")
                strResults = modIntData.RemoveHtmlCodes(strResults)
                If InStr(1, strResults, "|") > 0 Then
                    arrVData = Split(strResults, "|")
                    If arrVData(2) = "A" And arrVData(4) = "29" Then Exit For
                End If
            Next
        End If
        If i > UBound(arrElev) Then                                     'If no ORIGINAL29 or 88 elev look for HT of MON in 29
            For i = LBound(arrElev) To UBound(arrElev)
                strResults = Replace(arrElev(i), "</TD><TD>", "|")
                strResults = modIntData.RemoveHtmlCodes(strResults)
                If InStr(1, strResults, "|") > 0 Then
                    arrVData = Split(strResults, "|")
                    If arrVData(2) = "H" And arrVData(4) = "29" Then Exit For
                End If
            Next
        End If
        If i > UBound(arrElev) Then                                     'If no ORIGINAL29 or 88 elev look for H of Station in 29
            For i = LBound(arrElev) To UBound(arrElev)
                strResults = Replace(arrElev(i), "</TD><TD>", "|")
                strResults = modIntData.RemoveHtmlCodes(strResults)
                If InStr(1, strResults, "|") > 0 Then
                    arrVData = Split(strResults, "|")
                    If arrVData(2) = "S" And arrVData(4) = "29" Then Exit For
                End If
            Next
        End If

        If i > UBound(arrElev) Then                                     'If no ORIGINAL29 or 88 elev look for other 29 elevs
            For i = LBound(arrElev) To UBound(arrElev)
                strResults = Replace(arrElev(i), "</TD><TD>", "|")
                strResults = modIntData.RemoveHtmlCodes(strResults)
                If InStr(1, strResults, "|") > 0 Then
                    arrVData = Split(strResults, "|")
                    If arrVData(2) = "H" And arrVData(4) = "G1" Then Exit For
                    If arrVData(2) = "B" And arrVData(4) = "LT" Then Exit For
                    If arrVData(2) = "O" And arrVData(4) = "LT" Then Exit For
                End If
            Next
        End If
        If i > UBound(arrElev) Then ReDim arrVData(13) 'No pass found a row, so none is returned

        If arrVData(4) = "29" Then              'If nav29 elev then convert to navd88 and fill in
            strPosition = Trim(modWriteDesc.RemNull(modWriteDesc.Desc.Latitude))
            strPosition2 = Trim(modWriteDesc.RemNull(modWriteDesc.Desc.Longitude))
            If strPosition = "" Then
                strPosition = Trim(modWriteDesc.RemNull(modWriteDesc.Desc.Lat27))
                strPosition2 = Trim(modWriteDesc.RemNull(modWriteDesc.Desc.Lon27))
            End If
            ' Uses the NAD 83 position of the current description, or the NAD 27 one when that is
            ' blank.
            Vertcon2788(strPosition, strPosition2, Trim(arrVData(1)), strPosSource, ErrMsg)
            If ErrMsg = "" Then
                arrVData(1) = strPosSource
                arrVData(2) = "V"
                arrVData(4) = "88"
                arrVData(11) = ""
                arrVData(12) = ""
            Else
                ' A failed conversion is not reported; the 29 height and its codes stay as found.
                ErrMsg = ""
            End If
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Latitude comes as DDMMSS[.s] and longitude as DDDMMSS[.s], and both are rebuilt as
    ''' space-separated DMS. For example, "420530" becomes "420530.0", then "42 05 30.0", and is
    ''' sent as "42%2005%2030.0".
    ''' </summary>
    Public Sub Vertcon2788(ByVal strLat As String, ByVal strLon As String, ByVal str29Elev As String, _
    ByRef str88Elev As String, ByRef ErrMsg As String)
        ' The data comes from the NGS server in this string:
        '<H2>VCPTOOL CONVERSION</H2> 
        '<H3>Orthometric height: 13.21 meters<BR>
        'Converted to NAVD 88 height: &nbsp;     13.34 meters<BR></H3>
        '</Body></HTML> 
        Dim strGETReq As String = "", strResult As String = ""
        Dim i As Integer, j As Integer

        ErrMsg = ""
        If InStr(1, strLat, ".") = 0 Then strLat = strLat & ".0"
        If InStr(1, strLon, ".") = 0 Then strLon = strLon & ".0"

        ' The decimal point must be the 7th character (six digits before it); for longitude it
        ' must be the 8th.
        If InStr(1, strLat, ".") = 7 Then
            strLat = (Microsoft.VisualBasic.Left(strLat, 2) & " " & Mid(strLat, 3, 2) & " " & Mid(strLat, 5))
        Else
            ErrMsg = ("Invalid Latitude")
            Exit Sub
        End If


        If InStr(1, strLon, ".") = 8 Then
            strLon = (Microsoft.VisualBasic.Left(strLon, 3) & " " & Mid(strLon, 4, 2) & " " & Mid(strLon, 6))
        Else
            ErrMsg = ("Invalid Longitude")
            Exit Sub
        End If
        strLat = Replace(strLat, " ", "%20")
        strLon = Replace(strLon, " ", "%20")
        ' Keeps the decimal count that modCalcs.NumDec reports for the input height, so the result
        ' is formatted to match.
        i = modCalcs.NumDec(str29Elev, True)

        strGETReq = ("http://www.ngs.noaa.gov/cgi-bin/VERTCON/vert_con2.prl?" & _
        "LAT=" & strLat & "&" & "LON=" & strLon & "&" & "HGT=" & str29Elev & _
        "&" & "MODE=G")
        GetIntData(strGETReq, strResult, gblTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then
            Exit Sub
        Else
            ' The height follows the marker and " &nbsp;", 35 characters on (the marker's line
            ' does not start with <H3>). When the marker is missing, str88Elev keeps the value
            ' passed in and ErrMsg is set.
            j = (InStr(strResult, ("Converted to NAVD 88 height:")))
            If j > 0 Then
                str88Elev = Trim(Mid(strResult, j + 35, 8))
                str88Elev = modCalcs.Fmt2(str88Elev, i)
            Else
                ErrMsg = ("No data returned")
            End If
        End If
    End Sub

#Region "Nadcon2783"
    ''' <summary>
    ''' Converts a NAD 27 position to NAD 83 and then to the HPGN grid for strState, in two
    ''' requests. Inputs use the DDMMSS[.s]/DDDMMSS[.s] form of Vertcon2788 and get ".0" appended
    ''' when they have no decimals. Outputs keep the input latitude's decimal count.
    ''' </summary>
    Public Sub Nadcon2783(ByRef str27Lat As String, ByRef str27Lon As String, _
    ByRef str83Lat As String, ByRef str83Lon As String, ByRef strState As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)


        Dim dbl83Rad As Double, dbl83Lat As Double, dbl83Lon As Double
        Dim strGrid As String = ""
        Dim strPosition As String = "", strPosition2 As String = "", strGETReq As String = "", strResult As String = ""
        Dim intDec As Short

        ErrMsg = ""
        If strState = "" Then
            ErrMsg = ("State required!")
            Exit Sub
        End If

        intDec = modCalcs.NumDec(str27Lat, True)
        If InStr(1, str27Lat, ".") = 0 Then str27Lat = str27Lat & ".0"
        If InStr(1, str27Lon, ".") = 0 Then str27Lon = str27Lon & ".0"

        If InStr(1, str27Lat, ".") = 7 Then
            strPosition = (Microsoft.VisualBasic.Left(str27Lat, 2) & " " & Mid(str27Lat, 3, 2) & " " & Mid(str27Lat, 5))
        Else
            ErrMsg = ("Invalid Latitude")
            Exit Sub
        End If

        If InStr(1, str27Lon, ".") = 8 Then
            strPosition2 = (Microsoft.VisualBasic.Left(str27Lon, 3) & " " & Mid(str27Lon, 4, 2) & " " & Mid(str27Lon, 6))
        Else
            ErrMsg = ("Invalid Longitude")
            Exit Sub
        End If

        strGETReq = ("http://www.ngs.noaa.gov/cgi-bin/nadcon.prl?" & _
        "LATITUDE=" & strPosition & "&" & "LONGITUDE=" & strPosition2 & _
        "&" & "TYPE=SINGLE" & "&" & "DIRECTION=27to83")

        GetIntData(strGETReq, strResult, intTimeOut, 3, ErrMsg)
        If InStr(1, strResult, "It must be within one of the following grid areas") > 0 Then
            ErrMsg = "Invalid input!"
        End If
        If ErrMsg <> "" Then Exit Sub

        ' Fixed-width reads after "NAD 83 datum values:": latitude is 14 characters at +31,
        ' longitude 15 at +55.
        str83Lat = Mid(strResult, InStr(1, strResult, "NAD 83 datum values:") + 31, 14)
        dbl83Lat = modGeoComps.DMSToDeg(str83Lat)
        ' Characters 3 and 6 are the separators and become "%20", and blank padding becomes "0",
        ' e.g. minutes of " 5" become "05".
        str83Lat = (Microsoft.VisualBasic.Left(str83Lat, 2) & "%20" & Mid(str83Lat, 4, 2) & "%20" & Mid(str83Lat, 7))
        str83Lat = Replace(str83Lat, " ", "0")
        str83Lon = Mid(strResult, InStr(1, strResult, "NAD 83 datum values:") + 55, 15)
        dbl83Lon = modGeoComps.DMSToDeg(str83Lon)
        str83Lon = (Microsoft.VisualBasic.Left(str83Lon, 3) & "%20" & Mid(str83Lon, 5, 2) & "%20" & Mid(str83Lon, 8))
        str83Lon = Replace(str83Lon, " ", "0")

        ' Where a state spans two grids, the split is in degrees with west longitude positive,
        ' e.g. TX at longitude 100 and CA at latitude 38. Other states use their lower-case code.
        Select Case strState
            Case ("AS")
                If dbl83Lon >= 170 Then
                    strGrid = "ws"              'Samoa
                Else : strGrid = "es"       'Guam & Mariana
                End If
            Case ("CA")
                If dbl83Lat >= 38 Then
                    strGrid = "cn"
                Else : strGrid = "cs"
                End If
            Case "CT", "MA", "NH", "RI", "VT"                 'New England
                strGrid = "ne"
            Case ("DE")
                strGrid = "md"
            Case "ID", "MT"
                If dbl83Lon >= 113 Then
                    strGrid = "wm"
                Else : strGrid = "em"
                End If
            Case "PR", "VQ"
                strGrid = "pv"
            Case ("TX")
                If dbl83Lon >= 100 Then
                    strGrid = "wt"
                Else : strGrid = "et"
                End If
            Case "WA", "OR"
                strGrid = "wo"
            Case Else
                strGrid = LCase(strState)
        End Select

        strGETReq = ("http://www.ngs.noaa.gov/cgi-bin/nadcon2.prl?" & _
        "LATITUDE=" & str83Lat & "&" & "LONGITUDE=" & str83Lon & _
        "&" & "DIRECTION=83toHPGN&" & "gridname=" & strGrid)

        GetIntData(strGETReq, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        str83Lat = LTrim(Mid(strResult, InStr(1, strResult, "HPGN datum values:") + 31, 14))
        dbl83Rad = modCalcs.DMSToRad(str83Lat)
        modCalcs.RadToDMS(dbl83Rad, str83Lat, 4, intDec, False, False)
        str83Lon = LTrim(Mid(strResult, InStr(1, strResult, "HPGN datum values:") + 55, 15))
        dbl83Lon = modCalcs.DMSToRad(str83Lon)
        modCalcs.RadToDMS(dbl83Lon, str83Lon, 4, intDec, False, True)

    End Sub
#End Region

    ''' <summary>
    ''' Sends whole degrees, minutes and seconds cut from fixed positions; fractional seconds are
    ''' not sent. Gravity is read as 8 characters at +82 after "(mgal)" and its sigma as 4 at +92.
    ''' When that marker is found, ErrMsg is cleared even if the request reported an error.
    ''' </summary>
    Public Sub NAVDGravity(ByRef strLat As String, ByRef strLon As String, _
    ByRef strGravity As String, ByRef strGravSigma As String, intTimeOut As Integer, ByRef ErrMsg As String)
        'RESULTS OF THIS QUERY:                                                  
        'NAVD 88 ELEVATION (m): 014.11  NAVD 88 ELEVATION UNCERTAINTY (m):    0.04                     
        'MODEL: Ries-98, method=Single Point                                                           

        Dim serv As String = ""
        Dim strGETReq As String = ("")
        ErrMsg = ""
        'All of these items are in sexagesimal (DMS) format with no letter designators.
        strGETReq = ("http://www.ngs.noaa.gov/cgi-bin/NAVDGRAV/navdgrav.prl?" & _
        "LATDEG=" & Microsoft.VisualBasic.Left(strLat, 2) & "&" & _
        "LATMIN=" & Mid(strLat, 3, 2) & "&" & _
        "LATSEC=" & Mid(strLat, 5, 2) & "&" & _
        "LONDEG=" & Microsoft.VisualBasic.Left(strLon, 3) & "&" & _
        "LONMIN=" & Mid(strLon, 4, 2) & "&" & _
        "LONSEC=" & Mid(strLon, 6, 2) & "&" & _
        "TYPE=SINGLE")

        GetIntData(strGETReq, serv, intTimeOut, 3, ErrMsg)

        If InStr(1, serv, "(mgal)") > 0 Then
            strGravity = Mid(serv, (InStr(1, serv, "(mgal)") + 82), 8)
            strGravSigma = Mid(serv, (InStr(1, serv, "(mgal)") + 92), 4)
            ErrMsg = ""
        End If

    End Sub

#Region "Geoid"

    ''' <summary>
    ''' The position is sent as "DD MM SS.s" with "%20" separators. strGeoidHt is the 7 characters
    ''' at +73 after "USER LOCATION", and it stays unchanged when that text is missing.
    ''' </summary>
    Public Sub GeoidHt(ByRef strLat As String, ByRef strLon As String, _
    ByRef strElev As String, ByRef strGeoidHt As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)

        Dim strGeoid As String = ("")
        Dim strGETReq As String = ("")
        ErrMsg = ""

        strGETReq = ("http://www.ngs.noaa.gov/cgi-bin/GEOID_STUFF/geoid12B_single.prl?PGM=intg&MODEL=13&" & _
        "LAT=" & Microsoft.VisualBasic.Left(strLat, 2) & "%20" & _
        Mid(strLat, 3, 2) & "%20" & _
        Mid(strLat, 5) & "&" & _
        "LONG=" & Microsoft.VisualBasic.Left(strLon, 3) & "%20" & _
        Mid(strLon, 4, 2) & "%20" & _
        Mid(strLon, 6) & "&" & _
        "longitude_direction=2&" & _
        "TYPE=SINGLE")

        GetIntData(strGETReq, strGeoid, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then
            Exit Sub
        End If
        If InStr(1, strGeoid, "USER LOCATION") > 0 Then
            strGeoidHt = Mid(strGeoid, InStr(1, strGeoid, "USER LOCATION") + 73, 7)
        End If
    End Sub
#End Region
#Region "GetStCoSPCZone"
    ''' <summary>
    ''' strLat and strLon are passed by value, so cutting them to 6 and 7 characters (whole seconds)
    ''' does not reach the caller. The hemisphere letters are sent in front of them.
    ''' </summary>
    Public Sub GetStCoSPCZone(ByVal strHemi1 As String, strLat As String, _
    ByVal strHemi2 As String, strLon As String, ByRef strState As String, _
    ByRef strCoNum As String, ByRef strZone1 As String, ByRef strZone2 As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)
        Dim strGETReq As String = ("")
        Dim strResult As String = ("")
        Dim arrResults() As String
        ErrMsg = ""
        strLat = Microsoft.VisualBasic.Left(strLat, 6)
        strLon = Microsoft.VisualBasic.Left(strLon, 7)
        strGETReq = "http://www.ngs.noaa.gov/cgi-bin/spc_zones.prl?" & _
        "LatBox=" & strHemi1 & strLat & "&" & "LonBox=" & strHemi2 & strLon & _
        "&" & "DatumSelected=" & "NAD83"

        GetIntData(strGETReq, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        Debug.Print(strResult)
        arrResults = Split(strResult, vbLf)                                                   'Split on vbLf, the server returns no vbCr
        If UBound(arrResults) < 14 Then                                                                   'If NGS returns fewer than 15 lines then leave
            ErrMsg = ("No data returned")
            Exit Sub
        End If
        If InStr(1, arrResults(13), "NAD83 ZONE =") > 0 Then
            strState = Microsoft.VisualBasic.Left(arrResults(13), 2)
            strCoNum = Mid(arrResults(13), 3, 3)
            strZone1 = Mid(arrResults(13), InStr(1, arrResults(13), "NAD83 ZONE") + 13, 4)
        End If
        If InStr(1, arrResults(14), "NAD83 ZONE =") > 0 Then
            strZone2 = Mid(arrResults(14), InStr(1, arrResults(14), "NAD83 ZONE") + 13, 4)
        End If
    End Sub
#End Region
#Region "HHFromBoxScore"
    ''' <summary>
    ''' Computes the positions of the marks in strPID's datasheet box score from its NAD 83 position
    ''' plus each row's distance and azimuth. Lines are appended to strHH as
    ''' PID|designation|lat|lon|HH1|NGS, so the caller clears strHH first.
    ''' </summary>
    Public Sub HHFromBoxScore(ByRef strPID As String, ByRef strHH As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)
        Dim arrBox() As String
        Dim dblAzRad As Double, diffLat As Double, dblDistMet As Double
        Dim j As Short, iStart As Short, iEnd As Short, dblLatRad As Double, dblLonRad As Double
        Dim iLatDdt As Double, iLonDdt As Double
        Dim strPidChild As String = "", strDesignationChild As String = ""
        Dim strHistHeaderChild As String = "", strChildLat As String = "", strChildLon As String = ""
        Dim strParentLat As String = "", strParentLon As String = "", strAzDMS As String = ""
        Dim strROP As String = "", strBoxScoreData As String = "", strGET As String = ""
        Dim strResult As String = "", strAzDeg As String = ""
        Dim strAzMin As String = "", strAzSec As String = ""

        strGET = "http://www.ngs.noaa.gov/cgi-bin/ds_mark.prl?PidBox=" & strPID

        GetIntData(strGET, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub

        'test for results with CR/LF (vbcrlf) combination
        If InStr(strResult, vbCrLf) = 0 Then
            ' Makes every line break CRLF so the Split below also works for LF-only replies.
            strResult = Replace(strResult, vbLf, vbCrLf)
        End If

        iStart = InStr(1, strResult, "|")
        iEnd = InStrRev(strResult, "|")
        If iEnd > iStart Then
            ' The box score is everything between the first and last "|", prefixed with " " and
            ' the PID.
            strBoxScoreData = (" " & strPID & Mid(strResult, iStart, iEnd - iStart + 1))
            arrBox = Split(strBoxScoreData, vbCrLf)
        Else
            ErrMsg = ("No box score found for this Pid!")
            Exit Sub
        End If

        iStart = InStr(1, strResult, "* NAD 83")
        ' With no "* NAD 83" line, the first line of the page is used instead.
        If iStart = 0 Then iStart = 1
        iEnd = InStr(iStart, strResult, vbLf)
        If iEnd > iStart Then
            ' Fixed columns of that line: 26-39 and 44-58 are the two coordinates, and 41 and 60
            ' are single characters copied in front of each child's coordinates.
            strParentLat = Mid(strResult, iStart, iEnd - iStart)
            strParentLon = Mid(strParentLat, 26, 14)
            strROP = Mid(strParentLat, 41, 1)
            dblLatRad = DMSToRad(strParentLon)
            strChildLon = Mid(strParentLat, 44, 15)
            strHistHeaderChild = Mid(strParentLat, 60, 1)
            dblLonRad = DMSToRad(strChildLon)
        Else : ErrMsg = ("No position found for parent!")
            Exit Sub
        End If
        For j = 3 To UBound(arrBox)
            ' Box rows have "METERS" in columns 61-66. The other columns are PID 10-15,
            ' designation 17-46, distance 52-59, azimuth degrees 68-70, minutes 71-72 and seconds
            ' 73-74 (blank means 00).
            If Mid(arrBox(j), 61, 6) = "METERS" Then

                strPidChild = Mid(arrBox(j), 10, 6)
                strDesignationChild = Trim(Mid(arrBox(j), 17, 30))
                dblDistMet = Val(Mid(arrBox(j), 52, 8))
                strAzDeg = Mid(arrBox(j), 68, 3)
                strAzMin = Mid(arrBox(j), 71, 2)
                strAzSec = Mid(arrBox(j), 73, 2)
                If strAzSec = "  " Then strAzSec = "00"
                strAzDMS = strAzDeg & " " & strAzMin & " " & strAzSec
                dblAzRad = modCalcs.DMSToRad(strAzDMS)
                GeoFwd2(dblLatRad, -dblLonRad, iLatDdt, iLonDdt, dblAzRad, diffLat, dblDistMet)       'Get the child's position (West longitude passed as negative)
                iLonDdt = -iLonDdt                                                                          'Back to our longitude convention
                RadToDMS(iLatDdt, strChildLat, 4, 2, False, False)
                RadToDMS(iLonDdt, strChildLon, 4, 2, False, True)
                strHH = (strHH & strPidChild & "|" & strDesignationChild & "|" & strROP & strChildLat & "|" & strHistHeaderChild & strChildLon & "|HH1|NGS" & vbCrLf)

            End If
        Next
    End Sub
#End Region
#Region "GetObsGravity"

    ''' <summary>
    ''' On a valid page the split on "&lt;TD&gt;" gives exactly 29 pieces. Cells 15 to 27 are copied
    ''' to 0 to 12 and the first character of cell 28 to 13, leaving 14 elements. Any other layout
    ''' returns one empty element without an error message.
    ''' </summary>
    Public Sub GetObsGravity(ByRef strPID As String, ByRef arrGrav() As String, intTimeOut As Integer, ByRef ErrMsg As String)
        'Purpose:
        ' This function returns the observed gravity for a PID.
        Dim strGETReq As String = ""
        Dim strResult As String = ""
        If Trim(strPID) = "" Then
            ErrMsg = "No PID supplied!."
            Exit Sub
        End If
        strGETReq = "http://www.ngs.noaa.gov/CORS-Proxy/retrieveMarkData/get_gravity?pid=" & strPID
        GetIntData(strGETReq, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        strResult = UCase(strResult)            'Convert all to upper case
        arrGrav = Split(strResult, "<TD>")
        If UBound(arrGrav) = 28 Then                       'Valid results returned
            arrGrav(0) = Replace(arrGrav(15), "</TD>", "")
            arrGrav(1) = Replace(arrGrav(16), "</TD>", "")
            arrGrav(2) = Replace(arrGrav(17), "</TD>", "")
            arrGrav(3) = Replace(arrGrav(18), "</TD>", "")
            arrGrav(4) = Replace(arrGrav(19), "</TD>", "")
            arrGrav(5) = Replace(arrGrav(20), "</TD>", "")
            arrGrav(6) = Replace(arrGrav(21), "</TD>", "")
            arrGrav(7) = Replace(arrGrav(22), "</TD>", "")
            arrGrav(8) = Replace(arrGrav(23), "</TD>", "")
            arrGrav(9) = Replace(arrGrav(24), "</TD>", "")
            arrGrav(10) = Replace(arrGrav(25), "</TD>", "")
            arrGrav(11) = Replace(arrGrav(26), "</TD>", "")
            arrGrav(12) = Replace(arrGrav(27), "</TD>", "")
            arrGrav(13) = Microsoft.VisualBasic.Left(arrGrav(28), 1)
            ReDim Preserve arrGrav(13)

        Else : ReDim arrGrav(0)
        End If
    End Sub

#End Region
#Region "GetParent"

    ''' <summary>
    ''' Finds the first neighbour of the child's NAD 83 position whose cell 4 equals the child's
    ''' first word, skipping the child's own PID. strParentPid is left unchanged when no row
    ''' matches.
    ''' </summary>
    Public Sub GetParent(ByRef strChildPid As String, ByRef strParentPid As String, intTimeOut As Integer, _
        ByRef ErrMsg As String)
        Dim strChildDesignation As String = "", strLat As String = "", strLon As String = "", strGETReq As String = ""
        Dim strResult As String = ""
        Dim i As Short
        Dim arrPIDData(0) As String
        Dim arrResult() As String, arrDatArray() As String
        Dim arrDistance(0) As Object, arrDistance2(0) As Object
        ErrMsg = ""

        GetIDBData(strChildPid, arrPIDData, gblTimeOut, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        strChildDesignation = Trim(arrPIDData(2))
        strLat = Mid(arrPIDData(31), 2)
        strLon = Mid(arrPIDData(32), 2)
        ' The search starts at 2 so a leading space is not taken as the end of the first word.
        If InStr(2, strChildDesignation, " ") > 0 Then
            strChildDesignation = Microsoft.VisualBasic.Left(strChildDesignation, InStr(2, strChildDesignation, " ") - 1)
        End If
        strGETReq = ("http://www.ngs.noaa.gov/CORS-Proxy/neighbors41/get_neighbors41?" & _
                     "Lat=" & strLat & "&Lon=" & strLon)
        GetIntData(strGETReq, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        strResult = UCase(strResult)
        arrResult = Split(strResult, "<TR>")
        For i = LBound(arrResult) To UBound(arrResult)
            arrDatArray = Split(arrResult(i), "<TD>")
            ' Neighbour rows have 17 cells (UBound 16); other pieces are headers or page text.
            If UBound(arrDatArray) = 16 Then
                If arrDatArray(4) = strChildDesignation & "</TD>" Then
                    strParentPid = arrDatArray(1)                                                   'Parent PID
                    strParentPid = Replace(strParentPid, "</TD>", "")
                    If strParentPid <> strChildPid Then Exit Sub
                    strParentPid = ""
                End If
            End If
        Next

        ErrMsg = ("Parent not found!")

    End Sub
#End Region
#Region "GetPidFromLatLon"
    'This routine returns the nearest PID to the coordinates
    'given as arguments.
    Public Sub GetPidFromLatLon(ByRef strLat As String, ByRef strLon As String, _
        ByRef strDesig As String, ByRef strStamping As String, _
        ByRef strPID As String, intTimeOut As Integer, ByRef ErrMsg As String)
        Dim arrNeighbors() As String
        Dim arrDatArray() As String
        Dim i As Short
        Dim dblAzimuth As Double
        Dim dblDiffLat As Double
        Dim dblDist As Double
        Dim dblLamRad As Double
        Dim dblPhiRad As Double
        Dim dblNbrPhiRad As Double
        Dim dblNbrLamRad As Double
        Dim strNbrPID As String = ""
        Dim strNbrDesig As String = ""
        Dim strNbrStamp As String = ""
        Dim strResult As String = ""
        Dim strNbrLat As String = ""
        Dim strNbrLon As String = ""
        Dim strGET As String = ""
        ' Returns the first neighbour row in page order, not the nearest one, whose stamping
        ' equals strStamping and whose distance is under 70. When both stampings are blank, the
        ' designation must match too. strStamping and strDesig must be upper case because the page
        ' is upper-cased.
        strPID = ""
        ErrMsg = ""
        'The input coordinates are in DMS format. The results are in RADIANS
        dblPhiRad = modCalcs.DMSToRad(strLat)
        dblLamRad = modCalcs.DMSToRad(strLon)
        strGET = ("http://www.ngs.noaa.gov/CORS-Proxy/neighbors41/get_neighbors41?" & _
                     "Lat=" & strLat & "&Lon=" & strLon)
        GetIntData(strGET, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        strResult = UCase(strResult)
        arrNeighbors = Split(strResult, "<TR>")
        For i = LBound(arrNeighbors) To UBound(arrNeighbors)
            arrDatArray = Split(arrNeighbors(i), "<TD>")
            If UBound(arrDatArray) = 16 Then
                strNbrPID = Microsoft.VisualBasic.Left(arrDatArray(1), 6)
                strNbrDesig = Replace(arrDatArray(4), "</TD>", "")
                strNbrStamp = Replace(arrDatArray(14), "</TD>", "")
                strNbrLat = Replace(arrDatArray(15), "</TD>", "")
                strNbrLat = Mid(strNbrLat, 2)
                ' The longitude cell is read as 9 fixed characters after its first one, without
                ' removing tags.
                strNbrLon = Mid(arrDatArray(16), 2, 9)
                dblNbrPhiRad = modCalcs.DMSToRad(strNbrLat)
                dblNbrLamRad = modCalcs.DMSToRad(strNbrLon)
                'this inverse function takes lat, lon in radians.
                GeoInv(dblPhiRad, dblLamRad, dblNbrPhiRad, dblNbrLamRad, dblAzimuth, dblDiffLat, dblDist)
                If strStamping = strNbrStamp And dblDist < 70 Then
                    If strStamping = ("") And strNbrStamp = ("") Then
                        If strDesig = strNbrDesig Then
                            strPID = strNbrPID
                            Exit Sub
                        Else
                            strPID = ""
                        End If
                    Else
                        strPID = strNbrPID
                        Exit Sub
                    End If
                Else
                    strPID = ""
                End If
            End If
        Next
    End Sub
#End Region

#Region "GetPhotoList"
    'Purpose:   Generates a report of existing photos in the IDB
    Public Sub GetPhotoList(ByRef arrPid() As String, ByRef strReport As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)
        ' Report format is the PID on one line, then each photo name indented 5 spaces. PIDs that
        ' fail or have no images are left out, and ErrMsg keeps only the last result. Pb.Maximum
        ' must already cover UBound(arrPid).
        Dim arrResults() As String
        Dim strGet As String = "", strPhotoName As String = "", strResult As String = ""
        Dim i As Short, j As Short

        ErrMsg = ""
        strReport = ""
        For i = LBound(arrPid) To UBound(arrPid)
            strGet = "http://www.ngs.noaa.gov/cgi-bin/get_image.prl?PROCESSING=list&PID=" & arrPid(i)
            GetIntData(strGet, strResult, intTimeOut, 3, ErrMsg)
            If ErrMsg = "" And InStr(1, strResult, "No images") = 0 Then
                strReport = strReport & arrPid(i) & vbCrLf
                strResult = Replace(strResult, vbCr, "")
                arrResults = Split(strResult, vbLf)
                'Get all photo names for strpid
                For j = LBound(arrResults) To UBound(arrResults)
                    If LCase(Microsoft.VisualBasic.Left(arrResults(j), 12)) = ("<td><a href=") Then
                        strPhotoName = arrResults(j + 2)
                        strPhotoName = Microsoft.VisualBasic.Left(strPhotoName, InStr(1, strPhotoName, "<") - 1)
                        If Trim(strPhotoName) <> "" Then strReport = strReport & Space(5) & strPhotoName & vbCrLf
                    End If
                Next
            End If
            frmMain.Pb.Value = i
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Collects the third cell of every row whose first cell is strPID, joined with ", ". The PID
    ''' must be upper case to match.
    ''' </summary>
    Public Sub GetLevelLines(ByRef strPID As String, ByRef strLines As String, intTimeOut As Integer, ByRef ErrMsg As String)

        Dim arrLinLine() As String
        Dim arrLine() As String
        Dim i As Short
        Dim strGET As String = "", strResult As String = "", strLink As String = ""

        strLines = ""
        If strPID = "" Then Exit Sub
        strLink = ("http://www.ngs.noaa.gov/CORS-Proxy/retrieveMarkData/bmties?pid=" & strPID)
        GetIntData(strLink, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        strResult = UCase(strResult)
        If InStr(strResult, vbCrLf) > 0 Then
            arrLinLine = Split(strResult, vbCrLf)
        Else
            arrLinLine = Split(strResult, vbLf)
        End If
        For i = LBound(arrLinLine) To UBound(arrLinLine)
            ' Characters 9-14 follow "<TR><TD>", so they are the first cell.
            If Mid(arrLinLine(i), 9, 6) = strPID Then
                arrLine = Split(arrLinLine(i), "</TD><TD>")                                          'Array # starts at position 0.
                strLines = strLines & RemoveHtmlCodes(arrLine(2)) & ", "                                 'Comma added due to stations that have more than 1 level line.
            End If
        Next
        If Microsoft.VisualBasic.Right(strLines, 2) = ", " Then strLines = Microsoft.VisualBasic.Left(strLines, Len(strLines) - 2)


    End Sub
    ''' <summary>
    ''' Lists distinct project ids (first 10 characters of the third cell) from DIR_OBS and DIST_OBS
    ''' rows, joined with ", ".
    ''' </summary>
    Public Sub GetHORZProjects(ByRef strPID As String, ByRef strProjects As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)
        Dim arrProjLine() As String
        Dim arrLine() As String
        Dim i As Short
        Dim strGET As String = "", strResult As String = "", strLink As String = ""

        strProjects = ""
        If strPID = "" Then Exit Sub
        strLink = ("http://www.ngs.noaa.gov/CORS-Proxy/retrieveMarkData/mark_sources?pid=" & strPID & "&title=DIR+DIST")
        GetIntData(strLink, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        strResult = UCase(strResult)
        If InStr(strResult, vbCrLf) > 0 Then
            arrProjLine = Split(strResult, vbCrLf)
        Else
            arrProjLine = Split(strResult, vbLf)
        End If
        For i = LBound(arrProjLine) To UBound(arrProjLine)
            If Microsoft.VisualBasic.Left(arrProjLine(i), 15) = ("<TR><TD>DIR_OBS") Or _
            Microsoft.VisualBasic.Left(arrProjLine(i), 16) = ("<TR><TD>DIST_OBS") Then
                arrLine = Split(arrProjLine(i), "</TD><TD>")
                ' A project is skipped when "id, " already occurs in the list; the trailing ", "
                ' is removed at the end.
                If InStr(1, strProjects, Trim(Microsoft.VisualBasic.Left(arrLine(2), 10)) & ", ") = 0 Then          'Removing duplicates
                    strProjects = strProjects & Trim(Microsoft.VisualBasic.Left(arrLine(2), 10)) & ", "
                End If
            End If
        Next
        If Microsoft.VisualBasic.Right(strProjects, 2) = ", " Then strProjects = Microsoft.VisualBasic.Left(strProjects, Len(strProjects) - 2)

    End Sub

    ''' <summary>
    ''' Does nothing when StateFips returns 0. Otherwise it saves the KML in gblAppDataFolder under
    ''' a two-digit code, e.g. 6 gives "2010dtcounty_06.kml".
    ''' </summary>
    Public Sub GetCoBdyFiles(ByRef State As String, ByRef ErrMsg As String)
        'Purpose:   Get a county boundary file from the Census BAS and save for use in creating a shape file
        Dim strEmail As String = GetUserName() & "@mail.example"
        Dim strGETReq As String = ""
        Dim b() As Byte = New Byte(0) {}
        Dim fnum As Integer
        Dim intFips As Short
        intFips = StateFips(State)
        If intFips = 0 Then Exit Sub
        strGETReq = ("http://www2.census.gov/geo/tiger/KML/2010_Proto/2010county_dt/2010dtcounty_" & _
        Format(intFips, "00") & ".kml")
        GetIntBinaryData(strGETReq, b, 3, ErrMsg)
        If ErrMsg <> "" Then
            Exit Sub
        End If

        fnum = FreeFile()
        'Output the county boundary file to the app data directory
        FileOpen(fnum, gblAppDataFolder & ("2010dtcounty_" & Format(intFips, "00") & ".kml"), _
                 OpenMode.Binary, OpenAccess.Write, OpenShare.Shared)
        FilePut(fnum, b)
        FileClose(fnum)
        ErrMsg = ""
    End Sub

    ''' <summary>
    ''' Returns "PID designation" for neighbours of the parent's position whose designation has the
    ''' same first word as the parent's, excluding the parent. When none match, arrChild is left as
    ''' passed in. An empty PID returns silently; any other invalid PID sets "Invalid PID!".
    ''' </summary>
    Public Sub GetChildren(ByVal strParentPid As String, ByRef arrChild() As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)
        Dim arrChildData(0) As String
        Dim arrChild2() As String
        Dim arrIDBData(0) As String
        Dim strlat As String = "", strlon As String = "", strChildDesignation As String = ""
        Dim iIdx As Short, i As Short
        If modCalcs.isValidPID(strParentPid) = True Then
            modIntData.GetIDBData(strParentPid, arrIDBData, intTimeOut, ErrMsg)
            If ErrMsg <> "" Then Exit Sub
            strChildDesignation = Trim(arrIDBData(2))
            strlat = Mid(arrIDBData(31), 2)
            strlon = Mid(arrIDBData(32), 2)

            GetNeighbor(strlat, strlon, arrChildData, intTimeOut, ErrMsg)
            If ErrMsg <> "" Then Exit Sub

            'Now need to filter out current parent from the returned PID's and keep them
            'with the child Designation.

            For i = LBound(arrChildData) To UBound(arrChildData)
                If InStr(arrChildData(i), "|") > 0 Then
                    ' Element 0 of GetNeighbor's output is always empty and fails the "|" test.
                    ' Field 3 holds the neighbour table's cell 4, the same cell GetParent matches.
                    arrChild2 = Split(arrChildData(i), "|")                         'Converts lineout to array
                    'If Neighbor_Designation ... (arrChild2(3)) contains Child_Designation ... (strChildDesignation) then process ... 
                    'Plus exclude parent PID ... (strParentPid)
                    If modCalcs.FirstWord(arrChild2(3)) = modCalcs.FirstWord(strChildDesignation) And _
                        arrChild2(0) <> strParentPid Then
                        ReDim Preserve arrChild(iIdx)
                        arrChild(iIdx) = arrChild2(0) & " " & Trim(arrChild2(3))
                        iIdx = iIdx + 1    'iIdx is the index for arrChild() array.
                    End If
                End If
            Next
        Else
            If Trim(strParentPid) = "" Then Exit Sub
            ErrMsg = ("Invalid PID!")

        End If
    End Sub

    ''' <summary>
    ''' Looks up points in batches of 10, keyed 1= to 10= in the request. Both arrays are used from
    ''' index 1 and must be sized by the caller. Each result is the 28 characters at position 30 of
    ''' the matching "&lt;p&gt;" piece. On error, earlier batches stay filled; at most 100 batches
    ''' are tried.
    ''' </summary>
    Public Sub GetIntStCo(ByRef arrLatLon27() As String, ByRef arrCtySt() As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)
        'Inputs:    arrLatLon27(); List of points for which state/county data is desired
        'Outputs:   arrCtySt(); Items in this array contain the state, county data.  
        '           Each item in the array is formatted like this: "NH, ROCKINGHAM"
        '           If an error occurs during the loop, the items already searched are returned.
        Dim arrWord() As String
        Dim i As Short, j As Short, m As Short
        Dim strLLPoints As String = ""
        Dim strGetReq As String = ""
        Dim strPoints As String = ""
        Dim strResult As String = ""
        With frmMain.Pb                                                     'Set the progress bar Max value
            .Maximum = UBound(arrLatLon27)
        End With
        'This DO loop allows rerunning this procedure for > 10 points.
        j = 1                           'j is the number of code rev completed
        Do
            strGetReq = "http://www.ngs.noaa.gov/CORS-Proxy/get_counties/getcounties?"
            strLLPoints = ""
            For i = 1 To 10                                                 'Cycle through the next 10 points
                strLLPoints = strLLPoints & i.ToString("##") & "=" _
                & arrLatLon27(i + m) & "&"
                If i + m = UBound(arrLatLon27) Then Exit For                'If reach the end of the array then get the final batch
            Next

            strGetReq = strGetReq & Microsoft.VisualBasic.Left(strLLPoints, Len(strLLPoints) - 1)      'Remove the trailing & on the last element of the array.
            GetIntData(strGetReq, strPoints, intTimeOut, 3, ErrMsg)
            If ErrMsg <> "" Then Exit Do
            arrWord = Split(strPoints, "<p>")
            ' Piece 0 is the text before the first "<p>".
            For i = 1 To 10
                If i + m > UBound(arrCtySt) Then Exit For
                arrCtySt(i + m) = Mid(arrWord(i), 30, 28)                   'Extract the state and county from the first line of string
            Next
            If i + m = UBound(arrLatLon27) Then Exit Do
            m = m + 10                              'Advance to the next group
            If i + m < frmMain.Pb.Maximum Then frmMain.Pb.Value = i + m
            If i + m > UBound(arrCtySt) Then Exit Do
            j = j + 1                               'j is the number of code rev completed
        Loop Until j > 100                              'The repeated looping here allows the program to handle more than 10 points
    End Sub


    ''' <summary>
    ''' Same as GetHORZProjects, for GPS_OBS rows.
    ''' </summary>
    Public Sub GetGPSProjects(ByRef strPID As String, ByRef strProjects As String, intTimeOut As Integer, _
    ByRef ErrMsg As String)
        Dim arrProjLine() As String
        Dim arrLine() As String
        Dim i As Short
        Dim strGET As String = "", strResult As String = "", strLink As String = ""

        strProjects = ""
        If strPID = "" Then Exit Sub
        strLink = ("http://www.ngs.noaa.gov/CORS-Proxy/retrieveMarkData/mark_sources?pid=" & strPID & "&title=GPS")
        GetIntData(strLink, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        strResult = UCase(strResult)
        If InStr(strResult, vbCrLf) > 0 Then
            arrProjLine = Split(strResult, vbCrLf)
        Else
            arrProjLine = Split(strResult, vbLf)
        End If
        For i = LBound(arrProjLine) To UBound(arrProjLine)
            If Microsoft.VisualBasic.Left(arrProjLine(i), 15) = ("<TR><TD>GPS_OBS") Then
                arrLine = Split(arrProjLine(i), "</TD><TD>")
                If InStr(1, strProjects, Trim(Microsoft.VisualBasic.Left(arrLine(2), 10)) & ", ") = 0 Then          'Removing duplicates
                    strProjects = strProjects & Trim(Microsoft.VisualBasic.Left(arrLine(2), 10)) & ", "
                End If
            End If
        Next
        If Microsoft.VisualBasic.Right(strProjects, 2) = ", " Then strProjects = Microsoft.VisualBasic.Left(strProjects, Len(strProjects) - 2)

    End Sub

    ''' <summary>
    ''' Returns one fixed-width "|"-separated line per neighbour from index 1; index 0 is empty.
    ''' Distances are divided by 1000 and shown with three decimals, e.g. 1234 becomes 1.234.
    ''' </summary>
    Public Sub GetNeighbor(ByVal strLat As String, ByVal strLon As String, ByRef arrNbrs() As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)

        Dim arrWord() As String, arrNbr() As String
        Dim i As Short, j As Short

        Dim strPIDTemp As String = "", strDesignationTemp As String = "", strOldDesignationTemp As String = ""
        Dim strVMNoTemp As String = "", strReferencedPIDTemp As String = "", strHistoricMarkerTemp As String = ""
        Dim strStampingTemp As String = "", strStabilityFactorTemp As String = "", strOpPositionTemp As String = ""
        Dim strAzDescTemp As String = "", strPOBTemp As String = "", strNetNameTemp As String = "", strValue As String = ""
        Dim dblDist As Double, dblAzimuth As Double, iRaz As Double, dblLamRad As Double, dblPhiRad As Double
        Dim dblNbrLat As Double, dblNbrLon As Double
        Dim strGETReq As String = "", strResult As String = ""
        Dim strNbrLon As String = "", strNbrLat As String = ""
        Dim strProlateSpheroid As String = ""
        Dim strAzDMS As String = ""

        strGETReq = ("http://www.ngs.noaa.gov/CORS-Proxy/neighbors41/get_neighbors41?" & _
                     "Lat=" & strLat & "&Lon=" & strLon)
        GetIntData(strGETReq, strResult, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        strResult = UCase(strResult)
        arrWord = Split(strResult, "<TR>")
        ' strLat goes into dblLamRad and strLon into dblPhiRad. GeoInv2 gets them in that order,
        ' with longitudes negated as in HHFromBoxScore.
        dblLamRad = modCalcs.DMSToRad(strLat)
        dblPhiRad = modCalcs.DMSToRad(strLon)
        j = 0                                                   'j = index for arrNbrs()
        ReDim arrNbrs(0)
        For i = LBound(arrWord) To UBound(arrWord)
            arrNbr = Split(arrWord(i), "<TD>")
            If UBound(arrNbr) = 16 Then
                strPIDTemp = RemoveHtmlCodes(arrNbr(1))
                strStampingTemp = RemoveHtmlCodes(arrNbr(2))
                strVMNoTemp = RemoveHtmlCodes(arrNbr(3))
                strAzDescTemp = RemoveHtmlCodes(arrNbr(4))
                strDesignationTemp = RemoveHtmlCodes(arrNbr(5))
                strOldDesignationTemp = RemoveHtmlCodes(arrNbr(6))
                strReferencedPIDTemp = RemoveHtmlCodes(arrNbr(7))
                strHistoricMarkerTemp = RemoveHtmlCodes(arrNbr(8))
                strStabilityFactorTemp = RemoveHtmlCodes(arrNbr(9))
                strOpPositionTemp = RemoveHtmlCodes(arrNbr(10))
                strPOBTemp = RemoveHtmlCodes(arrNbr(11))
                strValue = RemoveHtmlCodes(arrNbr(12))
                strNetNameTemp = RemoveHtmlCodes(arrNbr(13))
                strProlateSpheroid = RemoveHtmlCodes(arrNbr(14))
                strNbrLat = Mid(arrNbr(15), 2) : strNbrLat = RemoveHtmlCodes(strNbrLat)
                strNbrLon = Mid(arrNbr(16), 2) : strNbrLon = RemoveHtmlCodes(strNbrLon)

                dblNbrLat = modCalcs.DMSToRad(strNbrLat)
                dblNbrLon = modCalcs.DMSToRad(strNbrLon)
                j = j + 1
                ReDim Preserve arrNbrs(j)
                GeoInv2(dblLamRad, -dblPhiRad, dblNbrLat, -dblNbrLon, dblAzimuth, iRaz, dblDist, ErrMsg)
                modCalcs.RadToDMS(dblAzimuth, strAzDMS, 3, 0, False, True)
                ' Under 1 the points coincide closely enough that an azimuth has no meaning, so
                ' zero is shown.
                If dblDist < 1 Then strAzDMS = "000-00-00"
                arrNbrs(j) = Fmt3(strPIDTemp, 6) & "|" & modCalcs.Fmt(dblDist / 1000, "0.000") & "|" & _
                             Fmt3(strAzDMS, 9) & "|" & Fmt3(strAzDescTemp, 30) & "|" & _
                             Fmt3(strDesignationTemp, 6) & "|" & Fmt3(strOldDesignationTemp, 8) & "|" & _
                             Fmt3(strReferencedPIDTemp, 2) & "|" & Fmt3(strHistoricMarkerTemp, 2) & "|" & _
                             Fmt3(strStabilityFactorTemp, 1) & "|" & Fmt3(strOpPositionTemp, 6) & "|" & _
                             Fmt3(strPOBTemp, 8) & "|" & Fmt3(strValue, 2) & "|" & _
                             Fmt3(strNetNameTemp, 3) & "|" & Fmt3(strProlateSpheroid, 30)


            End If
        Next
    End Sub
    ''' <summary>
    ''' Requests neighbours for 100 points per call, comma-separated, over https. Results go into
    ''' arrNbrs in point order, one block of "|a|b|...|" lines per point, so arrNbrs must already
    ''' have a slot for every point. Retry rules match GetIDBDataForAll, but each retry is a single
    ''' attempt.
    ''' </summary>
    Public Sub GetNeighborsForAll(ByRef arrLat() As String, ByRef arrLon() As String, ByRef arrNbrs() As String, _
    ByRef ErrMsg As String)
        'Purpose:   This procedure downloads the neighbors of a list of positions.
        'Inputs:    arrLat(); latitudes of the points to process
        '           arrLon(); longitudes of the points to process
        'Output:    arrNbrs(); one block of neighbor lines per point

        Dim i As Integer, j As Integer, l As Integer, m As Integer, k As Integer
        Dim iIdx As Integer
        Dim strLatList As String = "", strLonList As String = ""
        Dim strNbrData As String = "", strGETReq As String = "", strResult As String = ""
        Dim iRetryCnt As Integer = 0
        Dim dblEndTime As Double

        j = 1
        Do
            strLatList = ""
            strLonList = ""
            strGETReq = ("https://www.ngs.noaa.gov/neighbors41/multi_neighbors?Lat=")
            For l = 0 To 99                 'cycle thru each item in the array until find a populated array element
                If Trim(arrLat(l + m)) <> "" Then
                    strLatList = strLatList & arrLat(l + m) & ","
                    strLonList = strLonList & arrLon(l + m) & ","
                End If
                iIdx = l
                If iIdx + m = UBound(arrLat) Then Exit For
            Next

            strLatList = Microsoft.VisualBasic.Left(strLatList, Len(strLatList) - 1)                  'Remove the trailing ","
            strLonList = Microsoft.VisualBasic.Left(strLonList, Len(strLonList) - 1)
            strGETReq = strGETReq & strLatList & "&Lon=" & strLonList
            GetIntData(strGETReq, strResult, gblTimeOut, 3, ErrMsg)
            'Download from the IDB
            If ErrMsg = "" Then
                strNbrData = strNbrData & strResult
            Else
                If InStr(1, ErrMsg, "null") > 0 Or InStr(ErrMsg, "Unable to connect") > 0 Then
                    Do
                        iRetryCnt = iRetryCnt + 10                  'This routine attempts to confirm whether the site is down.
                        'It is not meant to run for a long time.
                        frmMain.sbStatusBar.Items(0).Text = ("Unable to connect.  Retrying in " & iRetryCnt.ToString & " secs.")
                        dblEndTime = Microsoft.VisualBasic.Timer + iRetryCnt
                        Do Until Microsoft.VisualBasic.Timer >= dblEndTime Or Microsoft.VisualBasic.Timer < dblEndTime - iRetryCnt - 1 'Timer restarts at midnight
                        Loop
                        GetIntData(strGETReq, strResult, gblTimeOut, 0, ErrMsg)          'Get the data from the IDB for this chunk - if it contains no null, break the loop.
                        If ErrMsg = "" Then
                            strNbrData = strNbrData & strResult
                            iRetryCnt = 0
                            Exit Do
                        ElseIf iRetryCnt = 40 Then
                            GoTo FoundTroubleExit
                        End If
                    Loop
                Else
                    Exit Do                    'Hit the exit if error not null
                End If
            End If
            If ErrMsg <> "" Then Exit Sub
            If iIdx + m = UBound(arrLat) Then Exit Do
            If iIdx + m < frmMain.Pb.Maximum Then frmMain.Pb.Value = iIdx + m
            frmMain.sbStatusBar.Items(0).Text = (Str(m + 100) & " downloaded so far...")
            frmMain.Refresh()
            m = m + 100                                    'Advance to the next block of 100 points
            j = j + 1
        Loop Until j > 1000
FoundTroubleExit:

        ' Each "<p>" line starts a new point, so the first one raises k to 0.
        k = -1
        Dim arrNeighbors() As String = Split(strNbrData, vbLf)

        For i = LBound(arrNeighbors) To UBound(arrNeighbors)                'cycle thru the results
            If Microsoft.VisualBasic.Left(arrNeighbors(i), 3) = ("<p>") Then  'A new point starts here
                k = k + 1
            ElseIf Microsoft.VisualBasic.Left(arrNeighbors(i), 8) = ("<tr><td>") Then
                arrNeighbors(i) = Replace(arrNeighbors(i), "<tr><td>", "|")
                arrNeighbors(i) = Replace(arrNeighbors(i), "</td><td>", "|")
                arrNeighbors(i) = Replace(arrNeighbors(i), "</td></tr>", "|")
                arrNbrs(k) = arrNbrs(k) & arrNeighbors(i) & vbCrLf
            End If
        Next
    End Sub

    ''' <summary>
    ''' A plain case-sensitive substring test on the listing page; a failed request gives False.
    ''' </summary>
    Public Function isPhotoInIDB(ByRef strPID As String, ByRef strPhotoName As String, intTimeOut As Integer) As Boolean
        'Purpose:   Returns TRUE if strPhoto exists in the IDB.
        Dim strGETReq As String = ""
        Dim strResult As String = ""
        Dim ErrMsg As String = ""
        strGETReq = "http://www.ngs.noaa.gov/cgi-bin/get_image.prl?PROCESSING=list&PID=" & strPID
        GetIntData(strGETReq, strResult, intTimeOut, 3, ErrMsg)
        If InStr(1, strResult, strPhotoName) > 0 Then
            isPhotoInIDB = True
        Else
            isPhotoInIDB = False
        End If

    End Function

    ''' <summary>
    ''' Builds one fixed-width "|"-framed line per mark. Rows must split into exactly 9 pieces: the
    ''' empty text before the first cell plus 8 cells. arrMkList is untouched when no row qualifies,
    ''' and an empty reply with no error counts as an error.
    ''' </summary>
    Public Sub GetMkListByCO(ByRef strState As String, ByRef strCoFips As String, ByRef arrMkList() As String, _
    intTimeOut As Integer, ByRef ErrMsg As String)
        Dim strResult As String = "", lrow As Short, strGET As String = "", arrCOList() As String, arrWord() As String
        Dim i As Short
        lrow = -1
        strGET = ("http://www.ngs.noaa.gov/CORS-Proxy/retrieveMarkData/marks_by_county?state=" & strState & _
                  "&county=" & strCoFips)
        GetIntData(strGET, strResult, intTimeOut, 3, ErrMsg)
        If strResult = "" And ErrMsg = "" Then
            ErrMsg = "No data returned from NGSIDB"
        End If
        If ErrMsg <> "" Then Exit Sub

        'Format of UID, DESIGNATION,VM NO.,PID,ALIAS,COUNTRY,STATE,COUNTY_NAME,HT OF MON (METERS),
        '-----------------------------------------------------------------------------------------
        '/8851	C 32	PHOTO STATION B-2-2008         B-2-2008     FR5665  	US  SD  BROWN
        strResult = UCase(strResult)
        strResult = Replace(strResult, "<TR>", ("~"))
        strResult = Replace(strResult, "<TD>", ("|"))
        strResult = modIntData.RemoveHtmlCodes(strResult)
        arrCOList = Split(strResult, ("~"))
        modCalcs.SortStringList(arrCOList, 9)

        For i = LBound(arrCOList) To UBound(arrCOList)
            arrWord = Split(arrCOList(i), "|")
            If UBound(arrWord) = 8 Then
                lrow = lrow + 1
                ReDim Preserve arrMkList(lrow)
                ' A blank cell 3 becomes one space before padding.
                If Trim(arrWord(3)) = "" Then
                    arrWord(3) = " "
                End If
                arrMkList(lrow) = ("|" & arrWord(1) & "|" & Fmt3(arrWord(2), 30) & "|" & _
                                 Fmt3(arrWord(3), 13) & "|" & Fmt3(arrWord(4), 14) & "|" & _
                                 Fmt3(arrWord(5), 2) & "|" & Fmt3(arrWord(6), 2) & "|" & _
                                 Fmt3(arrWord(7), 30) & "|" & arrWord(8) & "|")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Strips line breaks (CRLF when present, else LF) and only the listed upper-case tags, so
    ''' callers upper-case the text first. When a closed debug form is present, everything from
    ''' "&lt;FORM ID=" on is removed.
    ''' </summary>
    Function RemoveHtmlCodes(ByRef strInput As String) As String
        Dim intStartForm As Integer, intEndForm As Integer
        Dim strTemp As String = ""
        If InStr(strInput, vbCrLf) > 0 Then
            strTemp = (Replace(strInput, vbCrLf, ""))
        Else
            strTemp = (Replace(strInput, vbLf, ""))
        End If
        strTemp = Replace(strTemp, "<BODY>", "")
        strTemp = Replace(strTemp, "<HEAD>", "")
        strTemp = Replace(strTemp, "<HTML>", "")
        strTemp = Replace(strTemp, "<PRE>", "")
        strTemp = Replace(strTemp, "<TABLE>", "")
        strTemp = Replace(strTemp, "<TBODY>", "")
        strTemp = Replace(strTemp, "<TD>", "")
        strTemp = Replace(strTemp, "<TH>", "")
        strTemp = Replace(strTemp, "<TITLE>", "")
        strTemp = Replace(strTemp, "<TR>", "")
        strTemp = Replace(strTemp, "</BODY>", "")
        strTemp = Replace(strTemp, "</HEAD>", "")
        strTemp = Replace(strTemp, "</HTML>", "")
        strTemp = Replace(strTemp, "</PRE>", "")
        strTemp = Replace(strTemp, "</TABLE>", "")
        strTemp = Replace(strTemp, "</TBODY>", "")
        strTemp = Replace(strTemp, "</TD>", "")
        strTemp = Replace(strTemp, "</TH>", "")
        strTemp = Replace(strTemp, "</THML>", "")
        strTemp = Replace(strTemp, "</TITLE>", "")
        strTemp = Replace(strTemp, "</TR>", "")
        strTemp = Replace(strTemp, "</TD>", "")
        strTemp = Replace(strTemp, "/TD>", "")
        strTemp = Replace(strTemp, "&NBSP;", "")
        If InStr(strTemp, "<FORM ID=") > 0 And InStr(strTemp, "DEBUG") > 0 Then
            intStartForm = InStr(strTemp, "<FORM ID=")
            intEndForm = InStr(intStartForm, strTemp, "</FORM>")
            If intEndForm > intStartForm Then strTemp = Microsoft.VisualBasic.Left(strTemp, intStartForm - 1)
        End If

        RemoveHtmlCodes = strTemp

    End Function

    ''' <summary>
    ''' Removes every lower-case "&lt;a href" opening tag up to its next "&gt;", and every
    ''' "&lt;/a&gt;", keeping the link text.
    ''' </summary>
    Function RemoveHyperlink(ByRef strInput As String) As String
        'Purpose:   Removes the hyperlink html tags in a body of text
        Dim strTemp As String = ""
        Dim i As Integer
        Dim intStartForm As Integer
        Dim intEndForm As Integer
        strTemp = strInput

        Do While InStr(strTemp, "<a href") > 0
            intStartForm = InStr(1, strTemp, "<a href")
            intEndForm = InStr(intStartForm, strTemp, ">")
            strTemp = (Microsoft.VisualBasic.Left(strTemp, intStartForm - 1) & Mid(strTemp, intEndForm + 1))
            strTemp = Replace(strTemp, "</a>", "")
            i = i + 1
        Loop
        RemoveHyperlink = strTemp
    End Function

    ''' <summary>
    ''' Fetches pages in blocks of 100 PIDs joined with "+", pausing 2 seconds between blocks, up to
    ''' 50 blocks. Text is appended to strPosData, so the caller clears it first. An array holding
    ''' only index 0 returns nothing. After an error, earlier blocks stay in strPosData.
    ''' </summary>
    Public Sub GetPosEllipHts(ByRef arrPids() As String, ByRef strPosData As String, intTimeOut As Integer, ByRef ErrMsg As String)
        Dim i As Short, j As Short, k As Short
        Dim strGETReq As String = "", strPartialResult As String = ""
        Dim strLatLine As String = "", dblEndTime As Double

        ErrMsg = ""
        If UBound(arrPids) <= 0 Then Exit Sub
        frmMain.sbStatusBar.Items(1).Text = ("Getting pos, hts, acc")
        j = 1
        Do
            strGETReq = "http://www.ngs.noaa.gov/cgi-bin/ds_pid_bb_list.prl?PIDS="
            strLatLine = ""
            For i = 0 To 99                                             'Cycle through the next 100 array positions
                If Trim(arrPids(i + k)) <> ("") Then                     'If position has a PID...
                    strLatLine = strLatLine & arrPids(i + k) & "+"       'Add the PID to the list.  Loop thru all 100 positions 
                End If
                If i + k = UBound(arrPids) Then Exit For                 'If reach the end of the array then get the final batch
            Next
            strGETReq = strGETReq & Microsoft.VisualBasic.Left(strLatLine, Len(strLatLine) - 1)
            GetIntData(strGETReq, strPartialResult, intTimeOut, 3, ErrMsg)              'Get the data from the IDB for this chunk
            If ErrMsg <> "" Then Exit Do                                        'Hit the exit if error not null
            strPosData = strPosData & strPartialResult                         'must append because it may be downloaded in more than one chunk.
            If i + k >= UBound(arrPids) Then Exit Do                           'Exit if fall short of 100 or end of array
            If i + k < frmMain.Pb.Maximum Then frmMain.Pb.Value = i + k           'Set the progress bar value in the event we do more than 1 dl
            frmMain.Refresh()
            k = k + 100                                               'Increment as a position above is incremented in blocks of 100
            dblEndTime = Microsoft.VisualBasic.Timer + 2
            Do Until Microsoft.VisualBasic.Timer >= dblEndTime Or Microsoft.VisualBasic.Timer < dblEndTime - 3 'Timer restarts at midnight
            Loop
            j = j + 1                                               'j is the count of pages retrieved
        Loop Until j > 50                                        'We could increase this loop limit in the event we have to download more than 5000 PIDs.
        ' LF-only replies are turned into CRLF.
        If InStr(1, strPosData, vbCr) = 0 Then strPosData = Replace(strPosData, vbLf, vbCrLf)
        frmMain.Pb.Visible = False
        frmMain.sbStatusBar.Items(0).Text = "" : frmMain.Refresh()
    End Sub

#Region "UpdateContribDatFile"
    ''' <summary>
    ''' Replaces Contrib.dat in SupportFilePath with the agency list; strStatusBar holds that file
    ''' path here. A reply of fewer than 4101 lines is taken as incomplete and the old file is kept.
    ''' Otherwise the old file goes to the recycle bin.
    ''' </summary>
    Public Sub UpdateContribDatFile(ByRef strResult As String, intTimeOut As Integer, ByRef ErrMsg As String)

        Dim strGETReq As String = "", arrContrb As String()
        Dim fnum As Short, i As Short, j As Short, s As String = ""
        Dim strData As String = "", strStatusBar As String = ""
        strResult = ("")
        ErrMsg = ""
        Cursor.Current = Cursors.WaitCursor

        'STEP 1: Get the CONTRIBUTING AGENCIES file from NGS
        frmMain.sbStatusBar.Items(0).Text = ("Contacting NGS IDB...")
        strGETReq = "http://www.ngs.noaa.gov/cgi-bin/get_contrib.prl"
        'Note the IDB is down every other Friday night from 6pm to 10:30pm. 
        GetIntData(strGETReq, strData, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        'Replace the old Contrib.dat file
        strStatusBar = (SupportFilePath & "Contrib.dat")
        arrContrb = Split(strData, vbLf)
        If UBound(arrContrb) < 4100 Then
            ErrMsg = ("Problem getting data from the NGS IDB." & vbCrLf & "Please try again later.")
            Exit Sub
        Else
            If IO.File.Exists(strStatusBar) Then
                frmMain.sbStatusBar.Items(0).Text = ("Moving old to recycle bin")
                FileIO.FileSystem.DeleteFile(strStatusBar, FileIO.UIOption.OnlyErrorDialogs, _
                                                  FileIO.RecycleOption.SendToRecycleBin)
            End If

            frmMain.sbStatusBar.Items(0).Text = ("Creating file")
            fnum = FreeFile()
            FileOpen(fnum, strStatusBar, OpenMode.Output)

            For i = LBound(arrContrb) To UBound(arrContrb)
                s = arrContrb(i)
                ' Drops the text from the first "(" at or after position 8, along with the spaces
                ' before it.
                If InStr(1, s, "(") > 0 Then s = RTrim(Microsoft.VisualBasic.Left(s, InStr(8, s, "(") - 1))
                ' Lines starting with "<" are markup. j counts the lines written, for the result
                ' message.
                If Microsoft.VisualBasic.Left(s, 1) <> "<" Then PrintLine(fnum, s) : j = j + 1
            Next
            FileClose(fnum)
            Cursor.Current = Cursors.Default
            frmMain.sbStatusBar.Items(0).Text = ("")
            strResult = ("Update complete!" & vbCrLf & Str(j) & " Agencys found.")

        End If

    End Sub
#End Region
#Region "UpdateCountryDatFile"
    ''' <summary>
    ''' Same as UpdateContribDatFile, for Country.dat, with a 3601-line minimum and upper-cased
    ''' text.
    ''' </summary>
    Public Sub UpdateCountryDatFile(ByRef strResult As String, intTimeOut As Integer, ByRef ErrMsg As String)

        Dim strGETReq As String = "", arrContrb() As String
        Dim fnum As Short, i As Short
        Dim strData As String = ""

        strResult = ("")
        ErrMsg = ""
        Cursor.Current = Cursors.WaitCursor

        'STEP 1: Get the COUNTRY CODES file from NGS
        strGETReq = "http://www.ngs.noaa.gov/cgi-bin/get_country.prl"
        'Note the IDB is down every other Friday night from 6pm to 10:30pm. 
        GetIntData(strGETReq, strData, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        strData = UCase(strData)

        ' A reply that is only markup and line breaks is reported as no data.
        If Replace(RemoveHtmlCodes(strData), vbLf, "") = "" Then
            ErrMsg = ("No data returned!")
            Exit Sub
        End If

        arrContrb = Split(strData, vbLf)
        If UBound(arrContrb) < 3600 Then
            ErrMsg = ("Problem getting data from the NGS IDB." & vbCrLf & "Please try again later.")
            Exit Sub
        Else

            If System.IO.File.Exists(SupportFilePath & ("Country.dat")) Then
                FileIO.FileSystem.DeleteFile(SupportFilePath & ("Country.dat"), FileIO.UIOption.OnlyErrorDialogs, _
                                                  FileIO.RecycleOption.SendToRecycleBin)
            End If

            arrContrb = Split(strData, vbLf)
            fnum = FreeFile()
            FileOpen(fnum, SupportFilePath & ("Country.dat"), OpenMode.Output)
            'arrContrb has the country code web page
            For i = LBound(arrContrb) To UBound(arrContrb)
                If Microsoft.VisualBasic.Left(arrContrb(i), 1) <> "<" Then
                    PrintLine(fnum, arrContrb(i))
                End If
            Next
            FileClose(fnum)

            Cursor.Current = Cursors.Default
            strResult = ("Update of country.dat file complete!")

        End If

    End Sub
#End Region

    ''' <summary>
    ''' Fetches datasheets in up to 10 blocks of 100 PIDs (1000 in all), comma-separated. Every
    ''' block is cut from "PROGRAM = " to before "*** retrieval complete.". A block without "PROGRAM
    ''' = " ends the call with an error, and earlier blocks stay in DShtData.
    ''' </summary>
    Public Sub GetIntDsdata1(ByRef arrPidList() As String, ByRef DShtData As String, _
    ByRef strDBVersion As String, intTimeOut As Integer, ByRef ErrMsg As String)
        'This subroutine accepts an array of PIDs and then
        'retrieves the datasheet information for all 
        'PIDs in the array in blocks of 100. The DB version line
        'is returned separately in strDBVersion.

        Dim phNum As Integer, phCount As Integer
        Dim DSEnd As Int32
        Dim strResult As String = ""
        Dim i As Short, j As Short, k As Short
        Dim strGETReq As String = ""
        Dim strPidList As String = ""

        DShtData = ""
        frmMain.Pb.Maximum = UBound(arrPidList)                        'Set the progress bar Max
        frmMain.Pb.Value = 0
        frmMain.sbStatusBar.Items(0).Text = (" Retrieving data...")

        Dim t1 As Integer = CInt(Microsoft.VisualBasic.Timer)
        Debug.Print("Start Time: " & Now.ToString("hh:mm:ss"))
        'Now download the stations defined by the user
        For i = 1 To 10
            'Recommended GetReq = "http://www.ngs.noaa.gov/cgi-bin/ds_mark.prl?PidBox=AF2501 AF2502 AF2503"
            strGETReq = "http://www.ngs.noaa.gov/cgi-bin/ds_mark.prl?PidBox="
            strPidList = ""
            For j = 0 To 99                                              'Cycle through the next 100 array positions
                If arrPidList(j + k) <> "" Then
                    strPidList = strPidList & arrPidList(j + k) & ","
                End If
                If j + k = UBound(arrPidList) Then Exit For
            Next

            strGETReq = strGETReq & Microsoft.VisualBasic.Left(strPidList, Len(strPidList) - 1)
            ' intRetrys = 1 means two attempts per block.
            GetIntData(strGETReq, strResult, intTimeOut, 1, ErrMsg)
            Debug.Print("Retrieving next: " & Now.ToString("hh:mm:ss"))

            If InStr(strResult, vbCr) = 0 And InStr(strResult, vbLf) > 0 Then
                strResult = Replace(strResult, vbLf, vbCrLf)
            End If

            phCount = InStr(strResult, "PROGRAM = ")
            If phCount > 0 Then
                strResult = Mid(strResult, phCount)
            Else
                ErrMsg = ("No datasheet data returned!" & vbCrLf & "Try again later.")
                Exit Sub
            End If

            phCount = InStr(strResult, "*** retrieval complete.")          'Strip the end of the data coming from the datasheet program
            If phCount > 0 Then
                strResult = Microsoft.VisualBasic.Left(strResult, phCount - 1)
            End If
            If ErrMsg <> "" Then Exit For
            DShtData = DShtData & strResult
            If j + k = UBound(arrPidList) Then Exit For
            k = k + 100                                        'Increment as position above is incremented in blocks of 100
            If j + k < frmMain.Pb.Maximum Then frmMain.Pb.Value = j + k
            frmMain.sbStatusBar.Items(0).Text = (Str(k) & " downloaded so far...")
        Next

        ' The version line is taken from the last block up to its LF and removed from all the
        ' text, so it appears only in strDBVersion.
        phCount = InStr(1, strResult, "PROGRAM =", Microsoft.VisualBasic.CompareMethod.Binary)
        If phCount > 0 Then
            phNum = InStr(phCount, strResult, vbLf, Microsoft.VisualBasic.CompareMethod.Binary)
        End If
        If phNum > phCount Then
            DSEnd = phNum - phCount + 1
            strDBVersion = Mid(strResult, phCount, DSEnd)
            DShtData = Replace(DShtData, strDBVersion, "")
        End If

        DShtData = RemoveHyperlink(DShtData)                            'Calls a function to remove unwanted HTML from argument passed

        Debug.Print("Retrieval comp: " & Now.ToString("hh:mm:ss"))

    End Sub


End Module
