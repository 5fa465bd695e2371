Module modTimeZones

    ' http://msdn.microsoft.com/en-us/library/ms912391(v=winembedded.11).aspx
    ' For Country Code "RB", TZ1 is same as TZ2 except for Indiana.  Indiana is unique (and stupid) in that some
    ' counties don't recognize Daylight Saving Time.
    ' Two TZs are returned as represented in the EXIF data. This program only reports only one TZ

    Sub GetTimeZoneInfo(ByVal strReportFileName As String)

        Dim objWriter As System.IO.StreamWriter

        'Iterate through the system time zones.
        Dim zones As System.Collections.ObjectModel.ReadOnlyCollection(Of TimeZoneInfo) = TimeZoneInfo.GetSystemTimeZones()
        Dim aZone As TimeZoneInfo
        Dim boolSupportsDST As Boolean

        ' False overwrites any existing report file.
        objWriter = New System.IO.StreamWriter(strReportFileName, False)
        ' Display information about each time zone.
        For Each aZone In zones
            boolSupportsDST = aZone.SupportsDaylightSavingTime
            Dim offset As TimeSpan = aZone.BaseUtcOffset
            objWriter.WriteLine("ID: {0}", aZone.Id)
            objWriter.WriteLine("   Display Name: {0, 40}", aZone.DisplayName)
            objWriter.WriteLine("   Standard Name: {0, 39}", aZone.StandardName)
            ' Write, not WriteLine, so the DST flag ends up on the same line as the daylight name.
            objWriter.Write("   Daylight Name: {0, 39}", aZone.DaylightName)
            objWriter.Write(IIf(boolSupportsDST, "   ***Has ", "   ***Does Not Have "))
            objWriter.WriteLine("Daylight Saving Time***")
            ' For negative offsets both parts are negative. Example: -03:30 prints -3 hours, -30
            ' minutes.
            Dim offsetString As String = String.Format("{0} hours, {1} minutes", offset.Hours, offset.Minutes)
            objWriter.WriteLine("   Offset from UTC: {0, 40}", offsetString)
            Dim rules As TimeZoneInfo.AdjustmentRule() = aZone.GetAdjustmentRules()
            objWriter.WriteLine("   Number of adjustment rules: {0, 26}", rules.Length)
            If rules.Length > 0 Then
                objWriter.WriteLine("   Adjustment Rules:")
                Dim rule As TimeZoneInfo.AdjustmentRule
                For Each rule In rules
                    Dim finish As System.TimeZoneInfo.TransitionTime
                    Dim start As System.TimeZoneInfo.TransitionTime

                    start = rule.DaylightTransitionStart
                    finish = rule.DaylightTransitionEnd

                    objWriter.WriteLine("      From {0} to {1}", rule.DateStart, rule.DateEnd)
                    objWriter.WriteLine("      Delta: {0}", rule.DaylightDelta)
                    ' Floating rules give a weekday in a week of the month, where week 5 means the
                    ' last one. Fixed rules give a day number.
                    If Not start.IsFixedDateRule Then
                        objWriter.WriteLine("      Begins at {0:t} on {1} of week {2} of {3}", _
                                          start.TimeOfDay, _
                                          start.DayOfWeek, _
                                          start.Week, _
                                          MonthName(start.Month, False))
                        objWriter.WriteLine("      Ends at {0:t} on {1} of week {2} of {3}", _
                                          finish.TimeOfDay, _
                                          finish.DayOfWeek, _
                                          finish.Week, _
                                          MonthName(finish.Month, False))

                    Else
                        objWriter.WriteLine("      Begins at {0:t} on {1} {2}", _
                                          start.TimeOfDay, _
                                          start.Day, _
                                          MonthName(start.Month, False))
                        objWriter.WriteLine("      Ends at {0:t} on {1} {2}", _
                                          finish.TimeOfDay, _
                                          finish.Day, _
                                          MonthName(finish.Month, False))
                    End If
                Next
            End If
        Next
        objWriter.Close()
    End Sub

    ''' <summary>
    ''' Results come back through the ByRef arguments. ErrMsg is empty on success.
    ''' </summary>
    Sub GetTZ(ByVal strCountry As String, ByVal strState As String, ByVal strCounty As String, ByVal dtObs As Date, _
              ByRef TZ1 As String, ByRef TZ2 As String, ByRef blnDST As Boolean, ByRef ErrMsg As String)

        Static strCurrentCountry As String = ""
        Static strCurrentCounty As String = ""
        Static LowEndDate As String = ""
        Static HighEndDate As String = ""
        Static strCurrentState As String = ""
        Static LowStartDate As String = ""
        Static HighStartDate As String = ""
        Static WECCRuleSystem As String = ""
        Dim strBuf As String = ""
        Dim LowDSTEnd As String = ""
        Dim LowDSTStart As String = ""
        Dim intRuleSystem As Int16
        Dim strYear As String = ""

        ErrMsg = ""

        ' Cached results in the Static variables are reused while the place is unchanged. Indiana
        ' always rereads the file, because its counties differ in DST use.
        If strCountry <> strCurrentCountry Or strState <> strCurrentState Or strCounty <> strCurrentCounty _
            Or strState = "IN" Then 'This accounts for exceptions in Indiana.

            ' Cleared before the search so a place not found in the file leaves blank letters
            ' rather than those of the previous place.
            strCurrentCountry = ""
            strCurrentState = ""
            strCurrentCounty = ""
            LowStartDate = ""
            LowEndDate = ""
            HighStartDate = ""
            HighEndDate = ""
            WECCRuleSystem = ""

            ' Time Zones File consist of three types of data:  Timezone rules for a country (RA),
            ' timezone rules for a State (RB) and timezone rules for a County (RC)
            ' The rules for the country are applied to the state rules unless the state is excluded as
            ' decribed in the File section (10.3) of the "Timezone Databases and Exact Timezone Mappings"
            ' document.  The rules determined for a state will be applied to the county unless a special
            ' rule is mad for that county.

            ' Look to see if country is known (RA)
            Dim intFilNum As Short = FreeFile()
            ' Fixed-width records: type in columns 1-2, code in 5-6, county name in 9-68, zone
            ' letters in 70, 72, 74 and 76, rule system in 80-81.
            FileOpen(intFilNum, SupportFilePath & "TimeZones.dat", OpenMode.Input)

            While Not EOF(intFilNum)
                strBuf = LineInput(intFilNum)  ' Read line from file.
                'Get the rules associated with a country
                If Left(strBuf, 2) = "RA" And Mid(strBuf, 5, 2) = strCountry Then
                    strCurrentCountry = strCountry
                    ' A blank letter column means the country defers to its state records, so the
                    ' search goes on past this line.
                    If Trim(Mid(strBuf, 70, 1)) = "" Then
                        ' If blank, we need to look for state (RB) information
                        'The remaining information relates to the State or a Country
                        GoTo NextTimeZoneRecord
                    End If
                    LowStartDate = Mid(strBuf, 70, 1)
                    LowEndDate = Mid(strBuf, 72, 1)
                    HighStartDate = Mid(strBuf, 74, 1)
                    HighEndDate = Mid(strBuf, 76, 1)
                    'WECCRuleSystem for our purposes can be ignored but it sometimes appears as the TZ
                    WECCRuleSystem = Mid(strBuf, 80, 2)
                    ' A country record with its own letters ends the search, so its state and
                    ' county records are never read.
                    Exit While

                    'Get desired state
                ElseIf strCurrentCountry = strCountry Then
                    If Left(strBuf, 2) = "RB" And Mid(strBuf, 5, 2) = strState Then
                        strCurrentState = strState
                        'If the state does not follow the country TZ rules take the state's rules and exit.
                        If Trim(Mid(strBuf, 70, 1)) <> "" Then
                            LowStartDate = Mid(strBuf, 70, 1)
                            LowEndDate = Mid(strBuf, 72, 1)
                            HighStartDate = Mid(strBuf, 74, 1)
                            HighEndDate = Mid(strBuf, 76, 1)
                            If Trim(Mid(strBuf, 80, 2)) = "" Then
                                Exit While
                            Else
                                WECCRuleSystem = Mid(strBuf, 80, 2)
                                Exit While
                            End If
                        End If
                    End If
                    'If the state follows the country rules then look for a county exception.
                    If strCurrentState = strState Then
                        ' The next state's record ends this state's county records.
                        If Left(strBuf, 2) = "RB" And Mid(strBuf, 5, 2) <> strState Then Exit While
                        If Left(strBuf, 2) = "RC" And Trim(Mid(strBuf, 9, 60)) = strCounty Then
                            strCurrentCounty = strCounty
                            LowStartDate = Mid(strBuf, 70, 1)
                            LowEndDate = Mid(strBuf, 72, 1)
                            HighStartDate = Mid(strBuf, 74, 1)
                            HighEndDate = Mid(strBuf, 76, 1)
                            If Trim(Mid(strBuf, 80, 2)) = "" Then
                                'If unique codes do not appear for the county, exit with the rules that are in place.
                                Exit While
                            Else
                                WECCRuleSystem = Mid(strBuf, 80, 2)
                                'County code exception found
                                Exit While
                            End If
                        End If
                    End If
                End If
NextTimeZoneRecord:
            End While

            FileClose(intFilNum)
        End If

        'create a year variable from the observation date
        strYear = dtObs.ToString("yyyy")

        ' ***set WECCRuleSystem codes that were detected and mentioned in the Country List to more common ones
        If WECCRuleSystem = "" Then WECCRuleSystem = "US"
        Select Case WECCRuleSystem
            Case "US"
                ' Four-digit year strings compare the same as numbers, so "1986" < "1987" holds.
                If strYear < "1987" Then
                    'http://www.ncsl.org/issues-research/energy/the-history-of-daylight-saving-time.aspxa
                    intRuleSystem = 6
                ElseIf strYear > "1986" And strYear < "2007" Then
                    intRuleSystem = 1
                Else
                    intRuleSystem = 2
                End If
            Case "THULE", "BAHAMAS", "MEXICO"
                intRuleSystem = 1
            Case "EU", "RUSSIA", "AZER"
                intRuleSystem = 3
        End Select

        '000901 - Changed rules for the EU, effective 2000
        ' Daylight saving time runs from the last Sunday in March to the last Sunday
        ' of October, 1:00 a.m. GMT to 1:00 a.m. GMT.
        '030222 - Changed rule systems to accomodate EPW and ENERGY+ conventions which overrides
        'the data in TimeZones.dat.  All rule systems shifted by 1 except 6, which is an old US system
        'prior to 1987.

        Select Case strYear
            Case "1976", "1982", "1993", "1999", "2004", "2010" 'Last Sunday in April for US
                If intRuleSystem = 1 Then
                    LowDSTStart = "04/04/" & strYear
                    LowDSTEnd = "10/31/" & strYear
                ElseIf intRuleSystem = 2 Then
                    LowDSTStart = "03/14/" & strYear '2nd Sunday in Mar
                    LowDSTEnd = "11/07/" & strYear '1st Sunday in Nov
                ElseIf intRuleSystem = 3 Then
                    LowDSTStart = "03/28/" & strYear
                    LowDSTEnd = "10/31/" & strYear
                ElseIf intRuleSystem = 6 Then
                    LowDSTStart = "04/25/" & strYear
                    LowDSTEnd = "10/31/" & strYear
                End If

            Case "1977", "1983", "1988", "1994", "2005", "2011", "2016"
                If intRuleSystem = 1 Then
                    LowDSTStart = "04/03/" & strYear
                    LowDSTEnd = "10/30/" & strYear
                ElseIf intRuleSystem = 2 Then
                    LowDSTStart = "03/13/" & strYear
                    LowDSTEnd = "11/06/" & strYear
                ElseIf intRuleSystem = 3 Then
                    LowDSTStart = "03/27/" & strYear
                    LowDSTEnd = "10/30/" & strYear
                ElseIf intRuleSystem = 6 Then
                    LowDSTStart = "04/24/" & strYear
                    LowDSTEnd = "10/30/" & strYear
                End If

            Case "1978", "1989", "1995", "2000", "2006", "2017"
                If intRuleSystem = 1 Then
                    LowDSTStart = "04/02/" & strYear
                    LowDSTEnd = "10/29/" & strYear
                ElseIf intRuleSystem = 2 Then
                    LowDSTStart = "03/12/" & strYear
                    LowDSTEnd = "11/05/" & strYear
                ElseIf intRuleSystem = 3 Then
                    LowDSTStart = "03/26/" & strYear
                    LowDSTEnd = "10/29/" & strYear
                ElseIf intRuleSystem = 6 Then
                    LowDSTStart = "04/30/" & strYear
                    LowDSTEnd = "10/29/" & strYear
                End If

            Case "1979", "1984", "1990", "2001", "2007", "2012", "2018"
                If intRuleSystem = 1 Then
                    LowDSTStart = "04/01/" & strYear
                    LowDSTEnd = "10/28/" & strYear
                ElseIf intRuleSystem = 2 Then
                    LowDSTStart = "03/11/" & strYear
                    LowDSTEnd = "11/04/" & strYear
                ElseIf intRuleSystem = 3 Then
                    LowDSTStart = "03/25/" & strYear
                    LowDSTEnd = "10/28/" & strYear
                ElseIf intRuleSystem = 6 Then
                    LowDSTStart = "04/29/" & strYear
                    LowDSTEnd = "10/28/" & strYear
                End If


            Case "1980", "1986", "1997", "2003", "2008", "2014"
                If intRuleSystem = 1 Then
                    LowDSTStart = "04/06/" & strYear
                    LowDSTEnd = "10/26/" & strYear
                ElseIf intRuleSystem = 2 Then
                    LowDSTStart = "03/09/" & strYear
                    LowDSTEnd = "11/02/" & strYear
                ElseIf intRuleSystem = 3 Then
                    LowDSTStart = "03/30/" & strYear
                    LowDSTEnd = "10/26/" & strYear
                ElseIf intRuleSystem = 6 Then
                    LowDSTStart = "04/27/" & strYear
                    LowDSTEnd = "10/26/" & strYear
                End If

            Case "1981", "1987", "1992", "1998", "2009", "2015", "2020"
                If intRuleSystem = 1 Then
                    LowDSTStart = "04/05/" & strYear
                    LowDSTEnd = "10/25/" & strYear
                ElseIf intRuleSystem = 2 Then
                    LowDSTStart = "03/08/" & strYear
                    LowDSTEnd = "11/01/" & strYear
                ElseIf intRuleSystem = 3 Then
                    LowDSTStart = "03/29/" & strYear
                    LowDSTEnd = "10/25/" & strYear
                ElseIf intRuleSystem = 6 Then
                    LowDSTStart = "04/26/" & strYear
                    LowDSTEnd = "10/25/" & strYear
                End If

            Case "1985", "1991", "1996", "2002", "2013", "2019"
                If intRuleSystem = 1 Then
                    LowDSTStart = "04/07/" & strYear
                    LowDSTEnd = "10/27/" & strYear
                ElseIf intRuleSystem = 2 Then
                    LowDSTStart = "03/10/" & strYear
                    LowDSTEnd = "11/03/" & strYear
                ElseIf intRuleSystem = 3 Then
                    LowDSTStart = "03/31/" & strYear
                    LowDSTEnd = "10/27/" & strYear
                ElseIf intRuleSystem = 6 Then
                    LowDSTStart = "04/28/" & strYear
                    LowDSTEnd = "10/27/" & strYear
                End If

            Case Else
                ErrMsg = "Unable to determine time zone"
                Exit Sub
        End Select

        'If dates are between the spring DST date and the fall date they are DST
        If InDST(dtObs, LowDSTStart, LowDSTEnd) Then
            ' LowEndDate and HighEndDate hold the letters reported during DST, and LowStartDate
            ' and HighStartDate those for standard time.
            TZ1 = LowEndDate
            TZ2 = HighEndDate
            blnDST = True
        Else 'If they are during the fall or winter they are not digitized as DST
            TZ1 = LowStartDate
            TZ2 = HighStartDate
            blnDST = False
        End If


        '*** Fix for Indiana:
        If strState = "IN" And dtObs < CDate("01/01/2006") Then
            Select Case strCounty

                Case "CLARK", "DEARBORN", "FLOYD", "HARRISON", "OHIO"
                    If InDST(dtObs, LowDSTStart, LowDSTEnd) Then
                        TZ1 = "Q"
                        TZ2 = "Q"
                        blnDST = True
                    Else 'If they are during the fall or winter they are not digitized as DST
                        TZ1 = "R"
                        TZ2 = "R"
                        blnDST = False
                    End If
                Case "JASPER", "LAKE", "LAPORTE", "NEWTON", "PORTER", "STARKE", "GIBSON", "POSEY", _
                  "SPENCER", "VANDERBURGH", "WARRICK"
                    If InDST(dtObs, LowDSTStart, LowDSTEnd) Then
                        TZ1 = "R"
                        TZ2 = "R"
                        blnDST = True
                    Else 'If they are during the fall or winter they are not digitized as DST
                        TZ1 = "S"
                        TZ2 = "S"
                        blnDST = False
                    End If
                Case Else
                    TZ1 = "R"
                    TZ2 = "R"
                    blnDST = False
            End Select
        End If

        ' Equal letters mean the zone has no DST, so blnDST is cleared even inside the date range.
        ' This test uses the file letters, not the Indiana overrides.
        If LowEndDate = LowStartDate Then
            'Daylight Saving Time is not observed in this time zone
            blnDST = False
        End If

    End Sub

    Private Function InDST(ByVal dtObs As Date, ByVal strStart As String, ByVal strEnd As String) As Boolean
        ' Dates are built month first, so they are read that way whatever the regional settings.
        ' A rule system without DST dates gives no DST.
        If strStart = "" Then Return False
        Dim fmt As String = "MM/dd/yyyy"
        Dim ci As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InvariantCulture
        Return dtObs >= Date.ParseExact(strStart, fmt, ci) And dtObs <= Date.ParseExact(strEnd, fmt, ci)
    End Function

    Function tzCode() As String  'Use local machine's clock to determine the value of the local time zone.
        Dim tz As System.TimeZone = System.TimeZone.CurrentTimeZone
        ' Val reads only the leading hours of the offset string, so minutes are dropped and the
        ' sign is flipped to make west positive. Example: UTC-05:00 gives 5.
        Dim intUTCOffset As Short = -Val(tz.GetUtcOffset(Now()).ToString)
        If intUTCOffset = 0 Then
            tzCode = "Z"
        ElseIf intUTCOffset > 0 Then
            ' Example: 5 gives Chr(82), "R".
            tzCode = Chr(intUTCOffset + 77) 'West of Greenwich
        ElseIf intUTCOffset > -10 Then
            ' Example: UTC+03:00 gives -3 and Chr(67), "C".
            tzCode = Chr(64 - intUTCOffset) 'East of Greenwich - single digits
        Else
            ' One is added to step over J. Example: UTC+10:00 gives Chr(75), "K".
            tzCode = Chr(65 - intUTCOffset) 'East of Greenwich - double digits
        End If
        ' http://www.epochconverter.com/
        ' http://home.fourmilab.ch/cgi-bin/uncgi/Earth?c=interrogate&f=d
        'Displays the location on earth at any point in time.
    End Function

    Function DaysToDate(ByVal DaysSince1900 As Double) As DateTime
        Dim result As DateTime
        Dim dblFracDay As Double
        Dim dblFracDayInSeconds As Double

        Dim tz As System.TimeZone = System.TimeZone.CurrentTimeZone
        ' Not negated here, so at UTC-05:00 the result moves 5 hours earlier.
        Dim intUTCOffset As Short = Val(tz.GetUtcOffset(Now()).ToString)

        ' Day counts start at 12/30/1899, so day 2 falls on 01/01/1900.
        Dim dt1900 As DateTime = #12/30/1899#

        dblFracDay = Frac(DaysSince1900)
        dblFracDayInSeconds = dblFracDay * 24 * 3600
        result = DateAdd(DateInterval.Day, DaysSince1900, dt1900)
        result = DateAdd(DateInterval.Second, dblFracDayInSeconds + 1, result) 'Accounts for rounding error

        'Needs to account for the questionable practice of identifying immediate
        'past and future as time-only (ValueCode S)
        result = DateAdd(DateInterval.Hour, intUTCOffset, result)

        Return result
    End Function


#Region "TimeZoneChartDemo"

    ''' <summary>
    ''' In DST each letter names the zone one hour further west, whose daylight time shares that
    ''' offset. Example: Q with DST is Eastern daylight, UTC-4, like Atlantic standard.
    ''' </summary>
    Sub GetTZNames(ByVal blnDST As Boolean, ByVal TZLetter As String, ByRef TZName As String)

        Select Case TZLetter
            Case "K"
                TZName = "Chamorro Standard Time"
            Case "M"
                TZName = "Wake Standard Time"
            Case "Q"
                If Not blnDST Then
                    TZName = "Atlantic Standard Time"
                Else
                    TZName = "Eastern Daylight Saving Time"
                End If
            Case "R"
                If Not blnDST Then
                    TZName = "Eastern Standard Time"
                Else
                    TZName = "Central Daylight Saving time"
                End If

            Case "S"
                If Not blnDST Then
                    TZName = "Central Standard Time"
                Else
                    TZName = "Mountain Daylight Saving Time"
                End If
            Case "T"
                If Not blnDST Then
                    TZName = "Mountain Standard Time"
                Else
                    TZName = "Pacific Daylight Saving Time"
                End If

            Case "U"
                If Not blnDST Then
                    TZName = "Pacific Standard Time"
                Else
                    TZName = "Alaska Daylight Saving Time"
                End If

            Case "V"
                If Not blnDST Then
                    TZName = "Alaska Standard Time"
                Else
                    TZName = "Aleutian Daylight Saving Time"
                End If

            Case "W"
                TZName = "Aleutian/Hawii Standard Time"
            Case "X"
                TZName = "Samoa Sandard Time"
            Case "Y"
                TZName = "Dateline Standard Time"
            Case "Z"
                TZName = "UTC"
            Case Else
                TZName = "Unknown Time Zone"
        End Select

    End Sub
#End Region

End Module
