Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Plane coordinate projections (State Plane and UTM) on the GRS 80 ellipsoid held in
''' modGeoComps (dbla, e2), and the small position helpers around them. Angles are radians,
''' latitudes signed, longitudes positive WEST, distances metres. A zone is described by ZonePar,
''' one line of zones.txt: columns 1-5 code ("MD   ", "VA S "), 6-9 SPCS number, 11-220 the
''' constants separated by blanks (angles D-M-S, longitudes west positive), 221-223 the foot
''' ("sFT", "iFT" or blank), 225-226 the projection:
'''   LC  φ1 φ2 φ0 L0 FE FN     Lambert conformal conic, two standard parallels (EPSG 9802)
'''   TM  φ0 L0 k0 FE FN        transverse Mercator (Krüger series, EPSG 9807); "UT" for UTM
'''   OM  φc Lc αc k0 FE FN     Hotine oblique Mercator variant A (EPSG 9812), γc = αc
''' Convergence γ follows grid azimuth = geodetic azimuth − γ.
''' </summary>
Module modProj

    ''' <summary>
    ''' Finds a zone of zones.txt: by SPCS number (columns 6-10) when ZoneNum is not blank, else
    ''' by the code (first 5 characters of ZoneCode, e.g. "MD   1900" or "VA S"). ZonePar gets the
    ''' line padded to at least 226 characters, or "" when no line matches or the file is missing.
    ''' </summary>
    Public Sub GetZonePar(ByRef ZoneCode As String, ByRef ZoneNum As String, ByRef ZonePar As String)
        Dim Num As String = Trim(ZoneNum & "")
        Dim Code As String = UCase(Left(ZoneCode & Space(5), 5))
        ZonePar = ""
        Try
            For Each l As String In File.ReadAllLines(SupportFilePath & "zones.txt")
                If Trim(l) = "" Then Continue For
                If (Num <> "" And Trim(Mid(l, 6, 5)) = Num) Or (Num = "" And UCase(Left(l & Space(5), 5)) = Code) Then
                    ZonePar = l.PadRight(226)
                    Exit For
                End If
            Next
        Catch ex As Exception
            ZonePar = ""
        End Try
    End Sub

    ''' <summary>
    ''' Builds the ZonePar of a UTM zone. Zone 0 takes the zone of the west-positive longitude
    ''' (77°W gives 18) and returns it. Central meridian 183 − 6·Zone °W, k0 0.9996, false easting
    ''' 500000 m, no false northing (callers add 10,000,000 m in the south).
    ''' </summary>
    Public Sub UTMConst(ByRef ZonePar As String, ByRef LonRadW As Double, ByRef Zone As Short)
        Dim CM As Integer
        If Zone = 0 Then
            Zone = Int((180 - LonRadW * 180 / Math.PI) / 6) + 1
            If Zone > 60 Then Zone = Zone - 60
            If Zone < 1 Then Zone = Zone + 60
        End If
        CM = 183 - 6 * Zone
        ZonePar = ("UTM     " & Zone.ToString("00") & " 00-00-00 " & If(CM < 0, "-", "") & Math.Abs(CM).ToString("000") & "-00-00 0.9996 500000 0").PadRight(224) & "UT"
    End Sub

    ''' <summary>
    ''' The constants of columns 11-220: tokens with a "-" after the first character are D-M-S
    ''' angles (returned in radians), others plain numbers.
    ''' </summary>
    Private Function ZoneConsts(ByRef ZonePar As String) As Double()
        Dim Tok() As String = Trim(Mid(ZonePar, 11, 210)).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim V(Tok.Length - 1) As Double
        For i As Integer = 0 To Tok.Length - 1
            If InStr(2, Tok(i), "-") > 0 Then V(i) = DMSToRad(Tok(i)) Else V(i) = Val(Tok(i))
        Next
        Return V
    End Function

    Private Sub SetEllipsoid()
        If dbla = 0 Then dbla = 6378137#    'Semi-major axis of the reference ellipsoid (meters)
        If e2 = 0 Then e2 = 0.006694380023 'Square of the first eccentricity of the reference ellipsoid
    End Sub

    ''' <summary>Isometric function t(φ) of EPSG 9802/9812.</summary>
    Private Function IsoT(ByVal Phi As Double) As Double
        Dim e As Double = Math.Sqrt(e2)
        Return Math.Tan(Math.PI / 4 - Phi / 2) / Math.Pow((1 - e * Math.Sin(Phi)) / (1 + e * Math.Sin(Phi)), e / 2)
    End Function

    ''' <summary>Latitude from t (inverse of IsoT), iterated to 1e-14 rad.</summary>
    Private Function PhiFromT(ByVal T As Double) As Double
        Dim e As Double = Math.Sqrt(e2)
        Dim Phi As Double = Math.PI / 2 - 2 * Math.Atan(T)
        Dim Prev As Double
        For i As Integer = 1 To 30
            Prev = Phi
            Phi = Math.PI / 2 - 2 * Math.Atan(T * Math.Pow((1 - e * Math.Sin(Phi)) / (1 + e * Math.Sin(Phi)), e / 2))
            If Math.Abs(Phi - Prev) < 0.00000000000001 Then Exit For
        Next
        Return Phi
    End Function

    ''' <summary>Krüger series constants to n⁴: rectifying radius A, α (forward), β (inverse).</summary>
    Private Sub KrugerConst(ByRef A As Double, ByRef Alpha() As Double, ByRef Beta() As Double)
        Dim f As Double = 1 - Math.Sqrt(1 - e2)
        Dim n As Double = f / (2 - f)
        Dim n2 As Double = n * n, n3 As Double = n2 * n, n4 As Double = n3 * n
        A = dbla / (1 + n) * (1 + n2 / 4 + n4 / 64)
        Alpha = New Double() {0, n / 2 - 2 / 3 * n2 + 5 / 16 * n3 + 41 / 180 * n4, 13 / 48 * n2 - 3 / 5 * n3 + 557 / 1440 * n4,
                              61 / 240 * n3 - 103 / 140 * n4, 49561 / 161280 * n4}
        Beta = New Double() {0, n / 2 - 2 / 3 * n2 + 37 / 96 * n3 - 1 / 360 * n4, 1 / 48 * n2 + 1 / 15 * n3 - 437 / 1440 * n4,
                             17 / 480 * n3 - 37 / 840 * n4, 4397 / 161280 * n4}
    End Sub

    ''' <summary>Conformal latitude as tan χ = sinh(atanh sinφ − e·atanh(e·sinφ)).</summary>
    Private Function ConfTan(ByVal Phi As Double) As Double
        Dim e As Double = Math.Sqrt(e2)
        Dim s As Double = Math.Sin(Phi)
        Return Math.Sinh(0.5 * Math.Log((1 + s) / (1 - s)) - e * 0.5 * Math.Log((1 + e * s) / (1 - e * s)))
    End Function

    ''' <summary>
    ''' Transverse Mercator forward ("TM" and "UT" zones) by the Krüger series: signed latitude
    ''' and west-positive longitude to North, East, convergence and scale.
    ''' </summary>
    Public Sub GPPCTM(ByRef ZonePar As String, ByRef LatRad As Double, ByRef LonRadW As Double, ByRef North As Double, ByRef East As Double, ByRef ConvRad As Double, ByRef K As Double)
        Dim C() As Double = ZoneConsts(ZonePar)
        Dim A As Double, Alpha() As Double = Nothing, Beta() As Double = Nothing
        SetEllipsoid()
        KrugerConst(A, Alpha, Beta)
        Dim k0 As Double = C(2)
        Dim f As Double = 1 - Math.Sqrt(1 - e2)
        Dim n As Double = f / (2 - f)
        Dim dL As Double = C(1) - LonRadW                        'east-positive difference from L0
        Dim t As Double = ConfTan(LatRad)
        Dim Xi As Double = Math.Atan2(t, Math.Cos(dL))
        Dim Eta As Double = 0.5 * Math.Log((1 + Math.Sin(dL) / Math.Sqrt(1 + t * t)) / (1 - Math.Sin(dL) / Math.Sqrt(1 + t * t)))
        Dim Xi0 As Double = Math.Atan(ConfTan(C(0)))
        Dim X As Double = Xi, Y As Double = Eta, M0 As Double = Xi0
        Dim Sig As Double = 1, Tau As Double = 0
        For j As Integer = 1 To 4
            X += Alpha(j) * Math.Sin(2 * j * Xi) * Math.Cosh(2 * j * Eta)
            Y += Alpha(j) * Math.Cos(2 * j * Xi) * Math.Sinh(2 * j * Eta)
            M0 += Alpha(j) * Math.Sin(2 * j * Xi0)
            Sig += 2 * j * Alpha(j) * Math.Cos(2 * j * Xi) * Math.Cosh(2 * j * Eta)
            Tau += 2 * j * Alpha(j) * Math.Sin(2 * j * Xi) * Math.Sinh(2 * j * Eta)
        Next
        North = C(4) + k0 * A * (X - M0)
        East = C(3) + k0 * A * Y
        Dim q As Double = (1 - n) / (1 + n) * Math.Tan(LatRad)
        K = k0 * A / dbla * Math.Sqrt((1 + q * q) * (Sig * Sig + Tau * Tau) / (t * t + Math.Cos(dL) * Math.Cos(dL)))
        Dim s1 As Double = Math.Sqrt(1 + t * t)
        ConvRad = Math.Atan2(Tau * s1 + Sig * t * Math.Tan(dL), Sig * s1 - Tau * t * Math.Tan(dL))
    End Sub

    ''' <summary>Transverse Mercator inverse: North, East in; latitude, longitude (W +), γ, k out.</summary>
    Public Sub PCGPTM(ByRef ZonePar As String, ByRef LatRad As Double, ByRef LonRadW As Double, ByRef North As Double, ByRef East As Double, ByRef ConvRad As Double, ByRef K As Double)
        Dim C() As Double = ZoneConsts(ZonePar)
        Dim A As Double, Alpha() As Double = Nothing, Beta() As Double = Nothing
        Dim N2 As Double, E2x As Double
        SetEllipsoid()
        KrugerConst(A, Alpha, Beta)
        Dim k0 As Double = C(2)
        Dim Xi0 As Double = Math.Atan(ConfTan(C(0)))
        Dim M0 As Double = Xi0
        For j As Integer = 1 To 4
            M0 += Alpha(j) * Math.Sin(2 * j * Xi0)
        Next
        Dim Xi As Double = (North - C(4)) / (k0 * A) + M0
        Dim Eta As Double = (East - C(3)) / (k0 * A)
        Dim X As Double = Xi, Y As Double = Eta
        For j As Integer = 1 To 4
            X -= Beta(j) * Math.Sin(2 * j * Xi) * Math.Cosh(2 * j * Eta)
            Y -= Beta(j) * Math.Cos(2 * j * Xi) * Math.Sinh(2 * j * Eta)
        Next
        ' X, Y are now the spherical ξ′, η′; χ is the conformal latitude.
        Dim Chi As Double = Math.Asin(Math.Sin(X) / Math.Cosh(Y))
        LatRad = PhiFromT(Math.Tan(Math.PI / 4 - Chi / 2))
        LonRadW = C(1) - Math.Atan2(Math.Sinh(Y), Math.Cos(X))
        GPPCTM(ZonePar, LatRad, LonRadW, N2, E2x, ConvRad, K)
    End Sub

    ''' <summary>Lambert constants n, F, r0 (EPSG 9802) from the zone's φ1 φ2 φ0.</summary>
    Private Sub LCConst(ByRef C() As Double, ByRef n As Double, ByRef F As Double, ByRef r0 As Double)
        Dim m1 As Double = Math.Cos(C(0)) / Math.Sqrt(1 - e2 * Math.Sin(C(0)) ^ 2)
        Dim m2 As Double = Math.Cos(C(1)) / Math.Sqrt(1 - e2 * Math.Sin(C(1)) ^ 2)
        Dim t1 As Double = IsoT(C(0)), t2 As Double = IsoT(C(1))
        n = (Math.Log(m1) - Math.Log(m2)) / (Math.Log(t1) - Math.Log(t2))
        F = m1 / (n * Math.Pow(t1, n))
        r0 = dbla * F * Math.Pow(IsoT(C(2)), n)
    End Sub

    ''' <summary>Lambert conformal conic forward (EPSG 9802); θ = n·(L0 − L) is also γ.</summary>
    Public Sub GPPCLC(ByRef ZonePar As String, ByRef LatRad As Double, ByRef LonRadW As Double, ByRef North As Double, ByRef East As Double, ByRef ConvRad As Double, ByRef K As Double)
        Dim C() As Double = ZoneConsts(ZonePar)
        Dim n As Double, F As Double, r0 As Double
        SetEllipsoid()
        LCConst(C, n, F, r0)
        Dim r As Double = dbla * F * Math.Pow(IsoT(LatRad), n)
        Dim Theta As Double = n * (C(3) - LonRadW)
        East = C(4) + r * Math.Sin(Theta)
        North = C(5) + r0 - r * Math.Cos(Theta)
        ConvRad = Theta
        K = r * n / (dbla * Math.Cos(LatRad) / Math.Sqrt(1 - e2 * Math.Sin(LatRad) ^ 2))
    End Sub

    ''' <summary>Lambert conformal conic inverse: North, East in; latitude, longitude (W +), γ, k out.</summary>
    Public Sub PCGPLC(ByRef ZonePar As String, ByRef LatRad As Double, ByRef LonRadW As Double, ByRef North As Double, ByRef East As Double, ByRef ConvRad As Double, ByRef K As Double)
        Dim C() As Double = ZoneConsts(ZonePar)
        Dim n As Double, F As Double, r0 As Double
        Dim N2 As Double, E2x As Double
        SetEllipsoid()
        LCConst(C, n, F, r0)
        Dim dE As Double = East - C(4)
        Dim dN As Double = r0 - (North - C(5))
        Dim r As Double = Math.Sign(n) * Math.Sqrt(dE * dE + dN * dN)
        Dim Theta As Double = Math.Atan2(Math.Sign(n) * dE, Math.Sign(n) * dN)
        LatRad = PhiFromT(Math.Pow(r / (dbla * F), 1 / n))
        LonRadW = C(3) - Theta / n
        GPPCLC(ZonePar, LatRad, LonRadW, N2, E2x, ConvRad, K)
    End Sub

    ''' <summary>Hotine oblique Mercator constants (EPSG 9812) from φc Lc αc k0.</summary>
    Private Sub OMConst(ByRef C() As Double, ByRef B As Double, ByRef A As Double, ByRef H As Double, ByRef G0 As Double, ByRef L0 As Double)
        Dim Pc As Double = C(0)
        Dim B2 As Double = Math.Sqrt(1 + e2 * Math.Cos(Pc) ^ 4 / (1 - e2))
        Dim D As Double = B2 * Math.Sqrt(1 - e2) / (Math.Cos(Pc) * Math.Sqrt(1 - e2 * Math.Sin(Pc) ^ 2))
        Dim D2 As Double = If(D < 1, 0, D * D - 1)
        Dim F As Double = D + Math.Sqrt(D2) * Math.Sign(Pc)
        B = B2
        A = dbla * B * C(3) * Math.Sqrt(1 - e2) / (1 - e2 * Math.Sin(Pc) ^ 2)
        H = F * Math.Pow(IsoT(Pc), B)
        G0 = Math.Asin(Math.Sin(C(2)) / D)
        L0 = -C(1) - Math.Asin((F - 1 / F) / 2 * Math.Tan(G0)) / B   'east-positive λ0
    End Sub

    ''' <summary>
    ''' Oblique Mercator forward (Hotine variant A, EPSG 9812; rectified grid angle = αc). The
    ''' convergence is the grid direction of the meridian, from a central difference of ±1e-6 rad.
    ''' </summary>
    Public Sub GPPCOM(ByRef ZonePar As String, ByRef LatRad As Double, ByRef LonRadW As Double, ByRef North As Double, ByRef East As Double, ByRef ConvRad As Double, ByRef K As Double)
        Dim C() As Double = ZoneConsts(ZonePar)
        Dim B As Double, A As Double, H As Double, G0 As Double, L0 As Double
        Dim Np As Double, Ep As Double, Nm As Double, Em As Double
        SetEllipsoid()
        OMConst(C, B, A, H, G0, L0)
        Dim u As Double = OMFwd(C, B, A, H, G0, L0, LatRad, LonRadW, North, East)
        OMFwd(C, B, A, H, G0, L0, LatRad + 0.000001, LonRadW, Np, Ep)
        OMFwd(C, B, A, H, G0, L0, LatRad - 0.000001, LonRadW, Nm, Em)
        ConvRad = -Math.Atan2(Ep - Em, Np - Nm)
        K = A * Math.Cos(B * u / A) * Math.Sqrt(1 - e2 * Math.Sin(LatRad) ^ 2) / (dbla * Math.Cos(LatRad) * Math.Cos(B * (-LonRadW - L0)))
    End Sub

    ''' <summary>The variant A mapping itself; returns u (along the centre line from the natural origin).</summary>
    Private Function OMFwd(ByRef C() As Double, B As Double, A As Double, H As Double, G0 As Double, L0 As Double, Phi As Double, LonW As Double, ByRef North As Double, ByRef East As Double) As Double
        Dim Q As Double = H / Math.Pow(IsoT(Phi), B)
        Dim S As Double = (Q - 1 / Q) / 2
        Dim T As Double = (Q + 1 / Q) / 2
        Dim dL As Double = B * (-LonW - L0)
        Dim V As Double = Math.Sin(dL)
        Dim U As Double = (-V * Math.Cos(G0) + S * Math.Sin(G0)) / T
        Dim vv As Double = A * Math.Log((1 - U) / (1 + U)) / (2 * B)
        Dim uu As Double = A * Math.Atan2(S * Math.Cos(G0) + V * Math.Sin(G0), Math.Cos(dL)) / B
        Dim Gc As Double = C(2)
        East = vv * Math.Cos(Gc) + uu * Math.Sin(Gc) + C(4)
        North = uu * Math.Cos(Gc) - vv * Math.Sin(Gc) + C(5)
        Return uu
    End Function

    ''' <summary>Oblique Mercator inverse: North, East in; latitude, longitude (W +), γ, k out.</summary>
    Public Sub PCGPOM(ByRef ZonePar As String, ByRef LatRad As Double, ByRef LonRadW As Double, ByRef North As Double, ByRef East As Double, ByRef ConvRad As Double, ByRef K As Double)
        Dim C() As Double = ZoneConsts(ZonePar)
        Dim B As Double, A As Double, H As Double, G0 As Double, L0 As Double
        Dim N2 As Double, E2x As Double
        SetEllipsoid()
        OMConst(C, B, A, H, G0, L0)
        Dim Gc As Double = C(2)
        Dim vv As Double = (East - C(4)) * Math.Cos(Gc) - (North - C(5)) * Math.Sin(Gc)
        Dim uu As Double = (North - C(5)) * Math.Cos(Gc) + (East - C(4)) * Math.Sin(Gc)
        Dim Q As Double = Math.Exp(-B * vv / A)
        Dim S As Double = (Q - 1 / Q) / 2
        Dim T As Double = (Q + 1 / Q) / 2
        Dim V As Double = Math.Sin(B * uu / A)
        Dim U As Double = (V * Math.Cos(G0) + S * Math.Sin(G0)) / T
        LatRad = PhiFromT(Math.Pow(H / Math.Sqrt((1 + U) / (1 - U)), 1 / B))
        LonRadW = -(L0 - Math.Atan2(S * Math.Cos(G0) - V * Math.Sin(G0), Math.Cos(B * uu / A)) / B)
        GPPCOM(ZonePar, LatRad, LonRadW, N2, E2x, ConvRad, K)
    End Sub

    ''' <summary>
    ''' Elevation factor R/(R + h) with R = √(M·N) at the latitude (an output), and the combined
    ''' factor ElevFactor·K.
    ''' </summary>
    Public Sub x_combined_factor(ByRef LatRad As Double, ByRef EllHtM As Double, ByRef ElevFactor As Double, ByRef K As Double, ByRef CombFactor As Double)
        SetEllipsoid()
        Dim R As Double = dbla * Math.Sqrt(1 - e2) / (1 - e2 * Math.Sin(LatRad) ^ 2)
        ElevFactor = R / (R + EllHtM)
        CombFactor = ElevFactor * K
    End Sub

    ''' <summary>
    ''' US National Grid address of a UTM position: zone, latitude band, 100 km column and row
    ''' letters, then East and North within the square truncated to PrecM metres (1, 10, 100), no
    ''' spaces: "18SUJ2656507580". North carries the 10,000,000 m false northing in the south;
    ''' LatRad may be unsigned, Hemi "S" makes it south.
    ''' </summary>
    Public Sub UTM2USNG(ByVal Hemi As String, ByVal LatRad As Double, ByVal Zone As String, ByVal East As Double, ByVal North As Double, ByVal PrecM As Integer, ByRef USNG As String, ByRef ErrMsg As String)
        Const Bands As String = "CDEFGHJKLMNPQRSTUVWX"
        Const Rows As String = "ABCDEFGHJKLMNPQRSTUV"
        Dim ZoneN As Integer = Val(Zone)
        Dim LatDeg As Double = Math.Abs(LatRad) * 180 / Math.PI
        Dim Digits As Integer
        USNG = ""
        ErrMsg = ""
        If UCase(Trim(Hemi)) = "S" Then LatDeg = -LatDeg
        If ZoneN < 1 Or ZoneN > 60 Or LatDeg < -80 Or LatDeg > 84 Or East <= 0 Or North < 0 Then
            ErrMsg = "Position outside the US National Grid!"
            Exit Sub
        End If
        Select Case PrecM
            Case 1 : Digits = 5
            Case 10 : Digits = 4
            Case 100 : Digits = 3
            Case Else
                ErrMsg = "USNG precision must be 1, 10 or 100 m!"
                Exit Sub
        End Select
        Dim Band As Char = Bands(Math.Min(Int((LatDeg + 80) / 8), 19))
        Dim Col As Integer = Int(East / 100000)
        Dim Cols As String = Choose(((ZoneN - 1) Mod 3) + 1, "ABCDEFGH", "JKLMNPQR", "STUVWXYZ")
        If Col < 1 Or Col > 8 Then
            ErrMsg = "Easting outside the UTM zone!"
            Exit Sub
        End If
        Dim Row As Integer = (Int(North / 100000) + If(ZoneN Mod 2 = 0, 5, 0)) Mod 20
        Dim Ed As Long = Int((East Mod 100000) / PrecM)
        Dim Nd As Long = Int((North Mod 100000) / PrecM)
        USNG = ZoneN.ToString & Band & Cols(Col - 1) & Rows(Row) & Ed.ToString(New String("0"c, Digits)) & Nd.ToString(New String("0"c, Digits))
    End Sub

    ''' <summary>
    ''' State plane zone of a county from CountyZones.txt (lines "ST;COUNTY;SUFFIX"; COUNTY "*" =
    ''' every other county of the state; a suffix with "/" marks a county split between zones).
    ''' Zone gets the zone code ("VA S", "MD"), ZoneSuffix the suffix, CountyFound the county as
    ''' listed, Slash True for a split county. No match gives "" without an error; ErrMsg only
    ''' reports an unreadable table.
    ''' </summary>
    Public Sub GetSPCZone(ByRef State As String, ByRef County As String, ByRef Zone As String, ByRef ZoneSuffix As String, ByRef CountyFound As String, ByRef Slash As Boolean, ByRef ErrMsg As String)
        Dim St As String = UCase(Trim(State & ""))
        Dim Co As String = UCase(Trim(County & ""))
        Dim Hit() As String = Nothing
        Zone = ""
        ZoneSuffix = ""
        CountyFound = ""
        Slash = False
        ErrMsg = ""
        Try
            For Each l As String In File.ReadAllLines(SupportFilePath & "CountyZones.txt")
                Dim P() As String = Split(l & ";;", ";")
                If UCase(Trim(P(0))) = St Then
                    If UCase(Trim(P(1))) = Co Then
                        Hit = P
                        CountyFound = UCase(Trim(P(1)))
                        Exit For
                    ElseIf Trim(P(1)) = "*" And Hit Is Nothing Then
                        Hit = P
                        CountyFound = Co
                    End If
                End If
            Next
        Catch ex As Exception
            ErrMsg = ex.Message
            Exit Sub
        End Try
        If Hit Is Nothing Then Exit Sub
        ZoneSuffix = UCase(Trim(Hit(2)))
        Slash = InStr(ZoneSuffix, "/") > 0
        Zone = RTrim(St & " " & ZoneSuffix)
    End Sub

    ''' <summary>
    ''' Quadrangle designator, the inverse of QuadToPos: "N" or "S", QuadNum (degrees and the 30′
    ''' cell), then a digit for the 15′ and one for the 7.5′ cell (1 upper lat/lower lon, 2 both
    ''' lower, 3 lower lat/upper lon, 4 both upper). 38°56′N 77°04′W gives "N38077111".
    ''' </summary>
    Public Function GetQuad(ByVal LatRad As Double, ByVal LonRadW As Double) As String
        Dim Lat As Double = Math.Abs(LatRad) * 180 / Math.PI
        Dim Lon As Double = Math.Abs(LonRadW) * 180 / Math.PI
        Dim Q As String = If(LatRad < 0, "S", "N") & QuadNum(Lat, Lon)
        Dim CLat As Double = Int(Lat) + If(Frac(Lat) < 0.5, 0.25, 0.75)
        Dim CLon As Double = Int(Lon) + If(Frac(Lon) < 0.5, 0.25, 0.75)
        Dim Half As Double = 0.125
        For i As Integer = 1 To 2
            If Lat >= CLat Then
                Q &= If(Lon < CLon, "1", "4")
                CLat += Half
            Else
                Q &= If(Lon < CLon, "2", "3")
                CLat -= Half
            End If
            CLon += If(Lon < CLon, -Half, Half)
            Half /= 2
        Next
        Return Q
    End Function

    ''' <summary>
    ''' Prints the UTM grid azimuth line of an azimuth mark as PrintAzimuths does for SPCS: grid
    ''' azimuth = geodetic azimuth − convergence, in 0..360°.
    ''' </summary>
    Public Sub PrintUTMAz(ByRef PointID As String, ByRef UTMZone As String, ByRef ConvRad As Double, ByRef GeoAzRad As Double, ByRef AzMk As String, ByRef FileNum As Short)
        Dim ddd_ddmmss As String = ""
        Dim GridAzRad As Double = GeoAzRad - ConvRad
        If GridAzRad < 0.0# Then GridAzRad = GridAzRad + 2 * Math.PI
        If GridAzRad >= 2 * Math.PI Then GridAzRad = GridAzRad - 2 * Math.PI
        RadToDMS(GridAzRad, ddd_ddmmss, 2, 1, True, False)
        Print(FileNum, " " & PointID & ":" & "UTM " & UTMZone, TAB(22), "-")
        Print(FileNum, TAB(25), Left(AzMk, 40))
        PrintLine(FileNum, TAB(66), ddd_ddmmss)
    End Sub

    ''' <summary>
    ''' Limits of the stations of a .des file (record 1 is the header; deleted records and
    ''' records without a position are skipped): latitudes and west-positive longitudes in
    ''' decimal degrees (0 when there are none), the largest orthometric height, the hemisphere
    ''' letters, and the mean latitude in Arr1(0) and mean longitude in Arr2(0).
    ''' </summary>
    Public Sub GetLatLonLimits(ByRef DesFileName As String, ByRef MinLat As Double, ByRef MinLon As Double, ByRef MaxLat As Double, ByRef MaxLon As Double, ByRef MaxElev As Double, ByRef NS As String, ByRef EW As String, ByRef Arr1() As Double, ByRef Arr2() As Double)
        Dim D As DescType
        Dim F As Short
        Dim Lat As Double, Lon As Double, SumLat As Double, SumLon As Double
        Dim Cnt As Integer
        MinLat = 0 : MinLon = 0 : MaxLat = 0 : MaxLon = 0 : MaxElev = 0
        NS = "" : EW = ""
        F = FreeFile()
        FileOpen(F, DesFileName, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(D))
        Try
            For irec As Integer = 2 To CInt(LOF(F) \ Len(D))
                FileGet(F, D, irec)
                If Trim(RemNull(D.SSNum)) = "" Then Continue For
                Lat = RadToDeg(DMSToRad(Trim(RemNull(D.Latitude))))
                Lon = RadToDeg(DMSToRad(Trim(RemNull(D.Longitude))))
                If Lat = 0 Or Lon = 0 Then Continue For
                If Cnt = 0 Then
                    MinLat = Lat : MaxLat = Lat : MinLon = Lon : MaxLon = Lon
                    NS = If(Trim(RemNull(D.Hemi1)) = "", "N", Trim(RemNull(D.Hemi1)))
                    EW = If(Trim(RemNull(D.Hemi2)) = "", "W", Trim(RemNull(D.Hemi2)))
                End If
                MinLat = Math.Min(MinLat, Lat) : MaxLat = Math.Max(MaxLat, Lat)
                MinLon = Math.Min(MinLon, Lon) : MaxLon = Math.Max(MaxLon, Lon)
                If Val(RemNull(D.OHt)) > MaxElev Then MaxElev = Val(RemNull(D.OHt))
                SumLat += Lat
                SumLon += Lon
                Cnt += 1
            Next
        Finally
            FileClose(F)
        End Try
        If Cnt > 0 Then
            Arr1(0) = SumLat / Cnt
            Arr2(0) = SumLon / Cnt
        Else
            Arr1(0) = 0
            Arr2(0) = 0
        End If
    End Sub

    ''' <summary>
    ''' Finds the first latitude and the longitude after it in free text, as hemisphere letter and
    ''' packed DMS with a point: "N384512.34", "W0770215.56". Accepted: packed ("N384512.34"),
    ''' "N 38 45 12.34" (blanks, "-", °, ' or " between the parts) and degrees with decimal
    ''' minutes ("N 38 45.207"). Lat and Lon stay "" when no position is found.
    ''' </summary>
    Public Sub GetLatLonFromText(ByRef Text As String, ByRef Lat As String, ByRef Lon As String, ByRef ErrMsg As String)
        Dim M As Match
        Lat = ""
        Lon = ""
        ErrMsg = ""
        M = Regex.Match(Text & "", PosPattern("NS", 2))
        If Not M.Success Then Exit Sub
        Dim LatTx As String = PackDMS(M, 2)
        M = Regex.Match(Mid(Text, M.Index + M.Length + 1), PosPattern("WE", 3))
        If Not M.Success Then Exit Sub
        Lat = LatTx
        Lon = PackDMS(M, 3)
    End Sub

    Private Function PosPattern(ByVal Hemis As String, ByVal DegDigits As Integer) As String
        Return "\b([" & Hemis & "])\s*(?:(\d{" & (DegDigits + 3) & "," & (DegDigits + 4) & "}\.\d+)|(\d{1," & DegDigits & "})[\s°\-]+(\d{1,2})(?:[\s'\-]+(\d{1,2}(?:\.\d+)?)|(\.\d+)))"
    End Function

    Private Function PackDMS(ByVal M As Match, ByVal DegDigits As Integer) As String
        Dim Txt As String = ""
        Dim Sec As String = M.Groups(5).Value
        If M.Groups(2).Success Then
            Txt = M.Groups(2).Value
        ElseIf M.Groups(5).Success Then
            If InStr(Sec, ".") = 0 Then Sec &= ".0"
            If InStr(Sec, ".") = 2 Then Sec = "0" & Sec
            Txt = CInt(M.Groups(3).Value).ToString(New String("0"c, DegDigits)) & CInt(M.Groups(4).Value).ToString("00") & Sec
        Else
            Dim Nd As Short = Math.Max(1, Len(M.Groups(6).Value) - 3)
            DegToDMS(Val(M.Groups(3).Value) + Val(M.Groups(4).Value & M.Groups(6).Value) / 60, Txt, 6, Nd, False, False)
        End If
        Return M.Groups(1).Value & If(DegDigits = 2, FixLat(Txt), FixLon(Txt))
    End Function

    ''' <summary>
    ''' Turn between two azimuths (radians): the change is wrapped to (−π, π]; within 15° it is
    ''' "STRAIGHT", a positive change "RIGHT", otherwise "LEFT".
    ''' </summary>
    Public Function TurnDir(ByVal PrevAzRad As Double, ByVal NewAzRad As Double) As String
        Dim dA As Double = NewAzRad - PrevAzRad
        While dA > Math.PI
            dA -= 2 * Math.PI
        End While
        While dA <= -Math.PI
            dA += 2 * Math.PI
        End While
        If Math.Abs(dA) <= 15 * Math.PI / 180 Then Return "STRAIGHT"
        Return If(dA > 0, "RIGHT", "LEFT")
    End Function

End Module
