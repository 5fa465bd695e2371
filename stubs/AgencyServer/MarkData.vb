' Part of the stand-in for the agency's web services (see Program.vb): the fictional mark data set
' and the geodesy the answers are computed with.
Imports System.IO

''' <summary>
''' Holds the rows of marks.txt: MARK rows (one Dictionary per mark, keyed by column name), HIST rows
''' (history per PID, oldest first), PHOTO rows (with JPEG bytes drawn at start) and ELEV rows (heights per PID).
''' </summary>
Module MarkData
    Public Marks As New List(Of Dictionary(Of String, String))
    Public Hist As New List(Of Dictionary(Of String, String))
    Public Photos As New List(Of Dictionary(Of String, String))
    Public PhotoBytes As New Dictionary(Of String, Byte())
    Public Agencies As New List(Of Dictionary(Of String, String))
    Public Codes As New List(Of Dictionary(Of String, String))
    Public Elevs As New List(Of Dictionary(Of String, String))

    ''' <summary>Reads the data file; the first row of each table names its columns.</summary>
    Sub Load(strFile As String)
        Dim cols As New Dictionary(Of String, String())
        For Each strLine As String In File.ReadAllLines(strFile)
            If strLine.Trim = "" OrElse strLine.StartsWith("#") Then Continue For
            Dim f() As String = strLine.Split("|"c)
            If Not cols.ContainsKey(f(0)) Then
                cols(f(0)) = f
                Continue For
            End If
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For i As Integer = 1 To cols(f(0)).Length - 1
                d(cols(f(0))(i)) = If(i < f.Length, f(i).Trim, "")
            Next
            Select Case f(0)
                Case "MARK" : Marks.Add(d)
                Case "HIST" : Hist.Add(d)
                Case "PHOTO" : Photos.Add(d) : PhotoBytes(d("IID")) = DrawPhoto(d)
                Case "AGENCY" : Agencies.Add(d)
                Case "CODE" : Codes.Add(d)
                Case "ELEV" : Elevs.Add(d)
            End Select
        Next
        Hist.Sort(Function(a, b) String.CompareOrdinal(a("PID") & a("DATE"), b("PID") & b("DATE")))
    End Sub

    ''' <summary>A small real JPEG: the photo's colour with its file name written on it.</summary>
    Private Function DrawPhoto(d As Dictionary(Of String, String)) As Byte()
        Using bmp As New Bitmap(160, 120), g As Graphics = Graphics.FromImage(bmp), ms As New MemoryStream
            g.Clear(Color.FromName(d("COLOR")))
            g.DrawString(d("PID") & " " & d("IID"), New Font(FontFamily.GenericSansSerif, 12), Brushes.White, 8, 48)
            bmp.Save(ms, Imaging.ImageFormat.Jpeg)
            Return ms.ToArray
        End Using
    End Function

    ''' <summary>Text of a CODE row (KIND, VALUE), or the value itself when none is listed.</summary>
    Function CodeText(strKind As String, strValue As String) As String
        Dim c = Codes.FirstOrDefault(Function(r) r("KIND") = strKind AndAlso r("VALUE") = strValue)
        Return If(c Is Nothing, strValue, c("TEXT"))
    End Function

    ''' <summary>Full name of an agency code, or the code itself.</summary>
    Function AgencyName(strCode As String) As String
        Dim c = Agencies.FirstOrDefault(Function(r) r("CODE") = strCode)
        Return If(c Is Nothing, strCode, c("NAME"))
    End Function

    ''' <summary>The MARK row for strPID (case-insensitive), or Nothing.</summary>
    Function FindMark(strPID As String) As Dictionary(Of String, String)
        Return Marks.FirstOrDefault(Function(m) String.Equals(m("PID"), Trim(strPID), StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' Packed DMS to degrees. Accepts an optional hemisphere letter (N/S/E/W) and, by the number of
    ''' digits before the point, DDMMSS / DDDMMSS (6-7 digits) or DDMM / DDDMM with decimal minutes
    ''' (4-5 digits). Raises ArgumentException for anything else.
    ''' </summary>
    Function PackedToDeg(ByVal s As String) As Double
        Dim sign As Double = 1
        s = Trim(UCase(s))
        If s <> "" AndAlso "NSEW".Contains(s(0)) Then
            If s(0) = "S"c Then sign = -1
            s = s.Substring(1)
        End If
        Dim intPart As String = s.Split("."c)(0)
        Dim dblVal As Double
        If intPart = "" OrElse Not intPart.All(Function(c) Char.IsDigit(c)) OrElse
           Not Double.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, dblVal) Then
            Throw New ArgumentException("bad angle '" & s & "'")
        End If
        Dim frac As String = s.Substring(intPart.Length)
        Dim fracVal As Double = If(frac.Length > 1, Double.Parse("0" & frac, Globalization.CultureInfo.InvariantCulture), 0)
        Select Case intPart.Length
            Case 6, 7
                Dim deg As Integer = CInt(intPart.Substring(0, intPart.Length - 4))
                Dim mn As Integer = CInt(intPart.Substring(intPart.Length - 4, 2))
                Dim sec As Double = CInt(intPart.Substring(intPart.Length - 2)) + fracVal
                If mn > 59 OrElse sec >= 60 Then Throw New ArgumentException("bad angle '" & s & "'")
                Return sign * (deg + mn / 60.0 + sec / 3600.0)
            Case 4, 5
                Dim deg As Integer = CInt(intPart.Substring(0, intPart.Length - 2))
                Dim mn As Double = CInt(intPart.Substring(intPart.Length - 2)) + fracVal
                If mn >= 60 Then Throw New ArgumentException("bad angle '" & s & "'")
                Return sign * (deg + mn / 60.0)
            Case Else
                Throw New ArgumentException("bad angle '" & s & "'")
        End Select
    End Function

    ''' <summary>Degrees to "DD MM SS.sssss" (intDegDigits = 2 or 3, 5 decimals of seconds).</summary>
    Function DegToSpacedDMS(dblDeg As Double, intDegDigits As Integer) As String
        Dim totSec As Double = Math.Round(Math.Abs(dblDeg) * 3600.0, 5)
        Dim d As Integer = CInt(Math.Floor(totSec / 3600.0))
        Dim m As Integer = CInt(Math.Floor((totSec - d * 3600.0) / 60.0))
        Dim s As Double = totSec - d * 3600.0 - m * 60.0
        Return d.ToString(New String("0"c, intDegDigits)) & " " & m.ToString("00") & " " &
               s.ToString("00.00000", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Latitude of a mark in degrees (north positive).</summary>
    Function LatOf(m As Dictionary(Of String, String)) As Double
        Return PackedToDeg(m("NAD83LAT"))
    End Function

    ''' <summary>Longitude of a mark in degrees, west positive as the data and the program keep it.</summary>
    Function LonWOf(m As Dictionary(Of String, String)) As Double
        Dim s As String = m("NAD83LON")
        Return If(s.StartsWith("E"), -1, 1) * Math.Abs(PackedToDeg(s))
    End Function

    ''' <summary>
    ''' Vincenty inverse on GRS 80. Latitudes north positive, longitudes WEST positive, in degrees.
    ''' Returns the distance in metres and the forward azimuth 1 → 2 in degrees from north.
    ''' </summary>
    Sub Inverse(lat1 As Double, lonW1 As Double, lat2 As Double, lonW2 As Double, ByRef dist As Double, ByRef az As Double)
        Const a As Double = 6378137.0, f As Double = 1 / 298.257222101
        Dim b As Double = a * (1 - f), rad As Double = Math.PI / 180
        Dim L As Double = (lonW1 - lonW2) * rad                         'east-positive difference
        Dim U1 As Double = Math.Atan((1 - f) * Math.Tan(lat1 * rad)), U2 As Double = Math.Atan((1 - f) * Math.Tan(lat2 * rad))
        Dim sinU1 = Math.Sin(U1), cosU1 = Math.Cos(U1), sinU2 = Math.Sin(U2), cosU2 = Math.Cos(U2)
        Dim lam As Double = L, lamP As Double, sinSig, cosSig, sig, sinAlp, cos2Alp, cos2SigM As Double
        Dim iter As Integer = 0
        If lat1 = lat2 AndAlso lonW1 = lonW2 Then dist = 0 : az = 0 : Exit Sub
        Do
            Dim sinLam = Math.Sin(lam), cosLam = Math.Cos(lam)
            sinSig = Math.Sqrt((cosU2 * sinLam) ^ 2 + (cosU1 * sinU2 - sinU1 * cosU2 * cosLam) ^ 2)
            cosSig = sinU1 * sinU2 + cosU1 * cosU2 * cosLam
            sig = Math.Atan2(sinSig, cosSig)
            sinAlp = cosU1 * cosU2 * sinLam / sinSig
            cos2Alp = 1 - sinAlp * sinAlp
            cos2SigM = If(cos2Alp = 0, 0, cosSig - 2 * sinU1 * sinU2 / cos2Alp)
            Dim C As Double = f / 16 * cos2Alp * (4 + f * (4 - 3 * cos2Alp))
            lamP = lam
            lam = L + (1 - C) * f * sinAlp * (sig + C * sinSig * (cos2SigM + C * cosSig * (-1 + 2 * cos2SigM * cos2SigM)))
            iter += 1
        Loop While Math.Abs(lam - lamP) > 0.000000000001 AndAlso iter < 200
        Dim uSq As Double = cos2Alp * (a * a - b * b) / (b * b)
        Dim AA As Double = 1 + uSq / 16384 * (4096 + uSq * (-768 + uSq * (320 - 175 * uSq)))
        Dim BB As Double = uSq / 1024 * (256 + uSq * (-128 + uSq * (74 - 47 * uSq)))
        Dim dSig As Double = BB * sinSig * (cos2SigM + BB / 4 * (cosSig * (-1 + 2 * cos2SigM * cos2SigM) -
                             BB / 6 * cos2SigM * (-3 + 4 * sinSig * sinSig) * (-3 + 4 * cos2SigM * cos2SigM)))
        dist = b * AA * (sig - dSig)
        az = Math.Atan2(cosU2 * Math.Sin(lam), cosU1 * sinU2 - sinU1 * cosU2 * Math.Cos(lam)) / rad
        If az < 0 Then az += 360
    End Sub
End Module
