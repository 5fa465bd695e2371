Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Small text, date, key and photo-name helpers shared by the forms, and the plain VB that takes
''' the place of the Win32 calls (ShellExecute, GetKeyState) so the program runs under Mono.
''' </summary>
Module modHelpers

    ''' <summary>ShellExecute show value for a normal window.</summary>
    Public Const SW_SHOWNORMAL As Integer = 1
    ''' <summary>The Ctrl bit of KeyEventArgs.KeyData \ &amp;H10000 (Shift 1, Ctrl 2, Alt 4).</summary>
    Public Const vbCtrlMask As Short = 2

    ''' <summary>The 16 compass points a horizon photo may face.</summary>
    Private ReadOnly arrCompass() As String = {"N", "NNE", "NE", "ENE", "E", "ESE", "SE", "SSE", "S", "SSW", "SW", "WSW", "W", "WNW", "NW", "NNW"}

    ''' <summary>
    ''' s padded on the right with spaces or cut to exactly width characters; Nothing gives
    ''' width spaces. Fixed-width records rely on the exact length.
    ''' </summary>
    Public Function Fmt3(s As String, width As Integer) As String
        Return Left(s & Space(width), width)
    End Function

    ''' <summary>
    ''' "YYYYMMDD" gives "Month d, yyyy" and "YYYYMM" gives "Month yyyy" (English month names),
    ''' e.g. "20120315" gives "March 15, 2012". Anything else comes back unchanged.
    ''' </summary>
    Public Function CnvDt(s As String) As String
        Dim dt As Date
        If modWriteDesc.isValidDate(Trim(s)) Then Return CnvDt2(s).ToString("MMMM d, yyyy", CultureInfo.InvariantCulture)
        If DateTime.TryParseExact(Trim(s), "yyyyMM", CultureInfo.InvariantCulture, DateTimeStyles.None, dt) Then
            Return dt.ToString("MMMM yyyy", CultureInfo.InvariantCulture)
        End If
        Return s
    End Function

    ''' <summary>
    ''' The date of a "YYYYMMDD" string; Nothing (1/1/0001) when s is not a valid date.
    ''' </summary>
    Public Function CnvDt2(s As String) As Date
        Dim dt As Date
        If modWriteDesc.isValidDate(Trim(s)) Then dt = DateTime.ParseExact(Trim(s), "yyyyMMdd", CultureInfo.InvariantCulture)
        Return dt
    End Function

    ''' <summary>
    ''' True when the last 7 characters of s are a military date DDMMMYY, e.g. "15MAR12".
    ''' </summary>
    Public Function IsMilDate(s As String) As Boolean
        Return CnvMilDtToDate(s) <> Nothing
    End Function

    ''' <summary>
    ''' The date of a military date DDMMMYY in the last 7 characters of s ("15MAR12" gives
    ''' 15 March 2012; years 30-99 are 1930-1999); Nothing when it is not one.
    ''' </summary>
    Public Function CnvMilDtToDate(s As String) As Date
        Dim dt As Date
        Dim strDt As String = Right(Trim(s), 7)
        If strDt Like "##[A-Za-z][A-Za-z][A-Za-z]##" Then
            DateTime.TryParseExact(strDt, "ddMMMyy", CultureInfo.InvariantCulture, DateTimeStyles.None, dt)
        End If
        Return dt
    End Function

    ''' <summary>
    ''' Splits s into its digits (NumPart) and its letters (AlphaPart): "GPS1234" gives "1234"
    ''' and "GPS". Other characters are dropped.
    ''' </summary>
    Public Sub GetAlphaNum(s As String, ByRef NumPart As String, ByRef AlphaPart As String)
        NumPart = Regex.Replace(If(s, ""), "[^0-9]", "")
        AlphaPart = Regex.Replace(If(s, ""), "[^A-Za-z]", "")
    End Sub

    ''' <summary>
    ''' False when s holds a control character, a character outside printable ASCII, or "|"
    ''' (the field separator of the exported files).
    ''' </summary>
    Public Function isValidCharacter(s As String) As Boolean
        Return Not Regex.IsMatch(If(s, ""), "[^\x20-\x7E]|\|")
    End Function

    ''' <summary>
    ''' The shape of a trimmed entry: each digit becomes "D", other characters stay, so
    ''' "3912.345" gives "DDDD.DDD".
    ''' </summary>
    Public Function Pattern(s As String) As String
        Return Regex.Replace(Trim(s), "[0-9]", "D")
    End Function

    ''' <summary>
    ''' Filters a key typed into a box. Control keys (backspace, Ctrl+C ...) pass. Enter moves to
    ''' the next control and is swallowed. Letters are upper-cased. A key the mode does not allow
    ''' beeps and is swallowed. Modes: 1 digits; 2 digits . - +; 3 letters, digits, space;
    ''' 4 letters, space; 5 letters, digits, space . -; 6 Y N; 7 N E S W; 8 (and any other) every
    ''' key: used for whole forms, it blocks nothing.
    ''' </summary>
    Public Sub CheckKeyPress(e As KeyPressEventArgs, Mode As Integer)
        Dim c As Char = e.KeyChar
        Dim strAllowed As String = ""
        If c = ChrW(13) Then
            ' Without a window manager (a test display) no form is active: take the focused one.
            Dim frm As Form = If(Form.ActiveForm, Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.ContainsFocus))
            If frm IsNot Nothing AndAlso frm.ActiveControl IsNot Nothing Then frm.SelectNextControl(frm.ActiveControl, True, True, True, True)
            e.Handled = True
            Exit Sub
        End If
        If Char.IsControl(c) Then Exit Sub
        Select Case Mode
            Case 1 : strAllowed = "[0-9]"
            Case 2 : strAllowed = "[0-9.+-]"
            Case 3 : strAllowed = "[A-Z0-9 ]"
            Case 4 : strAllowed = "[A-Z ]"
            Case 5 : strAllowed = "[A-Z0-9 .-]"
            Case 6 : strAllowed = "[YN]"
            Case 7 : strAllowed = "[NESW]"
        End Select
        If c >= "a"c And c <= "z"c Then c = Char.ToUpperInvariant(c)
        If strAllowed = "" OrElse Regex.IsMatch(c, "^" & strAllowed & "$") Then
            e.KeyChar = c
        Else
            Beep()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' True when an open form (hidden ones too) has the Name FormName, in any letter case.
    ''' </summary>
    Public Function IsFormLoaded(FormName As String) As Boolean
        For Each frm As Form In Application.OpenForms
            If String.Equals(frm.Name, FormName, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Opens file (a bare name is taken in dir) with the program the desktop has for it, e.g.
    ''' a .kml in Google Earth: through the shell on Windows, through xdg-open elsewhere. hwnd,
    ''' op, params and show are kept for the callers' sake. Returns 33 when the opener started
    ''' and, like the Win32 call, an error code of 32 or less otherwise (2: file not found,
    ''' 31: no program could be started).
    ''' </summary>
    Public Function ShellExecute(hwnd As Integer, op As String, file As String, params As String, dir As String, show As Integer) As Integer
        Dim strPath As String = file
        If InStr(file, "\") = 0 And InStr(file, "/") = 0 And Trim(dir) <> "" Then strPath = dir.TrimEnd("\"c, "/"c) & "\" & file
        If Not IO.File.Exists(strPath) Then Return 2
        Try
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                Process.Start(New ProcessStartInfo("xdg-open", """" & Path.GetFullPath(strPath.Replace("\", "/")) & """") With {.UseShellExecute = False})
            Else
                Process.Start(New ProcessStartInfo(strPath) With {.UseShellExecute = True, .Verb = op, .Arguments = If(params, "")})
            End If
            Return 33
        Catch ex As Exception
            Return 31
        End Try
    End Function

    ''' <summary>
    ''' True for a photo file name as the program builds it: [PID-]DESIG-TYPE-YYYYMMDD.jpg, with
    ''' the designation in capitals and "_" for spaces, TYPE 1 (close-up), 2 (eye level),
    ''' 3 (horizon) with an optional compass point (3NNE) or V, and a real date, e.g.
    ''' "AB1234-PINE_HILL-3N-20120315.jpg". A folder in front of the name is ignored.
    ''' </summary>
    Public Function IsValidPhotoName(name As String) As Boolean
        Dim strName As String = Mid(name, Math.Max(InStrRev(name, "\"), InStrRev(name, "/")) + 1)
        Dim Parsed() As String
        Dim strType As String
        If LCase(Right(strName, 4)) <> ".jpg" Then Return False
        strName = Left(strName, Len(strName) - 4)
        ' A name FixPicName would change (lower case, spaces, "~", illegal characters) fails.
        If FixPicName(strName) <> strName & ".jpg" Then Return False
        Parsed = Split(strName, "-")
        If UBound(Parsed) = 3 Then
            If Not isValidPID(Parsed(0)) Then Return False
            Parsed = Parsed.Skip(1).ToArray()
        ElseIf UBound(Parsed) <> 2 OrElse isValidPID(Parsed(0)) Then
            Return False
        End If
        strType = Parsed(1)
        If Parsed(0) = "" Then Return False
        If Not (strType = "1" Or strType = "2" Or strType = "V" Or strType = "3" Or
                (Left(strType, 1) = "3" And Array.IndexOf(arrCompass, Mid(strType, 2)) >= 0)) Then Return False
        Return modWriteDesc.isValidDate(Parsed(2))
    End Function

    ''' <summary>
    ''' A photo name put right: upper case, spaces to "_", "~", control characters and those a
    ''' Windows file name cannot hold dropped, and the extension (.JPG, .bmp ...) replaced by
    ''' ".jpg".
    ''' </summary>
    Public Function FixPicName(name As String) As String
        Dim strName As String = UCase(Trim(name)).Replace(" ", "_")
        strName = Regex.Replace(strName, "[\x00-\x1F\\/:*?""<>|~]", "")
        Return Regex.Replace(strName, "\.[A-Z0-9]{1,4}$", "") & ".jpg"
    End Function

    ''' <summary>
    ''' The distinct PIDs found in the names of the *.jpg files of Dir, sorted. ErrMsg is set when
    ''' the folder cannot be read or no name holds a PID.
    ''' </summary>
    Public Sub GetPIDsFromPhotoNames(Dir As String, ByRef arrPID() As String, ByRef ErrMsg As String)
        Dim arrFile() As String = Nothing
        Dim intCount As Integer
        arrPID = New String() {""}
        GetFileList(Dir, "jpg", arrFile, intCount, False, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        Dim arrFound() As String = arrFile.Select(Function(f) FindPid(f)).Where(Function(p) p <> "").Distinct().OrderBy(Function(p) p, StringComparer.Ordinal).ToArray()
        If arrFound.Length = 0 Then
            ErrMsg = "No photos found in this directory!" & vbCrLf & Dir
        Else
            arrPID = arrFound
        End If
    End Sub

    ''' <summary>
    ''' The names (without folder) of the *.jpg files of Dir whose name holds PID, sorted;
    ''' {""} when there are none.
    ''' </summary>
    Public Sub GetPhotoFileListByPID(Dir As String, PID As String, ByRef arr() As String)
        Dim arrFile() As String = Nothing
        Dim intCount As Integer
        Dim ErrMsg As String = ""
        GetFileList(Dir, "jpg", arrFile, intCount, False, ErrMsg)
        arr = Array.FindAll(arrFile, Function(f) f <> "" AndAlso FindPid(f) = UCase(Trim(PID)))
        If arr.Length = 0 Then arr = New String() {""}
    End Sub

End Module

Partial Module modWriteDesc

    ''' <summary>
    ''' s with every NUL character turned into a space, so fixed-width fields keep their length;
    ''' Nothing gives "".
    ''' </summary>
    Public Function RemNull(s As String) As String
        If s Is Nothing Then Return ""
        Return s.Replace(ChrW(0), " "c)
    End Function

    ''' <summary>
    ''' True when s is exactly 8 digits forming a real date YYYYMMDD.
    ''' </summary>
    Public Function isValidDate(s As String) As Boolean
        Dim dt As Date
        Return s Like "########" AndAlso DateTime.TryParseExact(s, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, dt)
    End Function

    ''' <summary>
    ''' Stands in for the Win32 call: 1 when the lock key vk (&amp;H14 Caps Lock, &amp;H90 Num
    ''' Lock, &amp;H91 Scroll Lock) is on, else 0.
    ''' </summary>
    Public Function GetKeyState(vk As Integer) As Short
        Try
            Return If(Control.IsKeyLocked(CType(vk, Keys)), 1S, 0S)
        Catch ex As Exception
            Return 0S
        End Try
    End Function

End Module
