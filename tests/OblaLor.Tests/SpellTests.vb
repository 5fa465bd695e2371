''' <summary>
''' frmSpellIt driven as a user does: text in the box, Start, then Change on the flagged word.
''' </summary>
Public Class SpellTests

    ''' <summary>
    ''' Builds a fresh temp support folder holding an empty user dictionary, an empty abbreviation
    ''' list and an empty spell.doc, so no stored words carry over between runs. SupportFilePath is
    ''' a shared global and stays pointed here after the call; it is given a trailing backslash so
    ''' file names can be appended to it.
    ''' </summary>
    Private Shared Function NewSpellForm(sText As String) As frmSpellIt
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "OblaLorSpell" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sDir)
        File.WriteAllText(Path.Combine(sDir, "UserDictionary.txt"), "")
        File.WriteAllText(Path.Combine(sDir, "Abbreviations.txt"), "")
        File.WriteAllBytes(Path.Combine(sDir, "spell.doc"), New Byte() {})
        SupportFilePath = sDir & "\"

        Dim f As New frmSpellIt
        ' In multi-description mode the form ends without its "complete" message box.
        f.blnMultiDesc = True
        f.rtfSpell.Text = sText
        ' Show runs the form's startup, and DoEvents pumps the queued messages. Tag must then read
        ' "Okay" before any button is pressed, otherwise the helper fails at once.
        f.Show()
        Application.DoEvents()
        Assert.Equal("Okay", CStr(f.Tag))
        Return f
    End Function

    <Fact>
    Public Sub MisspeltWordAfterPeriodIsOfferedAndChanged()
        Dim f As frmSpellIt = NewSpellForm("IRON PIPE. SOMTHING WAS FOUND")
        Try
            ' Start stops on the first unknown word. SOMTHING follows a period, so the word after
            ' a sentence break is still checked. Its first suggestion is copied into txtSpell, and
            ' the word is left selected in rtfSpell for Change to replace.
            f.cmdStart.PerformClick()

            Assert.Equal("SOMTHING", f.lblFind.Text)
            Assert.Equal("SOMETHING", CStr(f.lstCorrect.Items(0)))
            Assert.Equal("SOMETHING", f.txtSpell.Text)
            Assert.Equal("SOMTHING", f.rtfSpell.SelectedText)

            f.cmdChange.PerformClick()

            ' With no error left after the change, the whole corrected text ends up in Tag.
            Assert.Equal("IRON PIPE. SOMETHING WAS FOUND", CStr(f.Tag))
        Finally
            ' Quit runs in Finally so the spelling engine is released even when an assertion
            ' fails.
            f.SpellIt.Quit()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CorrectTextIsLeftUnchanged()
        Dim f As frmSpellIt = NewSpellForm("SET IN CONCRETE. IRON PIPE FOUND 2 FEET WEST OF BALTIMORE HOUSE")
        Try
            f.cmdStart.PerformClick()

            ' With nothing flagged, Tag returns the text exactly as given and no suggestion is
            ' listed.
            Assert.Equal("SET IN CONCRETE. IRON PIPE FOUND 2 FEET WEST OF BALTIMORE HOUSE", CStr(f.Tag))
            Assert.Equal(0, f.lstCorrect.Items.Count)
        Finally
            f.SpellIt.Quit()
            f.Close()
        End Try
    End Sub

End Class
