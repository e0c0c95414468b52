''' <summary>
''' The main window's commands as a user gives them: the forms that frmMain opens, filled and
''' confirmed.
''' </summary>
Public Class MainWindowTests
    ''' <summary>
    ''' Opens the password form through NewEntry(True) and fills every field. The comment is built
    ''' from the description, as "note Home mail", so each entry's note is distinct and can be
    ''' checked later. The form comes back unsaved, so callers can still change it before clicking
    ''' OK.
    ''' </summary>
    Private Function NewPassword(ByVal main As frmMain, ByVal category As String, ByVal desc As String, ByVal user As String, ByVal pwd As String) As frmNewPass
        Dim f As frmNewPass = main.NewEntry(True)
        Choose(f.cmbCategory, category)
        f.txtDesc.Text = desc
        f.txtUsername.Text = user
        f.txtpassword.Text = pwd
        f.txtComments.Text = "note " & desc
        Return f
    End Function

    <Fact>
    Public Sub CategoriesAreAddedAndRenamedThroughTheirForm()
        Dim main As frmMain = UnlockedMain()
        Dim add As NewCat = main.EditCategory(True)
        add.txtCategory.Text = "Banks"
        add.btnOk.PerformClick()
        ' EditCategory(False) edits the selected node, so the first root node is selected first;
        ' the form then opens holding that category's name.
        main.tvwRoot.SelectedNode = main.tvwRoot.Nodes(0)
        Dim edit As NewCat = main.EditCategory(False)
        Assert.Equal("Banks", edit.txtCategory.Text)
        edit.txtCategory.Text = "Money"
        ' The fourth folder in the edit form's list is chosen, and the ImageIndex assertion below
        ' ties that choice to the renamed node.
        edit.lVfolders.Items(3).Selected = True
        edit.btnOk.PerformClick()
        Assert.Equal("Money", main.tvwRoot.Nodes(0).Text)
        Assert.Equal(44, main.tvwRoot.Nodes(0).ImageIndex)
        ' A single root node after the rename shows that the edit replaced the category rather
        ' than adding another.
        Assert.Equal(1, main.tvwRoot.Nodes.Count)
    End Sub

    <Fact>
    Public Sub PasswordAndWebsiteEntriesAreSavedFromTheirFormsAndShowInTheDetails()
        Dim main As frmMain = UnlockedMain()
        main.NewCat("Mail", 41, "", True)
        Dim f As frmNewPass = NewPassword(main, "Mail", "Home mail", "bob", "pa55word")
        ' Checking CheckBoxSendKeys here is what makes RBLogin2 show as checked when the entry is
        ' picked below.
        f.CheckBoxSendKeys.Checked = True
        f.btnOk.PerformClick()
        Assert.Equal("Password Saved", main.StatusBar1.Panels(0).Text)

        ' NewEntry(False) opens the website form instead of the password form, so one category
        ' holds both kinds of entry.
        Dim w As frmNewWebsite = main.NewEntry(False)
        Choose(w.cmbCategory, "Mail")
        w.txtDesc.Text = "Webmail"
        w.txtURL.Text = "http://mail.example"
        w.btnOk.PerformClick()

        Pick(main, "Home mail")
        Assert.Equal({"Home mail", "bob", "pa55word", "note Home mail"}, {main.txtDesc.Text, main.txtUsername.Text, main.txtpassword.Text, main.txtcomments.Text})
        Assert.True(main.RBLogin2.Checked)
        ' With the default options, ConfigOptions leaves the password unmasked (PasswordChar 0).
        ' Each cmdHide click toggles the mask, so two clicks return to plain text.
        main.ConfigOptions()
        Assert.Equal(ChrW(0), main.txtpassword.PasswordChar)
        Raise(main.cmdHide, "OnClick")
        Assert.NotEqual(ChrW(0), main.txtpassword.PasswordChar)
        Raise(main.cmdHide, "OnClick")
        Assert.Equal(ChrW(0), main.txtpassword.PasswordChar)
        Pick(main, "Webmail")
        Assert.Equal("http://mail.example", main.linkURL.Text)
        ' Both entries sit side by side in the tree, and the website entry comes back with Type
        ' "website".
        Assert.Equal("website", Entry(main, "Webmail").Type)
    End Sub

    ''' <summary>Save with the vault's file out of reach: the error shows and the form keeps what was typed.</summary>
    Private Sub SaveWithoutTheVault(ByVal main As frmMain, ByVal form As Form, ByVal save As Button)
        ' The vault's file is moved away for the click, so the save fails. The driver answers the
        ' error box and records its text, which must be the only message and must begin with
        ' "Error saving password - ". After the file is back, the form must still be open so the
        ' user can retry.
        WithoutTheVault(main, Sub()
                                  Using driver As New Driver(Driver.Answer("Error saving password"))
                                      save.PerformClick()
                                      Assert.True(driver.Done)
                                      Assert.StartsWith("Error saving password - ", driver.Messages.Single())
                                  End Using
                              End Sub)
        Assert.True(form.Visible)
    End Sub

    <Fact>
    Public Sub AnEntryWithoutCategoryOrThatFailsToSaveIsKeptWithItsMessage()
        Dim main As frmMain = UnlockedMain()
        main.NewCat("Mail", 41, "", True)
        Dim f As frmNewPass = main.NewEntry(True)
        f.txtDesc.Text = "Nowhere"
        ' Without a category the save stops at a message; the driver closes it, and Done proves
        ' the message appeared.
        Using driver As New Driver(Driver.Answer("Please select a category"))
            f.btnOk.PerformClick()
            Assert.True(driver.Done)
        End Using
        ' Reloading the tree from the vault shows that nothing was stored under Mail, while the
        ' form stays open with its text.
        main.LoadTreeView()
        Assert.Equal(0, main.tvwRoot.Nodes(0).Nodes.Count)
        Assert.True(f.Visible)
        Assert.Equal("Nowhere", f.txtDesc.Text)
        Choose(f.cmbCategory, "Mail")
        SaveWithoutTheVault(main, f, f.btnOk)
        Assert.Equal("Nowhere", f.txtDesc.Text)
        ' Once the file is back, the same click on the same form saves the entry.
        f.btnOk.PerformClick()
        Assert.Equal("Nowhere", Entry(main, "Nowhere").desc)

        Dim w As frmNewWebsite = main.NewEntry(False)
        Choose(w.cmbCategory, "Mail")
        w.txtDesc.Text = "Webmail"
        SaveWithoutTheVault(main, w, w.btnOk)
        Assert.Equal("Webmail", w.txtDesc.Text)
        w.btnOk.PerformClick()
        ' A successful save closes the website form, unlike the failed attempt above.
        Assert.False(w.Visible)
        Assert.Equal("website", Entry(main, "Webmail").Type)
    End Sub

    <Fact>
    Public Sub EditingAnEntryUpdatesItInPlace()
        Dim main As frmMain = UnlockedMain()
        main.NewCat("Mail", 41, "", True)
        main.NewCat("Work", 42, "", True)
        NewPassword(main, "Work", "Work mail", "carol", "old").btnOk.PerformClick()
        NewPassword(main, "Mail", "Home mail", "bob", "same").btnOk.PerformClick()
        Dim before As pwdclass = Entry(main, "Work mail")
        ' Waits more than a second so that the UpdateDate after the edit can be strictly later
        ' than before, even if stored dates keep only whole seconds.
        Threading.Thread.Sleep(1100)

        ' EditEntry fills the password form from the stored entry and switches the main window to
        ' update mode.
        Dim f As frmNewPass = main.EditEntry(before)
        Assert.Equal("update", main.mode)
        Assert.Equal({"carol", "old", "note Work mail", "Work"}, {f.txtUsername.Text, f.txtpassword.Text, f.txtComments.Text, f.cmbCategory.SelectedItem.ToString})
        Assert.True(f.CheckBoxAuto.Checked)
        f.txtpassword.Text = "new"
        f.btnOk.PerformClick()

        Dim after As pwdclass = Entry(main, "Work mail")
        ' The same ID with the new password shows the entry was changed in place. The other entry
        ' keeps its password, and the two category nodes still hold two entries between them, not
        ' three.
        Assert.Equal(before.ID, after.ID)
        Assert.Equal("new", after.DecryptPwd())
        Assert.True(after.UpdateDate > before.UpdateDate)
        Assert.Equal("same", Entry(main, "Home mail").DecryptPwd())
        Assert.Equal(2, main.tvwRoot.Nodes.Cast(Of TreeNode).Sum(Function(n) n.Nodes.Count))
    End Sub

    <Fact>
    Public Sub TheGeneratorFillsThePasswordAndTheDefaultImageLoads()
        Dim main As frmMain = UnlockedMain()
        Dim f As frmNewPass = main.NewEntry(True)
        ' The generator opens from the password form; its OK copies a 12-character password with
        ' special characters into txtpassword.
        f.cmdPwdGen.PerformClick()
        Dim gen As pwdGenerator = Open(Of pwdGenerator)()
        gen.NumUDlen.Value = 12
        gen.ChkSpecial.Checked = True
        gen.cmdGenerate.PerformClick()
        gen.cmdOk.PerformClick()
        Assert.Equal(12, f.txtpassword.Text.Length)

        ' The driver would answer a "Default image not found" box, so no recorded message means
        ' the default image loaded; its 133 by 100 size confirms it.
        Using driver As New Driver(Driver.Answer("Default image not found"))
            f.btnDefaultImage.PerformClick()
            Assert.Empty(driver.Messages)
        End Using
        Assert.Equal(New Size(133, 100), f.PictureBoxThumbnail.Image.Size)
    End Sub

    <Fact>
    Public Sub TheGeneratorKeepsToTheChosenCharacterClasses()
        Dim gen As New pwdGenerator
        ' Each options pair is (lowercase, special) and matches the class at the same index. Every
        ' class allows digits and capitals, and adds lowercase or the listed symbols only when
        ' asked. At 400 characters, each allowed class is very likely to appear, which the two
        ' Matches checks below require.
        Dim classes = {"[0-9A-Z]", "[0-9A-Za-z]", "[0-9A-Z!#$%&()*+/-]", "[0-9A-Za-z!#$%&()*+/-]"}
        Dim options = {({False, False}), ({True, False}), ({False, True}), ({True, True})}
        For i As Integer = 0 To 3
            Dim text As String = gen.RandomString(400, options(i)(0), options(i)(1))
            Assert.Matches("^" & classes(i) & "{400}$", text)
            If options(i)(0) Then Assert.Matches("[a-z]", text)
            If options(i)(1) Then Assert.Matches("[!#$%&()*+/-]", text)
        Next
        ' A length of zero gives Nothing rather than an empty string.
        Assert.Null(gen.RandomString(0, True, True))
    End Sub

    <Fact>
    Public Sub TheLoginSequenceIsEditedSavedAndReopenedInOrder()
        Dim main As frmMain = UnlockedMain()
        main.NewCat("Mail", 41, "", True)
        NewPassword(main, "Mail", "Home mail", "bob", "pw").btnOk.PerformClick()
        Dim f As frmNewPass = main.EditEntry(Entry(main, "Home mail"))
        f.CheckBoxSendKeys.Checked = True
        Dim template As String() = Nothing
        ' The step acts only on the login sequence form: it records the stored template, then
        ' edits it. Double-clicking a step removes it and double-clicking a keystroke appends it.
        ' Two removals plus {TAB} leave: delay, USERNAME, TAB, PASSWORD, ENTER, TAB.
        Using driver As New Driver(Function(form As Form)
                                       Dim seq As frmLoginSeq = TryCast(form, frmLoginSeq)
                                       If seq Is Nothing Then Return False
                                       Dim steps As ListView = seq.LstLoginSeq
                                       template = steps.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
                                       steps.Items(0).Selected = True
                                       Raise(steps, "OnDoubleClick")
                                       steps.Items(0).Selected = True
                                       Raise(steps, "OnDoubleClick")
                                       seq.lstKeyStrokes.SelectedItem = "{TAB}"
                                       Raise(seq.lstKeyStrokes, "OnDoubleClick")
                                       ' Moving the third step up twice puts TAB first. Moving the
                                       ' second step (the delay) down puts it after USERNAME.
                                       ' cmdDown on the last step leaves it last, giving the order
                                       ' checked after reopening.
                                       steps.Items(2).Selected = True
                                       seq.cmdUp.PerformClick()
                                       seq.cmdUp.PerformClick()
                                       steps.Items(1).Selected = True
                                       seq.cmdDown.PerformClick()
                                       steps.Items(5).Selected = True
                                       seq.cmdDown.PerformClick()
                                       seq.cmdSave.PerformClick()
                                       Return True
                                   End Function)
            f.cmdAutoLogin.PerformClick()
            Assert.True(driver.Done)
        End Using
        Assert.Equal({"{1 SECOND DELAY}", "{1 SECOND DELAY}", "{1 SECOND DELAY}", "{USERNAME}", "{TAB}", "{PASSWORD}", "{ENTER}"}, template)
        ' A fresh form on the same connection and entry ID reads the saved steps back from the
        ' vault.
        Dim again As New frmLoginSeq
        again.ConnectionString = main.ConnectionString
        again.PwdID = Entry(main, "Home mail").ID
        again.Show()
        Assert.Equal({"{TAB}", "{USERNAME}", "{1 SECOND DELAY}", "{PASSWORD}", "{ENTER}", "{TAB}"}, again.LstLoginSeq.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())

        ' The old steps cannot be removed (the vault's file is out of reach): one message, the form
        ' stays open, and nothing is added beside them.
        again.LstLoginSeq.Items.Add("{ENTER}")
        WithoutTheVault(main, Sub()
                                  Using driver As New Driver(Function(box As Form)
                                                                 ' Every message box is closed, but the step never
                                                                 ' reports done, so the driver keeps recording until
                                                                 ' disposal; exactly one message must appear.
                                                                 If IsMessageBox(box) Then box.Close()
                                                                 Return False
                                                             End Function)
                                      again.cmdSave.PerformClick()
                                      Assert.Single(driver.Messages)
                                  End Using
                              End Sub)
        Assert.True(again.Visible)
        ' The six saved steps stay in loginseq while the file is away; with the file back, the
        ' same save stores all seven.
        Assert.Equal(6L, Query(FileOf(main), "SELECT count(*) FROM loginseq"))
        again.cmdSave.PerformClick()
        Assert.Equal(7L, Query(FileOf(main), "SELECT count(*) FROM loginseq"))
    End Sub
End Class
