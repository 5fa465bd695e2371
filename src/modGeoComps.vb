Module modGeoComps
    'Globals
    Public dbla As Double
    Public e2 As Double
    Public ep2 As Double

    Public Function EarthRad(ByRef PhiRad As Double, ByRef AzRad As Double) As Double
        'Computes the local Earth radius given geodetic latitude in radians
        'PhiRad is the geodetic latitude in radians
        'AzRad : if 0 then earth radius N-S
        'AzRad : if PI/2 then earth radius E-W

        If dbla = 0 Then dbla = 6378137#    'Semi-major axis of the reference ellipsoid (meters)
        If e2 = 0 Then e2 = 0.006694380023 'Square of the first eccentricity of the reference ellipsoid
        If ep2 = 0 Then ep2 = 0.00673949677548162 'Square of the second eccentricity of the reference ellipsoid

        ' Euler radius along azimuth AzRad: N / (1 + ep2·cos²φ·cos²α). At the equator AzRad = PI/2
        ' gives 6378137 and AzRad = 0 gives about 6335439 m.
        EarthRad = dbla / (Math.Sqrt(1 - e2 * Math.Pow(Math.Sin(PhiRad), 2)) * (1 + ep2 * Math.Pow(Math.Cos(PhiRad), 2) * Math.Pow(Math.Cos(AzRad), 2)))
    End Function

    Public Function DMSToDeg(ByRef DegMinSec As String) As Double
        ' Input Function DMSToDeg
        '    DegMinSec = DMS string
        ' Output Function DMSToDeg = Degrees (decimal)
        ' Description
        '   Calculates decimal degrees from DMS expressed as Degrees-Minutes-Seconds.
        '   Decimal is optional.  Minutes and seconds are optional.
        '   Prepended minus sign (-) indicates negative Azimuth.

        Dim dd As Double

        Dim i As Short
        Dim j As Short
        Dim parts() As String

        Dim W As String
        Dim X As String
        Dim Y As String
        Dim Z As String

        W = ""
        X = ""
        Y = ""
        Z = ""

        W = Trim(DegMinSec)    ' strip leading blanks

        j = InStr(1, W, "+")
        ' A leading '+' passes, but a '+' anywhere later, or any of * # ( ), returns 0. Callers
        ' cannot tell this from a real zero angle.
        If j > 1 Or InStr(1, W, "*") > 0 Or InStr(1, W, "#") > 0 Or InStr(1, W, "(") > 0 Or InStr(1, W, ")") > 0 Then
            DMSToDeg = 0.0#
            Exit Function
        End If

        ' i is a Short, so True stores -1 and False stores 0, and "If i" tests for nonzero. The
        ' sign is removed before the separator search so it is never taken as the '-' separator.
        If Left(W, 1) = "-" Then
            i = True
            W = Mid(W, 2)
        Else
            i = False
        End If

        ' Only a separator after the first character counts. The first match in the order '-',
        ' space, ',', ':', '.' wins, so "12 30 45.5" splits on spaces and the dot stays in the
        ' seconds.
        If InStr(W, "-") > 1 Then
            Z = "-"
        ElseIf InStr(W, " ") > 1 Then
            Z = " "
        ElseIf InStr(W, ",") > 1 Then
            Z = ","
        ElseIf InStr(W, ":") > 1 Then
            Z = ":"
        ElseIf InStr(W, ".") > 1 Then
            Z = "."
        Else
            Z = ""
        End If

        ' A dot past position 5 means packed DDDMMSS.ss, so the four digits before the dot are
        ' MMSS. For example "1203045.5" gives 120 + 30/60 + 45.5/3600 = 120.512639. A dot at
        ' position 5 or earlier means DD.MMSS, so "12.3045" gives 12°30'45" = 12.5125.
        If Z = "." Then
            j = InStr(W, Z)
            If j Then
                If j > 5 Then
                    X = Left(W, j - 5)
                    Y = Mid(W, j - 4, 2)
                    Z = Mid(W, j - 2)
                Else
                    X = Left(W, j - 1)
                    Y = Mid(W, j + 1, 2)
                    Z = Mid(W, j + 3, 2) & "." & Mid(W, j + 5)
                End If
            Else
                X = Trim(W)
            End If
        ElseIf Z = "" Then
            ' With no separator the last four characters are always MMSS, so "1203045" reads
            ' 120°30'45". Four or fewer characters return 0.
            If Len(W) > 4 Then
                X = Left(W, Len(W) - 4)
                Y = Mid(W, Len(W) - 3, 2)
                Z = Right(W, 2)
            Else
                DMSToDeg = 0.0#
                Exit Function
            End If
        Else
            ' Missing fields stay "" and Val reads them as 0. Fields after the third are ignored.
            parts = Split(W, Z)
            X = parts(0)
            If UBound(parts) > 0 Then Y = parts(1)
            If UBound(parts) > 1 Then Z = parts(2)
        End If

        ' Minutes or seconds of 60 or more return 0. Degrees are not range checked.
        If Val(Y) >= 60 Or Val(Z) >= 60 Then
            DMSToDeg = 0.0#
        Else
            dd = Val(X) + Val(Y) / 60 + Val(Z) / 3600
            If i Then dd = -dd
            DMSToDeg = dd
        End If
    End Function

    Public Sub GeoFwd(ByRef LatRad1 As Double, ByRef LonRad1 As Double, ByRef LatRad2 As Double, ByRef LonRad2 As Double, ByRef AzRad As Double, ByRef BkAzRad As Double, ByRef DistM As Double)
        ' Input Sub GeoFwd
        '   LatRad1 = Initial Latitude (radians)
        '   LonRad1 = Initial Longitude (radians)
        '   AzRad = Azimuth (radians)
        '   DistM = Distance (meters)
        ' Output Sub GeoFwd
        '   LatRad2 = Final Latitude (radians)
        '   LonRad2 = Final Longitude (radians)
        '   BkAzRad = BackAzimuth (radians)
        ' Description
        '   Computes the location of a point located at an azimuth and distance from the given location.

        On Error GoTo GeoFwd_Err

        ' Only dbla is filled here; e2 and ep2 are used as they stand.
        If dbla = 0 Then dbla = 6378137#    'Semi-major axis of the reference ellipsoid (meters)

        Dim ea As Double
        Dim b As Double
        Dim n1 As Double
        Dim dLon As Double
        Dim b2 As Double
        Dim b1 As Double
        Dim a2 As Double
        Dim db1 As Double
        Dim da2 As Double
        Dim db2 As Double
        Dim db As Double
        Dim daz As Double
        Dim dbk As Double

        ea = dbla / Math.Sqrt(1 - e2 * Math.Pow(Math.Sin(LatRad1), 2))
        b = ea * Math.Cos(LatRad1)
        ' Point 1 is placed at longitude 0 in the local frame, so its second component starts at
        ' 0.
        n1 = 0
        b2 = ea * (1 - e2) * Math.Sin(LatRad1)

        dLon = ea / (1 + ep2 * Math.Pow(Math.Cos(LatRad1), 2) * Math.Pow(Math.Cos(AzRad), 2))

        ' Converts the arc length to a chord on a sphere of radius dLon (s - s³/24R²). da2 is then
        ' half the central angle.
        db1 = DistM - Math.Pow(DistM, 3) / (24 * Math.Pow(dLon, 2))
        da2 = Math.Asin(db1 / (2 * dLon))

        db = -db1 * (Math.Sin(LatRad1) * Math.Cos(AzRad) * Math.Cos(da2) + Math.Cos(LatRad1) * Math.Sin(da2))
        daz = db1 * Math.Sin(AzRad) * Math.Cos(da2)
        db2 = db1 * (Math.Cos(LatRad1) * Math.Cos(AzRad) * Math.Cos(da2) - Math.Sin(LatRad1) * Math.Sin(da2))

        a2 = b + db
        b1 = n1 + daz
        b2 = b2 + db2

        LatRad2 = Math.Atan(b2 * (1 + ep2) / Math.Sqrt(Math.Pow(a2, 2) + Math.Pow(b1, 2)))

        db1 = Math.Atan2(-b1, a2)
        LonRad2 = LonRad1 + db1

        dbk = -1 * (db * Math.Sin(db1) + daz * Math.Cos(db1))
        da2 = Math.Sin(LatRad2) * (db * Math.Cos(db1) - daz * Math.Sin(db1)) - db2 * Math.Cos(LatRad2)

        ' When da2 is exactly 0 BkAzRad is not assigned and keeps the caller's value.
        If da2 <> 0 Then
            BkAzRad = Math.Atan(Math.Abs(dbk) / Math.Abs(da2))
            If Math.Sign(dbk) <> -1 And Math.Sign(da2) = -1 Then BkAzRad = Math.PI - BkAzRad
            If Math.Sign(dbk) = -1 And Math.Sign(da2) = -1 Then BkAzRad = Math.PI + BkAzRad
            If Math.Sign(dbk) = -1 And Math.Sign(da2) <> -1 Then BkAzRad = 2 * Math.PI - BkAzRad
        End If

        Exit Sub

' On error the outputs may be partly assigned; only a message box is shown.
GeoFwd_Err:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Geographic Forward")
    End Sub

    Public Sub GeoInv(ByRef LatRad1 As Double, ByRef LonRad1 As Double, ByRef LatRad2 As Double, ByRef LonRad2 As Double, ByRef AzRad As Double, ByRef BkAzRad As Double, ByRef DistM As Double)
        ' Input Sub GeoInv
        '   LatRad1 = Initial Latitude (radians)
        '   LonRad1 = Initial Longitude (radians)
        '   LatRad2 = Final Latitude (radians)
        '   LonRad2 = Final Longitude (radians)
        ' Output Sub GeoInv
        '   AzRad = Azimuth (radians)
        '   BkAzRad = BackAzimuth (radians)
        '   DistM = Distance (meters)
        ' Description
        '   Computes the Azimuth(1-2) and Distance given Lat1, Lon1 and Lat2, Lon2

        If dbla = 0 Then dbla = 6378137#    'Semi-major axis of the reference ellipsoid (meters)
        If e2 = 0 Then e2 = 0.006694380023 'Square of the first eccentricity of the reference ellipsoid
        If ep2 = 0 Then ep2 = 0.00673949677548162 'Square of the second eccentricity of the reference ellipsoid
        On Error GoTo GeoInv_Err

        Dim DistUsing As Double = 6371008.77138
        Dim dist As Double

        Dim Eaa As Double
        Dim da1 As Double
        Dim dLon As Double
        Dim db1 As Double
        Dim Eb As Double
        Dim EaBxSin1 As Double

        Dim EaBxSin2 As Double
        Dim EaBxCos2 As Double

        Dim a1 As Double
        Dim a2 As Double
        Dim b1 As Double
        Dim b2 As Double
        Dim db As Double

        ' Both points go to Cartesian coordinates in a frame rotated so point 1 lies at longitude
        ' 0. The chord between them is (a1, b1, b2).
        Eaa = dbla / Math.Sqrt(1 - e2 * Math.Pow(Math.Sin(LatRad1), 2))
        da1 = Eaa * Math.Cos(LatRad1)
        db1 = Eaa * (1 - e2) * Math.Sin(LatRad1)

        Eb = dbla / Math.Sqrt(1 - e2 * Math.Pow(Math.Sin(LatRad2), 2))

        dLon = LonRad2 - LonRad1

        EaBxCos2 = Eb * Math.Cos(LatRad2) * Math.Cos(dLon)
        EaBxSin2 = -1 * Eb * Math.Cos(LatRad2) * Math.Sin(dLon)
        EaBxSin1 = Eb * (1 - e2) * Math.Sin(LatRad2)

        a1 = EaBxCos2 - da1
        b1 = EaBxSin2 - 0
        b2 = EaBxSin1 - db1

        a2 = b1
        ' db is the north component of the chord at point 1 and a2 its east component. Atan of
        ' their absolute ratio gives 0..PI/2, and the sign tests place it in 0..2·PI.
        db = -1 * a1 * Math.Sin(LatRad1) + b2 * Math.Cos(LatRad1)

        ' When the north component is exactly 0 AzRad is not assigned and keeps the caller's
        ' value. The same applies to BkAzRad below.
        If db <> 0 Then
            AzRad = Math.Atan(Math.Abs(a2) / Math.Abs(db))
            If Math.Sign(a2) <> -1 And Math.Sign(db) = -1 Then AzRad = Math.PI - AzRad
            If Math.Sign(a2) = -1 And Math.Sign(db) = -1 Then AzRad = Math.PI + AzRad
            If Math.Sign(a2) = -1 And Math.Sign(db) <> -1 Then AzRad = 2 * Math.PI - AzRad
        End If

        'Back azimuth
        a2 = -1 * (a1 * Math.Sin(dLon) + b1 * Math.Cos(dLon))
        db = Math.Sin(LatRad2) * (a1 * Math.Cos(dLon) - b1 * Math.Sin(dLon)) - b2 * Math.Cos(LatRad2)

        If db <> 0 Then
            BkAzRad = Math.Atan(Math.Abs(a2) / Math.Abs(db))
            If Math.Sign(a2) <> -1 And Math.Sign(db) = -1 Then BkAzRad = Math.PI - BkAzRad
            If Math.Sign(a2) = -1 And Math.Sign(db) = -1 Then BkAzRad = Math.PI + BkAzRad
            If Math.Sign(a2) = -1 And Math.Sign(db) <> -1 Then BkAzRad = 2 * Math.PI - BkAzRad
        End If

        dist = Math.Sqrt(Math.Pow(a1, 2) + Math.Pow(b1, 2) + Math.Pow(b2, 2))
        ' Chord to arc on a sphere of radius DistUsing: s = c + c³/24R². A 100 km chord gains
        ' about 1.03 m.
        DistM = dist + Math.Pow(dist, 3) / (24 * Math.Pow(DistUsing, 2))

        Exit Sub

GeoInv_Err:
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Geographic Inverse")
    End Sub

    Public Sub GeoInv2(ByRef glat1 As Double, ByRef glon1 As Double, ByRef glat2 As Double, ByRef glon2 As Double, ByRef faz As Double, ByRef baz As Double, ByRef S As Double, ByRef ErrMsg As String)
        ' Modification of Vincenty Inverse algorithm
        ' Input Sub GeoInv2
        '   glat1 = Initial geodetic latitude in radians N positive
        '   glon1 = Initial geodetic longitude in radians E positive
        '   glat2 = Final geodetic latitude in radians
        '   glon2 = Final geodetic longitude in radians
        ' Output Sub GeoInv2
        '   faz = forward azimuth in radians
        '   baz = back azimuth in radians
        '   S = distance in meters
        '   ErrMsg = error message
        ' Description
        '   given the latitude and longitude of point 1 and point 2, Sub GeoInv2 returns the distance between the 2 points,
        '   and the forward and back azimuths.

        If dbla = 0 Then dbla = 6378137#    'Semi-major axis of the reference ellipsoid (meters)
        If e2 = 0 Then e2 = 0.006694380023 'Square of the first eccentricity of the reference ellipsoid
        If ep2 = 0 Then ep2 = 0.00673949677548162 'Square of the second eccentricity of the reference ellipsoid

        On Error GoTo GeoInv2_Err

        'Vincenty Inverse Formula
        'Computes the ellipsoidal distance in meters and the forward and back azimuths in radians between two geodetic
        'points that lie not too close to the polar regions on the reference ellipsoid

        'Input:
        '       glat1, latitude of point 1 (geodetic latitudes in radians, N positive)
        '       glon1, longitude of point 1 (geodetic latitudes in radians, E positive)
        '       glat2, latitude of point 2 (geodetic latitudes in radians, N positive),
        '       glon2, longitude of point 2 (geodetic latitudes in radians, E positive)
        'Output:
        '       faz = forward azimuth in radians
        '       baz = back azimuth in radians
        '       S, the distance in meters

        If Math.Abs(glat1 - glat2) < 1.45444E-10 And Math.Abs(glon1 - glon2) < 1.45444E-10 Then
            faz = 0.0#
            baz = 0.0#
            S = 0.0#
            Exit Sub
        End If

        Dim f As Double
        Dim fm As Double
        Dim f2 As Double
        Dim f3 As Double
        Dim f4 As Double
        Dim r As Double
        ' r is the semi-minor axis b, and f is the flattening derived from e2 as 1 - sqrt(1 - e2).
        r = dbla * Math.Sqrt(1 - e2)
        f = (dbla - r) / dbla
        fm = 1 - f
        f2 = f * f
        f3 = f * f2
        f4 = f * f3

        Dim L As Double
        L = glon2 - glon1
        ' A zero longitude difference is replaced by a full turn. The folding after the loop
        ' brings it back to 0.
        If L = 0.0# Then
            L = 2 * Math.PI
        End If
        Dim temp As Double
        temp = L
        Dim loopMax As Short
        loopMax = 0

        Dim U1 As Double
        Dim U2 As Double
        ' Reduced latitudes: tan U = (1 - f)·tan φ.
        U1 = fm * Math.Sin(glat1) / Math.Cos(glat1)
        U2 = fm * Math.Sin(glat2) / Math.Cos(glat2)
        U1 = Math.Atan(U1)
        U2 = Math.Atan(U2)
        Dim sinU1 As Double
        Dim cosU1 As Double
        Dim sinU2 As Double
        Dim cosU2 As Double
        Dim coslamd As Double
        Dim sinlamd As Double
        Dim sigma As Double
        Dim sinsig As Double
        Dim cossig As Double
        Dim sinaz As Double
        Dim cos2sigm As Double
        sinU1 = Math.Sin(U1)
        cosU1 = Math.Cos(U1)
        sinU2 = Math.Sin(U2)
        cosU2 = Math.Cos(U2)

        Dim rho As Double
        Dim sigma1 As Double
        Dim denom As Double
        Dim denom2 As Double
        Dim denom3 As Double

        Dim k1 As Double
        Dim k2 As Double
        Dim k3 As Double
        Dim k4 As Double
        Dim B1 As Double
        Dim c As Double
        Dim d As Double
        Dim ft As Double
        Dim absdif As Double

        ' The loop runs at most 8 passes. It exits without any error if the change has not yet
        ' dropped below 5e-14.
        Do
            loopMax = loopMax + 1
            coslamd = Math.Cos(temp)
            sinlamd = Math.Sin(temp)
            cossig = sinU1 * sinU2 + cosU1 * cosU2 * coslamd
            sinsig = Math.Sqrt(Math.Pow(sinlamd * cosU2, 2) + Math.Pow(sinU2 * cosU1 - sinU1 * cosU2 * coslamd, 2))
            sigma = Math.Atan2(sinsig, cossig)
            sinaz = cosU1 * cosU2 * sinlamd / sinsig
            denom = 1 - sinaz * sinaz
            denom2 = denom * denom
            denom3 = denom * denom2
            k1 = f - f2 * (1 + f + f2) * denom / 4.0# + 3.0# * f3 * (1 + 9.0# * f / 4.0#) * denom2 / 16.0# - 25.0# * f4 * denom3 / 128.0#
            k2 = f2 * (1 + f + f2) * denom / 4.0# - f3 * (1 + 9.0# * f / 4.0#) * denom2 / 4.0# + 75.0# * f4 * denom3 / 256.0#
            k3 = f3 * (1 + 9.0# * f / 4.0#) * denom2 / 32.0# - 15.0# * f4 * denom3 / 256.0#
            k4 = 5.0# * f4 * denom3 / 768.0#
            rho = 0.0#
            ' denom is cos² of the equatorial azimuth. Near zero, for lines along the equator, rho
            ' stays 0 to avoid dividing by it.
            If denom > 5.0E-15 Then
                rho = -2 * sinU1 * sinU2 / denom
            End If
            sigma1 = cossig + rho
            cos2sigm = 2 * sigma1 * sigma1 - 1.0#
            B1 = sigma1 * (4 * sigma1 * sigma1 - 3.0#)
            c = 2 * sinsig * cossig
            d = sinsig * (3 - 4 * sinsig * sinsig)
            S = sinaz * (k1 * sigma + k2 * sinsig * sigma1 + k3 * c * cos2sigm + k4 * d * B1)
            ft = L + S
            absdif = Math.Abs(ft - temp)
            temp = L + S
            If absdif < 5.0E-14 Or loopMax > 7 Then Exit Do
        Loop

        Dim ep As Double
        Dim bb0 As Double
        Dim bb1 As Double
        Dim bb2 As Double
        Dim bb3 As Double
        ' ep is ep2·cos²α. The bb series in ep scales the spherical arc sigma to the ellipsoid,
        ' and the result is multiplied by the semi-minor axis r.
        ep = ep2 * denom
        bb0 = 5.0# / 256.0# - ep * 175.0# / 16384.0#
        bb0 = 1 + ep * (1.0# / 4.0# + ep * (-3.0# / 64.0# + ep * bb0))
        bb1 = ep * (-1.0# / 4.0# + ep * (+1.0# / 16.0# + ep * (-60.0# / 2048.0# + ep * 35.0# / 2048.0#)))
        bb2 = ep * ep * (-1.0# / 128.0# + ep * (+24.0# / 4096.0# - ep * 35.0# / 8192.0#))
        bb3 = ep * ep * ep * (-1.0# / 1536.0# + ep * 5.0# / 6144.0#)
        S = r * (bb0 * sigma + bb1 * sinsig * sigma1 + bb2 * c * cos2sigm + bb3 * d * B1)

        ' Fallback azimuth of PI/2 (east) or 3·PI/2 (west) by the sign of L. It is kept only when
        ' either point lies on the equator.
        If L > Math.PI Then L = L - 2 * Math.PI
        If (Math.Abs(L) > Math.PI) Then L = L + 2 * Math.PI
        faz = Math.PI / 2.0#
        If L < 0.0# Then faz = 3.0# * faz
        baz = faz + Math.PI
        If (baz > (2 * Math.PI)) Then baz = baz - 2 * Math.PI

        ' Both points are off the equator, so the divisions by sinU terms below stay finite.
        If (Math.Abs(sinU1) > 5.0E-15) And (Math.Abs(sinU2) > 5.0E-15) Then
            Dim cosfaz As Double
            Dim cosbaz As Double
            Dim sinazU1 As Double
            Dim sinazU2 As Double

            cosfaz = sinlamd * cosU2 / (sinU2 * cosU1 - coslamd * sinU1 * cosU2)
            cosbaz = sinlamd * cosU1 / (sinU1 * cosU2 - coslamd * sinU2 * cosU1)
            sinazU1 = sinaz / cosU1
            sinazU2 = -sinaz / cosU2
            faz = Math.Atan2(sinazU1, sinazU1 / cosfaz)
            baz = Math.PI - Math.Atan2(sinazU2, sinazU2 / cosbaz)
        End If

        If faz < 0.0# Then faz = faz + 2 * Math.PI
        If baz < 0.0# Then baz = baz + 2 * Math.PI

        Exit Sub

' Outputs are zeroed and the error text goes in front of any message already in ErrMsg, so
' messages from repeated calls accumulate.
GeoInv2_Err:
        faz = 0.0#
        baz = 0.0#
        S = 0.0#
        ErrMsg = Err.Description & vbNewLine & ErrMsg
    End Sub

    Public Sub GeoToXYZ(ByRef PhiRad As Double, ByRef LamRad As Double, ByRef EHtM As Double, ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
        'PhiRad is the geodetic latitude in radians
        'LamRad is the geodetic longitude in radians
        'EHtM is the height above the reference ellipsoid
        'X is the 3-D coordinate X in meters
        'Y is the 3-D coordinate Y in meters
        'Z is the 3-D coordinate Z in meters

        If dbla = 0 Then dbla = 6378137#    'Semi-major axis of the reference ellipsoid (meters)
        If e2 = 0 Then e2 = 0.006694380023 'Square of the first eccentricity of the reference ellipsoid

        Dim N As Double
        ' N is the prime vertical radius. At φ = 0, λ = 0, h = 0 the result is X = 6378137, Y = 0,
        ' Z = 0.
        N = dbla / Math.Sqrt(1 - e2 * Math.Pow(Math.Sin(PhiRad), 2))

        X = (N + EHtM) * Math.Cos(PhiRad) * Math.Cos(LamRad)
        Y = (N + EHtM) * Math.Cos(PhiRad) * Math.Sin(LamRad)
        Z = (N * (1 - e2) + EHtM) * Math.Sin(PhiRad)
    End Sub

    Public Sub XYZToGeo(ByRef X As Double, ByRef Y As Double, ByRef Z As Double, ByRef EHtM As Double, ByRef PhiRad As Double, ByRef LamRad As Double)
        'Bowring algorithm
        'X is the 3-D coordinate X in meters
        'Y is the 3-D coordinate Y in meters
        'Z is the 3-D coordinate Z in meters

        'EhtM is the height above the reference ellipsoid
        'PhiRad is the geodetic latitude in radians
        'LamRad is the geodetic longitude in radians

        If dbla = 0 Then dbla = 6378137#    'Semi-major axis of the reference ellipsoid (meters)
        If e2 = 0 Then e2 = 0.006694380023 'Square of the first eccentricity of the reference ellipsoid

        Dim a1 As Double
        a1 = dbla * Math.Sqrt(1 - e2)

        ' The semi-minor axis takes the sign of Z so the same formulas serve the southern
        ' hemisphere.
        If Z < 0 Then a1 = -a1

        Dim R As Double
        R = Math.Sqrt(Math.Pow(X, 2) + Math.Pow(Y, 2))
        ' On the polar axis the routine exits with all three outputs left at their previous
        ' values.
        If R = 0 Then Exit Sub

        Dim E As Double
        Dim F As Double
        E = (a1 * Z - (Math.Pow(dbla, 2) - Math.Pow(a1, 2))) / (dbla * R)
        F = (a1 * Z + (Math.Pow(dbla, 2) - Math.Pow(a1, 2))) / (dbla * R)

        Dim P As Double
        Dim Q As Double

        P = 1.3333333333333333333 * (E * F + 1)

        Q = 2 * (Math.Pow(E, 2) - Math.Pow(F, 2))

        Dim D As Double
        D = Math.Pow(P, 3) + Math.Pow(Q, 2)

        Dim T As Double
        ' D ≥ 0 has one real root of the cubic; otherwise the trigonometric form picks the real
        ' root.
        If D >= 0 Then
            T = Math.Pow(Math.Sqrt(D) - Q, 0.3333333333333333) - Math.Pow(Math.Sqrt(D) + Q, 0.3333333333333333)
        Else
            T = 2 * Math.Sqrt(-P) * Math.Cos(Math.Acos(Q / (P * Math.Sqrt(-P))) / 3)
        End If

        If Math.Pow(T, 2) < modCalcs.fabs(P) Then T = -(Math.Pow(T, 3) + 2 * Q) / (3 * P)

        Dim v As Double
        v = (Math.Sqrt(Math.Pow(E, 2) + T) + E) / 2

        Dim w As Double
        w = Math.Sqrt(Math.Pow(v, 2) + (F - T * v) / (2 * v - E)) - v

        PhiRad = Math.Atan(dbla * (1 - Math.Pow(w, 2)) / (2 * a1 * w))

        EHtM = (R - dbla * w) * Math.Cos(PhiRad) + (Z - a1) * Math.Sin(PhiRad)

        Dim temp As Double
        temp = Math.Atan2(Y, X)
        If temp < 0 Then temp = temp + 2 * Math.PI
        ' LamRad is 2·PI minus the Atan2 angle, so it lies in (0, 2·PI]. A point on the +X axis
        ' gives 2·PI, and a point on the +Y axis gives 3·PI/2.
        LamRad = 2 * Math.PI - temp

    End Sub

    Public Sub GeoFwd2(ByRef glat1 As Double, ByRef glon1 As Double, ByRef glat2 As Double, ByRef glon2 As Double, _
                                              ByRef faz As Double, ByRef baz As Double, ByRef S As Double)
        ' Modification of Vincenty Direct algorithm
        ' Input Sub GeoFwd2
        '   glat1 = Initial geodetic latitude in radians N positive
        '   glon1 = Initial geodetic longitude in radians E positive
        '   faz = forward azimuth in radians
        '   S = distance in meters
        ' Output Sub GeoFwd2
        '   glat2 = Final geodetic latitude in radians
        '   glon2 = Final geodetic longitude in radians
        '   baz = back azimuth in radians
        ' Description
        '   given the latitude and longitude of point 1 and the geodetic azimuth and
        '   ellipsoidal distance in meters from point 1 to point 2, calculate the
        '   latitude and longitude of point 2.  Reverse azimuth is also returned

        If dbla = 0 Then dbla = 6378137#    'Semi-major axis of the reference ellipsoid (meters)
        If e2 = 0 Then e2 = 0.006694380023 'Square of the first eccentricity of the reference ellipsoid

        Dim f As Double
        Dim fm As Double
        Dim b As Double

        ' b is the semi-minor axis and f the flattening derived from e2.
        b = dbla * Math.Sqrt(1 - e2)
        f = (dbla - b) / dbla
        Dim sinU1 As Double
        Dim cosU1 As Double
        Dim tanU1 As Double
        Dim sinaz As Double
        Dim cosaz As Double
        Dim sinA2 As Double
        Dim cosA2sq As Double
        Dim s1 As Double
        Dim sin2s As Double
        Dim coss2 As Double
        Dim cos2sigm As Double

        Dim A As Double
        Dim Bcoef As Double
        Dim C As Double
        Dim temp As Double

        fm = 1 - f
        tanU1 = fm * Math.Sin(glat1) / Math.Cos(glat1)
        sinaz = Math.Sin(faz)
        cosaz = Math.Cos(faz)

        ' baz temporarily holds 2·σ1 from tan σ1 = tan U1 / cos α. When cosaz is exactly 0 it
        ' stays 0.
        baz = 0.0#
        If cosaz <> 0.0# Then
            baz = Math.Atan2(tanU1, cosaz) * 2
        End If

        cosU1 = 1 / Math.Sqrt(tanU1 * tanU1 + 1)
        sinU1 = tanU1 * cosU1
        sinA2 = cosU1 * sinaz
        cosA2sq = -sinA2 * sinA2 + 1
        ' A first holds sqrt(1 + u²) + 1 with u² = cos²α·(a²/b² - 1). The next line turns it into
        ' k1 = (sqrt(1 + u²) - 1)/(sqrt(1 + u²) + 1), and C becomes the series coefficient (1 +
        ' k1²/4)/(1 - k1).
        A = Math.Sqrt((1.0# / fm / fm - 1) * cosA2sq + 1) + 1
        A = (A - 2.0#) / A
        C = 1.0# - A
        C = (A * A / 4.0# + 1.0#) / C
        Bcoef = (0.375 * A * A - 1) * A
        ' tanU1 is reused as s/(b·C), the first estimate of sigma and the constant term of every
        ' pass.
        tanU1 = S / fm / dbla / C
        s1 = tanU1

        ' There is no pass limit. The loop ends only when successive sigma values differ by at
        ' most 5e-14.
        Do
            sin2s = Math.Sin(s1)
            coss2 = Math.Cos(s1)
            cos2sigm = Math.Cos(baz + s1)
            A = cos2sigm * cos2sigm * 2.0# - 1
            C = s1
            temp = A * coss2
            s1 = A + A - 1
            s1 = (((sin2s * sin2s * 4.0# - 3.0#) * s1 * cos2sigm * Bcoef / 6.0#) + temp) * Bcoef / 4.0# - cos2sigm
            s1 = s1 * sin2s * Bcoef + (tanU1)
        Loop While Math.Abs(s1 - C) > 5.0E-14
        baz = cosU1 * coss2 * cosaz - sinU1 * sin2s
        C = fm * Math.Sqrt(sinA2 * sinA2 + baz * baz)
        Bcoef = sinU1 * coss2 + cosU1 * sin2s * cosaz
        glat2 = Math.Atan2(Bcoef, C)
        C = cosU1 * coss2 - sinU1 * sin2s * cosaz
        temp = Math.Atan2(sin2s * sinaz, C)
        C = ((-3 * cosA2sq + 4) * f + 4) * cosA2sq * f / 16.0#
        Bcoef = ((A * coss2 * C + cos2sigm) * sin2s * C + s1) * sinA2
        ' glon2 is not wrapped and may fall outside -PI..PI or 0..2·PI.
        glon2 = glon1 + temp - (1.0# - C) * Bcoef * f
        ' Atan2 plus PI puts the back azimuth in (0, 2·PI].
        baz = Math.Atan2(sinA2, baz) + Math.PI

    End Sub

    Public Function FixLon(ByRef strLongitude As String) As String
        ' Input Function FixLon
        '   strLongitude = Longitude in form DDDMMSS.000 without leading zeroes
        ' Output Function FixLon
        '   FixLon = Longitude in form DDDMMSS.000 with leading zeroes
        ' Description
        '   Adds leading zeroes to a standard OblaLor input string for longitude.

        Dim strp1 As String
        Dim intp1 As Short
        Dim intp2 As Short
        Dim strp2 As String
        Dim strp3 As String

        strp1 = ""
        strp2 = ""
        strp3 = ""

        strp1 = strLongitude
        ' Only '.' and digits (ASCII 46, 48-57) are kept, so signs, spaces and hemisphere letters
        ' are dropped.
        For intp2 = 1 To Len(strp1)
            strp2 = Mid(strp1, intp2, 1)
            Select Case Asc(strp2)
                Case 46, 48 To 57
                    strp3 = strp3 & strp2
                Case Else
                    strp2 = ""
            End Select
        Next intp2
        intp1 = InStr(1, strp3, ".")
        ' With no dot the string is treated as if the dot followed the last digit.
        If intp1 = 0 Then intp1 = Len(strp3) + 1
        ' Pads so the dot lands at position 8 (DDDMMSS). For example "53045.5" becomes
        ' "0053045.5". A dot already at 8, or at 1, 2 or beyond 8, is left unchanged.
        Select Case intp1
            Case 3
                strp3 = "00000" & strp3
            Case 4
                strp3 = "0000" & strp3
            Case 5
                strp3 = "000" & strp3
            Case 6
                strp3 = "00" & strp3
            Case 7
                strp3 = "0" & strp3
        End Select
        FixLon = strp3
    End Function

    Public Function FixLat(ByRef strLatitude As String) As String

        Dim strp1 As String
        Dim intp1 As Short
        Dim intp2 As Short
        Dim strp2 As String
        Dim strp3 As String
        strp1 = ""
        strp2 = ""
        strp3 = ""
        strp1 = strLatitude
        For intp2 = 1 To Len(strp1)
            strp2 = Mid(strp1, intp2, 1)
            Select Case Asc(strp2)
                Case 46, 48 To 57
                    strp3 = strp3 & strp2
                Case Else
                    strp2 = ""
            End Select
        Next intp2
        intp1 = InStr(1, strp3, ".")
        If intp1 = 0 Then intp1 = Len(strp3) + 1
        ' Pads so the dot lands at position 7 (DDMMSS). For example "12345.6" becomes "012345.6".
        Select Case intp1
            Case 3
                strp3 = "0000" & strp3
            Case 4
                strp3 = "000" & strp3
            Case 5
                strp3 = "00" & strp3
            Case 6
                strp3 = "0" & strp3
        End Select
        FixLat = strp3
    End Function

    Public Function Lvl_Dh(ByVal dgrav1 As Double, ByVal dgrav2 As Double, ByVal dheight1 As Double, ByVal dheight2 As Double) As Double

        ' dgrav is gravity in mgal and dheight is elevation in meters

        Dim dpotential As Double
        Dim deltah As Double


        ' Gravity below 900000 mGal (9 m/s²) at either end drops both values, giving the plain
        ' height difference.
        If dgrav1 < 900000.0# Or dgrav2 < 900000.0# Then
            dgrav1 = 0.0#
            dgrav2 = 0.0#
        End If

        If dgrav1 <= 0 Or dgrav2 <= 0 Then
            deltah = dheight2 - dheight1
        Else
            'change gravity from mgals to m/s^2
            dgrav1 = dgrav1 / 1000000.0#
            dgrav2 = dgrav2 / 1000000.0#

            ' Each end's potential is (g + 0.0000000424·h)·h. The difference is divided by the
            ' mean of the two gravities.
            dpotential = (dgrav2 + 0.0000000424 * dheight2) * dheight2 - _
                         (dgrav1 + 0.0000000424 * dheight1) * dheight1
            deltah = dpotential / ((dgrav1 + dgrav2) / 2)
        End If

        'a change in potential difference of 1 m^2/s^2 corresponds to 1 meter level

        Lvl_Dh = deltah

    End Function

    Public Function Quad(ByVal strLatDMS As String, ByVal strLonDMS As String) As String

        Dim dlat As Double
        Dim dlon As Double


        Dim deglat As Integer
        Dim minlat As Integer
        Dim seclat As Double
        Dim deglon As Integer
        Dim minlon As Integer
        Dim seclon As Double

        Dim numquad As Integer
        Dim cnumquad As String

        ' Fixed positions expect padded DDMMSS latitude and DDDMMSS longitude, as FixLat and
        ' FixLon produce. Sign characters are not handled.
        deglat = CInt(Val(Left(strLatDMS, 2)))
        minlat = CInt(Val(Mid(strLatDMS, 3, 2)))
        seclat = Val(Mid(strLatDMS, 5))
        deglon = CInt(Val(Left(strLonDMS, 3)))
        minlon = CInt(Val(Mid(strLonDMS, 4, 2)))
        seclon = Val(Mid(strLonDMS, 6))

        dlat = minlat + seclat / 60
        dlon = minlon + seclon / 60

        ' The quarter within the one-degree cell is numbered by minutes: 1 for upper lat/lower
        ' lon, 2 for both lower, 3 for lower lat/upper lon, 4 for both upper.
        If dlat < 30 Then
            If dlon < 30 Then
                numquad = 2
            Else
                numquad = 3
            End If
        Else
            If dlon < 30 Then
                numquad = 1
            Else
                numquad = 4
            End If
        End If
        ' For example lat "381500" and lon "0774500" give quarter 3 and 38·10000 + 77·10 + 3 =
        ' 380773. Longitude·10 stays below 10000, so the fields never overlap.
        numquad = deglat * 10000 + deglon * 10 + numquad
        cnumquad = numquad.ToString
        Quad = cnumquad

    End Function

End Module
