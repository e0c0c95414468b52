' Dialog for entering or editing one stored password entry: its description, username, password,
' category, URL, comments, tags, an icon picked from an image list and an optional website
' thumbnail. The caller supplies the main form and an OLE DB connection string through properties.
' GetCategories fills the category combo from the category table. OK passes every field to the
' main form's SavePasswordRJ, reloads its tree view and closes. Checkbox handlers keep the
' login-mode boxes from both being checked, and the sequence button opens frmLoginSeq only for an
' entry whose id box is filled.
Imports System.Data.OleDb

Public Class frmNewPass
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Main form whose SavePasswordRJ, LoadTreeView and StatusBar1 the OK handler uses, so it must
    ''' be set before OK is clicked.
    ''' </summary>
    Dim m_MainForm As frmMain
    Dim mNewMode As Boolean
    Dim mImageIndx As Int32
    Dim mDescription As String
    Dim mUsername As String
    Dim mPassword As String
    Dim mCategory As String
    Dim mCatid As Int32
    Dim mURL As String
    Dim mAutoLogin As Boolean
    Dim mComments As String
    ''' <summary>
    ''' Used both to load the categories and to pass to the login sequence form.
    ''' </summary>
    Dim mConnectionString As String

    Public Property mainform() As frmMain
        Get
            Return m_MainForm
        End Get

        Set(ByVal Value As frmMain)
            m_MainForm = Value
        End Set
    End Property

    Public Property NewMode() As Boolean
        Get
            Return mNewMode
        End Get

        Set(ByVal Value As Boolean)
            mNewMode = Value
        End Set
    End Property

    Public Property imageIndx() As Int32
        Get
            Return mImageIndx
        End Get

        Set(ByVal Value As Int32)
            mImageIndx = Value
        End Set
    End Property

    Public Property description() As String
        Get
            Return mDescription
        End Get

        Set(ByVal Value As String)
            mDescription = Value
        End Set
    End Property

    Public Property username() As String
        Get
            Return mUsername
        End Get

        Set(ByVal Value As String)
            mUsername = Value
        End Set
    End Property

    Public Property password() As String
        Get
            Return mPassword
        End Get

        Set(ByVal Value As String)
            mPassword = Value
        End Set
    End Property

    Public Property category() As Int32
        Get
            Return mCategory
        End Get

        Set(ByVal Value As Int32)
            mCategory = Value
        End Set
    End Property

    Public Property catid() As Int32
        Get
            Return mCatid
        End Get

        Set(ByVal Value As Int32)
            mCatid = Value
        End Set
    End Property

    Public Property autologin() As Boolean
        Get
            Return mAutoLogin
        End Get

        Set(ByVal Value As Boolean)
            mAutoLogin = Value
        End Set
    End Property

    Public Property url() As String
        Get
            Return mURL
        End Get

        Set(ByVal Value As String)
            mURL = Value
        End Set
    End Property

    Public Property comments() As String
        Get
            Return mComments
        End Get

        Set(ByVal Value As String)
            mComments = Value
        End Set
    End Property

    Public Property connectionstring() As String
        Get
            Return mConnectionString
        End Get

        Set(ByVal Value As String)
            mConnectionString = Value
        End Set
    End Property

    ''' <summary>
    ''' Adds one icon tile per image in ILicons, stopping after 40. Because the counter is raised
    ''' before use, numbering starts at 1: with 50 images the tiles carry indexes 1 to 40, and image
    ''' 0 gets no tile.
    ''' </summary>
    Private Sub NewPass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim xindex As Int32 = 0
        For Each pic As Image In ILicons.Images
            xindex = xindex + 1
            If xindex >= 1 And xindex <= 40 Then
                Dim usericon As ListViewItem = New ListViewItem
                usericon.ImageIndex = xindex
                LVicons.Items.Add(usericon)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears and refills the combo with ListItem entries sorted by title, each pairing the title
    ''' text with its integer id. Any error while opening or reading is shown in a message box.
    ''' Nothing here selects an entry, so OK is refused until the user picks one.
    ''' </summary>
    Sub GetCategories()
        Dim myConn As System.Data.OleDb.OleDbConnection
        Try
            cmbCategory.Items.Clear()
            Dim mySQL As String = "SELECT title, id FROM category order by title"
            myConn = New System.Data.OleDb.OleDbConnection(connectionstring)
            myConn.Open()
            Dim myCmd As New System.Data.OleDb.OleDbCommand(mySQL, myConn)
            Dim objReader As System.Data.OleDb.OleDbDataReader = myCmd.ExecuteReader
            Do While objReader.Read()
                ' A null title becomes an empty string through ToString, while the id column is
                ' cast to Integer.
                Dim li As New ListItem(objReader.Item("title").ToString, CType(objReader.Item("ID"), Integer))
                cmbCategory.Items.Add(li)
            Loop
        Catch ex As Exception
            MsgBox("Error encountered - " & ex.ToString)
        End Try
        myConn.Close()
        myConn.Dispose()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Text typed into the combo that matches no entry leaves SelectedItem as Nothing, so the
        ' text is cleared and focus returns to the combo.
        If cmbCategory.SelectedItem Is Nothing Then
            MsgBox("Please select a category", MsgBoxStyle.Information)
            cmbCategory.Select()
            cmbCategory.Text = ""
            Exit Sub
        Else
            Cursor = Cursors.WaitCursor
            Try
                ' An empty id is sent to SavePasswordRJ as 0 rather than as an empty string.
                If txtid.Text = "" Then
                    txtid.Text = 0
                End If
                Dim loginmode As Int32

                ' SendKeys is tested first, so it wins if both boxes were somehow checked. Only
                ' Auto checked gives 0, and neither checked gives 2.
                If CheckBoxSendKeys.Checked = True Then
                    loginmode = 1
                ElseIf CheckBoxAuto.Checked = True Then
                    loginmode = 0
                Else
                    loginmode = 2
                End If

                ' SelectedItem.id is resolved by late binding on the ListItem, and the icon index
                ' and id are passed as the text-box strings.
                mainform.SavePasswordRJ(txtDesc.Text, txtUsername.Text, txtpassword.Text, cmbCategory.SelectedItem.id, txtURL.Text, txtComments.Text, loginmode, txticon.Text, txtid.Text, txtTags.Text, PictureBoxThumbnail.Image)
                ' Reloading lets the saved entry show in the tree. The status text is set only if
                ' the save did not throw.
                mainform.LoadTreeView()
                mainform.StatusBar1.Panels(0).Text = "Password Saved"
            Catch ex As Exception
                MsgBox("Error saving password - " & ex.Message, MsgBoxStyle.Information, "Password Edit")
                ' The form stays open with what was typed, to save again.
                Cursor = Cursors.Default
                Exit Sub
            End Try
            Cursor = Cursors.Default
        End If
        Me.Close()
    End Sub

    Sub GetWebsiteThumb()
        Dim img As GetSiteThumbnail
        Dim sUrl As String = txtURL.Text
        Cursor = Cursors.WaitCursor
        img = New GetSiteThumbnail(sUrl, 640, 480, 133, 100)
        ' The returned bitmap replaces whatever the picture box held, and it is the image OK later
        ' saves.
        PictureBoxThumbnail.Image = img.GetBitmap
        Cursor = Cursors.Default
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdPwdGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPwdGen.Click
        Dim objpwdGen As New pwdGenerator
        ' The generator gets a reference to this form and is shown modeless, so this dialog stays
        ' usable while the generator is open.
        objpwdGen.formNewPass = Me
        objpwdGen.Visible = True
    End Sub

    Private Sub cmdAutoLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutoLogin.Click
        ' With an empty id box the button does nothing. Otherwise the id text and connection
        ' string go to the login sequence form, which is shown modally.
        If Not txtid.Text = "" Then
            Dim loginform As New frmLoginSeq
            loginform.ConnectionString = connectionstring
            loginform.PwdID = txtid.Text
            loginform.ShowDialog()
        End If
    End Sub

    Private Sub LVicons_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LVicons.SelectedIndexChanged
        ' If several items are selected, the last one processed decides both the icon shown and
        ' the index stored in txticon.
        For Each lvi As ListViewItem In LVicons.SelectedItems
            picicon.Image = ILicons.Images(lvi.ImageIndex)
            txticon.Text = lvi.ImageIndex
        Next
    End Sub

    Private Sub txtpassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpassword.TextChanged
        ' Editing the password switches the entry to Auto mode unless SendKeys is already checked.
        ' The Auto handler then disables the sequence button.
        If CheckBoxSendKeys.Checked = False Then
            CheckBoxAuto.Checked = True
        End If
    End Sub

    Private Sub CheckBoxAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAuto.CheckedChanged
        ' Checking one mode box clears the other, but unchecking does nothing. Both may therefore
        ' end up clear, which OK saves as mode 2.
        If CheckBoxAuto.Checked = True Then
            CheckBoxSendKeys.Checked = False
            cmdAutoLogin.Enabled = False
        End If
    End Sub

    Private Sub CheckBoxSendKeys_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSendKeys.CheckedChanged
        If CheckBoxSendKeys.Checked = True Then
            CheckBoxAuto.Checked = False
            ' The login sequence button is enabled only when SendKeys mode is chosen.
            cmdAutoLogin.Enabled = True
        End If
    End Sub

    Private Sub btnGetThumb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetThumb.Click
        GetWebsiteThumb()
    End Sub

    Private Sub btnDefaultImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaultImage.Click
        Try
            Dim appDirectory As String = System.AppDomain.CurrentDomain.BaseDirectory
            ' The path is built from the application base directory. Any failure, such as a
            ' missing or unreadable file, shows a message and keeps the current thumbnail.
            Dim defaultimagepath As String = appDirectory & "/docs/theworld.png"
            PictureBoxThumbnail.Image = Image.FromFile(defaultimagepath)
        Catch ex As Exception
            MsgBox("Default image not found.", MsgBoxStyle.Information)
        End Try
    End Sub
End Class
