''' <summary>
''' The combo loaders and look-ups of modLookups, run on the support files shipped in src/SupportFiles.
''' </summary>
Public Class LookupTests

    ''' <summary>
    ''' The shipped support folder: src/SupportFiles found above the test output folder, else the
    ''' SupportFiles copy that the main project puts beside OblaLor.exe. Ends in a separator.
    ''' </summary>
    Private Shared Function ShippedSupportPath() As String
        Dim D As DirectoryInfo = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Dim P As String
        Do While D IsNot Nothing
            P = Path.Combine(Path.Combine(D.FullName, "src"), "SupportFiles")
            If File.Exists(Path.Combine(P, "Contrib.dat")) Then Return P & Path.DirectorySeparatorChar
            D = D.Parent
        Loop
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SupportFiles") & Path.DirectorySeparatorChar
    End Function

    Private Shared Function Items(cbo As ComboBox) As List(Of String)
        Dim L As New List(Of String)
        For Each O As Object In cbo.Items
            L.Add(CStr(O))
        Next
        Return L
    End Function

    <Fact>
    Public Sub RecoveryListsFillFromShippedFiles()
        Dim cbo As New ComboBox
        Dim ErrMsg As String = "old"
        Dim Cat As String = ""
        Dim Grp As String = ""
        Dim Name As String = ""
        Dim Cats As New List(Of String)
        SupportFilePath = ShippedSupportPath()

        ' Condition: one "C-text" line per code the recovery check accepts (N is added by the form).
        cbo.Items.Add("stale")
        LoadCombo(SupportFilePath & "Condition.dat", cbo, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Equal(New String() {"G-", "O-", "P-", "X-"}, Items(cbo).ConvertAll(Function(s) Left(s, 2)).ToArray())

        ' Setting: "NN;TEXT", including the codes the forms branch on.
        LoadCombo(SupportFilePath & "Setting.dat", cbo, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.True(Items(cbo).TrueForAll(Function(s) IsNumeric(Left(s, 2)) And Mid(s, 3, 1) = ";"))
        For Each Code As String In New String() {"07", "15", "21", "36", "59", "66", "80"}
            Assert.True(Items(cbo).Exists(Function(s) Left(s, 3) = Code & ";"), Code)
        Next

        ' Monument type: every line has a category, and each category of the category list occurs.
        LoadCombo(SupportFilePath & "Monument.dat", cbo, ErrMsg)
        Assert.Equal("", ErrMsg)
        Assert.Contains("DD;SURVEY DISK", Items(cbo))
        Assert.Contains("F;FLANGE-ENCASED ROD", Items(cbo))
        For Each S As String In Items(cbo)
            GetMonCatCode(S, Cat)
            Assert.NotEqual("", Cat)
            Cats.Add(Cat)
        Next
        For Each C As String In New String() {"D", "L", "O", "R"}
            Assert.Contains(C, Cats)
        Next

        ' Agency: the codes of a group, and the group letter of each agency is a listed group.
        LoadComboPart(SupportFilePath & "Contrib.dat", cbo, 2, 6, ErrMsg)
        Assert.Equal("", ErrMsg)
        For Each Code As String In New String() {"GEOCAC", "NGS", "CGS", "USGS", "USPSQD", "NONE"}
            Assert.Contains(Code, Items(cbo))
            modWriteDesc.GetAgcyGrpCode(Code, Grp, Name)
            Assert.NotEqual("", Name)
            LoadComboCat(SupportFilePath & "Contrib.dat", cbo, Grp & "-", 1, 1, 2, 6, 0, 0, ErrMsg)
            Assert.Contains(Code, Items(cbo))
            LoadComboCat(SupportFilePath & "Contrib.dat", cbo, Grp, 1, 1, 2, 6, 8, 60, ErrMsg)
            Assert.Contains(Code.PadRight(6) & " " & Name, Items(cbo))
            LoadComboPart(SupportFilePath & "Contrib.dat", cbo, 2, 6, ErrMsg)
        Next
        LoadCombo(SupportFilePath & "Groups.dat", cbo, ErrMsg)
        Assert.Equal("", ErrMsg)
        modWriteDesc.GetAgcyGrpCode("NGS", Grp, Name)
        Assert.True(Items(cbo).Exists(Function(s) Left(s, 2) = Grp & "-"))
    End Sub

    <Fact>
    Public Sub RegionListsFollowTheirParent()
        Dim cbo As New ComboBox
        SupportFilePath = ShippedSupportPath()

        LoadComboRegion(cbo, "Country", "")
        Assert.Contains("US", Items(cbo).ConvertAll(Function(s) Left(s, 2)))
        ' The parent may be a whole item; its first two characters are the code.
        LoadComboRegion(cbo, "State", "US-UNITED STATES")
        Assert.Contains("MD", Items(cbo).ConvertAll(Function(s) Left(s, 2)))
        Assert.DoesNotContain("BC", Items(cbo).ConvertAll(Function(s) Left(s, 2)))
        LoadComboRegion(cbo, "County", "MD")
        Assert.Contains("MONTGOMERY", Items(cbo))
        Assert.DoesNotContain("SITKA", Items(cbo))
    End Sub

    <Fact>
    Public Sub LookupsGiveCodesAndNotFoundValues()
        Dim Grp As String = "x"
        Dim Name As String = "x"
        Dim Country As String = "x"
        Dim CoNum As String = "x"
        Dim Cat As String = "x"
        SupportFilePath = ShippedSupportPath()

        modWriteDesc.GetAgcyGrpCode("NOSUCH", Grp, Name)
        Assert.Equal("", Grp)
        Assert.Equal("", Name)
        Assert.Equal("", GetAgcyName("NOSUCH"))
        Assert.True(ChkOrganCode("NONE"))
        Assert.False(ChkOrganCode("NOSUCH"))
        Assert.False(ChkOrganCode(""))

        modWriteDesc.GetCountry("MD", Country)
        Assert.Equal("US", Country)
        modWriteDesc.GetCountry("ZZ", Country)
        Assert.Equal("", Country)
        GetStateCo("MD", "Montgomery", CoNum)
        Assert.Equal("031", CoNum)
        GetStateCo("VA", "MONTGOMERY", CoNum)
        Assert.Equal("", CoNum)
        Assert.True(isValidCounty("MD", "PRINCE GEORGES"))
        Assert.False(isValidCounty("DE", "ANNE ARUNDEL"))
        Assert.Equal(24S, StateFips("MD"))
        Assert.Equal(0S, StateFips("ZZ"))

        ' A setting is normalised to two digits before the type/setting pair is looked up.
        Assert.True(IsValidSetting("DD", "7"))
        Assert.False(IsValidSetting("F", "07"))
        GetMonCatCode("", Cat)
        Assert.Equal("", Cat)
    End Sub

    <Fact>
    Public Sub MissingFilesReportOrRaiseAsCallersExpect()
        Dim Tmp As String = Path.Combine(Path.GetTempPath(), "OblaLorLookupTests" & Guid.NewGuid().ToString("N"))
        Dim cbo As New ComboBox
        Dim ErrMsg As String = ""
        Dim Grp As String = "x"
        Dim Name As String = "x"
        Directory.CreateDirectory(Tmp)
        Try
            SupportFilePath = Tmp & Path.DirectorySeparatorChar
            ' Loaders never raise: the list is emptied and ErrMsg names the problem.
            cbo.Items.Add("stale")
            LoadCombo(SupportFilePath & "Setting.dat", cbo, ErrMsg)
            Assert.NotEqual("", ErrMsg)
            Assert.Equal(0, cbo.Items.Count)
            ErrMsg = ""
            LoadComboCat(SupportFilePath & "Contrib.dat", cbo, "A", 1, 1, 2, 6, 0, 0, ErrMsg)
            Assert.NotEqual("", ErrMsg)
            ' The region loader raises (its callers catch it); the look-ups find nothing.
            Assert.ThrowsAny(Of Exception)(Sub() LoadComboRegion(cbo, "Country", ""))
            Assert.ThrowsAny(Of Exception)(Sub() LoadComboRegion(cbo, "Planet", ""))
            modWriteDesc.GetAgcyGrpCode("NGS", Grp, Name)
            Assert.Equal("", Grp & Name)
            Assert.False(isValidCounty("MD", "MONTGOMERY"))
        Finally
            Directory.Delete(Tmp, True)
        End Try
    End Sub

End Class
