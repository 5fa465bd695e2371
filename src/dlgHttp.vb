''' <summary>
''' Shows a status dialog while it downloads an HTTP resource to a local file. The caller sets
''' strURL and strHttpFile before calling StartHttpDownload. That method copies the response stream
''' to the file in chunks, updates the progress bar and label after each chunk, then closes the
''' dialog. It returns True on success, or False after reporting the error.
''' </summary>
Public Class dlgHttp

    Public strHttpFile As String
    Public strURL As String

    Public Function StartHttpDownload() As Boolean
        Dim BytesRead As Integer
        Dim Buffer(999) As Byte
        ' Display the status form...
        Me.Show()
        Dim OutStream As IO.FileStream = Nothing
        Dim InStream As IO.Stream = Nothing

        Try
            pbrPercent.Value = 0

            Dim req As System.Net.HttpWebRequest = DirectCast(System.Net.WebRequest.Create(strURL), Net.HttpWebRequest)
            ' The Timeout setting is in seconds and is converted to milliseconds, so "60" gives
            ' 60000; the next line raises anything lower, so a stored "30" still waits 60 seconds.
            req.Timeout = Val(GetSetting(My.Application.Info.Title, "Settings", "Timeout", "60")) * 1000
            If req.Timeout < 60000 Then req.Timeout = 60000
            req.UserAgent = "Mozilla/5.0 (Windows; U; MSIE 9.0; Windows NT 9.0; en-US)"
            req.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials

            Label2.Text = "Establishing connection..."
            Dim res As System.Net.HttpWebResponse = DirectCast(req.GetResponse(), System.Net.HttpWebResponse)
            WriteToLog(gblArrLogFName(2), "Downloading " & strHttpFile & "...")
            Me.Refresh()

            OutStream = New IO.FileStream(strHttpFile, IO.FileMode.Create)
            InStream = req.GetResponse.GetResponseStream
            ' ContentLength is -1 when the server sends no length, and the bar's maximum then
            ' stays as it was.
            If res.ContentLength >= 0 Then pbrPercent.Maximum = res.ContentLength

            Do
                ' Read returns 0 at end of stream, which ends the loop after one final zero-byte
                ' write.
                BytesRead = InStream.Read(Buffer, 0, 1000)
                OutStream.Write(Buffer, 0, BytesRead)

                ' Clamping keeps Value from passing Maximum, which ProgressBar rejects; this
                ' happens when the length is unknown or more bytes arrive than were declared.
                If pbrPercent.Value + BytesRead <= pbrPercent.Maximum Then
                    pbrPercent.Value += BytesRead
                Else
                    pbrPercent.Value = pbrPercent.Maximum
                End If

                ' Dividing by 1024 and rounding with CInt turns 51200 bytes into "50kb".
                Label2.Text = CStr(CInt(pbrPercent.Value / 1024)) & "kb of " & _
                              CStr(CInt(res.ContentLength / 1024)) & "kb"
                Me.Refresh()
                ' Allow the system to respond...
                Application.DoEvents()

            Loop While (BytesRead <> 0)

            pbrPercent.Value = pbrPercent.Maximum
            InStream.Close()
            OutStream.Close()

            Label1.Text = "Download complete."
            WriteToLog("log.txt", "Downloaded " & strHttpFile & "...")

            Me.Close()
            StartHttpDownload = True
        Catch
            ' The bare Catch leaves the error details in Err. Each stream is closed only if it was
            ' opened before the failure.
            WriteToLog("log.txt", "ERROR " & Err.Description & ", " & Err.Number)
            If OutStream IsNot Nothing Then OutStream.Close()
            If InStream IsNot Nothing Then InStream.Close()
            MsgBox(Err.Description)
            Me.Close()
            StartHttpDownload = False
        End Try

    End Function

End Class
