''' <summary>
''' Combo loaders and look-ups over the support files in SupportFilePath: agencies (Contrib.dat),
''' regions (Country.dat), monument categories and the allowed mark type/setting pairs
''' (Smonuset.dat). The loaders clear the list first, skip blank lines and never touch the
''' combo's Text.
''' </summary>
Module modLookups

    ''' <summary>
    ''' The non-blank lines of a text file, in file order. Raises when the file cannot be read.
    ''' </summary>
    Friend Function ReadSupportLines(File As String) As List(Of String)
        Dim FNum As Integer
        Dim Lin As String
        Dim Lines As New List(Of String)
        FNum = FreeFile()
        FileOpen(FNum, File, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        Try
            Do While Not EOF(FNum)
                Lin = LineInput(FNum)
                If Trim(Lin) <> "" Then Lines.Add(Lin)
            Loop
        Finally
            FileClose(FNum)
        End Try
        Return Lines
    End Function

    ''' <summary>
    ''' Fills cbo with the whole lines of File. A read error comes back in ErrMsg (the message and
    ''' the file name); ErrMsg is "" on success. Never raises.
    ''' </summary>
    Public Sub LoadCombo(File As String, cbo As ComboBox, ByRef ErrMsg As String)
        ErrMsg = ""
        cbo.Items.Clear()
        Try
            For Each Lin As String In ReadSupportLines(File)
                cbo.Items.Add(Lin)
            Next
        Catch ex As Exception
            ErrMsg = ex.Message & vbCrLf & File
        End Try
    End Sub

    ''' <summary>
    ''' Like LoadCombo, but each item is the part of the line from StartCol, Length characters
    ''' long, right-trimmed; e.g. (2, 6) on "ANGS   NATIONAL GEODETIC SURVEY" gives "NGS".
    ''' </summary>
    Public Sub LoadComboPart(File As String, cbo As ComboBox, StartCol As Integer, Length As Integer, ByRef ErrMsg As String)
        Dim Item As String
        ErrMsg = ""
        cbo.Items.Clear()
        Try
            For Each Lin As String In ReadSupportLines(File)
                Item = RTrim(Mid(Lin, StartCol, Length))
                If Item <> "" Then cbo.Items.Add(Item)
            Next
        Catch ex As Exception
            ErrMsg = ex.Message & vbCrLf & File
        End Try
    End Sub

    ''' <summary>
    ''' Fills cbo with the lines of one category: those whose CatLen characters from CatStart equal
    ''' the first CatLen characters of Cat (Cat is not trimmed, so "" lists nothing). The item is
    ''' the code (CodeLen characters from CodeStart), followed by a space and the trimmed name when
    ''' NameLen is above 0; the code keeps its padding in that case so Left(item, CodeLen) is the
    ''' code field. ErrMsg as in LoadCombo.
    ''' </summary>
    Public Sub LoadComboCat(File As String, cbo As ComboBox, Cat As String, CatStart As Integer, CatLen As Integer, CodeStart As Integer, CodeLen As Integer, NameStart As Integer, NameLen As Integer, ByRef ErrMsg As String)
        Dim Code As String
        ErrMsg = ""
        cbo.Items.Clear()
        Try
            For Each Lin As String In ReadSupportLines(File)
                If Mid(Lin, CatStart, CatLen) = Left(Cat, CatLen) Then
                    Code = LSet(Mid(Lin, CodeStart, CodeLen), CodeLen)
                    If NameLen > 0 Then
                        cbo.Items.Add(Code & " " & Trim(Mid(Lin, NameStart, NameLen)))
                    Else
                        cbo.Items.Add(RTrim(Code))
                    End If
                End If
            Next
        Catch ex As Exception
            ErrMsg = ex.Message & vbCrLf & File
        End Try
    End Sub

    ''' <summary>
    ''' The records of Country.dat, each split into TYPE;CODE;PARENT;NAME (trimmed): CN = country,
    ''' ST = state under a country, CO = county (3-digit number) under a state. Lines with fewer
    ''' than four fields are skipped. Raises when the file cannot be read.
    ''' </summary>
    Private Function ReadRegions() As List(Of String())
        Dim Regions As New List(Of String())
        Dim Fld() As String
        For Each Lin As String In ReadSupportLines(SupportFilePath & "Country.dat")
            Fld = Split(Lin, ";")
            If UBound(Fld) >= 3 Then
                Regions.Add(New String() {Trim(Fld(0)), Trim(Fld(1)), Trim(Fld(2)), Trim(Fld(3))})
            End If
        Next
        Return Regions
    End Function

    ''' <summary>
    ''' The Country.dat record of type RType with the given code (or, for counties, name) under
    ''' Parent; Nothing when there is none or Country.dat is missing.
    ''' </summary>
    Friend Function FindRegion(RType As String, Parent As String, Code As String, Name As String) As String()
        Dim Regions As List(Of String())
        Try
            Regions = ReadRegions()
        Catch ex As IO.FileNotFoundException
            Return Nothing
        Catch ex As IO.DirectoryNotFoundException
            Return Nothing
        End Try
        For Each Fld As String() In Regions
            If Fld(0) = RType And (Parent = "" Or Fld(2) = Parent) Then
                If (Code <> "" And Fld(1) = Code) Or (Name <> "" And Fld(3) = Name) Then Return Fld
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Fills cbo from Country.dat. Level "Country" lists every country, "State" the states of the
    ''' country whose code starts Parent, "County" the counties of the state whose code starts
    ''' Parent. Country and state items are "CODE-NAME" (e.g. "MD-MARYLAND"), county items the bare
    ''' name. Raises on a read error or an unknown Level (callers catch it).
    ''' </summary>
    Public Sub LoadComboRegion(cbo As ComboBox, Level As String, Parent As String)
        Dim RType As String
        Dim ParentCode As String
        Select Case UCase(Trim(Level))
            Case "COUNTRY" : RType = "CN"
            Case "STATE" : RType = "ST"
            Case "COUNTY" : RType = "CO"
            Case Else
                Throw New ArgumentException("Unknown region level: " & Level)
        End Select
        ParentCode = Left(UCase(Trim(Parent)), 2)
        cbo.Items.Clear()
        For Each Fld As String() In ReadRegions()
            If Fld(0) = RType And (RType = "CN" Or Fld(2) = ParentCode) Then
                If RType = "CO" Then
                    cbo.Items.Add(Fld(3))
                Else
                    cbo.Items.Add(Fld(1) & "-" & Fld(3))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The 3-digit county number of CountyName (case ignored) in State (2-letter code) from
    ''' Country.dat; "" when there is none.
    ''' </summary>
    Public Sub GetStateCo(State As String, CountyName As String, ByRef CoNum As String)
        Dim Fld() As String
        CoNum = ""
        If Trim(CountyName) = "" Then Exit Sub
        Fld = FindRegion("CO", UCase(Trim(State)), "", UCase(Trim(CountyName)))
        If Fld IsNot Nothing Then CoNum = Fld(1)
    End Sub

    ''' <summary>
    ''' True when Country.dat lists County (case ignored) under State (2-letter code).
    ''' </summary>
    Public Function isValidCounty(State As String, County As String) As Boolean
        If Trim(State) = "" Or Trim(County) = "" Then Return False
        Return FindRegion("CO", UCase(Trim(State)), "", UCase(Trim(County))) IsNot Nothing
    End Function

    ''' <summary>
    ''' Census FIPS code of a state, district or territory given by its 2-letter code, e.g. "MD"
    ''' gives 24; 0 for an unknown code.
    ''' </summary>
    Public Function StateFips(State As String) As Short
        Select Case UCase(Trim(State))
            Case "AL" : Return 1
            Case "AK" : Return 2
            Case "AZ" : Return 4
            Case "AR" : Return 5
            Case "CA" : Return 6
            Case "CO" : Return 8
            Case "CT" : Return 9
            Case "DE" : Return 10
            Case "DC" : Return 11
            Case "FL" : Return 12
            Case "GA" : Return 13
            Case "HI" : Return 15
            Case "ID" : Return 16
            Case "IL" : Return 17
            Case "IN" : Return 18
            Case "IA" : Return 19
            Case "KS" : Return 20
            Case "KY" : Return 21
            Case "LA" : Return 22
            Case "ME" : Return 23
            Case "MD" : Return 24
            Case "MA" : Return 25
            Case "MI" : Return 26
            Case "MN" : Return 27
            Case "MS" : Return 28
            Case "MO" : Return 29
            Case "MT" : Return 30
            Case "NE" : Return 31
            Case "NV" : Return 32
            Case "NH" : Return 33
            Case "NJ" : Return 34
            Case "NM" : Return 35
            Case "NY" : Return 36
            Case "NC" : Return 37
            Case "ND" : Return 38
            Case "OH" : Return 39
            Case "OK" : Return 40
            Case "OR" : Return 41
            Case "PA" : Return 42
            Case "RI" : Return 44
            Case "SC" : Return 45
            Case "SD" : Return 46
            Case "TN" : Return 47
            Case "TX" : Return 48
            Case "UT" : Return 49
            Case "VT" : Return 50
            Case "VA" : Return 51
            Case "WA" : Return 53
            Case "WV" : Return 54
            Case "WI" : Return 55
            Case "WY" : Return 56
            Case "AS" : Return 60
            Case "GU" : Return 66
            Case "MP" : Return 69
            Case "PR" : Return 72
            Case "VI" : Return 78
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>
    ''' Monument category of a mark type code (or a Monument.dat line), from its first character:
    ''' a digit gives L (landmark), D gives D (disk), F or I gives R (rod), any other capital letter
    ''' gives O (other); anything else gives "".
    ''' </summary>
    Public Sub GetMonCatCode(MonCode As String, ByRef CatCode As String)
        Dim C As String
        C = Left(MonCode, 1)
        Select Case C
            Case "0" To "9"
                CatCode = "L"
            Case "D"
                CatCode = "D"
            Case "F", "I"
                CatCode = "R"
            Case "A" To "Z"
                CatCode = "O"
            Case Else
                CatCode = ""
        End Select
    End Sub

    ''' <summary>
    ''' True when Smonuset.dat allows mark type MarkType with setting SetCode. The file holds the
    ''' type in columns 1-2 and the setting in columns 4-5; the setting is normalised first, so "7"
    ''' becomes "07" and a blank setting "00". Raises when the file cannot be read.
    ''' </summary>
    Public Function IsValidSetting(MarkType As String, SetCode As String) As Boolean
        Dim SetNum As String
        SetNum = Format(Val(SetCode), "00")
        For Each Lin As String In ReadSupportLines(SupportFilePath & "Smonuset.dat")
            If Trim(Left(Lin, 2)) = Trim(MarkType) And Trim(Mid(Lin, 4, 2)) = SetNum Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' The Contrib.dat line whose agency code (columns 2-7, trimmed) is Agcy (trimmed); "" when
    ''' there is none, Agcy is blank or Contrib.dat is missing.
    ''' </summary>
    Friend Function ContribLine(Agcy As String) As String
        Dim Lines As List(Of String)
        If Trim(Agcy) = "" Then Return ""
        Try
            Lines = ReadSupportLines(SupportFilePath & "Contrib.dat")
        Catch ex As IO.FileNotFoundException
            Return ""
        Catch ex As IO.DirectoryNotFoundException
            Return ""
        End Try
        For Each Lin As String In Lines
            If Trim(Mid(Lin, 2, 6)) = Trim(Agcy) Then Return Lin
        Next
        Return ""
    End Function

    ''' <summary>
    ''' The agency's name from Contrib.dat (column 8 on, trimmed); "" for an unknown code.
    ''' </summary>
    Public Function GetAgcyName(Agcy As String) As String
        Return Trim(Mid(ContribLine(Agcy), 8))
    End Function

    ''' <summary>
    ''' True when the agency code is listed in Contrib.dat.
    ''' </summary>
    Public Function ChkOrganCode(Agcy As String) As Boolean
        Return ContribLine(Agcy) <> ""
    End Function

End Module

Partial Module modWriteDesc

    ''' <summary>
    ''' Group letter (Contrib.dat column 1) and name (column 8 on, trimmed) of an agency code; both
    ''' "" for an unknown code.
    ''' </summary>
    Public Sub GetAgcyGrpCode(Agcy As String, ByRef GrpCode As String, ByRef AgcyName As String)
        Dim Lin As String
        Lin = ContribLine(Agcy)
        GrpCode = Trim(Left(Lin, 1))
        AgcyName = Trim(Mid(Lin, 8))
    End Sub

    ''' <summary>
    ''' The country code ("US") a state code belongs to, from Country.dat; "" for an unknown state.
    ''' </summary>
    Public Sub GetCountry(State As String, ByRef Country As String)
        Dim Fld() As String
        Country = ""
        If Trim(State) = "" Then Exit Sub
        Fld = FindRegion("ST", "", Left(UCase(Trim(State)), 2), "")
        If Fld IsNot Nothing Then Country = Fld(2)
    End Sub

End Module
