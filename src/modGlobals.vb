''' <summary>
''' Program-wide settings and state that the forms and modules share. frmMain's Load gives them their
''' start values; the project data form (frmDataSet) and the recovery form change the project ones.
''' </summary>
Module modGlobals
    Public gblAppDataFolder As String = ""          'Writable work folder, ends in "\"
    Public gblPhotoDir As String = ""               'Project photo folder, ends in "\" when set
    Public gblMonitors As Integer = 1               '2 = use the Top2/Left2 window positions
    Public gblArrLogFName(7) As String              '(2) HTTP download log, (7) upload log
    Public gblUnits As String = "METERS"            'METERS or FEET
    Public gblAgency As String = ""                 'Project defaults copied to and from the .des header
    Public gblCOP As String = ""
    Public gblGroup As String = ""
    Public gblState As String = ""
    Public gblHorzDatum As String = ""
    Public gblVertDatum As String = ""
    Public gblHemi1 As String = "N"
    Public gblHemi2 As String = "W"
    Public gblProjStartDt As String = ""
    Public gblProjCompDt As String = ""
    Public gblProjTitle As String = ""
    Public gblVOrder As String = ""
    Public gblVClass As String = ""
    Public gblZone1 As String = "MD   1900"         'Fallback SPC zone
    Public BbkFile As String = ""                   'Survey file that fills the project data form
    Public TraFileName As String = ""
    Public blnErrFormActive As Boolean
    Public blnHistTextFormActive As Boolean
    Public blnDiscrepFormActive As Boolean
    Public blnWebRecFormActive As Boolean
    Public arrLearn1(0) As String                   'Learned spelling pairs and ignored words (frmSpellIt)
    Public arrLearn2(0) As String
    Public arrIgnored(0) As String
End Module

Partial Module modWriteDesc
    Public DesFile As String = ""                   'Path of the project's .des file, "" = none
    Public SupportFilePath As String = ""           'Support files folder, ends in "\"
End Module

Partial Module modFU
    Public blnWorkOffline As Boolean                'Datasheets come from frmMain.DatFile
End Module
