Imports System.Reflection

''' <summary>
''' Every form of the program can be created (its resources found), shown and closed again.
''' </summary>
Public Class FormsTests

    <Fact>
    Public Sub EveryFormCreatesShowsAndCloses()
        Dim tmp As String = Path.Combine(Path.GetTempPath(), "OblaLorForms" & Guid.NewGuid().ToString("N"))
        Dim Failures As New List(Of String)
        Dim Dialogs As New List(Of String)
        Dim Tested As Integer
        Dim UnderTest As Form = Nothing

        Directory.CreateDirectory(tmp)
        gblAppDataFolder = tmp & "\"
        SupportFilePath = FindSupportFiles()

        ' A message box or dialog that a form opens while loading would wait for a user: the timer
        ' closes it and notes it (it is not a failure by itself).
        Dim Watchdog As New Timer With {.Interval = 300}
        AddHandler Watchdog.Tick,
            Sub()
                Dim Open As New List(Of Form)
                For Each fm As Form In Application.OpenForms
                    Open.Add(fm)
                Next
                For Each fm As Form In Open
                    If fm IsNot UnderTest AndAlso fm.Visible AndAlso fm.Modal Then
                        Dialogs.Add(If(UnderTest Is Nothing, "", UnderTest.GetType().Name) & ": closed dialog '" & fm.Text & "'")
                        fm.Close()
                    End If
                Next
            End Sub
        Dim OnThreadException As Threading.ThreadExceptionEventHandler =
            Sub(s, e) Failures.Add(If(UnderTest Is Nothing, "", UnderTest.GetType().Name) & ": " & e.Exception.GetType().Name & ": " & e.Exception.Message)
        AddHandler Application.ThreadException, OnThreadException
        Watchdog.Start()
        Try
            For Each t As Type In GetType(frmImage).Assembly.GetTypes()
                If Not GetType(Form).IsAssignableFrom(t) OrElse t.IsAbstract Then Continue For
                Tested += 1
                UnderTest = Nothing
                Try
                    UnderTest = CType(Activator.CreateInstance(t, True), Form)
                    UnderTest.Show()
                    Application.DoEvents()
                    UnderTest.Close()
                    Application.DoEvents()
                Catch ex As Exception
                    Dim inner As Exception = If(TypeOf ex Is TargetInvocationException AndAlso ex.InnerException IsNot Nothing, ex.InnerException, ex)
                    Failures.Add(t.Name & ": " & inner.GetType().Name & ": " & inner.Message)
                Finally
                    If UnderTest IsNot Nothing AndAlso Not UnderTest.IsDisposed Then UnderTest.Dispose()
                End Try
            Next
        Finally
            Watchdog.Stop()
            ' Forms that a Load opened without a dialog are closed too.
            Dim Left As New List(Of Form)
            For Each fm As Form In Application.OpenForms
                Left.Add(fm)
            Next
            For Each fm As Form In Left
                fm.Close()
            Next
            RemoveHandler Application.ThreadException, OnThreadException
            For Each d As String In Dialogs
                Console.WriteLine(d)
            Next
        End Try

        Assert.True(Tested >= 28, "only " & Tested & " forms found")
        Assert.True(Failures.Count = 0, String.Join(vbLf, Failures))
    End Sub

    ''' <summary>
    ''' Recovery text, Insert > Reference Objects twice, then Spelling, Cancel each time: the text stays as it was
    ''' and the object lists hold each line of RefObj.dat once.
    ''' </summary>
    <Fact>
    Public Sub ReferenceObjectsAndSpelling_CancelLeavesTheTextAndASecondOpenListsEachObjectOnce()
        SupportFilePath = FindSupportFiles()
        Dim Counts As New List(Of Integer)
        Dim Watch As New Timer With {.Interval = 200}
        AddHandler Watch.Tick, Sub()
                                   If OblaLor.My.MyProject.Forms.frmSpellIt.Visible Then OblaLor.My.MyProject.Forms.frmSpellIt.cmdCancel.PerformClick() : Exit Sub
                                   With OblaLor.My.MyProject.Forms.frmRefObj
                                       If Not .Visible Then Exit Sub
                                       Counts.Add(.cboObject_6.Items.Count)
                                       .btnCancel.PerformClick()
                                   End With
                               End Sub
        Using f As New frmRecoveryText
            f.Show()
            f.txtViewFile.Text = "LOWER THAN THE STREET."
            Watch.Start()
            f.mnuInsRefObj.PerformClick()
            f.mnuInsRefObj.PerformClick()
            f.cmdChkSpell.PerformClick()
            Watch.Stop()
            Assert.Equal("LOWER THAN THE STREET.", f.txtViewFile.Text)
        End Using
        Dim n As Integer = File.ReadAllLines(SupportFilePath & "RefObj.dat").Length
        Assert.Equal({n, n}, Counts)
    End Sub

    ''' <summary>Recovery text: the history tab shows the stored history and locks editing; the edit tab unlocks it again.</summary>
    <Fact>
    Public Sub RecoveryText_HistoryTabShowsHistoryAndEditTabEdits()
        blnWorkOffline = True
        Desc.HistoricalText = "MARK IS 3 FT N OF FENCE."
        Using f As New frmRecoveryText
            f.Show()
            f.SSTab1.SelectedIndex = 0
            Assert.Equal("MARK IS 3 FT N OF FENCE.", f.txtViewHist.Text)
            Assert.False(f.mnuEdit.Enabled)
            f.SSTab1.SelectedIndex = 1
            Assert.True(f.mnuEdit.Enabled And f.cmdClear.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' Recovery text, Insert > Turn by turn: a junction and an airport met along the way each close their leg with its
    ''' distance, and the next leg counts its own distance only.
    ''' </summary>
    <Fact>
    Public Sub TurnByTurn_JunctionAndAirportAlongTheWayCloseTheirLegs()
        gblAppDataFolder = Path.GetTempPath()
        gblUnits = "METERS"
        Using f As New frmRecoveryText
            f.Show()
            f.txtViewFile.Text = "38-45-00.0 077-15-00.0 J ROUTE 1 AND MAIN ST" & vbCrLf &
                "38-46-00.0 077-15-00.0 J OAK RD" & vbCrLf &
                "38-46-00.0 077-16-00.0 A AIRPORT RD" & vbCrLf &
                "38-47-00.0 077-16-00.0 T"
            f.mnuTurnByTurn.PerformClick()
            Assert.Equal("TO REACH FROM THE JUNCTION OF ROUTE 1 AND MAIN ST, GO NORTH ON MAIN ST FOR 1.85 KM (1.15 MI) TO A JUNCTION.  " &
                "TURN LEFT AND GO WEST ON OAK RD FOR 1.45 KM (0.90 MI) TO AN AIRPORT.  " &
                "TURN RIGHT AND GO NORTH ON AIRPORT RD FOR 1.85 KM (1.15 MI) TO A T-INTERSECTION.  ", f.txtViewFile.Text)
        End Using
    End Sub

    ''' <summary>The SupportFiles folder beside the program or in src/ above the test's folder, "" if none.</summary>
    Private Shared Function FindSupportFiles() As String
        Dim d As DirectoryInfo = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        If Directory.Exists(Path.Combine(d.FullName, "SupportFiles")) Then Return Path.Combine(d.FullName, "SupportFiles") & "\"
        While d IsNot Nothing
            If Directory.Exists(Path.Combine(d.FullName, "src", "SupportFiles")) Then Return Path.Combine(d.FullName, "src", "SupportFiles") & "\"
            d = d.Parent
        End While
        Return ""
    End Function
End Class
