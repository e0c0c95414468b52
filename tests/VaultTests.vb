''' <summary>
''' frmMain's store: categories, and password and website entries encrypted with the master key.
''' </summary>
Public Class VaultTests
    ''' <summary>
    ''' The third NewCat call has parent "Banks" and its final flag set to False. The test expects
    ''' this call to rename that category to "Money" with icon 45, not to add a third root node.
    ''' </summary>
    <Fact>
    Public Sub NewCatAddsAndRenamesWithItsIcon()
        Dim main As frmMain = UnlockedMain()
        main.NewCat("Banks", 41, "", True)
        main.NewCat("Mail", 42, "", True)
        main.NewCat("Money", 45, "Banks", False)
        main.LoadTreeView()
        ' Root order is expected as Mail, then Money, so index 1 below is the renamed node.
        Assert.Equal({"Mail", "Money"}, main.tvwRoot.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        Assert.Equal(45, main.tvwRoot.Nodes(1).ImageIndex)
    End Sub

    <Fact>
    Public Sub SavedEntriesComeBackInTheTreeAndDecrypt()
        Dim main As frmMain = UnlockedMain()
        main.NewCat("Banks", 41, "", True)
        main.LoadTreeView()
        ' Each category node's Name holds its numeric id, which entries take as their category.
        Dim catid As Integer = CInt(main.tvwRoot.Nodes(0).Name)
        Dim picture As New Bitmap(8, 6)
        ' mode must be "insert" before saving, so these calls add rows.
        main.mode = "insert"
        main.SavePasswordRJ("My bank", "alice", "s3cret!", catid, "http://bank.example", "pin in safe", 1, 7, 0, "money", picture)
        main.SaveWebsite("News", catid, "http://news.example", "daily", 3, 0, "read", Nothing)
        main.LoadTreeView()

        Dim bank As pwdclass = Entry(main, "My bank")
        ' A password entry still carries Tag "website", while Type tells the two kinds apart.
        Assert.Equal("website", bank.Tag)
        Assert.Equal("password", bank.Type)
        Assert.Equal("Banks", bank.Category)
        ' Username in f3 and notes in f4 are stored encrypted and read back through DecryptValue.
        Assert.Equal("alice", bank.DecryptValue(bank.f3))
        Assert.Equal("s3cret!", bank.DecryptPwd())
        Assert.Equal("pin in safe", bank.DecryptValue(bank.f4))
        Assert.Equal({1, 7}, {bank.AutoLogin, bank.Icon})
        ' The 8 by 6 bitmap survives the byte-array round trip with its size.
        Assert.Equal(New Size(8, 6), bank.ByteArrayToImage().Size)
        Assert.True((Now - bank.UpdateDate).TotalMinutes < 1)

        Dim news As pwdclass = Entry(main, "News")
        Assert.Equal("website", news.Type)
        Assert.Equal("http://news.example", news.URL)
        Assert.Equal("daily", news.DecryptValue(news.f4))
        ' Saving with Nothing as the picture gives back no image.
        Assert.Null(news.ByteArrayToImage())
    End Sub

    <Fact>
    Public Sub UpdateByIdChangesThatRowAlone()
        Dim main As frmMain = UnlockedMain()
        main.NewCat("Mail", 42, "", True)
        main.LoadTreeView()
        Dim catid As Integer = CInt(main.tvwRoot.Nodes(0).Name)
        main.mode = "insert"
        main.SavePasswordRJ("Home mail", "bob", "one", catid, "", "", 0, 1, 0, "", Nothing)
        main.SavePasswordRJ("Work mail", "carol", "two", catid, "", "", 0, 1, 0, "", Nothing)
        main.LoadTreeView()
        ' In "update" mode, passing the entry's ID as the ninth argument rewrites that row. The
        ' node count staying at 2 and Work mail keeping "two" show that no other row changed.
        main.mode = "update"
        main.SavePasswordRJ("Home mail", "bob", "three", catid, "", "", 0, 1, Entry(main, "Home mail").ID, "", Nothing)
        main.LoadTreeView()
        Assert.Equal(2, main.tvwRoot.Nodes(0).Nodes.Count)
        Assert.Equal("three", Entry(main, "Home mail").DecryptPwd())
        Assert.Equal("two", Entry(main, "Work mail").DecryptPwd())
    End Sub
End Class
