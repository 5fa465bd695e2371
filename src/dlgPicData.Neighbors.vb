' Two button handlers fetch a table of nearby marks from a web service for the latitude and
' longitude in Desc, then parse the page's HTML rows by splitting on "<TR>" and "<TD>". The first
' writes the marks to a KML file in the app data folder and opens it with the shell. The second
' builds a pipe-delimited text table with each mark's distance and direction from the current
' point and shows it in frmEdit. If a PID is then picked, it downloads and shows that mark's
' description. Both check the coordinates first, upper-case the page before splitting, and send
' errors to a BadWebData label that closes files and shows the error.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Friend Class dlgPicData
   Inherits System.Windows.Forms.Form

   Public Sub cmdGoogleViewNeighbors_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGoogleViewNeighbors.Click
      ' Passed to GoogleLookAt together with the centre coordinates.
      Const Padding = 250

      Dim place_name(5), myerror As String, kseq As Int16, b() As String, c() As String
      Dim orderdist(), Filename, directory, lat1, long1 As String
      Dim jseq As Int16
      Dim prefixl As Int16
      Dim order(), plname(), pnam(), north(), east(), Ellhgt(), acc1(), acc2(), collection(), directions(), Hdown(), Hup(), Dist() As String

      ' Each array starts with one element so ReDim Preserve can grow it; index 0 stays unused and
      ' marks are stored at 1 through kseq.
      ReDim order(0), plname(0), pnam(0), north(0), east(0), Ellhgt(0), acc1(0), acc2(0), collection(0), directions(0), Hdown(0), Hup(0), Dist(0)
      Dim p As Int16
      Filename = ""
      directory = ""
      lat1 = ""
      long1 = ""
      myerror = ""
      Dim strURL As String = ""
      Dim m As String = ""

      ' Any runtime error from here on jumps to BadWebData, including errors while the file is
      ' open.
      On Error GoTo BadWebData

      lat1 = Trim(RemNull(Desc.Latitude))
      long1 = Trim(RemNull(Desc.Longitude))
      If Not IsValidDMS(lat1, 90) Then
         MsgBox("Invalid Latitude!" & vbCrLf & "Operation aborted.", MsgBoxStyle.Critical, "View Neighbors")
         Exit Sub
      End If
      If Not IsValidDMS(long1, 360) Then
         Cursor.Current = Cursors.Default
         MsgBox("Invalid Longitude!" & vbCrLf & "Operation aborted.", MsgBoxStyle.Critical, "View Neighbors")
         Exit Sub
      End If

      strURL = "http://www.ngs.noaa.gov/CORS-Proxy/neighbors41/get_neighbors41?Lat=" & lat1 & "&Lon=" & long1

      ' GetIntData fills m with the page text; a non-empty myerror means the fetch failed.
      GetIntData(strURL, m, gblTimeOut, 3, myerror)  ' Go get webpage text for manipulation
      If myerror <> "" Then GoTo BadWebData ' An error occured loading data from the webpage
      ' Upper-casing lets the "<TR>" and "<TD>" splits match tags written in any case.
      m = UCase(m)

      b = Split(m, "<TR>")
      For p = LBound(b) To UBound(b)  ' cycle through lines of data
         c = Split(b(p), "<TD>")
         ' Only rows that split into exactly 17 pieces (16 cells plus the text before the first
         ' cell) are read. Rows with any other count are skipped.
         If UBound(c) = 16 Then ' We want data lines not header lines
            ' kseq starts at 0, so the first data row is stored at index 1.
            kseq = kseq + 1 ' increment counter, it's a new mark
            ReDim Preserve plname(kseq), pnam(kseq), order(kseq), east(kseq), north(kseq), Ellhgt(kseq), collection(kseq), acc1(kseq), acc2(kseq), directions(kseq), Dist(kseq)
            ReDim Preserve Hup(kseq), orderdist(kseq), Hdown(kseq)
            plname(kseq) = RemoveHtmlCodes(c(1))
            Hdown(kseq) = RemoveHtmlCodes(c(2))
            Dist(kseq) = RemoveHtmlCodes(c(4))
            collection(kseq) = RemoveHtmlCodes(c(7))
            acc1(kseq) = RemoveHtmlCodes(c(8))
            pnam(kseq) = RemoveHtmlCodes(c(9)) 'getting PID
            Hup(kseq) = RemoveHtmlCodes(c(14))
            ' Cells 15 and 16 are each split by position: for a cell "ABCD", Mid(...,1,1) gives
            ' "A" and Mid(...,2) gives "BCD", before HTML codes are removed.
            directions(kseq) = RemoveHtmlCodes(Mid(c(15), 1, 1))
            east(kseq) = RemoveHtmlCodes(Mid(c(15), 2))
            north(kseq) = RemoveHtmlCodes(Mid(c(16), 1, 1))
            Ellhgt(kseq) = RemoveHtmlCodes(Mid(c(16), 2))
            ' Every mark gets the same order value, which GooglePlacePt receives.
            order(kseq) = "5"
         End If
      Next p

      ' No data rows means no KML file is created.
      If kseq = 0 Then
         MsgBox("No marks found!", vbOKOnly, My.Application.Info.Title)
         Exit Sub
      End If

      ' Begin to put data into the kml file
      Filename = gblAppDataFolder & "Dsdata.kml"
      ' FreeFile returns an unused file number; Output mode replaces any earlier Dsdata.kml.
      prefixl = FreeFile()
      FileOpen(prefixl, Filename, OpenMode.Output)
      GoogleHdr(prefixl)

      Dim blla1rad, bllo1rad, blat1, bloo1 As Double
      ' The point's DMS coordinates go to radians and then to degrees. The sign is flipped from
      ' the letters stored for the last parsed row (index kseq).
      blla1rad = DMSToRad(lat1)
      bllo1rad = DMSToRad(long1)
      blat1 = RadToDeg(blla1rad)  ' Convert the Point's Lat from rad to deg
      If directions(kseq) = "S" Then blat1 = -blat1
      bloo1 = RadToDeg(bllo1rad)  ' Convert the Point's Long from rad to deg
      If north(kseq) = "W" Then bloo1 = -bloo1
      GoogleLookAt(prefixl, blat1, bloo1, Padding, 0, 0)

      If myerror <> "" Then GoTo BadWebData
      For jseq = 1 To kseq
         ' Rows whose pnam is "X" or whose Dist begins with "TBM" are left out of the KML.
         If Not pnam(jseq) = "X" And Not Strings.Left(Dist(jseq), 3) = "TBM" Then
            GooglePlacePt(prefixl, Dist(jseq), plname(jseq), Dist(jseq), directions(jseq), east(jseq), north(jseq), Ellhgt(jseq), "", order(jseq), "", "", "Web", "", place_name, collection(jseq), acc1(jseq), Hup(jseq), "", pnam(jseq), "", "", Hdown(jseq), myerror)
            If myerror <> "" Then GoTo BadWebData
         End If
      Next
      ' Write the end-of-file characters for kml
      PrintLine(prefixl, "</Document>")
      PrintLine(prefixl, "</kml>")
      FileClose(prefixl)

      ' ShellExecute gets the bare file name and its folder separately, and the "open" verb hands
      ' the .kml to its associated program.
      directory = Path.GetDirectoryName(Filename)
      Filename = Path.GetFileName(Filename)

      Dim op, f As String
      ' Launch file with web browser
      op = "open"
      f = vbNullString
      Call ShellExecute(Me.Handle.ToInt32, op, Filename, f, directory, 1)
      Exit Sub
BadWebData:
      ' FileClose with no argument closes every FileOpen file, so a half-written KML is released
      ' before the message.
      FileClose()
      MsgBox(Err.Description & vbCrLf & myerror)
   End Sub
   ''' <summary>
   ''' Parses the same neighbor table, formats one fixed-width line per mark, lets the user pick a
   ''' PID, then fetches and shows that mark's description text.
   ''' </summary>
   Public Sub cmdNeighbors_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNeighbors.Click
      '********************************************************************************************
      'Description: Imports Neighbors from www.ngs.noaa.gov
      '
      Dim bold, nex, cmnt As String
      Dim brng As String = ""
      Dim fdis, bkAz, distance As Double
      Dim b() As String, c() As String, fname As String, dis As String, kseq As Short, MM() As String
      Dim ggmm As String, cmt As Double
      Dim setBy, dateSet, recBy, dateRec, st, cnt, stamp As String
      Dim Lat As Double, Lon As Double, Intent As Double
      Dim lt As String = ""
      Dim ln As String = ""
      Dim Dirt As String = ""
      Dim Ellt As String = ""
      Dim North As String = ""
      Dim myerror As String = ""
      Dim m As String = ""
      Dim strURL As String = ""
      Dim Datat As String = ""
      Dim ld As String = ""
      Dim mycurstring As String
      Dim Counter As Short
      mycurstring = ""

      On Error GoTo BadWebData

      lt = Trim(RemNull(Desc.Latitude))
      ln = Trim(RemNull(Desc.Longitude))
      If Not IsValidDMS(lt, 90) Then
         MsgBox("Invalid Latitude!" & vbCrLf & "Operation aborted.", MsgBoxStyle.Critical, "Neighbor")
         Exit Sub
      End If
      If Not IsValidDMS(ln, 360) Then
         Cursor.Current = Cursors.Default
         MsgBox("Invalid Longitude!" & vbCrLf & "Operation aborted.", MsgBoxStyle.Critical, "Neighbor")
         Exit Sub
      End If

      ' Define URL for website
      strURL = "http://www.ngs.noaa.gov/CORS-Proxy/neighbors41/get_neighbors41?Lat=" & lt & "&Lon=" & ln

      GetIntData(strURL, m, gblTimeOut, 3, myerror)  ' Go get webpage text for manipulation
      If myerror <> "" Then GoTo BadWebData ' An error occured loading data from the webpage
      mycurstring = ""

      m = UCase(m)
      MM = Split(m, "<TR>")

      ' Save the current position, for measurement
      Lat = DMSToRad(lt) : Lon = DMSToRad(ln)

      kseq = 0
      ' b(0) stays empty, so the joined text at Datat begins with a line break after the dash
      ' rule.
      ReDim b(0)
      For Counter = LBound(MM) To UBound(MM)  ' cycle through lines of data
         c = Split(MM(Counter), "<TD>")
         If UBound(c) = 16 Then
            bold = RemoveHtmlCodes(c(1))
            cmnt = RemoveHtmlCodes(c(2))
            nex = RemoveHtmlCodes(c(3))
            fname = RemoveHtmlCodes(c(4))
            setBy = RemoveHtmlCodes(c(5))
            dateSet = RemoveHtmlCodes(c(6))
            Dirt = RemoveHtmlCodes(c(7))
            Ellt = RemoveHtmlCodes(c(8))
            dis = RemoveHtmlCodes(c(9))
            recBy = RemoveHtmlCodes(c(10))
            dateRec = RemoveHtmlCodes(c(11))
            st = RemoveHtmlCodes(c(12))
            cnt = RemoveHtmlCodes(c(13))
            stamp = RemoveHtmlCodes(c(14))
            ggmm = RemoveHtmlCodes(Mid(c(15), 2))
            North = RemoveHtmlCodes(Mid(c(16), 2))
            ' Cells 15 and 16, minus their first character, are parsed as DMS and used as the
            ' neighbor's position in radians.
            cmt = DMSToRad(ggmm)
            Intent = DMSToRad(North)
            kseq = kseq + 1  ' Increment counter, it's a new mark

            ReDim Preserve b(kseq)

            ' Both longitudes are negated before GeoInv2. Its first result becomes the direction
            ' string, and the third is divided by 1000 for the table.
            Dim bakLon As Double = -Lon
            Dim bakIntent As Double = -Intent
            GeoInv2(Lat, bakLon, cmt, bakIntent, fdis, bkAz, distance, myerror)
            RadToDMS(fdis, brng, 3, 0, False, True)
            ' Under 1 unit of distance the direction carries no meaning, so a zero bearing is
            ' shown instead.
            If distance < 1 Then brng = "000-00-00"
            ' Each Fmt3 width matches a column of the header built below, so the "|" separators
            ' line up.
            b(kseq) = Fmt3(bold, 6) & "|" & Format(distance / 1000, "0.000") & "|" & Fmt3(brng, 9) & "|" & Fmt3(fname, 50) & "|" & Fmt3(setBy, 6) & "|" & Fmt3(dateSet, 8) & "|" & Fmt3(Dirt, 2) & "|" & Fmt3(Ellt, 2) & "|" & Fmt3(dis, 1) & "|" & Fmt3(recBy, 6) & "|" & Fmt3(dateRec, 8) & "|" & Fmt3(st, 2) & "|" & Fmt3(cnt, 3) & "|" & Fmt3(stamp, 30)
         End If
      Next Counter
      If kseq = 0 Then
         MsgBox("No marks found!", vbOKOnly, My.Application.Info.Title)
         mycurstring = ""
         Exit Sub
      End If

      Datat = Join(b, vbCrLf)
      ' Layout: title, column header, a 132-dash rule, the current mark's own row with distance
      ' 0.000 and a blank direction, another rule, then the neighbor rows.
      mycurstring = "Neighbors of " & Desc.Designation & vbCrLf & "PID   |DIST |DIRECTION|" & Fmt3("DESIGNATION", 50) & "|SET BY|DATE SET|M |S |C|REC BY|DATE REC|ST|CNT|STAMPING" & vbCrLf & New String("-", 132) & vbCrLf & Fmt3(Desc.Pid, 6) & "|" & "0.000" & "|" & Space(9) & "|" & Fmt3(Desc.Designation, 50) & "|" & Fmt3(Desc.MonAgcySymbol, 6) & "|" & Fmt3(Desc.MonDate, 8) & "|" & Fmt3(Desc.SurfMkr, 2) & "|" & Fmt3(Desc.SurfSet, 2) & "|" & Fmt3(Desc.Condition, 1) & "|" & Fmt3(Desc.RcvrAgcySymbol, 6) & "|" & Fmt3(Desc.RcvrDate, 8) & "|" & Fmt3(Desc.State, 2) & "|" & Fmt3(ld, 3) & "|" & Fmt3(Desc.Stamping, 30) & vbCrLf & New String("-", 132) & vbCrLf & Datat

      ' Allow user to select a mark to view its description
      frmEdit.Text = "Select a mark to view text:"
      frmEdit.txtEdit.Text = mycurstring
      ' In "PID" mode the user's choice comes back in frmEdit.Tag, and isValidPID checks it before
      ' the second download.
      frmEdit.EditFileMode = "PID"
      frmEdit.Width = 1188
      frmEdit.ShowDialog()
      If isValidPID(frmEdit.Tag) Then
         strURL = "http://www.ngs.noaa.gov/CORS-Proxy/piddesc/getdesc?pid=" & frmEdit.Tag
         GetIntData(strURL, m, gblTimeOut, 3, myerror)  ' Go get webpage text for manipulation
         If myerror <> "" Then GoTo BadWebData ' An error occured loading data from the webpage
         mycurstring = ""

         m = UCase(m)
         b = Split(m, "<TD>")
         ' Index 0 is the text before the first cell, so it is skipped, and the cell contents are
         ' joined with nothing between them.
         For Counter = 1 To UBound(b)  ' cycle through lines of data
            mycurstring += b(Counter)
         Next
         ' Row ends are replaced before single "</TD>", so the last cell of a row becomes a "|"
         ' and only inner cell ends become tabs. For example, "A</TD>B</TD></TR>" becomes "A",
         ' tab, "B|", and then "A", tab, "B" and a blank line.
         mycurstring = Replace(mycurstring, "</TD></TR>", "|")
         ' Line breaks in the page also become "|" markers, as CRLF if present and as bare LF
         ' otherwise.
         If InStr(mycurstring, vbCrLf) > 0 Then
            mycurstring = Replace(mycurstring, vbCrLf, "|")
         Else
            mycurstring = Replace(mycurstring, vbLf, "|")
         End If
         mycurstring = Replace(mycurstring, "| ", "|")
         mycurstring = Replace(mycurstring, "</TD>", vbTab)
         mycurstring = RemoveHtmlCodes(mycurstring)
         mycurstring = Replace(mycurstring, "|", vbCrLf & vbCrLf)
         With frmEdit
            .Text = "Recovery Text:"
            .txtEdit.Text = mycurstring
            .EditFileMode = "View"
            .EditFileName = ""
            .TopMost = True
            frmEdit.ShowDialog()
         End With
         ' frmEdit is closed and cleared so the next use starts fresh, and this dialog is put back
         ' on top.
         If IsFormLoaded("frmEdit") Then frmEdit.Close() : frmEdit = Nothing
         Me.TopMost = True
      End If
      Exit Sub
BadWebData:
      ' Same cleanup as the KML handler; this handler opens no files itself.
      FileClose()
      MsgBox(Err.Description & vbCrLf & myerror)
   End Sub
End Class
