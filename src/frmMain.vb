Imports System.Data.OleDb
Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' The main window: the tree of categories and their entries, the selected entry's details, and
''' the commands that open the other forms.
''' </summary>
Public Class frmMain
    Dim appDir As String = System.AppDomain.CurrentDomain.BaseDirectory & "\db\addbk.mdb"
    Public ConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & appDir & ";Mode=Share Deny None"
    Public RunProgram As Boolean
    ' "insert" or "update", read by SavePasswordRJ and SaveWebsite.
    Public mode As String = "insert"
    Public LockonMin As Boolean
    Public HidePass As Boolean
    Public CopyToClip As Boolean
    Public ClearClipAfter2 As Boolean
    ' The unlocked login form holds the master key in abyteKEY.
    Public LoginForm As frmLogin
    Private Unlocked As Boolean
    Private Starting As Boolean
    Private MaskChar As Char
    Private WebPages As New collectWebPages

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MaskChar = txtpassword.PasswordChar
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
        Unlocked = False
        Do
            LoginForm = New frmLogin
            LoginForm.formMain = Me
            LoginForm.ConnectionString = ConnectionString
            If splash IsNot Nothing Then
                ' Over the login once it shows; the login is usable again when the splash goes.
                Dim shownSplash As frmSplash = splash
                AddHandler LoginForm.Shown, Sub()
                                                shownSplash.ShowSplash(LoginForm)
                                                shownSplash.MainProgramIsReady()
                                            End Sub
                splash = Nothing
            End If
            Starting = True
            LoginForm.ShowDialog()
            Starting = False
            If Not RunProgram Then Return False
            ' A login that saved a new master password holds its key: ask for that password.
        Loop Until Unlocked OrElse Array.TrueForAll(LoginForm.abyteKEY, Function(b) b = 0)
        Return Unlocked
    End Function

    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        If Starting AndAlso value Then
            Unlocked = True
        Else
            MyBase.SetVisibleCore(value)
        End If
    End Sub

    Public Sub ConfigOptions()
        txtpassword.PasswordChar = If(HidePass, MaskChar, ChrW(0))
        cmdHide.Text = If(HidePass, "Show", "Hide")
        If Not ClearClipAfter2 Then tmrClipboard.Enabled = False
    End Sub

    Public Sub LoadTreeView()
        Dim conn As New OleDbConnection(ConnectionString)
        Try
            tvwRoot.Nodes.Clear()
            conn.Open()
            Dim reader As OleDbDataReader = New OleDbCommand("SELECT id, title, icon FROM category ORDER BY title", conn).ExecuteReader()
            While reader.Read()
                Dim cat As New TreeNode(reader("title").ToString)
                cat.Name = reader("id").ToString
                cat.Tag = "category"
                cat.ImageIndex = CInt(reader("icon"))
                cat.SelectedImageIndex = cat.ImageIndex
                tvwRoot.Nodes.Add(cat)
            End While
            reader = New OleDbCommand("SELECT * FROM pwds WHERE catid <> 0 ORDER BY [desc]", conn).ExecuteReader()
            While reader.Read()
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
                entry.Icon = CInt(If(IsDBNull(reader("icon")), 0, reader("icon")))
                entry.Tags = reader("tags").ToString
                entry.AutoLogin = CInt(If(IsDBNull(reader("autologin")), 0, reader("autologin")))
                If Not IsDBNull(reader("updatedate")) Then entry.UpdateDate = CDate(reader("updatedate"))
                entry.EncryptedPWD = Bytes(reader("pwd"))
                entry.f1 = Bytes(reader("f1"))
                entry.f2 = Bytes(reader("f2"))
                entry.f3 = Bytes(reader("f3"))
                entry.f4 = Bytes(reader("f4"))
                entry.f8 = Bytes(reader("f8"))
                entry.f5 = LoginForm.abyteKEY
                entry.Tag = "website"
                entry.ImageIndex = entry.Icon
                entry.SelectedImageIndex = entry.Icon
                found(0).Nodes.Add(entry)
            End While
            tvwRoot.ExpandAll()
        Catch ex As Exception
            MsgBox("Error encountered - " & ex.ToString)
        End Try
        conn.Close()
        conn.Dispose()
    End Sub

    Private Function Bytes(ByVal value As Object) As Byte()
        If IsDBNull(value) Then Return Nothing
        Return CType(value, Byte())
    End Function

    Public Sub NewCat(ByVal title As String, ByVal icon As Integer, ByVal oldCat As String, ByVal newMode As Boolean)
        Dim conn As New OleDbConnection(ConnectionString)
        Try
            conn.Open()
            Dim cmd As OleDbCommand
            If newMode Then
                cmd = New OleDbCommand("INSERT INTO category (title, icon) VALUES (?, ?)", conn)
                cmd.Parameters.AddWithValue("@title", title)
                cmd.Parameters.AddWithValue("@icon", icon)
            Else
                cmd = New OleDbCommand("UPDATE category SET title = ?, icon = ? WHERE title = ?", conn)
                cmd.Parameters.AddWithValue("@title", title)
                cmd.Parameters.AddWithValue("@icon", icon)
                cmd.Parameters.AddWithValue("@oldtitle", oldCat)
            End If
            cmd.ExecuteNonQuery()
        Catch ex As Exception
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
        SaveEntry("password", desc, username, password, catid, url, comments, autologin, icon, id, tags, image)
    End Sub

    Public Sub SaveWebsite(ByVal desc As String, ByVal catid As Integer, ByVal url As String, ByVal comments As String, ByVal icon As Integer, ByVal id As Integer, ByVal tags As String, ByVal image As Image)
        SaveEntry("website", desc, "", "", catid, url, comments, 2, icon, id, tags, image)
    End Sub

    Private Sub SaveEntry(ByVal type As String, ByVal desc As String, ByVal username As String, ByVal password As String, ByVal catid As Integer, ByVal url As String, ByVal comments As String, ByVal autologin As Integer, ByVal icon As Integer, ByVal id As Integer, ByVal tags As String, ByVal image As Image)
        Dim rm As New RijndaelManaged
        rm.GenerateIV()
        Dim salt(15) As Byte
        RandomNumberGenerator.Create().GetBytes(salt)
        Dim picture As Object = DBNull.Value
        If image IsNot Nothing Then
            Dim ms As New MemoryStream
            image.Save(ms, Imaging.ImageFormat.Png)
            picture = ms.ToArray()
        End If
        Dim sql As String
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
            .AddWithValue("@pwd", LoginForm.EncryptString(password, salt, rm.IV, LoginForm.abyteKEY))
            .AddWithValue("@f1", salt)
            .AddWithValue("@f2", rm.IV)
            .AddWithValue("@f3", LoginForm.EncryptString(username, salt, rm.IV, LoginForm.abyteKEY))
            .AddWithValue("@f4", LoginForm.EncryptString(comments, salt, rm.IV, LoginForm.abyteKEY))
            .AddWithValue("@f8", picture)
            If mode <> "insert" Then .AddWithValue("@id", id)
        End With
        Try
            cmd.ExecuteNonQuery()
        Finally
            conn.Close()
            conn.Dispose()
        End Try
    End Sub
End Class
