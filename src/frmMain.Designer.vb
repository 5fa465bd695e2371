<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOpenDat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProjData As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuViewText As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPrintText As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRecovery As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuNewRecovery As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditRecovery As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDsOfRecoveries As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPlotRecoveries As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSubmit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSubPhoto As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSubPhotoTrouble As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSubHH As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSubCounty As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSubTextProblem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSubAgcyName As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDatasheets As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGetMarks As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGEFiles As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPlotDatasheets As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuExportDelim As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPhotos As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewIDBPhotos As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuComparePhotos As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPreparePhoto As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUtilities As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGPXToHH As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGPXToDelim As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGPXToText As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGarminToHH As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHHFromText As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHHFromBoxScores As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuGeoInv As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGPPC As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuTimeZones As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUpdateSupport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDownload As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCoBdy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuWorkOffline As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSupPhotoRename As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFont As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuInHouse As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChkCountyFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChkLogoCode As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChkFPR As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChkMarkType As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChkSetCode As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChkDesignation As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChkStamping As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChkTextReports As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHHDiscrep As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChkPhotoProblems As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDupRecReports As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFindBadChar As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFindBadFormat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFindWhiteSpace As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFindNoMkType As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFindZeroSetClass As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuCheckSPC As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuGetPosEllipHts As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGetPhotoList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDelPhotosLoaded As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents sbStatusBar As System.Windows.Forms.StatusStrip
    Public WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents Pb As System.Windows.Forms.ProgressBar
    Public WithEvents OFD1 As System.Windows.Forms.OpenFileDialog
    Public WithEvents FBD1 As System.Windows.Forms.FolderBrowserDialog
    Public WithEvents PD1 As System.Windows.Forms.PrintDialog
    Public WithEvents FtD1 As System.Windows.Forms.FontDialog
    Public WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpenDat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuProjData = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewText = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrintText = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecovery = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNewRecovery = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditRecovery = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDsOfRecoveries = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPlotRecoveries = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSubmit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSubPhoto = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSubPhotoTrouble = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSubHH = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSubCounty = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSubTextProblem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSubAgcyName = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDatasheets = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGetMarks = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGEFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPlotDatasheets = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExportDelim = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPhotos = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewIDBPhotos = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuComparePhotos = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPreparePhoto = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUtilities = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGPXToHH = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGPXToDelim = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGPXToText = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGarminToHH = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHHFromText = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHHFromBoxScores = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuGeoInv = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGPPC = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTimeZones = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUpdateSupport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDownload = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCoBdy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWorkOffline = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSupPhotoRename = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFont = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInHouse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChkCountyFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChkLogoCode = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChkFPR = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChkMarkType = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChkSetCode = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChkDesignation = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChkStamping = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChkTextReports = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHHDiscrep = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChkPhotoProblems = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDupRecReports = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFindBadChar = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFindBadFormat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFindWhiteSpace = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFindNoMkType = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFindZeroSetClass = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCheckSPC = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuGetPosEllipHts = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGetPhotoList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelPhotosLoaded = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpContents = New System.Windows.Forms.ToolStripMenuItem
        Me.sbStatusBar = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Pb = New System.Windows.Forms.ProgressBar
        Me.OFD1 = New System.Windows.Forms.OpenFileDialog
        Me.FBD1 = New System.Windows.Forms.FolderBrowserDialog
        Me.PD1 = New System.Windows.Forms.PrintDialog
        Me.FtD1 = New System.Windows.Forms.FontDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.MenuStrip1.SuspendLayout()
        Me.sbStatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuRecovery, Me.mnuSubmit, Me.mnuDatasheets, Me.mnuPhotos, Me.mnuUtilities, Me.mnuOptions, Me.mnuInHouse, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(640, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpenDat, Me.mnuProjData, Me.ToolStripSeparator1, Me.mnuViewText, Me.mnuPrintText, Me.ToolStripSeparator2, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "&File"
        '
        'mnuOpenDat
        '
        Me.mnuOpenDat.Name = "mnuOpenDat"
        Me.mnuOpenDat.Text = "&Open datasheet file..."
        '
        'mnuProjData
        '
        Me.mnuProjData.Name = "mnuProjData"
        Me.mnuProjData.Text = "&Project data..."
        '
        'mnuViewText
        '
        Me.mnuViewText.Name = "mnuViewText"
        Me.mnuViewText.Text = "&View text file..."
        '
        'mnuPrintText
        '
        Me.mnuPrintText.Name = "mnuPrintText"
        Me.mnuPrintText.Text = "P&rint text file..."
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Text = "E&xit"
        '
        'mnuRecovery
        '
        Me.mnuRecovery.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewRecovery, Me.mnuEditRecovery, Me.mnuDsOfRecoveries, Me.mnuPlotRecoveries})
        Me.mnuRecovery.Name = "mnuRecovery"
        Me.mnuRecovery.Text = "&Recovery"
        '
        'mnuNewRecovery
        '
        Me.mnuNewRecovery.Name = "mnuNewRecovery"
        Me.mnuNewRecovery.Text = "&New recovery..."
        '
        'mnuEditRecovery
        '
        Me.mnuEditRecovery.Name = "mnuEditRecovery"
        Me.mnuEditRecovery.Text = "&Edit saved recovery..."
        '
        'mnuDsOfRecoveries
        '
        Me.mnuDsOfRecoveries.Name = "mnuDsOfRecoveries"
        Me.mnuDsOfRecoveries.Text = "&Datasheets of saved recoveries..."
        '
        'mnuPlotRecoveries
        '
        Me.mnuPlotRecoveries.Name = "mnuPlotRecoveries"
        Me.mnuPlotRecoveries.Text = "&Plot recoveries"
        '
        'mnuSubmit
        '
        Me.mnuSubmit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSubPhoto, Me.mnuSubPhotoTrouble, Me.mnuSubHH, Me.mnuSubCounty, Me.mnuSubTextProblem, Me.mnuSubAgcyName})
        Me.mnuSubmit.Name = "mnuSubmit"
        Me.mnuSubmit.Text = "&Submit"
        '
        'mnuSubPhoto
        '
        Me.mnuSubPhoto.Name = "mnuSubPhoto"
        Me.mnuSubPhoto.Text = "Submit &Photo..."
        '
        'mnuSubPhotoTrouble
        '
        Me.mnuSubPhotoTrouble.Name = "mnuSubPhotoTrouble"
        Me.mnuSubPhotoTrouble.Text = "Photo &trouble..."
        '
        'mnuSubHH
        '
        Me.mnuSubHH.Name = "mnuSubHH"
        Me.mnuSubHH.Text = "&Hand-held position..."
        '
        'mnuSubCounty
        '
        Me.mnuSubCounty.Name = "mnuSubCounty"
        Me.mnuSubCounty.Text = "&State/County change..."
        '
        'mnuSubTextProblem
        '
        Me.mnuSubTextProblem.Name = "mnuSubTextProblem"
        Me.mnuSubTextProblem.Text = "Te&xt problem..."
        '
        'mnuSubAgcyName
        '
        Me.mnuSubAgcyName.Name = "mnuSubAgcyName"
        Me.mnuSubAgcyName.Text = "New &agency name..."
        '
        'mnuDatasheets
        '
        Me.mnuDatasheets.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGetMarks, Me.mnuGEFiles, Me.mnuPlotDatasheets, Me.mnuExportDelim})
        Me.mnuDatasheets.Name = "mnuDatasheets"
        Me.mnuDatasheets.Text = "&Datasheets"
        '
        'mnuGetMarks
        '
        Me.mnuGetMarks.Name = "mnuGetMarks"
        Me.mnuGetMarks.Text = "&Get marks and datasheets..."
        '
        'mnuGEFiles
        '
        Me.mnuGEFiles.Name = "mnuGEFiles"
        Me.mnuGEFiles.Text = "Google Earth and GPX files for a &PID list..."
        '
        'mnuPlotDatasheets
        '
        Me.mnuPlotDatasheets.Name = "mnuPlotDatasheets"
        Me.mnuPlotDatasheets.Text = "P&lot datasheets"
        '
        'mnuExportDelim
        '
        Me.mnuExportDelim.Name = "mnuExportDelim"
        Me.mnuExportDelim.Text = "&Export to delimited text..."
        '
        'mnuPhotos
        '
        Me.mnuPhotos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewIDBPhotos, Me.mnuComparePhotos, Me.mnuPreparePhoto})
        Me.mnuPhotos.Name = "mnuPhotos"
        Me.mnuPhotos.Text = "&Photos"
        '
        'mnuViewIDBPhotos
        '
        Me.mnuViewIDBPhotos.Name = "mnuViewIDBPhotos"
        Me.mnuViewIDBPhotos.Text = "&View IDB photos..."
        '
        'mnuComparePhotos
        '
        Me.mnuComparePhotos.Name = "mnuComparePhotos"
        Me.mnuComparePhotos.Text = "&Compare folder with IDB..."
        '
        'mnuPreparePhoto
        '
        Me.mnuPreparePhoto.Name = "mnuPreparePhoto"
        Me.mnuPreparePhoto.Text = "&Prepare a photo..."
        '
        'mnuUtilities
        '
        Me.mnuUtilities.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGPXToHH, Me.mnuGPXToDelim, Me.mnuGPXToText, Me.mnuGarminToHH, Me.mnuHHFromText, Me.mnuHHFromBoxScores, Me.ToolStripSeparator3, Me.mnuGeoInv, Me.mnuGPPC, Me.ToolStripSeparator4, Me.mnuTimeZones, Me.mnuUpdateSupport, Me.mnuDownload, Me.mnuCoBdy})
        Me.mnuUtilities.Name = "mnuUtilities"
        Me.mnuUtilities.Text = "&Utilities"
        '
        'mnuGPXToHH
        '
        Me.mnuGPXToHH.Name = "mnuGPXToHH"
        Me.mnuGPXToHH.Text = "GPX to &HH..."
        '
        'mnuGPXToDelim
        '
        Me.mnuGPXToDelim.Name = "mnuGPXToDelim"
        Me.mnuGPXToDelim.Text = "GPX to &delimited..."
        '
        'mnuGPXToText
        '
        Me.mnuGPXToText.Name = "mnuGPXToText"
        Me.mnuGPXToText.Text = "GPX to &text..."
        '
        'mnuGarminToHH
        '
        Me.mnuGarminToHH.Name = "mnuGarminToHH"
        Me.mnuGarminToHH.Text = "&Garmin text to HH..."
        '
        'mnuHHFromText
        '
        Me.mnuHHFromText.Name = "mnuHHFromText"
        Me.mnuHHFromText.Text = "HH from datasheet te&xt"
        '
        'mnuHHFromBoxScores
        '
        Me.mnuHHFromBoxScores.Name = "mnuHHFromBoxScores"
        Me.mnuHHFromBoxScores.Text = "HH from &box scores"
        '
        'mnuGeoInv
        '
        Me.mnuGeoInv.Name = "mnuGeoInv"
        Me.mnuGeoInv.Text = "Geodetic &forward/inverse..."
        '
        'mnuGPPC
        '
        Me.mnuGPPC.Name = "mnuGPPC"
        Me.mnuGPPC.Text = "GP-&PC conversion..."
        '
        'mnuTimeZones
        '
        Me.mnuTimeZones.Name = "mnuTimeZones"
        Me.mnuTimeZones.Text = "Time &zone report"
        '
        'mnuUpdateSupport
        '
        Me.mnuUpdateSupport.Name = "mnuUpdateSupport"
        Me.mnuUpdateSupport.Text = "&Update support files"
        '
        'mnuDownload
        '
        Me.mnuDownload.Name = "mnuDownload"
        Me.mnuDownload.Text = "Do&wnload file..."
        '
        'mnuCoBdy
        '
        Me.mnuCoBdy.Name = "mnuCoBdy"
        Me.mnuCoBdy.Text = "&County boundaries..."
        '
        'mnuOptions
        '
        Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWorkOffline, Me.mnuSupPhotoRename, Me.mnuFont})
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Text = "&Options"
        '
        'mnuWorkOffline
        '
        Me.mnuWorkOffline.CheckOnClick = True
        Me.mnuWorkOffline.Enabled = False
        Me.mnuWorkOffline.Name = "mnuWorkOffline"
        Me.mnuWorkOffline.Text = "Work &offline"
        '
        'mnuSupPhotoRename
        '
        Me.mnuSupPhotoRename.CheckOnClick = True
        Me.mnuSupPhotoRename.Name = "mnuSupPhotoRename"
        Me.mnuSupPhotoRename.Text = "Suppress photo &rename"
        '
        'mnuFont
        '
        Me.mnuFont.Name = "mnuFont"
        Me.mnuFont.Text = "&Font..."
        '
        'mnuInHouse
        '
        Me.mnuInHouse.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChkCountyFile, Me.mnuChkLogoCode, Me.mnuChkFPR, Me.mnuChkMarkType, Me.mnuChkSetCode, Me.mnuChkDesignation, Me.mnuChkStamping, Me.mnuChkTextReports, Me.mnuHHDiscrep, Me.mnuChkPhotoProblems, Me.ToolStripSeparator5, Me.mnuDupRecReports, Me.mnuFindBadChar, Me.mnuFindBadFormat, Me.mnuFindWhiteSpace, Me.mnuFindNoMkType, Me.mnuFindZeroSetClass, Me.mnuCheckSPC, Me.ToolStripSeparator6, Me.mnuGetPosEllipHts, Me.mnuGetPhotoList, Me.mnuDelPhotosLoaded})
        Me.mnuInHouse.Name = "mnuInHouse"
        Me.mnuInHouse.Text = "&In-house"
        '
        'mnuChkCountyFile
        '
        Me.mnuChkCountyFile.Name = "mnuChkCountyFile"
        Me.mnuChkCountyFile.Text = "Check &county file..."
        '
        'mnuChkLogoCode
        '
        Me.mnuChkLogoCode.Name = "mnuChkLogoCode"
        Me.mnuChkLogoCode.Text = "Check &logo codes..."
        '
        'mnuChkFPR
        '
        Me.mnuChkFPR.Name = "mnuChkFPR"
        Me.mnuChkFPR.Text = "Check &FPR..."
        '
        'mnuChkMarkType
        '
        Me.mnuChkMarkType.Name = "mnuChkMarkType"
        Me.mnuChkMarkType.Text = "Check &mark types..."
        '
        'mnuChkSetCode
        '
        Me.mnuChkSetCode.Name = "mnuChkSetCode"
        Me.mnuChkSetCode.Text = "Check &setting codes..."
        '
        'mnuChkDesignation
        '
        Me.mnuChkDesignation.Name = "mnuChkDesignation"
        Me.mnuChkDesignation.Text = "Check &designations..."
        '
        'mnuChkStamping
        '
        Me.mnuChkStamping.Name = "mnuChkStamping"
        Me.mnuChkStamping.Text = "Check s&tampings..."
        '
        'mnuChkTextReports
        '
        Me.mnuChkTextReports.Name = "mnuChkTextReports"
        Me.mnuChkTextReports.Text = "Check te&xt reports..."
        '
        'mnuHHDiscrep
        '
        Me.mnuHHDiscrep.Name = "mnuHHDiscrep"
        Me.mnuHHDiscrep.Text = "&HH discrepancies..."
        '
        'mnuChkPhotoProblems
        '
        Me.mnuChkPhotoProblems.Name = "mnuChkPhotoProblems"
        Me.mnuChkPhotoProblems.Text = "Check &photo problems..."
        '
        'mnuDupRecReports
        '
        Me.mnuDupRecReports.Name = "mnuDupRecReports"
        Me.mnuDupRecReports.Text = "D&uplicate records..."
        '
        'mnuFindBadChar
        '
        Me.mnuFindBadChar.Name = "mnuFindBadChar"
        Me.mnuFindBadChar.Text = "Find bad c&haracters..."
        '
        'mnuFindBadFormat
        '
        Me.mnuFindBadFormat.Name = "mnuFindBadFormat"
        Me.mnuFindBadFormat.Text = "Find bad f&ormat..."
        '
        'mnuFindWhiteSpace
        '
        Me.mnuFindWhiteSpace.Name = "mnuFindWhiteSpace"
        Me.mnuFindWhiteSpace.Text = "Find &white space..."
        '
        'mnuFindNoMkType
        '
        Me.mnuFindNoMkType.Name = "mnuFindNoMkType"
        Me.mnuFindNoMkType.Text = "Find no mar&k type..."
        '
        'mnuFindZeroSetClass
        '
        Me.mnuFindZeroSetClass.Name = "mnuFindZeroSetClass"
        Me.mnuFindZeroSetClass.Text = "Find &zero setting class..."
        '
        'mnuCheckSPC
        '
        Me.mnuCheckSPC.Name = "mnuCheckSPC"
        Me.mnuCheckSPC.Text = "Check SPC &zones..."
        '
        'mnuGetPosEllipHts
        '
        Me.mnuGetPosEllipHts.Name = "mnuGetPosEllipHts"
        Me.mnuGetPosEllipHts.Text = "&Positions and ellipsoid heights..."
        '
        'mnuGetPhotoList
        '
        Me.mnuGetPhotoList.Name = "mnuGetPhotoList"
        Me.mnuGetPhotoList.Text = "Photo l&ist..."
        '
        'mnuDelPhotosLoaded
        '
        Me.mnuDelPhotosLoaded.Name = "mnuDelPhotosLoaded"
        Me.mnuDelPhotosLoaded.Text = "Delete photos &already loaded..."
        Me.mnuInHouse.Visible = False
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContents})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Name = "mnuHelpContents"
        Me.mnuHelpContents.Text = "&Contents"
        '
        'sbStatusBar
        '
        Me.sbStatusBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.sbStatusBar.Location = New System.Drawing.Point(0, 378)
        Me.sbStatusBar.Name = "sbStatusBar"
        Me.sbStatusBar.Size = New System.Drawing.Size(640, 22)
        Me.sbStatusBar.TabIndex = 1
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        '
        'Pb
        '
        Me.Pb.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Pb.Location = New System.Drawing.Point(0, 360)
        Me.Pb.Name = "Pb"
        Me.Pb.Size = New System.Drawing.Size(640, 18)
        Me.Pb.TabIndex = 2
        Me.Pb.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 400)
        Me.Controls.Add(Me.Pb)
        Me.Controls.Add(Me.sbStatusBar)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "OblaLor"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.sbStatusBar.ResumeLayout(False)
        Me.sbStatusBar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
