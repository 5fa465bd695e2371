' Writes one survey station's datasheet as fixed-column text to an open file, using only the
' fields of the Desc record and a support file of monument descriptions. ExportDsdata builds the
' sheet top to bottom: header and status codes, current coordinates and heights, explanatory
' statements, state plane and UTM values, azimuth marks and reference objects, grid address,
' monument details, recovery history and reflowed description text, ending with a form feed. Lat
' and Lng, derived once from Desc, feed every projection, and the UTM northing, easting and zone
' string computed for adjusted positions are reused later for the grid address. Body rows are
' prefixed with a space and PointID, usually followed by a marker character such as *, ., ;, |, _
' or ' that tags the section.
Partial Module modDsdata
    ''' <summary>
    ''' Writes the full datasheet for the station held in Desc to the file open under FileNum.
    ''' PointID follows a leading space on body rows so the rows of one station can be picked out of
    ''' a shared file; a blank PointID changes the preliminary-description warning. ErrMsg is
    ''' cleared at entry and can be set only by UTM2USNG; a nonblank value ends the sub right after
    ''' the grid-address call, leaving the marker, history and text sections unwritten. The sub also
    ''' writes back to Desc.SatRptDt when that date is blank.
    ''' </summary>
    Public Sub ExportDsdata(ByRef PointID As String, ByRef FileNum As Short, ByRef ErrMsg As String)
        Dim SpecialCOR As Boolean
        Dim TempCnt As Short
        Dim SPCSysE, NCorrZ, SPCSys, CenMer As Double
        Dim X, Y, Z As Double
        Dim CurLine6 As String = ""
        Dim CurLine() As String
        Dim Temp7 As String = ""
        Dim ReportedC As String = ""
        Dim CurLine2 As String = ""
        Dim Disp As Double
        Dim FirstObsDate As String = ""
        Dim FirstObsCOP As String = ""
        Dim FreeNum As Short
        Dim GridAz As Double
        Dim CoorSystem As String = ""
        Dim CurLCode As String = ""
        Dim ItemCnt, LastInX As Short
        ' Indexed 1 to 5 to pair with SPCSZone1 to SPCSZone5; element 0 is not used.
        Dim ZoneNumSPC(5) As Double
        Dim Lng As Double
        Dim CurCh As String = ""
        Dim CurCorres As String = ""
        Dim Temp5 As String = ""
        Dim Temp6 As String = ""
        Dim SPCSZoneS As String = ""
        Dim Lat As Double
        Dim CurLinea As String = ""
        Dim FirstObsDte As String = ""
        Dim CurLine0 As String = ""
        Dim Temp25 As String = ""
        Dim Temp26 As String = ""
        Dim Temp27 As String = ""
        Dim Temp16 As String = ""
        Dim CurLineF As String = ""
        Dim CenMerT As String = ""
        Dim USNGHorz As String = ""
        Dim ZoneList As Short
        Dim TempLine As String = ""
        Dim TempLine1 As String = ""
        Dim FirstObs As String = ""
        Dim CurLC As String = ""
        Dim UTMString As String = ""

        ' The checks after UTM2USNG see only what that call put there.
        ErrMsg = ""

        ' The sheet opens with a row holding only "1". The PointID and the 70-asterisk banner are
        ' started with Print and finished with PrintLine, so both share one row.
        PrintLine(FileNum, "1")
        Print(FileNum, " " & PointID)
        PrintLine(FileNum, TAB(9), StrDup(70, "*"))
        PrintLine(FileNum, " " & PointID, TAB(10), "SSN         -  " & Desc.SSNum)

        'This area handles the special status codes stored in Desc.SpecCS
        Temp16 = Trim(RemNull([Desc].SpecCS))
        ' Each character of SpecCS is one status code and produces one row, in stored order; for
        ' example "CH" prints the "C" row and then the height modernization row. An unrecognised
        ' character writes an empty line rather than being skipped.
        If Temp16 <> "" Then
            For ItemCnt = 1 To Len(Temp16)
                Select Case Mid(Temp16, ItemCnt, 1)
                    Case "A"
                        Print(FileNum, " " & PointID, TAB(10), "FBN", TAB(22), "-  This is a ")
                        PrintLine(FileNum, "Federal Base Network Control Station.")
                    Case "B"
                        Print(FileNum, " " & PointID, TAB(10), "CBN", TAB(22), "-  This is a ")
                        PrintLine(FileNum, "Cooperative Base Network Control Station.")
                    Case "C"
                        Print(FileNum, " " & PointID, TAB(10), "CORS", TAB(22), "-  This is a ")
                        PrintLine(FileNum, "GPS Continuously Operating Reference Station.")
                        ' Remembered so the CORS_ID row further down is printed only for stations
                        ' flagged "C" here that also have a nonblank CORSID.
                        SpecialCOR = True
                    Case "H"
                        Print(FileNum, " " & PointID, TAB(10), "HT_MOD", TAB(22), "-  This is a ")
                        PrintLine(FileNum, "Height Modernization Survey Station.")
                    Case "P"
                        Print(FileNum, " " & PointID, TAB(10), "PACS", TAB(22), "-  This is a ")
                        PrintLine(FileNum, "Primary Airport Control Station.")
                    Case "S"
                        Print(FileNum, " " & PointID, TAB(10), "SACS", TAB(22), "-  This is a ")
                        PrintLine(FileNum, "Secondary Airport Control Station.")
                    Case "T"
                        Print(FileNum, " " & PointID, TAB(10), "TIDAL BM", TAB(22), "-  This is a ")
                        PrintLine(FileNum, "Tidal Bench Mark.")
                    Case "W"
                        Print(FileNum, " " & PointID, TAB(10), "WATER LEVEL", TAB(22), "- This is a ")
                        PrintLine(FileNum, "Water Level Mark.")
                    Case Else
                        PrintLine(FileNum, "")
                End Select
            Next ItemCnt
        End If

        'application codes
        Temp16 = Trim(RemNull([Desc].Application))
        ' Application codes use the same one-character-per-row scheme, but only "F" prints
        ' anything; other characters are passed over without output.
        If Temp16 <> "" Then
            For ItemCnt = 1 To Len(Temp16)
                Select Case Mid(Temp16, ItemCnt, 1)
                    Case "F"
                        Print(FileNum, " " & PointID, TAB(10), "FAULT MON", TAB(22), "-  This is a ")
                        PrintLine(FileNum, "Fault Monitoring Site.")
                End Select
            Next
        End If
        PrintLine(FileNum, " " & PointID, TAB(10), "DESIGNATION -  " & Desc.Designation)
        If SpecialCOR And Trim(RemNull([Desc].CORSID)) <> "" Then
            PrintLine(FileNum, " " & PointID, TAB(10), "CORS_ID     -  " & Desc.CORSID)
        End If

        PrintLine(FileNum, " " & PointID, TAB(10), "PID         -  " & Desc.Pid)
        PrintLine(FileNum, " " & PointID, TAB(10), "STATE/COUNTY-  " & Desc.State & "/" & Desc.County)
        PrintLine(FileNum, " " & PointID, TAB(10), "COUNTRY     -  " & Desc.Country)
        ' The quad row is started with Print so the optional map year can finish it, e.g. year
        ' "1985" adds " (1985)"; with no year PrintLine("") just ends the row.
        Print(FileNum, " " & PointID, TAB(10), "USGS QUAD   -  " & Trim(RemNull([Desc].Quad)))
        If Trim(RemNull([Desc].QuadMapYr)) <> "" Then
            PrintLine(FileNum, " (" & Desc.QuadMapYr & ")")
        Else
            PrintLine(FileNum, "")
        End If
        PrintLine(FileNum, " " & PointID)
        PrintLine(FileNum, " " & PointID, TAB(33), "*CURRENT SURVEY CONTROL")
        PrintLine(FileNum, " " & PointID, TAB(10), StrDup(70, "_"))
        ' Latitude is stored as packed digits with two degree digits and longitude with three;
        ' spaces are inserted after degrees and minutes, so "394512.34567" becomes "39 45
        ' 12.34567". These spaced strings are both printed in the position row and handed to
        ' DMSToRad.
        Temp5 = Left([Desc].Latitude, 2) & " " & Mid([Desc].Latitude, 3, 2) & " " & Mid([Desc].Latitude, 5)
        Temp6 = Left([Desc].Longitude, 3) & " " & Mid([Desc].Longitude, 4, 2) & " " & Mid([Desc].Longitude, 6)
        ' Lat and Lng set here are reused by GeoToXYZ, PrintSPC, GPPCTM, PrintComGriFac and
        ' PrintAzimuths later, so they must be set before any of those sections run. Lng carries
        ' no sign of its own; Hemi2 is applied at each use.
        Lat = DMSToRad(Temp5)
        Lng = DMSToRad(Temp6)
        Print(FileNum, " " & PointID & "*", TAB(10))
        ' Builds a six-character datum label so the suffix parenthesis lands in the same column:
        ' "00" gives "UNK   ", "83" and "27" give "NAD 83" or "NAD 27", and any other
        ' two-character code is padded with four spaces.
        Select Case [Desc].HDat
            Case "00"
                CoorSystem = "UNK   "
            Case "83", "27"
                CoorSystem = "NAD " & [Desc].HDat
            Case Else
                CoorSystem = [Desc].HDat & "    "
        End Select

        ' With HDat "83" and a four-character suffix "2011" the label reads "NAD 83(2011)".
        ' CoorSystem is reused for the ellipsoid, epoch and X/Y/Z rows and in the computed-values
        ' statement, so it must be complete before those sections.
        CoorSystem = CoorSystem & "(" & Fmt3([Desc].HDatSuf, 4) & ")"
        Print(FileNum, CoorSystem)
        Print(FileNum, TAB(23), "POSITION")
        Print(FileNum, TAB(31), "- " & Temp5)
        Print(FileNum, TAB(47), "(" & [Desc].Hemi1 & ")")
        Print(FileNum, TAB(51), Temp6)
        Print(FileNum, TAB(66), "(" & [Desc].Hemi2 & ")")
        ' Moves to column 72 for the status word of the position row. Orders A, B and 0-3 read
        ' ADJUSTED; order "4" or blank depends on HTech, with "X" and "W" giving the two hand-held
        ' labels and anything else SCALED; any other order ends the row with that column empty.
        Print(FileNum, TAB(72))
        Select Case [Desc].HOrder
            Case "A", "B", "0", "1", "2", "3"
                PrintLine(FileNum, "ADJUSTED")
            Case "4", " "
                If Desc.HTech = "X" Then
                    PrintLine(FileNum, "HD_HELD1")
                ElseIf Desc.HTech = "W" Then
                    PrintLine(FileNum, "HD_HELD2")
                Else
                    PrintLine(FileNum, "SCALED")
                End If
            Case Else
                PrintLine(FileNum, "")
        End Select
        ' The ellipsoid-height row appears only when ESource is "A"; EHt goes through Val, so a
        ' blank field is formatted as 0.
        If [Desc].ESource = "A" Then
            Print(FileNum, " " & PointID & "*", TAB(10))
            Print(FileNum, CoorSystem)
            Print(FileNum, TAB(23), "ELLIP HT-", TAB(33))
            Print(FileNum, Fmt(Val([Desc].EHt), "#,##0.000"), TAB(43), "(meters)")

            'epoch
            Temp16 = Trim(RemNull([Desc].EAdjDt))
            ' EAdjDt is read as an eight-character date whose characters 3-4, 5-6 and 7-8 are
            ' rearranged into month/day/two-digit year: "20120315" prints "(03/15/12)". Nothing is
            ' added when the field is blank.
            If Temp16 <> "" Then
                Temp27 = Mid(Temp16, 3, 2)
                Temp26 = Mid(Temp16, 5, 2)
                Temp25 = Mid(Temp16, 7, 2)
                Print(FileNum, TAB(59), "(" & Temp26 & "/" & Temp25 & "/" & Temp27 & ")")
            End If

            'horz order
            If [Desc].ESource = "A" Then
                PrintLine(FileNum, TAB(72), "ADJUSTED")
            ElseIf [Desc].ESource = "S" Then
                PrintLine(FileNum, TAB(72), "SCALED")
            Else
                PrintLine(FileNum, "")
            End If
        End If
        ' The epoch row is written only when the formatted epoch is nonblank. The "0000.00##"
        ' pattern keeps two to four decimals, so "2010" prints "2010.00" and "2002.456" prints
        ' "2002.456".
        If Trim(Fmt3(Desc.Epoch, 4)) <> "" Then
            Print(FileNum, " " & PointID & "*", TAB(10))
            Print(FileNum, CoorSystem)
            Print(FileNum, TAB(23), "EPOCH   -")
            PrintLine(FileNum, TAB(34), Val(Desc.Epoch).ToString("0000.00##"))
        End If

        Print(FileNum, " " & PointID & "*", TAB(10))
        ' Selects the height-system caption from VDatum; a two-space code counts as NAVD 88, and
        ' an unlisted code prints no caption, leaving only the prefix before the dash.
        Select Case [Desc].VDatum
            Case "29"
                Print(FileNum, "NGVD 29 ORTHO HEIGHT")
            Case "88", "  "
                Print(FileNum, "NAVD 88 ORTHO HEIGHT")
            Case "LT"
                Print(FileNum, "LOCAL TIDAL HEIGHT")
            Case "PR"
                Print(FileNum, "PRVD02  ORTHO HEIGHT")
            Case "AS"
                Print(FileNum, "ASVD02  ORTHO HEIGHT")
            Case "GU"
                Print(FileNum, "GUVD04  ORTHO HEIGHT")
        End Select

        'vertical order of accuracy
        Print(FileNum, TAB(31), "-", TAB(34))
        ' VSource decides the trailing label and the decimals: A and P use three decimals in
        ' meters and two in feet, G, H and V two and one, unlisted codes none, and V shows
        ' "(+/-2cm)" instead of "(meters)". Feet are meters times 39.37/12, so OHt "123.456" gives
        ' 405.0386 before formatting with "####0.00". A single-space source prints the unit
        ' captions without values.
        Select Case [Desc].VSource
            Case "A"
                Print(FileNum, Fmt(Val([Desc].OHt), "###0.000"))
                Print(FileNum, TAB(44), "(meters)")
                Print(FileNum, TAB(55), Fmt(Val([Desc].OHt) * 39.37 / 12, "####0.00"))
                PrintLine(FileNum, TAB(65), "(feet)", TAB(72), "ADJUSTED")
            Case "G"
                Print(FileNum, Fmt(Val([Desc].OHt), "###0.00"))
                Print(FileNum, TAB(44), "(meters)")
                Print(FileNum, TAB(55), Fmt(Val([Desc].OHt) * 39.37 / 12, "####0.0"))
                PrintLine(FileNum, TAB(65), "(feet)", TAB(72), "GPS OBS")
            Case "H"
                Print(FileNum, Fmt([Desc].OHt, "###0.00"))
                Print(FileNum, TAB(44), "(meters)")
                Print(FileNum, TAB(55), Fmt(Val([Desc].OHt) * 39.37 / 12, "####0.0"))
                PrintLine(FileNum, TAB(65), "(feet)", TAB(72), "LEVELING")
            Case "P"
                Print(FileNum, Fmt([Desc].OHt, "###0.000"))
                Print(FileNum, TAB(44), "(meters)")
                Print(FileNum, TAB(55), Fmt(Val([Desc].OHt) * 39.37 / 12, "####0.00"))
                PrintLine(FileNum, TAB(65), "(feet)", TAB(72), "POSTED")
            Case "V"
                Print(FileNum, Fmt([Desc].OHt, "###0.00"))
                Print(FileNum, TAB(44), "(+/-2cm)")
                Print(FileNum, TAB(55), Fmt(Val([Desc].OHt) * 39.37 / 12, "####0.0"))
                PrintLine(FileNum, TAB(65), "(feet)", TAB(72), "VERTCON")
            Case " "
                Print(FileNum, TAB(44), "(meters)")
                PrintLine(FileNum, TAB(65), "(feet)", TAB(72), "SCALED")
            Case Else
                Print(FileNum, Fmt([Desc].OHt, "###0."))
                Print(FileNum, TAB(44), "(meters)")
                Print(FileNum, TAB(55), Fmt(Val([Desc].OHt) * 39.37 / 12, "####0."))
                PrintLine(FileNum, TAB(65), "(feet)", TAB(72), "SCALED")
        End Select
        PrintLine(FileNum, " " & PointID, TAB(10), StrDup(70, "_"))
        ' X, Y and Z need the ellipsoid height, so they are computed only when that height is
        ' adjusted; the explanatory statement further down uses the same ESource test.
        If [Desc].ESource = "A" Then                    'compute X, Y, Z
            GeoToXYZ(Lat, Lng, Val([Desc].EHt), X, Y, Z)
            ' Lng reaches GeoToXYZ without a sign, so Y is negated for any Hemi2 value other than
            ' "E", giving a western point the opposite Y of an eastern point with the same
            ' longitude magnitude.
            If [Desc].Hemi2 <> "E" Then
                Y = -1 * Y
            End If
            Print(FileNum, " " & PointID, TAB(10), CoorSystem & " X  -", TAB(28))
            Print(FileNum, Fmt(X, "#0,000,000.000"), TAB(43), "(meters)")
            PrintLine(FileNum, TAB(72), "COMP")
            Print(FileNum, " " & PointID, TAB(10), CoorSystem & " Y  -", TAB(28))
            Print(FileNum, Fmt(Y, "#0,000,000.000"), TAB(43), "(meters)")
            PrintLine(FileNum, TAB(72), "COMP")
            Print(FileNum, " " & PointID, TAB(10), CoorSystem & " Z  -", TAB(28))
            Print(FileNum, Fmt(Z, "#0,000,000.000"), TAB(43), "(meters)")
            PrintLine(FileNum, TAB(72), "COMP")
        End If
        ' Geoid height is shown for source A or S. GModel is compared as a four-character field,
        ' so "12A " and "12B " need their trailing space; other models print "GEOID" followed by
        ' Fmt3 of the model code with width 2.
        If [Desc].GSource = "A" Or [Desc].GSource = "S" Then
            Print(FileNum, " " & PointID, TAB(10), "GEOID HEIGHT    -", TAB(33))
            Print(FileNum, Fmt([Desc].GHt, "####0.000"), TAB(43), "(meters)")
            Select Case [Desc].GModel
                Case "EG96"
                    PrintLine(FileNum, TAB(72), "EGM96")
                Case "12A "
                    PrintLine(FileNum, TAB(72), "GEOID12A")
                Case "12B "
                    PrintLine(FileNum, TAB(72), "GEOID12B")
                Case Else
                    PrintLine(FileNum, TAB(72), "GEOID" & Fmt3([Desc].GModel, 2))
            End Select
        End If
        ' Dynamic height, modeled gravity and observed gravity rows are skipped when Val of the
        ' field is zero, which also covers blank fields. The feet factor 3.28083333333333 equals
        ' 39.37/12, the same ratio used for orthometric heights above.
        If Val([Desc].DynHt) <> 0 Then
            Print(FileNum, " " & PointID, TAB(10), "DYNAMIC HEIGHT  -")
            Print(FileNum, TAB(33), Fmt([Desc].DynHt, "#,##0.000"))
            Print(FileNum, TAB(43), "(meters)")
            Print(FileNum, TAB(54), Fmt(Val([Desc].DynHt) * 3.28083333333333, "##,##0.00"))
            Print(FileNum, TAB(65), "(feet)")
            PrintLine(FileNum, TAB(72), "COMP")
        End If
        If Val([Desc].ModGrav) <> 0 Then
            Print(FileNum, " " & PointID, TAB(10), "MODELED GRAVITY -")
            ' Gravity uses the .NET pattern "000,000.0", padding to six integer digits: 980123.46
            ' prints "980,123.5" and 123.4 prints "000,123.4".
            Print(FileNum, TAB(31), Val([Desc].ModGrav).ToString("000,000.0"))
            Print(FileNum, TAB(43), "(mgal)")
            PrintLine(FileNum, TAB(72), "NAVD 88")
        End If
        If Val([Desc].ObsGrav) <> 0 Then
            Print(FileNum, " " & PointID, TAB(10), "OBS GRAVITY -")
            Print(FileNum, TAB(31), Val([Desc].ObsGrav).ToString("000,000.0"))
            Print(FileNum, TAB(43), "(mgal)")
            PrintLine(FileNum, TAB(72), "GRAV_OBS")
        End If
        ' The Laplace row is keyed on a nonblank field rather than a nonzero value, so a stored
        ' zero still prints; its model label appends GModel exactly as stored, without trimming.
        If Trim(RemNull([Desc].Laplace)) <> "" Then
            Print(FileNum, " " & PointID, TAB(10), "LAPLACE CORR    -", TAB(35))
            Print(FileNum, Fmt(Val([Desc].Laplace), "##0.00"), TAB(43), "(seconds)")
            PrintLine(FileNum, TAB(72), "DEFLEC" & [Desc].GModel)
        End If

        'horizontal order
        If [Desc].HSource = "A" Then
            ' Orders 1-3 map to words; any other order leaves CurLCode empty so no row is written,
            ' unless SpecCS contains "C", which replaces the order with the special wording.
            ' CompareMethod.Binary makes that search case-sensitive.
            Select Case [Desc].HOrder
                Case "1"
                    CurLCode = "FIRST"
                Case "2"
                    CurLCode = "SECOND"
                Case "3"
                    CurLCode = "THIRD"
            End Select
            If InStr(1, [Desc].SpecCS, "C", CompareMethod.Binary) > 0 Then
                CurLCode = "SPECIAL (CORS)"
            End If
            If CurLCode <> "" Then
                PrintLine(FileNum, " " & PointID, TAB(10), "HORZ ORDER      -  " & CurLCode)
            End If
        End If
        'vertical order and class
        If [Desc].VSource <> "S" And [Desc].VSource <> " " Then
            ' VOrder 1-3 becomes a word and any other value is printed as stored. VClass maps 1
            ' and 2 to Roman numerals, keeps "?", and turns anything else into "0"; a "?" class is
            ' written alone at column 35 instead of as "CLASS x". The trailing blank row is
            ' written even when the order row is not.
            Select Case [Desc].VOrder
                Case "1"
                    TempLine1 = "FIRST"
                Case "2"
                    TempLine1 = "SECOND"
                Case "3"
                    TempLine1 = "THIRD"
                Case Else
                    TempLine1 = [Desc].VOrder
            End Select
            Select Case [Desc].VClass
                Case "1"
                    TempLine = "I"
                Case "2"
                    TempLine = "II"
                Case "?"
                    TempLine = "?"
                Case Else
                    TempLine = "0"
            End Select
            If Trim(TempLine1) <> "" Then
                Print(FileNum, " " & PointID, TAB(10), "VERT ORDER      -  " & TempLine1)
                If [Desc].VClass = "?" Then
                    PrintLine(FileNum, TAB(35), "?")
                Else
                    PrintLine(FileNum, TAB(39), "CLASS " & TempLine)
                End If
            End If
            PrintLine(FileNum, " " & PointID)
        End If
        ' The network accuracy table is written only for horizontal order "0". Each value goes
        ' through Val and .NET "0.00", so blank fields print 0.00; CorrSn is written just ahead of
        ' the correlation, which uses eight decimals.
        If [Desc].HOrder = "0" Then                     'accuracy estimates
            Print(FileNum, " " & PointID, TAB(10))
            PrintLine(FileNum, "Network accuracy estimates per FGDC Geospatial Positioning Accuracy")
            Print(FileNum, " " & PointID, TAB(10))
            PrintLine(FileNum, "Standards:")
            Print(FileNum, " " & PointID, TAB(17))
            PrintLine(FileNum, "FGDC (95% conf, cm)     Standard deviation (cm)     CorrNE")
            Print(FileNum, " " & PointID, TAB(20))
            PrintLine(FileNum, "Horiz  Ellip           SD_N   SD_E   SD_h      (unitless)")
            PrintLine(FileNum, " " & PointID, TAB(10), StrDup(67, "-"))
            Print(FileNum, " " & PointID, TAB(10), "NETWORK ")
            Print(FileNum, TAB(21), Val([Desc].NRAHorz).ToString("0.00"))
            Print(FileNum, TAB(28), Val([Desc].NRAEllip).ToString("0.00"))
            Print(FileNum, TAB(43), Val([Desc].NRANorth).ToString("0.00"))
            Print(FileNum, TAB(50), Val([Desc].NRAEast).ToString("0.00"))
            Print(FileNum, TAB(57), Val([Desc].NRAh).ToString("0.00"))
            Print(FileNum, TAB(66), [Desc].CorrSn)
            PrintLine(FileNum, Val([Desc].CorrNE).ToString("0.00000000"))
            PrintLine(FileNum, " " & PointID, TAB(10), StrDup(67, "-"))
            PrintLine(FileNum, " " & PointID, TAB(10), "Click here for local accuracies and other accuracy information.")
            PrintLine(FileNum, " " & PointID, TAB(10))
        End If
        PrintLine(FileNum, " " & PointID)

        ' A blank PointID selects the not-yet-in-database warning; any other value selects the
        ' locally-created warning. Both end with a prefix-only separator row.
        If Trim(PointID) = "" Then
            PrintLine(FileNum, " " & PointID & ".Warning - This is a preliminary description not yet in the National")
            PrintLine(FileNum, " " & PointID & ".          Geodetic Survey data base!")
            PrintLine(FileNum, " " & PointID)
        Else
            PrintLine(FileNum, " " & PointID & ".Warning - This is a preliminary description created by Windesc!")
            PrintLine(FileNum, " " & PointID)
        End If

        'horizontal statements
        Select Case [Desc].HTech
            ' Horizontal method statements branch on HTech. Under "G" a statement is written only
            ' for orders A, B, 1, N or 0; other orders print nothing here, not even a separator.
            Case "G"
                Select Case [Desc].HOrder
                    Case "A", "B", "1", "N", "0"
                        PrintLine(FileNum, " " & PointID & ".The horizontal coordinates were established by GPS observations")
                        If Trim(RemNull([Desc].HAdjDate)) <> "" Then
                            ' CurLine6 is cleared before GetAgcyGrpCode so a name from an earlier
                            ' lookup is not reused if this call leaves it unchanged; the name is
                            ' put into proper case and the first six characters of HAdjDate go to
                            ' CnvDt.
                            CurLine6 = ""
                            GetAgcyGrpCode([Desc].HAdjAgcy, Temp16, CurLine6)
                            CurLine6 = StrConv(CurLine6, VbStrConv.ProperCase)
                            PrintLine(FileNum, " " & PointID & ".and adjusted by the " & CurLine6 & " in " & CnvDt(Left([Desc].HAdjDate, 6)) & ".")
                        End If

                        ' The blank row closes the GPS statement before the optional datum note,
                        ' which compares only the first four characters of HDatSuf; suffixes other
                        ' than 2007 and 2011 add no note.
                        PrintLine(FileNum, " " & PointID)

                        'epoch date in station comment
                        If Left(Desc.HDatSuf, 4) = "2007" Then
                            PrintLine(FileNum, " " & PointID & ".The datum tag of NAD 83(2007) is equivalent to NAD 83(NSRS2007).")
                            PrintLine(FileNum, " " & PointID & ".The horizontal coordinates are valid at the epoch date displayed above")
                            PrintLine(FileNum, " " & PointID & ".which is a decimal equivalence of Year/Month/Day.")
                            PrintLine(FileNum, " " & PointID)
                        ElseIf Left(Desc.HDatSuf, 4) = "2011" Then
                            PrintLine(FileNum, " " & PointID & ".NAD 83(2011) refers to NAD 83 coordinates where the reference")
                            PrintLine(FileNum, " " & PointID & ".frame has been affixed to the stable North American tectonic plate. See")
                            PrintLine(FileNum, " " & PointID & ".NA2011 for more information.")
                            PrintLine(FileNum, " " & PointID)
                            PrintLine(FileNum, " " & PointID & ".The horizontal coordinates are valid at the epoch date displayed above")
                            PrintLine(FileNum, " " & PointID & ".which is a decimal equivalence of Year/Month/Day.")
                            PrintLine(FileNum, " " & PointID)
                        End If
                End Select
            ' Classical methods share one statement; the observational-check sentence is added
            ' only when HObsChk is exactly "N".
            Case "A", "E", "F", "I", "J"
                PrintLine(FileNum, " " & PointID & ".The horizontal coordinates were established by classical geodetic methods")
                If Trim(RemNull([Desc].HAdjDate)) <> "" Then
                    CurLine6 = ""
                    GetAgcyGrpCode([Desc].HAdjAgcy, Temp16, CurLine6)
                    CurLine6 = StrConv(CurLine6, VbStrConv.ProperCase)
                    PrintLine(FileNum, " " & PointID & ".and adjusted by the " & CurLine6 & " in " & CnvDt(Left([Desc].HAdjDate, 6)) & ".")
                End If
                If Desc.HObsChk = "N" Then
                    PrintLine(FileNum, " " & PointID & ".No horizontal observational check was made to the station.")
                End If
                PrintLine(FileNum, " " & PointID)
            ' Hand-held and map-scaled methods print fixed accuracy statements; HTech codes not
            ' listed in this Select write no horizontal statement.
            Case "X"
                PrintLine(FileNum, " " & PointID & ".The horizontal coordinates were established by differentially corrected")
                PrintLine(FileNum, " " & PointID & ".hand held GPS obs and have an estimated accuracy of +/- 3 meters.")
                PrintLine(FileNum, " " & PointID)
            Case "W"
                PrintLine(FileNum, " " & PointID & ".The horizontal coordinates were established by autonomous hand held GPS")
                PrintLine(FileNum, " " & PointID & ".observations and have an estimated accuracy of +/- 10 meters.")
                PrintLine(FileNum, " " & PointID)
            Case "5"
                PrintLine(FileNum, " " & PointID & ".The horizontal coordinates were scaled from a topographic map and have")
                PrintLine(FileNum, " " & PointID & ".an estimated accuracy of +/- 6 seconds.")
                PrintLine(FileNum, " " & PointID)
        End Select
        ' Printed in addition to whatever HTech statement appeared above, since it depends only on
        ' SpecialStatus.
        If [Desc].SpecialStatus = "Y" Then
            PrintLine(FileNum, " " & PointID & ".This is a SPECIAL STATUS position.  See SPECIAL STATUS under the")
            PrintLine(FileNum, " " & PointID & ".DATUM ITEM on the data sheet items page.")
            PrintLine(FileNum, " " & PointID & ".The horizontal coordinates are valid at the epoch date displayed above.")
            PrintLine(FileNum, " " & PointID & ".The epoch date for horizontal control is a decimal equivalence")
            PrintLine(FileNum, " " & PointID & ".of Year/Month/Day.")
            PrintLine(FileNum, " " & PointID)
        End If

        'vertical statements
        Select Case Desc.VTech
            ' For GPS heights the wording depends first on SpecCS containing "H", then on GModel
            ' being exactly "03  " with two trailing spaces; otherwise the short sentence is used.
            Case "G"
                If InStr(1, [Desc].SpecCS, "H", CompareMethod.Binary) > 0 Then
                    PrintLine(FileNum, " " & PointID & ".The orthometric height was determined by GPS observations and a")
                    PrintLine(FileNum, " " & PointID & ".high-resolution geoid model using precise GPS observation and")
                    PrintLine(FileNum, " " & PointID & ".processing techniques.")
                ElseIf [Desc].GModel = "03  " Then
                    PrintLine(FileNum, " " & PointID & ".The orthometric height was determined by GPS observations and a")
                    PrintLine(FileNum, " " & PointID & ".high-resolution geoid model.")
                Else
                    PrintLine(FileNum, " " & PointID & ".The orthometric height was determined by GPS observations.")
                End If
                PrintLine(FileNum, " " & PointID)

            ' The leveling sentence ends with "and" and is finished either by the adjusting agency
            ' and date or, when VAdjDt is blank, by the field-party note for source H; other
            ' sources get only a blank row.
            Case "N"
                PrintLine(FileNum, " " & PointID & ".The orthometric height was determined by differential leveling and")
                If Trim(RemNull([Desc].VAdjDt)) = "" Then
                    If [Desc].VSource = "H" Then
                        PrintLine(FileNum, " " & PointID & ".The vertical network tie was performed by a horz. field party for horz.")
                        PrintLine(FileNum, " " & PointID & ".obs reductions. Reset procedures were used to establish the elevation.")
                    Else
                        PrintLine(FileNum, " " & PointID)
                    End If
                Else
                    CurLine6 = ""
                    GetAgcyGrpCode([Desc].VAdjAgcy, Temp16, CurLine6)
                    CurLine6 = StrConv(CurLine6, VbStrConv.ProperCase)
                    PrintLine(FileNum, " " & PointID & ".adjusted by the " & CurLine6)
                    PrintLine(FileNum, " " & PointID & ".in " & CnvDt(Left([Desc].VAdjDt, 6)) & ".")
                End If

                If Desc.VObsChk = "N" Then
                    PrintLine(FileNum, " " & PointID & ".No vertical observational check was made to the station.")
                End If
                PrintLine(FileNum, " " & PointID)

            ' Methods other than G and N fall back on VSource: S prints the scaled sentence and V
            ' the conversion note; anything else writes nothing here.
            Case Else
                If [Desc].VSource = "S" Then
                    PrintLine(FileNum, " " & PointID & ".The orthometric height was scaled from a topographic map.")
                    PrintLine(FileNum, " " & PointID)
                ElseIf [Desc].VSource = "V" Then
                    PrintLine(FileNum, " " & PointID & ".The NAVD 88 height was computed by applying the VERTCON shift value to")
                    PrintLine(FileNum, " " & PointID & ".the NGVD 29 height (displayed under SUPERSEDED SURVEY CONTROL.)")
                    PrintLine(FileNum, " " & PointID & ".The vertical order pertains to the NGVD 29 superseded value.")
                    PrintLine(FileNum, " " & PointID)
                End If
        End Select

        ' These two notes and their separator are written for every station regardless of the
        ' data.
        PrintLine(FileNum, " " & PointID & ".Significant digits in the geoid height do not necessarily reflect accuracy.")
        PrintLine(FileNum, " " & PointID & ".GEOID12B height accuracy estimate available here.")
        PrintLine(FileNum, " " & PointID)
        ' Up to four VM numbers are checked in turn; each nonblank one prints its own three-row
        ' block, so two numbers give two blocks.
        If Trim(RemNull([Desc].VMNum)) <> "" Then
            PrintLine(FileNum, " " & PointID & ".This Tidal Bench Mark is designated as VM " & Desc.VMNum)
            PrintLine(FileNum, " " & PointID & ".by the Center for Operational Oceanographic Products and Services.")
            PrintLine(FileNum, " " & PointID)
        End If
        If Trim(RemNull([Desc].VMNum2)) <> "" Then
            PrintLine(FileNum, " " & PointID & ".This Tidal Bench Mark is designated as VM " & Desc.VMNum2)
            PrintLine(FileNum, " " & PointID & ".by the Center for Operational Oceanographic Products and Services.")
            PrintLine(FileNum, " " & PointID)
        End If
        If Trim(RemNull([Desc].VMNum3)) <> "" Then
            PrintLine(FileNum, " " & PointID & ".This Tidal Bench Mark is designated as VM " & Desc.VMNum3)
            PrintLine(FileNum, " " & PointID & ".by the Center for Operational Oceanographic Products and Services.")
            PrintLine(FileNum, " " & PointID)
        End If
        If Trim(RemNull([Desc].VMNum4)) <> "" Then
            PrintLine(FileNum, " " & PointID & ".This Tidal Bench Mark is designated as VM " & Desc.VMNum4)
            PrintLine(FileNum, " " & PointID & ".by the Center for Operational Oceanographic Products and Services.")
            PrintLine(FileNum, " " & PointID)
        End If
        If Trim(RemNull([Desc].Photo)) = "Y" Then
            PrintLine(FileNum, " " & PointID & ".Photographs are available for this station.")
            PrintLine(FileNum, " " & PointID)
        End If
        If [Desc].ESource = "A" Then
            PrintLine(FileNum, " " & PointID & ".The X, Y, and Z were computed from the position and the ellipsoidal ht.")
            PrintLine(FileNum, " " & PointID)
        End If
        ' The model letter follows DeflecYr directly only for GModel "12A " or "12B ", so a year
        ' of 12 with model "12B " reads DEFLEC12B.
        If Trim(RemNull([Desc].Laplace)) <> "" Then
            Print(FileNum, " " & PointID & ".The Laplace correction was computed from DEFLEC")
            Print(FileNum, [Desc].DeflecYr)
            If Desc.GModel = "12A " Then
                Print(FileNum, "A")
            ElseIf Desc.GModel = "12B " Then
                Print(FileNum, "B")
            End If
            PrintLine(FileNum, " derived deflections.")
            PrintLine(FileNum, " " & PointID)
        End If
        ' AndAlso means ETech is examined only when ESource is "A".
        If [Desc].ESource = "A" AndAlso [Desc].ETech = "G" Then
            PrintLine(FileNum, " " & PointID & ".The ellipsoidal height was determined by GPS observations")
            PrintLine(FileNum, " " & PointID & ".and is referenced to NAD " & [Desc].HDat & ".")
            PrintLine(FileNum, " " & PointID)
        End If
        ' Unlike the dynamic-height row, which tests Val for nonzero, this note is keyed on the
        ' field differing from eight spaces; the gravity notes below are keyed on nonblank fields.
        If [Desc].DynHt <> Space(8) Then
            PrintLine(FileNum, " " & PointID & ".The dynamic height is computed by dividing the NAVD 88")
            PrintLine(FileNum, " " & PointID & ".geopotential number by the normal gravity value computed on the")
            PrintLine(FileNum, " " & PointID & ".Geodetic Reference System of 1980 (GRS 80) ellipsoid at 45")
            PrintLine(FileNum, " " & PointID & ".degrees latitude (g = 980.6199 gals.).")
            PrintLine(FileNum, " " & PointID)
        End If
        If Trim(RemNull([Desc].ModGrav)) <> "" Then
            PrintLine(FileNum, " " & PointID & ".The modeled gravity was interpolated from observed gravity values.")
            PrintLine(FileNum, " " & PointID)
        End If
        If Trim(RemNull([Desc].ObsGrav)) <> "" Then
            PrintLine(FileNum, " " & PointID & ".The observed gravity was obtained from relative gravimeter ties")
            PrintLine(FileNum, " " & PointID & ".to the IGSN71 gravity network.")
            PrintLine(FileNum, " " & PointID)
        End If
        ' The computed-values statement reuses the datum label built earlier, e.g. "NAD 83(2011)
        ' position."
        PrintLine(FileNum, " " & PointID & ". The following values were computed from the " & CoorSystem & " position.")
        PrintLine(FileNum, " " & PointID)
        ' The column header depends on HSource: adjusted positions get scale factor and
        ' convergence columns, others an estimated-accuracy column, matching the UTM row that is
        ' written below only for adjusted positions.
        If [Desc].HSource = "A" Then
            Print(FileNum, " " & PointID & ";", TAB(29), "North")
            PrintLine(FileNum, TAB(43), "East", TAB(52), "Units Scale Factor Converg.")
        Else
            Print(FileNum, " " & PointID & ";", TAB(29), "North", TAB(43), "East")
            PrintLine(FileNum, TAB(51), "Units", TAB(58), "Estimated Accuracy")
        End If
        ' One state plane row per nonblank zone field, in order 1 to 5. Slot n of ZoneNumSPC goes
        ' with SPCSZone n here and again in the combined-factor table, so both calls for a zone
        ' share one element.
        If Trim(RemNull([Desc].SPCSZone1)) <> "" Then
            PrintSPC(PointID, [Desc].SPCSZone1, Lat, Lng, FileNum, ZoneNumSPC(1))
        End If
        If Trim(RemNull([Desc].SPCSZone2)) <> "" Then
            PrintSPC(PointID, [Desc].SPCSZone2, Lat, Lng, FileNum, ZoneNumSPC(2))
        End If
        If Trim(RemNull([Desc].SPCSZone3)) <> "" Then
            PrintSPC(PointID, [Desc].SPCSZone3, Lat, Lng, FileNum, ZoneNumSPC(3))
        End If
        If Trim(RemNull([Desc].SPCSZone4)) <> "" Then
            PrintSPC(PointID, [Desc].SPCSZone4, Lat, Lng, FileNum, ZoneNumSPC(4))
        End If
        If Trim(RemNull([Desc].SPCSZone5)) <> "" Then
            PrintSPC(PointID, [Desc].SPCSZone5, Lat, Lng, FileNum, ZoneNumSPC(5))
        End If
        If [Desc].HSource = "A" Then            'no hz computations for field located
            ' ZoneList is reset to 0 before the UTMConst call that produces UTMString; characters
            ' 9-10 of UTMString are then used as the zone label in the UTM row, the
            ' combined-factor row, the azimuth section and the grid address.
            ZoneList = 0
            ' Lng carries no sign: an eastern longitude goes to the west-positive projection as negative.
            UTMConst(UTMString, If([Desc].Hemi2 = "E", -Lng, Lng), ZoneList)
            ' GPPCTM yields the values printed below: SPCSys under North, SPCSysE under East,
            ' NCorrZ under Scale Factor, and CenMer, after RadToDMS, under Converg. The
            ' grid-address section reuses these values for adjusted positions, so this block must
            ' run first.
            GPPCTM(UTMString, Lat, If([Desc].Hemi2 = "E", -Lng, Lng), SPCSys, SPCSysE, CenMer, NCorrZ)
            ' For a southern point the northing becomes 10000000 minus the returned value:
            ' 1,234,567.890 becomes 8,765,432.110.
            If [Desc].Hemi1 = "S" Then                                  'south point
                SPCSys = 10000000 - SPCSys
            End If
            RadToDMS(CenMer, CenMerT, 2, 1, False, False)
            Print(FileNum, " " & PointID & ";UTM  " & Mid(UTMString, 9, 2), TAB(22), "-")
            Print(FileNum, TAB(24), Fmt(SPCSys, "#,###,##0.000"))
            Print(FileNum, TAB(38), Fmt(SPCSysE, "#,###,##0.000"))
            Print(FileNum, TAB(53), " MT")
            Print(FileNum, TAB(58), Fmt(NCorrZ, "0.00000000"))
            ' RadToDMS text without a leading sign gets "+", so the convergence column shows a
            ' sign in both directions.
            If Left(CenMerT, 1) <> "-" And Left(CenMerT, 1) <> "+" Then
                CenMerT = "+" & CenMerT
            End If
            PrintLine(FileNum, TAB(71), CenMerT)
            PrintLine(FileNum, " " & PointID)
            ' The combined-factor table is built only for a positive orthometric height. It
            ' repeats the nonblank zones 1 to 5 with their ZoneNumSPC slots and ends with a UTM
            ' row that uses NCorrZ from the projection above as its factor.
            If Val(Desc.OHt) > 0 Then
                PrintLine(FileNum, " " & PointID)
                Print(FileNum, " " & PointID & "!", TAB(22))
                PrintLine(FileNum, "-  Elev Factor  x  Scale Factor =   Combined Factor")
                If Trim(RemNull([Desc].SPCSZone1)) <> "" Then
                    PrintComGriFac(PointID, [Desc].SPCSZone1, Lat, FileNum, ZoneNumSPC(1))
                End If
                If Trim(RemNull([Desc].SPCSZone2)) <> "" Then
                    PrintComGriFac(PointID, [Desc].SPCSZone2, Lat, FileNum, ZoneNumSPC(2))
                End If
                If Trim(RemNull([Desc].SPCSZone3)) <> "" Then
                    PrintComGriFac(PointID, [Desc].SPCSZone3, Lat, FileNum, ZoneNumSPC(3))
                End If
                If Trim(RemNull([Desc].SPCSZone4)) <> "" Then
                    PrintComGriFac(PointID, [Desc].SPCSZone4, Lat, FileNum, ZoneNumSPC(4))
                End If
                If Trim(RemNull([Desc].SPCSZone5)) <> "" Then
                    PrintComGriFac(PointID, [Desc].SPCSZone5, Lat, FileNum, ZoneNumSPC(5))
                End If
                PrintComGriFac(PointID, Mid(UTMString, 9, 2), Lat, FileNum, NCorrZ)
                PrintLine(FileNum, " " & PointID)
            End If

            ' Azimuth marks are looked up only when SurfCat is not "L"; the UTM zone label and
            ' CenMer from above are passed along.
            If [Desc].SurfCat <> "L" Then
                FindAzMk(PointID, Mid(UTMString, 9, 2), CenMer, FileNum)
            End If
        Else
            PrintLine(FileNum, " " & PointID)
        End If

        If [Desc].HSource = "A" And [Desc].SurfCat <> "L" Then              ' print grid az
            ' CurLine starts with a single unused element 0; CreateBoxScr receives it, and LastInX
            ' is read from its upper bound afterward so box-score records are appended after
            ' whatever that call left.
            ReDim CurLine(0)
            CurCorres = ""
            CreateBoxScr(CurLine)
            LastInX = UBound(CurLine)
            Temp16 = Trim(RemNull([Desc].BoxScore))
            ' BoxScore holds up to 20 fixed 56-character records: character 7 is a code, 8-15 a
            ' distance, 16-17 a unit flag, 18-26 an azimuth and 27-56 a name. Record 2 starts at
            ' 57, so its code is read at 63, azimuth at 74 and name at 83. A space code ends the
            ' scan.
            If Temp16 <> "" Then
                For ItemCnt = 1 To 20
                    If Mid(Temp16, ItemCnt * 56 - 49, 1) = " " Then
                        Exit For
                    ElseIf Mid(Temp16, ItemCnt * 56 - 49, 1) = "A" Then
                        ' A record coded "A" is the primary azimuth mark: its azimuth is converted
                        ' with DMSToRad and, with its 30-character name, printed as a grid azimuth
                        ' for each nonblank state plane zone and then for UTM.
                        GridAz = DMSToRad(Mid(Temp16, ItemCnt * 56 - 38, 9))
                        Print(FileNum, " " & PointID & ":", TAB(25))
                        Print(FileNum, "Primary Azimuth Mark")
                        PrintLine(FileNum, TAB(66), "Grid Az")
                        Temp7 = Mid(Temp16, ItemCnt * 56 - 29, 30)
                        If Trim(RemNull([Desc].SPCSZone1)) <> "" Then   'one for each spc zone
                            PrintAzimuths(PointID, [Desc].SPCSZone1, Lat, Lng, GridAz, Temp7, FileNum)
                        End If
                        If Trim(RemNull([Desc].SPCSZone2)) <> "" Then
                            PrintAzimuths(PointID, [Desc].SPCSZone2, Lat, Lng, GridAz, Temp7, FileNum)
                        End If
                        If Trim(RemNull([Desc].SPCSZone3)) <> "" Then
                            PrintAzimuths(PointID, [Desc].SPCSZone3, Lat, Lng, GridAz, Temp7, FileNum)
                        End If
                        If Trim(RemNull([Desc].SPCSZone4)) <> "" Then
                            PrintAzimuths(PointID, [Desc].SPCSZone4, Lat, Lng, GridAz, Temp7, FileNum)
                        End If
                        If Trim(RemNull([Desc].SPCSZone5)) <> "" Then
                            PrintAzimuths(PointID, [Desc].SPCSZone5, Lat, Lng, GridAz, Temp7, FileNum)
                        End If
                        PrintUTMAz(PointID, Mid(UTMString, 9, 2), CenMer, GridAz, Temp7, FileNum)
                        PrintLine(FileNum, " " & PointID)
                    End If

                    ' Every record read before a space code, azimuth mark or not, is also appended
                    ' to CurLine for the reference-object table.
                    LastInX = LastInX + 1
                    ReDim Preserve CurLine(LastInX)
                    CurLine(LastInX) = Mid(Temp16, ItemCnt * 56 - 55, 56)
                Next ItemCnt
            End If
            ' The table is drawn only when CurLine holds at least one entry beyond element 0;
            ' SortStringList is called with 18 before printing.
            If UBound(CurLine) > 0 Then

                SortStringList(CurLine, 18)

                PrintLine(FileNum, " " & PointID & "|" & StrDup(69, "-") & "|")
                Print(FileNum, " " & PointID & "| PID", TAB(17), "Reference Object")
                PrintLine(FileNum, TAB(54), "Distance", TAB(68), "Geod. Az  |")
                PrintLine(FileNum, " " & PointID & "|", TAB(68), "dddmmss.s |")

                For ItemCnt = 1 To UBound(CurLine)
                    ' CurCorres holds the PID of the last printed row, so a record whose first six
                    ' characters match it is skipped; this drops repeats that sit next to each
                    ' other after sorting.
                    If Left(CurLine(ItemCnt), 6) <> CurCorres Then

                        ' Characters 8-15 give the distance. With "KM" in 16-17 the value is
                        ' already in kilometers and is shown after "APPROX."; zero leaves the
                        ' distance column empty.
                        Disp = Val(Mid(CurLine(ItemCnt), 8, 8))

                        '-- kilometers
                        If Mid(CurLine(ItemCnt), 16, 2) = "KM" Then
                            Print(FileNum, " " & PointID & "| " & Left(CurLine(ItemCnt), 6))
                            Print(FileNum, TAB(17), Mid(CurLine(ItemCnt), 27, 30))
                            If Disp > 0 Then
                                Print(FileNum, TAB(53), "APPROX." & Fmt(Disp, "#0.0") & " KM ")
                            Else
                                Print(FileNum, TAB(68))
                            End If
                            PrintLine(FileNum, Mid(CurLine(ItemCnt), 18, 9) & " |")
                            CurCorres = Left(CurLine(ItemCnt), 6)

                        ElseIf Disp >= 2000 Then
                            '-- data is in link file
                            If Mid(CurLine(ItemCnt), 7, 1) = "L" Then
                                ' Meter distances of 2000 or more are shown only for records
                                ' flagged "L" in character 7, converted to kilometers: 2500 prints
                                ' "APPROX. 2.5 KM". Records without the flag print nothing and
                                ' leave CurCorres unchanged.
                                Print(FileNum, " " & PointID & "| " & Left(CurLine(ItemCnt), 6))
                                Print(FileNum, TAB(17), Mid(CurLine(ItemCnt), 27, 30))
                                Print(FileNum, TAB(53), "APPROX. " & (Disp / 1000).ToString("0.0") & " KM ")
                                PrintLine(FileNum, Mid(CurLine(ItemCnt), 18, 9) & " |")
                                CurCorres = Left(CurLine(ItemCnt), 6)
                            End If
                        Else
                            ' Shorter positive distances are shown in meters with "###0.000"; zero
                            ' or blank distances print PID, name and azimuth only.
                            If Disp > 0 Then
                                Print(FileNum, " " & PointID & "| " & Left(CurLine(ItemCnt), 6))
                                Print(FileNum, TAB(17), Mid(CurLine(ItemCnt), 27, 30))
                                Print(FileNum, TAB(52), Fmt(Disp, "###0.000") & " METERS ")
                                PrintLine(FileNum, Mid(CurLine(ItemCnt), 18, 9) & " |")
                                CurCorres = Left(CurLine(ItemCnt), 6)
                            Else
                                Print(FileNum, " " & PointID & "| " & Left(CurLine(ItemCnt), 6))
                                Print(FileNum, TAB(17), Mid(CurLine(ItemCnt), 27, 30))
                                PrintLine(FileNum, TAB(68), Mid(CurLine(ItemCnt), 18, 9) & " |")
                                CurCorres = Left(CurLine(ItemCnt), 6)
                            End If
                        End If

                    End If
                Next ItemCnt

                PrintLine(FileNum, " " & PointID & "|" & StrDup(69, "-") & "|")
                PrintLine(FileNum, " " & PointID)

            End If
        End If
        ' Superseded control is announced but not listed; the datum notes that follow are written
        ' for every station.
        If [Desc].Supersede = "Y" Then
            PrintLine(FileNum, " " & PointID, TAB(34), "SUPERSEDED SURVEY CONTROL")
            PrintLine(FileNum, " " & PointID)
            PrintLine(FileNum, " " & PointID & ".Superseded survey control exists for this station but is not shown.")
            PrintLine(FileNum, " " & PointID)
        End If

        PrintLine(FileNum, " " & PointID)
        PrintLine(FileNum, " " & PointID & ".NGS no longer adjusts projects to the NAD 27 or NGVD 29 datums.")
        PrintLine(FileNum, " " & PointID & ".See file dsdata.txt to determine how the superseded data were derived.")
        PrintLine(FileNum, " " & PointID)

        Print(FileNum, " " & PointID & "_U.S. NATIONAL GRID SPATIAL ADDRESS: ")
        If [Desc].HSource = "A" Then                ' UTM
            ' Adjusted positions reuse the UTM zone, easting and northing computed in the earlier
            ' block, with precision argument 1.
            UTM2USNG([Desc].Hemi1, Lat, Mid(UTMString, 9, 2), SPCSysE, SPCSys, 1, USNGHorz, ErrMsg)
            If ErrMsg <> "" Then Exit Sub
            PrintLine(FileNum, USNGHorz & "(NAD " & Desc.HDat & ")")
        Else
            ' Non-adjusted positions skipped the UTM block, so the projection is repeated here
            ' with the same sign and southern-hemisphere handling. The precision argument then
            ' follows HTech: 1 for "X", 10 for "W" and 100 otherwise.
            ZoneList = 0
            UTMConst(UTMString, If([Desc].Hemi2 = "E", -Lng, Lng), ZoneList)
            GPPCTM(UTMString, Lat, If([Desc].Hemi2 = "E", -Lng, Lng), SPCSys, SPCSysE, CenMer, NCorrZ)
            If [Desc].Hemi1 = "S" Then SPCSys = 10000000 - SPCSys
            Select Case Desc.HTech
                Case "X"
                    UTM2USNG([Desc].Hemi1, Lat, Mid(UTMString, 9, 2), SPCSysE, SPCSys, 1, USNGHorz, ErrMsg)
                Case "W"
                    UTM2USNG([Desc].Hemi1, Lat, Mid(UTMString, 9, 2), SPCSysE, SPCSys, 10, USNGHorz, ErrMsg)
                Case Else
                    UTM2USNG([Desc].Hemi1, Lat, Mid(UTMString, 9, 2), SPCSysE, SPCSys, 100, USNGHorz, ErrMsg)
            End Select
            If ErrMsg <> "" Then Exit Sub
            PrintLine(FileNum, USNGHorz & "(NAD " & Desc.HDat & ")")
        End If
        PrintLine(FileNum, " " & PointID)
        ' A free file number is taken even when the marker lookup below is skipped.
        FreeNum = FreeFile()
        ' Asc of the first character above 32 means the field starts with a printable non-space
        ' character; a blank marker skips the lookup and the MARKER row.
        If Asc([Desc].SurfMkr) > 32 Then
            Temp16 = Trim(Fmt3([Desc].SurfMkr, 2))
            ' Monument.dat is read from SupportFilePath as lines of the form code;text. The loop
            ' stops at the first line whose part before the semicolon equals the trimmed marker
            ' code, and the part after the semicolon is printed in upper case.
            FileOpen(FreeNum, SupportFilePath & "Monument.dat", OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
            Do Until EOF(FreeNum)
                CurLinea = LineInput(FreeNum)
                TempCnt = InStr(1, CurLinea, ";", CompareMethod.Binary)
                CurLine0 = Left(CurLinea, TempCnt - 1)
                If CurLine0 = Temp16 Then Exit Do
            Loop
            FileClose(FreeNum)

            Print(FileNum, " " & PointID & "_MARKER: " & Desc.SurfMkr & " = ")
            PrintLine(FileNum, UCase(Mid(CurLinea, TempCnt + 1)))
        End If

        'set phrase
        Print(FileNum, " " & PointID & "_SETTING: " & Val(Desc.SurfSet).ToString("##") & " = ")
        ' SetPhrase text is cut at its first colon, so "ROD: DRIVEN" prints "ROD". Setting "15"
        ' bypasses the phrase with fixed text and a "+" continuation row. The "##" pattern prints
        ' a setting of 0 as an empty string.
        Temp16 = SetPhrase(Val(Desc.SurfSet))
        If InStr(Temp16, ":") > 0 Then
            Temp16 = Left(Temp16, InStr(Temp16, ":") - 1)
        End If
        If Desc.SurfSet = "15" Then
            PrintLine(FileNum, "A METAL ROD DRIVEN INTO GROUND.")
            PrintLine(FileNum, " " & PointID & "+SETTING: SEE TEXT FOR ADDITIONAL INFORMATION.")
        Else
            PrintLine(FileNum, Temp16)
        End If
        If Trim(RemNull(Desc.SurfSetPhrase)) <> "" Then
            PrintLine(FileNum, " " & PointID & "_SP_SET: " & Trim(RemNull(Desc.SurfSetPhrase)))
        End If

        If Asc([Desc].Stamping) > 32 Then
            PrintLine(FileNum, " " & PointID & "_STAMPING: " & Desc.Stamping)
        End If
        If Asc([Desc].LogoAgcyCode) > 32 Then
            PrintLine(FileNum, " " & PointID & "_MARK LOGO: " & Desc.LogoAgcyCode)
        End If
        ' RFP selects projecting, recessed or flush; units read centimeters only for "CM",
        ' otherwise inches.
        If [Desc].RFP = "P" Then
            Print(FileNum, " " & PointID & "_PROJECTION: PROJECTING ")
            Print(FileNum, Trim(RemNull([Desc].RFPHeight)) & " ")
            If [Desc].RFPUnits = "CM" Then
                PrintLine(FileNum, "CENTIMETERS")
            Else
                PrintLine(FileNum, "INCHES")
            End If
        ElseIf [Desc].RFP = "R" Then
            Print(FileNum, " " & PointID & "_PROJECTION: RECESSED ")
            Print(FileNum, Trim(RemNull([Desc].RFPHeight)) & " ")
            If [Desc].RFPUnits = "CM" Then
                PrintLine(FileNum, "CENTIMETERS")
            Else
                PrintLine(FileNum, "INCHES")
            End If
        ElseIf [Desc].RFP = "F" Then
            PrintLine(FileNum, " " & PointID & "_PROJECTION: FLUSH")
        End If
        ' Magnetic codes outside the listed letters produce no row.
        Select Case [Desc].SurfMag
            Case "A"
                PrintLine(FileNum, " " & PointID & "_MAGNETIC: A = STEEL ROD ADJACENT TO MONUMENT")
            Case "B"
                PrintLine(FileNum, " " & PointID & "_MAGNETIC: B = BAR MAGNET IMBEDDED IN MONUMENT")
            Case "H"
                PrintLine(FileNum, " " & PointID & "_MAGNETIC: H = BAR MAGNET SET IN DRILL HOLE")
            Case "I"
                PrintLine(FileNum, " " & PointID & "_MAGNETIC: I = MARKER IS A STEEL ROD")
            Case "M"
                PrintLine(FileNum, " " & PointID & "_MAGNETIC: M = MARKER EQUIPPED WITH BAR MAGNET")
            Case "N"
                PrintLine(FileNum, " " & PointID & "_MAGNETIC: N = NO MAGNETIC MATERIAL")
            Case "O"
                PrintLine(FileNum, " " & PointID & "_MAGNETIC: O = OTHER; SEE DESCRIPTION")
            Case "P"
                PrintLine(FileNum, " " & PointID & "_MAGNETIC: P = MARKER IS A STEEL PIPE")
            Case "R"
                PrintLine(FileNum, " " & PointID & "_MAGNETIC: R = STEEL ROD INBEDDED IN MONUMENT")
            Case "S"
                PrintLine(FileNum, " " & PointID & "_MAGNETIC: S = STEEL SPIKE IMBEDDED IN MONUMENT")
            Case "T"
                PrintLine(FileNum, " " & PointID & "_MAGNETIC: T = STEEL SPIKE ADJACENT TO MONUMENT")
        End Select
        ' The stability row is started for any printable code, and text follows for A to D; codes
        ' A and C continue onto a "+" row.
        If Asc([Desc].StabOver) > 32 Then
            Print(FileNum, " " & PointID & "_STABILITY: " & Desc.StabOver & " = ")
            Select Case [Desc].StabOver
                Case "A"
                    PrintLine(FileNum, "MOST RELIABLE AND EXPECTED TO HOLD")
                    PrintLine(FileNum, " " & PointID & "+STABILITY: POSITION/ELEVATION WELL")
                Case "B"
                    PrintLine(FileNum, "PROBABLY HOLD POSTION/ELEVATION WELL")
                Case "C"
                    PrintLine(FileNum, "MAY HOLD, BUT OF TYPE COMMONLY SUBJECT TO")
                    PrintLine(FileNum, " " & PointID & "+STABILITY: SURFACE MOTION")
                Case "D"
                    PrintLine(FileNum, "MARK OF QUESTIONABLE OR UNKNOWN STABILITY")
            End Select
        End If
        'a satellite report date should be present; fall back to recovery or monument date
        If [Desc].Satellite = "Y" Or [Desc].Satellite = "N" Then
            ' When a satellite flag is present and SatRptDt is blank, Desc.SatRptDt is overwritten
            ' with RcvrDate or, failing that, MonDate; the change stays in Desc after the sub
            ' returns and feeds CnvDt below.
            If Trim([Desc].SatRptDt) = "" Then
                If Trim([Desc].RcvrDate) <> "" Then
                    [Desc].SatRptDt = [Desc].RcvrDate
                Else
                    [Desc].SatRptDt = [Desc].MonDate
                End If
            End If
        End If
        'satellite statement
        If [Desc].Satellite = "Y" Then
            Print(FileNum, " " & PointID & "_SATELLITE: THE SITE LOCATION WAS")
            PrintLine(FileNum, " REPORTED AS SUITABLE FOR")
            PrintLine(FileNum, " " & PointID & "+SATELLITE: SATELLITE OBSERVATIONS - " & CnvDt([Desc].SatRptDt))
        End If
        If [Desc].Satellite = "N" Then
            Print(FileNum, " " & PointID & "_SATELLITE: THE SITE LOCATION WAS")
            PrintLine(FileNum, " REPORTED AS NOT SUITABLE FOR")
            PrintLine(FileNum, " " & PointID & "+SATELLITE: SATELLITE OBSERVATIONS - " & CnvDt([Desc].SatRptDt))
        End If
        ' Depths are printed as trimmed text; units read feet only for "FT", otherwise meters. The
        ' sleeve depth below follows the same rule.
        If Trim(RemNull([Desc].RPDepth)) <> "" Then
            Print(FileNum, " " & PointID & "_ROD/PIPE-DEPTH: " & Trim(RemNull([Desc].RPDepth)))

            If [Desc].RPUnits = "FT" Then
                PrintLine(FileNum, " feet")
            Else
                PrintLine(FileNum, " meters")
            End If
        End If
        If Trim(RemNull([Desc].SleeveDepth)) <> "" Then
            Print(FileNum, " " & PointID & "_SLEEVE-DEPTH  : " & Trim(RemNull([Desc].SleeveDepth)))

            If [Desc].SlDepthUnits = "FT" Then
                PrintLine(FileNum, " feet")
            Else
                PrintLine(FileNum, " meters")
            End If
        End If
        PrintLine(FileNum, " " & PointID)
        Print(FileNum, " " & PointID & "  HISTORY", TAB(22), "- Date")
        PrintLine(FileNum, TAB(33), "Condition", TAB(50), "Report By")

        'condition history
        Temp16 = RemNull([Desc].RecHistory)
        ' RecHistory holds up to 50 records of 18 characters: 8 date characters, a condition code
        ' at the 9th and a 6-character agency at the 10th to 15th. Record 3 starts at 37, so its
        ' code is at 45 and agency at 46. A space at a record's first character ends the list.
        For ItemCnt = 1 To 50
            If Mid(Temp16, ItemCnt * 18 - 17, 1) = " " Then Exit For
            Print(FileNum, " " & PointID & "  HISTORY", TAB(22), "- ")
            Print(FileNum, Mid(Temp16, ItemCnt * 18 - 17, 8))
            ReportedC = Mid(Temp16, ItemCnt * 18 - 9, 1)
            Select Case ReportedC
                Case "F"
                    Print(FileNum, TAB(33), "FIRST OBSERVED")
                Case "M", "S"
                    ' M and S read MONUMENTED only for the first record; later records with those
                    ' codes, like unlisted codes, keep date and agency with an empty condition
                    ' column.
                    If ItemCnt = 1 Then
                        Print(FileNum, TAB(33), "MONUMENTED")
                    End If
                Case "G"
                    Print(FileNum, TAB(33), "GOOD")
                Case "O"
                    Print(FileNum, TAB(33), "SEE DESCRIPTION")
                Case "P"
                    Print(FileNum, TAB(33), "POOR")
                Case "N"
                    Print(FileNum, TAB(33), "MARK NOT FOUND")
                Case "X"
                    Print(FileNum, TAB(33), "DESTROYED")
            End Select
            PrintLine(FileNum, TAB(50), Mid(Temp16, ItemCnt * 18 - 8, 6))
        Next ItemCnt
        ' A final history row comes from the current condition. For "G", a RecCode of "F" first
        ' adds the monument row; SurfCat "L" turns MONUMENTED into FIRST OBSERVED in both places.
        Select Case [Desc].Condition
            Case "M", "S"
                Print(FileNum, " " & PointID & "  HISTORY", TAB(22), "- ")
                Print(FileNum, [Desc].MonDate)
                If [Desc].SurfCat = "L" Then
                    Print(FileNum, TAB(33), "FIRST OBSERVED")
                Else
                    Print(FileNum, TAB(33), "MONUMENTED")
                End If
                PrintLine(FileNum, TAB(50), [Desc].MonAgcySymbol)
            Case "G"
                If [Desc].RecCode = "F" Then
                    Print(FileNum, " " & PointID & "  HISTORY", TAB(22), "- ")
                    Print(FileNum, [Desc].MonDate)
                    If [Desc].SurfCat = "L" Then
                        Print(FileNum, TAB(33), "FIRST OBSERVED")
                    Else
                        Print(FileNum, TAB(33), "MONUMENTED")
                    End If
                    PrintLine(FileNum, TAB(50), [Desc].MonAgcySymbol)
                End If

                Print(FileNum, " " & PointID & "  HISTORY", TAB(22), "- ")
                Print(FileNum, [Desc].RcvrDate)
                Print(FileNum, TAB(33), "GOOD")
                PrintLine(FileNum, TAB(50), [Desc].RcvrAgcySymbol)
            Case "O"
                Print(FileNum, " " & PointID & "  HISTORY", TAB(22), "- ")
                Print(FileNum, [Desc].RcvrDate)
                Print(FileNum, TAB(33), "SEE DESCRIPTION")
                PrintLine(FileNum, TAB(50), [Desc].RcvrAgcySymbol)
            Case "P"
                Print(FileNum, " " & PointID & "  HISTORY", TAB(22), "- ")
                Print(FileNum, [Desc].RcvrDate)
                Print(FileNum, TAB(33), "POOR")
                PrintLine(FileNum, TAB(50), [Desc].RcvrAgcySymbol)
            Case "N"
                Print(FileNum, " " & PointID & "  HISTORY", TAB(22), "- ")
                Print(FileNum, [Desc].RcvrDate)
                Print(FileNum, TAB(33), "NOT RECOVERED")
                PrintLine(FileNum, TAB(50), [Desc].RcvrAgcySymbol)
            Case "X", "Y"
                Print(FileNum, " " & PointID & "  HISTORY", TAB(22), "- ")
                Print(FileNum, [Desc].RcvrDate)
                Print(FileNum, TAB(33), "DESTROYED")
                PrintLine(FileNum, TAB(50), [Desc].RcvrAgcySymbol)
        End Select
        PrintLine(FileNum, " " & PointID)

        'historical text
        CurLine2 = Trim(RemNull([Desc].HistoricalText))
        ' Historical text is reflowed word by word: FirstObs collects the current word and
        ' SPCSZoneS the current row, a carriage return flushes the row, a line feed is dropped and
        ' null characters are ignored. A space after a digit is kept inside the word, so "12 FEET"
        ' stays together on one row.
        If CurLine2 <> "" Then
            CurCh = " "
            FirstObs = ""
            SPCSZoneS = ""
            ' The appended space sends the last word through the placement step; whatever remains
            ' in SPCSZoneS is printed after the loop.
            CurLine2 = CurLine2 & " "
            For TempCnt = 1 To Len(CurLine2)
                CurLineF = Mid(CurLine2, TempCnt, 1)
                If CurLineF <> Chr(0) Then
                    ' At a line break a 4-digit number in the last word becomes the year, and a
                    ' row beginning "DESCRIBED BY" or "RECOVERY NOTE" gets a section heading
                    ' first; the recovery heading shows the latest 4-digit number seen, e.g.
                    ' "(2005)".
                    If CurLineF = Chr(13) Then
                        If Len(FirstObs) = 4 And IsNumeric(FirstObs) Then
                            FirstObsDte = FirstObs
                        End If
                        SPCSZoneS = SPCSZoneS & " " & FirstObs
                        If Left(SPCSZoneS, 12) = "DESCRIBED BY" Then
                            PrintLine(FileNum, " " & PointID, TAB(34), "STATION DESCRIPTION")
                            PrintLine(FileNum, " " & PointID)
                        ElseIf Left(SPCSZoneS, 13) = "RECOVERY NOTE" Then
                            PrintLine(FileNum, " " & PointID, TAB(34), "STATION RECOVERY (" & FirstObsDte & ")")
                            PrintLine(FileNum, " " & PointID)
                        End If
                        PrintLine(FileNum, " " & PointID & "'" & SPCSZoneS)
                        CurLineF = ""
                        FirstObs = ""
                        SPCSZoneS = ""
                    End If
                    If CurLineF = Chr(10) Then
                        CurLineF = ""
                    End If
                    ' Non-space characters extend the word, and a numeric word is recorded as the
                    ' year once it is exactly four characters long.
                    If CurLineF <> Chr(32) And CurLineF <> Chr(13) Then
                        FirstObs = FirstObs & CurLineF
                        If Len(FirstObs) = 4 And IsNumeric(FirstObs) Then
                            FirstObsDte = FirstObs
                        End If
                    ElseIf Asc(CurCh) > 47 And Asc(CurCh) < 58 Then
                        FirstObs = FirstObs & CurLineF
                        If Len(FirstObs) = 4 And IsNumeric(FirstObs) Then
                            FirstObsDte = FirstObs
                        End If
                    ElseIf Len(SPCSZoneS & " " & FirstObs) < 69 Then
                        ' A word joins the row while row, space and word together stay under 69
                        ' characters: a 60-character row takes a 7-character word (68), but an
                        ' 8-character word (69) prints the row and starts a new one with that
                        ' word.
                        SPCSZoneS = LTrim(SPCSZoneS & " " & FirstObs)
                        FirstObs = ""
                    Else
                        PrintLine(FileNum, " " & PointID & "'" & SPCSZoneS)
                        SPCSZoneS = FirstObs
                        FirstObs = ""
                    End If
                    ' CurCh keeps the last real character so the digit test sees the character
                    ' before the next space; cleared break characters do not update it.
                    If CurLineF <> "" Then CurCh = CurLineF
                End If
            Next
            If SPCSZoneS <> "" Then
                PrintLine(FileNum, " " & PointID & "'" & SPCSZoneS)
            End If
        End If
        PrintLine(FileNum, " " & PointID)

        ' CurCh is reset so a digit ending the historical text does not join the first space of
        ' the descriptive text onto a word.
        CurCh = " "
        If Trim(RemNull([Desc].DescriptiveText)) <> "" Then
            CurLine6 = ""
            ' The heading depends on DRCode and RecCode: "D" credits the monumenting agency, a
            ' RecCode of "F" credits the recovering agency as describer, and otherwise a recovery
            ' heading uses the first four characters of RcvrDate.
            If [Desc].DRCode = "D" Then
                GetAgcyGrpCode(Desc.MonAgcySymbol, Temp16, CurLine6)
                PrintLine(FileNum, " " & PointID, TAB(34), "STATION DESCRIPTION")
                PrintLine(FileNum, " " & PointID)
                PrintLine(FileNum, " " & PointID & "'DESCRIBED BY " & CurLine6 & " (" & Desc.MonCOP & ")")
            ElseIf [Desc].RecCode = "F" Then
                GetAgcyGrpCode(Desc.RcvrAgcySymbol, Temp16, CurLine6)
                PrintLine(FileNum, " " & PointID, TAB(34), "STATION DESCRIPTION")
                PrintLine(FileNum, " " & PointID)
                PrintLine(FileNum, " " & PointID & "'DESCRIBED BY " & CurLine6 & " (" & Desc.RcvrCOP & ")")
            Else
                GetAgcyGrpCode(Desc.RcvrAgcySymbol, Temp16, CurLine6)
                PrintLine(FileNum, " " & PointID, TAB(34), "STATION RECOVERY (" & Left(Desc.RcvrDate, 4) & ")")
                PrintLine(FileNum, " " & PointID)
                PrintLine(FileNum, " " & PointID & "'RECOVERY NOTE BY " & CurLine6 & " (" & Desc.RcvrCOP & ")")
            End If
            FirstObs = ""
            SPCSZoneS = ""
            ' Descriptive text is reflowed with the same 69-character rule as the historical text,
            ' but without the year capture or heading detection; rows are tagged with an
            ' apostrophe after PointID.
            CurLine2 = Trim(RemNull([Desc].DescriptiveText)) & " "
            For TempCnt = 1 To Len(CurLine2)
                CurLineF = Mid(CurLine2, TempCnt, 1)
                If CurLineF <> Chr(0) Then
                    If CurLineF = Chr(13) Then
                        SPCSZoneS = SPCSZoneS & " " & FirstObs
                        PrintLine(FileNum, " " & PointID & "'" & SPCSZoneS)
                        CurLineF = ""
                        FirstObs = ""
                        SPCSZoneS = ""
                    End If
                    If CurLineF = Chr(10) Then
                        CurLineF = ""
                    End If
                    If CurLineF <> Chr(32) And CurLineF <> Chr(13) Then
                        FirstObs = FirstObs & CurLineF
                    ElseIf Asc(CurCh) > 47 And Asc(CurCh) < 58 Then
                        FirstObs = FirstObs & CurLineF
                    ElseIf Len(SPCSZoneS & " " & FirstObs) < 69 Then
                        SPCSZoneS = LTrim(SPCSZoneS & " " & FirstObs)
                        FirstObs = ""
                    Else
                        PrintLine(FileNum, " " & PointID & "'" & SPCSZoneS)
                        SPCSZoneS = FirstObs
                        FirstObs = ""
                    End If
                    If CurLineF <> "" Then CurCh = CurLineF
                End If
            Next
            If Trim(SPCSZoneS) <> "" Then PrintLine(FileNum, " " & PointID & "'" & SPCSZoneS)
        End If
        ' A form feed character ends the station's output as a page break.
        PrintLine(FileNum, Chr(12))
    End Sub
End Module
