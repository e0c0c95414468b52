<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewWebsite
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewWebsite))
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTags = New System.Windows.Forms.TextBox()
        Me.ILicons = New System.Windows.Forms.ImageList(Me.components)
        Me.txticon = New System.Windows.Forms.TextBox()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.txtid = New System.Windows.Forms.TextBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.lblUpdateDate = New System.Windows.Forms.Label()
        Me.picicon = New System.Windows.Forms.PictureBox()
        Me.LVicons = New System.Windows.Forms.ListView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbCategory = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBoxThumbnail = New System.Windows.Forms.PictureBox()
        CType(Me.picicon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxThumbnail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(190, 262)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(140, 16)
        Me.Label8.TabIndex = 71
        Me.Label8.Text = "Tags:"
        '
        'txtTags
        '
        Me.txtTags.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTags.Location = New System.Drawing.Point(193, 281)
        Me.txtTags.Multiline = True
        Me.txtTags.Name = "txtTags"
        Me.txtTags.Size = New System.Drawing.Size(154, 64)
        Me.txtTags.TabIndex = 70
        '
        'ILicons
        '
        Me.ILicons.ImageStream = CType(resources.GetObject("ILicons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ILicons.TransparentColor = System.Drawing.Color.Transparent
        Me.ILicons.Images.SetKeyName(0, "")
        Me.ILicons.Images.SetKeyName(1, "")
        Me.ILicons.Images.SetKeyName(2, "")
        Me.ILicons.Images.SetKeyName(3, "")
        Me.ILicons.Images.SetKeyName(4, "")
        Me.ILicons.Images.SetKeyName(5, "")
        Me.ILicons.Images.SetKeyName(6, "")
        Me.ILicons.Images.SetKeyName(7, "")
        Me.ILicons.Images.SetKeyName(8, "")
        Me.ILicons.Images.SetKeyName(9, "")
        Me.ILicons.Images.SetKeyName(10, "")
        Me.ILicons.Images.SetKeyName(11, "")
        Me.ILicons.Images.SetKeyName(12, "")
        Me.ILicons.Images.SetKeyName(13, "")
        Me.ILicons.Images.SetKeyName(14, "")
        Me.ILicons.Images.SetKeyName(15, "")
        Me.ILicons.Images.SetKeyName(16, "")
        Me.ILicons.Images.SetKeyName(17, "")
        Me.ILicons.Images.SetKeyName(18, "")
        Me.ILicons.Images.SetKeyName(19, "")
        Me.ILicons.Images.SetKeyName(20, "")
        Me.ILicons.Images.SetKeyName(21, "")
        Me.ILicons.Images.SetKeyName(22, "")
        Me.ILicons.Images.SetKeyName(23, "")
        Me.ILicons.Images.SetKeyName(24, "")
        Me.ILicons.Images.SetKeyName(25, "")
        Me.ILicons.Images.SetKeyName(26, "")
        Me.ILicons.Images.SetKeyName(27, "")
        Me.ILicons.Images.SetKeyName(28, "")
        Me.ILicons.Images.SetKeyName(29, "")
        Me.ILicons.Images.SetKeyName(30, "")
        Me.ILicons.Images.SetKeyName(31, "")
        Me.ILicons.Images.SetKeyName(32, "")
        Me.ILicons.Images.SetKeyName(33, "")
        Me.ILicons.Images.SetKeyName(34, "")
        Me.ILicons.Images.SetKeyName(35, "")
        Me.ILicons.Images.SetKeyName(36, "")
        Me.ILicons.Images.SetKeyName(37, "")
        Me.ILicons.Images.SetKeyName(38, "")
        Me.ILicons.Images.SetKeyName(39, "")
        Me.ILicons.Images.SetKeyName(40, "")
        Me.ILicons.Images.SetKeyName(41, "")
        Me.ILicons.Images.SetKeyName(42, "")
        Me.ILicons.Images.SetKeyName(43, "")
        Me.ILicons.Images.SetKeyName(44, "")
        Me.ILicons.Images.SetKeyName(45, "")
        Me.ILicons.Images.SetKeyName(46, "")
        Me.ILicons.Images.SetKeyName(47, "")
        Me.ILicons.Images.SetKeyName(48, "")
        Me.ILicons.Images.SetKeyName(49, "")
        Me.ILicons.Images.SetKeyName(50, "")
        Me.ILicons.Images.SetKeyName(51, "")
        Me.ILicons.Images.SetKeyName(52, "")
        '
        'txticon
        '
        Me.txticon.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txticon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txticon.Location = New System.Drawing.Point(323, 35)
        Me.txticon.Name = "txticon"
        Me.txticon.Size = New System.Drawing.Size(24, 20)
        Me.txticon.TabIndex = 66
        Me.txticon.Visible = False
        '
        'txtComments
        '
        Me.txtComments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComments.Location = New System.Drawing.Point(19, 281)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(160, 64)
        Me.txtComments.TabIndex = 52
        '
        'txtURL
        '
        Me.txtURL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtURL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtURL.Location = New System.Drawing.Point(19, 233)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(168, 20)
        Me.txtURL.TabIndex = 51
        '
        'txtid
        '
        Me.txtid.Location = New System.Drawing.Point(3, 233)
        Me.txtid.Name = "txtid"
        Me.txtid.Size = New System.Drawing.Size(32, 20)
        Me.txtid.TabIndex = 60
        Me.txtid.Visible = False
        '
        'txtDesc
        '
        Me.txtDesc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDesc.Location = New System.Drawing.Point(19, 19)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(168, 20)
        Me.txtDesc.TabIndex = 46
        '
        'lblUpdateDate
        '
        Me.lblUpdateDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUpdateDate.Location = New System.Drawing.Point(19, 371)
        Me.lblUpdateDate.Name = "lblUpdateDate"
        Me.lblUpdateDate.Size = New System.Drawing.Size(168, 23)
        Me.lblUpdateDate.TabIndex = 67
        '
        'picicon
        '
        Me.picicon.BackColor = System.Drawing.SystemColors.Window
        Me.picicon.Location = New System.Drawing.Point(283, 35)
        Me.picicon.Name = "picicon"
        Me.picicon.Size = New System.Drawing.Size(32, 32)
        Me.picicon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picicon.TabIndex = 65
        Me.picicon.TabStop = False
        '
        'LVicons
        '
        Me.LVicons.BackColor = System.Drawing.SystemColors.Window
        Me.LVicons.Location = New System.Drawing.Point(275, 75)
        Me.LVicons.Name = "LVicons"
        Me.LVicons.Size = New System.Drawing.Size(48, 160)
        Me.LVicons.SmallImageList = Me.ILicons
        Me.LVicons.TabIndex = 64
        Me.LVicons.UseCompatibleStateImageBehavior = False
        Me.LVicons.View = System.Windows.Forms.View.SmallIcon
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(251, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 63
        Me.Label7.Text = "Select Icon:"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(11, 265)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(140, 16)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "Comments:"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(283, 379)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 23)
        Me.btnCancel.TabIndex = 55
        Me.btnCancel.Text = "Cancel"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(211, 379)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(64, 23)
        Me.btnOk.TabIndex = 54
        Me.btnOk.Text = "Save"
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "")
        Me.ImageList.Images.SetKeyName(1, "")
        Me.ImageList.Images.SetKeyName(2, "")
        Me.ImageList.Images.SetKeyName(3, "")
        Me.ImageList.Images.SetKeyName(4, "")
        Me.ImageList.Images.SetKeyName(5, "")
        Me.ImageList.Images.SetKeyName(6, "")
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(11, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 16)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = "Description:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(11, 169)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 16)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "Category:"
        '
        'cmbCategory
        '
        Me.cmbCategory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCategory.Location = New System.Drawing.Point(19, 185)
        Me.cmbCategory.Name = "cmbCategory"
        Me.cmbCategory.Size = New System.Drawing.Size(168, 21)
        Me.cmbCategory.TabIndex = 50
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(11, 217)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 16)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "URL:"
        '
        'PictureBoxThumbnail
        '
        Me.PictureBoxThumbnail.Location = New System.Drawing.Point(19, 53)
        Me.PictureBoxThumbnail.Name = "PictureBoxThumbnail"
        Me.PictureBoxThumbnail.Size = New System.Drawing.Size(133, 100)
        Me.PictureBoxThumbnail.TabIndex = 78
        Me.PictureBoxThumbnail.TabStop = False
        '
        'frmNewWebsite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(350, 404)
        Me.Controls.Add(Me.PictureBoxThumbnail)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtTags)
        Me.Controls.Add(Me.txticon)
        Me.Controls.Add(Me.txtComments)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.txtid)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.lblUpdateDate)
        Me.Controls.Add(Me.picicon)
        Me.Controls.Add(Me.LVicons)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbCategory)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmNewWebsite"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Website"
        CType(Me.picicon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxThumbnail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTags As System.Windows.Forms.TextBox
    Friend WithEvents ILicons As System.Windows.Forms.ImageList
    Friend WithEvents txticon As System.Windows.Forms.TextBox
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents txtid As System.Windows.Forms.TextBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblUpdateDate As System.Windows.Forms.Label
    Friend WithEvents picicon As System.Windows.Forms.PictureBox
    Friend WithEvents LVicons As System.Windows.Forms.ListView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBoxThumbnail As System.Windows.Forms.PictureBox
End Class
