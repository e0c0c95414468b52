''' <summary>
''' A wizard form that saves a page open in Internet Explorer as a website entry, filed under a
''' category chosen from the database. On load it hides the main form, lists the URLs of open
''' browser pages and fills the category list. The Next and Back buttons pass their own caption to
''' ChangeTab, which moves through the tabs and fills in the description on the last one. A Finish
''' caption makes ChangeTab call SavePass, which hands the data to the main form. The mainform and
''' connectionstring properties must be set before the form is shown, because Load uses both.
''' </summary>
Public Class wizShortcut
    Dim currentTab As Integer
    'store username and password indexes and their values
    Dim mUsernameIdx As Integer
    Dim mUsername As String
    Dim mPasswordIdx As Integer
    Dim mPassword As String
    Dim mSubmitIdx As Integer = 0
    Dim blnFound As Boolean
    Private m_MainForm As frmMain
    Private mConnectionString As String
    Dim mfoundPassword As String
    Private WithEvents oie As SHDocVw.InternetExplorer

    Dim WebPageCol As New collectWebPages
    Public Property mainform() As frmMain
        Get
            Return m_MainForm
        End Get
        Set(ByVal Value As frmMain)
            m_MainForm = Value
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

    Public Property foundPassword() As String
        Get
            Return mfoundPassword
        End Get
        Set(ByVal Value As String)
            mfoundPassword = Value
        End Set
    End Property


    ''' <summary>
    ''' Places the window in the bottom-right corner of the working area. For example, with a
    ''' 1920x1040 working area at 0,0 and a 400x300 form, the location is (1520, 740).
    ''' </summary>
    Private Sub wizShortcut_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The main window stays hidden while the wizard is open; it shows again when the wizard
        ' closes, by Finish, Cancel or the window's own close.
        mainform.Visible = False
        btnback.Enabled = False
        TabCnt.SelectedIndex = 0
        currentTab = 0
        ListOpenIE()
        GetCategories()
        Dim area As System.Drawing.Rectangle
        area = SystemInformation.WorkingArea
        Dim Left As Int32 = area.Left + area.Width - Me.Width
        Dim Top As Int32 = area.Top + area.Height - Me.Height
        Me.Location = New System.Drawing.Point(Left, Top)

    End Sub
    ''' <summary>
    ''' The direction argument is a button caption, so changing a caption changes how navigation
    ''' behaves. "none" matches no case and only refreshes the buttons. On tab 2 the button reads
    ''' Finish, so "Next" is never passed there.
    ''' </summary>
    Public Sub ChangeTab(ByVal direction As String)
        Select Case direction
            Case "Next"
                currentTab = currentTab + 1
                ' Setting SelectedIndex raises SelectedIndexChanged, which calls back with "none".
                ' That nested call only refreshes the buttons, so the recursion ends after one
                ' level.
                TabCnt.SelectedIndex = currentTab
            Case "Back"
                currentTab = currentTab - 1
                TabCnt.SelectedIndex = currentTab
            Case "Finish"
                ' SavePass only warns when no category is chosen or the save fails, so in that case
                ' the wizard stays open on the last tab.
                If SavePass() Then
                    mainform.Visible = True
                    Me.Close()
                End If
        End Select
        ' Sets the button state for the tab now showing. Reaching tab 2 also sets the description
        ' to the selected page's title.
        Select Case currentTab
            Case 0
                btnNext.Text = "Next"
                btnback.Enabled = False
            Case 1
                btnback.Enabled = True
                btnNext.Text = "Next"

            Case 2
                btnback.Enabled = True
                btnNext.Text = "Finish"
                txtDesc.Text = GetWebsiteTitle(lstBoxIEs.SelectedItem)
        End Select
    End Sub

    ''' <summary>
    ''' ShellWindows also holds windows that do not show a web page. Only windows whose document is
    ''' an HTMLDocument are listed. A window that throws is skipped so the others still appear.
    ''' </summary>
    Public Sub ListOpenIE()
        Dim sws As New SHDocVw.ShellWindowsClass()
        Dim doc As Object
        Dim ie As SHDocVw.InternetExplorer
        lstBoxIEs.Items.Clear()
        For Each ie In sws
            Try
                doc = ie.Document
                If TypeOf doc Is mshtml.HTMLDocument Then
                    lstBoxIEs.Items.Add(doc.url)
                End If
            Catch ex As Exception
            End Try
        Next ie
    End Sub

    ''' <summary>
    ''' Matches an open window against the list's selected URL and takes the title of the first
    ''' match. If no window matches, or the title is empty, the URL itself becomes the description.
    ''' </summary>
    Public Function GetWebsiteTitle(ByVal theSite As String) As String
        Dim sws As New SHDocVw.ShellWindowsClass()
        Dim doc As Object
        Dim ie As SHDocVw.InternetExplorer

        Dim strTitle As String = ""
        For Each ie In sws
            Try
                doc = ie.Document
                If TypeOf doc Is mshtml.HTMLDocument AndAlso lstBoxIEs.SelectedItem = doc.url Then
                    strTitle = doc.title
                    Exit For
                End If
            Catch ex As Exception
            End Try
        Next ie
        If strTitle.Length = 0 Then
            strTitle = lstBoxIEs.SelectedItem
        End If
        Return strTitle
    End Function

    ''' <summary>
    ''' Shows a wait cursor while the thumbnail of the selected URL is captured into the picture
    ''' box. SavePass later stores that image.
    ''' </summary>
    Public Sub GetWebsiteThumb()

        Dim theSite As String = lstBoxIEs.SelectedItem
        Me.Cursor = Cursors.WaitCursor
        Dim thumbnail As GetSiteThumbnail = New GetSiteThumbnail(theSite, 640, 480, 133, 100)
        PictureBoxThumb.Image = thumbnail.GetBitmap
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills the category combo sorted by title. Each entry holds the title and its id, and
    ''' SavePass reads the id back. Errors are reported in a message box, and the connection is
    ''' closed after the Try block.
    ''' </summary>
    Public Sub GetCategories()
        Dim objCmd As OleDb.OleDbCommand
        Dim objConn As OleDb.OleDbConnection
        Dim objDR As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim objListItem As ListItem
        Try
            cmbCategory.Items.Clear()
            strSQL = "SELECT title, id FROM category order by title"
            objConn = New OleDb.OleDbConnection(connectionstring)
            objConn.Open()
            objCmd = New OleDb.OleDbCommand(strSQL, objConn)
            objDR = objCmd.ExecuteReader()
            Do While objDR.Read()
                objListItem = New ListItem(objDR("title").ToString, CInt(objDR("ID")))
                cmbCategory.Items.Add(objListItem)
            Loop
        Catch ex As Exception
            MsgBox("Error encountered - " + ex.ToString)
        End Try
        objConn.Close()
        objConn.Dispose()

    End Sub

    ''' <summary>
    ''' Returns True only after a successful save and tree refresh. With no category chosen, the
    ''' warning branch leaves the function at its default of False. A failed SaveWebsite also
    ''' returns False, so the wizard stays open.
    ''' </summary>
    Public Function SavePass() As Boolean
        If cmbCategory.SelectedItem Is Nothing Then
            MsgBox("Please select a category", MsgBoxStyle.Information)
            cmbCategory.Select()
            cmbCategory.Text = ""
        Else
            ' The mode is set to "insert" before SaveWebsite is called, so the main form stores
            ' the website as a new record.
            mainform.mode = "insert"
            Try
                mainform.SaveWebsite(txtDesc.Text, cmbCategory.SelectedItem.id, lstBoxIEs.SelectedItem, txtComments.Text, 5, 1, txtTags.Text, PictureBoxThumb.Image)
            Catch ex As Exception
                MsgBox("Error saving website - " & ex.Message, MsgBoxStyle.Information)
                Return False
            End Try
            mainform.LoadTreeView()
            mainform.StatusBar1.Panels(0).Text = "Website Saved"
            Return True
        End If
    End Function

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Sends the button's current caption: "Next", or "Finish" on the last tab.
        ChangeTab(sender.text)
    End Sub

    Private Sub btnback_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnback.Click
        ChangeTab(sender.text)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mainform.Visible = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close, including the title-bar close button, so the main form is never left
    ''' hidden.
    ''' </summary>
    Private Sub wizShortcut_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        mainform.Visible = True
    End Sub

    Private Sub TabCnt_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabCnt.SelectedIndexChanged
        ' Keeps currentTab in step when the user clicks a tab header directly.
        currentTab = TabCnt.SelectedIndex
        ChangeTab("none")
    End Sub

    Private Sub btnGetThumb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetThumb.Click
        GetWebsiteThumb()
    End Sub
End Class
