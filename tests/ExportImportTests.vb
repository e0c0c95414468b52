Imports System.IO

''' <summary>
''' Print and export behind the master password; import from an older vault and from a CSV file.
''' </summary>
Public Class ExportImportTests
    ''' <summary>
    ''' Two categories are created: Banks, which becomes root node 0, and Mail, which becomes node
    ''' 1. Banks gets one entry and Mail two. The print and export tests expect exactly this order
    ''' and these values.
    ''' </summary>
    Private Function Filled() As frmMain
        Dim main As frmMain = UnlockedMain()
        main.NewCat("Banks", 41, "", True)
        main.NewCat("Mail", 42, "", True)
        main.LoadTreeView()
        main.mode = "insert"
        main.SavePasswordRJ("My bank", "alice", "b4nk", CInt(main.tvwRoot.Nodes(0).Name), "http://bank.example", "", 0, 1, 0, "", Nothing)
        main.SavePasswordRJ("Home mail", "bob", "m41l", CInt(main.tvwRoot.Nodes(1).Name), "http://mail.example", "", 0, 1, 0, "", Nothing)
        main.SavePasswordRJ("Work mail", "carol", "w0rk", CInt(main.tvwRoot.Nodes(1).Name), "http://work.example", "", 0, 1, 0, "", Nothing)
        main.LoadTreeView()
        Return main
    End Function

    ''' <summary>The Print/Export command: the master password again, then the print form.</summary>
    Private Function PrintForm(ByVal main As frmMain) As print
        ' Three steps are answered in turn: a wrong master password, the refusal that follows,
        ' then the right one. Messages are pumped until all three are done and the print form is
        ' open.
        Using driver As New Driver(Driver.LogIn("wrong"), Driver.Refused(), Driver.LogIn("secret1"))
            Command(main, main.btnPrint)
            While Not driver.Done OrElse Open(Of print)() Is Nothing
                Application.DoEvents()
            End While
        End Using
        Return Open(Of print)()
    End Function

    <Fact>
    Public Sub PrintListsEveryEntryDecryptedAndPrintsItToAPdf()
        ' Each category line is followed by its entries indented by four spaces and their fields
        ' indented by eight. Every entry ends with a blank line, which the two trailing empty
        ' strings represent.
        Dim form As print = PrintForm(Started(FileOf(Filled()), False))
        Assert.Equal(String.Join(vbCrLf, {"Banks", "    My bank", "        USERNAME: alice", "        PASSWORD: b4nk", "", "Mail", "    Home mail", "        USERNAME: bob", "        PASSWORD: m41l", "",
                                          "    Work mail", "        USERNAME: carol", "        PASSWORD: w0rk", "", ""}), form.txtOutput.Text)
        ' A list longer than a page goes on over the next pages.
        form.txtOutput.AppendText(String.Join(vbCrLf, Enumerable.Range(1, 150).Select(Function(i) "Line " & i)))

        ' PDF files are counted before printing, so that the new file can be told apart from older
        ' ones in the same folder.
        Dim folder As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Dim before As Integer = If(Directory.Exists(folder), Directory.GetFiles(folder, "*.pdf").Length, 0)
        ' Only a form whose type is named DialogForm is answered, with OK. Any other form is left
        ' alone.
        Using driver As New Driver(Function(f As Form)
                                       If f.GetType().Name <> "DialogForm" Then Return False
                                       f.DialogResult = DialogResult.OK
                                       Return True
                                   End Function)
            ' OnButtonClick is raised on the toolbar with the print button, as a click on it would
            ' do.
            Raise(form.ToolBar1, "OnButtonClick", New ToolBarButtonClickEventArgs(form.btnPrint))
        End Using
        ' The loop polls every half second, for up to a minute, until a new PDF appears. It then
        ' waits two more seconds and reads the file written last.
        Dim until As Date = Now.AddSeconds(60)
        While (Not Directory.Exists(folder) OrElse Directory.GetFiles(folder, "*.pdf").Length = before) AndAlso Now < until
            Threading.Thread.Sleep(500)
        End While
        Threading.Thread.Sleep(2000)
        Dim pdf As String = Directory.GetFiles(folder, "*.pdf").OrderBy(Function(x) File.GetLastWriteTime(x)).Last()
        ' The "-" argument makes pdftotext write the text to standard output. Redirecting that
        ' output needs UseShellExecute set to False.
        Dim text As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim printed As String = text.StandardOutput.ReadToEnd()
        Assert.Contains("USERNAME: carol", printed)
        Assert.Contains("PASSWORD: b4nk", printed)
        Dim printedLines As String() = printed.Split(vbLf(0), vbFormFeed(0)).Select(Function(line) line.Trim()).ToArray()
        Assert.All(Enumerable.Range(1, 150), Sub(i) Assert.Contains("Line " & i, printedLines))
        ' pdftotext ends each page with a form feed, so three or more form feeds means the text
        ' ran over at least three pages.
        Assert.True(printed.Count(Function(c) c = vbFormFeed) >= 3)
        form.Close()
    End Sub

    <Fact>
    Public Sub ExportWritesTheHeaderAndALineAnEntryWithTheChosenDelimiter()
        Dim form As print = PrintForm(Started(FileOf(Filled()), False))
        form.TabControl1.SelectedTab = form.tpExport
        ' The delimiter "ab" has two characters and is refused with this message.
        Using driver As New Driver(Driver.Answer("single character delimiter"))
            form.cbSemi.Checked = False
            form.cbOther.Checked = True
            form.txtOther.Text = "ab"
            form.btnExp.PerformClick()
            Assert.True(driver.Done)
        End Using

        form.cbOther.Checked = False
        form.cbSemi.Checked = True
        ' The header is followed by one line for each entry. The file ends with a blank line,
        ' which gives the two empty strings at the end of the split.
        Assert.Equal({"CATEGORY;DESCRIPTION;USERNAME;PASSWORD;URL", "Banks;My bank;alice;b4nk;http://bank.example", "Mail;Home mail;bob;m41l;http://mail.example", "Mail;Work mail;carol;w0rk;http://work.example", "", ""},
                     Exported(form))
        ' A value that holds the delimiter is quoted, so the columns stay in place.
        form.cbSemi.Checked = False
        form.cbSpace.Checked = True
        ' With a space as delimiter, only the values that hold a space are quoted, which here
        ' means the descriptions.
        Assert.Equal({"CATEGORY DESCRIPTION USERNAME PASSWORD URL", "Banks ""My bank"" alice b4nk http://bank.example", "Mail ""Home mail"" bob m41l http://mail.example", "Mail ""Work mail"" carol w0rk http://work.example", "", ""},
                     Exported(form))
        form.Close()
    End Sub

    ''' <summary>Export: the save dialog opens; the user's confirmation of a file name is its FileOk.</summary>
    Private Function Exported(ByVal form As print) As String()
        Dim target As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".txt")
        ' Answering the save dialog with Cancel lets PerformClick return. FileOk is then raised by
        ' hand through the protected OnFileOk, with the chosen file name already set.
        Using driver As New Driver(Function(f As Form)
                                       If f.GetType().Name <> "DialogForm" Then Return False
                                       f.DialogResult = DialogResult.Cancel
                                       Return True
                                   End Function)
            form.btnExp.PerformClick()
            Assert.True(driver.Done)
        End Using
        form.SaveFileDialog1.FileName = target
        GetType(FileDialog).GetMethod("OnFileOk", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.SaveFileDialog1, {New ComponentModel.CancelEventArgs()})
        ' Splitting on CrLf and on a lone Lf accepts either kind of line end.
        Return File.ReadAllText(target).Split({vbCrLf, vbLf}, StringSplitOptions.None)
    End Function

    <Fact>
    Public Sub ImportFromAnOlderVaultInsertsUpdatesAndSkipsByDate()
        ' The import is pointed at the folder above it, so the old vault file sits at db/addbk.mdb
        ' inside a folder named Password Vault.
        Dim oldFolder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "Password Vault")
        Directory.CreateDirectory(Path.Combine(oldFolder, "db"))
        File.Move(NewVault(), Path.Combine(oldFolder, "db", "addbk.mdb"))
        Dim old As frmMain = UnlockedMain(Path.Combine(oldFolder, "db", "addbk.mdb"), "oldpass")
        old.NewCat("Archive", 43, "", True)
        old.NewCat("Mail", 44, "", True)
        old.LoadTreeView()
        old.mode = "insert"
        ' This Work mail entry is saved before the main vault exists, so the main vault's copy is
        ' newer and the import skips this one.
        old.SavePasswordRJ("Work mail", "carol", "older", CInt(old.tvwRoot.Nodes(1).Name), "", "", 0, 1, 0, "", Nothing)
        ' Sleeping for more than a second keeps the save times of the two vaults apart, even if
        ' they are kept only to the whole second.
        Threading.Thread.Sleep(1100)
        Dim main As frmMain = Filled()
        Threading.Thread.Sleep(1100)
        ' Home mail is saved here after the main vault's copy, so the import replaces the password
        ' there with "newer". Old shop exists only in the old vault and is inserted.
        old.SavePasswordRJ("Home mail", "bob", "newer", CInt(old.tvwRoot.Nodes(1).Name), "", "", 0, 1, 0, "", Nothing)
        old.SavePasswordRJ("Old shop", "dave", "sh0p", CInt(old.tvwRoot.Nodes(0).Name), "", "", 0, 1, 0, "", Nothing)

        Dim import As New frmImport
        import.mainform = main
        import.Show()
        import.txtDir.Text = oldFolder
        import.txtPWD.Text = "wrong"
        ' The verification message shows when the wrong key fails to decrypt, not when it decrypts to other text.
        Dim verification As Func(Of Form, Boolean) = Driver.Answer("master password verification")
        ' The first message may be either the verification message or the "did not match" box, and
        ' this predicate accepts both. The second answer covers the "did not match" box when it
        ' comes after the first.
        Using driver As New Driver(Function(f As Form) verification(f) OrElse IsMessageBox(f) AndAlso MessageText(f).Contains("did not match"),
                                   Driver.Answer("did not match"))
            import.btnImport.PerformClick()
            Assert.True(driver.Done)
        End Using
        import.txtPWD.Text = "oldpass"
        Using driver As New Driver(Driver.Answer("Import Complete"))
            import.btnImport.PerformClick()
            Assert.True(driver.Done)
        End Using
        ' Archive, a category only the old vault has, joins the main vault's categories. The old
        ' vault's Mail is not added a second time.
        Assert.Equal({"Archive", "Banks", "Mail"}, main.tvwRoot.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        Assert.Equal("newer", Entry(main, "Home mail").DecryptPwd())
        Assert.Equal("w0rk", Entry(main, "Work mail").DecryptPwd())
        Assert.Equal("sh0p", Entry(main, "Old shop").DecryptPwd())
        ' The count is four: the three entries from Filled plus Old shop. An updated entry is not
        ' duplicated and a skipped entry adds nothing. count(*) comes back as a Long, hence 4L.
        Assert.Equal(4L, Query(FileOf(main), "SELECT count(*) FROM pwds WHERE catid <> 0"))
        Assert.Contains(import.lstLog.Items.Cast(Of Object).Select(Function(i) i.ToString), Function(line) line.StartsWith("Skipping Website...Work mail"))
    End Sub

    <Fact>
    Public Sub FoldersWithoutAVaultAreRefused()
        Dim import As New frmImport
        import.mainform = UnlockedMain()
        import.Show()
        ' The first click, with no folder given, shows the first message. The second click names a
        ' folder that does not exist and shows the second.
        Using driver As New Driver(Driver.Answer("Please select the folder"), Driver.Answer("could not be found"))
            import.btnImport.PerformClick()
            import.txtDir.Text = Path.GetTempPath() & "Nothing Vault"
            import.btnImport.PerformClick()
            Assert.True(driver.Done)
        End Using
    End Sub

    <Fact>
    Public Sub ImportFromACsvFileAddsItsCategoriesAndEntriesInOrder()
        Dim main As frmMain = UnlockedMain()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' The Book shop password contains a comma and is quoted so that the columns stay in place.
        ' Food has an empty user name and URL, and Savings has no URL.
        File.WriteAllLines(Path.Combine(folder, "list.csv"), {"category,description,username,password,url", "Shops,Book shop,eve,""b,00k"",http://books.example", "Banks,Savings,frank,s4ve,", "Shops,Food,,f00d,"})
        ' A file without the .csv extension is refused before it is read.
        File.WriteAllText(Path.Combine(folder, "list.txt"), "category")
        Dim import As New frmImport
        import.mainform = main
        import.Show()
        import.TabControl1.SelectedTab = import.TabPage2
        import.txtDirCSV.Text = Path.Combine(folder, "list.txt")
        Using driver As New Driver(Driver.Answer(".CSV extention"))
            import.Button2.PerformClick()
            Assert.True(driver.Done)
        End Using
        import.txtDirCSV.Text = Path.Combine(folder, "list.csv")
        import.Button2.PerformClick()
        Assert.Equal({"Banks", "Shops"}, main.tvwRoot.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        Assert.Equal("b,00k", Entry(main, "Book shop").DecryptPwd())
        ' The user name is read back by decrypting the f3 field of the entry.
        Assert.Equal("eve", Entry(main, "Book shop").DecryptValue(Entry(main, "Book shop").f3))
        Assert.Equal("http://books.example", Entry(main, "Book shop").URL)
        ' Shops holds both Book shop and Food, so a row with an empty user name is still imported.
        Assert.Equal(2, main.tvwRoot.Nodes(1).Nodes.Count)
        ' The log lists Banks and its entry before Shops, although Shops comes first in the file.
        ' Entry lines are indented by one space under their category.
        Assert.Equal({"Adding Category...Banks", " Adding Password...Savings", "Adding Category...Shops"}, import.LstLogCSV.Items.Cast(Of Object).Select(Function(i) i.ToString).Take(3).ToArray())
    End Sub
End Class
