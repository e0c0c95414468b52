''' <summary>
''' The options and what each does in the main window; the expired trial; the about box.
''' </summary>
Public Class OptionsTests
    ''' <summary>
    ''' Stores an entry without going through the form. The tree is loaded first so the new category
    ''' node exists, and its Name gives the category ID that SavePasswordRJ takes. Mode "insert"
    ''' makes it a new row, and the second load shows the entry.
    ''' </summary>
    Private Function WithEntry(ByVal main As frmMain) As frmMain
        main.NewCat("Mail", 41, "", True)
        main.LoadTreeView()
        main.mode = "insert"
        main.SavePasswordRJ("Home mail", "bob", "pa55", CInt(main.tvwRoot.Nodes(0).Name), "", "", 0, 1, 0, "", Nothing)
        main.LoadTreeView()
        Return main
    End Function

    <Fact>
    Public Sub OptionsAreSavedAndReadBackAtTheNextStart()
        Dim file As String = NewVault()
        Dim main As frmMain = UnlockedMain(file)
        ' The toolbar button opens the options form, and its Button1 saves the four choices. Hide
        ' password takes effect at once, masking with "l".
        Command(main, main.btnOptions)
        Dim opts As options = Open(Of options)()
        opts.cblockonMin.Checked = True
        opts.cbHidePass.Checked = True
        opts.cbCopyToClip.Checked = False
        opts.cbClearClip.Checked = True
        opts.Button1.PerformClick()
        Assert.Equal("l"c, main.txtpassword.PasswordChar)

        ' A new main window on the same file, paired with a reader options form, checks that
        ' GetOptions puts the saved choices into both the main window's flags and the checkboxes.
        Dim again As New frmMain
        again.ConnectionString = ConnectionFor(file)
        Dim reader As New options
        reader.mainform = again
        reader.GetOptions()
        Assert.Equal({True, True, False, True}, {again.LockonMin, again.HidePass, again.CopyToClip, again.ClearClipAfter2})
        Assert.Equal({True, True, False, True}, {reader.cblockonMin.Checked, reader.cbHidePass.Checked, reader.cbCopyToClip.Checked, reader.cbClearClip.Checked})
    End Sub

    <Fact>
    Public Sub HidePasswordMasksTheDetailsAndShowOnDemandShowsIt()
        Dim main As frmMain = WithEntry(UnlockedMain())
        ' HidePass takes effect only once ConfigOptions applies it. The picked entry's text is
        ' still the password, just masked until cmdHide is clicked.
        main.HidePass = True
        main.ConfigOptions()
        Pick(main, "Home mail")
        Assert.Equal("pa55", main.txtpassword.Text)
        Assert.NotEqual(ChrW(0), main.txtpassword.PasswordChar)
        Raise(main.cmdHide, "OnClick")
        Assert.Equal(ChrW(0), main.txtpassword.PasswordChar)
    End Sub

    <Fact>
    Public Sub CopyToClipboardCopiesThePasswordAndClearClipboardEmptiesItLater()
        Dim main As frmMain = WithEntry(UnlockedMain())
        ' With copying off, picking an entry leaves the clipboard as it was.
        Clipboard.SetText("before")
        Pick(main, "Home mail")
        Assert.Equal("before", Clipboard.GetText())

        main.CopyToClip = True
        main.ClearClipAfter2 = True
        main.ConfigOptions()
        ' Clear clipboard sets the timer to 120000 ms; shortening it to 300 lets the clearing be
        ' seen within WaitFor's three seconds.
        Assert.Equal(120000, main.tmrClipboard.Interval)
        main.tmrClipboard.Interval = 300
        Pick(main, "Home mail")
        Assert.Equal("pa55", Clipboard.GetText())
        WaitFor(Function() Not Clipboard.ContainsText(), 3)
        Assert.False(Clipboard.ContainsText())
    End Sub

    ''' <summary>Minimizes with Lock on minimize; the driver's steps answer the login.</summary>
    Private Sub Minimize(ByVal main As frmMain, ByVal ParamArray steps As Func(Of Form, Boolean)())
        ' With LockonMin set, minimizing asks for the master password. The wait ends once every
        ' step has acted and the window is either restored or, after Cancel, disposed, for at most
        ' 15 seconds.
        main.LockonMin = True
        Using driver As New Driver(steps)
            main.WindowState = FormWindowState.Minimized
            WaitFor(Function() driver.Done AndAlso (main.WindowState = FormWindowState.Normal OrElse main.IsDisposed), 15)
            Assert.True(driver.Done)
        End Using
    End Sub

    <Fact>
    Public Sub LockOnMinimizeAsksForTheMasterPasswordAgainAndCancelEnds()
        ' Minimizing needs a window manager, as a desktop has; the start runs under it too.
        OnADesktop(Sub()
                       Dim main As frmMain = Started(NewVault())
                       ' The wrong password must be refused and cleared before the right one is
                       ' typed. A later Cancel on the login ends the program and disposes the main
                       ' window.
                       Minimize(main, Driver.Keys("wrong", "{Return}"), Driver.Refused(), Driver.Keys("secret1", "{Return}"))
                       Assert.True(main.Visible AndAlso main.Enabled)
                       Assert.Equal(FormWindowState.Normal, main.WindowState)
                       Minimize(main, Driver.Cancel())
                       Assert.True(main.IsDisposed)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ACancelledPrintExportCheckLeavesTheNextUnlockWorking()
        OnADesktop(Sub()
                       Dim main As frmMain = Started(NewVault())
                       ' The print command asks for the master password. Cancelling it must not
                       ' leave the login in a state that breaks the unlock after the next
                       ' minimize.
                       Using driver As New Driver(Driver.Cancel())
                           Command(main, main.btnPrint)
                           WaitFor(Function() driver.Done)
                           Assert.True(driver.Done)
                       End Using
                       Minimize(main, Driver.Keys("secret1", "{Return}"))
                       Assert.True(main.Visible AndAlso main.Enabled)
                       Assert.Equal(FormWindowState.Normal, main.WindowState)
                       main.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub AnExpiredTrialShowsItsMessageRefusesAMadeUpKeyAndCancelEnds()
        Dim main As New frmMain
        main.ConnectionString = ConnectionFor(NewVault())
        Dim key As New frmKey
        key.FormMain = main
        key.ConnectionString = main.ConnectionString
        key.CheckKey()
        ' The trial row that CheckKey began, dated 31 days back with frmKey's own key and encryption.
        Dim secret As String = GetType(frmKey).GetField("SecurityStr", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(key)
        Dim file As String = FileOf(main)
        ' The row's stored IV is reused, so the backdated value is encrypted the way frmKey reads
        ' it.
        Dim iv As Byte() = Query(file, "SELECT f2 FROM keys")
        Using conn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & file)
            conn.Open()
            Dim cmd As New Mono.Data.Sqlite.SqliteCommand("UPDATE keys SET f4 = ?", conn)
            cmd.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter() With {.Value = key.EncryptString(Now.AddDays(-31).ToString, Nothing, iv, key.MakeKey(secret, Nothing))})
            cmd.ExecuteNonQuery()
        End Using

        ' A second frmKey, shown modal, reads the backdated row. The step records its label,
        ' enters a made-up key, records the label again and cancels.
        Dim expired As New frmKey
        expired.FormMain = main
        expired.ConnectionString = key.ConnectionString
        Dim label As String = Nothing
        Dim refused As String = Nothing
        Using driver As New Driver(Function(f As Form)
                                       If Not f Is expired Then Return False
                                       label = expired.Label1.Text
                                       expired.txtemail.Text = "someone@example.org"
                                       expired.txtKey1.Text = "ABCD"
                                       expired.cmdOk.PerformClick()
                                       refused = expired.Label1.Text
                                       expired.cmdCancel.PerformClick()
                                       Return True
                                   End Function)
            expired.ShowDialog()
            Assert.True(driver.Done)
        End Using
        Assert.Contains("has expired", label)
        Assert.Contains("was not valid", refused)
        ' Cancelling the expired trial leaves RunProgram False, and the refused key adds no row to
        ' keys.
        Assert.False(main.RunProgram)
        Assert.Equal(1L, Query(file, "SELECT count(*) FROM keys"))
    End Sub

    <Fact>
    Public Sub TheAboutBoxShowsTheVersion()
        Dim main As frmMain = UnlockedMain()
        Dim version As String = Nothing
        Using driver As New Driver(Function(f As Form)
                                       Dim about As frmSplash = TryCast(f, frmSplash)
                                       If about Is Nothing Then Return False
                                       version = about.lblversion.Text
                                       about.cmdOk.PerformClick()
                                       Return True
                                   End Function)
            Command(main, main.btnAbout)
            Assert.True(driver.Done)
        End Using
        ' The version label ends with the assembly's version to three parts, after three spaces.
        Assert.EndsWith("Version   " & GetType(frmMain).Assembly.GetName().Version.ToString(3), version)
    End Sub
End Class
