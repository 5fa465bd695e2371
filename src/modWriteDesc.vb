Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions

''' <summary>
''' The mark description record (Desc) and the project's .des file: a random-access file of DescType
''' records, Len(Desc) bytes each. Record 1 is the project header (SSNum "0000"); the stations follow
''' with serial numbers (SSN) 1-9999, found through RecordNumber, which ReIndex rebuilds.
''' </summary>
Partial Module modWriteDesc

    ''' <summary>
    ''' One description record. Every field is a fixed-width string so that FileGet/FilePut move the
    ''' whole record as Len(Desc) bytes. In memory the fields keep whatever length was assigned;
    ''' FilePut pads them with spaces or cuts them to their width (an empty string is written as NULs,
    ''' hence ClearDescVariable and RemNull).
    ''' </summary>
    Public Structure DescType
        <VBFixedString(4)> Public SSNum As String               'Serial number "0001"-"9999"; "0000" = header; blank = deleted
        <VBFixedString(6)> Public Pid As String
        <VBFixedString(1)> Public Condition As String
        <VBFixedString(50)> Public Designation As String
        <VBFixedString(50)> Public Alias_Renamed As String
        <VBFixedString(50)> Public Stamping As String
        <VBFixedString(35)> Public Quad As String
        <VBFixedString(5)> Public Application As String
        <VBFixedString(1)> Public Satellite As String
        <VBFixedString(2)> Public Country As String
        <VBFixedString(2)> Public State As String
        <VBFixedString(25)> Public County As String
        <VBFixedString(1)> Public SurfCat As String
        <VBFixedString(2)> Public SurfMkr As String
        <VBFixedString(2)> Public SurfSet As String
        <VBFixedString(32)> Public SurfSetPhrase As String
        <VBFixedString(1)> Public StabOver As String
        <VBFixedString(1)> Public SurfMag As String
        <VBFixedString(1)> Public RFP As String
        <VBFixedString(4)> Public RFPHeight As String
        <VBFixedString(2)> Public RFPUnits As String
        <VBFixedString(4)> Public RPDepth As String
        <VBFixedString(2)> Public RPUnits As String
        <VBFixedString(4)> Public SleeveDepth As String
        <VBFixedString(2)> Public SlDepthUnits As String
        <VBFixedString(6)> Public LogoAgcyCode As String
        <VBFixedString(6)> Public MonAgcySymbol As String
        <VBFixedString(8)> Public MonDate As String
        <VBFixedString(6)> Public RcvrAgcySymbol As String
        <VBFixedString(3)> Public MonCOP As String
        <VBFixedString(8)> Public RcvrDate As String
        <VBFixedString(3)> Public RcvrCOP As String
        <VBFixedString(1)> Public DRCode As String
        <VBFixedString(1)> Public RecCode As String
        <VBFixedString(1)> Public Hemi1 As String
        <VBFixedString(12)> Public Latitude As String
        <VBFixedString(1)> Public Hemi2 As String
        <VBFixedString(13)> Public Longitude As String
        <VBFixedString(1)> Public HSource As String
        <VBFixedString(2)> Public HDat As String
        <VBFixedString(4)> Public HDatSuf As String
        <VBFixedString(4)> Public HEpoch As String
        <VBFixedString(8)> Public HAdjDate As String
        <VBFixedString(6)> Public HAdjAgcy As String
        <VBFixedString(1)> Public HOrder As String
        <VBFixedString(1)> Public HClass As String
        <VBFixedString(1)> Public HTech As String
        <VBFixedString(1)> Public HObsChk As String
        <VBFixedString(12)> Public Lat27 As String
        <VBFixedString(13)> Public Lon27 As String
        <VBFixedString(10)> Public OHt As String
        <VBFixedString(2)> Public VDatum As String
        <VBFixedString(1)> Public VSource As String
        <VBFixedString(1)> Public VOrder As String
        <VBFixedString(1)> Public VClass As String
        <VBFixedString(1)> Public VTech As String
        <VBFixedString(1)> Public VObsChk As String
        <VBFixedString(8)> Public VAdjDt As String
        <VBFixedString(6)> Public VAdjAgcy As String
        <VBFixedString(8)> Public DynHt As String
        <VBFixedString(2)> Public EDatum As String
        <VBFixedString(10)> Public EHt As String
        <VBFixedString(2)> Public EhtUnit As String
        <VBFixedString(1)> Public ESource As String
        <VBFixedString(1)> Public ETech As String
        <VBFixedString(8)> Public EAdjDt As String
        <VBFixedString(8)> Public Epoch As String
        <VBFixedString(10)> Public GHt As String
        <VBFixedString(4)> Public GModel As String
        <VBFixedString(1)> Public GSource As String
        <VBFixedString(10)> Public ModGrav As String
        <VBFixedString(10)> Public ObsGrav As String
        <VBFixedString(8)> Public Laplace As String
        <VBFixedString(2)> Public DeflecYr As String
        <VBFixedString(8)> Public NRAHorz As String
        <VBFixedString(8)> Public NRAEllip As String
        <VBFixedString(8)> Public NRANorth As String
        <VBFixedString(8)> Public NRAEast As String
        <VBFixedString(8)> Public NRAh As String
        <VBFixedString(12)> Public CorrNE As String
        <VBFixedString(1)> Public CorrSn As String
        <VBFixedString(5)> Public SPCSZone1 As String
        <VBFixedString(5)> Public SPCSZone2 As String
        <VBFixedString(5)> Public SPCSZone3 As String
        <VBFixedString(5)> Public SPCSZone4 As String
        <VBFixedString(5)> Public SPCSZone5 As String
        <VBFixedString(4)> Public QuadMapYr As String
        <VBFixedString(4)> Public CORSID As String
        <VBFixedString(10)> Public SpecCS As String
        <VBFixedString(1)> Public SpecialStatus As String
        <VBFixedString(1)> Public Supersede As String
        <VBFixedString(8)> Public UID As String
        <VBFixedString(10)> Public VMNum As String
        <VBFixedString(10)> Public VMNum2 As String
        <VBFixedString(10)> Public VMNum3 As String
        <VBFixedString(10)> Public VMNum4 As String
        <VBFixedString(8)> Public UdgSetDate As String
        <VBFixedString(8)> Public SatRptDt As String
        <VBFixedString(1)> Public UdgCat As String
        <VBFixedString(2)> Public UdgMkr As String
        <VBFixedString(2)> Public UdgSet As String
        <VBFixedString(1)> Public UdgStab As String
        <VBFixedString(1)> Public UdgMag As String
        <VBFixedString(50)> Public UdgStamp As String
        <VBFixedString(1)> Public Photo As String
        <VBFixedString(1)> Public LoadThisDesc As String
        <VBFixedString(1)> Public SpellCheck As String
        <VBFixedString(50)> Public SubmitName As String
        <VBFixedString(60)> Public SubmitEmail As String
        <VBFixedString(1120)> Public BoxScore As String          '20 rows of 56; header: LastSSN in 1-4
        <VBFixedString(900)> Public RecHistory As String         '50 rows of 18 (date 8, condition 1, agency 6, 3 spare); header: photo folder
        <VBFixedString(4900)> Public DescriptiveText As String   'Header: project columns (frmDataSet SetUpForm)
        <VBFixedString(4900)> Public HistoricalText As String
    End Structure

    Public Desc, Desc2 As DescType

    ''' <summary>Record number of each SSN in the .des file (0 = the header, record 1); 0 = absent.</summary>
    Public RecordNumber(9999) As Short
    ''' <summary>Last SSN issued by the program (kept in the header's BoxScore).</summary>
    Public LastSSN As Short
    ''' <summary>Highest SSN in the .des file, set by ReIndex and WriteRecord.</summary>
    Public HighSSN As Short

    ''' <summary>
    ''' Reads the record of station SSN (0 = header) into Desc through RecordNumber. ErrNum 0 = read;
    ''' 53 = no such file, 63 = SSN not in the file (or the index is out of date), 57 = read error.
    ''' On any error Desc is left as it was.
    ''' </summary>
    Public Sub ReadRecord(ByVal FileName As String, ByRef ErrNum As Short, ByVal SSN As Short)
        Dim Buf As New DescType
        Dim FNum As Integer = 0
        Dim RecLen As Integer = Len(Buf)

        ErrNum = 0
        If FileName = "" OrElse Not File.Exists(FileName) Then
            ErrNum = 53
            Exit Sub
        End If
        If SSN < 0 OrElse SSN > 9999 OrElse RecordNumber(SSN) < 1 Then
            ErrNum = 63
            Exit Sub
        End If
        Try
            FNum = FreeFile()
            FileOpen(FNum, FileName, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, RecLen)
            If RecordNumber(SSN) <= LOF(FNum) \ RecLen Then
                FileGet(FNum, Buf, RecordNumber(SSN))
                ' The record must carry the SSN asked for: a stale index or a deleted record fails.
                If Val(RemNull(Buf.SSNum)) = SSN And Trim(RemNull(Buf.SSNum)) <> "" Then
                    Desc = Buf
                Else
                    ErrNum = 63
                End If
            Else
                ErrNum = 63
            End If
        Catch ex As Exception
            ErrNum = 57
        Finally
            If FNum > 0 Then FileClose(FNum)
        End Try
    End Sub

    ''' <summary>
    ''' Writes Desc as station SSN: SSN 0 is the header, record 1 (the file is created if needed);
    ''' an SSN already in the index is overwritten in place, any other SSN is appended. SSNum is set
    ''' to SSN in four digits. PrevDesc returns True when an existing record was overwritten.
    ''' RecordNumber and HighSSN follow the write. ErrMsg "" = success.
    ''' </summary>
    Public Sub WriteRecord(ByVal FileName As String, ByVal SSN As Integer, ByRef PrevDesc As Boolean, ByRef ErrMsg As String)
        Dim Buf As New DescType
        Dim FNum As Integer = 0
        Dim RecLen As Integer = Len(Buf)
        Dim NumRecs, RecNum As Integer

        ErrMsg = ""
        PrevDesc = False
        If SSN < 0 Or SSN > 9999 Then
            ErrMsg = "Station number " & SSN & " is outside 0-9999."
            Exit Sub
        End If
        If SSN > 0 And Not File.Exists(FileName) Then
            ErrMsg = "Description file " & FileName & " not found."
            Exit Sub
        End If
        Try
            FNum = FreeFile()
            FileOpen(FNum, FileName, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.LockWrite, RecLen)
            NumRecs = LOF(FNum) \ RecLen
            If SSN = 0 Then
                RecNum = 1
                PrevDesc = NumRecs >= 1
            ElseIf NumRecs < 1 Then
                ErrMsg = FileName & " has no header record."
                Exit Sub
            Else
                RecNum = RecordNumber(SSN)
                If RecNum > 1 And RecNum <= NumRecs Then
                    FileGet(FNum, Buf, RecNum)
                    PrevDesc = Val(RemNull(Buf.SSNum)) = SSN And Trim(RemNull(Buf.SSNum)) <> ""
                End If
                If Not PrevDesc Then RecNum = NumRecs + 1
            End If
            Desc.SSNum = SSN.ToString("0000")
            FilePut(FNum, Desc, RecNum)
            RecordNumber(SSN) = RecNum
            If SSN > HighSSN Then HighSSN = SSN
        Catch ex As Exception
            ErrMsg = "Could not write station " & SSN & " to " & FileName & ": " & ex.Message
        Finally
            If FNum > 0 Then FileClose(FNum)
        End Try
    End Sub

    ''' <summary>
    ''' Marks station SSN (1-9999) deleted by blanking its SSNum; Compress then removes the record.
    ''' ErrMsg names a station that is not in the file.
    ''' </summary>
    Public Sub DeleteRecord(ByVal FileName As String, ByVal SSN As Short, ByRef ErrMsg As String)
        Dim Buf As New DescType
        Dim FNum As Integer = 0
        Dim RecLen As Integer = Len(Buf)
        Dim RecNum, I As Integer

        ErrMsg = ""
        If SSN < 1 Or SSN > 9999 OrElse RecordNumber(SSN) < 2 OrElse Not File.Exists(FileName) Then
            ErrMsg = "Station " & SSN & " is not in the description file."
            Exit Sub
        End If
        Try
            RecNum = RecordNumber(SSN)
            FNum = FreeFile()
            FileOpen(FNum, FileName, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.LockWrite, RecLen)
            If RecNum <= LOF(FNum) \ RecLen Then FileGet(FNum, Buf, RecNum)
            If Trim(RemNull(Buf.SSNum)) = "" OrElse Val(RemNull(Buf.SSNum)) <> SSN Then
                ErrMsg = "Station " & SSN & " is not in the description file."
                Exit Sub
            End If
            Buf.SSNum = Space(4)
            FilePut(FNum, Buf, RecNum)
            RecordNumber(SSN) = 0
            If SSN = HighSSN Then
                HighSSN = 0
                For I = SSN - 1 To 1 Step -1
                    If RecordNumber(I) > 0 Then
                        HighSSN = I
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            ErrMsg = "Could not delete station " & SSN & ": " & ex.Message
        Finally
            If FNum > 0 Then FileClose(FNum)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the file without its deleted records (blank SSNum), header first and every other
    ''' record unchanged, through a temporary file; then re-indexes it. ErrMsg "" = success.
    ''' </summary>
    Public Sub Compress(ByVal FileName As String, ByRef ErrMsg As String)
        Dim Buf As New DescType
        Dim FIn As Integer = 0
        Dim FOut As Integer = 0
        Dim RecLen As Integer = Len(Buf)
        Dim TmpFile As String = FileName & ".tmp"
        Dim NumRecs, I, OutRec As Integer

        ErrMsg = ""
        If FileName = "" OrElse Not File.Exists(FileName) Then
            ErrMsg = "Description file " & FileName & " not found."
            Exit Sub
        End If
        Try
            If File.Exists(TmpFile) Then File.Delete(TmpFile)
            FIn = FreeFile()
            FileOpen(FIn, FileName, OpenMode.Random, OpenAccess.Read, OpenShare.LockWrite, RecLen)
            FOut = FreeFile()
            FileOpen(FOut, TmpFile, OpenMode.Random, OpenAccess.Write, OpenShare.LockReadWrite, RecLen)
            NumRecs = LOF(FIn) \ RecLen
            For I = 1 To NumRecs
                FileGet(FIn, Buf, I)
                If I = 1 Or Trim(RemNull(Buf.SSNum)) <> "" Then
                    OutRec += 1
                    FilePut(FOut, Buf, OutRec)
                End If
            Next
            FileClose(FIn, FOut)
            FIn = 0
            FOut = 0
            File.Copy(TmpFile, FileName, True)
            File.Delete(TmpFile)
        Catch ex As Exception
            ErrMsg = "Could not compress " & FileName & ": " & ex.Message
            If FIn > 0 Then FileClose(FIn)
            If FOut > 0 Then FileClose(FOut)
            Exit Sub
        End Try
        ReIndex(FileName, ErrMsg)
    End Sub

    ''' <summary>
    ''' Rebuilds RecordNumber and HighSSN from the file: record 1 is the header (SSN 0), every later
    ''' record with an SSNum of 1-9999 is indexed, deleted ones are skipped. Reads into its own buffer,
    ''' so Desc is untouched. ErrMsg "" = success; on error the index is left empty.
    ''' </summary>
    Public Sub ReIndex(ByVal FileName As String, ByRef ErrMsg As String)
        Dim Buf As New DescType
        Dim FNum As Integer = 0
        Dim RecLen As Integer = Len(Buf)
        Dim NumRecs, I, SSN As Integer

        ErrMsg = ""
        Array.Clear(RecordNumber, 0, RecordNumber.Length)
        HighSSN = 0
        If FileName = "" OrElse Not File.Exists(FileName) Then
            ErrMsg = "Description file " & FileName & " not found."
            Exit Sub
        End If
        Try
            FNum = FreeFile()
            FileOpen(FNum, FileName, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, RecLen)
            If LOF(FNum) Mod RecLen <> 0 Then
                ErrMsg = FileName & " is not a description file of this version (record length " & RecLen & ")."
                Exit Sub
            End If
            NumRecs = LOF(FNum) \ RecLen
            If NumRecs >= 1 Then RecordNumber(0) = 1
            For I = 2 To NumRecs
                FileGet(FNum, Buf, I)
                If Trim(RemNull(Buf.SSNum)) <> "" Then
                    SSN = Val(RemNull(Buf.SSNum))
                    If SSN >= 1 And SSN <= 9999 Then
                        RecordNumber(SSN) = I
                        If SSN > HighSSN Then HighSSN = SSN
                    End If
                End If
            Next
        Catch ex As Exception
            Array.Clear(RecordNumber, 0, RecordNumber.Length)
            HighSSN = 0
            ErrMsg = "Could not index " & FileName & ": " & ex.Message
        Finally
            If FNum > 0 Then FileClose(FNum)
        End Try
    End Sub

    ''' <summary>Sorts the lines of a text file in place (ordinal order, line ending kept).</summary>
    Public Sub SortFile(ByVal FileName As String, ByRef ErrMsg As String)
        Dim arrLines() As String = Nothing
        Dim FileType As String = ""

        ErrMsg = ""
        FTA(FileName, arrLines, FileType, ErrMsg)
        If ErrMsg <> "" Then Exit Sub
        Array.Sort(arrLines, StringComparer.Ordinal)
        ATF(FileName, arrLines, FileType, ErrMsg)
    End Sub

    ''' <summary>
    ''' Sets every field of Desc to spaces of its full width, so that tests such as
    ''' DynHt &lt;&gt; Space(8) work and FilePut writes no NULs.
    ''' </summary>
    Public Sub ClearDescVariable()
        Dim Boxed As ValueType = New DescType
        Dim Attr As VBFixedStringAttribute

        For Each Fld As FieldInfo In GetType(DescType).GetFields()
            Attr = CType(Attribute.GetCustomAttribute(Fld, GetType(VBFixedStringAttribute)), VBFixedStringAttribute)
            Fld.SetValue(Boxed, Space(Attr.Length))
        Next
        Desc = CType(Boxed, DescType)
    End Sub

    ''' <summary>
    ''' True for a tidal bench mark VM number: digits, optionally after a one- or two-letter
    ''' prefix and a hyphen, e.g. "F-207" or "14327", at most 10 characters (the VMNum width).
    ''' </summary>
    Public Function isValidVMNum(ByVal s As String) As Boolean
        If s Is Nothing OrElse Len(s) > 10 Then Return False
        Return Regex.IsMatch(s, "^([A-Za-z]{1,2}-)?[0-9]{1,6}$")
    End Function

End Module
