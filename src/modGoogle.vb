' Writes KML map files, and reads KML text back into this program's own coordinate strings and
' pipe-delimited point records. The writers print to a file number the caller has already opened.
' GoogleHdr goes first because every placemark names one of its style ids with a leading "#". A
' multi-point line needs GoogleStartLineString, then one GoogleCoordinate per vertex, then
' GoogleEndLineString. The readers take a file already split into an array of lines and find their
' data at fixed line offsets after a marker line. Longitude is held positive-west here but signed
' east-positive in KML, so several routines convert between the two.
Option Strict Off
Option Explicit On


''' <summary>
''' gblLatShift and gblLonShift are arc-second offsets kept as text. GooglePlacePt reads them with
''' Val, divides by 3600 and adds them to each point's unsigned degrees before the hemisphere sign
''' is applied. A shift of "36" therefore moves a point 0.01 degree farther from the equator or the
''' prime meridian, whichever hemisphere it is in.
''' </summary>
Module modGoogle
    '=========================================================================================
    Public gblLatShift, gblLonShift As String
    '=========================================================================================
    Sub GoogleHdr(ByRef F As Integer)
        '=========================================================================================
        PrintLine(F, "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "UTF-8" & Chr(34) & "?>")
        ' The namespace is the KML 2.2 schema, which viewers use to recognise the Style, Placemark
        ' and LookAt elements that follow.
        PrintLine(F, "<kml xmlns=" & Chr(34) & "http://www.opengis.net/kml/2.2" & Chr(34) & ">")
        PrintLine(F, "<Document>")
        ' Every icon style shares scale 0.75 and differs only in colour and icon image. KML
        ' colours are written aabbggrr, so "ffff0000" is fully opaque with the blue byte at ff,
        ' which is why BluDot uses it. In normal colorMode the colour is applied to the icon
        ' image.
        PrintLine(F, "  <Style id=" & Chr(34) & "BluDot" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ffff0000</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        ' The Icon element spans three output lines because vbCrLf is embedded in the string. The
        ' same pattern repeats for every icon style below.
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/shaded_dot.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        ' GooglePlacePt chooses RedDot for condition code "X" in every order branch that tests the
        ' condition. GooglePlotTown uses it for every town.
        PrintLine(F, "  <Style id=" & Chr(34) & "RedDot" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff0000ff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/shaded_dot.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "YelDot" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff00ffff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/shaded_dot.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        ' GreenDot and YelDot are chosen only for order "5" points in GooglePlacePt, according to
        ' their condition code.
        PrintLine(F, "  <Style id=" & Chr(34) & "GreenDot" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff00ff00</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/shaded_dot.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        ' PnkStar marks order "S" points in GooglePlacePt. RedStar below is the style
        ' GooglePlotCBL writes.
        PrintLine(F, "  <Style id=" & Chr(34) & "PnkStar" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ffcc66ff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/star.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "RedStar" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff0000ff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/star.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        ' The triangle styles serve horizontal order codes in GooglePlacePt: PnkTri for "A", "0"
        ' and "N", BrnTri for "B", and BluTri, RedTri and BlkTri for "1", "2" and "3".
        PrintLine(F, "  <Style id=" & Chr(34) & "PnkTri" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ffcc66ff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/triangle.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "BrnTri" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ffffC080</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/triangle.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "RedTri" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff0000ff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/triangle.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        ' Each NR variant repeats a colour with alpha 5f instead of ff, which is 95 of 255 or
        ' about 37% opacity. Points that GooglePlacePt gives these styles by condition code
        ' therefore draw faded beside the full-colour ones.
        PrintLine(F, "  <Style id=" & Chr(34) & "NRRedTri" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>5f0000ff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/triangle.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "BluTri" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ffff0000</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/triangle.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "NRBluTri" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>5fff0000</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/triangle.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        ' BlkTri and NRBlkTri serve both order "3" points and order "4" points that have a blank
        ' vertical order.
        PrintLine(F, "  <Style id=" & Chr(34) & "BlkTri" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff000000</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/triangle.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "NRBlkTri" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>5f000000</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/triangle.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "WhtTri" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ffffffff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/triangle.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "YelTri" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff00ffff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/triangle.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        ' In aabbggrr order, ffff3399 is blue ff, green 33 and red 99. The same value is reused by
        ' PurLin below.
        PrintLine(F, "  <Style id=" & Chr(34) & "PurTri" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ffff3399</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/triangle.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        ' OrgTri is the style for order "6" points. For the same order code GooglePlacePt adds an
        ' OPUS datasheet link, and ParseOPUSxml writes "6 ." into its records.
        PrintLine(F, "  <Style id=" & Chr(34) & "OrgTri" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff0099ff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/triangle.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        ' GooglePlacePt uses the square styles when the vertical order decides the icon: blue for
        ' "1", red for "2", pink for "h" and black otherwise.
        PrintLine(F, "  <Style id=" & Chr(34) & "PnkSqr" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ffcc66ff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/square.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "BluSqr" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ffff0000</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/square.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "NRBluSqr" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>5fff0000</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/square.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "RedSqr" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff0000ff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/square.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "NRRedSqr" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>5f0000ff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/square.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "BlkSqr" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff000000</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/square.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "NRBlkSqr" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>5f000000</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/square.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "WhtSqr" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ffffffff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/square.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        ' The donut icon gives the circle styles. Of these, GooglePlacePt picks OrgCir for order
        ' "5" points whose condition code is not one it lists.
        PrintLine(F, "  <Style id=" & Chr(34) & "BluCir" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ffff0000</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/donut.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "BlkCir" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff000000</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/donut.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "RedCir" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff0000ff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/donut.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "GrnCir" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff00ff00</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/donut.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "YelCir" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff00ffff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/donut.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "OrgCir" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff0099ff</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/donut.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "BluCap" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ffff0000</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/pal4/ico59.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "BluCross" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ffff0000</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/cancel.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        ' BrnHex, a polygon icon at ff3366cc (blue 33, green 66, red cc), marks order "7" points,
        ' which also get the gravity link.
        PrintLine(F, "  <Style id=" & Chr(34) & "BrnHex" & Chr(34) & ">")
        PrintLine(F, "    <IconStyle>")
        PrintLine(F, "      <color>ff3366cc</color>")
        PrintLine(F, "      <colorMode>normal</colorMode>")
        PrintLine(F, "      <scale>0.75</scale>")
        PrintLine(F, "      <Icon>" & vbCrLf & "        <href>http://maps.google.com/mapfiles/kml/shapes/polygon.png</href>" & vbCrLf & "      </Icon>")
        PrintLine(F, "    </IconStyle>")
        PrintLine(F, "  </Style>")
        ' From here on the styles are LineStyle only, with no icon, and are meant for
        ' GooglePlotLine and GoogleStartLineString. Width is in pixels: 1 for the plain styles and
        ' 4 for the Dbl variants.
        PrintLine(F, "  <Style id=" & Chr(34) & "LevLin" & Chr(34) & ">")
        PrintLine(F, "    <LineStyle>")
        PrintLine(F, "      <color>ffffffff</color>")
        PrintLine(F, "      <width>1</width>")
        PrintLine(F, "    </LineStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "LevLin" & Chr(34) & ">")
        PrintLine(F, "    <LineStyle>")
        PrintLine(F, "      <color>ffffffff</color>")
        PrintLine(F, "      <width>1</width>")
        PrintLine(F, "    </LineStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "DblLevLin" & Chr(34) & ">")
        PrintLine(F, "    <LineStyle>")
        PrintLine(F, "      <color>ffffffff</color>")
        PrintLine(F, "      <width>4</width>")
        PrintLine(F, "    </LineStyle>")
        PrintLine(F, "  </Style>")
        ' RedLin and DblRedLin share colour ff0000ff and differ only in width, giving a thin and a
        ' thick red line.
        PrintLine(F, "  <Style id=" & Chr(34) & "RedLin" & Chr(34) & ">")
        PrintLine(F, "    <LineStyle>")
        PrintLine(F, "      <color>ff0000ff</color>")
        PrintLine(F, "      <width>1</width>")
        PrintLine(F, "    </LineStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "DblRedLin" & Chr(34) & ">")
        PrintLine(F, "    <LineStyle>")
        PrintLine(F, "      <color>ff0000ff</color>")
        PrintLine(F, "      <width>4</width>")
        PrintLine(F, "    </LineStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "PurLin" & Chr(34) & ">")
        PrintLine(F, "    <LineStyle>")
        PrintLine(F, "      <color>ffff3399</color>")
        PrintLine(F, "      <width>1</width>")
        PrintLine(F, "    </LineStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "YelLin" & Chr(34) & ">")
        PrintLine(F, "    <LineStyle>")
        PrintLine(F, "      <color>ff00ffff</color>")
        PrintLine(F, "      <width>1</width>")
        PrintLine(F, "    </LineStyle>")
        PrintLine(F, "  </Style>")
        ' WhtLin is the style GooglePlotCoBdy passes for the boundary line it names CountyBdy.
        PrintLine(F, "  <Style id=" & Chr(34) & "WhtLin" & Chr(34) & ">")
        PrintLine(F, "    <LineStyle>")
        PrintLine(F, "      <color>ffffffff</color>")
        PrintLine(F, "      <width>1</width>")
        PrintLine(F, "    </LineStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "BlkLin" & Chr(34) & ">")
        PrintLine(F, "    <LineStyle>")
        PrintLine(F, "      <color>ff000000</color>")
        PrintLine(F, "      <width>1</width>")
        PrintLine(F, "    </LineStyle>")
        PrintLine(F, "  </Style>")
        PrintLine(F, "  <Style id=" & Chr(34) & "OrgLin" & Chr(34) & ">")
        PrintLine(F, "    <LineStyle>")
        PrintLine(F, "      <color>ff0099ff</color>")
        PrintLine(F, "      <width>1</width>")
        PrintLine(F, "    </LineStyle>")
        PrintLine(F, "  </Style>")

    End Sub
    '//====================================================================================
    Sub GoogleLookAt(ByRef F As Integer, ByRef Lat As Double, ByRef Lon As Double, ByRef El As Double, ByRef Heading As Double, ByRef Tilt As Double)
        ' Writes a LookAt camera block. The view centres on Lon, Lat from El metres above the
        ' ground (relativeToGround), turned Heading degrees from north and tilted Tilt degrees
        ' from straight down. Values are printed with Double.ToString, so they follow the current
        ' culture's number format. Lon must already be signed east-positive, because nothing is
        ' converted here.
        PrintLine(F, "  <LookAt id=" & Chr(34) & "ID" & Chr(34) & ">")
        PrintLine(F, "    <longitude>" & Lon.ToString & "</longitude>")
        PrintLine(F, "    <latitude>" & Lat.ToString & "</latitude>")
        PrintLine(F, "    <altitudeMode>relativeToGround</altitudeMode>")
        PrintLine(F, "    <altitude>" & El.ToString & "</altitude>")
        PrintLine(F, "    <heading>" & Heading.ToString & "</heading>")
        PrintLine(F, "    <tilt>" & Tilt.ToString & "</tilt>")
        PrintLine(F, "  </LookAt>")
    End Sub
    '=========================================================================================
    Sub GooglePlotTown(ByRef F As Short, ByRef strTownName As String, ByRef strHemi1 As String, ByRef strLat As String, ByRef strHemi2 As String, ByRef strLon As String, ByRef ErrMsg As String)
        '=========================================================================================
        Dim LatDeg, LonDeg As Double
        ' Turns a town's text coordinates into a red dot placemark. Both angles come back from
        ' DMSToDeg unsigned, and the hemisphere letters supply the sign. Any run-time error jumps
        ' to L0, which stores the error text in ErrMsg and closes the files. A caller that finds
        ' ErrMsg filled must not keep writing to F.
        On Error GoTo L0
        ErrMsg = ""
        LatDeg = DMSToDeg(strLat)
        LonDeg = DMSToDeg(strLon)
        If strHemi1 = "S" Then
            LatDeg = -LatDeg
        End If
        ' A longitude above 180 is read as measured westward around the full circle and folded to
        ' the east. For example, 190 becomes 170 and the hemisphere is forced to "E". Because
        ' strHemi2 is ByRef, the caller's variable changes too.
        If LonDeg > 180 Then
            LonDeg = 360 - LonDeg
            strHemi2 = "E"
        End If
        ' Only "W" flips the sign, so after the fold above a value such as 190 ends as +170 in the
        ' KML.
        If strHemi2 = "W" Then
            LonDeg = -LonDeg
        End If
        PrintLine(F, "  <Placemark>")
        PrintLine(F, "    <name>" & Trim(strTownName) & "</name>")
        PrintLine(F, "    <styleUrl>#RedDot</styleUrl>")
        PrintLine(F, "    <Point>")
        ' KML puts longitude first, so a town at 38.5 N, 77.25 W is written as -77.25,38.5.
        PrintLine(F, "      <coordinates>" & LonDeg.ToString & "," & LatDeg.ToString & "</coordinates>")
        PrintLine(F, "    </Point>")
        PrintLine(F, "  </Placemark>")
        Exit Sub
L0:
        ErrMsg = Err.Description
        ' FileClose with no argument closes every file opened with FileOpen, not only F.
        FileClose()
    End Sub
    '=========================================================================================
    Sub GooglePlotCBL(ByRef F As Short, ByRef strCBL As String, ByRef strDirName As String, ByRef LatDeg As Double, ByRef LonDeg As Double)
        '=========================================================================================
        Dim strDesc As String = ""
        ' Writes a red star placemark whose description links into the local dsdata.htm page,
        ' anchored at the strCBL text. LonDeg arrives positive-west and is negated for KML, so
        ' 77.25 is written as -77.25, while LatDeg is used as given. This writer has no ErrMsg, so
        ' an error shows only as every file being closed at L0.
        On Error GoTo L0
        PrintLine(F, "  <Placemark>")
        PrintLine(F, "    <name>" & Trim(strCBL) & "</name>")
        PrintLine(F, "    <description>")
        PrintLine(F, "      <![CDATA[")
        Print(F, "      <a href=" & Chr(34) & "file:///" & Replace(strDirName, "\", "/") & "/dsdata.htm#" & strCBL)
        ' Print writes no line break, so the closing quote and link text land on the same output
        ' line as the href.
        PrintLine(F, Chr(34) & ">" & strCBL & "</a></font>]]>")
        PrintLine(F, "    </description>")
        PrintLine(F, "    <styleUrl>#RedStar</styleUrl>")
        PrintLine(F, "    <Point>")
        PrintLine(F, "      <coordinates>" & (-LonDeg).ToString & "," & LatDeg.ToString & "</coordinates>")
        PrintLine(F, "    </Point>")
        PrintLine(F, "  </Placemark>")
        Exit Sub
L0:
        FileClose()
    End Sub
    '=========================================================================================
    Sub GooglePlacePt(ByRef F As Integer, ByRef strLabel As String, ByRef strPID As String, ByRef strDesig As String, ByRef strHemi1 As String, ByRef strLat As String, ByRef strHemi2 As String, ByRef strLon As String, ByRef strElMt As String, ByRef strHOrder As String, ByRef strVOrder As String, ByRef strVSource As String, ByRef strSource As String, ByRef PointID As String, ByRef ImgSrc() As String, ByRef strMkType As String, ByRef strSetting As String, ByRef strStamp As String, ByRef strStabil As String, ByRef strCond As String, ByRef strProjects As String, ByRef strDirName As String, ByRef strVMNum As String, ByRef ErrMsg As String)
        '=========================================================================================
        ' This subroutine writes a point for one designation.
        Dim i, intDecimals As Short
        ' Writes one placemark for a survey point: the name, an HTML description chosen by
        ' strSource, a styleUrl chosen from the order and condition codes, then the Point. Only
        ' ErrMsg is changed for the caller. A point that lands at exactly 0,0 is skipped. An error
        ' at any step jumps to L13, which records Err.Description and leaves in the file whatever
        ' was already printed, possibly an unclosed Placemark.
        Dim strLocation As String
        Dim Lat, LatSec, Lon, LonSec As Double
        On Error GoTo L13
        ErrMsg = ""
        ' The name element is written outside CDATA and without escaping, so these three
        ' characters are removed from the label rather than escaped. Values placed in the
        ' description sit inside CDATA and need no such treatment.
        strLocation = Replace(strLabel, "<", "") 'Electronic fields will messup Google Map description
        strLocation = Replace(strLocation, ">", "")
        strLocation = Replace(strLocation, "&", "")
        ' DMSToRad followed by RadToDeg below turns the text angle into unsigned decimal degrees.
        LatSec = DMSToRad(strLat)
        intDecimals = Len(strLat) - InStr(6, strLat, ".")
        If intDecimals = 6 Then 'if integer seconds, make latsec "precision" zero
            intDecimals = 0
        End If
        LonSec = DMSToRad(strLon)
        If ErrMsg = "" Then
            ' The shift is in arc-seconds, so a gblLatShift of "1.8" adds 1.8/3600 = 0.0005
            ' degrees. It is added before the sign, so it pushes the point away from the equator
            ' in either hemisphere.
            Lat = RadToDeg(LatSec) + Val(gblLatShift) / 3600.0#
            If strHemi1 = "S" Then
                Lat = -Lat
            End If
            Lon = RadToDeg(LonSec) + Val(gblLonShift) / 3600.0#
            If strHemi2 = "W" Then
                Lon = -Lon
            End If
            ' Longitudes west of -180 wrap to the east side: -190 plus 360 gives 170, which keeps
            ' the value inside KML's -180 to 180 range.
            If Lon < -180 Then
                Lon = Lon + 360
            End If
            ' The test needs both values to be exactly zero, so a point lying only on the equator
            ' is still written.
            If Lat = 0 And Lon = 0 Then Exit Sub 'Don't plot 0 0
            PrintLine(F, "  <Placemark>")
            ' RemNull is applied only to the name. The label feeding it has already lost its <, >
            ' and & characters.
            PrintLine(F, "    <name>" & Trim(RemNull(strLocation)) & "</name>")
            'write every field
            If Trim(strLocation) <> "" Then
                ' There are three description layouts. "Web" with a non-blank PID gets every field
                ' and the full set of NGS links. "Local" gets the PID, position, images and a link
                ' into dsdata.htm. "Both" gets the fields plus a shorter link set. Any other
                ' strSource, or "Web" with a blank PID, writes no description.
                If strSource = "Web" And Trim(strPID) <> "" Then 'INCLUDE LOTS LF INFO
                    PrintLine(F, "    <description>")
                    PrintLine(F, "      <![CDATA[")
                    ' The labels "PID - ", "Lat: ", "Lon: ", "Horz Order: " and "Vert Order: " are
                    ' what PidListFromKml searches for when reading such a file back. Changing
                    ' their spelling breaks that parser.
                    PrintLine(F, "      <p><font face=" & Chr(34) & "Courier New" & Chr(34) & "><b>PID - " & strPID & "</p>")
                    ' Print leaves the output line open, so the optional fields that follow join
                    ' this paragraph, each ending in <br>, until the PrintLine of </b></p>.
                    Print(F, "      <p>Lat: " & strLat & "<br>" & "Lon: " & strLon & "<br>")
                    If Trim(RemNull(strElMt)) <> "" Then
                        Print(F, "El(M): " & strElMt & "<br>")
                    End If
                    ' Only the listed horizontal order codes are shown. Others, such as "5", "6"
                    ' or "7", are left out of the text even though they still pick the icon.
                    Select Case strHOrder
                        Case "0", "1", "2", "3", "4", "A", "B"
                            Print(F, "Horz Order: " & strHOrder & "<br>")
                    End Select
                    ' Lower-case "h" and "p" are accepted alongside the digits. The Both layout
                    ' below instead shows any non-blank vertical order.
                    Select Case strVOrder
                        Case "1", "2", "3", "h", "p"
                            Print(F, "Vert Order: " & strVOrder & "<br>")
                    End Select
                    If strVSource <> "" Then
                        Print(F, "El Source: " & strVSource & "<br>")
                    End If
                    If strMkType <> "" Then
                        Print(F, "Mark Type: " & strMkType & "<br>")
                    End If
                    If strSetting <> "" Then
                        Print(F, "Setting: " & strSetting & "<br>")
                    End If
                    If strStamp <> "" Then
                        Print(F, "Stamping: " & strStamp & "<br>")
                    End If
                    ' A stability value of a lone "." is treated as empty.
                    If strStabil <> "" And strStabil <> "." Then
                        Print(F, "Stability: " & strStabil & "<br>")
                    End If
                    If Trim(strCond) <> "" Then
                        Print(F, "Cond: " & strCond & "<br>")
                    End If
                    If strVMNum <> "" Then
                        Print(F, "VMNum: " & strVMNum & "<br>")
                    End If
                    If strProjects <> "" Then
                        PrintLine(F, "Projects: " & strProjects)
                    End If
                    PrintLine(F, "</b></p>")

                    ' The Web layout reads ImgSrc(1) to ImgSrc(5) whatever the array's size, so
                    ' the array must reach index 5. Index 0 is never read. The Local layout loops
                    ' to UBound instead.
                    For i = 1 To 5
                        If ImgSrc(i) <> "" Then
                            PrintLine(F, "      <p>")
                            PrintLine(F, "      <img src=" & Chr(34) & ImgSrc(i) & Chr(34) & " /></p>")
                        End If
                    Next i

                    ' isValidPID decides whether the NGS database links are written. Each of those
                    ' links passes strPID, or the raw lat/lon text, as a query value.
                    If isValidPID(strPID) Then
                        PrintLine(F, "      <p>NGS IDB:")
                        PrintLine(F, "      <br>")
                        Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/cgi-bin/ds_mark.prl?PidBox=")
                        PrintLine(F, strPID & Chr(34) & "  >DATASHEET</a>")
                        PrintLine(F, "      <br>")
                        ' write links appropriate for different types of marks
                        Select Case strHOrder
                            Case "0"
                                Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/cgi-bin/lna_ret.prl?PID=")
                                PrintLine(F, strPID & Chr(34) & "  >ACCURACIES</a>")
                                PrintLine(F, "      <br>")
                                Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/CORS-Proxy/retrieveMarkData/mark_sources?pid=")
                                PrintLine(F, strPID & "&title=GPS" & Chr(34) & "  >GPS PROJECTS</a>")
                                PrintLine(F, "      <br>")
                            Case "1", "2", "3"
                                Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/cgi-bin/lna_ret.prl?PID=")
                                PrintLine(F, strPID & Chr(34) & "  >ACCURACIES</a>")
                                PrintLine(F, "      <br>")
                                Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/CORS-Proxy/retrieveMarkData/mark_sources?pid=")
                                PrintLine(F, strPID & "&title=DIR+DIST" & Chr(34) & "  >TRIANGULATION PROJECTS</a>")
                                PrintLine(F, "      <br>")
                        End Select
                        Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/CORS-Proxy/neighbors41/discrep_for_one?PID=")
                        PrintLine(F, strPID & Chr(34) & "  >MARK DATA</a>")
                        PrintLine(F, "      <br>")
                        Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/CORS-Proxy/piddesc/getdesc?pid=")
                        PrintLine(F, strPID & Chr(34) & "  >DESCRIPTION</a>")
                        PrintLine(F, "      <br>")
                        Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/cgi-bin/get_image.prl?PROCESSING=list&PID=")
                        PrintLine(F, strPID & Chr(34) & "  >PHOTOS</a></p>")
                        PrintLine(F, "      <br>")
                        ' The neighbours link passes the latitude and longitude text exactly as
                        ' received, not the shifted decimal values computed above.
                        Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/CORS-Proxy/neighbors41/get_neighbors41?Lat=")
                        PrintLine(F, strLat & "&Lon=" & strLon & Chr(34) & "  >NEIGHBORS</a></p>")
                        PrintLine(F, "      <p>GEOCACHE:")
                        PrintLine(F, "      <br>")
                        Print(F, "      <a href=" & Chr(34) & "http://www.geocaching.com/mark/details.aspx?PID=")
                        PrintLine(F, strPID & Chr(34) & "  >RECOVERY</a></p>")
                    End If

                    ' The order "6" and "7" links are written even when isValidPID rejects the
                    ' PID.
                    If strHOrder = "6" Then '//Add OPUS link
                        PrintLine(F, "      <p>OPUS:")
                        PrintLine(F, "      <br>")
                        Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/OPUS/getDatasheet.jsp?PID=")
                        PrintLine(F, strPID & Chr(34) & "  >DATASHEET</a></p>")
                    ElseIf strHOrder = "7" Then  '//Add IGSN71 link
                        PrintLine(F, "      <p>OBS GRAVITY:")
                        PrintLine(F, "      <br>")
                        Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/CORS-Proxy/retrieveMarkData/get_gravity?pid=")
                        PrintLine(F, strPID & Chr(34) & "  >OBS GRAVITY DATA</a></p>")
                    End If
                    ' The tide-station links need both a non-blank VMNum and a PID that isValidPID
                    ' accepts.
                    If Trim(strVMNum) <> "" And isValidPID(strPID) Then 'Don't add link of no VMNum or invalid PID
                        PrintLine(F, "      <p>")
                        PrintLine(F, "      <p>CO-OPS:")
                        PrintLine(F, "      <br>")
                        ' With a comma, the text is cut in two: the part before the comma, and the
                        ' rest starting two characters after it. So "1234, 5678" gives links for
                        ' 1234 and 5678, and any further values stay in the second piece.
                        If InStr(1, strVMNum, ",") = 0 Then 'if there is no comma in strVMNum, there is only one VM so no need for 2nd line link
                            Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/cgi-bin/OPSD_ret.prl?PID=")
                            Print(F, strPID & "&VM=" & strVMNum)
                            PrintLine(F, Chr(34) & "  >TIDE/WATER LEVEL DATA</a></p>")
                        Else 'There is more than one tide VM, NGS wants one line per link so the link color differentiates each link
                            Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/cgi-bin/OPSD_ret.prl?PID=")
                            Print(F, strPID & "&VM=" & Left(strVMNum, InStr(1, strVMNum, ",") - 1))
                            Print(F, Chr(34) & "  >WATER LEVEL DATA - " & Left(strVMNum, InStr(1, strVMNum, ",") - 1) & "</a><br>")
                            Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/cgi-bin/OPSD_ret.prl?PID=")
                            Print(F, strPID & "&VM=" & Mid(strVMNum, InStr(1, strVMNum, ",") + 2))
                            Print(F, Chr(34) & "  >WATER LEVEL DATA - " & Mid(strVMNum, InStr(1, strVMNum, ",") + 2))
                        End If
                        PrintLine(F, "</a></p>")
                    End If
                    PrintLine(F, "    ]]>")
                    PrintLine(F, "    </description>")
                ElseIf strSource = "Local" Then
                    PrintLine(F, "    <description>")
                    PrintLine(F, "      <![CDATA[")
                    If strPID <> "" Then
                        PrintLine(F, "      <p><font face=" & Chr(34) & "Courier New" & Chr(34) & "><b>PID - " & strPID & "</p>")
                    End If
                    PrintLine(F, "      <p>Lat: " & strLat & "<br>" & "Lon: " & strLon & "</b></p>")

                    ' Every ImgSrc slot from 1 to UBound is written here, so this layout takes any
                    ' number of images.
                    For i = 1 To UBound(ImgSrc)
                        If ImgSrc(i) <> "" Then
                            PrintLine(F, "      <p>")
                            PrintLine(F, "      <img src=" & Chr(34) & ImgSrc(i) & Chr(34) & " /></p>")
                        End If
                    Next i

                    Print(F, "      <a href=" & Chr(34) & "file:///" & Replace(strDirName, "\", "/") & "dsdata.htm#" & PointID)
                    PrintLine(F, Chr(34) & ">" & PointID & "</a></font>]]>")
                    PrintLine(F, "    </description>")
                ElseIf strSource = "Both" Then 'INCLUDE LITTLE INFO
                    PrintLine(F, "    <description>")
                    PrintLine(F, "      <![CDATA[")
                    If Trim(RemNull(strPID)) <> "" Then
                        PrintLine(F, "      <p><font face=" & Chr(34) & "Courier New" & Chr(34) & "><b>PID - " & strPID & "</p>")
                    End If
                    ' Unlike in the Web layout, Lat and Lon are labelled here without a colon.
                    Print(F, "      <p>Lat " & strLat & "<br>" & "Lon " & strLon & "<br>")
                    If Trim(RemNull(strElMt)) <> "" Then
                        Print(F, "El(M): " & strElMt & "<br>")
                    End If
                    Select Case strHOrder
                        Case "0", "1", "2", "3", "4", "A", "B"
                            Print(F, "Horz Order: " & strHOrder & "<br>")
                    End Select
                    If Trim(RemNull(strVOrder)) <> "" Then
                        Print(F, "Vert Order: " & strVOrder & "<br>")
                    End If
                    If Trim(RemNull(strVSource)) <> "" Then
                        Print(F, "El Source: " & strVSource & "<br>")
                    End If
                    If Trim(RemNull(strMkType)) <> "" Then
                        Print(F, "Mark Type: " & strMkType & "<br>")
                    End If
                    If Trim(RemNull(strSetting)) <> "" Then
                        Print(F, "Setting: " & strSetting & "<br>")
                    End If
                    If Trim(RemNull(strStamp)) <> "" Then
                        Print(F, "Stamping: " & strStamp & "<br>")
                    End If
                    If Trim(RemNull(strStabil)) <> "" Then
                        Print(F, "Stability: " & strStabil & "<br>")
                    End If
                    If Trim(RemNull(strCond)) <> "" Then
                        Print(F, "Cond: " & strCond & "<br>")
                    End If
                    If Trim(RemNull(strVMNum)) <> "" Then
                        Print(F, "VMNum: " & strVMNum & "<br>")
                    End If
                    If Trim(RemNull(strProjects)) <> "" Then
                        PrintLine(F, "Projects: " & strProjects)
                    End If
                    PrintLine(F, "</b></p>")

                    ' This shorter link set leaves out the accuracies, project, mark data and
                    ' neighbours links of the Web layout.
                    If isValidPID(strPID) Then
                        PrintLine(F, "      <p>NGS IDB:")
                        PrintLine(F, "      <br>")
                        Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/cgi-bin/ds_mark.prl?PidBox=")
                        PrintLine(F, strPID & Chr(34) & "  >DATASHEET</a>")
                        PrintLine(F, "      <br>")
                        Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/CORS-Proxy/piddesc/getdesc?pid=")
                        PrintLine(F, strPID & Chr(34) & "  >DESCRIPTION</a>")
                        PrintLine(F, "      <br>")
                        Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/cgi-bin/get_image.prl?PROCESSING=list&PID=")
                        PrintLine(F, strPID & Chr(34) & "  >PHOTOS</a></p>")
                        PrintLine(F, "      <p>GEOCACHE:")
                        PrintLine(F, "      <br>")
                        Print(F, "      <a href=" & Chr(34) & "http://www.geocaching.com/mark/details.aspx?PID=")
                        PrintLine(F, strPID & Chr(34) & "  >RECOVERY</a></p>")
                    End If

                    ' This matches the Web layout's tide block, except that the single-value link
                    ' text reads WATER LEVEL DATA.
                    If Trim(RemNull(strVMNum)) <> "" And isValidPID(strPID) Then 'Don't add link of no VMNum or invalid PID
                        PrintLine(F, "      <p>")
                        PrintLine(F, "      <p>CO-OPS:")
                        PrintLine(F, "      <br>")
                        If InStr(1, strVMNum, ",") = 0 Then 'if there is no comma in strVMNum, there is only one VM so no need for 2nd line link
                            Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/cgi-bin/OPSD_ret.prl?PID=")
                            Print(F, strPID & "&VM=" & strVMNum)
                            PrintLine(F, Chr(34) & "  >WATER LEVEL DATA</a></p>")
                        Else 'There is more than one tide VM, NGS wants one line per link so the link color differentiates each link
                            Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/cgi-bin/OPSD_ret.prl?PID=")
                            Print(F, strPID & "&VM=" & Left(strVMNum, InStr(1, strVMNum, ",") - 1))
                            Print(F, Chr(34) & "  >WATER LEVEL DATA - " & Left(strVMNum, InStr(1, strVMNum, ",") - 1) & "</a><br>")
                            Print(F, "      <a href=" & Chr(34) & "http://www.ngs.noaa.gov/cgi-bin/OPSD_ret.prl?PID=")
                            Print(F, strPID & "&VM=" & Mid(strVMNum, InStr(1, strVMNum, ",") + 2))
                            Print(F, Chr(34) & "  >WATER LEVEL DATA - " & Mid(strVMNum, InStr(1, strVMNum, ",") + 2))
                        End If
                        PrintLine(F, "</a></p>")
                    End If
                    PrintLine(F, "      ]]>")
                    PrintLine(F, "    </description>")
                End If
            End If

            ' The icon is chosen from strHOrder first. Orders "1", "2" and "3" pick blue, red and
            ' black triangles, with the faded NR style for condition "N" or "Z" and RedDot for
            ' "X". For example, order "2" with condition "Z" gives NRRedTri. Orders without their
            ' own Case fall through to the vertical-order choice in the Else branch.
            Select Case strHOrder
                Case "S"
                    PrintLine(F, "    <styleUrl>#PnkStar</styleUrl>")
                Case "A", "0", "N"
                    'This is an unofficial point named from datasheet
                    PrintLine(F, "    <styleUrl>#PnkTri</styleUrl>")
                Case "B"
                    PrintLine(F, "    <styleUrl>#BrnTri</styleUrl>")
                Case "1"
                    Select Case strCond
                        Case "N", "Z"
                            PrintLine(F, "    <styleUrl>#NRBluTri</styleUrl>")
                        Case "X"
                            PrintLine(F, "    <styleUrl>#RedDot</styleUrl>")
                        Case Else
                            PrintLine(F, "    <styleUrl>#BluTri</styleUrl>")
                    End Select
                Case "2"
                    Select Case strCond
                        Case "N", "Z"
                            PrintLine(F, "    <styleUrl>#NRRedTri</styleUrl>")
                        Case "X"
                            PrintLine(F, "    <styleUrl>#RedDot</styleUrl>")
                        Case Else
                            PrintLine(F, "    <styleUrl>#RedTri</styleUrl>")
                    End Select
                Case "3"
                    Select Case strCond
                        Case "N", "Z"
                            PrintLine(F, "    <styleUrl>#NRBlkTri</styleUrl>")
                        Case "X"
                            PrintLine(F, "    <styleUrl>#RedDot</styleUrl>")
                        Case Else
                            PrintLine(F, "    <styleUrl>#BlkTri</styleUrl>")
                    End Select
                ' Order "5" groups the condition codes differently from the other orders, and here
                ' "Z" gives RedDot instead of a faded style. strMkType must equal "W " exactly,
                ' trailing space included, to switch the green dot to red.
                Case "5"
                    Select Case strCond
                        Case "S", "G", "P", " ", ""
                            If strMkType = "W " Then 'Display water level station at tide station
                                PrintLine(F, "    <styleUrl>#RedDot</styleUrl>")
                            Else
                                PrintLine(F, "    <styleUrl>#GreenDot</styleUrl>")
                            End If
                        Case "N"
                            PrintLine(F, "    <styleUrl>#YelDot</styleUrl>")
                        Case "X", "Z"
                            PrintLine(F, "    <styleUrl>#RedDot</styleUrl>")
                        Case Else
                            PrintLine(F, "    <styleUrl>#OrgCir</styleUrl>")
                    End Select
                Case "6"
                    PrintLine(F, "    <styleUrl>#OrgTri</styleUrl>")
                Case "7"
                    PrintLine(F, "    <styleUrl>#BrnHex</styleUrl>")
                ' The Else branch covers order "4" and any code not listed, including an empty
                ' one. Order "4" with a blank vertical order draws as a black triangle, like order
                ' "3". Otherwise the vertical order picks a square: order "4" with vertical "1"
                ' and condition "N" gives NRBluSqr.
                Case Else
                    If Trim(strVOrder) = "" And strHOrder = "4" Then
                        Select Case strCond
                            Case "N", "Z"
                                PrintLine(F, "    <styleUrl>#NRBlkTri</styleUrl>")
                            Case "X"
                                PrintLine(F, "    <styleUrl>#RedDot</styleUrl>")
                            Case Else
                                PrintLine(F, "    <styleUrl>#BlkTri</styleUrl>")
                        End Select
                    Else
                        Select Case strVOrder
                            Case "1"
                                Select Case strCond
                                    Case "N", "Z"
                                        PrintLine(F, "    <styleUrl>#NRBluSqr</styleUrl>")
                                    Case "X"
                                        PrintLine(F, "    <styleUrl>#RedDot</styleUrl>")
                                    Case Else
                                        PrintLine(F, "    <styleUrl>#BluSqr</styleUrl>")
                                End Select
                            Case "2"
                                Select Case strCond
                                    Case "N", "Z"
                                        PrintLine(F, "    <styleUrl>#NRRedSqr</styleUrl>")
                                    Case "X"
                                        PrintLine(F, "    <styleUrl>#RedDot</styleUrl>")
                                    Case Else
                                        PrintLine(F, "    <styleUrl>#RedSqr</styleUrl>")
                                End Select
                            Case "h"
                                PrintLine(F, "    <styleUrl>#PnkSqr</styleUrl>")
                            ' In this fallback square case only "N" fades the icon, and "Z" joins
                            ' "X" in giving RedDot.
                            Case Else
                                Select Case strCond
                                    Case "N"
                                        PrintLine(F, "    <styleUrl>#NRBlkSqr</styleUrl>")
                                    Case "X", "Z"
                                        PrintLine(F, "    <styleUrl>#RedDot</styleUrl>")
                                    Case Else
                                        PrintLine(F, "    <styleUrl>#BlkSqr</styleUrl>")
                                End Select
                        End Select
                    End If
            End Select
            PrintLine(F, "    <Point>")
            ' Lon and Lat are already signed and shifted, so they are written directly, longitude
            ' first as KML requires.
            PrintLine(F, "      <coordinates>" & Lon.ToString & "," & Lat.ToString & "</coordinates>")
            PrintLine(F, "    </Point>")
            PrintLine(F, "  </Placemark>")
        End If

        ' GoTo Done jumps over the handler, so a run without error leaves ErrMsg empty.
        GoTo Done

L13:    ErrMsg = Err.Description
Done:
    End Sub
    '=========================================================================================
    Sub GooglePlotLine(ByRef F As Short, ByRef strName As String, ByRef Lat1 As Double, ByRef Lon1 As Double, ByRef Lat2 As Double, ByRef Lon2 As Double, ByRef strLineStyle As String, ByRef ErrMsg As String)
        '=========================================================================================
        On Error GoTo L0
        ' Writes a two-point line placemark. The line is skipped when any of the four coordinates
        ' is exactly zero, so a segment with an end on the equator or the prime meridian is not
        ' drawn. Whether skipped or written, ErrMsg ends empty unless an error occurred.
        ' Coordinates are written as given, so callers pass KML-signed degrees, and strLineStyle
        ' must include the leading "#", e.g. "#RedLin".
        If Lat1 <> 0 And Lon1 <> 0 And Lat2 <> 0 And Lon2 <> 0 Then
            PrintLine(F, "  <Placemark>")
            PrintLine(F, "    <name>" & strName & "</name>")
            PrintLine(F, "    <styleUrl>" & strLineStyle & "</styleUrl>")
            PrintLine(F, "    <LineString>")
            ' tessellate set to 1 lets the viewer drape the line along the ground rather than draw
            ' it as a straight chord.
            PrintLine(F, "      <tessellate>1</tessellate>")
            PrintLine(F, "      <coordinates>")
            PrintLine(F, "        " & Lon1.ToString & "," & Lat1.ToString)
            PrintLine(F, "        " & Lon2.ToString & "," & Lat2.ToString)
            PrintLine(F, "      </coordinates>")
            PrintLine(F, "    </LineString>")
            PrintLine(F, "  </Placemark>")
        End If
        ErrMsg = ""
        Exit Sub
L0:     ErrMsg = Err.Description
    End Sub
    '========================================================================================
    Sub GoogleStartLineString(ByRef F As Short, ByRef strName As String, ByRef strLineStyle As String)
        '========================================================================================
        'This starts the line definitions.  It is followed with GoogleCoordinate calls for each point, and then the GoogleEndLineString call.
        PrintLine(F, "  <Placemark>")
        ' This leaves Placemark, LineString and coordinates open. Nothing else may be printed to F
        ' until GoogleEndLineString closes them, or the XML nesting breaks. Each GoogleCoordinate
        ' call writes one vertex as "lon,lat" on its own line. It takes Lat first in its
        ' parameters but prints Lon first.
        PrintLine(F, "    <name>" & strName & "</name>")
        PrintLine(F, "    <styleUrl>" & strLineStyle & "</styleUrl>")
        PrintLine(F, "    <LineString>")
        PrintLine(F, "      <tessellate>1</tessellate>")
        PrintLine(F, "      <coordinates>")
    End Sub
    '========================================================================================
    Sub GoogleCoordinate(ByRef F As Short, ByRef Lat As Double, ByRef Lon As Double)
        '========================================================================================
        PrintLine(F, "        " & Lon.ToString & "," & Lat.ToString)
    End Sub
    '========================================================================================
    Sub GoogleEndLineString(ByRef F As Short)
        '========================================================================================
        PrintLine(F, "      </coordinates>")
        ' Closes, innermost first, the three elements GoogleStartLineString opened. Calling it
        ' without a matching start leaves the tags unbalanced.
        PrintLine(F, "    </LineString>")
        PrintLine(F, "  </Placemark>")
    End Sub
    '========================================================================================
    Sub ParseOPUSxml(ByRef arrOPUSXML() As String, ByRef arrPidList() As String)
        '========================================================================================
        Dim i As Integer
        ' Builds one pipe-delimited record for each coordinates line found inside a placemark. The
        ' name and PID are remembered from earlier lines of the same placemark and reset at each
        ' <Placemark>, so they must come before the coordinates to be used. The inner Do loop
        ' advances the shared index i itself. A Placemark with no closing tag runs i past the
        ' array end and raises an error, because there is no handler.
        Dim strTagName As String
        Dim Parts() As String
        Dim Lat, Lon As Double
        Dim strLon, strLat, strElevFt As String
        Dim strName, strLine As String
        Dim u As Short
        Dim strPID As String
        '***************************************************************
        ' arrOPUXML has been created by
        ' reading the OPUS kml file
        ' This subroutine extracts labels and coordinates for
        ' each point.
        strLon = ""
        strLat = ""
        strLine = ""
        strName = ""
        strElevFt = ""
        strPID = ""
        For i = LBound(arrOPUSXML) To UBound(arrOPUSXML)
            strLine = Trim(arrOPUSXML(i))
            If strLine = "<Placemark>" Then
                strName = ""
                strPID = ""
                Lat = 0
                Lon = 0
                ' Lines are trimmed before being compared, so indentation does not matter, but
                ' each tag must start its own line.
                Do Until strLine = "</Placemark>"
                    i = i + 1
                    strLine = Trim(arrOPUSXML(i))
                    strTagName = GetTag(strLine)
                    Select Case strTagName
                        Case "name"
                            ' Mid from 7 drops "<name>" (6 characters), and the text is cut at the
                            ' next "<". It is then uppercased and cut at the first "&", so
                            ' "<name>ab&amp;c</name>" gives "AB".
                            strName = Mid(strLine, 7)
                            strName = UCase(Left(strName, InStr(2, strName, "<") - 1))
                            If InStr(1, strName, "&") > 0 Then strName = Left(strName, InStr(1, strName, "&") - 1)

                        Case "styleUrl"
                        Case "description"
                            ' The PID is the six characters right after "PID=" on the description
                            ' line, so a link ending "?PID=AB1234" gives AB1234.
                            If InStr(1, strLine, "PID") > 0 Then
                                strPID = Mid(strLine, InStr(2, strLine, "PID=") + 4, 6)
                            End If
                        Case "coordinates"
                            ' Mid from 14 drops the 13-character "<coordinates>" tag. The
                            ' remaining "lon,lat[,alt]" text is split on commas, so Parts(0) is
                            ' longitude and Parts(1) is latitude.
                            strLine = Mid(strLine, 14)
                            Parts = Split(strLine, ",")
                            Lat = Val(Parts(1))
                            ' Positive latitudes become "N" strings, and zero or negative ones
                            ' become "S" strings after being made positive. The position of "." in
                            ' the DegToDMS text, 1 to 3, decides how many zeros pad the front, so
                            ' each result has the same layout. Any other position leaves strLat as
                            ' DegToDMS returned it.
                            If Lat > 0 Then
                                DegToDMS(Lat, strLat, 1, 5, False, False)
                                Select Case InStr(1, strLat, ".")
                                    Case 1
                                        strLat = "N00" & Mid(strLat, 2, 4) & "." & Mid(strLat, 6, 2) & "..."
                                    Case 2
                                        strLat = "N0" & Left(strLat, 1) & Mid(strLat, 3, 4) & "." & Mid(strLat, 7, 2) & "..."
                                    Case 3
                                        strLat = "N" & Left(strLat, 2) & Mid(strLat, 4, 4) & "." & Mid(strLat, 8, 2) & "..."
                                End Select
                            Else
                                DegToDMS(-Lat, strLat, 1, 5, False, False)
                                Select Case InStr(1, strLat, ".")
                                    Case 1
                                        strLat = "S00" & Mid(strLat, 2, 4) & "." & Mid(strLat, 6, 2) & "..."
                                    Case 2
                                        strLat = "S0" & Left(strLat, 1) & Mid(strLat, 3, 4) & "." & Mid(strLat, 7, 2) & "..."
                                    Case 3
                                        strLat = "S" & Left(strLat, 2) & Mid(strLat, 4, 4) & "." & Mid(strLat, 8, 2) & "..."
                                End Select
                            End If
                            ' Longitude is turned into positive-west degrees over 0 to 360. For
                            ' example, -77.5 becomes 77.5, while an eastern 10 becomes -10 and
                            ' then 350.
                            Lon = Val(Parts(0)) * -1
                            If Lon < 0 Then Lon = Lon + 360
                            DegToDMS(Lon, strLon, 1, 2, True, False)
                            ' This conversion to specific lat lon format is not necessary,
                            ' but it'll make sure CW will be OK with it upon import into CW
                            strLon = Replace(strLon, " ", "0")
                            ' The zero-padded DegToDMS text is cut into "W", characters 1 to 3,
                            ' characters 5 to 8, ".", characters 9 to 10 and "...". Character 4
                            ' and anything past 10 are left out. The result begins with "W" even
                            ' for eastern points, because the 0 to 360 value already encodes them.
                            strLon = "W" & Left(strLon, 3) & Mid(strLon, 5, 4) & "." & Mid(strLon, 9, 2) & "..."
                            'Add to array of OPUS points to be downloaded and added to database
                            ReDim Preserve arrPidList(u)
                            ' The order field is fixed at "6 .", so these records carry order code
                            ' 6. GooglePlacePt draws that code with OrgTri and gives it an OPUS
                            ' datasheet link.
                            arrPidList(u) = "|....|" & strPID & "|....|......|6 .|           |" & strLat & "|" & strLon & "|....| |" & strName
                            u = u + 1
                    End Select
                Loop
            End If
        Next i
    End Sub
    '========================================================================================
    Sub ParsePolyLineKml(ByRef SSN As Short, ByRef arrPLineKml() As String, ByRef arrLatLon() As String)
        '========================================================================================
        Dim i As Integer
        ' Finds the placemark named with the number SSN and turns its path into "lat lon code"
        ' lines in arrLatLon, replacing whatever the array held. The coordinate line is taken to
        ' be exactly five lines after the name line. If no name matches, arrLatLon is left
        ' untouched.
        Dim k As Short
        Dim strPLine As String = ""
        Dim Lat As Double
        Dim LonNeg As Double
        Dim strLine As String = ""
        Dim strLon, strLat As String
        Dim arrParts() As String
        Dim intDashPos As Short
        For i = LBound(arrPLineKml) To UBound(arrPLineKml)
            strLine = Replace(arrPLineKml(i), Chr(9), "") 'strip tab
            strLine = Trim(strLine)
            ' The match is on the whole trimmed line, so "<name>12</name>" matches SSN 12 but
            ' "<name>12 A</name>" does not.
            If strLine = "<name>" & SSN.ToString & "</name>" Then
                strPLine = Trim(arrPLineKml(i + 5))
                ' Splitting on single spaces gives one "lon,lat[,alt]" token per vertex. The loop
                ' stops before the last token, which is set to empty after the loop. Tokens
                ' without a comma are left as they were.
                arrLatLon = Split(strPLine, " ")
                For k = LBound(arrLatLon) To UBound(arrLatLon) - 1
                    arrParts = Split(arrLatLon(k), ",")
                    If UBound(arrParts) > 0 Then
                        Lat = Val(arrParts(1))
                        LonNeg = Val(arrParts(0))
                        ' KML longitude is turned into positive-west degrees, so -77.25 becomes
                        ' 77.25 and an eastern 10 becomes 350.
                        If LonNeg < 0 Then
                            LonNeg = -LonNeg
                        Else
                            LonNeg = 360 - LonNeg
                        End If
                        ' The first "-" in the DegToDMS text ends the degrees. At position 2 there
                        ' is a single degree digit, so latitude gets one leading "0". For
                        ' longitude, one or two zeros bring the degrees to three digits.
                        DegToDMS(Lat, strLat, 3, 1, False, False)
                        intDashPos = InStr(1, strLat, "-")
                        If intDashPos = 2 Then
                            strLat = "0" & strLat
                        End If
                        DegToDMS(LonNeg, strLon, 3, 1, False, False)
                        intDashPos = InStr(1, strLon, "-")
                        If intDashPos = 2 Then
                            strLon = "00" & strLon
                        ElseIf intDashPos = 3 Then
                            strLon = "0" & strLon
                        End If
                        arrLatLon(k) = strLat & " " & strLon & " "
                        ' Tags depend on index: LBound gets J, UBound - 1 (the last one converted)
                        ' gets M, and the rest get B. With only two tokens, the single converted
                        ' point is tagged J.
                        If k = LBound(arrLatLon) Then
                            arrLatLon(k) = arrLatLon(k) & "J" 'Begin
                        ElseIf k = UBound(arrLatLon) - 1 Then
                            arrLatLon(k) = arrLatLon(k) & "M" 'Middle
                        Else
                            arrLatLon(k) = arrLatLon(k) & "B" 'Barrier
                        End If
                    End If
                Next k
                arrLatLon(UBound(arrLatLon)) = ""
                Exit For
            End If
        Next i
    End Sub
    '=========================================================================================
    Sub ParseGoogleRoute(ByRef Desig As String, ByRef arrGoogleRtKml() As String, ByRef arrLatLon() As String, ByRef ErrMsg As String)
        '=========================================================================================
        Dim blFoundDesig As Boolean
        ' Reads a route KML in two passes. The first pass turns the path under
        ' "<name>Route</name>" into "lat lon code" lines in arrLatLon. The second pass walks the
        ' turn placemarks, matches each turn's position to a path point and appends the road name
        ' to it. ErrMsg reports either that none of the marker lines tested in the second pass was
        ' found, or that RemDupsAndBlanksInArray returned False.
        Dim arrParts() As String
        Dim j, intDashPos As Short
        Dim i As Integer
        Dim strPLine As String = ""
        Dim Lat As Double
        Dim LonNeg As Double
        Dim strLine As String = ""
        Dim strLon, strLat, strLine2 As String
        strLine2 = ""
        ErrMsg = ""
        ReDim arrParts(0)
        For i = LBound(arrGoogleRtKml) To UBound(arrGoogleRtKml)
            strLine = Replace(arrGoogleRtKml(i), Chr(9), "") 'strip tab
            strLine = Trim(strLine)
            If strLine = "<name>Route</name>" Then
                ' The coordinate line is taken to be four lines after the Route name, one line
                ' closer than in ParsePolyLineKml. Every token, the last included, is converted.
                strPLine = Trim(arrGoogleRtKml(i + 4))
                strPLine = Replace(strPLine, Chr(9), "")
                arrLatLon = Split(strPLine, " ")
                For j = LBound(arrLatLon) To UBound(arrLatLon)
                    arrParts = Split(arrLatLon(j), ",")
                    If UBound(arrParts) > 0 Then
                        Lat = Val(arrParts(1))
                        LonNeg = Val(arrParts(0))
                        If LonNeg < 0 Then
                            LonNeg = -LonNeg
                        Else
                            LonNeg = 360 - LonNeg
                        End If
                        ' strLon receives the converted latitude and strLat the converted
                        ' longitude. The line written below is therefore latitude first, padded to
                        ' two and three degree digits as in ParsePolyLineKml.
                        DegToDMS(Lat, strLon, 3, 1, False, False)
                        intDashPos = InStr(1, strLon, "-")
                        If intDashPos = 2 Then
                            strLon = "0" & strLon
                        End If
                        DegToDMS(LonNeg, strLat, 3, 1, False, False)
                        intDashPos = InStr(1, strLat, "-")
                        If intDashPos = 2 Then
                            strLat = "00" & strLat
                        ElseIf intDashPos = 3 Then
                            strLat = "0" & strLat
                        End If
                        arrLatLon(j) = strLon & " " & strLat & " "
                        ' The first token is tagged J, the last M and the rest B. A point
                        ' identical to the one before it, tag included, is blanked.
                        If j = LBound(arrLatLon) Then
                            arrLatLon(j) = arrLatLon(j) & "J" 'Begin
                        ElseIf j = UBound(arrLatLon) Then
                            arrLatLon(j) = arrLatLon(j) & "M" 'End
                        Else
                            arrLatLon(j) = arrLatLon(j) & "B" 'Barrier/middle
                        End If
                        If j > LBound(arrLatLon) Then
                            If arrLatLon(j) = arrLatLon(j - 1) Then
                                arrLatLon(j) = ""
                            End If
                        End If
                    End If
                Next j
                Exit For
            End If
        Next i
        For i = LBound(arrGoogleRtKml) To UBound(arrGoogleRtKml)
            strLine = Replace(arrGoogleRtKml(i), Chr(9), "") 'strip tab
            strLine = Trim(strLine)
            ' Any of three lines marks the route as found: a quoted name ending at Desig, a
            ' parenthesised name ending at Desig, or any line containing "results". Without one of
            ' them the sub reports the route as not found, even if the path was read.
            If strLine = "<name>&quot;Untitled Placemark&quot; to &quot;" & Desig & "&quot;</name>" Then
                blFoundDesig = True
            ElseIf InStr(1, strLine, "(Untitled Placemark) to:") > 0 And InStr(1, strLine, "(" & Desig & ")</name") > 0 Then
                blFoundDesig = True
            ElseIf InStr(1, strLine, "results") > 0 Then
                blFoundDesig = True
            ElseIf InStr(1, strLine, "<Placemark id=" & Chr(34) & "22.5.") > 0 Then
                strLine = arrGoogleRtKml(i + 1)
                strLine = Replace(strLine, Chr(9), "") 'strip tab
                strLine = Replace(strLine, "<name>", "")
                ' The instruction is upper-cased, then the lead-in phrases below are removed so
                ' that only the road name is meant to remain.
                strLine2 = UCase(Replace(strLine, "</name>", ""))
                strLine2 = Replace(strLine2, "HEAD NORTH ON ", "")
                strLine2 = Replace(strLine2, "HEAD NORTHEAST ON ", "")
                strLine2 = Replace(strLine2, "HEAD NORTHWEST ON ", "")
                strLine2 = Replace(strLine2, "HEAD SOUTH ON ", "")
                strLine2 = Replace(strLine2, "HEAD SOUTHEAST ON ", "")
                strLine2 = Replace(strLine2, "HEAD SOUTHWEST ON ", "")
                strLine2 = Replace(strLine2, "HEAD EAST ON ", "")
                strLine2 = Replace(strLine2, "HEAD WEST ON ", "")
                ' Text from the keyword on is cut off, keeping the space before it, so "MAIN ST
                ' TOWARD ELM ST" becomes "MAIN ST ".
                If InStr(1, strLine2, " TOWARD ") > 0 Then
                    strLine2 = Left(strLine2, InStr(1, strLine2, " TOWARD "))
                End If
                If InStr(1, strLine2, " CONTINUE TO FOLLOW ") > 0 Then
                    strLine2 = Left(strLine2, InStr(1, strLine2, " CONTINUE TO FOLLOW "))
                End If
                If InStr(1, strLine2, " DESTINATION ") > 0 Then
                    strLine2 = Left(strLine2, InStr(1, strLine2, " DESTINATION "))
                End If
                strLine2 = Replace(strLine2, "TAKE THE 1ST RIGHT ONTO ", "")
                strLine2 = Replace(strLine2, "TAKE THE 1ST LEFT ONTO ", "")
                strLine2 = Replace(strLine2, "SLIGHT LEFT AT ", "")
                strLine2 = Replace(strLine2, "SLIGHT LEFT TO STAY ON ", "")
                strLine2 = Replace(strLine2, "SLIGHT RIGHT AT ", "")
                strLine2 = Replace(strLine2, "SLIGHT RIGHT TO STAY ON ", "")
                strLine2 = Replace(strLine2, "CONTINUE ONTO ", "")
                strLine2 = Replace(strLine2, "TURN LEFT AT ", "")
                strLine2 = Replace(strLine2, "TURN LEFT ON ", "")
                strLine2 = Replace(strLine2, "TURN LEFT ONTO ", "")
                strLine2 = Replace(strLine2, "TURN LEFT TO STAY ON ", "")
                strLine2 = Replace(strLine2, "TURN RIGHT AT ", "")
                strLine2 = Replace(strLine2, "TURN RIGHT ON ", "")
                strLine2 = Replace(strLine2, "TURN RIGHT ONTO ", "")
                strLine2 = Replace(strLine2, "TURN RIGHT TO STAY ON ", "")
                strLine2 = Replace(strLine2, "ARRIVE AT: ", "")
                ' Dashes become spaces, so a road written "I-95" becomes "I 95".
                strLine2 = Replace(strLine2, "-", " ")

                strLine = arrGoogleRtKml(i + 4)
                strLine = Replace(strLine, Chr(9), "") 'strip tab
                strLine = Replace(strLine, "<longitude>", "")
                strLine = Replace(strLine, "</longitude>", "")
                LonNeg = Val(strLine)
                If LonNeg < 0 Then
                    LonNeg = -LonNeg
                Else
                    LonNeg = 360 - LonNeg
                End If
                strLine = arrGoogleRtKml(i + 5)
                strLine = Replace(strLine, Chr(9), "") 'strip tab
                strLine = Replace(strLine, "<latitude>", "")
                strLine = Replace(strLine, "</latitude>", "")
                Lat = Val(strLine)
                ' A path point matches when its latitude, read from characters 1 to 10, and its
                ' longitude, from characters 12 to 22, both lie within 0.00002 degrees (about 0.07
                ' arc-seconds) of the turn. These widths fit the padded text built by the first
                ' pass, so changing that padding breaks the match.
                For j = LBound(arrLatLon) To UBound(arrLatLon) - 1
                    If Math.Abs(Lat - DMSToDeg(Left(arrLatLon(j), 10))) <= 0.00002 And Math.Abs(LonNeg - DMSToDeg(Mid(arrLatLon(j), 12, 11))) <= 0.00002 Then
                        If j = LBound(arrLatLon) Then
                            arrLatLon(j) = Left(arrLatLon(j), 23) & "J " & strLine2 'Begin
                        ElseIf j = UBound(arrLatLon) Then
                            arrLatLon(j) = Left(arrLatLon(j), 23) & "M " 'End
                        Else
                            arrLatLon(j) = Left(arrLatLon(j), 23) & "I " & strLine2 'Barrier/middle
                        End If
                        ' The road name is cleared after the first match, so the same turn is not
                        ' attached to several nearby points.
                        strLine2 = ""
                    End If
                Next j
            End If
        Next i
        If blFoundDesig = False Then

            ErrMsg = "Google route not found!"
        Else
            ' RemDupsAndBlanksInArray runs only when the route was identified, and its False
            ' result becomes the sort message.
            If RemDupsAndBlanksInArray(arrLatLon) = False Then
                ErrMsg = "Unable to sort array of lat/lon!"
            End If
        End If
    End Sub
    '=========================================================================================
    Function GetTag(ByRef strInput As String) As String
        '=========================================================================================
        Dim x, y As Short
        ' Returns the text between the first "<" and the first ">" of the line. "<name>Point
        ' 1</name>" gives "name", and "</Placemark>" gives "/Placemark". Attributes are kept, so
        ' "<Placemark id=x>" gives "Placemark id=x". A line with no "<", no ">", or ">" as its
        ' first character gives an empty string.
        x = InStr(1, strInput, "<")
        y = InStr(1, strInput, ">")
        If x > 0 And y > 1 Then
            GetTag = Mid(strInput, x + 1, y - x - 1)
        Else
            GetTag = ""
        End If
    End Function
    '=========================================================================================
    Sub GetPolygon(ByRef arrGoogleKml() As String, ByRef arrX() As Double, ByRef arrY() As Double, ByRef dblMnX As Double, _
                     ByRef dblMnY As Double, ByRef ErrMsg As String)
        '=========================================================================================
        Dim k As Short
        ' Finds the first "<Polygon>" line and reads vertices from the line five below it.
        ' Longitudes, made positive, go into arrX and latitudes into arrY, from index 1, with
        ' their means in dblMnX and dblMnY. ErrMsg starts as "No polygon found!" and is cleared
        ' once a Polygon line is seen, even when the line five below has no comma and nothing is
        ' read.
        Dim i As Integer
        Dim arrParts(), arrCoord() As String
        Dim strPoly As String = ""
        Dim strLine As String = ""
        ErrMsg = ""
        arrX = Nothing
        arrY = Nothing
        dblMnX = 0
        dblMnY = 0
        ErrMsg = "No polygon found!"
        For i = LBound(arrGoogleKml) To UBound(arrGoogleKml)
            strLine = Replace(arrGoogleKml(i), Chr(9), "") 'strip tab
            strLine = Trim(strLine)
            If strLine = "<Polygon>" Then
                strPoly = Trim(arrGoogleKml(i + 5))
                strPoly = Replace(strPoly, Chr(9), "") 'strip tab
                If InStr(strPoly, ",") > 0 Then 'Have the coordinate line, not the line above
                    arrParts = Split(strPoly, " ")
                    ' Starting at k = 1 skips the first token, which in a closed KML ring is the
                    ' same point as the last. A triangle written as four tokens is therefore
                    ' counted once per vertex, in slots 1 to 3, and slot 0 stays 0.
                    For k = 1 To UBound(arrParts)
                        arrCoord = Split(arrParts(k), ",")
                        If UBound(arrCoord) > 0 Then
                            ReDim Preserve arrX(k)
                            ReDim Preserve arrY(k)
                            arrX(k) = Val(arrCoord(0))
                            ' The sign is dropped, so -77.25 is stored as 77.25.
                            If arrX(k) < 0 Then arrX(k) = -arrX(k)
                            arrY(k) = Val(arrCoord(1))
                            dblMnX = dblMnX + arrX(k)
                            dblMnY = dblMnY + arrY(k)
                        End If
                    Next k
                    ' The means divide by UBound(arrX), the highest slot written, so three
                    ' longitudes summing to 231 give a mean of 77. When nothing was summed the
                    ' division is skipped and both means stay 0.
                    If dblMnX > 0 Then
                        dblMnX = dblMnX / UBound(arrX)
                        dblMnY = dblMnY / UBound(arrY)
                    End If
                End If
                ErrMsg = ""
                Exit For
            End If
        Next i
    End Sub
    '========================================================================================
    Sub PidListFromKml(ByRef KmlFileName As String, ByRef arrPidList() As String, ByRef ErrMsg As String)
        '========================================================================================
        Dim arrPlacemarks() As String
        ' Reads a KML file that carries the labelled descriptions GooglePlacePt writes, and builds
        ' one pipe-delimited record per placemark with a PID. The records are sorted and repeated
        ' PIDs are blanked. Fields are found by searching for their labels in each placemark's
        ' text. When a label is absent the run continues, but the field is taken from a fixed
        ' position near the start of the placemark.
        Dim k As Integer
        Dim x, y, z As Short
        Dim u As Integer
        Dim strTagline As String = ""
        Dim strName As String = ""
        Dim strAllLines As String = ""
        Dim strLat2 As String = ""
        Dim strLon2 As String = ""
        Dim strPID As String = ""
        Dim strOrder1, strOrder2 As String
        Dim strCC As String = "" 'Currently Controlled
        Dim strNS As String = ""
        Dim strEW As String = ""
        FTS(KmlFileName, strAllLines, ErrMsg)
        ' Line breaks become spaces so each placemark can be searched as one string. The ErrMsg
        ' test below then ends the sub whenever FTS left a message.
        strAllLines = Replace(strAllLines, vbCrLf, " ") 'make this 1 long line
        If ErrMsg <> "" Then
            Exit Sub
        End If
        ' Splitting on "<Placemark>" puts each placemark's text in elements 1 onward.
        arrPlacemarks = Split(strAllLines, "<Placemark>")
        ' Element 0 is everything before the first placemark. A file with no placemark is
        ' reported as having no points.
        If UBound(arrPlacemarks) < 1 Then
            ErrMsg = "No points found!"
            Exit Sub
        End If
        strNS = "N" 'These are always expected in NGS format
        strEW = "W"
        'Parse all lines
        For k = 1 To UBound(arrPlacemarks)
            y = InStr(1, arrPlacemarks(k), "<name>") + 6
            z = InStr(1, arrPlacemarks(k), "</name>")
            x = z - y
            strName = Mid(arrPlacemarks(k), y, x)
            ' When "PID - " is absent, InStr gives 0 and y becomes 6, so the PID is taken from
            ' characters 6 to 11. For a placemark written by GooglePlacePt that text is "<name>":
            ' its line break became one space, and the name line has four spaces of indent. The
            ' test further down drops such placemarks.
            y = InStr(1, arrPlacemarks(k), "PID - ") + 6
            x = 6
            strPID = Mid(arrPlacemarks(k), y, x)

            y = InStr(1, arrPlacemarks(k), "Lat: ") + 5
            z = InStr(y, arrPlacemarks(k), "<")
            x = z - y
            ' The latitude text up to the next "<" is read with Val and printed to twelve
            ' characters, so 383015.5 becomes "383015.50000". Longitude below uses thirteen
            ' characters.
            strLat2 = Val(Mid(arrPlacemarks(k), y, x)).ToString("000000.00000")

            y = InStr(1, arrPlacemarks(k), "Lon: ") + 5
            z = InStr(y, arrPlacemarks(k), "<")
            x = z - y
            strLon2 = Val(Mid(arrPlacemarks(k), y, x)).ToString("0000000.00000")

            y = InStr(1, arrPlacemarks(k), "Horz Order: ") + 12
            x = 1
            ' Each order is one character, and the record joins the two as horizontal, ".",
            ' vertical, so "2" and "1" give "2.1".
            strOrder1 = Mid(arrPlacemarks(k), y, x)
            If strOrder1 = ">" Then strOrder1 = "."
            y = InStr(1, arrPlacemarks(k), "Vert Order: ") + 12
            x = 1
            strOrder2 = Mid(arrPlacemarks(k), y, x)
            If strOrder2 = ">" Then strOrder2 = "."
            ' A record is made when the horizontal order is not "n" and the PID text is neither
            ' "<name>" nor starts with a tab. These two PID tests catch the text taken when the
            ' "PID - " label is absent.
            If strOrder1 <> "n" And strPID <> "<name>" And Left(strPID, 1) <> vbTab Then 'Exclude nonpid and blank coord
                u = u + 1
                ' u is raised before use, so records start at index 1, and index 0 is not written.
                ' The array is sized one past the last record, leaving an empty final slot.
                ReDim Preserve arrPidList(u + 1)
                arrPidList(u) = "|....|" & strPID & "|....|......|" & strOrder1 & "." & strOrder2 & "|           |" & strNS & strLat2 & "|" & strEW & strLon2 & "|....|.|" & strName
            End If
        Next k
        ' SortStringList orders the records, and the loop below relies on equal PIDs ending up
        ' next to each other.
        SortStringList(arrPidList, 78)
        'Turn dups into blank lines
        For k = LBound(arrPidList) + 2 To UBound(arrPidList)
            ' Characters 7 to 12 hold the PID, so a record whose PID equals the previous record's
            ' is blanked, keeping the first of the pair. The loop starts at LBound + 2, so the
            ' first pair compared is indexes 1 and 2, which is where records start.
            If Mid(arrPidList(k), 7, 6) = Mid(arrPidList(k - 1), 7, 6) Then
                arrPidList(k) = ""
            End If
        Next k
    End Sub
    '========================================================================================
    Function GetHighestSSNFromKML(ByRef arrGoogleKml() As String) As Short
        '========================================================================================
        Dim i, HiPage As Short
        ' Scans anchor lines for a number written as "--" plus four characters right after the
        ' first ">", and returns the largest, or 0 when none is found. Lines are lower-cased and
        ' stripped of tabs and leading spaces first, so indentation and tag case do not matter.
        ' For example, <a href="p.htm">--0042</a> yields 42.
        Dim x As Short
        Dim strLine As String = ""
        Dim strNum As String = ""
        GetHighestSSNFromKML = 0
        For i = LBound(arrGoogleKml) To UBound(arrGoogleKml)
            strLine = LCase(Trim(arrGoogleKml(i)))
            strLine = Replace(strLine, vbTab, "")
            strLine = LTrim(strLine)
            If Left(strLine, 8) = "<a href=" Then
                x = InStr(1, strLine, ">")
                ' This next line makes sure the next six characters is a valid SSN
                strNum = Mid(strLine, x + 1, 6)
                If Left(strNum, 2) = "--" Then
                    ' Val reads only the leading digits of the four characters, so "--12ab" counts
                    ' as 12. The comparison is numeric, not textual.
                    If Val(Mid(strNum, 3, 4)) > HiPage Then
                        HiPage = Val(Mid(strNum, 3, 4))
                    End If
                End If
            End If
        Next i
        GetHighestSSNFromKML = HiPage
    End Function
    '========================================================================================
    Sub GooglePlotCoBdy(ByRef F As Short, ByRef arrBdyFile() As String, ByRef strCoName As String, ByRef MinLat As Double, ByRef MaxLat As Double, ByRef MinLon As Double, ByRef MaxLon As Double, ByRef CenLat As Double, ByRef CenLon As Double)
        '========================================================================================
        Dim j As Short
        ' Handles each line of arrBdyFile that contains a table cell equal to strCoName. For each,
        ' it writes a white line from the coordinate text five lines below through
        ' GoogleStartLineString, GoogleCoordinate and GoogleEndLineString, and folds values into
        ' the Min/Max outputs. The midpoints of those outputs become CenLat and CenLon. The
        ' extremes start at 90, 0, 360 and 0 and are not reset between matches, so several matches
        ' widen one shared box.
        Dim i As Integer
        Dim arrParts() As String
        Dim LatDeg, LonDeg As Double
        Dim strLatLons As String
        Dim arrLatLon() As String = Nothing
        MinLat = 90
        MaxLat = 0
        MinLon = 360
        MaxLon = 0
        For i = LBound(arrBdyFile) To UBound(arrBdyFile)
            If InStr(1, arrBdyFile(i), "<td>" & strCoName & "</td>") > 0 Then
                GoogleStartLineString(F, "CountyBdy", "#WhtLin")
                ' Mid from 14 drops a 13-character "<coordinates>" prefix, so the tag must start
                ' the line. The closing tag is then removed and the rest is split on spaces.
                strLatLons = Mid(arrBdyFile(i + 5), 14)
                strLatLons = Replace(strLatLons, "</coordinates>", "")
                arrLatLon = Split(strLatLons)
                For j = LBound(arrLatLon) To UBound(arrLatLon)
                    ' Empty tokens from repeated spaces are skipped, and so is any pair containing
                    ' an exact zero.
                    If arrLatLon(j) <> "" Then
                        arrParts = Split(arrLatLon(j), ",")
                        LatDeg = Val(arrParts(0))
                        LonDeg = Val(arrParts(1))
                        If LonDeg <> 0 And LatDeg <> 0 Then
                            ' The call passes the pair into GoogleCoordinate's (Lat, Lon)
                            ' parameters in swapped order, and GoogleCoordinate prints Lon first.
                            ' The output therefore keeps the file's own order: first value, then
                            ' second.
                            GoogleCoordinate(F, LonDeg, LatDeg)
                            If LatDeg > 0 Then
                                LatDeg = LatDeg - 360
                            End If
                            If Math.Abs(LonDeg) < Math.Abs(MinLat) Then MinLat = LonDeg
                            If -LatDeg < MinLon Then MinLon = -LatDeg
                            If Math.Abs(LonDeg) > Math.Abs(MaxLat) Then MaxLat = LonDeg
                            If -LatDeg > MaxLon Then MaxLon = -LatDeg
                        End If
                    End If
                Next j
                GoogleEndLineString(F)
            End If
        Next i
        ' With no matching line, the extremes keep their starting values, giving CenLat 45 and
        ' CenLon 180.
        CenLat = (MinLat + MaxLat) / 2
        CenLon = (MinLon + MaxLon) / 2
    End Sub


End Module
