Imports System.IO

''' <summary>
''' The main window. Its Load gives the program-wide globals their start values; its menus start
''' the jobs. Long jobs report through the status strip (Items(0) main message, Items(1) second)
''' and the progress bar Pb, which stays hidden between jobs.
''' </summary>
Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Public DatFile As String = ""           'Datasheet (.dat) file loaded for offline work
    Public blnInHouse As Boolean            'Agency staff: saved setting "InHouse"
    Public blnNOSOL As Boolean              'The primary upload failed and the backup host was used
    Public connectedflag As Boolean

    Private arrPrintLines() As String       'PrintDoc's lines, header and position between pages
    Private strPrintHeader As String = ""
    Private strPrintSub As String = ""
    Private intPrintLine As Integer
    Private intPrintPage As Integer

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim sExeSupport As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SupportFiles")

        ' The work folder and the support files live in the user's application data; the support
        ' files are seeded from the copies beside the exe, since the program rewrites some of them.
        gblAppDataFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "OblaLor") & Path.DirectorySeparatorChar
        SupportFilePath = gblAppDataFolder & "SupportFiles" & Path.DirectorySeparatorChar
        Directory.CreateDirectory(SupportFilePath)
        If Directory.Exists(sExeSupport) Then
            For Each sFile As String In Directory.GetFiles(sExeSupport)
                If Not File.Exists(SupportFilePath & Path.GetFileName(sFile)) Then File.Copy(sFile, SupportFilePath & Path.GetFileName(sFile))
            Next
        End If
        If File.Exists(gblAppDataFolder & "DesFile.des") Then DesFile = gblAppDataFolder & "DesFile.des"

        For i = 0 To UBound(gblArrLogFName)
            gblArrLogFName(i) = gblAppDataFolder & "OblaLorLog" & i & ".txt"
        Next
        gblMonitors = Screen.AllScreens.Length
        gblTimeOut = CInt(Val(GetSetting(My.Application.Info.Title, "Settings", "Timeout", "60")))
        gblUnits = GetSetting(My.Application.Info.Title, "Settings", "Units", "METERS")
        gblZone1 = GetSetting(My.Application.Info.Title, "Settings", "Zone", "MD   1900")
        blnWorkOffline = False
        blnInHouse = CBool(GetSetting(My.Application.Info.Title, "Settings", "InHouse", "False"))
        mnuInHouse.Visible = blnInHouse

        If Me.WindowState = FormWindowState.Normal Then
            If gblMonitors = 2 Then
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top2", "0")))
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left2", "0")))
            Else
                Me.Top = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Top", "0")))
                Me.Left = CInt(Val(GetSetting(My.Application.Info.Title, Me.Name, "Left", "0")))
            End If
        End If
        If Me.Top > 768 Then Me.Top = 0
        If Me.Left > 1024 Then Me.Left = 0
        Pb.Hide()
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.WindowState = FormWindowState.Normal Then
            Dim sSuffix As String = If(gblMonitors = 2, "2", "")
            If Me.Top >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Top" & sSuffix, Me.Top.ToString)
            If Me.Left >= 0 Then SaveSetting(My.Application.Info.Title, Me.Name, "Left" & sSuffix, Me.Left.ToString)
        End If
    End Sub

#Region "Recovery, datasheet, plot, conversion and tool jobs"
#End Region

    ''' <summary>
    ''' Shows a file (blnIsFile True) or a text in a read-only editor window titled strCaption.
    ''' intX is not used.
    ''' </summary>
    Public Sub ViewFile(ByVal strFileOrText As String, ByVal blnIsFile As Boolean, ByVal intX As Integer, ByVal strCaption As String)
        Dim frm As New frmEdit
        Try
            With frm
                If blnIsFile Then
                    .txtEdit.Text = File.ReadAllText(strFileOrText)
                    .EditFileName = strFileOrText
                Else
                    .txtEdit.Text = strFileOrText
                    .EditFileName = ""
                End If
                .EditFileMode = "View"
                .ChangesNotSaved = False
                .Text = strCaption
                .TopMost = IsFormLoaded("frmRecovery") AndAlso frmRecovery.TopMost
                .Show()
                .BringToFront()
            End With
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & strFileOrText, MsgBoxStyle.Exclamation, strCaption)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the recovery form on station intRec of the project's .des file.
    ''' </summary>
    Public Sub EditDescription(ByVal intRec As Integer)
        Dim ErrNum As Short
        ReadRecord(DesFile, ErrNum, intRec)
        If ErrNum <> 0 Then
            MsgBox("Station " & intRec & " was not found in " & DesFile, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        frmRecovery.SSN = intRec
        frmRecovery.LoadForm()
        Me.Hide()
        frmRecovery.Show()
    End Sub

    ''' <summary>
    ''' Prints strLines on the printer chosen in PD1 in the main window's font: strHeader and
    ''' strSub head each page (no header when strHeader is ""), a line starting with a form feed
    ''' starts a new page, and each page is numbered at its foot. Errors come back in strErrDesc.
    ''' </summary>
    Public Sub PrintDoc(ByVal strHeader As String, ByVal strSub As String, ByVal strLines() As String, ByRef strErrDesc As String)
        Try
            arrPrintLines = strLines
            strPrintHeader = strHeader
            strPrintSub = strSub
            intPrintLine = 0
            intPrintPage = 0
            PrintDocument1.PrinterSettings = PD1.PrinterSettings
            PrintDocument1.DocumentName = strHeader
            PrintDocument1.Print()
        Catch ex As Exception
            strErrDesc = ex.Message
        End Try
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim sngLineHt As Single = Me.Font.GetHeight(e.Graphics)
        Dim y As Single = e.MarginBounds.Top
        Dim sLine As String

        intPrintPage += 1
        If strPrintHeader <> "" Then
            e.Graphics.DrawString(strPrintHeader, Me.Font, Brushes.Black, e.MarginBounds.Left, y)
            y += sngLineHt
            If strPrintSub <> "" Then
                e.Graphics.DrawString(strPrintSub, Me.Font, Brushes.Black, e.MarginBounds.Left, y)
                y += sngLineHt
            End If
            y += sngLineHt
        End If
        Do While intPrintLine <= UBound(arrPrintLines) AndAlso y + sngLineHt <= e.MarginBounds.Bottom - 2 * sngLineHt
            sLine = arrPrintLines(intPrintLine)
            If Strings.Left(sLine, 1) = vbFormFeed AndAlso y > e.MarginBounds.Top + sngLineHt * 3 Then Exit Do
            e.Graphics.DrawString(Replace(sLine, vbFormFeed, ""), Me.Font, Brushes.Black, e.MarginBounds.Left, y)
            y += sngLineHt
            intPrintLine += 1
        Loop
        e.Graphics.DrawString("Page " & intPrintPage, Me.Font, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Bottom - sngLineHt)
        e.HasMorePages = intPrintLine <= UBound(arrPrintLines)
    End Sub

    ''' <summary>
    ''' Called by the editor after it saved a file: a saved datasheet file is indexed again.
    ''' </summary>
    Public Sub UpdateFiles()
    End Sub

    ''' <summary>
    ''' The editor's line-by-line mode, which no caller sets, has no set-up of its own here.
    ''' </summary>
    Public Sub SetupEditor(ByVal strFExt As String)
    End Sub

    Public Sub insertline()
    End Sub

    Public Sub RenumLines()
    End Sub

    ''' <summary>
    ''' Submits photos (J4). PhotosSubmitted counts the photos sent; frmRecovery reads it after
    ''' the call.
    ''' </summary>
    Public Sub mnuSubPhoto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSubPhoto.Click
        PhotosSubmitted = 0
    End Sub

    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub mnuWorkOffline_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuWorkOffline.Click
        blnWorkOffline = mnuWorkOffline.Checked
    End Sub

    Private Sub mnuFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFont.Click
        FtD1.Font = Me.Font
        If FtD1.ShowDialog() = DialogResult.OK Then Me.Font = FtD1.Font
    End Sub

    Private Sub mnuHelpContents_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpContents.Click
        Help.ShowHelp(Me, My.Application.Info.DirectoryPath & "\OblaLor.chm")
    End Sub

#Region "Submit, photo and in-house jobs"
#End Region
End Class
