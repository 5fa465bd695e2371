''' <summary>
''' Projections of modProj against published SPCS 83 / UTM coordinates (GRS 80, metres,
''' longitudes west positive), using the zones.txt shipped beside the program (Zones.txt).
''' </summary>
Public Class GeodesyTests

    ''' <summary>Copies the shipped Zones.txt to a temp folder as zones.txt and points SupportFilePath at it.</summary>
    Private Shared Sub UseShippedZones()
        ' Each call gets its own GUID-named folder, so File.Copy, which throws when the target
        ' already exists, never meets a copy left there by another test.
        Dim Dir As String = Path.Combine(Path.GetTempPath(), "OblaLorGeodesy" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Dir)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Zones.txt"), Path.Combine(Dir, "zones.txt"))
        ' The trailing separator lets callers append a support file name directly to
        ' SupportFilePath.
        SupportFilePath = Dir & Path.DirectorySeparatorChar
    End Sub

    ''' <summary>Forward to N/E/convergence/scale, checked, then the inverse back to the position.</summary>
    Private Shared Sub CheckZone(ZonePar As String, LatDMS As String, LonDMS As String, N As Double, E As Double, Conv As String, K As Double)
        Dim Lat As Double = DMSToRad(LatDMS), Lon As Double = DMSToRad(LonDMS)
        Dim North, East, Gamma, Scale, Lat2, Lon2, Gamma2, Scale2 As Double
        Dim GammaTx As String = ""
        ' Characters 225-226 of the zone record name the projection; each forward call fills North
        ' and East, which the matching inverse then takes as its input, so the two calls must stay
        ' in this order.
        Select Case Mid(ZonePar, 225, 2)
            Case "LC"
                GPPCLC(ZonePar, Lat, Lon, North, East, Gamma, Scale)
                PCGPLC(ZonePar, Lat2, Lon2, North, East, Gamma2, Scale2)
            Case "TM", "UT"
                GPPCTM(ZonePar, Lat, Lon, North, East, Gamma, Scale)
                PCGPTM(ZonePar, Lat2, Lon2, North, East, Gamma2, Scale2)
            Case "OM"
                GPPCOM(ZonePar, Lat, Lon, North, East, Gamma, Scale)
                PCGPOM(ZonePar, Lat2, Lon2, North, East, Gamma2, Scale2)
            ' An unknown projection type fails the test at once, before any comparison.
            Case Else
                Assert.True(False, "no projection type in [" & ZonePar & "]")
        End Select
        ' Three decimal places of metres is a millimetre tolerance; the scale factor is compared
        ' to eight places.
        Assert.Equal(N, North, 3)
        Assert.Equal(E, East, 3)
        ' The convergence is compared as text: degrees, minutes and seconds to one decimal, with a
        ' minus sign for negative values, as in the expected arguments.
        RadToDMS(Gamma, GammaTx, 2, 1, False, False)
        Assert.Equal(Conv, GammaTx)
        Assert.Equal(K, Scale, 8)
        ' Back within 0.00001" (4.8E-11 rad), with the same convergence and scale.
        Assert.InRange(Math.Abs(Lat2 - Lat), 0, 0.000000000048)
        Assert.InRange(Math.Abs(Lon2 - Lon), 0, 0.000000000048)
        Assert.InRange(Math.Abs(Gamma2 - Gamma), 0, 0.000000001)
        Assert.InRange(Math.Abs(Scale2 - Scale), 0, 0.000000001)
    End Sub

    <Fact>
    Public Sub LambertZones_MatchPublishedCoordinates()
        Dim ZonePar As String = ""
        Dim ElevFactor, Comb As Double
        UseShippedZones()
        ' A zone is found either by its name (first argument) or by its code (second); the record
        ' found by code 1900 begins with the state and the code.
        GetZonePar("VA S", "", ZonePar)
        CheckZone(ZonePar, "37-30-00", "078-00-00", 1129588.313, 3544210.219, "0 18 12.5", 0.99994807)
        GetZonePar("", "1900", ZonePar)
        Assert.Equal("MD   1900", RTrim(Left(ZonePar, 10)))
        Assert.Equal("sFT", Mid(ZonePar, 221, 3))
        CheckZone(ZonePar, "39-00-00", "076-30-00", 148124.818, 443310.915, "0 18 49.7", 0.99995219)
        ' The expected 0.99994435 divided by the grid scale 0.99995219 leaves an elevation factor
        ' near 0.99999216 for the 50 passed in.
        x_combined_factor(DMSToRad("39-00-00"), 50, ElevFactor, 0.99995219, Comb)
        Assert.Equal(0.99994435, Comb, 8)
    End Sub

    <Fact>
    Public Sub TransverseMercatorZone_MatchesPublishedCoordinates()
        Dim ZonePar As String = ""
        UseShippedZones()
        GetZonePar("DE   0700", "", ZonePar)
        CheckZone(ZonePar, "39-00-00", "075-30-00", 111008.714, 192781.169, "-0 03 08.8", 0.99999564)
    End Sub

    <Fact>
    Public Sub ObliqueMercatorAlaska1_MatchesPublishedCoordinates()
        Dim ZonePar As String = ""
        UseShippedZones()
        GetZonePar("", "5001", ZonePar)
        CheckZone(ZonePar, "57-30-00", "134-30-00", 631079.665, 768720.082, "-0 42 04.4", 0.9999005)
    End Sub

    <Fact>
    Public Sub Utm_ZoneFromLongitude_CoordinatesAndUsng()
        Dim ZonePar As String = ""
        Dim Zone As Short = 0
        Dim North, East, Gamma, Scale As Double
        Dim USNG As String = "", ErrMsg As String = ""
        ' Zone 18 follows standard UTM numbering: (180 - 77) / 6 = 17.2, whose whole part plus one
        ' is 18; characters 9-10 of ZonePar carry it.
        UTMConst(ZonePar, DMSToRad("077-00-00"), Zone)
        Assert.Equal(18, CInt(Zone))
        Assert.Equal("18", Mid(ZonePar, 9, 2))
        CheckZone(ZonePar, "38-54-00", "077-00-00", 4307580.848, 326565.459, "-1 15 22.5", 0.9999704)
        ' CheckZone keeps its coordinates to itself, so the forward projection is run again here
        ' to get the easting and northing for the grid address.
        GPPCTM(ZonePar, DMSToRad("38-54-00"), DMSToRad("077-00-00"), North, East, Gamma, Scale)
        UTM2USNG("N", DMSToRad("38-54-00"), Mid(ZonePar, 9, 2), East, North, 1, USNG, ErrMsg)
        Assert.Equal("", ErrMsg)
        ' The address digits are the last five of the metre easting 326565 and northing 4307580,
        ' truncated: 26565 and 07580.
        Assert.Equal("18SUJ2656507580", USNG)
    End Sub

    ''' <summary>SDev2 pools two standard deviations over N1 + N2 - 2 degrees of freedom.</summary>
    <Fact>
    Public Sub SDev2_PoolsOverBothGroupsDegreesOfFreedom()
        ' Equal deviations over equal counts pool to that same deviation.
        Assert.Equal(1.0, SDev2(1.0!, 5S, 1.0!, 5S), 5)
        Assert.Equal(Math.Sqrt(3), SDev2(1.0!, 3S, 2.0!, 5S), 5)      '(1 x 2 + 4 x 4) / 6
    End Sub

    <Fact>
    Public Sub GetZonePar_UnknownZone_ReturnsEmptyWithoutError()
        ' The starting text proves that a failed lookup clears ZonePar rather than leaving it as
        ' it was.
        Dim ZonePar As String = "left over"
        UseShippedZones()
        GetZonePar("ZZ", "", ZonePar)
        Assert.Equal("", ZonePar)
        ' Reset so the code lookup must clear the value by itself.
        ZonePar = "left over"
        GetZonePar("", "9999", ZonePar)
        Assert.Equal("", ZonePar)
    End Sub

End Class
