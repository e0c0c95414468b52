Imports System.Data.OleDb
Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' The main window: the tree of categories and their entries, the selected entry's details, and
''' the commands that open the other forms.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' Database path beside the program. The connection string below is built from it once, when
    ''' the form is created, and is handed to every form and query this window opens.
    ''' </summary>
    Dim appDir As String = System.AppDomain.CurrentDomain.BaseDirectory & "\db\addbk.mdb"
    Public ConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & appDir & ";Mode=Share Deny None"
    ''' <summary>
    ''' Checked after the key dialog and after each login. If it is False, frmMain_Load closes the
    ''' window and Login returns False.
    ''' </summary>
    Public RunProgram As Boolean
    ' "insert" or "update", read by SavePasswordRJ and SaveWebsite.
    Public mode As String = "insert"
    ''' <summary>
    ''' These options are read by opts.GetOptions in frmMain_Load before ConfigOptions applies them.
    ''' LockonMin is read by frmMain_Resize, and CopyToClip and ClearClipAfter2 by CopyPassword.
    ''' </summary>
    Public LockonMin As Boolean
    Public HidePass As Boolean
    Public CopyToClip As Boolean
    Public ClearClipAfter2 As Boolean
    ' The unlocked login form holds the master key in abyteKEY.
    Public LoginForm As frmLogin
    ''' <summary>
    ''' Set only by the Visible setter while Starting is True. Login clears it first, so every login
    ''' has to unlock again.
    ''' </summary>
    Private Unlocked As Boolean
    Private Starting As Boolean
    ''' <summary>
    ''' The designer's mask character, kept so that ConfigOptions and cmdHide can restore it after
    ''' ChrW(0) has turned masking off.
    ''' </summary>
    Private MaskChar As Char
    ''' <summary>
    ''' Each page opened by Launch is added here, and Timer2_Tick walks this list.
    ''' </summary>
    Private WebPages As New collectWebPages

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        MaskChar = txtpassword.PasswordChar
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The key dialog runs first and alone, and the login follows only if RunProgram is True
        ' afterward. The tree loads last because LoadTreeView gives LoginForm.abyteKEY to each
        ' entry, and LoginForm is set only by Login.
        Dim key As New frmKey
        key.FormMain = Me
        key.ConnectionString = ConnectionString
        key.ShowDialog()
        If Not RunProgram Then
            Me.Close()
            Return
        End If
        Dim splash As New frmSplash
        If Not Login(splash) Then
            Me.Close()
            Return
        End If
        ' Options are read before ConfigOptions applies them to the password box and the clipboard
        ' timer.
        Dim opts As New options
        opts.mainform = Me
        opts.GetOptions()
        ConfigOptions()
        LoadTreeView()
    End Sub

    ''' <summary>
    ''' Shows the login until the master password unlocks the vault (a first start saves a new one,
    ''' then asks for it). The login shows the main window when the password is right, so a call of
    ''' Visible = True while it is open marks the vault unlocked. False when the login is cancelled
    ''' or closed.
    ''' </summary>
    Public Function Login(Optional ByVal splash As frmSplash = Nothing) As Boolean
        ' Each round builds a new login form, so LoginForm refers to the latest one when the loop
        ' ends.
        Unlocked = False
        Do
            LoginForm = New frmLogin
            LoginForm.formMain = Me
            LoginForm.ConnectionString = ConnectionString
            ' Only the first round gets the splash, because splash is set to Nothing right after
            ' the handler is added. The handler reads the LoginForm field when Shown fires, which
            ' is then the login it was added to.
            If splash IsNot Nothing Then
                ' Over the login once it shows; the login is usable again when the splash goes.
                Dim shownSplash As frmSplash = splash
                AddHandler LoginForm.Shown, Sub()
                                                shownSplash.ShowSplash(LoginForm)
                                                shownSplash.MainProgramIsReady()
                                            End Sub
                splash = Nothing
            End If
            ' Starting is True only while the dialog is open, so the Visible setter records an
            ' unlock only during a login.
            Starting = True
            LoginForm.ShowDialog()
            Starting = False
            ' Mono leaves this form disabled after the login's ShowDialog, and never closes a disabled form.
            Me.Enabled = True
            ' RunProgram False after the dialog means the login was given up, and the caller
            ' closes the window.
            If Not RunProgram Then Return False
            ' A login that saved a new master password holds its key: ask for that password.
        Loop Until Unlocked OrElse Array.TrueForAll(LoginForm.abyteKEY, Function(b) b = 0)
        Return Unlocked
    End Function

    ''' <summary>
    ''' While the login is open, the login's Visible = True marks the vault unlocked; the window shows
    ''' once the start (or the lock) is over.
    ''' </summary>
    Public Shadows Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal value As Boolean)
            ' Visible = False always reaches the base form, even during a login.
            If Starting AndAlso value Then
                Unlocked = True
            Else
                MyBase.Visible = value
            End If
        End Set
    End Property

    Public Sub ConfigOptions()
        ' ChrW(0) as PasswordChar shows the text plainly. The button caption names what the next
        ' click will do.
        txtpassword.PasswordChar = If(HidePass, MaskChar, ChrW(0))
        cmdHide.Text = If(HidePass, "Show", "Hide")
        ' The clipboard timer is only switched off here. CopyPassword starts it only when
        ' ClearClipAfter2 is True.
        If Not ClearClipAfter2 Then tmrClipboard.Enabled = False
    End Sub

    Public Sub LoadTreeView()
        Dim conn As New OleDbConnection(ConnectionString)
        Try
            ' Clearing first makes a reload replace the tree rather than add to it.
            tvwRoot.Nodes.Clear()
            conn.Open()
            ' Categories are loaded first, each keyed by its id in Name, so that entries can find
            ' their parent. For example, category id 3 becomes a node named "3", and an entry with
            ' catid 3 is added under it.
            Dim reader As OleDbDataReader = New OleDbCommand("SELECT id, title, icon FROM category ORDER BY title", conn).ExecuteReader()
            While reader.Read()
                Dim cat As New TreeNode(reader("title").ToString)
                cat.Name = reader("id").ToString
                cat.Tag = "category"
                cat.ImageIndex = CInt(reader("icon"))
                cat.SelectedImageIndex = cat.ImageIndex
                tvwRoot.Nodes.Add(cat)
            End While
            ' Rows with catid 0 are excluded by the query, and a row whose catid matches no
            ' category is skipped by the Continue.
            reader = New OleDbCommand("SELECT * FROM pwds WHERE catid <> 0 ORDER BY [desc]", conn).ExecuteReader()
            While reader.Read()
                ' Find with False searches only the top-level nodes, which are the categories.
                Dim found As TreeNode() = tvwRoot.Nodes.Find(reader("catid").ToString, False)
                If found.Length = 0 Then Continue While
                Dim entry As New pwdclass
                entry.ID = CInt(reader("id"))
                entry.CatId = CInt(reader("catid"))
                entry.Category = found(0).Text
                entry.desc = reader("desc").ToString
                entry.Text = entry.desc
                entry.URL = reader("url").ToString
                entry.Type = reader("type").ToString
                ' A null icon or autologin becomes 0, so a null autologin counts as login mode 0
                ' in Launch.
                entry.Icon = CInt(If(IsDBNull(reader("icon")), 0, reader("icon")))
                entry.Tags = reader("tags").ToString
                entry.AutoLogin = CInt(If(IsDBNull(reader("autologin")), 0, reader("autologin")))
                ' A null date leaves UpdateDate unset.
                If Not IsDBNull(reader("updatedate")) Then entry.UpdateDate = CDate(reader("updatedate"))
                ' These fields stay encrypted in the node. AfterSelect, EditEntry and Launch
                ' decrypt them through pwdclass, which is given the master key in f5.
                entry.EncryptedPWD = Bytes(reader("pwd"))
                entry.f1 = Bytes(reader("f1"))
                entry.f2 = Bytes(reader("f2"))
                entry.f3 = Bytes(reader("f3"))
                entry.f4 = Bytes(reader("f4"))
                entry.f8 = Bytes(reader("f8"))
                entry.f5 = LoginForm.abyteKEY
                ' Every entry node gets the Tag "website" whatever its Type. EditEntry chooses the
                ' form by Type, not by Tag.
                entry.Tag = "website"
                entry.ImageIndex = entry.Icon
                entry.SelectedImageIndex = entry.Icon
                found(0).Nodes.Add(entry)
            End While
            ' An error stops the load where it is, leaving the tree partly filled, and is shown in
            ' a message box. The connection is closed after the Try either way.
            tvwRoot.ExpandAll()
        Catch ex As Exception
            MsgBox("Error encountered - " & ex.ToString)
        End Try
        conn.Close()
        conn.Dispose()
    End Sub

    Private Function Bytes(ByVal value As Object) As Byte()
        ' A null column becomes Nothing. Any other value must already be a byte array, or the cast
        ' throws.
        If IsDBNull(value) Then Return Nothing
        Return CType(value, Byte())
    End Function

    Public Sub NewCat(ByVal title As String, ByVal icon As Integer, ByVal oldCat As String, ByVal newMode As Boolean)
        Dim conn As New OleDbConnection(ConnectionString)
        Try
            conn.Open()
            Dim cmd As OleDbCommand
            If newMode Then
                ' OLE DB binds parameters by position, so the AddWithValue calls must follow the
                ' order of the ? marks. The names play no part in the matching.
                cmd = New OleDbCommand("INSERT INTO category (title, icon) VALUES (?, ?)", conn)
                cmd.Parameters.AddWithValue("@title", title)
                cmd.Parameters.AddWithValue("@icon", icon)
            Else
                ' Rows are matched by their old title, so every category with that title is
                ' changed.
                cmd = New OleDbCommand("UPDATE category SET title = ?, icon = ? WHERE title = ?", conn)
                cmd.Parameters.AddWithValue("@title", title)
                cmd.Parameters.AddWithValue("@icon", icon)
                cmd.Parameters.AddWithValue("@oldtitle", oldCat)
            End If
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Errors end in a message box and are not passed to the caller.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "SQL Error")
        End Try
        conn.Close()
        conn.Dispose()
    End Sub

    ''' <summary>
    ''' Username, password and comments are encrypted with the master key and a fresh IV (kept in
    ''' f2), as pwdclass.DecryptValue and DecryptPwd read them back.
    ''' </summary>
    Public Sub SavePasswordRJ(ByVal desc As String, ByVal username As String, ByVal password As String, ByVal catid As Integer, ByVal url As String, ByVal comments As String, ByVal autologin As Integer, ByVal icon As Integer, ByVal id As Integer, ByVal tags As String, ByVal image As Image)
        ' SaveEntry reads the mode field, so NewEntry or EditEntry must have set it before the
        ' entry form calls this.
        SaveEntry("password", desc, username, password, catid, url, comments, autologin, icon, id, tags, image)
    End Sub

    Public Sub SaveWebsite(ByVal desc As String, ByVal catid As Integer, ByVal url As String, ByVal comments As String, ByVal icon As Integer, ByVal id As Integer, ByVal tags As String, ByVal image As Image)
        ' A website stores an empty username and password and login mode 2, which Launch treats as
        ' opening the page only.
        SaveEntry("website", desc, "", "", catid, url, comments, 2, icon, id, tags, image)
    End Sub

    Private Sub SaveEntry(ByVal type As String, ByVal desc As String, ByVal username As String, ByVal password As String, ByVal catid As Integer, ByVal url As String, ByVal comments As String, ByVal autologin As Integer, ByVal icon As Integer, ByVal id As Integer, ByVal tags As String, ByVal image As Image)
        ' Every save, insert or update, makes a new 16-byte salt (f1) and a new IV (f2). The same
        ' pair encrypts the password, username and comments of that row, so a row always holds the
        ' salt and IV its fields were encrypted with.
        Dim rm As New RijndaelManaged
        rm.GenerateIV()
        Dim salt(15) As Byte
        RandomNumberGenerator.Create().GetBytes(salt)
        ' With no image, f8 is stored as null, so an update without a thumbnail replaces any
        ' stored one with null.
        Dim picture As Object = DBNull.Value
        If image IsNot Nothing Then
            Dim ms As New MemoryStream
            image.Save(ms, Imaging.ImageFormat.Png)
            picture = ms.ToArray()
        End If
        Dim sql As String
        ' Both statements list the fourteen columns in the same order as the parameters below. The
        ' update alone has a fifteenth mark, for id, filled by the last parameter.
        If mode = "insert" Then
            sql = "INSERT INTO pwds (catid, [desc], url, type, icon, tags, autologin, updatedate, pwd, f1, f2, f3, f4, f8) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        Else
            sql = "UPDATE pwds SET catid = ?, [desc] = ?, url = ?, type = ?, icon = ?, tags = ?, autologin = ?, updatedate = ?, pwd = ?, f1 = ?, f2 = ?, f3 = ?, f4 = ?, f8 = ? WHERE id = ?"
        End If
        Dim conn As New OleDbConnection(ConnectionString)
        conn.Open()
        Dim cmd As New OleDbCommand(sql, conn)
        With cmd.Parameters
            .AddWithValue("@catid", catid)
            .AddWithValue("@desc", desc)
            .AddWithValue("@url", url)
            .AddWithValue("@type", type)
            .AddWithValue("@icon", icon)
            .AddWithValue("@tags", tags)
            .AddWithValue("@autologin", autologin)
            .AddWithValue("@updatedate", Now)
            ' Each field is encrypted with the key held by the current LoginForm.
            .AddWithValue("@pwd", LoginForm.EncryptString(password, salt, rm.IV, LoginForm.abyteKEY))
            .AddWithValue("@f1", salt)
            .AddWithValue("@f2", rm.IV)
            .AddWithValue("@f3", LoginForm.EncryptString(username, salt, rm.IV, LoginForm.abyteKEY))
            .AddWithValue("@f4", LoginForm.EncryptString(comments, salt, rm.IV, LoginForm.abyteKEY))
            .AddWithValue("@f8", picture)
            If mode <> "insert" Then .AddWithValue("@id", id)
        End With
        ' A failed execute is not caught here. The exception reaches the caller after the Finally
        ' has closed the connection.
        Try
            cmd.ExecuteNonQuery()
        Finally
            conn.Close()
            conn.Dispose()
        End Try
    End Sub

    Private Function SelectedEntry() As pwdclass
        ' Gives Nothing when nothing is selected or a category is selected, since only entry nodes
        ' are pwdclass.
        Return TryCast(tvwRoot.SelectedNode, pwdclass)
    End Function

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Buttons are told apart by their Tag, and a Tag that matches no case does nothing.
        Select Case e.Button.Tag
            Case "newcat"
                EditCategory(True)
            Case "editcat"
                EditCategory(False)
            Case "newpass"
                NewEntry(True)
            Case "newsite"
                NewEntry(False)
            Case "edit"
                ' Edit and Launch act only when an entry is selected.
                If SelectedEntry() IsNot Nothing Then EditEntry(SelectedEntry())
            Case "launch"
                If SelectedEntry() IsNot Nothing Then Launch(SelectedEntry())
            Case "wizard"
                Dim wizard As New wizShortcut
                wizard.mainform = Me
                wizard.connectionstring = ConnectionString
                wizard.Show()
            Case "options"
                Dim opts As New options
                opts.mainform = Me
                opts.Show()
            Case "print"
                ' Print and export go through a separate login form with PrintExport set, not the
                ' one kept in LoginForm.
                Dim check As New frmLogin
                check.formMain = Me
                check.ConnectionString = ConnectionString
                check.PrintExport = True
                check.Show()
            Case "import"
                Dim import As New frmImport
                import.mainform = Me
                import.Show()
            Case "about"
                Dim about As New frmSplash
                about.ShowAbout(Me)
        End Select
    End Sub

    ''' <summary>
    ''' Edit takes the selected category, or the category of the selected entry.
    ''' </summary>
    Public Function EditCategory(ByVal newMode As Boolean) As NewCat
        ' The tree has two levels, so a selected node with a parent is an entry and its parent is
        ' the category. In new mode the form opens even with nothing selected. In edit mode with
        ' nothing selected, the function returns Nothing.
        Dim cat As TreeNode = tvwRoot.SelectedNode
        If cat IsNot Nothing AndAlso cat.Parent IsNot Nothing Then cat = cat.Parent
        If Not newMode AndAlso cat Is Nothing Then Return Nothing
        Dim f As New NewCat
        f.mainform = Me
        f.NewMode = newMode
        If Not newMode Then
            f.OldCat = cat.Text
            f.imageIndx = cat.ImageIndex
        End If
        f.Show()
        Return f
    End Function

    Public Function NewEntry(ByVal password As Boolean) As Form
        ' SaveEntry reads mode when the form saves, so it is set before the form opens.
        mode = "insert"
        If password Then
            Dim f As New frmNewPass
            f.mainform = Me
            f.NewMode = True
            f.connectionstring = ConnectionString
            f.GetCategories()
            ' New entries start with icon 1.
            f.txticon.Text = "1"
            f.Show()
            Return f
        End If
        Dim w As New frmNewWebsite
        w.mainform = Me
        w.NewMode = True
        w.connectionstring = ConnectionString
        w.GetCategories()
        w.txticon.Text = "1"
        w.Show()
        Return w
    End Function

    ''' <summary>
    ''' The entry's Type decides the form: a website entry opens frmNewWebsite, any other
    ''' frmNewPass.
    ''' </summary>
    Public Function EditEntry(ByVal entry As pwdclass) As Form
        ' With "update", SaveEntry changes the row whose id it is given rather than adding one.
        mode = "update"
        If entry.Type = "website" Then
            Dim w As New frmNewWebsite
            w.mainform = Me
            w.connectionstring = ConnectionString
            w.GetCategories()
            ' The website form gets no username or password; of the encrypted fields, only the
            ' comments are decrypted for it.
            w.txtid.Text = entry.ID
            w.txtDesc.Text = entry.desc
            w.txtComments.Text = entry.DecryptValue(entry.f4)
            w.txtURL.Text = entry.URL
            w.txtTags.Text = entry.Tags
            w.txticon.Text = entry.Icon
            w.picicon.Image = ILicons.Images(entry.Icon)
            w.lblUpdateDate.Text = entry.UpdateDate
            w.PictureBoxThumbnail.Image = entry.ByteArrayToImage()
            ' This comes after GetCategories, which is called first so that the combo holds the
            ' categories to choose from.
            SelectCategory(w.cmbCategory, entry.CatId)
            w.Show()
            Return w
        End If
        Dim f As New frmNewPass
        f.mainform = Me
        f.connectionstring = ConnectionString
        f.GetCategories()
        f.txtid.Text = entry.ID
        f.txtDesc.Text = entry.desc
        f.txtUsername.Text = entry.DecryptValue(entry.f3)
        f.txtpassword.Text = entry.DecryptPwd()
        f.txtComments.Text = entry.DecryptValue(entry.f4)
        f.txtURL.Text = entry.URL
        f.txtTags.Text = entry.Tags
        f.txticon.Text = entry.Icon
        f.picicon.Image = ILicons.Images(entry.Icon)
        f.lblUpdateDate.Text = entry.UpdateDate
        f.PictureBoxThumbnail.Image = entry.ByteArrayToImage()
        ' After the password, whose TextChanged ticks Auto Login.
        f.CheckBoxAuto.Checked = entry.AutoLogin = 0
        ' Together with the line above, mode 0 ticks Auto only, mode 1 ticks SendKeys only, and
        ' mode 2 ticks neither.
        f.CheckBoxSendKeys.Checked = entry.AutoLogin = 1
        SelectCategory(f.cmbCategory, entry.CatId)
        f.Show()
        Return f
    End Function

    Private Sub SelectCategory(ByVal list As ComboBox, ByVal catid As Integer)
        ' Every item is read as a ListItem. The last item with a matching ID wins, and no match
        ' leaves the selection unchanged.
        For Each item As ListItem In list.Items
            If item.ID = catid Then list.SelectedItem = item
        Next
    End Sub

    Private Sub tvwRoot_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvwRoot.NodeMouseDoubleClick
        ' Category nodes are ignored, and only entries open an editor.
        If TypeOf e.Node Is pwdclass Then EditEntry(e.Node)
    End Sub

    Private Sub tvwRoot_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwRoot.AfterSelect
        Dim entry As pwdclass = SelectedEntry()
        ' Selecting a category leaves the last entry's details on screen.
        If entry Is Nothing Then Return
        txtid.Text = entry.ID
        txtDesc.Text = entry.desc
        txtUsername.Text = entry.DecryptValue(entry.f3)
        txtpassword.Text = entry.DecryptPwd()
        txtcomments.Text = entry.DecryptValue(entry.f4)
        linkURL.Text = entry.URL
        lblUpdateDate.Text = entry.UpdateDate
        ' Mode 2 clears both buttons.
        RBLogin1.Checked = entry.AutoLogin = 0
        RBLogin2.Checked = entry.AutoLogin = 1
        ' Each selection of an entry also copies its password when CopyToClip is on.
        CopyPassword(entry)
    End Sub

    Private Sub cmdHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHide.Click
        ' Toggles the mask whatever HidePass says. ConfigOptions sets it back from the option.
        If txtpassword.PasswordChar = ChrW(0) Then
            txtpassword.PasswordChar = MaskChar
            cmdHide.Text = "Show"
        Else
            txtpassword.PasswordChar = ChrW(0)
            cmdHide.Text = "Hide"
        End If
    End Sub

    Private Sub CopyPassword(ByVal entry As pwdclass)
        If Not CopyToClip Then Return
        Clipboard.SetText(entry.DecryptPwd())
        If ClearClipAfter2 Then
            ' Stop then Start restarts the count, so the clipboard is cleared a full interval
            ' after the latest copy, not the first.
            tmrClipboard.Stop()
            tmrClipboard.Start()
        End If
    End Sub

    Private Sub tmrClipboard_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrClipboard.Tick
        ' Stopped first so the clipboard is cleared once per copy. Clear empties it even if
        ' something else has been copied since.
        tmrClipboard.Stop()
        Clipboard.Clear()
    End Sub

    ''' <summary>
    ''' With Lock on minimize, minimizing hides the window until the master password is given
    ''' again; Cancel ends the program.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' LoginForm is Nothing until the first login, so minimizing before then does not lock.
        If Not LockonMin OrElse WindowState <> FormWindowState.Minimized OrElse LoginForm Is Nothing Then Return
        MyBase.Visible = False
        If Login() Then
            ' Restoring the state raises Resize again, which returns at the guard because the
            ' window is no longer minimized.
            WindowState = FormWindowState.Normal
            MyBase.Visible = True
        Else
            Me.Close()
        End If
    End Sub

    Private Sub linkURL_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkURL.LinkClicked
        If SelectedEntry() IsNot Nothing Then Launch(SelectedEntry())
    End Sub

    ''' <summary>
    ''' Opens the entry's page. Login mode 0 fills and submits the login (webpage.DocumentComplete);
    ''' 1 plays the saved login sequence once the page has loaded; 2 opens the page only.
    ''' </summary>
    Public Function Launch(ByVal entry As pwdclass) As webpage
        Dim page As New webpage
        ' The username and password are decrypted into the page for its login to use.
        page.mainForm = Me
        page.username = entry.DecryptValue(entry.f3)
        page.password = entry.DecryptPwd()
        page.URL = entry.URL
        ' Modes 1 and 2 mark the page as navigation only and already complete, so Timer2_Tick
        ' passes over it. Mode 0 leaves both flags unchanged.
        If entry.AutoLogin <> 0 Then
            page.NavOnly = True
            page.DocComplete = True
        End If
        WebPages.Add(page)
        ' A launch also copies the password when CopyToClip is on.
        CopyPassword(entry)
        page.Navigate(entry.URL)
        If entry.AutoLogin = 1 Then
            ' DocumentComplete can fire more than once for one navigation, so this flag plays the
            ' sequence only on the first.
            Dim sent As Boolean = False
            AddHandler page.mIE.DocumentComplete, Sub(pDisp As Object, ByRef url As Object)
                                                      If sent Then Return
                                                      sent = True
                                                      PlayLoginSequence(entry.ID, page)
                                                  End Sub
        End If
        Return page
    End Function

    ''' <summary>
    ''' Sends the entry's saved steps in order: {USERNAME} and {PASSWORD} become its values,
    ''' {1 SECOND DELAY} waits a second, the others are SendKeys codes. With no saved steps,
    ''' webpage.SendKeys sends them.
    ''' </summary>
    Public Sub PlayLoginSequence(ByVal id As Integer, ByVal page As webpage)
        ' All steps are read in seq order, and the connection is closed before any key is sent, so
        ' the database is not held while keys and delays run.
        Dim steps As New List(Of String)
        Dim conn As New OleDbConnection(ConnectionString)
        conn.Open()
        Dim cmd As New OleDbCommand("SELECT keystroke FROM loginseq WHERE pwd_id = ? ORDER BY seq", conn)
        cmd.Parameters.AddWithValue("@pwd_id", id)
        Dim reader As OleDbDataReader = cmd.ExecuteReader()
        While reader.Read()
            steps.Add(reader("keystroke").ToString)
        End While
        conn.Close()
        conn.Dispose()
        If steps.Count = 0 Then
            ' With no saved steps, the page's own SendKeys takes over.
            page.SendKeys()
            Return
        End If
        Try
            For Each keystroke As String In steps
                Select Case keystroke
                    Case "{USERNAME}"
                        ' SendWait waits until the keys are processed, so the steps go out in
                        ' order. The delay step sleeps the calling thread for 1000 ms.
                        System.Windows.Forms.SendKeys.SendWait(page.username)
                    Case "{PASSWORD}"
                        System.Windows.Forms.SendKeys.SendWait(page.password)
                    Case "{1 SECOND DELAY}"
                        System.Threading.Thread.Sleep(1000)
                    Case Else
                        System.Windows.Forms.SendKeys.SendWait(keystroke)
                End Select
            Next
        Catch ex As Exception
            MsgBox("Error encountered - " & ex.ToString)
        End Try
    End Sub

    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Disabled on its first tick, so each enabling runs the check once. Pages already marked
        ' complete, such as those launched in modes 1 and 2, are skipped.
        Timer2.Enabled = False
        For Each page As webpage In WebPages
            If Not page.DocComplete Then page.DocuComplete()
        Next
    End Sub
End Class
