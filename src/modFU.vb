Imports System.IO

''' <summary>
''' File and form utilities. Errors come back through ErrMsg, which is "" on success; none of the
''' file routines raises. Paths may use "\" or "/" (the program runs under MONO_IOMAP=all).
''' </summary>
Partial Module modFU

    ''' <summary>
    ''' Reads File into arr, one line per element from index 0. Lines may end in CRLF, LF or CR;
    ''' the terminator of the last line leaves no empty element behind. FileType returns "UNIX"
    ''' when the file's lines end in LF alone, else "DOS". On error arr is {""} and ErrMsg is set.
    ''' </summary>
    Public Sub FTA(File As String, ByRef arr() As String, Optional ByRef FileType As String = "", Optional ByRef ErrMsg As String = "")
        Dim strText As String = ""
        ErrMsg = ""
        arr = New String() {""}
        FTS(File, strText, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        If InStr(strText, vbLf) > 0 And InStr(strText, vbCrLf) = 0 Then FileType = "UNIX" Else FileType = "DOS"
        strText = strText.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf)
        If strText.EndsWith(vbLf) Then strText = strText.Substring(0, strText.Length - 1)
        arr = strText.Split(CChar(vbLf))
    End Sub

    ''' <summary>
    ''' Writes arr to File, replacing it, each element followed by LF when FileType is "UNIX" and
    ''' by CRLF otherwise. When N is above 0 and arr has more than N elements, the elements are
    ''' also written N at a time to name_1.ext, name_2.ext ... beside File (PID lists for batch
    ''' requests).
    ''' </summary>
    Public Sub ATF(File As String, ByRef arr() As String, Optional FileType As String = "DOS", Optional ByRef ErrMsg As String = "", Optional N As Integer = 0)
        Dim strEol As String = If(UCase(FileType) = "UNIX", vbLf, vbCrLf)
        Dim i As Integer
        ErrMsg = ""
        If arr Is Nothing Then arr = New String() {""}
        Try
            IO.File.WriteAllText(File, String.Join(strEol, arr) & strEol)
            If N > 0 And arr.Length > N Then
                For i = 0 To (arr.Length - 1) \ N
                    IO.File.WriteAllText(GetPathFNameWOExt(File) & "_" & (i + 1) & Mid(File, Len(GetPathFNameWOExt(File)) + 1), _
                                         String.Join(strEol, arr, i * N, Math.Min(N, arr.Length - i * N)) & strEol)
                Next
            End If
        Catch ex As Exception
            ErrMsg = "Unable to write " & File & ": " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Reads the whole of File into Contents (UTF-8, or as its byte order mark says).
    ''' </summary>
    Public Sub FTS(File As String, ByRef Contents As String, ByRef ErrMsg As String)
        ErrMsg = ""
        Try
            Contents = IO.File.ReadAllText(File)
        Catch ex As Exception
            Contents = ""
            ErrMsg = "Unable to read " & File & ": " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Writes Contents to File exactly as given (UTF-8 without byte order mark), replacing it.
    ''' </summary>
    Public Sub STF(File As String, Contents As String, ByRef ErrMsg As String)
        ErrMsg = ""
        Try
            IO.File.WriteAllText(File, Contents)
        Catch ex As Exception
            ErrMsg = "Unable to write " & File & ": " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Lists the *.Ext files of Dir, sorted by name, as Dir &amp; "\" &amp; name (FullPath) or as bare
    ''' names. Count is the number found. None found: arr is {""}, Count 0 and ErrMsg says so.
    ''' </summary>
    Public Sub GetFileList(Dir As String, Ext As String, ByRef arr() As String, ByRef Count As Integer, FullPath As Boolean, ByRef ErrMsg As String)
        ErrMsg = ""
        Count = 0
        arr = New String() {""}
        Try
            Dim arrFound() As String = Directory.GetFiles(Dir, "*." & Ext)
            If arrFound.Length = 0 Then
                ErrMsg = "No ." & Ext & " files found in " & Dir
                Exit Sub
            End If
            RemPathFromFileArray(arrFound, ErrMsg)
            Array.Sort(arrFound, StringComparer.Ordinal)
            If FullPath Then arrFound = Array.ConvertAll(arrFound, Function(f) Dir.TrimEnd("\"c, "/"c) & "\" & f)
            arr = arrFound
            Count = arr.Length
        Catch ex As Exception
            ErrMsg = "Unable to list " & Dir & ": " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Reduces each element of arr to its file name, dropping the folder part ("\" or "/").
    ''' </summary>
    Public Sub RemPathFromFileArray(ByRef arr() As String, ByRef ErrMsg As String)
        Dim i As Integer
        ErrMsg = ""
        If arr Is Nothing Then ErrMsg = "No file names!" : Exit Sub
        For i = 0 To UBound(arr)
            arr(i) = Mid(arr(i), Math.Max(InStrRev(arr(i), "\"), InStrRev(arr(i), "/")) + 1)
        Next
    End Sub

    ''' <summary>
    ''' The path without its extension: "C:\a\b.gpx" gives "C:\a\b". A dot in a folder name is
    ''' not taken for an extension.
    ''' </summary>
    Public Function GetPathFNameWOExt(f As String) As String
        Dim k As Integer = InStrRev(f, ".")
        If k <= Math.Max(InStrRev(f, "\"), InStrRev(f, "/")) Then Return f
        Return Left(f, k - 1)
    End Function

    ''' <summary>
    ''' Copies the non-blank elements of arrIn to arrOut in their order, duplicates kept. When
    ''' every element is blank arrOut is {""}.
    ''' </summary>
    Public Sub RemBlanksInArray(ByRef arrIn() As String, ByRef arrOut() As String, ByRef ErrMsg As String)
        ErrMsg = ""
        arrOut = New String() {""}
        If arrIn Is Nothing Then ErrMsg = "No array!" : Exit Sub
        Dim arrKept() As String = Array.FindAll(arrIn, Function(s) Trim(s) <> "")
        If arrKept.Length > 0 Then arrOut = arrKept
    End Sub

    ''' <summary>
    ''' Appends a time-stamped line to LogFile; a bare file name is taken in gblAppDataFolder.
    ''' A log that cannot be written is skipped, and the caller's Err stays as it was.
    ''' </summary>
    Public Sub WriteToLog(LogFile As String, Msg As String)
        Dim exCaller As Exception = Err.GetException()
        If Trim(LogFile) = "" Then Exit Sub
        If InStr(LogFile, "\") = 0 And InStr(LogFile, "/") = 0 Then LogFile = gblAppDataFolder & LogFile
        Try
            IO.File.AppendAllText(LogFile, Format(Now, "yyyy-MM-dd HH:mm:ss") & "  " & Msg & vbCrLf)
        Catch ex As Exception
        End Try
        If exCaller IsNot Nothing Then Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(exCaller)
    End Sub

    ''' <summary>
    ''' The name of the user running the program.
    ''' </summary>
    Public Function GetUserName() As String
        Return Environment.UserName
    End Function

    ''' <summary>
    ''' Blanks every text box of frm, also inside group boxes and panels, and (blnClearCombos)
    ''' the text of every combo box, whose items stay. Check boxes and option buttons keep their
    ''' state.
    ''' </summary>
    Public Sub ClearAform(frm As Form, blnClearCombos As Boolean)
        For Each ctl As Control In AllControls(frm)
            If TypeOf ctl Is TextBoxBase Then
                ctl.Text = ""
            ElseIf blnClearCombos And TypeOf ctl Is ComboBox Then
                CType(ctl, ComboBox).SelectedIndex = -1
                ctl.Text = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unchecks every check box of frm, also inside group boxes and panels.
    ''' </summary>
    Public Sub ClearCheckBoxes(frm As Form)
        For Each ctl As Control In AllControls(frm)
            If TypeOf ctl Is CheckBox Then CType(ctl, CheckBox).Checked = False
        Next
    End Sub

    ''' <summary>
    ''' The controls of parent, and of the group boxes, panels, tab controls and containers in it
    ''' at every depth. The parts inside a combo box or up-down box are not listed.
    ''' </summary>
    Private Function AllControls(parent As Control) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each ctl As Control In parent.Controls
            lst.Add(ctl)
            If TypeOf ctl Is GroupBox Or TypeOf ctl Is Panel Or TypeOf ctl Is TabControl Or TypeOf ctl Is ContainerControl Then
                lst.AddRange(AllControls(ctl))
            End If
        Next
        Return lst
    End Function

End Module
