' Lets the user enter or edit a website entry, pick a category and an icon, and save the result
' through the main form. The caller must set mainform and connectionstring before use:
' GetCategories reads categories from the database into the category box, and the OK button hands
' all field values to the main form's SaveWebsite and then refreshes its tree view. Selecting an
' icon writes its image index into txticon, which the OK button later parses as an integer.
Imports System.Data.OleDb

Public Class frmNewWebsite
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The OK handler calls SaveWebsite, LoadTreeView and the status bar on this form, so it must
    ''' be assigned before OK is clicked.
    ''' </summary>
    Private m_MainForm As frmMain
    Property mainform() As frmMain
        Get
            Return m_MainForm
        End Get
        Set(ByVal Value As frmMain)
            m_MainForm = Value
        End Set
    End Property

    Private mNewMode As Boolean
    Property NewMode() As Boolean
        Get
            Return mNewMode
        End Get

        Set(ByVal Value As Boolean)
            mNewMode = Value
        End Set

    End Property

    Private mImageIndx As Integer
    Property imageIndx() As Integer
        Get
            Return mImageIndx
        End Get
        Set(ByVal Value As Integer)
            mImageIndx = Value
        End Set
    End Property



    Private mDescription As String
    Property description() As String
        Get
            Return mDescription
        End Get

        Set(ByVal Value As String)
            mDescription = Value
        End Set

    End Property

    Private mUsername As String
    Property username() As String
        Get
            Return mUsername
        End Get

        Set(ByVal Value As String)
            mUsername = Value
        End Set

    End Property

    Private mPassword As String
    Property password() As String
        Get
            Return mPassword
        End Get
        Set(ByVal Value As String)
            mPassword = Value
        End Set

    End Property

    ''' <summary>
    ''' The property exposes an Integer while the field is a String, so each get and set goes
    ''' through Visual Basic's implicit conversion.
    ''' </summary>
    Private mCategory As String
    Property category() As Integer
        Get
            Return mCategory
        End Get
        Set(ByVal Value As Integer)
            mCategory = Value
        End Set

    End Property

    Private mCatid As Integer
    Property catid() As Integer
        Get
            Return mCatid
        End Get
        Set(ByVal Value As Integer)
            mCatid = Value
        End Set

    End Property

    Private mAutoLogin As Boolean
    Property autologin() As Boolean
        Get
            Return mAutoLogin
        End Get
        Set(ByVal Value As Boolean)
            mAutoLogin = Value
        End Set

    End Property

    Private mURL As String
    Property url() As String
        Get
            Return mURL
        End Get
        Set(ByVal Value As String)
            mURL = Value
        End Set

    End Property

    Private mComments As String
    Property comments() As String
        Get
            Return mComments
        End Get
        Set(ByVal Value As String)
            mComments = Value
        End Set

    End Property

    ''' <summary>
    ''' GetCategories opens its OLE DB connection with this string, so it must be set before that
    ''' call.
    ''' </summary>
    Private mConnectionString As String
    Property connectionstring() As String
        Get
            Return mConnectionString
        End Get
        Set(ByVal Value As String)
            mConnectionString = Value
        End Set

    End Property

    Private Sub frmNewWebsite_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iconIndex As Integer = 0

        'Load icons
        Dim icon As Image
        ' The counter is incremented before the range check, so items receive ImageIndex 1 to 40.
        ' Image 0 is never offered, and with 50 images only the first 40 indices appear.
        For Each icon In ILicons.Images

            iconIndex += 1

            If iconIndex >= 1 And iconIndex <= 40 Then
                Dim LVI As New ListViewItem
                LVI.ImageIndex = iconIndex
                LVicons.Items.Add(LVI)
            End If
        Next

    End Sub

    ''' <summary>
    ''' The combo is cleared first, so calling this again reloads the list rather than adding
    ''' duplicates.
    ''' </summary>
    Public Sub GetCategories()

        Dim OLECommand As OleDbCommand
        Dim strSQL As String
        Dim OLEReader As OleDbDataReader
        Dim OLEConnection As OleDbConnection

        Try
            cmbCategory.Items.Clear()
            strSQL = "SELECT title, id FROM category order by title"


            OLEConnection = New OleDbConnection(connectionstring)
            OLEConnection.Open()

            OLECommand = New OleDbCommand(strSQL, OLEConnection)
            OLEReader = OLECommand.ExecuteReader

            Dim oItem As ListItem

            While OLEReader.Read
                ' Each entry keeps the visible title together with the numeric id, which the OK
                ' handler reads back as SelectedItem.id.
                oItem = New ListItem(OLEReader("title").ToString, CType(OLEReader("ID"), Integer))
                cmbCategory.Items.Add(oItem)
            End While

        Catch ex As Exception
            ' On failure the message is shown and the method carries on to close the connection,
            ' leaving the combo with whatever rows were read.
            MsgBox("Error encountered - " & ex.ToString)

        End Try

        OLEConnection.Close()
        OLEConnection.Dispose()


    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' A category id is required for the save, so nothing happens until an item is actually
        ' chosen from the list.
        If cmbCategory.SelectedItem Is Nothing Then
            MsgBox("Please select a category", MsgBoxStyle.Information)
            cmbCategory.Select()
            ' Clearing the text removes anything typed that did not match a list item.
            cmbCategory.Text = ""
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Try
            'new
            If txtid.Text = "" Then
                ' An empty id is turned into 0 before conversion, so a new entry is passed to
                ' SaveWebsite with id 0 instead of failing in CType.
                txtid.Text = 0
            End If
            'save the row to the database
            mainform.SaveWebsite(txtDesc.Text, cmbCategory.SelectedItem.id, txtURL.Text, _
            txtComments.Text, CInt(txticon.Text), _
            CType(txtid.Text, Integer), txtTags.Text, PictureBoxThumbnail.Image)
            'reload treeview
            mainform.LoadTreeView()
            'update user
            mainform.StatusBar1.Panels(0).Text = "Password Saved"
        Catch ex As Exception
            ' A failure here includes txticon not holding an integer, for example when no icon was
            ' ever selected.
            MsgBox("Error saving password - " & ex.Message, MsgBoxStyle.Information, "Password Edit")
            ' The form stays open with what was typed, to save again.
            Me.Cursor = Cursors.Default
            ' The cursor is reset before leaving, because the line after the Try block is skipped
            ' on this path.
            Exit Sub
        End Try

        Me.Cursor = Cursors.Default

        ' The form closes once the save succeeded.
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub LVicons_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LVicons.SelectedIndexChanged


        Dim itm As ListViewItem
        For Each itm In LVicons.SelectedItems
            ' If several items are selected, each pass overwrites the preview and the text box, so
            ' the last selected item wins.
            picicon.Image = ILicons.Images(itm.ImageIndex)
            txticon.Text = itm.ImageIndex
        Next
    End Sub


End Class
