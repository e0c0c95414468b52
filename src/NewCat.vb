''' <summary>
''' Form for creating or renaming a category and picking its icon. Before showing it, the caller
''' sets mainform, NewMode, imageIndx and OldCat. On load, the list view offers images 41 through 52
''' of ILicons. Edit mode shows the old name and icon; new mode, or any error while loading, falls
''' back to icon 41. Picking an item updates the preview and txticon. OK converts txticon to an
''' integer, passes the name, icon, old name and mode to mainform.NewCat, reloads the main tree view
''' and closes. Cancel closes without calling the main form.
''' </summary>
Public Class NewCat

    Private m_MainForm As frmMain
    Private mNewMode As Boolean
    Private mImageIndx As Integer
    Private mOldCat As String

    Public Property mainform() As frmMain
        Get
            Return m_MainForm
        End Get
        Set(ByVal value As frmMain)
            m_MainForm = value
        End Set
    End Property

    Public Property NewMode() As Boolean
        Get
            Return mNewMode
        End Get
        Set(ByVal value As Boolean)
            mNewMode = value
        End Set
    End Property

    Public Property imageIndx() As Integer
        Get
            Return mImageIndx
        End Get
        Set(ByVal value As Integer)
            mImageIndx = value
        End Set
    End Property
    Public Property OldCat() As String
        Get
            Return mOldCat
        End Get
        Set(ByVal value As String)
            mOldCat = value
        End Set
    End Property

    Private Sub NewCat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim img As Image
        Dim lvi As ListViewItem
        Dim ind As Integer
        Dim ex As Exception

        ' add ListViewItems to lVfolders listview
        ' do not add the first few images starting

        ind = 0
        For Each img In ILicons.Images
            ind = ind + 1

            If ind >= 41 And ind <= 52 Then
                lvi = New ListViewItem

                lvi.ImageIndex = ind
                lVfolders.Items.Add(lvi)
            End If
        Next

        Try
            If Not Me.NewMode Then
                Me.txtCategory.Text = Me.OldCat
                Me.picicon.Image = ILicons.Images(Me.mImageIndx)
                Me.txticon.Text = CType(Me.mImageIndx, String)
            Else
                Me.picicon.Image = ILicons.Images(41)
                Me.txticon.Text = "41"
            End If
        Catch ex
            Me.picicon.Image = ILicons.Images(41)
            Me.txticon.Text = "41"
        End Try

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim iconIndex As Integer

        iconIndex = CType(Me.txticon.Text, Integer)


        mainform.NewCat(Me.txtCategory.Text, iconIndex, Me.mOldCat, Me.mNewMode)
        mainform.LoadTreeView()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub lVfolders_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lVfolders.SelectedIndexChanged
        Dim lvi As ListViewItem

        For Each lvi In lVfolders.SelectedItems
            Me.picicon.Image = Me.ILicons.Images(lvi.ImageIndex)
            Me.txticon.Text = CType(lvi.ImageIndex, String)
        Next


    End Sub


End Class
