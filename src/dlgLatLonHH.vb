''' <summary>
''' A modal dialog for reporting a hand-held GPS position for a mark identified by its PID, and for
''' changed description fields. Leaving the PID box loads the mark into the shared Desc record,
''' either from the cached listing table when offline or through GetMkData, and copies it into the
''' read-only fields and into editable seeds for the new latitude and longitude. Save validates the
''' agency, PID and coordinate format, then appends pipe-delimited lines to text files in
''' gblAppDataFolder. The other buttons use the same PID and coordinates for lookups: parent,
''' children, neighbours, box score, recovery text and a KML view. Window position and the
''' recovering agency persist through GetSetting/SaveSetting.
''' </summary>
Public Class dlgLatLonHH

    ''' <summary>
    ''' Listing table used by txtPid_Leave in offline mode, plus a flag that is set only after FTA
    ''' fills it without error; both live as long as this form instance, so later PIDs reuse the
    ''' table without reloading it.
    ''' </summary>
    Dim arrDSht() As String, blnarrDShtLoaded As Boolean

    ''' <summary>
    ''' Checks run in a fixed order (agency, PID, latitude, longitude, then format), and the first
    ''' failure shows a message and returns before anything is written; lines are appended only when
    ''' NumDec finds a positive count on the entered latitude.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'Application goes from standard mark to GPS observed mark
        'Update all data form fields that have changed
        Dim strNewLat As String = "", strNewLongt As String = "", strHP As String = "", DecPrec As Short, strPairLine As String = ""
        Dim lngFNum As Integer
        On Error GoTo ErrorHandler
        ' Trim$ makes a field of spaces count as empty, so blank-looking input is refused the same
        ' way as truly empty input.
        If Trim$(cboAgcy.Text) = "" Then
            MsgBox("Recovering agency required!", MsgBoxStyle.Exclamation)
            Exit Sub        'Have to have an agency
        End If
        If Trim$(txtPid.Text) = "" Then
            MsgBox("PID required!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If Trim$(txtNewLat.Text) = "" Then
            MsgBox("Latitiude of mark required!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If Trim$(txtNewLon.Text) = "" Then
            MsgBox("Longitude of mark required!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' DecPrec is taken from the latitude as typed; a value of zero or less skips the whole
        ' write block, and the method then just reaches ClearAform with nothing appended.
        DecPrec = NumDec(txtNewLat.Text, True)
        If DecPrec > 0 Then                     'If the new data is filled in check the precision of the data and
            'the style (DDMMSS or DDMMmmm)

            If rbDDMMmmm.Checked Then       'If they chose the DDMMmmm style
                'Lat and lon must both be DDMMmmm
                If Pattern(txtNewLat.Text) <> "DDDD.DDD" Then
                    MsgBox("Invalid latitude." & vbNewLine & "Must be DDMM.mmm", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                If Pattern(txtNewLon.Text) <> "DDDDD.DDD" Then
                    MsgBox("Invalid longitude." & vbNewLine & "Must be DDDMM.mmm", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                ' In DDMM.mmm mode there is no precision-match check; both values are converted by
                ' DMToDMS, and the HH1/HH2 choice below is made on the converted latitude.
                strNewLat = DMToDMS(Trim$(txtNewLat.Text))
                strNewLongt = DMToDMS(Trim$(txtNewLon.Text))

                ' Guarantees the longitude starts with 0 or 1, e.g. a converted "771234.5" becomes
                ' "0771234.5", while "1224510.2" is left as is.
                If Strings.Left(strNewLongt, 1) <> "0" And Strings.Left(strNewLongt, 1) <> "1" Then strNewLongt = "0" & strNewLongt
            Else    'Entered in DMS format
                ' DMS mode accepts one or two decimals: latitude is six digits before the point
                ' and longitude seven, so "384512.3" and "0771234.56" both pass the shape tests.
                If Pattern(txtNewLat.Text) <> "DDDDDD.DD" And Pattern(txtNewLat.Text) <> "DDDDDD.D" Then
                    MsgBox("Invalid latitude." & vbNewLine & "Must be DDMMSS.s or DDMMSS.ss", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                If Pattern(txtNewLon.Text) <> "DDDDDDD.DD" And Pattern(txtNewLon.Text) <> "DDDDDDD.D" Then
                    MsgBox("Invalid longitude." & vbNewLine & "Must be DDDMMSS.s or DDDMMSS.ss", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                ' Precision must match across the pair, so "384512.3" with "0771234.56" is
                ' rejected even though each value has a valid shape on its own.
                If NumDec(txtNewLat.Text, True) <> NumDec(txtNewLon.Text, True) Then
                    MsgBox("Latitude precision does not match longitude precision.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                strNewLat = Trim$(Me.txtNewLat.Text)
                strNewLongt = Trim$(Me.txtNewLon.Text)
            End If

            ' The agency is remembered only once validation passes, and Load reads it back on the
            ' next open; Tag becomes "Okay" at the same point.
            SaveSetting(My.Application.Info.Title, "Settings", "RecAgcy", cboAgcy.Text)
            Me.Tag = "Okay"

            ' Two decimals on the stored latitude produce the code HH1 and anything else produces
            ' HH2, e.g. "384512.34" gives HH1 and "384512.3" gives HH2.
            If NumDec(strNewLat, True) = 2 Then
                strHP = "HH1"
            Else
                strHP = "HH2"
            End If

            'Always have to write a record as at least the HH position
            strPairLine = Me.txtPid.Text & "|" & Me.txtDesignation.Text & "|" & _
                          Me.txtHemi1.Text & strNewLat & "|" & Me.txtHemi2.Text & strNewLongt & "|" & strHP & _
                          "|" & Fmt3(Me.cboAgcy.Text, 6)

            ' The record is PID|designation|hemisphere+lat|hemisphere+lon|HH code|agency via Fmt3,
            ' e.g. "AB1234|STN|N384512.34|W0771234.56|HH1|…"; Append mode keeps earlier saves in
            ' the file.
            lngFNum = FreeFile()
            FileOpen(lngFNum, gblAppDataFolder & "HHFile.txt", OpenMode.Append)
            'Set up a PrintLine so a carriage return is added on the end of strPairLine
            PrintLine(lngFNum, strPairLine)
            FileClose(lngFNum)
            'Now update any other parts of the description, if required

            If Trim$(Me.txtDesignation.Text) <> "" And Trim$(Me.txtDesignation.Text) <> Trim(RemNull(Desc.Designation)) Then
                ' Desc is updated before the line is appended, so saving the same value again
                ' compares equal and writes nothing; a blank box never overwrites a stored value.
                Desc.Designation = Trim$(Me.txtDesignation.Text)
                FileOpen(lngFNum, gblAppDataFolder & "DNFile.txt", OpenMode.Append)
                ' The same file number is reused for each file, since it is free again after each
                ' FileClose; UID passes through Val and an eight-digit pad, so "123" is written as
                ' "00000123".
                PrintLine(lngFNum, Desc.Pid & "|" & Format(Val(Desc.UID), "00000000") & "|" & Trim$(Me.txtDesignation.Text))
                FileClose(lngFNum)
            End If

            If Trim$(Me.txtStamping.Text) <> "" And Trim$(Me.txtStamping.Text) <> Trim(RemNull(Desc.Stamping)) Then
                Desc.Stamping = Trim$(Me.txtStamping.Text)
                FileOpen(lngFNum, gblAppDataFolder & "STFile.txt", OpenMode.Append)
                PrintLine(lngFNum, Desc.Pid & "|" & Format(Val(Desc.UID), "00000000") & "|" & Trim$(Me.txtStamping.Text))
                FileClose(lngFNum)
            End If

            If Trim$(Me.txtLogo.Text) <> "" And Trim$(Me.txtLogo.Text) <> Trim(RemNull(Desc.LogoAgcyCode)) Then
                Desc.LogoAgcyCode = Trim$(Me.txtLogo.Text)
                FileOpen(lngFNum, gblAppDataFolder & "LCFile.txt", OpenMode.Append)
                PrintLine(lngFNum, Desc.Pid & "|" & Format(Val(Desc.UID), "00000000") & "|" & Trim$(Me.txtLogo.Text))
                FileClose(lngFNum)
            End If

            If Trim$(Me.txtMkType.Text) <> "" And Trim$(Me.txtMkType.Text) <> Trim(RemNull(Desc.SurfMkr)) Then
                Desc.SurfMkr = Trim$(Me.txtMkType.Text)
                FileOpen(lngFNum, gblAppDataFolder & "MTFile.txt", OpenMode.Append)
                PrintLine(lngFNum, Desc.Pid & "|" & Format(Val(Desc.UID), "00000000") & "|" & Trim$(Me.txtMkType.Text))
                FileClose(lngFNum)
            End If

            If Trim$(Me.txtSetClass.Text) <> "" And Trim$(Me.txtSetClass.Text) <> Trim(RemNull(Desc.SurfSet)) Then
                Desc.SurfSet = Trim$(Me.txtSetClass.Text)
                FileOpen(lngFNum, gblAppDataFolder & "SCFile.txt", OpenMode.Append)
                ' Print leaves the line open so that PrintLine adds the class and the setting
                ' phrase to the same record, giving PID|UID|class|phrase with a single line
                ' ending.
                Print(lngFNum, Desc.Pid & "|" & Format(Val(Desc.UID), "00000000") & "|")
                PrintLine(lngFNum, Trim$(Me.txtSetClass.Text) & "|" & Trim$(Me.txtSetPhrase.Text))
                FileClose(lngFNum)
            End If

        End If  'Either some lines written or selected the exit key which did not write anything

        strPairLine = ""
        ' This line is reached both after a successful write and when DecPrec was not positive;
        ' validation failures return earlier and leave the entries on the form.
        ClearAform(Me, True)
        Exit Sub

ErrorHandler:
        ' FileClose with no argument closes every file opened through FileOpen, so whichever
        ' append was in progress when the error occurred is released.
        FileClose()
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Cancel hides the form rather than closing it, so the same instance and its cached listing
    ''' table can be shown again.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ClearAform(Me, True)
        ' Tag is cleared here, while Save sets it to "Okay" after validation; the last action
        ' taken decides what Tag holds when the form is hidden.
        Me.Tag = ""
        Me.Hide()         'Do not use Me.Close as the module will throw 'disposed object' error
    End Sub

    Private Sub txtPid_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPid.KeyPress
        CheckKeyPress(e, 3) 'ALN, no hyphen, forced uppercase
    End Sub

    Private Sub cboAgcy_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboAgcy.KeyPress
        CheckKeyPress(e, 8)
    End Sub

    Private Sub btnChild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChild.Click
        Dim strPID As String = "", strOut As String = "", arrStr As String() = Nothing, strError As String = ""
        ReDim arrStr(0)
        On Error GoTo ErrorHandler

        strPID = Me.txtPid.Text
        If Not (isValidPID(strPID)) Then Exit Sub

        ' GetChildren fills arrStr, which is then shown one PID per line; when strError is set,
        ' the handler shows Err.Description together with strError.
        GetChildren(strPID, arrStr, gblTimeOut, strError)
        strOut = Join(arrStr, vbNewLine)

        If strError = "" Then
            MsgBox("Child PIDs: " & vbNewLine & strOut)
        Else
            GoTo ErrorHandler
        End If
        Exit Sub

ErrorHandler:
        MsgBox(Err.Description & vbNewLine & strError)

    End Sub

    ''' <summary>
    ''' Builds a one-point KML file for the mark and hands it to the shell, preferring the newly
    ''' entered position and falling back to the record position when the new latitude is empty.
    ''' </summary>
    Private Sub btnGoogleEarth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoogleEarth.Click
        Dim strFN As String = "", iFNum As Integer, arrSym() As String, strMPath As String = "", strError As String = ""
        Dim dblLatRad As Double, dblLonRad As Double, dblLat As Double, dblLon As Double
        Dim strDir As String = "", strDist As String = ""
        Dim strHemi1 As String = "", strHemi2 As String = "", strLat As String = "", strLon As String = ""
        Dim strMsgText As String = ""

        ReDim arrSym(5)

        On Error GoTo ErrorHandler

        'First make sure mark has coords and is not obs
        If isValidPID(txtPid.Text) Then
            ' Desc is cleared and reloaded for the PID in the box, so the placemark's description
            ' fields come from the current record and not from values edited on the form.
            ClearDescVariable()
            GetMkData(txtPid.Text, strError)
            If strError = "" Then
                'Check to see if the new HH position is filled in

            Else
                GoTo ErrorHandler
            End If
        Else
            strError = "Invalid PID"
            GoTo ErrorHandler
        End If

        ' Only the latitude box is tested to choose the source; in DDMM.mmm mode both boxes are
        ' shape-checked, and a bad longitude message replaces a bad latitude message.
        If txtNewLat.Text <> "" Then
            If rbDDMMmmm.Checked Then
                'Check format for new Latitude
                If Pattern(txtNewLat.Text) <> "DDDD.DDD" Then strError = "Invalid latitude." & vbNewLine & "Must be DDMM.mmm"
                If Pattern(txtNewLon.Text) <> "DDDDD.DDD" Then strError = "Invalid longitude." & vbNewLine & "Must be DDDMM.mmm"
                If strError <> "" Then GoTo ErrorHandler

                strLat = DMToDMS(Trim$(txtNewLat.Text))
                strLon = DMToDMS(Trim$(txtNewLon.Text))
            Else
                strLat = Trim$(txtNewLat.Text)
                strLon = Trim$(txtNewLon.Text)
            End If
        Else
            ' When both new and record latitude are empty, strLat and strLon stay empty strings
            ' and are passed on as such.
            If txtIDBLat.Text <> "" Then
                strLat = txtIDBLat.Text
                strLon = txtIDBLon.Text
            End If
        End If
        If strError <> "" Then GoTo ErrorHandler

        ' Blank hemisphere boxes are filled with N and W on the form itself, so these defaults
        ' stay visible after the click.
        If Trim$(txtHemi1.Text) = "" Then txtHemi1.Text = "N"
        If Trim$(txtHemi2.Text) = "" Then txtHemi2.Text = "W"
        strHemi1 = txtHemi1.Text
        strHemi2 = txtHemi2.Text

        strMPath = gblAppDataFolder & "DsData.kml"
        iFNum = FreeFile()
        ' OpenMode.Output replaces any earlier DsData.kml, so each click writes a file holding
        ' only this one point.
        FileOpen(iFNum, strMPath, OpenMode.Output)      'Open file for writing
        GoogleHdr(iFNum)        'Print kml header line

        'Convert to decimal degrees assigning sign 
        dblLatRad = DMSToRad(strLat)
        dblLonRad = DMSToRad(strLon)
        ' Hemisphere gives the sign: S makes latitude negative and W makes longitude negative, so
        ' a W longitude of 77.2 degrees becomes -77.2.
        dblLat = RadToDeg(dblLatRad)
        If strHemi1 = "S" Then dblLat = -dblLat
        dblLon = RadToDeg(dblLonRad)
        If strHemi2 = "W" Then dblLon = -dblLon

        ' The view is centred on the point, with 250 as the first value after the coordinates and
        ' zeros for the last two.
        GoogleLookAt(iFNum, dblLat, dblLon, 250.0#, 0.0#, 0.0#)

        If strError <> "" Then GoTo ErrorHandler
        strMsgText = "Place Point In Google Earth"
        GooglePlacePt(iFNum, Me.txtDesignation.Text, Desc.Pid, Me.txtDesignation.Text, strHemi1, strLat, strHemi2, strLon, "", Desc.HOrder, Desc.VOrder, Desc.VSource, "Both", "", arrSym, Desc.SurfMkr, Desc.SurfSet, Desc.Stamping, Desc.StabOver, Desc.Condition, "", strDist, Desc.VMNum, strError)
        If strError <> "" Then GoTo ErrorHandler

        ' These closing tags must follow the placemark and come before FileClose, or the file is
        ' left without its document and kml end tags.
        PrintLine(iFNum, "</Document>")
        PrintLine(iFNum, "</kml>")
        FileClose(iFNum)

        strMsgText = "Start Google Earth"
        strDir = System.IO.Path.GetDirectoryName(strMPath)
        strFN = System.IO.Path.GetFileName(strMPath)
        ' ShellExecute with "open" runs whatever program is registered for .kml, with the file's
        ' folder as the working directory.
        ShellExecute(Me.Handle.ToInt32, "open", strFN, Nothing, strDir, SW_SHOWNORMAL)
        Exit Sub

ErrorHandler:
        FileClose()
        MsgBox(Err.Description & vbNewLine & strError)
    End Sub

    ''' <summary>
    ''' Neighbour lookup uses the new coordinates when both boxes are filled, converting DDMM.mmm
    ''' first; otherwise empty strings go to GetNeighbor.
    ''' </summary>
    Private Sub btnNbr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNbr.Click
        Dim arrNbrs() As String, strError As String = "", frmNeighbor As frmEdit, intI As Integer, intUBound As Integer
        Dim strLat As String = "", strLon As String = "", strLines As String = ""

        On Error GoTo ErrorHandler
        ReDim arrNbrs(0)
        If Trim$(Me.txtNewLat.Text) <> "" And Trim$(Me.txtNewLon.Text) <> "" Then
            If rbDDMMmmm.Checked Then
                'Check format the same on both coords
                If Pattern(Me.txtNewLat.Text) <> "DDDD.DDD" Then strError = "Invalid latitude." & vbNewLine & "Must be DDMM.mmm"
                If Pattern(Me.txtNewLon.Text) <> "DDDDD.DDD" Then strError = "Invalid longitude." & vbNewLine & "Must be DDDMM.mmm"
                If strError <> "" Then GoTo ErrorHandler
                strLat = DMToDMS(Trim$(Me.txtNewLat.Text))
                strLon = DMToDMS(Trim$(Me.txtNewLon.Text))
            Else
                strLat = Trim$(Me.txtNewLat.Text)
                strLon = Trim$(Me.txtNewLon.Text)
            End If
        End If
        GetNeighbor(strLat, strLon, arrNbrs, gblTimeOut, strError)
        If strError <> "" Then GoTo ErrorHandler
        'If no neighbors then nothing will display!!
        'Trim off elevation
        For intI = LBound(arrNbrs) To UBound(arrNbrs)
            ' Each row keeps characters 1–7, 24–53 and 101–131 and ends with "|"; the comment
            ' above calls the dropped columns elevation.
            arrNbrs(intI) = Strings.Left(arrNbrs(intI), 7) & Mid$(arrNbrs(intI), 24, 30) & Mid$(arrNbrs(intI), 101, 31) & "|"
        Next intI
        intUBound = UBound(arrNbrs)

        strLines = Join(arrNbrs, vbNewLine)
        frmNeighbor = New frmEdit
        frmNeighbor.WindowState = FormWindowState.Normal        'Load always assigns default location to top left regardless of where it was before unload
        If frmNeighbor.WindowState = FormWindowState.Normal Then
            ' Height is 15 pixels per row, e.g. 20 neighbours give 300, capped at the primary
            ' screen's height; the form is always placed at the top edge.
            If Screen.PrimaryScreen.Bounds.Height > (intUBound + 1) * 15 Then       'Window to the number of neighbors unless we run out of screen height
                frmNeighbor.Height = (intUBound + 1) * 15
                frmNeighbor.Top = 0     'Always display on first monitor
            Else
                frmNeighbor.Height = Screen.PrimaryScreen.Bounds.Height
                frmNeighbor.Top = 0
            End If
        End If

        With frmNeighbor
            .txtEdit.Text = strLines
            .EditFileMode = "View"
            .EditFileName = ""
            ' The text is shown in View mode with no file name and ChangesNotSaved false, and
            ' ShowDialog blocks until the viewer is closed.
            If .WindowState = FormWindowState.Normal Then .Width = 689
            .ChangesNotSaved = False
            frmNeighbor.ShowDialog()
        End With

        Exit Sub

ErrorHandler:
        FileClose()
        MsgBox(Err.Description & vbNewLine & strError)
    End Sub

    ''' <summary>
    ''' The parent's PID is looked up and shown in a message; a lookup error goes to the shared
    ''' handler.
    ''' </summary>
    Private Sub btnParentPID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnParentPID.Click
        Dim strError As String = "", strParent As String = "", strPID As String = ""

        On Error GoTo ErrorHandler
        strPID = Me.txtPid.Text
        If Not (isValidPID(strPID)) Then Exit Sub

        GetParent(strPID, strParent, gblTimeOut, strError)
        If strError = "" Then
            MsgBox("Parent PID: " & strParent)
        Else
            GoTo ErrorHandler
        End If
        Exit Sub

ErrorHandler:
        FileClose()
        MsgBox(Err.Description & vbNewLine & strError)
    End Sub

    ''' <summary>
    ''' Fills the new position from the parent's box score: the parent PID is found first, then its
    ''' box-score text is searched for this mark's row.
    ''' </summary>
    Private Sub btnPosRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPosRM.Click
        Dim strError As String = "", arrBoxScr() As String = Nothing, intI As Integer, strBoxScr As String = ""
        Dim intPtr As Integer, strParent As String = "", strPID As String = ""

        On Error GoTo ErrorHandler
        strPID = Me.txtPid.Text
        If Not (isValidPID(strPID)) Then Exit Sub
        GetParent(strPID, strParent, gblTimeOut, strError)
        If strError <> "" Then GoTo ErrorHandler
        HHFromBoxScore(strParent, strBoxScr, gblTimeOut, strError)
        If strError <> "" Then GoTo ErrorHandler
        'Load the possible values into the fields.. if the HH row is identified.
        strBoxScr = Replace$(strBoxScr, vbNewLine, "|")
        ' InStr is a quick test for any substring hit; only a token exactly equal to the PID sets
        ' the fields below.
        intPtr = InStr(1, strBoxScr, strPID)
        If intPtr > 0 Then
            ' With line breaks turned into "|", the whole score becomes one flat token list, so
            ' the row's fields follow the PID token in order.
            arrBoxScr = Split(strBoxScr, "|")
            For intI = LBound(arrBoxScr) To UBound(arrBoxScr)
                If arrBoxScr(intI) = strPID Then
                    rbDDMMSSs.Checked = True
                    ' The latitude and longitude are taken from the second and third tokens after
                    ' the PID, and Mid$ from 2 drops the first character, e.g. "N384512.34"
                    ' becomes "384512.34"; DDMMSS.s mode is selected first to match that format.
                    txtNewLat.Text = Mid$(arrBoxScr(intI + 2), 2)
                    txtNewLon.Text = Mid$(arrBoxScr(intI + 3), 2)
                    Exit For
                End If
            Next intI
        End If
        Exit Sub

ErrorHandler:
        FileClose()
        MsgBox(Err.Description & vbNewLine & strError, MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Fetches the description page for this mark or its parent and turns its table cells into
    ''' plain text for a read-only viewer.
    ''' </summary>
    Private Sub btnRecHist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecHist.Click
        Dim arrData() As String, strError As String = "", intI As Integer, strRecTxt As String = "", strHisPg As String = ""
        Dim strdata As String = "", strHPID As String = ""

        On Error GoTo ErrorHandler
        GetParent(Me.txtPid.Text, strHPID, gblTimeOut, strError)
        ' Any error from the parent lookup is discarded, so a failed lookup just behaves as a mark
        ' with no parent.
        strError = ""
        If isValidPID(Me.txtPid.Text) Then
            'If the HPid is not null then ask if want to get it's recovery
            If strHPID <> "" Then
                If MsgBox("Get the parent's text?", MsgBoxStyle.YesNo, "Text") = MsgBoxResult.Yes Then
                    strHisPg = "http://www.ngs.noaa.gov/CORS-Proxy/piddesc/getdesc?pid=" & strHPID
                Else
                    strHisPg = "http://www.ngs.noaa.gov/CORS-Proxy/piddesc/getdesc?pid=" & Me.txtPid.Text
                End If
            Else
                strHisPg = "http://www.ngs.noaa.gov/CORS-Proxy/piddesc/getdesc?pid=" & Me.txtPid.Text
            End If

            ' GetIntData puts the page into strdata, passing 3 after the timeout; a reported error
            ' skips the display.
            GetIntData(strHisPg, strdata, gblTimeOut, 3, strError)

            If strError <> "" Then GoTo ErrorHandler
            'Get the last recovery from the recovery table
            strdata = UCase(strdata)
            ' Upper-casing first lets the tag searches match either case; element 0, the text
            ' before the first cell, is left out of the join.
            arrData = Split(strdata, "<TD>")
            For intI = 1 To UBound(arrData)
                strRecTxt = strRecTxt & arrData(intI)
            Next intI
            ' The order matters: row ends and line breaks become "|", "| " is collapsed, cell ends
            ' become tabs, HTML codes are removed, and only then does each "|" become a blank
            ' line.
            strRecTxt = Replace$(strRecTxt, "</TD></TR>", "|")
            If InStr(strRecTxt, vbNewLine) > 0 Then
                strRecTxt = Replace$(strRecTxt, vbNewLine, "|")
            Else
                strRecTxt = Replace$(strRecTxt, vbLf, "|")
            End If
            strRecTxt = Replace$(strRecTxt, "| ", "|")
            strRecTxt = Replace$(strRecTxt, "</TD>", vbTab)
            strRecTxt = RemoveHtmlCodes(strRecTxt)
            strRecTxt = Replace$(strRecTxt, "|", vbNewLine & vbNewLine)
            'fill a rich text window and display it
            With frmEdit
                .Text = "Recovery Text:"
                If strHPID <> "" Then
                    .Text = "Recovery Text for Parent (" & strHPID & "):"
                Else
                    .Text = "Recovery Text:"
                End If
                .txtEdit.Text = strRecTxt
                .EditFileMode = "View"
                .EditFileName = ""
                .ShowDialog()
            End With

            'Needs to be unloaded as form was dynamically created
            If IsFormLoaded("frmEdit") Then
                ' The shared frmEdit instance is closed and released after viewing, so the next
                ' use starts from a new form.
                frmEdit.Close()
                frmEdit = Nothing
            End If

        End If
        Exit Sub

ErrorHandler:
        FileClose()
        MsgBox(Err.Description & vbNewLine & strError)
    End Sub

    ''' <summary>
    ''' Position is stored under Top/Left or Top2/Left2 depending on gblMonitors, and is saved only
    ''' while the window is in its normal state.
    ''' </summary>
    Private Sub dlgLatLonHH_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Window has a weird value for Top and Left when it is minimized which causes this form to display off the screen
        If Me.WindowState = FormWindowState.Normal Then
            ' Negative positions are not saved. Top2 and Left2 are written when gblMonitors is 2,
            ' matching the keys Load reads.
            If gblMonitors = 2 Then
                If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top2", Me.Top.ToString)
                If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left2", Me.Left.ToString)
            Else
                If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top", Me.Top.ToString)
                If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left", Me.Left.ToString)
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets a failed or unparsable position setting leave the form where it
    ''' was instead of stopping Load.
    ''' </summary>
    Private Sub dlgLatLonHH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strError As String = ""
        On Error Resume Next
        'Window size and position
        If Me.WindowState = FormWindowState.Normal Then
            ' Missing keys default to "0", which places the form at the top-left corner.
            If gblMonitors = 2 Then     'Multiple monitors
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top2", "0")))
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left2", "0")))
            Else
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top", "0")))
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left", "0")))
            End If
        End If

        'Window is out of viewable screen area
        If Me.Top > 768 Then Me.Top = 0
        ' Together with the Top check above, this pulls the form back to 0 when a stored position
        ' lies beyond 1024 by 768.
        If Me.Left > 1024 Then Me.Left = 0

        Me.Icon = frmMain.Icon      'The form created from clone wizard does not come with the icon
        cboAgcy.Items.Clear()
        LoadComboPart(SupportFilePath & "Contrib.dat", cboAgcy, 2, 6, strError)
        If strError <> "" Then
            MsgBox(Err.Description & vbNewLine & strError)
            Exit Sub
        End If

        ' The stored agency is cut to six characters, the same limit cboAgcy_Leave applies to
        ' typed input; the default is used when no setting has been stored yet.
        cboAgcy.Text = Strings.Left(GetSetting(My.Application.Info.Title, "Settings", "RecAgcy", "GEOCAC"), 6)
        ' Setting Checked raises the CheckedChanged handlers, which may reseed the new-position
        ' boxes from Desc or the record boxes.
        rbDDMMmmm.Checked = CBool(GetSetting(My.Application.Info.Title, "Settings", "PosFormat", CStr(True)))
        rbDDMMSSs.Checked = Not (rbDDMMmmm.Checked)     'Set other button to false always

        'Change the Stamping and Logo textboxes to white so they look like they are editable
        'Limit the out of office version to only get HH position
        If frmMain.blnInHouse Then
            ' Only the in-house mode makes the description fields editable; otherwise only the
            ' agency, PID and position can be typed.
            txtDesignation.ReadOnly = False
            txtDesignation.BackColor = Color.White
            txtMkType.ReadOnly = False
            txtMkType.BackColor = Color.White
            txtSetClass.ReadOnly = False
            txtSetClass.BackColor = Color.White
            txtLogo.ReadOnly = False
            txtLogo.BackColor = Color.White
            txtSetPhrase.ReadOnly = False
            txtSetPhrase.BackColor = Color.White
            txtStamping.ReadOnly = False
            txtStamping.BackColor = Color.White
        End If

        With ToolTip1
            .SetToolTip(cboAgcy, "Submitting agency symbol")
            .SetToolTip(btnChild, "Children (RM, AZ) of mark")
            .SetToolTip(btnClear, "Clear all entries")
            .SetToolTip(btnClose, "Close this window and send saved data")
            .SetToolTip(btnGoogleEarth, "Display this point in Google Earth")
            .SetToolTip(btnNbr, "Display a list of neighboring marks")
            .SetToolTip(btnParentPID, "Display RM or AZ parent station")
            .SetToolTip(btnPosRM, "Compute the position from the Parent box score")
            .SetToolTip(btnRecHist, "Display recovery history for mark")
            .SetToolTip(btnSave, "Save data and clear window")
            .SetToolTip(txtCounty, "County were the mark is located")
            .SetToolTip(txtDesignation, "Name of mark")
            .SetToolTip(txtHemi1, "N-North, S-South")
            .SetToolTip(txtHemi2, "E-East, W-West")
            .SetToolTip(txtIDBLat, "Latitude of record")
            .SetToolTip(txtIDBLon, "Longitude of record")
            .SetToolTip(txtLogo, "LOGO displayed on disk or LOGO cap")
            .SetToolTip(txtMkType, "Type of Disk/Rod/Landmark/Other")
            .SetToolTip(txtNewLat, "HH GPS latitude")
            .SetToolTip(txtNewLon, "HH GPS longitude")
            .SetToolTip(txtPid, "Permanent identifier")
            .SetToolTip(txtSetClass, "Setting class")
            .SetToolTip(txtStamping, "Stamping on mark")
            .SetToolTip(txtState, "State where mark is located")
        End With

        ' ClearAform is called with False here and by the Clear button, while Save and Cancel call
        ' it with True.
        ClearAform(Me, False)
    End Sub

    ''' <summary>
    ''' The agency is cut to six characters when focus leaves the box, matching the width used when
    ''' the setting is loaded.
    ''' </summary>
    Private Sub cboAgcy_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAgcy.Leave
        cboAgcy.Text = Strings.Left(cboAgcy.Text, 6)
    End Sub

    Private Sub rbDDMMmmm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDDMMmmm.CheckedChanged
        'Convert the IDB coords to DDMM.mmm
        If rbDDMMmmm.Checked Then
            ' Seeds the box with degrees and whole minutes plus a point, e.g. "384512.34" becomes
            ' "3845." and "0771234.56" becomes "07712.", so the user types only the decimal
            ' minutes.
            Me.txtNewLat.Text = Strings.Left(Desc.Latitude, 4) & "."
            Me.txtNewLon.Text = Strings.Left(Desc.Longitude, 5) & "."
        End If
    End Sub

    Private Sub rbDDMMSSs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDDMMSSs.CheckedChanged
        'Convert from DDMM.mmm to DDMMSS.s
        If rbDDMMSSs.Checked Then
            ' Seeds from the record boxes, e.g. "384512.34" becomes "384512" and "0771234.56"
            ' becomes "0771234", leaving the decimals to be typed.
            Me.txtNewLat.Text = Strings.Left(Me.txtIDBLat.Text, 6)
            Me.txtNewLon.Text = Strings.Left(Me.txtIDBLon.Text, 7)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both coordinate boxes, so latitude and longitude follow the same key
    ''' rules.
    ''' </summary>
    Private Sub txtNewLat_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewLat.KeyPress, txtNewLon.KeyPress
        CheckKeyPress(e, 5) 'AN, forced uppercase
    End Sub

    ''' <summary>
    ''' Moving the caret to the end after a click keeps typing appended to the seeded prefix.
    ''' </summary>
    Private Sub txtNewLat_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtNewLat.MouseUp
        'Keep cursor at end of field
        Me.txtNewLat.SelectionStart = Len(txtNewLat.Text)
    End Sub

    Private Sub txtNewLon_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtNewLon.MouseUp
        'Keep cursor at end of field
        Me.txtNewLon.SelectionStart = Len(Me.txtNewLon.Text)
    End Sub

    ''' <summary>
    ''' Loads the mark when focus leaves the PID box; Leave fires before Validating in WinForms, so
    ''' this handler does its own isValidPID check.
    ''' </summary>
    Private Sub txtPid_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPid.Leave
        ' The Static value survives between calls and is set only after a successful load, so a
        ' failed lookup is retried on the next Leave.
        Static strOldPID As String = ""
        Dim strError As String = "", strPid As String = "", strGpid As String = ""

        On Error GoTo ErrorHandler
        strPid = Trim$(txtPid.Text)
        If strPid = "" Then Exit Sub    'field hasn't been filled in
        If strPid = strOldPID Then Exit Sub 'field hasn't changed since last time here
        If Not (isValidPID(strPid)) Then Exit Sub

        ClearDescVariable()

        ' Offline, the listing table is read once with FTA; if that fails, the flag stays False
        ' and the next Leave tries FTA again.
        If blnWorkOffline Then
            'Load the listing table if not already loaded.. it is used over and over but should only be loaded once in offline mode
            If Not blnarrDShtLoaded Then
                FTA(frmMain.DatFile, arrDSht, strGpid, strError)
                If strError = "" Then blnarrDShtLoaded = True
            End If
            'Was loaded last time so call it directly
            If blnarrDShtLoaded Then
                GetDsht(txtPid.Text, arrDSht, 1, True, True, True, True, strError)
                If strError <> "" Then GoTo ErrorHandler
            Else
                ' The array is reset to a single empty element before reporting, so no partial
                ' table is left in place.
                ReDim arrDSht(0)
                GoTo ErrorHandler
            End If
        Else
            ' Online, GetMkData fills Desc for the PID; an error skips filling the fields and
            ' keeps strOldPID unchanged.
            GetMkData(txtPid.Text, strError)
            If strError <> "" Then GoTo ErrorHandler
        End If

        ' The fields are filled from Desc with RemNull and Trim$, and the new-position group is
        ' then hidden when HSource is "A".
        txtDesignation.Text = Trim$(RemNull(Desc.Designation))
        txtIDBLat.Text = Trim$(RemNull(Desc.Latitude))
        txtHemi1.Text = Desc.Hemi1
        txtIDBLon.Text = Trim$(RemNull(Desc.Longitude))
        txtHemi2.Text = Desc.Hemi2
        txtState.Text = Desc.State
        txtCounty.Text = Trim$(RemNull(Desc.County))
        txtMkType.Text = Trim$(RemNull(Desc.SurfMkr))
        txtSetClass.Text = Trim$(RemNull(Desc.SurfSet))
        txtLogo.Text = Trim$(RemNull(Desc.LogoAgcyCode))
        txtStamping.Text = Trim$(RemNull(Desc.Stamping))

        'Report this position of mark only if it is GPS observed
        If Desc.HSource = "A" Then gbNewHHPos.Visible = False Else gbNewHHPos.Visible = True

        ' Seeds the new position in the current format, e.g. "384512.34" becomes "3845." in
        ' DDMM.mmm mode or "384512" in DDMMSS mode.
        If rbDDMMmmm.Checked Then
            txtNewLat.Text = Strings.Left(Desc.Latitude, 4) & "."      'Format to DDMM.mmm
            txtNewLon.Text = Strings.Left(Desc.Longitude, 5) & "."      'Format to DDMM.mmm
        Else
            'Default to DDMMSS
            txtNewLat.Text = Strings.Left(Desc.Latitude, 6)        'Format to DDMMSS
            txtNewLon.Text = Strings.Left(Desc.Longitude, 7)        'Format to DDMMSS
        End If
        strOldPID = strPid

        Exit Sub

ErrorHandler:
        FileClose()
        MsgBox(Err.Description & vbNewLine & strError)
    End Sub

    ''' <summary>
    ''' An empty PID is allowed to lose focus, while a non-empty invalid PID cancels the change so
    ''' focus stays in the box.
    ''' </summary>
    Private Sub txtPid_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPid.Validating
        If Trim$(txtPid.Text) = "" Then
            e.Cancel = False
        ElseIf (isValidPID(Trim$(txtPid.Text))) Then
            e.Cancel = False
        Else
            e.Cancel = True
            MsgBox("Invalid PID!")
        End If

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ClearAform(Me, False)
    End Sub

    ''' <summary>
    ''' Filters designation keys: Enter moves to the next control, space and + - . / = and digits
    ''' pass, lower-case letters are raised to upper case, and any other key beeps and is dropped.
    ''' </summary>
    Private Sub txtDesignation_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesignation.KeyPress
        Dim temp As Integer

        temp = Asc(e.KeyChar)

        Select Case temp
            Case 8, 0   'Back Space or Control chars
            Case 13
                SendKeys.Send("{tab}")
                temp = 0
            ' These codes are space, plus, hyphen, period, slash and equals, which are allowed
            ' unchanged.
            Case 32, 43, 45, 46, 47, 61
            Case 48 To 57
                '0 - 9
            Case 65 To 90       'A - Z
            ' Subtracting 32 maps ASCII lower case to upper case, e.g. 97 ('a') becomes 65 ('A').
            Case 97 To 122      'a - z to A - Z
                temp = temp - 32
            Case Else 'weird
                Beep()
                temp = 0
        End Select

        ' A code of 0 marks a suppressed key: Handled stops the box from inserting it, which
        ' covers Enter and rejected keys.
        e.KeyChar = Chr(temp)
        If temp = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Same rules as the designation filter, with space grouped with the pass-through control
    ''' codes; On Error Resume Next keeps a failure from interrupting typing.
    ''' </summary>
    Private Sub txtStamping_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStamping.KeyPress
        Dim temp As Integer
        On Error Resume Next

        temp = Asc(e.KeyChar)

        Select Case temp
            Case 8, 0, 32   'Back Space or Control chars
            Case 13
                SendKeys.Send("{tab}")
                temp = 0
            Case 43, 45, 46, 47, 61
            Case 48 To 57
                '0 - 9
            Case 65 To 90       'A - Z
            Case 97 To 122      'a - z
                temp = temp - 32
            Case Else 'weird
                Beep()
                temp = 0
        End Select

        e.KeyChar = Chr(temp)
        If temp = 0 Then e.Handled = True
    End Sub

    Private Sub txtSetPhrase_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSetPhrase.KeyPress
        CheckKeyPress(e, 3)
    End Sub

    Private Sub txtLogo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLogo.KeyPress
        CheckKeyPress(e, 3)
    End Sub

    Private Sub txtMkType_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMkType.KeyPress
        CheckKeyPress(e, 3)
    End Sub

    ''' <summary>
    ''' Setting class passes code 1 to CheckKeyPress, while the phrase, logo and marker-type boxes
    ''' pass 3.
    ''' </summary>
    Private Sub txtSetClass_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSetClass.KeyPress
        CheckKeyPress(e, 1)
    End Sub
End Class
