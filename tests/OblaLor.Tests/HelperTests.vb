''' <summary>
''' The general helpers the fixed-width records, the file routines and the photo checks rest on.
''' </summary>
Public Class HelperTests

    <Fact>
    Public Sub Fmt3_ReturnsExactlyTheWidth()
        ' The result is padded with spaces or cut to the width; Nothing gives all spaces, and
        ' width 0 gives an empty string.
        Assert.Equal("AB   ", Fmt3("AB", 5))
        Assert.Equal("ABC", Fmt3("ABCDEF", 3))
        Assert.Equal("    ", Fmt3(Nothing, 4))
        Assert.Equal("", Fmt3("AB", 0))
    End Sub

    <Fact>
    Public Sub ATF_FTA_RoundTripInDosAndUnixModes()
        Dim tmp As String = Path.Combine(Path.GetTempPath(), "HelperTests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(tmp)
        Try
            ' The empty middle line checks that empty lines survive both writing and reading.
            Dim arrLines() As String = {"AB1234", "", "LAST LINE"}
            Dim arrBack() As String = Nothing
            Dim FileType As String = ""
            ' Starting ErrMsg at "x" shows that ATF clears it on success.
            Dim ErrMsg As String = "x"
            For Each Mode As String In {"DOS", "UNIX"}
                Dim strFile As String = tmp & "\" & Mode & ".txt"
                ATF(strFile, arrLines, Mode, ErrMsg)
                Assert.Equal("", ErrMsg)
                ' Both modes end every line, the last one too, with the mode's terminator.
                Assert.Equal(If(Mode = "DOS", "AB1234" & vbCrLf & vbCrLf & "LAST LINE" & vbCrLf, "AB1234" & vbLf & vbLf & "LAST LINE" & vbLf),
                             File.ReadAllText(strFile))
                ' FTA reports the terminator it found as FileType, which must match the mode
                ' written.
                FTA(strFile, arrBack, FileType, ErrMsg)
                Assert.Equal("", ErrMsg)
                Assert.Equal(Mode, FileType)
                Assert.Equal(arrLines, arrBack)
            Next
            FTA(tmp & "\missing.txt", arrBack, FileType, ErrMsg)
            Assert.NotEqual("", ErrMsg)
            ' A missing file leaves an error message and a one-element array holding an empty
            ' string, not Nothing.
            Assert.Equal(New String() {""}, arrBack)
        Finally
            Directory.Delete(tmp, True)
        End Try
    End Sub

    <Fact>
    Public Sub DateConversions_AcceptRealDatesOnly()
        Assert.True(modWriteDesc.isValidDate("20120315"))
        ' February 30 is rejected, and so is a string with a leading space and only seven digits.
        Assert.False(modWriteDesc.isValidDate("20120230"))
        Assert.False(modWriteDesc.isValidDate(" 2012031"))
        Assert.Equal("March 15, 2012", CnvDt("20120315"))
        Assert.Equal("March 2012", CnvDt("201203"))
        ' A month of 13 is not converted: the input comes back unchanged.
        Assert.Equal("20121301", CnvDt("20121301"))
        Assert.Equal(New Date(2012, 3, 15), CnvDt2("20120315"))
        ' A dashed date gives the default Date value instead of an exception.
        Assert.Equal(New Date(), CnvDt2("2012-03-15"))
        ' A leading minus sign is accepted.
        Assert.True(IsMilDate("-15MAR12"))
        Assert.Equal(New Date(2012, 3, 15), CnvMilDtToDate("15MAR12"))
        Assert.False(IsMilDate("31FEB12"))
        Assert.False(IsMilDate("20120315"))
    End Sub

    <Fact>
    Public Sub IsValidPhotoName_GoodAndBadNames()
        Assert.True(IsValidPhotoName("AB1234-PINE_HILL-3NE-20120315.jpg"))
        Assert.True(IsValidPhotoName("C:\Photos\PINE_HILL-V-20120315.jpg"))
        ' Spaces, lower case, an unknown direction such as XY, month 13 and a leading tilde each
        ' make a name invalid.
        Assert.False(IsValidPhotoName("AB1234-PINE HILL-3NE-20120315.jpg"))
        Assert.False(IsValidPhotoName("ab1234-pine_hill-3ne-20120315.jpg"))
        Assert.False(IsValidPhotoName("AB1234-PINE_HILL-3XY-20120315.jpg"))
        Assert.False(IsValidPhotoName("AB1234-PINE_HILL-3NE-20121315.jpg"))
        Assert.False(IsValidPhotoName("~AB1234-PINE_HILL-3NE-20120315.jpg"))
        ' FixPicName upper-cases the name, turns spaces into underscores, drops the tilde and
        ' lower-cases the extension.
        Assert.Equal("AB1234-PINE_HILL-3NE-20120315.jpg", FixPicName("ab1234-pine hill-3ne-20120315~.JPG"))
    End Sub

End Class
