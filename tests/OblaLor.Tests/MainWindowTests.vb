<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class MainWindowTests
    <Fact>
    Public Sub LoadOpensTheMainWindowAndSetsTheGlobals()
        ' Showing the form runs its Load handler, and DoEvents lets queued window messages finish
        ' before the test checks the globals that Load sets.
        Dim frm As New frmMain
        frm.Show()
        Application.DoEvents()
        Assert.EndsWith(Path.DirectorySeparatorChar, gblAppDataFolder)
        Assert.True(File.Exists(SupportFilePath & "Contrib.dat"))
        Assert.All(gblArrLogFName, Sub(s) Assert.StartsWith(gblAppDataFolder, s))
        Assert.Equal(Screen.AllScreens.Length, gblMonitors)
        Assert.True(gblTimeOut > 0)
        Assert.False(frm.Pb.Visible)
        Assert.True(frm.mnuSupPhotoRename.CheckOnClick)
        frm.Close()
    End Sub
End Class
