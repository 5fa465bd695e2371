' Part of the stand-in for the agency's web services (see Program.vb): the HTTP proxy side. It answers
' the www.ngs.noaa.gov, www.google.com and www2.census.gov URLs OblaLor calls, computing every page from
' the marks of MarkData in the layout the program's parsers cut at.
Imports System.Net
Imports System.Text

''' <summary>
''' An HttpListener on 127.0.0.1 used as an HTTP proxy: the request line carries the absolute URL, and
''' the answer is chosen by host and path. Query keys are case-insensitive and "+" is a space. Bad input
''' is answered 200 with a body "ERROR: message", as the program reads errors; an unknown URL is a 404.
''' </summary>
Module WebAnswers
    Private Const NGS As String = "www.ngs.noaa.gov"
    Private ReadOnly E1Cols() As String = {"UID", "DESIGNATION", "VM NO.", "PID", "ALIAS", "COUNTRY", "STATE", "COUNTY_NAME",
        "SETTING_AGENCY", "SETTING_DATE", "RECOVERY_DATE", "RECOVERY_AGENCY", "CONDITION", "SAT_USE", "MARKER_TYPE",
        "MAGNETIC_CODE", "STABILITY", "SETTING_CODE", "SPEC_SET_PHRASE", "LOGO", "STAMPING", "UDG_MARK_TYPE", "UDG_MAG_CODE",
        "UDG_STABILITY", "UDG_SET_CODE", "UDG_SET_DATE", "ROD_PIPE_DEPTH", "SLEEVE_DEPTH", "NAD27LAT", "NAD27LON", "NAD83LAT",
        "NAD83LON", "POS_SOURCE", "POS_QUALITY", "POS_TECH", "FPR_CODE", "FPR_DIST"}
    Private ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
    Public NeighbourRadius As Double = 2000                          'metres

    ''' <summary>Starts listening on 127.0.0.1:intPort; each request is answered on a pool thread.</summary>
    Sub Start(intPort As Integer)
        Dim l As New HttpListener
        ' A wildcard host prefix: proxied requests name the agency's hosts, not 127.0.0.1. Requests
        ' that did not come from this machine are refused below.
        l.Prefixes.Add("http://*:" & intPort & "/")
        l.Start()
        Dim t As New Threading.Thread(Sub()
                                          Do
                                              Dim ctx As HttpListenerContext = l.GetContext()
                                              Threading.ThreadPool.QueueUserWorkItem(Sub() Answer(ctx))
                                          Loop
                                      End Sub)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Answer(ctx As HttpListenerContext)
        Dim intStatus As Integer = 200, strType As String = "text/html", b() As Byte = Nothing
        Try
            ' The real agency hosts answer requests from anywhere, but this listener serves only
            ' the local machine: any other address gets status 403 with an "ERROR:" body.
            If Not IPAddress.IsLoopback(ctx.Request.RemoteEndPoint.Address) Then
                intStatus = 403 : b = Latin1.GetBytes("ERROR: local use only")
            Else
                ' The real hosts are origin servers reached directly. Here each host is reached
                ' through this one listener acting as an HTTP proxy, so host and path come from
                ' the absolute URL in the request line rather than from the listener's own
                ' address.
                Dim uri As Uri = If(ctx.Request.RawUrl.StartsWith("http://", StringComparison.OrdinalIgnoreCase),
                                    New Uri(ctx.Request.RawUrl), ctx.Request.Url)
                Dim q As Dictionary(Of String, String) = ParseQuery(uri.Query)
                Dim strBody As String = Nothing
                Select Case LCase(uri.Host) & uri.AbsolutePath
                    Case NGS & "/CORS-Proxy/neighbors41/discreps" : strBody = Discreps(q)
                    Case NGS & "/CORS-Proxy/piddesc/getdesc" : strBody = GetDesc(q)
                    Case NGS & "/CORS-Proxy/neighbors41/get_neighbors41" : strBody = Neighbours(q)
                    Case NGS & "/cgi-bin/ds_mark.prl" : strBody = Datasheets(q)
                    Case NGS & "/cgi-bin/get_image.prl"
                        If LCase(Arg(q, "PROCESSING")) = "get_image" Then
                            strType = "image/jpeg"
                            If Not PhotoBytes.TryGetValue(Arg(q, "IID"), b) Then intStatus = 404
                        Else
                            strBody = PhotoList(q)
                        End If
                    Case NGS & "/cgi-bin/get_contrib.prl" : strBody = ContribList()
                    Case NGS & "/cgi-bin/get_country.prl" : strBody = CountryList()
                    Case NGS & "/CORS-Proxy/retrieveMarkData/marks_by_county" : strBody = MarksByCounty(q)
                    Case NGS & "/CORS-Proxy/retrieveMarkData/elev" : strBody = Elev(q)
                    Case NGS & "/cgi-bin/ds_pid_bb_list.prl" : strBody = PosList(q)
                    ' The real search site returns a full, changing page. Here the root path
                    ' always gets the same one-line page, and the query is ignored.
                    Case "www.google.com/" : strBody = "<html><body>OK</body></html>"
                    Case Else
                        If LCase(uri.Host) = "www2.census.gov" AndAlso uri.AbsolutePath.StartsWith("/geo/tiger/KML/2010_Proto/2010county_dt/2010dtcounty_") Then
                            strBody = CountyKml(Mid(uri.AbsolutePath, InStrRev(uri.AbsolutePath, "_") + 1, 2))
                            strType = "application/vnd.google-earth.kml+xml"
                        End If
                        If strBody Is Nothing Then intStatus = 404
                End Select
                If strBody IsNot Nothing Then b = Latin1.GetBytes(strBody)
                If intStatus = 404 Then strType = "text/html" : b = Latin1.GetBytes("<html><body><h1>404 Not Found</h1></body></html>")
            End If
            Console.Error.WriteLine(intStatus & " " & ctx.Request.RawUrl)
        Catch ex As Exception
            intStatus = 200 : strType = "text/html" : b = Latin1.GetBytes("ERROR: " & ex.Message & vbLf)
            Console.Error.WriteLine("ERROR " & ctx.Request.RawUrl & " " & ex.Message)
        End Try
        Try
            ctx.Response.StatusCode = intStatus
            ctx.Response.ContentType = strType
            ctx.Response.ContentLength64 = b.Length
            ctx.Response.OutputStream.Write(b, 0, b.Length)
            ctx.Response.Close()
        Catch
        End Try
    End Sub

    ''' <summary>Query keys case-insensitive; "+" is a space; %xx unescaped.</summary>
    Private Function ParseQuery(strQuery As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each p As String In strQuery.TrimStart("?"c).Split("&"c)
            If p = "" Then Continue For
            Dim i As Integer = p.IndexOf("="c)
            Dim k As String = If(i < 0, p, p.Substring(0, i)), v As String = If(i < 0, "", p.Substring(i + 1))
            d(Uri.UnescapeDataString(k.Replace("+", " "))) = Uri.UnescapeDataString(v.Replace("+", " "))
        Next
        Return d
    End Function

    Private Function Arg(q As Dictionary(Of String, String), strKey As String) As String
        Return If(q.ContainsKey(strKey), Trim(q(strKey)), "")
    End Function

    ''' <summary>A list argument: PIDs separated by spaces, "+" or commas, upper-cased, in order.</summary>
    Private Function PidArgs(q As Dictionary(Of String, String), strKey As String) As String()
        Dim a() As String = UCase(Arg(q, strKey)).Split(New Char() {" "c, ","c}, StringSplitOptions.RemoveEmptyEntries)
        If a.Length = 0 Then Throw New ArgumentException(strKey & " missing: give one or more PIDs")
        Return a
    End Function

    Private Function Val0(m As Dictionary(Of String, String), strKey As String) As String
        If m Is Nothing OrElse Not m.ContainsKey(strKey) Then Return ""
        Return m(strKey)
    End Function

    ''' <summary>E1: one row of the 37 columns per requested PID, in request order; "null" for empty.</summary>
    Private Function Discreps(q As Dictionary(Of String, String)) As String
        Dim sb As New StringBuilder("<table border=1 cellpadding=5>" & vbLf & "<tbody><tr>")
        For Each c As String In E1Cols
            sb.Append("<td>" & c & "</td>")
        Next
        sb.Append("</tr>" & vbLf)
        For Each strPid As String In PidArgs(q, "PIDS")
            Dim m = FindMark(strPid)
            sb.Append("<tr>")
            For Each c As String In E1Cols
                Dim v As String = If(c = "PID", strPid, Val0(m, c))
                sb.Append("<td>" & If(v = "", "null", v) & "</td>")
            Next
            sb.Append("</tr>" & vbLf)
        Next
        sb.Append("</table>" & vbLf & "</body></html>" & vbLf)
        Return sb.ToString
    End Function

    Private Function HistOf(strPid As String) As List(Of Dictionary(Of String, String))
        Return Hist.Where(Function(h) h("PID") = strPid).ToList
    End Function

    ''' <summary>E2: the mark's history rows, oldest first; empty cells "NULL".</summary>
    Private Function GetDesc(q As Dictionary(Of String, String)) As String
        Dim m = FindMark(Arg(q, "pid"))
        If m Is Nothing Then Return "ERROR: PID not found" & vbLf
        Dim sb As New StringBuilder("<HTML><BODY><TABLE>" & vbLf & "<TR><TH>DATE</TH><TH>CONDITION</TH><TH>REPORTED BY</TH><TH>DESCRIPTION</TH></TR>" & vbLf)
        For Each h In HistOf(m("PID"))
            sb.Append("<TR>")
            For Each c As String In {"DATE", "CONDITION", "AGENCY", "TEXT"}
                sb.Append("<TD>" & If(h(c) = "", "NULL", h(c)) & "</TD>")
            Next
            sb.Append("</TR>" & vbLf)
        Next
        sb.Append("</TABLE></BODY></HTML>" & vbLf)
        Return sb.ToString
    End Function

    ''' <summary>E3: marks within NeighbourRadius of Lat/Lon, nearest first, 16 cells per row.</summary>
    Private Function Neighbours(q As Dictionary(Of String, String)) As String
        If Arg(q, "Lat") = "" Or Arg(q, "Lon") = "" Then Return "ERROR: Lat and Lon are required" & vbLf
        Dim dblLat As Double = PackedToDeg(Arg(q, "Lat")), dblLon As Double = Math.Abs(PackedToDeg(Arg(q, "Lon")))
        Dim near As New List(Of KeyValuePair(Of Double, Dictionary(Of String, String)))
        For Each m In Marks
            Dim dist As Double, az As Double
            Inverse(dblLat, dblLon, LatOf(m), LonWOf(m), dist, az)
            If dist <= NeighbourRadius Then near.Add(New KeyValuePair(Of Double, Dictionary(Of String, String))(dist, m))
        Next
        Dim sb As New StringBuilder("<HTML><BODY><TABLE>" & vbLf & "<TR><TH>PID</TH><TH>VM</TH><TH></TH><TH>DESIGNATION</TH>" &
            "<TH>SET BY</TH><TH>DATE SET</TH><TH>MARKER</TH><TH>SETTING</TH><TH>CONDITION</TH><TH>REC BY</TH><TH>DATE REC</TH>" &
            "<TH>STATE</TH><TH>COUNTY</TH><TH>STAMPING</TH><TH>LATITUDE</TH><TH>LONGITUDE</TH></TR>" & vbLf)
        For Each kv In near.OrderBy(Function(x) x.Key)
            Dim m = kv.Value
            sb.Append("<TR>")
            For Each c As String In {"PID", "VM NO.", "", "DESIGNATION", "SETTING_AGENCY", "SETTING_DATE", "MARKER_TYPE", "SETTING_CODE",
                                     "CONDITION", "RECOVERY_AGENCY", "RECOVERY_DATE", "STATE", "COUNTY_FIPS", "STAMPING", "NAD83LAT", "NAD83LON"}
                sb.Append("<TD>" & Val0(m, c) & "</TD>")
            Next
            sb.Append("</TR>" & vbLf)
        Next
        sb.Append("</TABLE></BODY></HTML>" & vbLf)
        Return sb.ToString
    End Function

    ''' <summary>Pads the line to column intCol - 1 (1-based, like VB's TAB) and appends s.</summary>
    Private Function Tb(strLine As String, intCol As Integer, s As String) As String
        Return strLine.PadRight(intCol - 1) & s
    End Function

    ''' <summary>Splits text into datasheet text lines of at most intWidth characters.</summary>
    Private Function Wrap(s As String, intWidth As Integer) As List(Of String)
        Dim lines As New List(Of String), cur As String = ""
        For Each w As String In s.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If cur <> "" AndAlso cur.Length + 1 + w.Length > intWidth Then lines.Add(cur) : cur = ""
            cur = If(cur = "", w, cur & " " & w)
        Next
        If cur <> "" Then lines.Add(cur)
        Return lines
    End Function

    ''' <summary>
    ''' E4: the datasheets of the PIDs in PidBox, one after another, in the layout of ExportDsdata and
    ''' the parsers (HHFromBoxScore, CreateMarkIndex, GetIntDsdata1). A parent's box score lists the marks
    ''' naming it as PARENT with distance and azimuth computed by inverse from the parent's position.
    ''' An adjusted mark also carries its HORZ ORDER line and its SPC lines (";SPC", "!SPC") from marks.txt.
    ''' </summary>
    Private Function Datasheets(q As Dictionary(Of String, String)) As String
        Dim arrPid() As String = PidArgs(q, "PidBox")
        If arrPid.All(Function(p) FindMark(p) Is Nothing) Then Return "ERROR: no datasheet found for " & Join(arrPid, " ") & vbLf
        Dim L As New List(Of String)
        L.Add("<HTML><BODY><PRE>")
        L.Add(" DATABASE = NGSIDB , PROGRAM = datasheet95, VERSION = 8.12.5.3-stand-in")
        For Each strPid As String In arrPid
            Dim m = FindMark(strPid)
            If m Is Nothing Then L.Add(" *** " & strPid & " is not in the data base") : Continue For
            Dim P As String = " " & m("PID")
            L.Add(Tb("1      National Geodetic Survey,", 38, "Retrieval Date = " & UCase(Format(Now, "MMMM d, yyyy"))))
            L.Add(P & " " & New String("*"c, 70))
            L.Add(Tb(P, 10, "DESIGNATION -  " & m("DESIGNATION")))
            L.Add(Tb(P, 10, "PID         -  " & m("PID")))
            L.Add(Tb(P, 10, "STATE/COUNTY-  " & m("STATE") & "/" & m("COUNTY_NAME")))
            L.Add(Tb(P, 10, "COUNTRY     -  " & m("COUNTRY")))
            L.Add(P)
            L.Add(Tb(P, 33, "*CURRENT SURVEY CONTROL"))
            L.Add(Tb(P, 10, New String("_"c, 70)))
            Dim strPos As String = Tb(Tb(Tb(Tb(Tb(P & "*", 10, "NAD 83(2011)"), 23, "POSITION"), 31, "- " & DegToSpacedDMS(LatOf(m), 2)),
                                      47, "(" & Left(m("NAD83LAT"), 1) & ")"), 51, DegToSpacedDMS(LonWOf(m), 3))
            L.Add(Tb(Tb(strPos, 66, "(" & Left(m("NAD83LON"), 1) & ")"), 72, m("POS_SOURCE")))
            If Val0(m, "ELLIP_HT") <> "" Then
                L.Add(Tb(Tb(Tb(Tb(P & "*", 10, "NAD 83(2011)"), 23, "ELLIP HT-"), 33, m("ELLIP_HT")), 43, "(meters)") & Space(21) & "ADJUSTED")
            End If
            If Val0(m, "ORTHO_HT") <> "" Then
                Dim dblH As Double = Double.Parse(m("ORTHO_HT"), Globalization.CultureInfo.InvariantCulture)
                L.Add(Tb(Tb(Tb(Tb(Tb(Tb(P & "*", 10, "NAVD 88 ORTHO HEIGHT"), 31, "-"), 34, dblH.ToString("0.000")), 44, "(meters)"),
                         55, (dblH * 39.37 / 12).ToString("0.00")), 65, "(feet)") & " ADJUSTED")
            End If
            L.Add(Tb(P, 10, New String("_"c, 70)))
            If Val0(m, "HORZ_ORDER") <> "" Then L.Add(Tb(P, 10, "HORZ ORDER      -  " & m("HORZ_ORDER")))
            L.Add(P)
            If Val0(m, "SPC_ZONE") <> "" Then
                ' Plane coordinates, scale factor, convergence and combined factor as GP-PC gave them (marks.txt).
                Dim dblK As Double = Double.Parse(m("SPC_SCALE"), Globalization.CultureInfo.InvariantCulture)
                Dim dblC As Double = Double.Parse(m("SPC_COMBINED"), Globalization.CultureInfo.InvariantCulture)
                L.Add(Tb(Tb(P & ";", 29, "North"), 43, "East") & Space(5) & "Units Scale Factor Converg.")
                L.Add(Tb(Tb(Tb(Tb(Tb(Tb(P & ";SPC " & m("SPC_ZONE"), 22, "-"), 24, m("SPC_NORTH")), 38, m("SPC_EAST")), 53, " MT"), 58, m("SPC_SCALE")), 71, m("SPC_CONV")))
                L.Add(P)
                L.Add(Tb(P & "!", 22, "-  Elev Factor  x  Scale Factor =   Combined Factor"))
                L.Add(Tb(Tb(Tb(Tb(Tb(Tb(P & "!SPC " & m("SPC_ZONE"), 22, "-"), 26, (dblC / dblK).ToString("0.00000000", Globalization.CultureInfo.InvariantCulture)),
                                38, "x"), 42, m("SPC_SCALE")), 54, "="), 58, m("SPC_COMBINED")))
                L.Add(P)
            End If
            Dim kids = Marks.Where(Function(k) Val0(k, "PARENT") = m("PID")).ToList
            If kids.Count > 0 Then
                Dim rows As New List(Of KeyValuePair(Of Double, String))
                For Each k In kids
                    Dim dist As Double, az As Double
                    Inverse(LatOf(m), LonWOf(m), LatOf(k), LonWOf(k), dist, az)
                    ' A reference mark's azimuth is given to the minute ("dddmm"), others to tenths of a second.
                    Dim blnRM As Boolean = (k("MARKER_TYPE") = "DR")
                    Dim totS As Double = If(blnRM, Math.Round(az * 60) * 60, Math.Round(az * 3600, 1))
                    Dim d As Integer = CInt(Math.Floor(totS / 3600)), mi As Integer = CInt(Math.Floor((totS - d * 3600) / 60))
                    Dim strAz As String = d.ToString("000") & mi.ToString("00") &
                        If(blnRM, "    ", (totS - d * 3600 - mi * 60).ToString("00.0", Globalization.CultureInfo.InvariantCulture))
                    Dim strRow As String = Tb(Tb(P & "| " & k("PID"), 17, Left(k("DESIGNATION"), 30)), 52,
                                              dist.ToString("0.000", Globalization.CultureInfo.InvariantCulture).PadLeft(8) & " METERS " & strAz & " |")
                    rows.Add(New KeyValuePair(Of Double, String)(az, strRow))
                Next
                L.Add(P & "|" & New String("-"c, 69) & "|")
                L.Add(Tb(Tb(P & "| PID", 17, "Reference Object"), 54, "Distance") & Space(6) & "Geod. Az  |")
                L.Add(Tb(P & "|", 68, "dddmmss.s |"))
                L.AddRange(rows.OrderBy(Function(r) r.Key).Select(Function(r) r.Value))
                L.Add(P & "|" & New String("-"c, 69) & "|")
                L.Add(P)
            End If
            L.Add(P & "_MARKER: " & m("MARKER_TYPE") & " = " & CodeText("MARKER", m("MARKER_TYPE")))
            L.Add(P & "_SETTING: " & m("SETTING_CODE") & " = " & CodeText("SETTING", m("SETTING_CODE")))
            If m("STAMPING") <> "" Then L.Add(P & "_STAMPING: " & m("STAMPING"))
            L.Add(P & "_STABILITY: " & m("STABILITY") & " = " & CodeText("STABILITY", m("STABILITY")))
            If m("SAT_USE") = "Y" Then L.Add(P & "_SATELLITE: THE SITE LOCATION WAS REPORTED AS SUITABLE FOR SATELLITE OBSERVATIONS")
            L.Add(P)
            Dim hs = HistOf(m("PID"))
            L.Add(Tb(Tb(P & "  HISTORY", 22, "- Date"), 33, "Condition") & Space(8) & "Report By")
            For Each h In hs
                L.Add(Tb(Tb(P & "  HISTORY", 22, "- " & h("DATE")), 33, h("CONDITION")).PadRight(49) & h("AGENCY"))
            Next
            L.Add(P)
            For i As Integer = 0 To hs.Count - 1
                Dim h = hs(i)
                L.Add(Tb(P, 34, If(i = 0, "STATION DESCRIPTION", "STATION RECOVERY (" & Left(h("DATE"), 4) & ")")))
                L.Add(P)
                L.Add(P & "'" & If(i = 0, "DESCRIBED BY ", "RECOVERY NOTE BY ") & AgencyName(h("AGENCY")) & " " & Left(h("DATE"), 4))
                For Each t As String In Wrap(If(h("TEXT") = "", "RECOVERED AS DESCRIBED.", h("TEXT")), 71)
                    L.Add(P & "'" & t)
                Next
                L.Add(P)
            Next
        Next
        L.Add("*** retrieval complete.")
        L.Add("</PRE></BODY></HTML>")
        Return Join(L.ToArray, vbLf) & vbLf
    End Function

    ''' <summary>E5: three lines per photo of the PID; "No images" when it has none.</summary>
    Private Function PhotoList(q As Dictionary(Of String, String)) As String
        Dim strPid As String = UCase(Arg(q, "PID"))
        If Not System.Text.RegularExpressions.Regex.IsMatch(strPid, "^[A-Z]{2}[0-9]{4}$") Then Return "ERROR: a PID is 2 letters and 4 digits" & vbLf
        Dim ps = Photos.Where(Function(p) p("PID") = strPid).ToList
        If ps.Count = 0 Then Return "<HTML><BODY>No images are on file for " & strPid & ".</BODY></HTML>" & vbLf
        Dim sb As New StringBuilder("<HTML><BODY><TABLE><TR>" & vbLf)
        For Each p In ps
            sb.Append("<td><a href=""get_image.prl?PROCESSING=get_image&IID=" & p("IID") & """>" & vbLf)
            sb.Append("<img src=""get_image.prl?PROCESSING=get_image&IID=" & p("IID") & """ border=0><br>" & vbLf)
            sb.Append(p("FILE") & "</a></td>" & vbLf)
        Next
        sb.Append("</TR></TABLE></BODY></HTML>" & vbLf)
        Return sb.ToString
    End Function

    ''' <summary>
    ''' get_contrib: group letter, agency code (6) and name from col 8, a "(" remark after the name; the
    ''' data's agencies first, then generated agencies G00001... so the list has the 4101+ lines
    ''' UpdateContribDatFile wants.
    ''' </summary>
    Private Function ContribList() As String
        Dim L As New List(Of String) From {"<HTML><BODY><PRE>"}
        For Each a In Agencies
            L.Add(a("GROUP") & a("CODE").PadRight(6) & a("NAME") & " (" & a("CODE") & ")")
        Next
        Dim n As Integer = 1
        Do While L.Count < 4200
            ' The real contributor list holds only actual agencies. The "G" codes numbered from
            ' G00001 exist only here, and they pad the list until it reaches 4200 lines before the
            ' closing tag.
            L.Add("M" & "G" & n.ToString("00000") & "GENERATED AGENCY NUMBER " & n & " (STAND-IN LIST)")
            n += 1
        Loop
        L.Add("</PRE></BODY></HTML>")
        Return Join(L.ToArray, vbLf) & vbLf
    End Function

    ''' <summary>
    ''' get_country: TYPE;CODE;PARENT;NAME lines: the data's countries, states and counties, then
    ''' generated countries with generated regions up to the 3601+ lines UpdateCountryDatFile wants.
    ''' </summary>
    Private Function CountryList() As String
        Dim L As New List(Of String) From {"<HTML><BODY><PRE>"}
        For Each c In Codes.Where(Function(r) r("KIND") = "COUNTRY")
            L.Add("CN;" & c("VALUE") & ";;" & c("TEXT"))
        Next
        For Each s In Codes.Where(Function(r) r("KIND") = "STATE")
            L.Add("ST;" & s("VALUE") & ";" & Marks.First(Function(m) m("STATE") = s("VALUE"))("COUNTRY") & ";" & s("TEXT"))
            For Each co In Marks.Where(Function(m) m("STATE") = s("VALUE")).Select(Function(m) m("COUNTY_FIPS") & ";" & s("VALUE") & ";" & m("COUNTY_NAME")).Distinct.OrderBy(Function(x) x)
                L.Add("CO;" & co)
            Next
        Next
        For i As Integer = 0 To 675
            Dim strCode As String = Chr(65 + i \ 26) & Chr(65 + i Mod 26)
            If Codes.Any(Function(r) r("KIND") = "COUNTRY" AndAlso r("VALUE") = strCode) Then Continue For
            ' The real country list has no such entries. Each two-letter code not already listed
            ' as a country becomes an invented country with five invented regions, and the loop
            ' stops once the list passes 3700 lines.
            L.Add("CN;" & strCode & ";;GENERATED COUNTRY " & strCode)
            For j As Integer = 1 To 5
                L.Add("ST;" & Left(strCode, 1) & j & ";" & strCode & ";REGION " & j & " OF GENERATED COUNTRY " & strCode)
            Next
            If L.Count > 3700 Then Exit For
        Next
        L.Add("</PRE></BODY></HTML>")
        Return Join(L.ToArray, vbLf) & vbLf
    End Function

    ''' <summary>marks_by_county: 8 cells per mark of the state and county FIPS code.</summary>
    Private Function MarksByCounty(q As Dictionary(Of String, String)) As String
        Dim strState As String = UCase(Arg(q, "state")), strCo As String = Arg(q, "county")
        If strState = "" Or strCo = "" Then Return "ERROR: state and county are required" & vbLf
        Dim sb As New StringBuilder("<HTML><BODY><TABLE>" & vbLf & "<TR><TH>UID</TH><TH>DESIGNATION</TH><TH>VM NO.</TH><TH>PID</TH>" &
                                    "<TH>ALIAS</TH><TH>COUNTRY</TH><TH>STATE</TH><TH>COUNTY_NAME</TH></TR>" & vbLf)
        For Each m In Marks.Where(Function(x) x("STATE") = strState AndAlso Val(x("COUNTY_FIPS")) = Val(strCo))
            sb.Append("<TR>")
            For Each c As String In {"UID", "DESIGNATION", "VM NO.", "PID", "ALIAS", "COUNTRY", "STATE", "COUNTY_NAME"}
                sb.Append("<TD>" & Val0(m, c) & "</TD>")
            Next
            sb.Append("</TR>" & vbLf)
        Next
        sb.Append("</TABLE></BODY></HTML>" & vbLf)
        Return sb.ToString
    End Function

    ''' <summary>elev: one row per ELEV row of the mark, in the data's order, 5 cells; "null" for empty.</summary>
    Private Function Elev(q As Dictionary(Of String, String)) As String
        Dim m = FindMark(Arg(q, "pid"))
        If m Is Nothing Then Return "ERROR: PID not found" & vbLf
        Dim sb As New StringBuilder("<table border=1 cellpadding=5>" & vbLf & "<tr><td>PID</td><td>HEIGHT</td><td>CODE</td><td>UNITS</td><td>DATUM</td></tr>" & vbLf)
        For Each e In Elevs.Where(Function(r) r("PID") = m("PID"))
            sb.Append("<tr>")
            For Each c As String In {"PID", "HEIGHT", "CODE", "UNITS", "DATUM"}
                sb.Append("<td>" & If(e(c) = "", "null", e(c)) & "</td>")
            Next
            sb.Append("</tr>" & vbLf)
        Next
        sb.Append("</table>" & vbLf & "</body></html>" & vbLf)
        Return sb.ToString
    End Function

    ''' <summary>ds_pid_bb_list: one raw line per known PID: PID, latitude, longitude, ellipsoid height.</summary>
    Private Function PosList(q As Dictionary(Of String, String)) As String
        Dim sb As New StringBuilder("PID    LATITUDE        LONGITUDE        ELLIP_HT" & vbLf)
        For Each strPid As String In PidArgs(q, "PIDS")
            Dim m = FindMark(strPid)
            If m IsNot Nothing Then sb.Append(m("PID") & " " & m("NAD83LAT").PadRight(15) & " " & m("NAD83LON").PadRight(16) & " " & m("ELLIP_HT") & vbLf)
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' The census county KML of a state FIPS code: one Placemark per county holding marks, its polygon
    ''' the box around them widened by 0.05°. Nothing (404) when the state has no marks.
    ''' </summary>
    Private Function CountyKml(strFips As String) As String
        ' The real census file for a state holds the traced outline of every county in it. Here
        ' only counties holding at least one mark appear, each as a widened box around its marks,
        ' and a state FIPS of zero or one without marks gives a 404 instead of a file.
        Dim ms = Marks.Where(Function(m) Val(Val0(m, "STATE_FIPS")) = Val(strFips) AndAlso Val(strFips) > 0).ToList
        If ms.Count = 0 Then Return Nothing
        Dim sb As New StringBuilder("<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf & "<kml xmlns=""http://www.opengis.net/kml/2.2"">" & vbLf & "<Document>" & vbLf)
        For Each g In ms.GroupBy(Function(m) m("COUNTY_NAME"))
            Dim n As Double = g.Max(Function(m) LatOf(m)) + 0.05, s As Double = g.Min(Function(m) LatOf(m)) - 0.05
            Dim w As Double = -g.Max(Function(m) LonWOf(m)) - 0.05, e As Double = -g.Min(Function(m) LonWOf(m)) + 0.05
            Dim f = Function(x As Double, y As Double) x.ToString("0.000000", Globalization.CultureInfo.InvariantCulture) & "," & y.ToString("0.000000", Globalization.CultureInfo.InvariantCulture) & ",0"
            sb.Append("<Placemark><name>" & g.Key & "</name><ExtendedData><Data name=""COUNTYFP""><value>" & g.First()("COUNTY_FIPS") &
                      "</value></Data></ExtendedData><Polygon><outerBoundaryIs><LinearRing><coordinates>" &
                      f(w, s) & " " & f(e, s) & " " & f(e, n) & " " & f(w, n) & " " & f(w, s) &
                      "</coordinates></LinearRing></outerBoundaryIs></Polygon></Placemark>" & vbLf)
        Next
        sb.Append("</Document>" & vbLf & "</kml>" & vbLf)
        Return sb.ToString
    End Function
End Module
