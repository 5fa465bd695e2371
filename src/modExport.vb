Imports System.IO

''' <summary>
''' Export of the open datasheet file to delimited text, with the choices of frmCDT: a first
''' line naming the checked items (chkItem_0..50), then one line per mark with their values in the
''' same order, separated by the chosen delimiter. Grid values come from the projection routines of
''' modProj; an item the datasheet does not carry stays empty.
''' </summary>
Module modExport

    ''' <summary>
    ''' Writes OutFile from the marks of DsDataFile listed in arrDsDataIndex (CreateMarkIndex), each
    ''' read with GetDsData and parsed into Desc by GetDsht. "Horizontal/Vertical Control Only" keep
    ''' the marks with a position that is not scaled or hand-held / an adjusted height. ErrMsg "" = written.
    ''' </summary>
    Public Sub ExportDelimited(ByRef DsDataFile As String, ByVal OutFile As String, ByRef ErrMsg As String)
        Dim arrItems As New List(Of Integer)
        Dim arrOut As New List(Of String)
        Dim arrHdr As New List(Of String)
        Dim arrFld As New List(Of String)
        Dim arrLines() As String
        Dim strDesc As String = ""
        Dim strPid As String
        ' The delimiter is the combo box text as typed: an empty box gives a comma, "Tab" gives
        ' the tab character, and any other text is used as it is, even when it is several
        ' characters long.
        Dim strDelim As String = frmCDT.cboDelimChar.Text
        Dim chk As CheckBox
        Dim i As Integer

        ErrMsg = ""
        If strDelim = "" Then strDelim = ","
        If strDelim = "Tab" Then strDelim = vbTab
        ' Each of chkItem_0 to chkItem_50 must exist somewhere on frmCDT, because Find searches
        ' nested containers and the first match is indexed directly. Checked items are collected
        ' in ascending order, so the header and every data line list the items in the same order.
        For i = 0 To 50
            chk = CType(frmCDT.Controls.Find("chkItem_" & i, True)(0), CheckBox)
            If chk.Checked Then
                arrItems.Add(i)
                ' ItemNames must return exactly as many names as ItemValues returns values for the
                ' same item, or the columns shift. For example, item 44 gives three names and
                ' three values.
                arrHdr.AddRange(ItemNames(i, chk.Text))
            End If
        Next
        If arrItems.Count = 0 Then
            ErrMsg = "No item checked."
            Exit Sub
        End If
        If arrDsDataIndex Is Nothing Then
            ErrMsg = "The datasheet file is not indexed."
            Exit Sub
        End If
        ' The header line goes first. Data lines are appended in index order, and nothing touches
        ' OutFile until the final write.
        arrOut.Add(Join(arrHdr.ToArray, strDelim))

        For Each strNdx As String In arrDsDataIndex
            ' The PID is the first six characters of an index entry. Appending "" turns a Nothing
            ' entry into a blank one, which is then skipped.
            strPid = Left(strNdx & "", 6)
            If Trim(strPid) = "" Then Continue For
            GetDsData(DsDataFile, strPid, strDesc, ErrMsg)
            ' A failed read stops the export and returns its ErrMsg, so OutFile is left unwritten.
            If ErrMsg <> "" Then Exit Sub
            ' Carriage returns are dropped so that text ending lines in CRLF or in LF splits into
            ' the same lines.
            arrLines = Split(Replace(strDesc, vbCr, ""), vbLf)
            ' GetDsht fills the module-level Desc record, which the filters below and ItemValues
            ' read, so it must run before them for each mark.
            GetDsht(strPid, arrLines, 1, False, False, False, True, ErrMsg)
            If ErrMsg <> "" Then Exit Sub
            ' Scaled and hand-held positions (order 4) are not horizontal control.
            If frmCDT.OptHoriz.Checked And (Desc.HOrder = "4" Or Trim(RemNull(Desc.Latitude)) = "") Then Continue For
            If frmCDT.OptVert.Checked And Desc.VSource <> "A" Then Continue For
            arrFld.Clear()
            ' The loop reuses i as its variable, taking each checked item number in turn.
            For Each i In arrItems
                arrFld.AddRange(ItemValues(i, strDelim))
            Next
            arrOut.Add(Join(arrFld.ToArray, strDelim))
        Next
        Try
            File.WriteAllLines(OutFile, arrOut.ToArray)
        Catch ex As Exception
            ErrMsg = ex.Message
        End Try
    End Sub

    ''' <summary>The column names of item i: its check box text, or one name per value.</summary>
    Private Function ItemNames(ByVal i As Integer, ByVal strText As String) As String()
        ' Items that yield several values get one name per value, while single-value items use
        ' their check box caption.
        Select Case i
            Case 11 : Return {"Latitude", "Longitude"}
            Case 12 : Return {"Latitude (deg)", "Longitude (deg)"}
            Case 16 : Return {"X (m)", "Y (m)", "Z (m)"}
            Case 40 : Return {"SPC Northing", "SPC Easting"}
            Case 44 : Return {"UTM Zone", "UTM Northing (m)", "UTM Easting (m)"}
            Case 48 : Return {"NAD 27 Latitude", "NAD 27 Longitude"}
            ' State plane and UTM grid items share captions with each other, so a prefix tells
            ' them apart in the header.
            Case 41 To 43 : Return {"SPC " & strText}
            Case 45 To 47 : Return {"UTM " & strText}
            Case Else : Return {strText}
        End Select
    End Function

    ''' <summary>The value(s) of item i for the mark in Desc.</summary>
    Private Function ItemValues(ByVal i As Integer, ByVal strDelim As String) As String()
        Dim strSpec As String = RemNull(Desc.SpecCS)
        ' A position needs both latitude and longitude; without it, every position-based item
        ' returns empty columns.
        Dim blnPos As Boolean = Trim(RemNull(Desc.Latitude)) <> "" And Trim(RemNull(Desc.Longitude)) <> ""
        Dim strEHt As String = Trim(RemNull(Desc.EHt))
        Dim LatRad, LonRadW As Double
        Dim North, East, Conv, K, X, Y, Z As Double
        Dim strOut As String = ""
        Dim strErr As String = ""
        Dim ZonePar As String = ""
        Dim Zone As Short
        Dim dblFt As Double

        If blnPos Then
            ' Latitude is read as DDMMSS.s and longitude as DDDMMSS.s, so "394512.345" becomes "39
            ' 45 12.345" for DMSToRad. Longitude is kept positive west.
            LatRad = DMSToRad(Left(Desc.Latitude, 2) & " " & Mid(Desc.Latitude, 3, 2) & " " & Trim(Mid(Desc.Latitude, 5)))
            LonRadW = DMSToRad(Left(Desc.Longitude, 3) & " " & Mid(Desc.Longitude, 4, 2) & " " & Trim(Mid(Desc.Longitude, 6)))
            If Desc.Hemi1 = "S" Then LatRad = -LatRad
            If Desc.Hemi2 = "E" Then LonRadW = -LonRadW
        End If

        Select Case i
            Case 0 : Return {T(Desc.CORSID)}
            ' When SpecCS holds both letters, the first test wins, so "A" gives FBN even if "B" is
            ' also present.
            Case 1 : Return {If(InStr(strSpec, "A") > 0, "FBN", If(InStr(strSpec, "B") > 0, "CBN", ""))}
            Case 2 : Return {If(InStr(strSpec, "P") > 0, "PACS", If(InStr(strSpec, "S") > 0, "SACS", ""))}
            Case 3 : Return {If(InStr(strSpec, "H") > 0, "HT_MOD", "")}
            Case 4 : Return {If(InStr(strSpec, "T") > 0, "TIDAL BM", If(InStr(strSpec, "W") > 0, "WATER LEVEL", ""))}
            Case 5 : Return {T(Desc.Designation)}
            Case 6 : Return {T(Desc.Pid)}
            Case 7 : Return {T(Desc.State)}
            Case 8 : Return {T(Desc.County)}
            Case 9 : Return {T(Desc.Country)}
            Case 10 : Return {T(Desc.Quad)}
            Case 11
                If Not blnPos Then Return {"", ""}
                Return {T(Desc.Hemi1) & T(Desc.Latitude), T(Desc.Hemi2) & T(Desc.Longitude)}
            Case 12
                If Not blnPos Then Return {"", ""}
                ' Longitude is negated to report east-positive degrees. For example, 77° W gives a
                ' positive LonRadW, which is written as -77.00000000.
                Return {Format(LatRad * 180 / Math.PI, "0.00000000"), Format(-LonRadW * 180 / Math.PI, "0.00000000")}
            Case 13 : Return {strEHt}
            Case 14 : Return {T(Desc.OHt)}
            ' 3937/1200 converts meters to US survey feet: 10 m gives 32.81.
            Case 15 : Return {If(T(Desc.OHt) = "", "", Format(Val(Desc.OHt) * 3937 / 1200, "0.00"))}
            Case 16
                If Not blnPos Or strEHt = "" Then Return {"", "", ""}
                ' GeoToXYZ takes east-positive longitude, hence the negation.
                GeoToXYZ(LatRad, -LonRadW, Val(strEHt), X, Y, Z)
                Return {Format(X, "0.000"), Format(Y, "0.000"), Format(Z, "0.000")}
            Case 17 : Return {T(Desc.Laplace)}
            Case 18 : Return {T(Desc.GHt)}
            Case 19 : Return {T(Desc.DynHt)}
            Case 20 : Return {T(Desc.ModGrav)}
            Case 21 : Return {T(Desc.ObsGrav)}
            Case 22 : Return {T(Desc.HOrder)}
            Case 23 : Return {T(Desc.VOrder) & T(Desc.VClass)}
            Case 24 : Return {T(Desc.NRAHorz)}
            Case 26 : Return {T(Desc.Photo)}
            Case 28 : Return {T(Desc.SurfMkr)}
            Case 29 : Return {T(Desc.SurfSet)}
            Case 30 : Return {T(Desc.SurfSetPhrase)}
            Case 31 : Return {T(Desc.Stamping)}
            Case 32 : Return {T(Desc.LogoAgcyCode)}
            Case 33 : Return {T(Desc.SurfMag)}
            Case 34 : Return {T(Desc.StabOver)}
            Case 35 : Return {T(Desc.Satellite)}
            Case 36 : Return {T(Desc.RcvrDate)}
            Case 37 : Return {T(Desc.Condition)}
            Case 38 : Return {T(Desc.RcvrAgcySymbol)}
            Case 39
                ' Line breaks are flattened to spaces so that one mark stays on one output line.
                strOut = Trim(Replace(Replace(Replace(RemNull(Desc.HistoricalText), vbCrLf, " "), vbLf, " "), vbCr, " "))
                ' This is the only item quoted when it contains the delimiter, with inner quotes
                ' doubled: a"b,c becomes "a""b,c".
                If InStr(strOut, strDelim) > 0 Then strOut = """" & Replace(strOut, """", """""") & """"
                Return {strOut}
            Case 40 To 43
                ' State plane: the zone chosen in the dialog, else the mark's first zone.
                strOut = Trim(frmCDT.cboSPCZone.Text)
                If strOut = "" Then strOut = T(Desc.SPCSZone1)
                ' ZonePar stays "" when there is no position or no zone, so the Select falls to
                ' Case Else and the item's columns stay empty.
                If blnPos And strOut <> "" Then GetZonePar(strOut, "", ZonePar)
                ' Characters 225-226 of the zone parameters select the projection routine; any
                ' other code leaves the cells empty.
                Select Case Mid(ZonePar, 225, 2)
                    Case "LC" : GPPCLC(ZonePar, LatRad, LonRadW, North, East, Conv, K)
                    Case "TM" : GPPCTM(ZonePar, LatRad, LonRadW, North, East, Conv, K)
                    Case "OM" : GPPCOM(ZonePar, LatRad, LonRadW, North, East, Conv, K)
                    ' Item 40 fills two columns, northing and easting, while 41-43 fill one each.
                    Case Else : Return If(i = 40, {"", ""}, {""})
                End Select
                dblFt = 1
                ' Without a feet option the coordinates stay in meters. The factors are about
                ' 3.2808333 for US survey feet and 3.2808399 for international feet; only northing
                ' and easting are scaled.
                If frmCDT.optUSFt.Checked Then dblFt = 3937 / 1200
                If frmCDT.optIFt.Checked Then dblFt = 1 / 0.3048
                ' Subtracting 40 maps items 40-43 onto GridValues cases 0-3.
                Return GridValues(i - 40, North * dblFt, East * dblFt, Conv, K, LatRad, strEHt)
            Case 44 To 47
                If Not blnPos Then Return If(i = 44, {"", "", ""}, {""})
                Zone = CShort(Val(frmCDT.cboUTMZone.Text))
                UTMConst(ZonePar, LonRadW, Zone)
                GPPCTM(ZonePar, LatRad, LonRadW, North, East, Conv, K)
                ' A southern-hemisphere northing gets the standard 10,000,000 m false northing.
                If LatRad < 0 Then North = North + 10000000
                ' The zone is padded to two digits, so 5 is written as "05".
                If i = 44 Then Return {Zone.ToString("00"), Format(North, "0.000"), Format(East, "0.000")}
                Return GridValues(i - 44, North, East, Conv, K, LatRad, strEHt)
            Case 27
                If Not blnPos Then Return {""}
                UTMConst(ZonePar, LonRadW, Zone)
                GPPCTM(ZonePar, LatRad, LonRadW, North, East, Conv, K)
                If LatRad < 0 Then North = North + 10000000
                UTM2USNG(Desc.Hemi1, LatRad, Zone.ToString("00"), East, North, 1, strOut, strErr)
                ' If the grid reference conversion reports an error, the cell is left empty rather
                ' than holding partial text.
                Return {If(strErr = "", strOut, "")}
            Case 48
                ' Both NAD 27 columns are empty when the record has no NAD 27 latitude.
                If T(Desc.Lat27) = "" Then Return {"", ""}
                Return {T(Desc.Hemi1) & T(Desc.Lat27), T(Desc.Hemi2) & T(Desc.Lon27)}
            Case Else
                ' 25 ellipsoid height order, 49-50 NGVD 29 elevations: not in the datasheet record.
                Return {""}
        End Select
    End Function

    ''' <summary>
    ''' Grid item n of a projected position: 0 northing and easting, 1 scale factor, 2 combined
    ''' factor (needs the ellipsoid height), 3 convergence (D M S).
    ''' </summary>
    Private Function GridValues(ByVal n As Integer, ByVal North As Double, ByVal East As Double, ByVal Conv As Double, _
                                ByVal K As Double, ByVal LatRad As Double, ByVal strEHt As String) As String()
        Dim ElevF, CombF As Double
        Dim strConv As String = ""
        Select Case n
            ' Case 0 fills two columns; the other cases fill one each.
            Case 0 : Return {Format(North, "0.000"), Format(East, "0.000")}
            Case 1 : Return {Format(K, "0.00000000")}
            Case 2
                ' The combined factor needs the ellipsoid height; a blank height gives an empty
                ' cell.
                If strEHt = "" Then Return {""}
                x_combined_factor(LatRad, Val(strEHt), ElevF, K, CombF)
                Return {Format(CombF, "0.00000000")}
            Case Else
                ' Any n above 2 gives the convergence angle in radians, formatted as degrees,
                ' minutes and seconds.
                RadToDMS(Conv, strConv, 2, 1, False, False)
                Return {Trim(strConv)}
        End Select
    End Function

    ''' <summary>
    ''' Record fields pass through RemNull before trimming, so padded fields compare as "" when
    ''' blank.
    ''' </summary>
    Private Function T(ByVal s As String) As String
        Return Trim(RemNull(s))
    End Function
End Module
