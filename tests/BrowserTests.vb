Imports System.IO

''' <summary>
''' Launching an entry with its login, the shortcut wizard, thumbnails and ScanWindows, on local
''' pages in the browser stand-in.
''' </summary>
Public Class BrowserTests
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own folder, named with the
    ''' 32 hex digits of a new Guid, and the pages it writes never meet another test's.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Folder)
        ' The text field named search comes before the user field, and the submit input has no
        ' name. The expected address "?search=&user=…&pass=…" shows that every named field of the
        ' form is sent in document order, that an empty one is still sent, and that the unnamed
        ' submit button is left out.
        PageAt("login.html", "<html><head><title>Sign in</title></head><body><form action=""done.html"">" &
             "<input type=""text"" name=""search""><p>User</p><input type=""text"" name=""user"">" &
             "<input type=""password"" name=""pass""><input type=""submit"" value=""Go""></form></body></html>")
        ' The form has a text field and a submit button but no password field, so the automatic
        ' login has nothing to fill.
        PageAt("nopass.html", "<html><head><title>News</title></head><body><form action=""done.html""><input type=""text"" name=""q""><input type=""submit""></form></body></html>")
        ' The form action of both other pages points here. Its title, Welcome, is what the wizard
        ' takes as the description of a new entry.
        PageAt("done.html", "<html><head><title>Welcome</title></head><body>in</body></html>")
    End Sub

    ''' <summary>
    ''' A page is written only when html is given, so PageAt(name) alone just gives the address of a
    ''' page the constructor already wrote. Uri.AbsoluteUri yields the same file: form that
    ''' HTMLDocument.NormalizeAddress gives a rooted path, so comparisons with Document.url match
    ''' exactly.
    ''' </summary>
    Private Function PageAt(ByVal name As String, Optional ByVal html As String = Nothing) As String
        Dim file As String = Path.Combine(Folder, name)
        If html IsNot Nothing Then IO.File.WriteAllText(file, html)
        Return New Uri(file).AbsoluteUri
    End Function

    ''' <summary>
    ''' The new category is the first root node, and its Name is parsed as the category id. The
    ''' loginMode argument is 0 in the form-filling tests and 1 in the key-sending tests.
    ''' </summary>
    Private Function WithEntry(ByVal url As String, ByVal loginMode As Integer, Optional ByVal main As frmMain = Nothing) As frmMain
        If main Is Nothing Then main = UnlockedMain()
        main.NewCat("Web", 41, "", True)
        main.LoadTreeView()
        main.mode = "insert"
        main.SavePasswordRJ("Site", "bob", "p4ss", CInt(main.tvwRoot.Nodes(0).Name), url, "", loginMode, 1, 0, "", Nothing)
        main.LoadTreeView()
        Return main
    End Function

    <Fact>
    Public Sub AutoLoginSubmitsTheTextFieldBeforeThePasswordAndStopsTheTimer()
        Dim main As frmMain = WithEntry(PageAt("login.html"), 0)
        Dim page As webpage = main.Launch(Entry(main, "Site"))
        ' Navigate returns at once and the page arrives later from a Windows Forms timer tick, so
        ' the test has to wait with messages pumping rather than read Document right away.
        WaitFor(Function() page.mIE.Document IsNot Nothing AndAlso page.mIE.Document.url.Contains("done.html"))
        Assert.Equal(PageAt("done.html") & "?search=&user=bob&pass=p4ss", page.mIE.Document.url)
        ' The wait allows up to 3 seconds for Timer2 to turn off once the login has been sent.
        WaitFor(Function() Not main.Timer2.Enabled, 3)
        Assert.False(main.Timer2.Enabled)
    End Sub

    <Fact>
    Public Sub APageWithoutPasswordFieldOrOfAnotherSiteGetsNothingAndIsGivenUp()
        Dim main As frmMain = WithEntry(PageAt("nopass.html"), 0)
        Dim page As webpage = main.Launch(Entry(main, "Site"))
        WaitFor(Function() page.mIE.Document IsNot Nothing)
        Assert.Equal(PageAt("nopass.html"), page.mIE.Document.url)
        ' The user moves on to another site's login page (host localhost): the entry's login is
        ' not sent there, neither at once nor by Timer2.
        Dim elsewhere As String = PageAt("login.html").Replace("file:///", "file://localhost/")
        page.mIE.Navigate(elsewhere)
        WaitFor(Function() page.DocComplete)
        Assert.True(page.DocComplete)
        Assert.Equal(elsewhere, page.mIE.Document.url)
        WaitFor(Function() Not main.Timer2.Enabled, 3)
        Assert.False(main.Timer2.Enabled)
    End Sub

    <Fact>
    Public Sub SendKeysTypesTheSavedSequenceIntoTheFocusedField()
        Dim main As frmMain = WithEntry(PageAt("done.html"), 1)
        Dim seq As New frmLoginSeq
        seq.ConnectionString = main.ConnectionString
        Dim id As Integer = Entry(main, "Site").ID
        seq.SaveSeq(id, "{USERNAME}", 1)
        seq.SaveSeq(id, "{TAB}", 2)
        seq.SaveSeq(id, "{PASSWORD}", 3)
        ' Keys go to the active window, which needs a window manager.
        OnADesktop(Sub()
                       Dim target As New Form
                       ' Multiline together with AcceptsTab keeps the tab typed for {TAB} as text
                       ' in the field, instead of letting it move the focus away.
                       Dim field As New TextBox With {.Multiline = True, .AcceptsTab = True}
                       target.Controls.Add(field)
                       target.Show()
                       target.Activate()
                       field.Focus()
                       main.Launch(Entry(main, "Site"))
                       ' Keys arrive one by one, so the wait is on the last characters of the
                       ' password. The expected text is user name, tab, password, in the order the
                       ' sequence was saved as 1, 2, 3.
                       WaitFor(Function() field.Text.EndsWith("p4ss"))
                       Assert.Equal("bob" & vbTab & "p4ss", field.Text)
                       target.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub AValueThatSendKeysRefusesShowsTheErrorAndTheProgramGoesOn()
        Dim main As frmMain = WithEntry(PageAt("done.html"), 1)
        ' The brace first: Mono's SendKeys keeps what it parsed before a fault, for the next send.
        main.SavePasswordRJ("Braced", "bob", "{Pass", CInt(main.tvwRoot.Nodes(0).Name), PageAt("done.html"), "", 1, 1, 0, "", Nothing)
        main.LoadTreeView()
        Dim seq As New frmLoginSeq
        seq.ConnectionString = main.ConnectionString
        seq.SaveSeq(Entry(main, "Braced").ID, "{PASSWORD}", 1)
        ' Done shows that the message about the refused SendKeys string was shown and answered.
        ' Reaching the end of the test shows that Launch did not throw.
        Using driver As New Driver(Driver.Answer("SendKeys string"))
            main.Launch(Entry(main, "Braced"))
            WaitFor(Function() driver.Done)
            Assert.True(driver.Done)
        End Using
    End Sub

    <Fact>
    Public Sub SendKeysWithoutASavedSequenceLeavesTheProgramRunningOnADesktop()
        ' A user's steps on a desktop: type into an entry form and cancel it, then Launch. Without
        ' MONO_WINFORMS_XIM_STYLE=disabled (the README's commands set it), Mono's X input method
        ' ends the program natively on the Alt keys that webpage.SendKeys sends, about every
        ' second run.
        OnADesktop(Sub()
                       Dim main As frmMain = WithEntry(PageAt("done.html"), 1, Started(NewVault()))
                       ' Four rounds in one run make a failure that comes about every second run
                       ' very likely to appear at least once.
                       For attempt As Integer = 1 To 4
                           Dim form As frmNewPass = main.NewEntry(True)
                           form.Activate()
                           form.txtDesc.Focus()
                           ' One character is typed through the desktop into the description
                           ' field. The wait of up to 3 seconds checks that the form really
                           ' received keyboard input before it is cancelled.
                           Process.Start("xdotool", "type x").WaitForExit()
                           WaitFor(Function() form.txtDesc.Text <> "", 3)
                           form.btnCancel.PerformClick()
                           Pick(main, "Site")
                           Dim sent As Boolean = False
                           ' Raised after the program's own handler, which sends the keys.
                           AddHandler main.Launch(Entry(main, "Site")).mIE.DocumentComplete, Sub(pDisp As Object, ByRef url As Object) sent = True
                           WaitFor(Function() sent)
                           Assert.True(sent)
                       Next
                       ' The main window is still visible after four rounds, which shows that the
                       ' program survived every round of keys sent.
                       Assert.True(main.Visible)
                       main.Close()
                   End Sub)
    End Sub

    <Fact>
    Public Sub TheWizardSavesAnOpenPageAsAWebsiteEntryTitledAfterIt()
        ' One page is listed as a plain path and one as a file: URL. NormalizeAddress turns the
        ' path into the file: form, so both show up in lstBoxIEs as PageAt addresses. Each listed
        ' page is opened only once per process.
        Environment.SetEnvironmentVariable("PWDVAULT_OPEN_PAGES", Path.Combine(Folder, "login.html") & ";" & PageAt("done.html"))
        Dim main As frmMain = Started(NewVault())
        main.NewCat("Web", 41, "", True)
        Command(main, main.btnWizard)
        Dim wizard As wizShortcut = Open(Of wizShortcut)()
        Assert.False(main.Visible)
        Assert.Contains(PageAt("login.html"), wizard.lstBoxIEs.Items.Cast(Of String))
        Assert.Contains(PageAt("done.html"), wizard.lstBoxIEs.Items.Cast(Of String))
        wizard.lstBoxIEs.SelectedItem = PageAt("done.html")
        ' Two steps forward reach the description, which is filled from the trimmed text of the
        ' page's first title element.
        wizard.btnNext.PerformClick()
        wizard.btnNext.PerformClick()
        Assert.Equal("Welcome", wizard.txtDesc.Text)
        ' No category has been chosen yet, so Next shows this message and the wizard stays open.
        Using driver As New Driver(Driver.Answer("Please select a category"))
            wizard.btnNext.PerformClick()
            Assert.True(driver.Done)
        End Using
        Assert.True(wizard.Visible)
        Choose(wizard.cmbCategory, "Web")
        ' A save that fails (the vault's file out of reach) shows why and keeps the wizard open.
        WithoutTheVault(main, Sub()
                                  Using driver As New Driver(Driver.Answer("Error saving website - "))
                                      wizard.btnNext.PerformClick()
                                      Assert.True(driver.Done)
                                  End Using
                              End Sub)
        Assert.True(wizard.Visible)
        ' The same click, now with the vault back within reach, saves the entry and closes the
        ' wizard.
        wizard.btnNext.PerformClick()
        Assert.False(wizard.Visible)
        Assert.True(main.Visible)
        Dim saved As pwdclass = Entry(main, "Welcome")
        Assert.Equal({"website", PageAt("done.html")}, {saved.Type, saved.URL})
        ' Closed by the window's own close button: the main window comes back too.
        Command(main, main.btnWizard)
        Open(Of wizShortcut)().Close()
        Assert.True(main.Visible)
        main.Close()
    End Sub

    <Fact>
    Public Sub GetThumbnailShowsAPictureOfThePage()
        Dim main As frmMain = UnlockedMain()
        Dim f As frmNewPass = main.NewEntry(True)
        f.txtURL.Text = PageAt("login.html")
        f.btnGetThumb.PerformClick()
        Dim picture As Bitmap = f.PictureBoxThumbnail.Image
        ' 133 by 100 is the size the thumbnail comes out at for this page.
        Assert.Equal(New Size(133, 100), picture.Size)
        Dim colours As New HashSet(Of Integer)
        ' Every third pixel is sampled, 45 columns by 34 rows. More than one colour means
        ' something was drawn on the page, such as the grey address bar or the title text.
        For x As Integer = 0 To 132 Step 3
            For y As Integer = 0 To 99 Step 3
                colours.Add(picture.GetPixel(x, y).ToArgb())
            Next
        Next
        Assert.True(colours.Count > 1)
    End Sub

    <Fact>
    Public Sub ScanWindowsFillsAndSubmitsTheLoginOnAnOpenPage()
        Dim opener As New webpage
        opener.mainForm = UnlockedMain()
        opener.NavOnly = True
        ' NavOnly is set on the window that only opens the page. The login comes from the second
        ' webpage, which has no window of its own and fills this window's form through
        ' ScanWindows.
        opener.Navigate(PageAt("login.html"))
        WaitFor(Function() opener.mIE.Document IsNot Nothing)
        Dim page As New webpage
        page.username = "carol"
        page.password = "s3cret"
        page.ScanWindows(PageAt("login.html"))
        WaitFor(Function() opener.mIE.Document.url.Contains("done.html"))
        ' The user name and password set on the second webpage appear in the address this window
        ' moved to, so the form on the already open page was filled and submitted.
        Assert.Equal(PageAt("done.html") & "?search=&user=carol&pass=s3cret", opener.mIE.Document.url)
    End Sub
End Class
