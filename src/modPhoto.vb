' Finds, downloads, shows and renames survey-mark photos, and prepares image files by resizing,
' cropping and adding a caption band. Photo files are matched by their dash-separated names.
' ParsePhotoName and the rename step in ViewPhoto read these names as a PID, a designation with
' underscores for spaces, a view number with an optional direction such as 3NE or a V, and an
' eight-digit date, in that order. ViewPhoto depends on GetPhotoName to pick a local file.
' ViewWebPhoto lists a mark's photos from the web service in frmListings and uses ParsePhotoName
' on the chosen one. File names are appended directly to the shared gblPhotoDir, so it is kept
' ending in a backslash.
Imports System.IO

Module modPhoto

    ''' <summary>
    ''' Fetches the list of a mark's photos from the web service and lets the user pick one in
    ''' frmListings. The pick is downloaded either into gblPhotoDir to keep or into gblAppDataFolder
    ''' as a throwaway copy, then shown modally in frmImage. ErrMsg carries validation, network and
    ''' no-photo messages back to the caller, and an empty strPID stops before any request.
    ''' </summary>
    Sub ViewWebPhoto(ByVal strPID As String, ByVal intTimeOut As Integer, ByRef ErrMsg As String)
        Dim strLine As String, strPath As String, strFileExt As String = ""
        Dim stPhotoData As String = "", Pname As String = ""
        Dim PicDirection As String = "", PicLocation As String, PicOptLoc As String = ""
        Dim i As Short, j As Integer, PicNames() As String
        Dim Pfname As String = "", PKey As Short, NewPicLetter As String = "", NewPicDir As String, PicNewDt As String = ""
        Dim PicFName As String = ""
        Dim PIDPath As String, RemoteFile As String, UserName As String = GetUserName() & "@noaa.gov"
        ' This local frmImage hides the default one, which a photo job may hold hidden or open.
        Dim frmImage As New frmImage

        ' Any runtime error jumps to L1, which closes open files and restores the cursor without
        ' writing ErrMsg.
        On Error GoTo L1
        ' The listbox is shared with other callers, so entries from an earlier list are removed
        ' before this one is built.
        frmListings.lstChoices.Items.Clear()

        If strPID = "" Then
            ErrMsg = "PID Required!"
            Exit Sub
        End If
        PIDPath = "http://www.ngs.noaa.gov/cgi-bin/get_image.prl?PROCESSING=list&PID=" & strPID
        ' ErrMsg is checked right after the request, so a failed fetch stops before any parsing.
        GetIntData(PIDPath, stPhotoData, intTimeOut, 3, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        ' Removing carriage returns before splitting on line feeds makes both CRLF and LF pages
        ' yield one array element per line.
        stPhotoData = Replace(stPhotoData, Chr(13), "")
        PicNames = Split(stPhotoData, Chr(10))
        For i = LBound(PicNames) To UBound(PicNames)
            ' Only lines that open with a table cell link carry a photo; the lowercased first 12
            ' characters are compared, so tag case does not matter.
            If LCase(Left(PicNames(i), 12)) = "<td><a href=" Then
                ' get iid from this line
                PicLocation = Mid(PicNames(i), InStr(1, PicNames(i), "IID=") + 4)
                ' The text after "IID=" ends with the closing quote and bracket of the tag, which
                ' are removed so only the image id remains.
                PicLocation = Replace(PicLocation, Chr(34) & ">", "")
                ' The photo's file name sits as text two lines below the link line and is cut at
                ' the first following tag.
                Pname = PicNames(i + 2)
                Pname = Left(Pname, InStr(1, Pname, "<") - 1)
                ' The selection code below takes the first 50 characters of an item as the name
                ' and everything from column 51 as the id, so Fmt3 must give the name exactly 50
                ' columns.
                Pname = Fmt3(Pname, 50)
                ' Rows with a blank name are skipped, so the empty-list check below counts only
                ' named photos.
                If Trim(Pname) <> "" Then frmListings.lstChoices.Items.Add(Pname & PicLocation)

            End If
        Next i
        If frmListings.lstChoices.Items.Count = 0 Then
            ErrMsg = "No photos for this mark" & vbCrLf & " were found in the NGS IDB!"
            Exit Sub
        End If
        ' The dialog allows 20 pixels per entry plus room for four more. Ten photos give (10 + 4)
        ' * 20 = 280 pixels, and a long list is capped at 40 pixels short of the primary screen
        ' height.
        j = (frmListings.lstChoices.Items.Count + 4) * 20
        If j > Screen.PrimaryScreen.Bounds.Height - 40 Then j = Screen.PrimaryScreen.Bounds.Height - 40 'Withint 40 pixels of screen height
        Cursor.Current = Cursors.Default

        With frmListings
            .lstChoices.SelectionMode = Windows.Forms.SelectionMode.One
            .WindowState = FormWindowState.Normal
            .Width = 528
            .Height = j
            ' Centres the dialog vertically; the fixed width fits the 50-column names plus the
            ' ids.
            .Top = (Screen.PrimaryScreen.Bounds.Height - .Height) \ 2
            .Text = "Select photo to view:" 'Combo Box
            .ShowDialog()
            .WindowState = FormWindowState.Normal
            ' The height is reset after the modal dialog closes, so the next user of frmListings
            ' starts from a small form.
            .Height = 82
        End With
        ' An empty Tag is taken as no selection.
        If frmListings.Tag = "" Then Exit Sub
        Pname = Trim(Left(frmListings.lstChoices.SelectedItem, 50))
        PicLocation = Mid(frmListings.lstChoices.SelectedItem, 51)
        ' The name is reduced to its last path component and "." or ".." is rejected, so the file
        ' is written directly inside the target folder.
        Pname = Path.GetFileName(Pname)
        If Pname = "." Or Pname = ".." Then Exit Sub
        If Trim(Pname) = "" Then Exit Sub
        ' MsgBox returns 6 for Yes and 7 for No. Yes keeps a copy in gblPhotoDir; No downloads to
        ' the application data folder only for viewing.
        PKey = MsgBox("Save photo to hard drive?", MsgBoxStyle.YesNo, "View IDB Photo")
        ' The same id now fetches the image itself, by switching the request from listing to image
        ' processing.
        PIDPath = "http://www.ngs.noaa.gov/cgi-bin/get_image.prl?PROCESSING=get_image&IID=" & PicLocation
        If ErrMsg <> "" Then Exit Sub
        If PKey = 6 Then
            ' When the photo folder is missing, frmDataSet asks the user for one; a failure there
            ' goes to the error exit.
            If Not IO.Directory.Exists(gblPhotoDir) Then
                frmDataSet.GetPhotoDirectory(ErrMsg)
                If ErrMsg <> "" Then GoTo L1
            End If

            ' An existing file with the same name is replaced only after a second Yes.
            If IO.File.Exists(gblPhotoDir & Pname) Then
                PKey = MsgBox("Photo exists on hard drive." & vbCrLf & "Overwrite?", MsgBoxStyle.YesNo, "View Web Photo")
                If PKey = 7 Then Exit Sub
            End If
            FtpDnldFile("anonymous", UserName, PIDPath, gblPhotoDir, Pname, False, ErrMsg)
            ' Success is judged only by whether the file now exists. After a failed transfer
            ' frmImage has no picture but is still shown below.
            If IO.File.Exists(gblPhotoDir & Pname) Then
                frmImage.PicFName = gblPhotoDir & Pname
                frmImage.LoadPic()
            End If
        Else
            FtpDnldFile("anonymous", UserName, PIDPath, gblAppDataFolder, Pname, False, ErrMsg)
            If IO.File.Exists(gblAppDataFolder & Pname) Then
                frmImage.PicFName = gblAppDataFolder & Pname
                frmImage.LoadPic()
            End If
        End If
        ' ParsePhotoName splits the chosen name into designation, view-and-direction and date.
        ' strPID is a ByVal copy here, so any change ParsePhotoName makes to it stays local.
        ParsePhotoName(Pname, strPID, Pfname, PicDirection, PicNewDt)

        With frmImage
            .picDesig = Pfname
            ' PicDirection holds the view part, such as "3NE". Val reads its leading digit as view
            ' number 3, and Mid from 2 keeps "NE" as the direction.
            .PicNumber = Val(PicDirection)
            .PicDate = PicNewDt
            .PicDirection = Mid(PicDirection, 2)
            .ShowDialog()
        End With
        ' Temp.jpg in the application data folder is cleared once the modal viewer has closed.
        If My.Computer.FileSystem.FileExists(gblAppDataFolder & "Temp.jpg") Then
            My.Computer.FileSystem.DeleteFile(gblAppDataFolder & "Temp.jpg")
        End If

        ' The viewing-only download is removed here; a copy saved to gblPhotoDir lives in another
        ' folder and is left in place.
        If My.Computer.FileSystem.FileExists(gblAppDataFolder & Pname) Then
            My.Computer.FileSystem.DeleteFile(gblAppDataFolder & Pname)
        End If
        Exit Sub
L1:
        FileClose()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Shows a locally stored photo of a mark in frmImage, then offers to rename the file into the
    ''' PID-DESIGNATION-view-date form. PhotoNum selects the view; values of 6 and above are named
    ''' as the V view. strDRCode decides whether strMonDate or strRcvrDate is the fallback date.
    ''' </summary>
    Sub ViewPhoto(ByRef strPID As String, ByRef strDesig As String, ByRef PhotoNum As Short, ByRef strDRCode As String,
                  ByRef strMonDate As String, ByRef strRcvrDate As String)
        Dim PicFName As String = "", strMDate As String = "", PicSpecialType As String = ""
        Dim PicDirection As String, PicNewDt As Date
        Dim RenameChk As Boolean, PKey As Short, NewPic As String, NewPicLetter As String = ""
        Dim PicDir As String, PicBrowseFName As String, PicDateTaken As String
        Dim exifLongitude As Double, exifLatitude As Double, exifAltitude As Double, exifBearing As Double
        Dim exifFileDt As Date, exifTakenDt As Date, exifPhotoWd As Integer, exifPhotoHt As Integer
        Dim Arr() As String, ix As Short

        ' Errors jump to L0, which closes open files and shows the error text.
        On Error GoTo L0

        'Find the image in the Image ID Database
        If gblPhotoDir = "" Then
            ' Without a saved photo folder, the folder of DesFile is used. Either way the path
            ' ends in a backslash because file names are appended to it directly.
            gblPhotoDir = Path.GetDirectoryName(DesFile) & "\"
        Else
            If Right(gblPhotoDir, 1) <> "\" Then gblPhotoDir = gblPhotoDir & "\"
        End If


        ' GetPhotoName returns an empty name, a full path, or "?" when the user picked the search
        ' entry from its list.
        GetPhotoName(gblPhotoDir, strPID, strDesig, PhotoNum, PicFName, PicDirection, False, PicSpecialType)
        If Not File.Exists(PicFName) Then

            frmImage.PicDirection = ""

            ' "?" means the user already asked to search, so the Yes/No prompt is skipped and the
            ' Yes result 6 is set directly.
            If PicFName = "?" Then
                PKey = 6
            Else
                PKey = MsgBox("Image file name not found." & vbCrLf & "Search for image?", MsgBoxStyle.YesNo, "View Picture")
            End If

            If PKey = 6 Then
                With frmMain.OFD1
                    .Filter = "Image Files (*.jpg;*.bmp)|*.jpg;*.bmp"
                    .Title = "Find Photo"
                    .InitialDirectory = gblPhotoDir
                    .DefaultExt = "jpg"
                    If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End With
                PicFName = frmMain.OFD1.FileName
                ' The folder of the chosen file becomes gblPhotoDir, so later lookups start there.
                gblPhotoDir = Path.GetDirectoryName(frmMain.OFD1.FileName) & "\"
            End If

        End If
        If File.Exists(PicFName) Then
            frmImage.PicDirection = PicDirection ' this is the key, it is based on the photoname
            ' The eight characters before the last dot are tried as the photo date, as in a name
            ' ending "-3N-" plus eight digits plus ".jpg". ix > 8 keeps the Mid start at 1 or
            ' more.
            ix = InStrRev(PicFName, ".")
            If ix > 8 Then
                PicDateTaken = Mid(PicFName, ix - 8, 8)
                If IsMilDate(PicDateTaken) Then
                    PicNewDt = CnvMilDtToDate(PicDateTaken)
                ElseIf isValidDate(PicDateTaken) Then
                    PicNewDt = CnvDt2(PicDateTaken)
                Else
                    ' Without a date in the name, code "D" selects the monument date and any other
                    ' code the receiver date. An empty value leaves PicNewDt at its default.
                    If strDRCode = "D" Then
                        PicDateTaken = Trim(RemNull(strMonDate))
                    Else
                        PicDateTaken = Trim(RemNull(strRcvrDate))
                    End If
                    If PicDateTaken <> "" Then PicNewDt = CnvDt2(PicDateTaken)
                End If
            Else
                If strDRCode = "D" Then
                    PicDateTaken = Trim(RemNull(strMonDate))
                Else
                    PicDateTaken = Trim(RemNull(strRcvrDate))
                End If
                If PicDateTaken <> "" Then PicNewDt = CnvDt2(PicDateTaken)
            End If
            With frmImage
                ' Get the image data
                .GetExif(PicFName, exifLongitude, exifLatitude, exifAltitude, exifBearing, exifFileDt, exifTakenDt, exifPhotoWd, exifPhotoHt, PicSpecialType)
                ' An EXIF taken date replaces the name or record date only when PicSpecialType
                ' comes back empty. A default DateTime, compared here by its string form, means
                ' the file had no such date.
                If PicSpecialType = "" Then
                    If exifTakenDt.ToString() <> "1/1/0001 12:00:00 AM" Then PicNewDt = exifTakenDt
                End If
                .PicDirection = UCase(PicDirection)
                .PicNumber = PhotoNum
                .picDesig = UCase(strDesig)
                .PicPid = UCase(strPID)
                ' The date is stored as yyyyMMdd text, the same form used in the suggested file
                ' name below.
                .PicDate = PicNewDt.ToString("yyyyMMdd")
                .PicFName = PicFName
                .LoadPic()
                ' Show is modeless, so the rename prompt below appears while the image stays on
                ' screen.
                .Show()
                .RSize()
            End With
        Else
            MsgBox("Unable to find the file!")
            Exit Sub
        End If
        ' With this menu option checked, the rename check is skipped entirely.
        If frmMain.mnuSupPhotoRename.Checked = True Then Exit Sub
        ' Rename photo Check
        If isValidPID(UCase(strPID)) And InStr(1, PicFName, UCase(strPID)) = 0 Then
            ' Rename
            RenameChk = True
        End If
        ' Renaming is offered when the name contains "~", fails IsValidPhotoName, or lacks the
        ' caller's valid PID in upper case; otherwise the sub ends here.
        If Not (InStr(1, PicFName, "~") > 0 Or Not IsValidPhotoName(PicFName) Or RenameChk) Then Exit Sub
        PKey = MsgBox("The photo does not appear to be named correctly." & vbCrLf & "Do you wish to rename the Image?", MsgBoxStyle.YesNo, "View Photo")
        If PKey = 7 Then Exit Sub
        NewPicLetter = Replace(Path.GetExtension(PicFName), ".", "")
        If Not File.Exists(PicFName) Then PicFName = Replace(PicFName, ".bmp", ".jpg")
        PicDir = Path.GetDirectoryName(PicFName) & "\"
        If strPID <> "" Then
            NewPic = strPID & "-"
        Else
            NewPic = ""
        End If
        ' Views 1 to 5 encode number and direction, while views 6 and above use V. For example,
        ' PID "AA1234", designation "Top Hill", view 3 and direction "ne" suggest
        ' "AA1234-TOP_HILL-3NE-", then the yyyyMMdd date and ".jpg".
        If PhotoNum < 6 Then
            NewPic = UCase(NewPic) & UCase(Replace(strDesig, " ", "_")) & "-" & PhotoNum & UCase(PicDirection) & "-" & frmImage.PicDate & ".jpg"
        Else
            NewPic = UCase(NewPic) & UCase(Replace(strDesig, " ", "_")) & "-V-" & frmImage.PicDate & ".jpg"
        End If
        ' The user may edit the suggestion; an empty reply, including Cancel, ends without
        ' renaming.
        NewPic = InputBox("Enter new name:", "Rename Photo", NewPic)
        If NewPic = "" Then Exit Sub
        ' The typed name passes through FixPicName and is then joined to the original file's
        ' folder.
        NewPic = PicDir & FixPicName(NewPic)
        ' An existing target is never overwritten; the user is told and the old name stays.
        If Not File.Exists(NewPic) Then
            Rename(PicFName, NewPic)
            PicFName = NewPic
            frmImage.PicFName = PicFName
        Else
            MsgBox(NewPic & " file exists!")
            Exit Sub
        End If
        ' now we can parse the new photoname
        PicBrowseFName = Path.GetFileNameWithoutExtension(PicFName)
        ' Splitting on dashes puts the date last and the view part second to last, so "3NE" gives
        ' direction "NE". Fewer than three parts leave frmImage with its earlier values.
        Arr = Split(PicBrowseFName, "-")
        If UBound(Arr) > 1 Then
            frmImage.PicDirection = Mid(Arr(UBound(Arr) - 1), 2)
            frmImage.PicDate = Arr(UBound(Arr))
        End If

        Exit Sub
L0:
        FileClose()
        MsgBox(Err.Description, vbCritical)
    End Sub

    ''' <summary>
    ''' Looks in strDirName for the .jpg of a mark and view, matching dash-separated parts of each
    ''' name against strPID and strDesig. Views 1, 2 and 6 stop at the first matching file. View 3
    ''' collects every file marked as a view-3 photo along with its direction. For views 3 to 5 the
    ''' collection is then either taken at its first entry (blnGoogle, view 3) or offered in
    ''' frmListings. PicFileName returns a full path, "?" for the search entry, or empty.
    ''' </summary>
    Sub GetPhotoName(ByRef strDirName As String, ByRef strPID As String, ByRef strDesig As String, ByRef PhotoNum As Short,
                     ByRef PicFileName As String, ByRef strDirection As String, ByRef blnGoogle As Boolean, ByRef ErrMsg As String)
        Dim PhotoNames() As String, strPhoto As String = ""
        Dim Parsed() As String
        Dim Photo() As String, Direction() As String, Usr() As Short
        Dim i As Short, j As Short, k As Short, lintPBound As Integer
        Dim Cnt As Short

        On Error GoTo L3
        ' Photo and Direction are filled from index 1 and index 0 stays empty, so a list position
        ' plus one addresses the matching entry.
        ReDim Photo(0)
        ReDim Direction(0)
        ReDim PhotoNames(1)
        ' Outputs are cleared first, so a caller sees an empty name when nothing matches.
        PicFileName = ""
        ErrMsg = ""
        strDirection = ""
        If Not Directory.Exists(strDirName) Then
            ErrMsg = "Folder not found!"
            Exit Sub
        End If
        PhotoNames = Directory.GetFiles(strDirName, "*.jpg")
        'Get Numberof Photos
        For i = LBound(PhotoNames) To UBound(PhotoNames)
            ' Only the bare file name is kept; the folder is added back once a match is found.
            PhotoNames(i) = My.Computer.FileSystem.GetName(PhotoNames(i))
            strPhoto = LCase(PhotoNames(i))
            ' Matching uses a lowercased copy with "~" removed and a leading "re_" turned into
            ' "re-" by an equal-length Mid assignment. The unmodified name is what gets returned.
            strPhoto = Replace(strPhoto, "~", "")
            If Left(strPhoto, 3) = "re_" Then
                Mid(strPhoto, 1, 3) = "re-"
            End If

            Select Case PhotoNum
                Case = 1
                    ' The search starts at position 3, so the view marker needs at least two
                    ' characters before it.
                    If (InStr(3, strPhoto, "-1-") > 0) And LCase(Right(strPhoto, 4)) = ".jpg" Then
                        Parsed = Split(strPhoto, "-")
                        ' Parts are checked from last to first. The PID or the designation, with
                        ' underscores read as spaces, is enough, and the first hit settles the
                        ' file.
                        For j = UBound(Parsed) To 0 Step -1
                            If Parsed(j) = LCase(strPID) Then
                                'We've found the desired photo, assume it is a grnd photo
                                ' Right now, we are not interested in the designation
                                PicFileName = PhotoNames(i)
                                Exit For
                            End If
                            ' Look for Designation, if it exists, it has precedence
                            If (Replace(Parsed(j), "_", " ")) = LCase(strDesig) Then
                                'we've found the grnd photo for the desired station
                                PicFileName = PhotoNames(i)
                                Exit For
                            End If

                        Next j
                    End If

                Case = 2
                    If (InStr(3, strPhoto, "-2-") > 0) And Right(strPhoto, 4) = ".jpg" Then
                        Parsed = Split(strPhoto, "-")
                        For j = UBound(Parsed) To 0 Step -1
                            Parsed(j) = LCase(Parsed(j))
                            If Parsed(j) = LCase(strPID) Then
                                PicFileName = PhotoNames(i)
                                Exit For
                            End If
                            ' Look for Designation, if it exists, it has precedence
                            If (Replace(Parsed(j), "_", " ")) = LCase(strDesig) Then
                                'we've found the grnd photo for the desired station
                                PicFileName = PhotoNames(i)
                                Exit For
                            End If
                        Next j
                    End If
                Case = 3
                    ' View-3 names carry a direction after the 3 or a bare 3, for example
                    ' "aa1234-top_hill-3ne-" followed by the date and ".jpg".
                    If (InStr(3, strPhoto, "-3n") > 0 Or InStr(3, strPhoto, "-3e") > 0 Or InStr(3, strPhoto, "-3s") > 0 Or InStr(3, strPhoto, "-3w") > 0 Or InStr(3, strPhoto, "-3-") > 0) Then

                        Parsed = Split(strPhoto, "-")
                        strDirection = ""
                        ' Scanning backwards reads the direction part before the designation or
                        ' PID part that ends the scan. In the example above, "3ne" sets
                        ' strDirection to "NE" and then "top_hill" matches.
                        For j = UBound(Parsed) To 0 Step -1
                            ' We are searching for the strPID
                            If Parsed(j) = LCase(strPID) Then
                                'We've found the desired photo,' assume this is the only view
                                'for a 3-oriented photo in the HDIDB
                                PicFileName = PhotoNames(i)
                                Exit For
                            End If
                            ' Look for Designation, if it exists, it has precedence
                            If (Replace(Parsed(j), "_", " ")) = LCase(strDesig) Then
                                'we've found the grnd photo for the desired station
                                PicFileName = PhotoNames(i)
                                Exit For
                            ElseIf LCase(Parsed(0)) = LCase(strDesig) Then
                                PicFileName = PhotoNames(i)
                                Exit For
                            ElseIf Left(Parsed(j), 1) = "3" And Len(Parsed(j)) > 1 Then
                                strDirection = Mid(Parsed(j), 2) ' strips off the 3
                                strDirection = Replace(strDirection, ".jpg", "")
                                strDirection = Replace(strDirection, ".bmp", "")
                                ' Points of the 16-point compass are upper-cased; any other text
                                ' after the 3 is kept as found, in lower case.
                                Select Case strDirection
                                    Case "n", "nne"
                                        strDirection = UCase(strDirection)
                                    Case "ne", "ene"
                                        strDirection = UCase(strDirection)
                                    Case "e", "ese"
                                        strDirection = UCase(strDirection)
                                    Case "se", "sse"
                                        strDirection = UCase(strDirection)
                                    Case "s", "ssw"
                                        strDirection = UCase(strDirection)
                                    Case "sw", "wsw"
                                        strDirection = UCase(strDirection)
                                    Case "w", "wnw"
                                        strDirection = UCase(strDirection)
                                    Case "nw", "nnw"
                                        strDirection = UCase(strDirection)
                                End Select
                            ElseIf Left(Parsed(j), 1) = "3" And Len(Parsed(j)) = 1 Then
                                strDirection = ""
                            End If
                        Next j
                        ' Each view-3 match is appended and PicFileName is cleared, so the outer
                        ' loop goes on through every file and the early exit below does not fire
                        ' for view 3.
                        If PicFileName <> "" Then
                            Cnt = Cnt + 1
                            ReDim Preserve Photo(Cnt)
                            ReDim Preserve Direction(Cnt)
                            Photo(Cnt) = PicFileName
                            Direction(Cnt) = strDirection
                            PicFileName = ""
                            strDirection = ""
                        End If

                    End If
                Case = 6
                    ' The name is upper-cased for this test, so a lowercase "-v-" is found too.
                    If InStr(3, UCase(strPhoto), "-V-") > 0 Then
                        Parsed = Split(strPhoto, "-")
                        For j = UBound(Parsed) To 0 Step -1
                            ' We are searching for the strPID
                            If Parsed(j) = LCase(strPID) Then
                                'We've found the desired photo
                                PicFileName = PhotoNames(i)
                                Exit For
                            ElseIf (Replace(Parsed(j), "_", " ")) = LCase(strDesig) Then

                                'we've found the grnd photo for the desired station
                                PicFileName = PhotoNames(i)
                                Exit For
                            ElseIf LCase(Parsed(0)) = LCase(strDesig) Then
                                PicFileName = PhotoNames(i)
                                Exit For
                            End If
                        Next j
                    End If

            End Select
            ' For views 1, 2 and 6, the first match is completed to a full path and the file
            ' search stops.
            If PicFileName <> "" Then
                PicFileName = strDirName & PicFileName
                Exit For
            End If
        Next i
        ' Views 3 to 5 are resolved from the collected list; for view 3 with blnGoogle, the first
        ' collected file is taken without asking.
        If PhotoNum > 2 And PhotoNum < 6 Then
            If blnGoogle = True Then
                ' Warning we are resetting photoname for special photoname types
                ' In this case for GetImageGoogle, where naming is not an issue
                If PhotoNum = 3 Then PicFileName = strDirName & Photo(1)
            Else
                ' Do a more through search
                With frmListings
                    .lstChoices.Items.Clear()
                    .lstChoices.SelectionMode = Windows.Forms.SelectionMode.One
                    ' With nothing collected, the dialog is skipped, the list stays empty and the
                    ' no-selection message below is returned.
                    If Cnt > 0 Then
                        For i = 1 To UBound(Photo)
                            .lstChoices.Items.Add(Photo(i))
                        Next i
                        ' After the loop, i is one past the last photo, so three photos give (4 +
                        ' 2) * 13 + 68 = 146 pixels, capped at 40 pixels short of the screen
                        ' height.
                        lintPBound = (i + 2) * 13 + 68
                        If lintPBound > Screen.PrimaryScreen.Bounds.Height - 40 Then lintPBound = Screen.PrimaryScreen.Bounds.Height - 40 'Withint 40 pixels of screen height
                        .Height = lintPBound

                        ' This extra entry lets the user fall back to a file dialog; it becomes
                        ' PicFileName "?" below.
                        .lstChoices.Items.Add("* SEARCH FOR PHOTO *")
                        .Text = "Select Photo:" 'Combo Box

                        .ShowDialog()
                        If .Tag = "" Then
                            PicFileName = ""
                            Exit Sub
                        End If
                    End If
                End With
                If (frmListings.lstChoices.SelectedItem = "* SEARCH FOR PHOTO *") Then
                    PicFileName = "?"
                    strDirection = ""
                ElseIf frmListings.lstChoices.SelectedItem Is Nothing Then
                    ErrMsg = "No photo selected!"
                    Exit Sub
                Else
                    Debug.Print(frmListings.lstChoices.SelectedIndex)
                    Debug.Print(frmListings.lstChoices.SelectedIndex + 1)
                    ' SelectedIndex is zero-based while Direction is filled from 1, hence the +1.
                    ' The search entry is handled above, so it never reaches this lookup.
                    strDirection = Direction(frmListings.lstChoices.SelectedIndex + 1)
                    PicFileName = strDirName & frmListings.lstChoices.SelectedItem
                End If
            End If

        End If

        Exit Sub
' Errors end with Err.Description in ErrMsg.
L3:
        FileClose()
        ErrMsg = Err.Description
    End Sub

    ''' <summary>
    ''' Sorts the names in arrFileNames into arrPhoto by view, each prefixed with strDirName. View 1
    ''' goes to index 1, view 2 to index 2, and each view-3 file to index 3 onward. A file counts
    ''' when one dash-separated part equals strPID or, with underscores read as spaces, strDesig.
    ''' </summary>
    Sub GetPhotoArray(ByRef strDirName As String, ByRef arrFileNames() As String, ByRef strPID As String,
                     ByRef strDesig As String, ByRef arrPhoto() As String, ByRef ErrMsg As String)
        Dim strPhoto As String = ""
        Dim Parsed() As String

        ' j starts at 2, so the first view-3 photo lands at index 3.
        Dim i As Short, j As Short = 2, k As Short, lintPBound As Integer
        On Error GoTo L0
        ReDim arrPhoto(5)
        For i = LBound(arrFileNames) To UBound(arrFileNames)
            strPhoto = LCase(arrFileNames(i))
            If InStr(3, strPhoto, "-1-") > 0 Then
                Parsed = Split(strPhoto, "-")
                ' Views 1 and 2 have no early exit, so when several files match, the last one in
                ' arrFileNames is kept.
                For k = UBound(Parsed) To 0 Step -1
                    If Parsed(k) = LCase(strPID) Then
                        arrPhoto(1) = strDirName & arrFileNames(i)
                    ElseIf (Replace(Parsed(k), "_", " ")) = LCase(strDesig) Then
                        arrPhoto(1) = strDirName & arrFileNames(i)
                    End If
                Next
            ElseIf InStr(3, strPhoto, "-2-") > 0 Then
                Parsed = Split(strPhoto, "-")
                For k = UBound(Parsed) To 0 Step -1
                    If Parsed(k) = LCase(strPID) Then
                        arrPhoto(2) = strDirName & arrFileNames(i)
                    ElseIf (Replace(Parsed(k), "_", " ")) = LCase(strDesig) Then
                        arrPhoto(2) = strDirName & arrFileNames(i)
                    End If
                Next
                ' Find the remaining photo
            ElseIf InStr(3, strPhoto, "-3n") > 0 Or InStr(3, strPhoto, "-3e") > 0 Or InStr(3, strPhoto, "-3s") > 0 Or
            InStr(3, strPhoto, "-3w") > 0 Or InStr(3, strPhoto, "-3-") > 0 Then
                Parsed = Split(strPhoto, "-")
                For k = UBound(Parsed) To 0 Step -1
                    ' Each view-3 file is added only once, at the next index, even if both its PID
                    ' and designation match, because the scan stops at the first hit.
                    If Parsed(k) = LCase(strPID) Then
                        j = j + 1
                        ReDim Preserve arrPhoto(j)
                        arrPhoto(j) = (strDirName & arrFileNames(i))
                        Exit For
                    End If
                    ' Look for Designation, if it exists, it has precedence
                    If (Replace(Parsed(k), "_", " ")) = LCase(strDesig) Then
                        'we've found the grnd photo for the desired station
                        j = j + 1
                        ReDim Preserve arrPhoto(j)
                        arrPhoto(j) = (strDirName & arrFileNames(i))
                        Exit For
                    End If
                Next

            End If
        Next i


        Exit Sub
L0:
        FileClose()
        ErrMsg = Err.Description
    End Sub

    ''' <summary>
    ''' Splits a photo file name into PID, designation, view-and-direction and date. A first part
    ''' that passes isValidPID selects the PID-DESIG-VIEW-DATE form, which needs at least four
    ''' parts. Otherwise the DESIG-VIEW-DATE form needs three and strPID is cleared. For
    ''' "AA1234-TOP_HILL-3N-" plus a date, with a valid PID, the designation becomes "TOP HILL" and
    ''' strDir "3N". The date is set only if isValidDate accepts it, and outputs that are not
    ''' reached keep their incoming values.
    ''' </summary>
    Sub ParsePhotoName(ByRef strPhotoName As String, ByRef strPID As String, ByRef strDesig As String,
                   ByRef strDir As String, ByRef strDate As String)
        ' This subroutine takes a filename and returns the parts
        Dim strPhoto As String, Parsed() As String
        strPhoto = ""
        strPhoto = Path.GetFileNameWithoutExtension(strPhotoName)
        ' Names without a dash after the first character are left unparsed, with all outputs
        ' unchanged.
        If InStr(2, strPhoto, "-") > 0 Then
            Parsed = Split(strPhoto, "-")
            If isValidPID(Parsed(0)) Then
                'user has provided the PID
                strPID = Parsed(0)

                If UBound(Parsed) > 2 Then
                    ' first part of the name is the PID
                    'Designation is the 2nd part of name
                    ' Get direction
                    strDesig = Replace(Parsed(1), "_", " ")
                    strDir = Parsed(2)
                    ' Get date if it exists
                    If isValidDate(Parsed(3)) Then strDate = Parsed(3)
                End If
            Else
                strPID = ""
                If UBound(Parsed) > 1 Then
                    ' Get designation
                    strDesig = Replace(Parsed(0), "_", " ")
                    strDir = Parsed(1)
                    If isValidDate(Parsed(2)) Then strDate = Parsed(2)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Measures a light caption band along the bottom of a bitmap by sampling pixel column 1 upward
    ''' through the bottom 40 rows. i counts rows from the bottom to the first sample that is not
    ''' near-white. If the bottom pixel is already dark, the scan repeats looking for the first
    ''' sample that is not near-black. A 20-row white band above a dark picture first shows dark at
    ''' row 21 from the bottom, giving 21. No change within 40 rows gives 40, and an error such as
    ''' reading above the top of a short bitmap gives 0.
    ''' </summary>
    Private Function GetLabelHeight(ByRef m_Bitmap As Bitmap) As Integer
        If m_Bitmap Is Nothing Then Return 0
        ' this assumes there is black sky, at least 2 rows of it
        Dim i As Short
        Dim clrB As Color
        Dim y As Integer
        Try
            'Scan the bottom rows for the dividing line between the
            ' image and the label
            For y = m_Bitmap.Height - 1 To m_Bitmap.Height - 40 Step -1
                i = m_Bitmap.Height - y

                ' It is compressed in jpgs, it won't be pure white
                clrB = m_Bitmap.GetPixel(1, y)
                ' A sample ends the band only when all three channels are below 230.
                If clrB.R < 230 And clrB.G < 230 And clrB.B < 230 Then
                    Exit For
                End If
            Next
        Catch
            Return 0
        End Try
        ' If the first pixel is dark, then i=1
        '   and we don't have a label
        If i = 1 Then
            Try
                For y = m_Bitmap.Height - 1 To m_Bitmap.Height - 40 Step -1
                    i = m_Bitmap.Height - y
                    clrB = m_Bitmap.GetPixel(1, y)
                    'Black below 9
                    If clrB.R > 9 And clrB.G > 9 And clrB.B > 9 Then
                        Exit For
                    End If
                Next
            Catch
                Return 0
            End Try
        End If

        Return i

    End Function

    ''' <summary>
    ''' Adds a white band with strLabel centred in black along the bottom of the image at PicFName
    ''' and saves it over the same file as JPEG. Images wider than 1024 or taller than 768 (768 and
    ''' 1024 when taller than wide) are left untouched and False is returned; otherwise True. A band
    ''' found by GetLabelHeight is reused or replaced, and the picture grows by 20 rows where the
    ''' height limits allow.
    ''' </summary>
    Public Function InsertLabel(ByVal PicFName As String, ByVal strLabel As String) As Boolean

        Dim SrcBmp As Bitmap, ResizedBmp As Bitmap, TgtBmp As Bitmap
        Dim FNMod As String = ""
        Dim gr As Graphics
        Dim Portrait As Boolean

        ' Create the font.
        Dim title_font As New Font("MS Sans Serif", 12, FontStyle.Regular)

        Dim intNewWd As Short, intNewHt As Short
        Dim Factor As Single = 0.72
        Dim intDWd As Short, intDHt As Short, newLabelHt As Short
        Dim intX As Single, intY As Single
        'Label height could be 20 or 40 based on the length of the string
        Dim lblRect As Rectangle, sf As StringFormat
        Dim strLabel2 As String = ""

        If ResizedBmp IsNot Nothing Then ResizedBmp.Dispose()
        ' Loading from a file keeps it locked, so the pixels are drawn into ResizedBmp and the
        ' source is disposed before the file is overwritten at the end.
        SrcBmp = New Bitmap(PicFName)
        intDWd = SrcBmp.Width
        intDHt = SrcBmp.Height
        ResizedBmp = New Drawing.Bitmap(SrcBmp.Width, SrcBmp.Height)
        gr = Graphics.FromImage(ResizedBmp)
        gr.DrawImage(SrcBmp, 0, 0, SrcBmp.Width \ Factor, SrcBmp.Height \ Factor)
        SrcBmp.Dispose()
        ' A square image counts as landscape.
        If intDHt > intDWd Then
            Portrait = True
        Else
            Portrait = False
        End If
        If Portrait Then
            If intDWd > 768 Then Exit Function
            If intDHt > 1024 Then Exit Function
        Else
            If intDWd > 1024 Then Exit Function
            If intDHt > 768 Then Exit Function
        End If

        'Check for a border at 746 vs 768 before getting the label height
        intX = 0
        newLabelHt = GetLabelHeight(ResizedBmp)
        ' A detected band of exactly 17 rows is cut off by shortening the output height.
        If newLabelHt = 17 Then intDHt -= 17
        ' Heights from 749 to 767 are treated as a 748-row picture plus a border, which is dropped
        ' before a new band is added. A 1024 by 768 image with a 17-row band goes 768, 751, 748,
        ' then back to 768, with the new band in rows 748 to 767.
        If intDHt > 748 And intDHt < 768 Then
            intDHt = 748
            newLabelHt = 0
        End If

        ' An existing band of 20 to 40 rows is painted over in place. Any other value means a
        ' fresh 20-row band, added below the picture when height allows and otherwise drawn over
        ' its bottom rows.
        If newLabelHt >= 20 And newLabelHt <= 40 Then
            'Do Nothing
        Else
            If Portrait Then
                newLabelHt = 20
                If intDHt < 1004 Then intDHt += 20
            Else
                newLabelHt = 20
                If intDHt <= 748 Then intDHt += 20
            End If
        End If
        ' Labels longer than 8% of the width in characters are drawn on two lines, split at the
        ' first comma. For example, a 1024-wide image allows 81 characters on one line. A long
        ' label without a comma is kept whole and wraps in the 40-row band where it must. A 20-row
        ' band becomes 40 rows and the image grows by another 20 rows.
        If Len(strLabel) > (intDWd * 0.08) Then
            If newLabelHt = 20 Then intDHt += 20
            newLabelHt = 40
            If InStr(1, strLabel, ",") > 0 Then
                ' Text after the first comma goes on the second line and the comma itself is
                ' dropped.
                strLabel2 = Mid(strLabel, InStr(1, strLabel, ",") + 1)
                strLabel = Left(strLabel, InStr(1, strLabel, ",") - 1)
            End If
        End If

        ' Drawing ResizedBmp at 0,0 onto a target of the final height crops or extends the bottom,
        ' and the band then covers the last newLabelHt rows.
        TgtBmp = New Drawing.Bitmap(intDWd, intDHt)
        gr = Graphics.FromImage(TgtBmp)
        gr.DrawImage(ResizedBmp, 0, 0)
        intY = intDHt - newLabelHt
        lblRect = New Rectangle(0, intY, intDWd, newLabelHt)
        gr.FillRectangle(Brushes.White, lblRect)

        ' Center text on the image.
        sf = New StringFormat
        sf.Alignment = StringAlignment.Center
        ' The first line starts one row below the band top and the second 20 rows further down,
        ' filling a 40-row band.
        lblRect.Y = lblRect.Y + 1
        gr.DrawString(strLabel, title_font, Brushes.Black, lblRect, sf)
        If newLabelHt = 40 Then
            lblRect.Y = lblRect.Y + 20
            gr.DrawString(strLabel2, title_font, Brushes.Black, lblRect, sf)
        End If

        ' Saving to the same path replaces the original file.
        TgtBmp.Save(PicFName, Imaging.ImageFormat.Jpeg)
        gr.Dispose()

        Return True
    End Function

    ''' <summary>
    ''' Rescales the image at PicFName so its long side becomes 1024 pixels, keeps the aspect ratio,
    ''' and saves it over the same file as JPEG. Landscape images within 1024 by 768 and portrait
    ''' images within 768 by 1024 are left alone, with blnResized False.
    ''' </summary>
    Public Sub ResizePhoto(ByVal PicFName As String, ByRef blnResized As Boolean)
        Dim img As Image, bmp As Bitmap
        Dim ar As Single, intBmpWd As Short, intBmpHt As Short
        Const Fact As Short = 1024
        img = Image.FromFile(PicFName)
        intBmpWd = img.Width
        intBmpHt = img.Height

        'HDIDB Standard for pictures is that they must be between 640 and 1024 wide
        ar = CSng(intBmpHt / intBmpWd)
        If intBmpHt > intBmpWd Then
            If intBmpHt <= Fact And intBmpWd <= 768 Then
                img.Dispose()
                img = Nothing
                blnResized = False
                Exit Sub
            End If
            intBmpHt = Fact
            intBmpWd = CShort(intBmpHt / ar)
            bmp = New Bitmap(intBmpWd, intBmpHt)
            Using gr As Graphics = Graphics.FromImage(bmp)
                gr.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                gr.DrawImage(img, 0, 0, intBmpWd, intBmpHt)
            End Using
        Else
            If intBmpWd <= Fact And intBmpHt <= 768 Then 'Conservng bandwidth here
                img.Dispose()
                img = Nothing
                blnResized = False
                Exit Sub
            End If
            intBmpWd = Fact
            intBmpHt = CShort(intBmpWd * ar)
            bmp = New Bitmap(intBmpWd, intBmpHt)
            Using gr As Graphics = Graphics.FromImage(bmp)
                gr.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                gr.DrawImage(img, 0, 0, intBmpWd, intBmpHt)
            End Using
        End If
        ' The source is disposed before File.Delete because Image.FromFile keeps the file locked
        ' until then.
        img.Dispose()
        File.Delete(PicFName)
        bmp.Save(PicFName, Imaging.ImageFormat.Jpeg)
        bmp.Dispose()
        blnResized = True

    End Sub

    ''' <summary>
    ''' Returns a new NewWd by NewHt bitmap holding all of SrcBmp stretched to that size. It is
    ''' drawn one pixel larger each way so the right and bottom edges are filled. The caller owns
    ''' the returned bitmap.
    ''' </summary>
    Public Function ImgResize(SrcBmp As Bitmap, ByVal intX As Short, ByVal intY As Short, ByVal NewWd As Short, ByVal NewHt As Short) As Bitmap
        Dim CropArea As New Rectangle(intX, intY, NewWd, NewHt)

        Dim CroppedImage As Bitmap = CType(SrcBmp.Clone(), Bitmap)
        Dim graphic As Graphics
        Dim NewImage As Bitmap
        NewImage = New Drawing.Bitmap(NewWd, NewHt)
        graphic = Graphics.FromImage(NewImage)
        graphic.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        graphic.DrawImage(CroppedImage, 0, 0, NewWd + 1, NewHt + 1)
        Return NewImage

    End Function
    ''' <summary>
    ''' Crops the image at PicFName and saves it over the same file as JPEG. All-zero margins
    ''' request a centred crop to at most 1024 by 768, or 768 by 1024 when the image is not wider
    ''' than tall, with blnCropped False if no crop is needed. Otherwise the four margins are cut
    ''' from their sides.
    ''' </summary>
    Public Sub CropPhoto(ByVal PicFName As String, ByVal intLtSide As Integer, ByVal intRtSide As Integer, ByVal intTop As Integer, ByVal intBottom As Integer, ByRef blnCropped As Boolean)
        Dim img As Bitmap, CroppedImage As Bitmap, ImageArea As Rectangle
        Dim ar As Single, intBmpWd As Short, intBmpHt As Short, x As Integer, y As Integer
        Dim intCropBmpWd As Short, intCropBmpHt As Short
        img = Image.FromFile(PicFName)
        intBmpWd = img.Width
        intBmpHt = img.Height

        ar = CSng(intBmpHt / intBmpWd)
        'Check to make sure it isn't the default values, intTop and intbottom will never be 0 when designated by user
        If (intLtSide = 0 And intRtSide = 0 And intTop = 0 And intBottom = 0) Then 'if this is the same as the file, stop processing, file didn't need anything
            ' ar below 1 means wider than tall; a square image takes the portrait limits.
            If ar < 1 Then
                If intBmpHt <= 768 And intBmpWd <= 1024 Then 'HDIDB maximum size is 1024x768
                    img.Dispose()
                    blnCropped = False
                    Exit Sub ' No need to crop, don't resave pic
                End If
                If intBmpHt > 768 Then
                    intCropBmpHt = 768
                    ' The excess is split evenly between both sides: a 1200 by 900 image becomes
                    ' 1024 by 768 taken from x 88, y 66.
                    y = (intBmpHt - intCropBmpHt) \ 2
                Else
                    intCropBmpHt = intBmpHt
                    y = 0
                End If
                If intBmpWd > 1024 Then
                    intCropBmpWd = 1024
                    x = (intBmpWd - intCropBmpWd) \ 2
                Else
                    intCropBmpWd = intBmpWd

                    x = 0

                End If
                ImageArea = New Rectangle(x, y, intCropBmpWd, intCropBmpHt)
                ' Clone copies the rectangle in the original pixel format. The source is disposed
                ' before deleting, since the loaded file stays locked until then.
                CroppedImage = CType(img.Clone(ImageArea, img.PixelFormat), Bitmap)
                img.Dispose()
                File.Delete(PicFName)
                CroppedImage.Save(PicFName, Imaging.ImageFormat.Jpeg)
                CroppedImage.Dispose()
                blnCropped = True
            Else
                If intBmpHt <= 1024 And intBmpWd <= 768 Then
                    img.Dispose()
                    blnCropped = False
                    Exit Sub
                End If
                If intBmpHt > 1024 Then
                    intCropBmpHt = 1024
                    y = (intBmpHt - intCropBmpHt) \ 2
                Else
                    intCropBmpHt = intBmpHt
                    y = 0
                End If
                If intBmpWd > 768 Then
                    intCropBmpWd = 768
                    x = (intBmpWd - intCropBmpWd) \ 2
                Else
                    intCropBmpWd = intBmpWd
                    x = 0
                End If
                ImageArea = New Rectangle(x, y, intCropBmpWd, intCropBmpHt)
                CroppedImage = CType(img.Clone(ImageArea, img.PixelFormat), Bitmap)
                img.Dispose()
                File.Delete(PicFName)
                CroppedImage.Save(PicFName, Imaging.ImageFormat.Jpeg)
                CroppedImage.Dispose()
                blnCropped = True
            End If
        Else 'User has designated some values
            ' The margins are pixel counts removed from each side. A 1000 by 800 image with left
            ' 10, right 20, top 5 and bottom 15 keeps the 970 by 780 region starting at 10, 5.
            intCropBmpHt = intBmpHt - intTop - intBottom
            intCropBmpWd = intBmpWd - intLtSide - intRtSide
            ImageArea = New Rectangle(intLtSide, intTop, intCropBmpWd, intCropBmpHt)
            CroppedImage = CType(img.Clone(ImageArea, img.PixelFormat), Bitmap)
            img.Dispose()
            File.Delete(PicFName)
            CroppedImage.Save(PicFName, Imaging.ImageFormat.Jpeg)
            CroppedImage.Dispose()
            blnCropped = True
        End If

    End Sub

    ''' <summary>
    ''' For every PID found in the photo folder's file names, lines up the local photos against
    ''' entries fetched per PID. The result is written to IDB_PhotoFileList.txt in that folder and
    ''' shown in frmDataGridView. If the grid closes with OK and the user confirms, rows ticked in
    ''' column 0 are sent to the recycle bin. The column 6 values of rows ticked in column 3 then go
    ''' to the clipboard as a comma-separated list.
    ''' </summary>
    Public Sub ListPhotosHDIDB(ByRef ErrMsg As String)
        Dim PicList() As String, PID() As String, gblPID() As String, intDirection() As String
        Dim intNumPhotos As Integer, i As Integer, intNumIntPhotos As Integer, j As Integer
        Dim intFilenum As Integer, k As Long, intPosY As Long, intFileCnt As Integer
        Dim PoznanA As String = ""
        Dim PoznanB As String = ""
        Dim PoznanC As String = ""

        ReDim PicList(0) : ReDim PID(0) : ReDim gblPID(0) : ReDim intDirection(0)

        ' The last used folder comes from the application's saved settings, defaulting to C:\ when
        ' none is stored.
        gblPhotoDir = GetSetting(My.Application.Info.Title, "Settings", "LastPhotoDir", "C:\")

        ' Declining the shown folder opens the folder browser, and the choice is saved as the new
        ' default.
        If MsgBox("Is this the correct directory?" & vbCrLf & gblPhotoDir, vbYesNo, "List photos in IDB") = vbNo Then
            With frmMain.FBD1
                .SelectedPath = "c:\"
                If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            End With


            gblPhotoDir = frmMain.FBD1.SelectedPath & "\"
            SaveSetting(My.Application.Info.Title, "Settings", "LastPhotoDir", gblPhotoDir)
        End If
        GetFileList(gblPhotoDir, "jpg", PicList, intNumPhotos, False, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        ' Get all Photonames from the directory and test each to see if the PID is valid
        For i = LBound(PicList) To UBound(PicList)
            ' One badly named jpg stops the whole listing, with its name in ErrMsg, before any
            ' network access.
            If IsValidPhotoName(PicList(i)) = False Then
                ErrMsg = "Photo " & PicList(i) & " is not named correctly!"
                Exit Sub
            End If
        Next

        If IsWebConnected() = False Then
            ErrMsg = "Not connected to the internet!"
            Exit Sub
        End If

        ' The local gblPID array is filled here; the progress bar takes one step per element.
        GetPIDsFromPhotoNames(gblPhotoDir, gblPID, ErrMsg) 'Checks each to see if the PID is valid
        If ErrMsg <> "" Then Exit Sub

        frmMain.Pb.Maximum = UBound(gblPID)
        frmMain.Pb.Visible = True
        intFilenum = FreeFile()
        ' The report file is overwritten on each run and closed by FileClose after the loop.
        FileOpen(intFilenum, gblPhotoDir & "IDB_PhotoFileList.txt", OpenMode.Output)

        Print(intFilenum, Space(7) & "Photos in IDB for all PIDs in ")
        PrintLine(intFilenum, TimeOfDay.ToString("HH:mm:ss") & " " & Today.ToString("ddd dd MMMM yyyy"))
        PrintLine(intFilenum, "")
        For i = LBound(gblPID) To UBound(gblPID)
            PrintLine(intFilenum, gblPID(i))
            ' PicList is reused for this PID's local files, while PID and intDirection receive the
            ' fetched entries.
            GetPhotoFileListByPID(gblPhotoDir, gblPID(i), PicList)
            intNumPhotos = UBound(PicList)
            GetIntPhotoList(gblPID(i), PID, intDirection, gblTimeOut, ErrMsg)
            intNumIntPhotos = UBound(PID)
            ' The shorter list is extended to the longer one's bound so one index walks both.
            ' Missing entries start empty and become a single space below.
            If intNumIntPhotos > intNumPhotos Then
                ReDim Preserve PicList(intNumIntPhotos)
            ElseIf intNumPhotos > intNumIntPhotos Then
                ReDim Preserve PID(intNumPhotos)
                ReDim Preserve intDirection(intNumPhotos)
            End If
            ' Rows pair entries purely by position, so the "*" mark appears only when the names at
            ' the same index are equal, ignoring case.
            For j = LBound(PicList) To UBound(PicList)
                If PicList(j) = "" Then PicList(j) = " "
                If PID(j) = "" Then PID(j) = " "
                'Designation Match test

                If UCase(PicList(j)) = UCase(PID(j)) Then
                    PoznanC = "*"
                Else
                    PoznanC = ""
                End If
                With frmDataGridView
                    ' Each row holds a delete tick, an icon, the local name, a second tick, an
                    ' icon, the fetched name, the intDirection value and the match mark. The steps
                    ' after the dialog read columns 0, 2, 3 and 6 by these positions.
                    .DGV.Rows.Add(False, System.Drawing.Image.FromFile(Path.Combine(My.Application.Info.DirectoryPath, "1photo.png")), PicList(j), False, System.Drawing.Image.FromFile(Path.Combine(My.Application.Info.DirectoryPath, "1photo.png")), PID(j), intDirection(j), PoznanC)
                    ' Rows with no fetched entry appear in the grid but are left out of the text
                    ' report.
                    If PID(j) <> " " Then
                        Print(intFilenum, Fmt3((PicList(j)), 40) & "  " & Fmt3(PID(j), 40))
                        Print(intFilenum, " " & Fmt(intDirection(j), "#####0"))
                        If UCase(PicList(j)) = UCase(PID(j)) Then
                            PrintLine(intFilenum, " *")
                        Else
                            PrintLine(intFilenum, "  ")
                        End If
                    End If
                End With
            Next j
            ' The progress bar advances once per PID.
            frmMain.Pb.Value = i
        Next i
        FileClose()
        frmMain.Pb.Visible = False
        ' The grid form gets 105 pixels plus 24 per row; if that is taller than the screen, it
        ' takes the full screen height and moves to the top.
        k = 105 + (frmDataGridView.DGV.Rows.Count * 24)
        If k < Screen.PrimaryScreen.Bounds.Height Then
            frmDataGridView.Height = k
        Else
            frmDataGridView.Height = Screen.PrimaryScreen.Bounds.Height
            frmDataGridView.Top = 0
        End If
        frmDataGridView.ShowDialog()
        If frmDataGridView.DialogResult = Windows.Forms.DialogResult.OK Then
            If frmDataGridView.DGV.Rows.Count = 0 Then Exit Sub
            ' The second button, No, is the default, so pressing Enter does not delete.
            If MsgBox("Warning!" & vbCrLf & "This will send checked photos to the recycle bin." & vbCrLf & "Continue?", vbYesNo + vbDefaultButton2, "List Photos") = vbYes Then

                For Each MyDGV_row As DataGridViewRow In frmDataGridView.DGV.Rows
                    If MyDGV_row.Cells(0).Value = True Then
                        ' Files go to the recycle bin, and only error dialogs are shown.
                        FileIO.FileSystem.DeleteFile(gblPhotoDir & MyDGV_row.Cells(2).Value, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
                        intFileCnt += 1
                    End If
                    'Add the IID to the list
                    If MyDGV_row.Cells(3).Value = True Then
                        PoznanA = MyDGV_row.Cells(6).Value
                        PoznanB += PoznanA & ","
                    End If


                Next

            End If
            If PoznanB <> "" Then
                ' The trailing comma is dropped before the list is placed on the clipboard.
                PoznanB = Left(PoznanB, Len(PoznanB) - 1)
                My.Computer.Clipboard.SetText(PoznanB)
            End If
            MsgBox(intFileCnt.ToString & " photos deleted locally." & vbCrLf & "IIDs of photos to delete from IDB written to clipboard.")
        End If
        ' Rows are cleared so the next call starts with an empty grid.
        frmDataGridView.DGV.Rows.Clear()
    End Sub
End Module
