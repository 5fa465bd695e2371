' Menu handlers for the recovery-text form, each editing the description in txtViewFile or
' changing a stored setting. Most handlers pass a canned phrase to InsertTextString, choosing MARK
' or STATION wording from blnUseMark. Others read or write template files in SupportFilePath,
' build an approximate location from the position fields on frmRecovery, or transform the whole
' text through FTA, ParseGoogleRoute or TurnByTurn. Before several larger edits the current text
' is copied into strLastDTxt. The NumTowns registry setting written by mnuNumTowns is read back by
' mnuLocated and mnuStandard, with "3" as the default when nothing is stored.
Option Explicit On

Imports System.IO
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmRecoveryText
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every help handler opens Windesc.chm from the application's own folder and jumps to a named
    ''' anchor in the DescriptiveText.htm topic, so the anchors must match the help file exactly,
    ''' spaces included.
    ''' </summary>
    Public Sub mnuHelpFormatText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpFormatText.Click
        Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Windesc.chm", HelpNavigator.Topic, "DescriptiveText.htm#Formatting")
    End Sub
    Public Sub mnuHelpRefObj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpRefObj.Click
        Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Windesc.chm", HelpNavigator.Topic, "DescriptiveText.htm#RefObj")
    End Sub
    Public Sub mnuHelpSpecNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpSpecNotes.Click
        Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Windesc.chm", HelpNavigator.Topic, "DescriptiveText.htm#Special Notes")
    End Sub
    Public Sub mnuHelpSpell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpSpell.Click
        Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Windesc.chm", HelpNavigator.Topic, "DescriptiveText.htm#Spelling")
    End Sub
    Public Sub mnuHelpToReach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpToReach.Click
        Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Windesc.chm", HelpNavigator.Topic, "DescriptiveText.htm#ToReach")
    End Sub
    Public Sub mnuHelpUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpUndo.Click
        Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Windesc.chm", HelpNavigator.Topic, "DescriptiveText.htm#Undo Changes")
    End Sub
    Public Sub mnuHelpUsingTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpUsingTemp.Click
        Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\Windesc.chm", HelpNavigator.Topic, "DescriptiveText.htm#Using Templates")
    End Sub
    ''' <summary>
    ''' Flips the check mark and then stores the new state under Settings\CoSeat as the string
    ''' "True" or "False", so the registry always matches the menu after a click.
    ''' </summary>
    Public Sub mnuIncCoSeat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIncCoSeat.Click
        If mnuIncCoSeat.Checked = False Then
            mnuIncCoSeat.Checked = True
        Else
            mnuIncCoSeat.Checked = False
        End If
        SaveSetting(My.Application.Info.Title, "Settings", "CoSeat", CStr(mnuIncCoSeat.Checked))
    End Sub

    Public Sub mnuInsertOwnRoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsertOwnRoad.Click
        ' The text is saved before the insert so the state before both the insert and the removal
        ' below is kept.
        strLastDTxt = txtViewFile.Text
        InsertTextString("OWNERSHIP--ROAD RIGHT-OF-WAY." & vbCrLf + vbCrLf)
        ' Removes every occurrence of the phrase anywhere in the text, not just near the inserted
        ' line, including occurrences typed or inserted earlier.
        txtViewFile.Text = Replace(txtViewFile.Text, " LOCATED WITHIN THE RIGHT-OF-WAY", "")
    End Sub
    Public Sub mnuInsOwnerTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsOwnerTemplate.Click
        Dim lng As Integer
        Dim temptext As String = ""

        On Error GoTo ErrHandler
        ' The whole file is read in one call using its length from LOF, so the inserted text
        ' includes any trailing line break that PrintLine wrote when mnuMkOwnTemp saved the
        ' template.
        lng = FreeFile()
        FileOpen(lng, SupportFilePath & "OwnershipTemp.txt", OpenMode.Input)
        temptext = InputString(lng, CInt(LOF(lng))) 'reads contents of file to Temptext
        FileClose(lng)
        InsertTextString(temptext)
        Exit Sub
ErrHandler:
        ' Reached when the file is missing or unreadable; the handle is closed before the message
        ' so a partly opened file is not left open.
        FileClose(lng)
        MsgBox("Could not open 'OwnershipTemp.txt' File!")
    End Sub
    Public Sub mnuInsRefObj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsRefObj.Click
        Dim TextStr As String
        Dim ReferenceStr As String = ""

        TextStr = ""
        frmRefObj.ShowDialog()
        ' An empty Tag means the dialog closed without producing a reference object, and the text
        ' is left untouched.
        If frmRefObj.Tag = "" Then Exit Sub
        FormatText(frmRefObj.Tag, ReferenceStr, TextStr, "")
        ' The formatted reference is appended to the end of the text rather than placed through
        ' InsertTextString.
        txtViewFile.Text = txtViewFile.Text & ReferenceStr
    End Sub
    Public Sub mnuIntersection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIntersection.Click

        InsertTextString("TO REACH FROM THE INTERSECTION OF ")
    End Sub
    ''' <summary>
    ''' Same toggle-and-store pattern as mnuIncCoSeat, saved under Settings\Learn.
    ''' </summary>
    Public Sub mnuLearn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLearn.Click
        If mnuLearn.Checked = True Then
            mnuLearn.Checked = False
        Else
            mnuLearn.Checked = True
        End If
        SaveSetting(My.Application.Info.Title, "Settings", "Learn", CStr(mnuLearn.Checked))
    End Sub
    ''' <summary>
    ''' Builds a location sentence from the position, county and state on frmRecovery and inserts
    ''' it, or stops with a message when any of the needed data is missing.
    ''' </summary>
    Public Sub mnuLocated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLocated.Click
        Dim sglLatitude As Double
        Dim sglLongitude As Double
        Dim intNumTowns As Short
        Dim dec As Short
        Dim strLat As String
        Dim strLong As String
        Dim OutputString As String = ""
        Dim strCounty As String
        Dim strState As String = ""
        strLat = ""
        strLong = ""
        strCounty = ""
        strLat = frmRecovery.txtLatitude.Text
        strLong = frmRecovery.txtLongitude.Text
        strCounty = frmRecovery.cboCounty.Text
        strState = frmRecovery.cboState.Text

        'The program originally only handled West Longitude.
        'We convert all East Longitudes to West Longitude.
        If frmRecovery.txtHemi2.Text = "E" And Trim(strLong) <> "" Then
            dec = NumDec(strLong, True)
            sglLongitude = DMSToRad(strLong)
            ' Subtracting from 2π turns an east longitude into the equivalent west longitude, e.g.
            ' 75° E becomes 285° W; RadToDMS then writes it back into strLong with the same number
            ' of decimals the user entered.
            sglLongitude = (6.283185307179586 - sglLongitude)
            RadToDMS(sglLongitude, strLong, 4, dec, False, True)
        End If
        ' This check runs after the east conversion, which skips a blank entry so that it still
        ' fails here.
        If Trim(strLat) = "" Or Trim(strLong) = "" Then
            MsgBox("No position has been entered for this mark!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Title)
            Exit Sub
        End If
        If strState = "" Then
            MsgBox("State required!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Title)
            Exit Sub
        End If
        ' Val turns a non-numeric stored value into 0, so a bad setting asks ApproxLocation for
        ' zero towns instead of raising an error.
        intNumTowns = CShort(Val(GetSetting(My.Application.Info.Title, "Settings", "NumTowns", "3")))
        sglLatitude = DMSToRad(strLat)
        sglLongitude = DMSToRad(strLong)
        ' Southern latitudes are passed as negative radians; longitude needs no sign because it
        ' was already made west-only above.
        If frmRecovery.txtHemi1.Text = "S" Then
            sglLatitude = -sglLatitude
        End If
        ApproxLocation(sglLatitude, sglLongitude, OutputString, intNumTowns, strCounty, strState)
        ' ApproxLocation reports an empty search with the exact string "No towns", which this
        ' comparison depends on.
        If OutputString = "No towns" Then
            MsgBox("No towns found within 200 km." & vbCrLf & "Check Towns.txt file.")
        Else
            InsertTextString(OutputString)
        End If
    End Sub
    ''' <summary>
    ''' Output mode replaces any earlier CustomTemp.txt with the current text plus a final line
    ''' break from PrintLine.
    ''' </summary>
    Public Sub mnuMakeCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMakeCustom.Click
        Dim lng As Short

        On Error GoTo ErrHandler
        lng = CShort(FreeFile())
        FileOpen(lng, SupportFilePath & "CustomTemp.txt", OpenMode.Output)
        PrintLine(lng, txtViewFile.Text)
        FileClose(lng)
        MsgBox("Custom template made!")
        Exit Sub
ErrHandler:
        ' FileClose with no argument closes every file opened through the VB file functions, not
        ' only this handle.
        FileClose()
        MsgBox("Unable to make custom template!")

    End Sub
    ''' <summary>
    ''' Writes the current text as the ownership template that mnuInsOwnerTemplate reads back; any
    ''' existing template is overwritten.
    ''' </summary>
    Public Sub mnuMkOwnTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMkOwnTemp.Click
        Dim lng As Short
        On Error GoTo ErrHandler
        lng = CShort(FreeFile())
        FileOpen(lng, SupportFilePath & "OwnershipTemp.txt", OpenMode.Output)
        PrintLine(lng, txtViewFile.Text)
        FileClose(lng)
        MsgBox("Ownership template made!")
        Exit Sub
ErrHandler:
        FileClose()
        MsgBox("Unable to make ownership template!")
    End Sub
    Public Sub mnuNewConstructed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewConstructed.Click

        ' blnUseMark selects MARK wording when set and STATION wording otherwise; the handlers
        ' below follow the same rule.
        If blnUseMark Then
            InsertTextString("A NEW _ HAS BEEN CONSTRUCTED AT THE LOCATION OF THE MARK AS DETERMINED BY THE REFERENCE DISTANCES IN THE ORIGINAL DESCRIPTION.")
        Else
            InsertTextString("A NEW _ HAS BEEN CONSTRUCTED AT THE LOCATION OF THE STATION AS DETERMINED BY THE REFERENCE DISTANCES IN THE ORIGINAL DESCRIPTION.")
        End If
    End Sub
    'Modified 11/06/06
    Public Sub mnuNoDig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNoDig.Click
        If blnUseMark Then
            InsertTextString("THE PROPERTY OWNER WOULD NOT ALLOW US TO DIG FOR THE MARK.")
        Else
            InsertTextString("THE PROPERTY OWNER WOULD NOT ALLOW US TO DIG FOR THE STATION.")
        End If
    End Sub
    'Modified 11/06/06
    Public Sub mnuNoEvidence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNoEvidence.Click

        If blnUseMark Then
            InsertTextString("A THOROUGH SEARCH REVEALED NO EVIDENCE OF THE MARK.")
        Else
            InsertTextString("A THOROUGH SEARCH REVEALED NO EVIDENCE OF THE STATION.")
        End If
    End Sub
    Public Sub mnuNoLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNoLogo.Click
        InsertTextString("NOTE-THERE IS NO LOGO ON THE DISK.")
    End Sub
    Public Sub mnuNoteUnstamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNoteUnstamp.Click
        InsertTextString("NOTE-THE DISK IS NOT STAMPED.")
    End Sub
    Public Sub mnuNumTowns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNumTowns.Click
        Dim intTowns As Short
        Dim strTowns As String
        ' A cancelled box returns an empty string, and then the stored town count is kept.
        strTowns = InputBox("Enter number of Towns:", "", "3")
        If strTowns = "" Then Exit Sub
        ' Val keeps only the leading number and CShort rounds it, so "abc" is stored as 0 and
        ' "5.7" as 6.
        intTowns = CShort(Val(strTowns))
        SaveSetting(My.Application.Info.Title, "Settings", "NumTowns", intTowns.ToString)
    End Sub
    Public Sub mnuOnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOnLeft.Click
        If blnUseMark Then
            InsertTextString("TO THE MARK ON THE LEFT.  ")
        Else
            InsertTextString("TO THE STATION ON THE LEFT.  ")
        End If
    End Sub
    Public Sub mnuOnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOnRight.Click
        If blnUseMark Then
            InsertTextString("TO THE MARK ON THE RIGHT.  ")
        Else
            InsertTextString("TO THE STATION ON THE RIGHT.  ")
        End If
    End Sub
    Public Sub mnuOwnDash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOwnDash.Click
        InsertTextString("OWNERSHIP--")
    End Sub
    Public Sub mnuOwnUSGov_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOwnUSGov.Click
        strLastDTxt = txtViewFile.Text
        InsertTextString("OWNERSHIP--U.S. GOVERNMENT." & vbCrLf + vbCrLf)
    End Sub
    Public Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        ' Replaces the current selection with the clipboard text, then moves the caret to the end
        ' of the whole text rather than to the end of the pasted part.
        txtViewFile.SelectedText = My.Computer.Clipboard.GetText
        txtViewFile.SelectionStart = Len(txtViewFile.Text)
    End Sub
    Public Sub mnuPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPost.Click
        InsertTextString("TO REACH FROM THE POST OFFICE IN ")
    End Sub
    Public Sub mnuPriedOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPriedOff.Click
        InsertTextString("THE DISK HAS BEEN PRIED OFF OF ITS STEM.")
    End Sub
    'Modified 11/06/06
    Public Sub mnuRecentLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecentLoc.Click
        Dim strTempBuffer As String = ""
        Dim strContents As String = ""
        On Error GoTo ErrHandler
        ' When Locations.txt does not exist nothing is inserted and no message appears; the
        ' handler only reports errors raised while reading.
        If System.IO.File.Exists(gblAppDataFolder & "Locations.txt") Then
            FTS(gblAppDataFolder & "Locations.txt", strContents, strTempBuffer)
            InsertTextString(strContents)
        End If
        Exit Sub
ErrHandler:
        FileClose()
        MsgBox(Err.Description)
    End Sub
    Public Sub mnuRecvd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecvd.Click
        InsertTextString("RECOVERED AS DESCRIBED.")
    End Sub
    ''' <summary>
    ''' Keeps the first "THE MARK IS" (or "THE STATION IS") sentence after "TO REACH" and folds each
    ''' later one into it with a comma. For example "THE MARK IS 10 M NORTH." + CRLF CRLF + "THE
    ''' MARK IS 2 M EAST." becomes "THE MARK IS 10 M NORTH, 2 M EAST."
    ''' </summary>
    Public Sub mnuRepTheStaIs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepTheStaIs.Click
        Dim s1 As String = ""
        Dim s2 As String = ""
        Dim s3 As String = ""
        Dim intIndex As Short
        strLastDTxt = txtViewFile.Text
        intIndex = CShort(InStr(1, txtViewFile.Text, "TO REACH"))
        If blnUseMark Then
            s1 = "." & vbCrLf & vbCrLf & "THE MARK IS"
            ' The index is moved one character into the first match, so the split below cuts
            ' through that occurrence and the replacement cannot remove it.
            If intIndex > 0 Then intIndex = CShort(InStr(intIndex, txtViewFile.Text, "THE MARK IS") + 1)
        Else
            s1 = "." & vbCrLf & vbCrLf & "THE STATION IS"
            If intIndex > 0 Then intIndex = CShort(InStr(intIndex, txtViewFile.Text, "THE STATION IS") + 1)
        End If

        ' With no "TO REACH" the index is 0, s2 is empty and every occurrence in the text is
        ' replaced; with "TO REACH" but no match after it, InStr gives 0, the index becomes 1, and
        ' only the first character is held back.
        s2 = VB.Left(txtViewFile.Text, intIndex)
        s3 = Mid(txtViewFile.Text, intIndex + 1)
        s3 = Replace(s3, s1, ",") 'remove ".\THE [STATION or MARK] IS"
        txtViewFile.Text = s2 & s3
    End Sub
    Public Sub mnuRoadWidened_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRoadWidened.Click
        InsertTextString("THE ROADWAY HAS BEEN WIDENED AND THE DISTANCE FALLS IN THE PAVED AREA.")
    End Sub
    '''<summary>
    '''Click event of the mnuGoogleRtFromkml menu item.
    '''Insert route text from the Google Earth myplaces.kml file.
    '''Revision log:
    ''' Modified 06/20/2013 to look for the myplaces.kml file in various locations.
    '''</summary>
    '''<remarks>
    ''' Modified 08/28/2017 to match changes to modFU.FTA() and modGoogle.ParseGoogleRoute() functions.
    '''</remarks>
    Public Sub mnuGoogleRtFromkml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoogleRtFromkml.Click
        Dim temp2() As String
        Dim tmpStr(0) As String
        Dim ErrMsg As String = ""
        Dim FileName As String = ""
        Dim strList As String = ""
        Dim strData As String = ""
        Dim contents As String = ""
        Dim strManyFileLocations As String = ""
        ReDim tmpStr(0)
        ReDim temp2(0)
        'Locate and load Google My places.kml file
        On Error GoTo ErrHandler
        ' The three candidate locations are tried in order and the first existing file is used; if
        ' none exists, the message lists all three paths.
        strList = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        'File location changed 07/06/2008
        If System.IO.File.Exists(strList & "Google\GoogleEarth\myplaces.kml") = True Then
            FileName = strList & "Google\GoogleEarth\myplaces.kml"
        ElseIf System.IO.File.Exists("C:\Users\" & GetUserName() & "\AppData\LocalLow\Google\GoogleEarth\myplaces.kml") = True Then
            FileName = "C:\Users\" & GetUserName() & "\AppData\LocalLow\Google\GoogleEarth\myplaces.kml"
        ElseIf System.IO.File.Exists("C:\Users\" & GetUserName() & "\AppData\Roaming\Google\GoogleEarth\myplaces.kml") = True Then
            FileName = "C:\Users\" & GetUserName() & "\AppData\Roaming\Google\GoogleEarth\myplaces.kml"
        Else
            strManyFileLocations = "Looked here: " & vbCrLf & strList & "Google\GoogleEarth\myplaces.kml"
            strManyFileLocations = strManyFileLocations & vbCrLf & "C:\Users\" & GetUserName() & "\AppData\LocalLow\Google\GoogleEarth\myplaces.kml"
            strManyFileLocations = strManyFileLocations & vbCrLf & "C:\Users\" & GetUserName() & "\AppData\Roaming\Google\GoogleEarth\myplaces.kml"
            MsgBox("Unable to locate myplaces.kml file - " & strManyFileLocations)
            Exit Sub
        End If
        'Now read and parse it
        If System.IO.File.Exists(FileName) = True Then
            ' The text is saved and undo is enabled before the file is read, so both stay set even
            ' when FTA or ParseGoogleRoute reports an error and the handler exits.
            strLastDTxt = txtViewFile.Text
            mnuUndo.Enabled = True
            ' FTA fills temp2 from the file; a non-empty ErrMsg from it or from ParseGoogleRoute
            ' stops the handler before txtViewFile is changed.
            FTA(FileName, temp2, strData, ErrMsg)
            If ErrMsg <> "" Then
                MsgBox(ErrMsg)
                Exit Sub
            End If
            ' The designation from frmRecovery is passed to ParseGoogleRoute, which fills tmpStr
            ' with the route lines.
            ParseGoogleRoute(frmRecovery.txtDesignation.Text, temp2, tmpStr, ErrMsg)
            If ErrMsg <> "" Then
                MsgBox(ErrMsg)
                Exit Sub
            End If
            contents = Join(tmpStr, vbCrLf)
            ' The route lines are joined with CRLF and appended after a new line at the end of the
            ' existing text.
            txtViewFile.Text = txtViewFile.Text & vbCrLf & contents
        Else
            MsgBox(FileName & " - file not found!")
        End If
        Exit Sub
ErrHandler:
        FileClose()
        MsgBox(Err.Description)
    End Sub
    Public Sub mnuScrewCap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScrewCap.Click
        InsertTextString("NOTE-ACCESS TO THE DATUM POINT IS THROUGH A 4-INCH PVC SCREW CAP.")
    End Sub
    Public Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        txtViewFile.SelectionStart = 0
        txtViewFile.SelectionLength = Len(txtViewFile.Text)
    End Sub
    ''' <summary>
    ''' Inserts a skeleton description: location line, road ownership, an intersection lead-in and a
    ''' mark/station phrase, in that order.
    ''' </summary>
    Public Sub mnuStandard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStandard.Click
        Dim latitude As Double
        Dim longitude As Double
        Dim numtowns As Short
        Dim str As String = ""
        ' Unlike mnuLocated, nothing checks for a blank position or state here, and county and
        ' state come from Desc rather than the frmRecovery combo boxes.
        numtowns = CShort(Val(GetSetting(My.Application.Info.Title, "Settings", "NumTowns", "3")))
        latitude = DMSToRad(frmRecovery.txtLatitude.Text)
        If frmRecovery.txtHemi1.Text = "S" Then latitude = -latitude
        longitude = DMSToRad(frmRecovery.txtLongitude.Text)
        ' The east-to-west change is skipped for a zero longitude, so that value stays 0 instead
        ' of becoming 2π.
        If frmRecovery.txtHemi2.Text = "E" And longitude <> 0 Then longitude = 6.283185307179586 - longitude
        ApproxLocation(latitude, longitude, str, numtowns, Desc.County, Desc.State)
        ' With no towns found the location line is dropped but the rest of the skeleton is still
        ' inserted.
        If str = "No towns" Then str = ""
        InsertTextString(str)
        InsertTextString("OWNERSHIP--ROAD RIGHT-OF-WAY." & vbCrLf + vbCrLf)
        InsertTextString("TO REACH FROM THE INTERSECTION OF " & vbCrLf + vbCrLf)
        If blnUseMark = True Then
            InsertTextString("TO THE MARK ON THE ")
        Else
            InsertTextString("TO THE STATION ON THE ")
        End If

    End Sub
    Public Sub mnuStructRem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStructRem.Click
        If blnUseMark Then
            InsertTextString("THE STRUCTURE INTO WHICH THE MARK WAS SET HAS BEEN REMOVED.")
        Else
            InsertTextString("THE STRUCTURE INTO WHICH THE STATION WAS SET HAS BEEN REMOVED.")
        End If
    End Sub
    Public Sub mnuStructReplaced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStructReplaced.Click
        If blnUseMark Then
            InsertTextString("THE STRUCTURE INTO WHICH THE MARK WAS SET HAS BEEN REPLACED.")
        Else
            InsertTextString("THE STRUCTURE INTO WHICH THE STATION WAS SET HAS BEEN REPLACED.")
        End If
    End Sub
    Public Sub mnuToReachBridge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToReachBridge.Click
        InsertTextString("TO REACH FROM THE  END OF THE BRIDGE OVER")
    End Sub
    ''' <summary>
    ''' TurnByTurn reads the whole current text and returns a rewritten version, which replaces the
    ''' text after it has been saved in strLastDTxt and undo has been enabled.
    ''' </summary>
    Public Sub mnuTurnByTurn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTurnByTurn.Click
        Dim Starttxt As String = ""
        Dim Endtxt As String = ""
        strLastDTxt = txtViewFile.Text
        mnuUndo.Enabled = True
        Starttxt = txtViewFile.Text
        TurnByTurn(Starttxt, Endtxt)
        txtViewFile.Text = Endtxt
    End Sub

End Class
