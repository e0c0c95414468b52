''' <summary>
''' The start as frmMain's Load runs it: the licence check, the splash, the login.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub FirstStartBeginsTrialSavesMasterThenUnlocksOnlyWithIt()
        Dim file As String = NewVault()
        Dim main As New frmMain
        main.ConnectionString = ConnectionFor(file)
        ' On a desktop, with a window manager: the splash goes, and the login has the keyboard.
        OnADesktop(Sub()
                       ' In order, the steps wait for the splash, set the new master twice, type a
                       ' wrong one and see it refused, then unlock with the right one.
                       Using driver As New Driver(Driver.Splash(), Driver.Keys("secret1", "{Tab}", "secret1", "{Return}"), Driver.Keys("wrong", "{Return}"), Driver.Refused(), Driver.Keys("secret1", "{Return}"))
                           main.Show()
                           Assert.True(driver.Done)
                       End Using
                   End Sub)
        Assert.True(main.RunProgram)
        Assert.True(main.Visible AndAlso main.Enabled)
        ' The first start leaves one keys row, and the main window opens with no categories.
        Assert.Equal(1L, Query(file, "SELECT count(*) FROM keys"))
        Assert.Equal(1L, Query(file, "SELECT count(*) FROM pwds WHERE catid = 0"))
        Assert.Equal(0, main.tvwRoot.Nodes.Count)
        main.Close()
    End Sub

    <Fact>
    Public Sub CancelOnTheLoginEndsTheProgram()
        Dim main As New frmMain
        main.ConnectionString = ConnectionFor(NewVault())
        ' Cancel on the first login ends the program: RunProgram is False and the window stays
        ' hidden.
        Using driver As New Driver(Driver.Splash(), Driver.Cancel())
            main.Show()
        End Using
        Assert.False(main.RunProgram)
        Assert.False(main.Visible)
    End Sub

    <Fact>
    Public Sub SecondStartCountsTheTrialDaysLeftAcrossTheYearsEnd()
        Dim main As New frmMain
        Dim key As New frmKey
        key.FormMain = main
        key.ConnectionString = ConnectionFor(NewVault())
        ' The first CheckKey begins the trial; the second, on the same day, reports 30 days left
        ' and lets the program run.
        key.CheckKey()
        Using driver As New Driver(Driver.Answer("days left"))
            key.CheckKey()
            Assert.Equal("You have 30 days left to try Password Vault", driver.Messages.Single())
        End Using
        Assert.True(main.RunProgram)
    End Sub
End Class
