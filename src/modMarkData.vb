Imports System.IO
Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' Loading a mark into Desc, offline from the lines of a datasheet (.dat) file and online from the
''' agency's mark services, the station list of a .des file, the box score rows computed from it,
''' and the datasheet style rules for description text.
''' </summary>
Module modMarkData

    ' Abbreviations.txt pairs, read once and read again when the file changes (frmSpellIt appends
    ' the learned pairs to it).
    Private dicAbbrev As Dictionary(Of String, String)
    Private strAbbrevFile As String = ""
    Private dtAbbrevStamp As Date

    ' Sentences a recovery may repeat word for word from the history (frmRecovery CheckDescText).
    Private ReadOnly arrStockText() As String = {"RECOVERED AS DESCRIBED.", "RECOVERED IN GOOD CONDITION AS DESCRIBED.", _
        "MARK NOT FOUND.", "THE STRUCTURE INTO WHICH THE MARK WAS SET HAS BEEN REPLACED.", _
        "THE STRUCTURE INTO WHICH THE MARK WAS SET HAS BEEN REMOVED.", "STATION NOT FOUND.", _
        "THE STRUCTURE INTO WHICH THE STATION WAS SET HAS BEEN REPLACED.", _
        "THE STRUCTURE INTO WHICH THE STATION WAS SET HAS BEEN REMOVED.", "DESTROYED."}

#Region "Offline: datasheet lines"
    ''' <summary>
    ''' Finds the datasheet of PID in Lines and parses it into Desc: the inverse of ExportDsdata.
    ''' Start is the 1-based line to search from (1 = the first line); on success it is set to the
    ''' line after the sheet. A sheet is the run of lines that start with " " and the PID, the way
    ''' ExportDsdata and the agency's datasheets write them. The description text ("'" lines) goes
    ''' to HistoricalText when b4 is True; b1-b3 are not used. The history rows fill RecHistory, except
    ''' the last one, which is the mark's current condition (Condition, RcvrDate, RcvrAgcySymbol), as
    ''' ExportDsdata writes it. A PID that is not in Lines gives ErrMsg, Desc cleared.
    ''' </summary>
    Public Sub GetDsht(ByVal PID As String, ByRef Lines() As String, ByRef Start As Integer, ByVal b1 As Boolean, _
                       ByVal b2 As Boolean, ByVal b3 As Boolean, ByVal b4 As Boolean, ByRef ErrMsg As String)
        Dim strPid As String
        Dim I As Integer, First As Integer, Last As Integer
        Dim strLine As String, strText As String, strKey As String
        Dim arrLast() As String
        Dim strAzMk As String = ""
        Dim blnAzMk As Boolean
        Dim arrBox As New List(Of String())
        Dim arrRow As New List(Of String())
        Dim arrPara As New List(Of String)
        Dim arrParaLines As New List(Of String)
        Dim strBody As String = ""
        Dim intSPC As Integer

        ErrMsg = ""
        ClearDescVariable()
        strPid = UCase(Trim(PID))
        If strPid = "" Or Lines Is Nothing Then
            ErrMsg = "No PID or no datasheet lines to search."
            Exit Sub
        End If

        Try
            First = -1
            Last = -1
            For I = Math.Max(Start - 1, 0) To UBound(Lines)
                If Mid(Lines(I), 1, 7) = " " & strPid Then
                    If First < 0 Then First = I
                    Last = I
                ElseIf First >= 0 Then
                    Exit For
                End If
            Next
            If First < 0 Then
                ErrMsg = "PID " & strPid & " not found in the datasheet file."
                Exit Sub
            End If

            Desc.Pid = strPid
            For I = First To Last
                strLine = RTrim(Replace(Lines(I), vbCr, ""))
                ' Column 8 sorts the line, as ExportDsdata writes it: "*" current control, "." notes,
                ' ";" grid coordinates, ":" azimuths, "|" box score, "_" and "+" marker data, "'"
                ' text; a space for the labelled items.
                Select Case Mid(strLine, 8, 1)
                    Case "'"
                        strText = Trim(Mid(strLine, 9))
                        If strText = "" Then
                            AddTextParagraph(arrPara, arrParaLines, strBody)
                        ElseIf Left(strText, 13) = "DESCRIBED BY " Or Left(strText, 17) = "RECOVERY NOTE BY " Then
                            ' The author line stays a line of its own: ExportDsdata looks for the
                            ' headings only at the start of a line that ends in a line break.
                            AddTextParagraph(arrPara, arrParaLines, strBody)
                            arrParaLines.Add(strText)
                        ElseIf strBody = "" Then
                            strBody = strText
                        Else
                            strBody = strBody & " " & strText
                        End If
                        Continue For
                    Case "*"
                        ParseCurrentControl(strLine)
                    Case "."
                        ParseNote(Mid(strLine, 9))
                    Case ";"
                        If Mid(strLine, 9, 4) = "SPC " Then
                            strKey = RTrim(Mid(strLine, 13, 5))
                            If strKey <> "" And strKey <> RTrim(Desc.SPCSZone1) And strKey <> RTrim(Desc.SPCSZone2) _
                               And strKey <> RTrim(Desc.SPCSZone3) And strKey <> RTrim(Desc.SPCSZone4) And intSPC < 5 Then
                                intSPC = intSPC + 1
                                Select Case intSPC
                                    Case 1 : Desc.SPCSZone1 = strKey
                                    Case 2 : Desc.SPCSZone2 = strKey
                                    Case 3 : Desc.SPCSZone3 = strKey
                                    Case 4 : Desc.SPCSZone4 = strKey
                                    Case 5 : Desc.SPCSZone5 = strKey
                                End Select
                            End If
                        ElseIf InStr(strLine, "Scale Factor") > 0 Then
                            ' Only adjusted positions get the scale factor heading.
                            Desc.HSource = "A"
                        End If
                    Case ":"
                        If Mid(strLine, 25, 20) = "Primary Azimuth Mark" Then
                            blnAzMk = True
                        ElseIf blnAzMk And strAzMk = "" Then
                            strAzMk = Trim(Mid(strLine, 25, 30))
                        End If
                    Case "|"
                        ' Box score rows: PID 10-15, object 17-46, the distance and the azimuth in
                        ' the 9 columns before the closing " |" (the header rows have no PID).
                        If Mid(strLine, 9, 1) = " " And Trim(Mid(strLine, 10, 6)) <> "" And Mid(strLine, 10, 4) <> "PID " _
                           And Right(strLine, 2) = " |" Then
                            arrBox.Add(New String() {Mid(strLine, 10, 6), Trim(Mid(strLine, 17, 30)), _
                                                     BoxDistance(strLine), Mid(strLine, Len(strLine) - 10, 9)})
                        End If
                    Case "_", "+"
                        ParseMarker(Mid(strLine, 9))
                    Case " "
                        If Mid(strLine, 10, 7) = "HISTORY" Then
                            If Mid(strLine, 24, 4) <> "Date" And Trim(Mid(strLine, 24, 8)) <> "" Then
                                arrRow.Add(New String() {Trim(Mid(strLine, 24, 8)), HistCode(Trim(Mid(strLine, 33, 17))), _
                                                         Trim(Mid(strLine, 50, 6))})
                            End If
                        Else
                            ParseItem(strLine)
                        End If
                End Select
                ' Any line other than text ends a text paragraph.
                AddTextParagraph(arrPara, arrParaLines, strBody)
            Next
            AddTextParagraph(arrPara, arrParaLines, strBody)

            ' The box score records: 1-6 PID, 7 flag ("A" the primary azimuth mark), 8-15
            ' distance, 16-17 "KM" for kilometres, 18-26 azimuth, 27-56 object.
            strText = ""
            For Each arrB As String() In arrBox
                If arrB(1) = strAzMk And strAzMk <> "" Then strKey = "A" Else strKey = "L"
                If Right(arrB(2), 2) = "KM" Then
                    strText = strText & Fmt3(arrB(0), 6) & strKey & Fmt3(Left(arrB(2), Len(arrB(2)) - 2), 8) & "KM" & Fmt3(arrB(3), 9) & Fmt3(arrB(1), 30)
                Else
                    strText = strText & Fmt3(arrB(0), 6) & strKey & Fmt3(arrB(2), 8) & "  " & Fmt3(arrB(3), 9) & Fmt3(arrB(1), 30)
                End If
            Next
            If strText <> "" Then Desc.BoxScore = strText

            ' The first monumented row gives the setting date and agency; the last row is the
            ' current condition, the rows before it the history (8 date, 1 condition, 6 agency).
            For Each arrR As String() In arrRow
                If arrR(1) = "M" Or arrR(1) = "F" Then
                    If Trim(Desc.MonDate) = "" Then
                        Desc.MonDate = arrR(0)
                        Desc.MonAgcySymbol = arrR(2)
                    End If
                End If
            Next
            If arrRow.Count > 0 Then
                strText = ""
                For I = 0 To Math.Min(arrRow.Count - 2, 49)
                    strText = strText & Fmt3(arrRow(I)(0), 8) & Fmt3(arrRow(I)(1), 1) & Fmt3(arrRow(I)(2), 6) & Space(3)
                Next
                ' Padded to the field's 900 characters (50 rows of 18): ExportDsdata stops at
                ' the first blank row.
                If strText <> "" Then Desc.RecHistory = Fmt3(strText, 900)
                arrLast = arrRow(arrRow.Count - 1)
                If arrLast(1) = "F" Then Desc.Condition = "M" Else Desc.Condition = arrLast(1)
                If Desc.Condition = "M" Then
                    Desc.MonDate = arrLast(0)
                    Desc.MonAgcySymbol = arrLast(2)
                Else
                    Desc.RcvrDate = arrLast(0)
                    Desc.RcvrAgcySymbol = arrLast(2)
                End If
            End If
            If Trim(Desc.SurfMkr) <> "" Then
                GetMonCatCode(Trim(Desc.SurfMkr), strKey)
                Desc.SurfCat = strKey
            End If

            If b4 Then Desc.HistoricalText = String.Join(vbCrLf & vbCrLf, arrPara.ToArray())
            Start = Last + 2
        Catch ex As Exception
            ErrMsg = "Datasheet of " & strPid & ": " & ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Closes the text paragraph being collected: the joined body becomes its last line, and the
    ''' lines become one paragraph (lines joined by CRLF). Nothing happens when none is open.
    ''' </summary>
    Private Sub AddTextParagraph(ByVal arrPara As List(Of String), ByVal arrParaLines As List(Of String), ByRef strBody As String)
        If strBody <> "" Then arrParaLines.Add(strBody)
        strBody = ""
        If arrParaLines.Count > 0 Then
            arrPara.Add(String.Join(vbCrLf, arrParaLines.ToArray()))
            arrParaLines.Clear()
        End If
    End Sub

    ''' <summary>
    ''' The labelled items at column 10: SSN, the special status and application lines, DESIGNATION,
    ''' CORS_ID, PID, STATE/COUNTY, COUNTRY, USGS QUAD, the heights and gravity, the orders and the
    ''' network accuracy row. Values start at column 25 after the "-  " of the label.
    ''' </summary>
    Private Sub ParseItem(ByVal strLine As String)
        Dim strVal As String = Trim(Mid(strLine, 25))
        Dim strLabel As String = RTrim(Mid(strLine, 10, 12))
        Dim I As Integer

        If Mid(strLine, 22, 13) = "-  This is a " Or Mid(strLine, 22, 12) = "- This is a " Then
            ' Special status codes in the order written; FAULT MON is the application code.
            Select Case strLabel
                Case "FBN" : Desc.SpecCS = Trim(Desc.SpecCS) & "A"
                Case "CBN" : Desc.SpecCS = Trim(Desc.SpecCS) & "B"
                Case "CORS" : Desc.SpecCS = Trim(Desc.SpecCS) & "C"
                Case "HT_MOD" : Desc.SpecCS = Trim(Desc.SpecCS) & "H"
                Case "PACS" : Desc.SpecCS = Trim(Desc.SpecCS) & "P"
                Case "SACS" : Desc.SpecCS = Trim(Desc.SpecCS) & "S"
                Case "TIDAL BM" : Desc.SpecCS = Trim(Desc.SpecCS) & "T"
                Case "WATER LEVEL" : Desc.SpecCS = Trim(Desc.SpecCS) & "W"
                Case "FAULT MON" : Desc.Application = Trim(Desc.Application) & "F"
            End Select
            Exit Sub
        End If

        Select Case True
            Case Mid(strLine, 10, 15) = "SSN         -  "
                Desc.SSNum = strVal
            Case Mid(strLine, 10, 15) = "DESIGNATION -  "
                Desc.Designation = strVal
            Case Mid(strLine, 10, 15) = "CORS_ID     -  "
                Desc.CORSID = strVal
            Case Mid(strLine, 8, 7) = "  PID  "
                Desc.Pid = Mid(strLine, 25, 6)
            Case Mid(strLine, 10, 12) = "STATE/COUNTY"
                ' The same columns CheckSPC reads.
                Desc.State = Mid(strLine, 25, 2)
                Desc.County = Trim(Mid(strLine, 28))
            Case Mid(strLine, 10, 15) = "COUNTRY     -  "
                Desc.Country = strVal
            Case Mid(strLine, 10, 15) = "USGS QUAD   -  "
                I = InStrRev(strVal, " (")
                If I > 0 And Right(strVal, 1) = ")" Then
                    Desc.QuadMapYr = Mid(strVal, I + 2, Len(strVal) - I - 2)
                    strVal = RTrim(Left(strVal, I - 1))
                End If
                Desc.Quad = strVal
            Case Mid(strLine, 10, 17) = "GEOID HEIGHT    -"
                Desc.GHt = Trim(Mid(strLine, 33, 10))
                Desc.GSource = "A"
                strVal = Trim(Mid(strLine, 72))
                Select Case strVal
                    Case "EGM96" : Desc.GModel = "EG96"
                    Case Else
                        If Left(strVal, 5) = "GEOID" Then Desc.GModel = Fmt3(Mid(strVal, 6), 4)
                End Select
            Case Mid(strLine, 10, 17) = "DYNAMIC HEIGHT  -"
                Desc.DynHt = Replace(Trim(Mid(strLine, 33, 10)), ",", "")
            Case Mid(strLine, 10, 17) = "MODELED GRAVITY -"
                Desc.ModGrav = Replace(Trim(Mid(strLine, 31, 12)), ",", "")
            Case Mid(strLine, 10, 13) = "OBS GRAVITY -"
                Desc.ObsGrav = Replace(Trim(Mid(strLine, 31, 12)), ",", "")
            Case Mid(strLine, 10, 17) = "LAPLACE CORR    -"
                Desc.Laplace = Trim(Mid(strLine, 35, 8))
            Case Mid(strLine, 10, 16) = "HORZ ORDER      "
                ' Written for adjusted positions only.
                Desc.HSource = "A"
                Select Case Trim(Mid(strLine, 29))
                    Case "FIRST" : Desc.HOrder = "1"
                    Case "SECOND" : Desc.HOrder = "2"
                    Case "THIRD" : Desc.HOrder = "3"
                End Select
            Case Mid(strLine, 10, 16) = "VERT ORDER      "
                strVal = Trim(Mid(strLine, 29, 6))
                Select Case strVal
                    Case "FIRST" : Desc.VOrder = "1"
                    Case "SECOND" : Desc.VOrder = "2"
                    Case "THIRD" : Desc.VOrder = "3"
                    Case Else : Desc.VOrder = Left(strVal, 1)
                End Select
                If Mid(strLine, 35, 1) = "?" Then
                    Desc.VClass = "?"
                ElseIf Mid(strLine, 39, 6) = "CLASS " Then
                    Select Case Trim(Mid(strLine, 45))
                        Case "I" : Desc.VClass = "1"
                        Case "II" : Desc.VClass = "2"
                        Case "III" : Desc.VClass = "3"
                        Case Else : Desc.VClass = Left(Trim(Mid(strLine, 45)), 1)
                    End Select
                End If
            Case Mid(strLine, 10, 8) = "NETWORK "
                ' The accuracy table is written for order 0 only.
                Desc.HOrder = "0"
                Desc.NRAHorz = Trim(Mid(strLine, 21, 7))
                Desc.NRAEllip = Trim(Mid(strLine, 28, 15))
                Desc.NRANorth = Trim(Mid(strLine, 43, 7))
                Desc.NRAEast = Trim(Mid(strLine, 50, 7))
                Desc.NRAh = Trim(Mid(strLine, 57, 9))
                strVal = Mid(strLine, 66)
                If Left(strVal, 1) = " " Or Left(strVal, 1) = "-" Or Left(strVal, 1) = "+" Then
                    Desc.CorrSn = Left(strVal, 1)
                    strVal = Mid(strVal, 2)
                End If
                Desc.CorrNE = Trim(strVal)
        End Select
    End Sub

    ''' <summary>
    ''' The "*" lines: POSITION (datum, tag, packed latitude and longitude, hemispheres, and the kind
    ''' of position at column 72), ELLIP HT, EPOCH and the orthometric height.
    ''' </summary>
    Private Sub ParseCurrentControl(ByVal strLine As String)
        Dim strWord As String = Trim(Mid(strLine, 72))
        Dim strDate As String

        Select Case Mid(strLine, 23, 8)
            Case "POSITION"
                Select Case Mid(strLine, 10, 6)
                    Case "UNK   " : Desc.HDat = "00"
                    Case "NAD 83" : Desc.HDat = "83"
                    Case "NAD 27" : Desc.HDat = "27"
                    Case Else : Desc.HDat = Mid(strLine, 10, 2)
                End Select
                If Mid(strLine, 16, 1) = "(" Then Desc.HDatSuf = Mid(strLine, 17, 4)
                ' The columns HHFromText and HHFromBoxScore read.
                Desc.Latitude = Replace(Mid(strLine, 33, 14), " ", "")
                Desc.Hemi1 = Mid(strLine, 48, 1)
                Desc.Longitude = Replace(Mid(strLine, 51, 15), " ", "")
                Desc.Hemi2 = Mid(strLine, 67, 1)
                Select Case strWord
                    Case "HD_HELD1"
                        Desc.HOrder = "4" : Desc.HTech = "X"
                        If Trim(Desc.HSource) = "" Then Desc.HSource = "O"
                    Case "HD_HELD2"
                        Desc.HOrder = "4" : Desc.HTech = "W"
                        If Trim(Desc.HSource) = "" Then Desc.HSource = "O"
                    Case "SCALED"
                        Desc.HOrder = "4"
                        If Trim(Desc.HSource) = "" Then Desc.HSource = "S"
                End Select
            Case "ELLIP HT"
                Desc.ESource = "A"
                Desc.EHt = Replace(Trim(Mid(strLine, 33, 10)), ",", "")
                If Mid(strLine, 59, 1) = "(" And Mid(strLine, 68, 1) = ")" Then
                    ' "(MM/DD/YY)" back to YYYYMMDD; a two-digit year up to this year is 20YY.
                    strDate = Mid(strLine, 66, 2)
                    If Val(strDate) <= Today.Year Mod 100 Then strDate = "20" & strDate Else strDate = "19" & strDate
                    Desc.EAdjDt = strDate & Mid(strLine, 60, 2) & Mid(strLine, 63, 2)
                End If
            Case "EPOCH   "
                Desc.Epoch = Trim(Mid(strLine, 34))
            Case Else
                If Mid(strLine, 31, 1) <> "-" Then Exit Sub
                Select Case Trim(Mid(strLine, 10, 21))
                    Case "NGVD 29 ORTHO HEIGHT" : Desc.VDatum = "29"
                    Case "NAVD 88 ORTHO HEIGHT" : Desc.VDatum = "88"
                    Case "LOCAL TIDAL HEIGHT" : Desc.VDatum = "LT"
                    Case "PRVD02  ORTHO HEIGHT" : Desc.VDatum = "PR"
                    Case "ASVD02  ORTHO HEIGHT" : Desc.VDatum = "AS"
                    Case "GUVD04  ORTHO HEIGHT" : Desc.VDatum = "GU"
                End Select
                Desc.OHt = Trim(Mid(strLine, 34, 10))
                Select Case strWord
                    Case "ADJUSTED" : Desc.VSource = "A"
                    Case "GPS OBS" : Desc.VSource = "G"
                    Case "LEVELING" : Desc.VSource = "H"
                    Case "POSTED" : Desc.VSource = "P"
                    Case "VERTCON" : Desc.VSource = "V"
                    Case "SCALED"
                        If Trim(Desc.OHt) = "" Then Desc.VSource = " " Else Desc.VSource = "S"
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The "." notes that carry a field: how the position and heights were established, the
    ''' observational checks, special status, VM numbers, photos, the Laplace model year and
    ''' superseded control.
    ''' </summary>
    Private Sub ParseNote(ByVal strNote As String)
        Dim strUp As String = UCase(Trim(strNote))
        Dim strVal As String
        Dim dt As Date

        Select Case True
            Case strUp.StartsWith("THE HORIZONTAL COORDINATES WERE ESTABLISHED BY GPS OBSERVATIONS")
                Desc.HTech = "G"
            Case strUp.StartsWith("THE HORIZONTAL COORDINATES WERE ESTABLISHED BY DIFFERENTIALLY CORRECTED")
                Desc.HTech = "X"
            Case strUp.StartsWith("THE HORIZONTAL COORDINATES WERE ESTABLISHED BY AUTONOMOUS HAND HELD")
                Desc.HTech = "W"
            Case strUp.StartsWith("THE HORIZONTAL COORDINATES WERE SCALED FROM A TOPOGRAPHIC MAP")
                Desc.HTech = "5"
            Case strUp.StartsWith("AND ADJUSTED BY THE ") And InStrRev(strUp, " IN ") > 0
                ' "... in June 2012." back to YYYYMM.
                strVal = Trim(Mid(Trim(strNote), InStrRev(strUp, " IN ") + 4))
                If Right(strVal, 1) = "." Then strVal = Left(strVal, Len(strVal) - 1)
                If DateTime.TryParseExact(strVal, "MMMM yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, dt) Then
                    Desc.HAdjDate = dt.ToString("yyyyMM")
                End If
            Case strUp.StartsWith("NO HORIZONTAL OBSERVATIONAL CHECK")
                Desc.HObsChk = "N"
            Case strUp.StartsWith("NO VERTICAL OBSERVATIONAL CHECK")
                Desc.VObsChk = "N"
            Case strUp.StartsWith("THIS IS A SPECIAL STATUS POSITION")
                Desc.SpecialStatus = "Y"
            Case strUp.StartsWith("THE ORTHOMETRIC HEIGHT WAS DETERMINED BY GPS OBSERVATIONS")
                Desc.VTech = "G"
            Case strUp.StartsWith("THE ORTHOMETRIC HEIGHT WAS DETERMINED BY DIFFERENTIAL LEVELING")
                Desc.VTech = "N"
            Case strUp.StartsWith("THIS TIDAL BENCH MARK IS DESIGNATED AS VM ")
                strVal = Trim(Mid(Trim(strNote), Len("THIS TIDAL BENCH MARK IS DESIGNATED AS VM ") + 1))
                If Trim(Desc.VMNum) = "" Then
                    Desc.VMNum = strVal
                ElseIf Trim(Desc.VMNum2) = "" Then
                    Desc.VMNum2 = strVal
                ElseIf Trim(Desc.VMNum3) = "" Then
                    Desc.VMNum3 = strVal
                ElseIf Trim(Desc.VMNum4) = "" Then
                    Desc.VMNum4 = strVal
                End If
            Case strUp.StartsWith("PHOTOGRAPHS ARE AVAILABLE")
                Desc.Photo = "Y"
            Case strUp.StartsWith("THE ELLIPSOIDAL HEIGHT WAS DETERMINED BY GPS OBSERVATIONS")
                Desc.ETech = "G"
            Case strUp.StartsWith("THE LAPLACE CORRECTION WAS COMPUTED FROM DEFLEC")
                Desc.DeflecYr = Mid(Trim(strNote), Len("THE LAPLACE CORRECTION WAS COMPUTED FROM DEFLEC") + 1, 2)
            Case strUp.StartsWith("SUPERSEDED SURVEY CONTROL EXISTS")
                Desc.Supersede = "Y"
        End Select
    End Sub

    ''' <summary>
    ''' The "_" and "+" marker lines: MARKER, SETTING, SP_SET, STAMPING, MARK LOGO, PROJECTION,
    ''' MAGNETIC, STABILITY, SATELLITE, ROD/PIPE-DEPTH and SLEEVE-DEPTH.
    ''' </summary>
    Private Sub ParseMarker(ByVal strItem As String)
        Dim I As Integer = InStr(strItem, ":")
        Dim strKey, strVal, strCode As String
        Dim arrWord() As String
        Dim dt As Date

        If I = 0 Then Exit Sub
        strKey = Trim(Left(strItem, I - 1))
        strVal = Trim(Mid(strItem, I + 1))
        ' "CODE = TEXT" items keep the code.
        If InStr(strVal, " = ") > 0 Then strCode = Trim(Left(strVal, InStr(strVal, " = ") - 1)) Else strCode = strVal
        Select Case strKey
            Case "MARKER"
                Desc.SurfMkr = strCode
            Case "SETTING"
                If IsNumeric(strCode) Then Desc.SurfSet = CInt(strCode).ToString("00")
            Case "SP_SET"
                Desc.SurfSetPhrase = strVal
            Case "STAMPING"
                Desc.Stamping = strVal
            Case "MARK LOGO"
                Desc.LogoAgcyCode = strVal
            Case "PROJECTION"
                arrWord = Split(strVal, " ")
                Select Case arrWord(0)
                    Case "PROJECTING" : Desc.RFP = "P"
                    Case "RECESSED" : Desc.RFP = "R"
                    Case "FLUSH" : Desc.RFP = "F"
                End Select
                If UBound(arrWord) >= 2 Then
                    Desc.RFPHeight = arrWord(1)
                    If arrWord(2) = "CENTIMETERS" Then Desc.RFPUnits = "CM" Else Desc.RFPUnits = "IN"
                End If
            Case "MAGNETIC"
                Desc.SurfMag = strCode
            Case "STABILITY"
                If Len(strCode) = 1 Then Desc.StabOver = strCode
            Case "SATELLITE"
                If InStr(strVal, "NOT SUITABLE") > 0 Then
                    Desc.Satellite = "N"
                ElseIf InStr(strVal, "SUITABLE") > 0 Then
                    Desc.Satellite = "Y"
                ElseIf InStr(strVal, " - ") > 0 Then
                    ' "SATELLITE OBSERVATIONS - June 12, 2015" back to YYYYMMDD.
                    strVal = Trim(Mid(strVal, InStr(strVal, " - ") + 3))
                    If DateTime.TryParseExact(strVal, "MMMM d, yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, dt) Then
                        Desc.SatRptDt = dt.ToString("yyyyMMdd")
                    End If
                End If
            Case "ROD/PIPE-DEPTH", "SLEEVE-DEPTH"
                arrWord = Split(strVal, " ")
                If arrWord(UBound(arrWord)) = "feet" Then strCode = "FT" Else strCode = "MT"
                If strKey = "ROD/PIPE-DEPTH" Then
                    Desc.RPDepth = arrWord(0)
                    Desc.RPUnits = strCode
                Else
                    Desc.SleeveDepth = arrWord(0)
                    Desc.SlDepthUnits = strCode
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The distance of a box score row: metres from columns 52-59 of a METERS row, kilometres with
    ''' "KM" appended for an "APPROX. n KM" row, "" when the row has none.
    ''' </summary>
    Private Function BoxDistance(ByVal strLine As String) As String
        Dim I As Integer
        If Mid(strLine, 61, 6) = "METERS" Then Return Trim(Mid(strLine, 52, 8))
        I = InStr(strLine, "APPROX.")
        If I > 0 Then Return Trim(Mid(strLine, I + 7, InStr(I, strLine, " KM") - I - 7)) & "KM"
        Return ""
    End Function

    ''' <summary>
    ''' The condition code of a history row's text, as ExportDsdata writes them.
    ''' </summary>
    Private Function HistCode(ByVal strCond As String) As String
        Select Case strCond
            Case "FIRST OBSERVED" : Return "F"
            Case "MONUMENTED" : Return "M"
            Case "GOOD" : Return "G"
            Case "SEE DESCRIPTION" : Return "O"
            Case "POOR" : Return "P"
            Case "MARK NOT FOUND", "NOT RECOVERED", "NOT FOUND" : Return "N"
            Case "DESTROYED" : Return "X"
            Case Else : Return " "
        End Select
    End Function
#End Region

#Region "Online: agency mark services"
    ''' <summary>
    ''' Fills Desc from the discrepancy service (GetIDBData: index n of the row is column n of the
    ''' service) and, when b4 is True, HistoricalText from the history service (GetIntHistText).
    ''' b1-b3 are not used. A PID the service does not know (no UID and no designation) gives ErrMsg.
    ''' </summary>
    Public Sub LoadDescFromIDB(ByVal PID As String, ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal b3 As Boolean, _
                               ByVal b4 As Boolean, ByVal TimeOut As Integer, ByRef ErrMsg As String)
        Dim arrData() As String = Nothing
        Dim strPid As String = UCase(Trim(PID))
        Dim strHist As String = ""
        Dim strCat As String = ""

        ErrMsg = ""
        GetIDBData(strPid, arrData, TimeOut, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        If UBound(arrData) < 37 Then
            ErrMsg = "No mark data returned for PID " & strPid & "."
            Exit Sub
        End If
        If Trim(arrData(1)) = "" And Trim(arrData(2)) = "" Then
            ErrMsg = "PID " & strPid & " not found."
            Exit Sub
        End If

        ClearDescVariable()
        Desc.UID = arrData(1)
        Desc.Designation = arrData(2)
        Desc.VMNum = arrData(3)
        Desc.Pid = arrData(4)
        Desc.Alias_Renamed = arrData(5)
        Desc.Country = arrData(6)
        Desc.State = arrData(7)
        Desc.County = arrData(8)
        Desc.MonAgcySymbol = arrData(9)
        Desc.MonDate = arrData(10)
        Desc.RcvrDate = arrData(11)
        Desc.RcvrAgcySymbol = arrData(12)
        Desc.Condition = arrData(13)
        Desc.Satellite = arrData(14)
        Desc.SurfMkr = arrData(15)
        Desc.SurfMag = arrData(16)
        Desc.StabOver = arrData(17)
        If IsNumeric(arrData(18)) Then Desc.SurfSet = CInt(arrData(18)).ToString("00") Else Desc.SurfSet = arrData(18)
        Desc.SurfSetPhrase = arrData(19)
        Desc.LogoAgcyCode = arrData(20)
        Desc.Stamping = arrData(21)
        Desc.UdgMkr = arrData(22)
        Desc.UdgMag = arrData(23)
        Desc.UdgStab = arrData(24)
        Desc.UdgSet = arrData(25)
        Desc.UdgSetDate = arrData(26)
        Desc.RPDepth = arrData(27)
        Desc.SleeveDepth = arrData(28)
        ' Positions come as "N420530.12345": the hemisphere letter, then packed DMS.
        If Trim(arrData(29)) <> "" Then Desc.Lat27 = Mid(Trim(arrData(29)), 2)
        If Trim(arrData(30)) <> "" Then Desc.Lon27 = Mid(Trim(arrData(30)), 2)
        If Trim(arrData(31)) <> "" Then
            Desc.Hemi1 = Left(Trim(arrData(31)), 1)
            Desc.Latitude = Mid(Trim(arrData(31)), 2)
            Desc.HDat = "83"
        End If
        If Trim(arrData(32)) <> "" Then
            Desc.Hemi2 = Left(Trim(arrData(32)), 1)
            Desc.Longitude = Mid(Trim(arrData(32)), 2)
        End If
        ' The position source comes as a code (A, O, S) or as the datasheet word for it.
        Select Case Trim(arrData(33))
            Case "ADJUSTED" : Desc.HSource = "A"
            Case "HD_HELD1", "HD_HELD2" : Desc.HSource = "O"
            Case "SCALED" : Desc.HSource = "S"
            Case Else : Desc.HSource = Left(Trim(arrData(33)), 1)
        End Select
        Desc.HClass = Left(Trim(arrData(34)), 1)
        Select Case Trim(arrData(33))
            Case "HD_HELD1" : Desc.HTech = "X"
            Case "HD_HELD2" : Desc.HTech = "W"
            Case Else : Desc.HTech = Left(Trim(arrData(35)), 1)
        End Select
        Desc.RFP = arrData(36)
        Desc.RFPHeight = arrData(37)
        ' Fields the callers test with Asc or fixed widths must not be empty.
        If Desc.Stamping = "" Then Desc.Stamping = " "
        If Desc.LogoAgcyCode = "" Then Desc.LogoAgcyCode = " "
        If Desc.StabOver = "" Then Desc.StabOver = " "
        If Desc.SurfMkr = "" Then Desc.SurfMkr = " "
        If Trim(Desc.SurfMkr) <> "" Then
            GetMonCatCode(Trim(Desc.SurfMkr), strCat)
            Desc.SurfCat = strCat
        End If

        If b4 Then
            GetIntHistText(strPid, strHist, TimeOut, ErrMsg)
            If ErrMsg <> "" Then Exit Sub
            Desc.HistoricalText = strHist
        End If
    End Sub

    ''' <summary>
    ''' Loads the mark online: LoadDescFromIDB with its history text, then the orders, heights, datum
    ''' tag, box score and plane-coordinate zones, which the discrepancy service does not carry, from
    ''' the mark's datasheet (ds_mark) through GetDsht. When the datasheet cannot be had those fields stay blank.
    ''' </summary>
    Public Sub GetMkData(ByVal PID As String, ByRef ErrMsg As String)
        Dim arrPid(0) As String
        Dim strSheet As String = ""
        Dim strVersion As String = ""
        Dim strSheetErr As String = ""
        Dim arrLines() As String
        Dim Online As DescType

        LoadDescFromIDB(PID, True, False, True, True, gblTimeOut, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        Online = Desc

        arrPid(0) = UCase(Trim(PID))
        GetIntDsdata1(arrPid, strSheet, strVersion, gblTimeOut, strSheetErr)
        If strSheetErr = "" And strSheet <> "" Then
            arrLines = Split(Replace(strSheet, vbCrLf, vbLf), vbLf)
            GetDsht(arrPid(0), arrLines, 1, False, False, False, False, strSheetErr)
            If strSheetErr = "" Then
                Online.HDatSuf = Desc.HDatSuf
                Online.HOrder = Desc.HOrder
                Online.VDatum = Desc.VDatum
                Online.VSource = Desc.VSource
                Online.VOrder = Desc.VOrder
                Online.VClass = Desc.VClass
                Online.OHt = Desc.OHt
                Online.ESource = Desc.ESource
                Online.EHt = Desc.EHt
                Online.BoxScore = Desc.BoxScore
                Online.SPCSZone1 = Desc.SPCSZone1
                Online.SPCSZone2 = Desc.SPCSZone2
                Online.SPCSZone3 = Desc.SPCSZone3
                Online.SPCSZone4 = Desc.SPCSZone4
                Online.SPCSZone5 = Desc.SPCSZone5
            End If
        End If
        Desc = Online
    End Sub
#End Region

#Region "Stations of a .des file"
    ''' <summary>
    ''' The stations of the .des file DesFileName (records 2..N, deleted ones skipped) as
    ''' "PID DESIGNATION", from index 1; index 0 is "". Read with its own buffer, so Desc is kept.
    ''' </summary>
    Public Sub GetStationList(ByVal DesFileName As String, ByRef arrStn() As String, ByRef ErrMsg As String)
        Dim Buffer As New DescType
        Dim FNum As Integer
        Dim RecLen As Integer = Len(Buffer)
        Dim Rec As Integer
        Dim arrFound As New List(Of String)

        ErrMsg = ""
        arrFound.Add("")
        If Not File.Exists(DesFileName) Then
            ErrMsg = "Station list: " & DesFileName & " not found."
            arrStn = arrFound.ToArray()
            Exit Sub
        End If
        Try
            FNum = FreeFile()
            FileOpen(FNum, DesFileName, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, RecLen)
            Try
                For Rec = 2 To CInt(LOF(FNum) \ RecLen)
                    FileGet(FNum, Buffer, Rec)
                    If Trim(RemNull(Buffer.SSNum)) <> "" Then
                        arrFound.Add(Trim(Trim(RemNull(Buffer.Pid)) & " " & Trim(RemNull(Buffer.Designation))))
                    End If
                Next
            Finally
                FileClose(FNum)
            End Try
        Catch ex As Exception
            ErrMsg = "Station list of " & DesFileName & ": " & ex.Message
        End Try
        arrStn = arrFound.ToArray()
    End Sub

    ''' <summary>
    ''' Appends to CurLine, from index 1, a box score record for every other adjusted station of
    ''' DesFile (with a PID) as seen from the station in Desc: 1-6 PID, 7 flag "L", 8-15 distance in
    ''' metres, 16-17 blank (metres), 18-26 geodetic azimuth dddmmss.s, 27-56 designation. The
    ''' inverse is GeoInv2, as FindAzMk uses it. Desc is left unchanged.
    ''' </summary>
    Public Sub CreateBoxScr(ByRef CurLine() As String)
        Dim Buffer As New DescType
        Dim FNum As Integer
        Dim RecLen As Integer = Len(Buffer)
        Dim Rec As Integer
        Dim Lat1, Lon1, Lat2, Lon2, Az, BackAz, Dist As Double
        Dim strErr As String = ""
        Dim strAz As String = ""
        Dim strDist As String

        If DesFile = "" OrElse Not File.Exists(DesFile) Then Exit Sub
        If Trim(RemNull(Desc.Latitude)) = "" Or Trim(RemNull(Desc.Longitude)) = "" Then Exit Sub
        Lat1 = DMSToRad(Trim(Desc.Latitude))
        Lon1 = DMSToRad(Trim(Desc.Longitude))
        If Desc.Hemi1 = "S" Then Lat1 = -Lat1
        ' GeoInv2 takes east-positive longitudes.
        If Desc.Hemi2 <> "E" Then Lon1 = -Lon1

        FNum = FreeFile()
        FileOpen(FNum, DesFile, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, RecLen)
        Try
            For Rec = 2 To CInt(LOF(FNum) \ RecLen)
                FileGet(FNum, Buffer, Rec)
                If Trim(RemNull(Buffer.SSNum)) = "" Or Buffer.HSource <> "A" Or Trim(RemNull(Buffer.Pid)) = "" Then Continue For
                If Val(Buffer.SSNum) = Val(Desc.SSNum) Or Trim(Buffer.Pid) = Trim(RemNull(Desc.Pid)) Then Continue For
                Lat2 = DMSToRad(Trim(Buffer.Latitude))
                Lon2 = DMSToRad(Trim(Buffer.Longitude))
                If Buffer.Hemi1 = "S" Then Lat2 = -Lat2
                If Buffer.Hemi2 <> "E" Then Lon2 = -Lon2
                strErr = ""
                GeoInv2(Lat1, Lon1, Lat2, Lon2, Az, BackAz, Dist, strErr)
                If strErr <> "" Or Dist <= 0 Then Continue For
                RadToDMS(Az, strAz, 4, 1, False, True)
                strDist = Dist.ToString("0.000", CultureInfo.InvariantCulture)
                If Len(strDist) > 8 Then strDist = Dist.ToString("0", CultureInfo.InvariantCulture)
                ReDim Preserve CurLine(UBound(CurLine) + 1)
                CurLine(UBound(CurLine)) = Fmt3(Trim(Buffer.Pid), 6) & "L" & Fmt3(strDist, 8) & "  " & Fmt3(strAz, 9) & _
                                           Fmt3(Trim(RemNull(Buffer.Designation)), 30)
            Next
        Finally
            FileClose(FNum)
        End Try
    End Sub
#End Region

#Region "Setting phrase"
    ''' <summary>
    ''' The text of setting code SetCode from Setting.dat ("NN;TEXT" lines), "" when the code or the
    ''' file is missing.
    ''' </summary>
    Public Function SetPhrase(ByVal SetCode As Integer) As String
        Dim strLine As String
        Dim I As Integer

        Try
            For Each strLine In File.ReadAllLines(SupportFilePath & "Setting.dat")
                I = InStr(strLine, ";")
                If I > 1 AndAlso IsNumeric(Left(strLine, I - 1)) AndAlso CInt(Left(strLine, I - 1)) = SetCode Then
                    Return Trim(Mid(strLine, I + 1))
                End If
            Next
        Catch ex As IOException
        Catch ex As UnauthorizedAccessException
        End Try
        Return ""
    End Function
#End Region

#Region "Description text"
    ''' <summary>
    ''' True when NewText (upper case, white space collapsed) is found inside the historical text,
    ''' i.e. the new recovery only copies the history. False for empty text and for the stock
    ''' sentences a recovery may repeat (RECOVERED AS DESCRIBED. ...).
    ''' </summary>
    Public Function CompareHistNew(ByVal Hist As String, ByVal NewText As String) As Boolean
        Dim strNew As String = CollapseText(NewText)
        If strNew = "" Then Return False
        If Array.IndexOf(arrStockText, strNew) >= 0 Then Return False
        Return InStr(CollapseText(Hist), strNew) > 0
    End Function

    ''' <summary>Upper case, every run of white space as one space, trimmed.</summary>
    Private Function CollapseText(ByVal s As String) As String
        If s Is Nothing Then Return ""
        Return Trim(Regex.Replace(UCase(s), "\s+", " "))
    End Function

    ''' <summary>
    ''' Puts description text into datasheet style: upper case and the allowed characters
    ''' (FixBadChrInDescText), single spaces, no space before , . ; : ), line breaks and paragraphs
    ''' kept (one blank line between paragraphs, CRLF), every word through AutoFormat (learned
    ''' abbreviations, compass directions written out), a single-letter direction before "OF"
    ''' written out too, and each distance "n FT|M|IN|CM|MI|KM" given in both units, the project
    ''' units (gblUnits) first: "9.1 M (30.0 FT)". A distance already followed by "(" is left as
    ''' it is, so formatted text comes back unchanged. ErrMsg is set only when the text cannot be
    ''' processed; the caller then keeps its text. State is accepted for the update-file caller;
    ''' no rule depends on it.
    ''' </summary>
    Public Sub FormatText(ByVal InText As String, ByRef OutText As String, ByRef ErrMsg As String, _
                          Optional ByVal State As String = "")
        Dim arrLine() As String
        Dim arrOut As New List(Of String)
        Dim strLine As String
        Dim arrWord() As String
        Dim I As Integer
        Dim strPrev1, strPrev2, strCore As String

        ErrMsg = ""
        OutText = ""
        If InText Is Nothing OrElse Trim(InText) = "" Then Exit Sub
        Try
            arrLine = Split(Replace(Replace(InText, vbCrLf, vbLf), vbCr, vbLf), vbLf)
            For Each strLine In arrLine
                ' "$" is the update files' paragraph mark, not text.
                strLine = strLine.Replace(vbTab, " ").Replace("$", "")
                FixBadChrInDescText(strLine)
                strLine = Regex.Replace(strLine, " {2,}", " ")
                strLine = Regex.Replace(strLine, " +([,.;:)])", "$1")
                strLine = Regex.Replace(strLine, "\( +", "(")
                strLine = Regex.Replace(strLine, ",(?=[A-Z])", ", ")
                strLine = Regex.Replace(strLine, "\b(\d+(\.\d+)?)(FT|M|IN|CM|MI|KM)\b", "$1 $3")
                strLine = Trim(strLine)
                If strLine = "" Then
                    ' Paragraphs are kept, with one blank line between them.
                    If arrOut.Count > 0 AndAlso arrOut(arrOut.Count - 1) <> "" Then arrOut.Add("")
                    Continue For
                End If

                arrWord = Split(strLine, " ")
                strPrev1 = ""
                strPrev2 = ""
                For I = 0 To UBound(arrWord)
                    strCore = WordCore(arrWord(I))
                    arrWord(I) = AutoFormat(arrWord(I), strPrev2, strPrev1)
                    If Len(strCore) = 1 And arrWord(I) = strCore And I < UBound(arrWord) Then
                        If WordCore(arrWord(I + 1)) = "OF" And ExpCompDir(strCore) <> "" Then arrWord(I) = ExpCompDir(strCore)
                    End If
                    strPrev2 = strPrev1
                    strPrev1 = arrWord(I)
                Next
                arrOut.Add(PairDistances(arrWord))
            Next
            While arrOut.Count > 0 AndAlso arrOut(arrOut.Count - 1) = ""
                arrOut.RemoveAt(arrOut.Count - 1)
            End While
            OutText = String.Join(vbCrLf, arrOut.ToArray())
        Catch ex As Exception
            ErrMsg = "Text could not be formatted: " & ex.Message
            OutText = ""
        End Try
    End Sub

    ''' <summary>
    ''' The words of a line joined again, each distance "n UNIT" written in both units: metres and
    ''' feet, centimetres and inches, kilometres and miles, the metric one first when gblUnits is
    ''' METERS, one decimal each.
    ''' </summary>
    Private Function PairDistances(ByVal arrWord() As String) As String
        Dim arrOut As New List(Of String)
        Dim I As Integer
        Dim strUnit, strSuffix, strMetric, strEnglish As String
        Dim dblMeters As Double

        I = 0
        While I <= UBound(arrWord)
            strUnit = ""
            If I < UBound(arrWord) AndAlso Regex.IsMatch(arrWord(I), "^\d*\.?\d+$") AndAlso Left(arrWord(I + 1), 1) <> "(" Then
                strUnit = UnitCode(WordCore(arrWord(I + 1)))
            End If
            ' A distance already followed by its conversion stays as it is.
            If strUnit <> "" And I + 2 <= UBound(arrWord) Then
                If Regex.IsMatch(arrWord(I + 2), "^\(\d") Then strUnit = ""
            End If
            If strUnit = "" Then
                arrOut.Add(arrWord(I))
                I = I + 1
                Continue While
            End If
            strSuffix = Mid(arrWord(I + 1), InStr(arrWord(I + 1), WordCore(arrWord(I + 1))) + Len(WordCore(arrWord(I + 1))))
            Select Case strUnit
                Case "FT", "M"
                    dblMeters = ConvToMt(Val(arrWord(I)), strUnit)
                    strMetric = dblMeters.ToString("0.0", CultureInfo.InvariantCulture) & " M"
                    strEnglish = (dblMeters * MF).ToString("0.0", CultureInfo.InvariantCulture) & " FT"
                Case "IN", "CM"
                    dblMeters = ConvToMt(Val(arrWord(I)), strUnit)
                    strMetric = (dblMeters * 100).ToString("0.0", CultureInfo.InvariantCulture) & " CM"
                    strEnglish = (dblMeters * 39.37).ToString("0.0", CultureInfo.InvariantCulture) & " IN"
                Case Else
                    If strUnit = "MI" Then dblMeters = ConvToMt(Val(arrWord(I)), "SM") Else dblMeters = ConvToMt(Val(arrWord(I)), "KM")
                    strMetric = (dblMeters / 1000).ToString("0.0", CultureInfo.InvariantCulture) & " KM"
                    strEnglish = (dblMeters * MF / 5280).ToString("0.0", CultureInfo.InvariantCulture) & " MI"
            End Select
            If gblUnits = "METERS" Then
                arrOut.Add(strMetric & " (" & strEnglish & ")" & strSuffix)
            Else
                arrOut.Add(strEnglish & " (" & strMetric & ")" & strSuffix)
            End If
            I = I + 2
        End While
        Return String.Join(" ", arrOut.ToArray())
    End Function

    ''' <summary>The datasheet unit of a unit word (FEET gives FT), "" when it is none.</summary>
    Private Function UnitCode(ByVal strWord As String) As String
        Select Case strWord
            Case "FT", "FEET", "FOOT" : Return "FT"
            Case "M", "METER", "METERS", "METRE", "METRES" : Return "M"
            Case "IN", "INCH", "INCHES" : Return "IN"
            Case "CM", "CENTIMETER", "CENTIMETERS" : Return "CM"
            Case "MI", "MILE", "MILES" : Return "MI"
            Case "KM", "KILOMETER", "KILOMETERS" : Return "KM"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>A word without leading "(" and trailing , . ; : ) characters, upper case.</summary>
    Private Function WordCore(ByVal strWord As String) As String
        If strWord Is Nothing Then Return ""
        Return UCase(strWord.TrimStart("("c).TrimEnd(","c, "."c, ";"c, ":"c, ")"c))
    End Function

    ''' <summary>
    ''' One word in datasheet style, given the two words before it: a wrong spelling or
    ''' abbreviation of Abbreviations.txt (cols 1-20) becomes its right form (from col 21); a
    ''' compass abbreviation becomes the full direction (ExpCompDir): NE, NNW ... always, except
    ''' after a word ending in "," (a state after its town); N, E, S and W only after THE or after a
    ''' distance ("30 FT N"). Leading "(" and trailing punctuation are kept. Anything else comes back
    ''' unchanged.
    ''' </summary>
    Public Function AutoFormat(ByVal Word As String, ByVal Prev2 As String, ByVal Prev1 As String) As String
        Dim strCore As String = WordCore(Word)
        Dim strRight As String = ""
        Dim strDir As String
        Dim I As Integer
        Dim strPrev1 As String = WordCore(Prev1)

        If strCore = "" Then Return Word
        LoadAbbreviations()
        If dicAbbrev.TryGetValue(strCore, strRight) Then
            strDir = strRight
        Else
            strDir = ExpCompDir(strCore)
            If strDir <> "" Then
                If Right(Trim(Prev1), 1) = "," Then
                    strDir = ""
                ElseIf Len(strCore) = 1 Then
                    If Not (strPrev1 = "THE" Or (UnitCode(strPrev1) <> "" And Regex.IsMatch(WordCore(Prev2), "^\d*\.?\d+$"))) Then strDir = ""
                End If
            End If
        End If
        If strDir = "" Then Return Word
        I = InStr(UCase(Word), strCore)
        Return Left(Word, I - 1) & strDir & Mid(Word, I + Len(strCore))
    End Function

    ''' <summary>
    ''' Reads the Abbreviations.txt pairs of SupportFilePath again when the file or its time stamp
    ''' changed; a missing file gives no pairs.
    ''' </summary>
    Private Sub LoadAbbreviations()
        Dim strFile As String = SupportFilePath & "Abbreviations.txt"
        Dim dtStamp As Date
        Dim strWrong As String

        If File.Exists(strFile) Then dtStamp = File.GetLastWriteTimeUtc(strFile)
        If dicAbbrev IsNot Nothing AndAlso strFile = strAbbrevFile AndAlso dtStamp = dtAbbrevStamp Then Exit Sub
        dicAbbrev = New Dictionary(Of String, String)
        strAbbrevFile = strFile
        dtAbbrevStamp = dtStamp
        If Not File.Exists(strFile) Then Exit Sub
        Try
            For Each strLine As String In File.ReadAllLines(strFile)
                strWrong = UCase(Trim(Left(strLine, 20)))
                If strWrong <> "" And Trim(Mid(strLine, 21)) <> "" Then dicAbbrev(strWrong) = UCase(Trim(Mid(strLine, 21)))
            Next
        Catch ex As IOException
        End Try
    End Sub
#End Region

End Module
