<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewPass
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewPass))
        Me.cmdAutoLogin = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtURL = New System.Windows.Forms.TextBox()
        Me.txtid = New System.Windows.Forms.TextBox()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.cmdPwdGen = New System.Windows.Forms.Button()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbCategory = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LVicons = New System.Windows.Forms.ListView()
        Me.ILicons = New System.Windows.Forms.ImageList(Me.components)
        Me.picicon = New System.Windows.Forms.PictureBox()
        Me.txticon = New System.Windows.Forms.TextBox()
        Me.lblUpdateDate = New System.Windows.Forms.Label()
        Me.txtpassword = New System.Windows.Forms.TextBox()
        Me.CheckBoxAuto = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSendKeys = New System.Windows.Forms.CheckBox()
        Me.txtTags = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBoxThumbnail = New System.Windows.Forms.PictureBox()
        Me.btnGetThumb = New System.Windows.Forms.Button()
        Me.btnDefaultImage = New System.Windows.Forms.Button()
        CType(Me.picicon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxThumbnail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdAutoLogin
        '
        Me.cmdAutoLogin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAutoLogin.Location = New System.Drawing.Point(224, 344)
        Me.cmdAutoLogin.Name = "cmdAutoLogin"
        Me.cmdAutoLogin.Size = New System.Drawing.Size(120, 23)
        Me.cmdAutoLogin.TabIndex = 10
        Me.cmdAutoLogin.Text = "Send Key Sequence"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(288, 503)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 23)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(216, 503)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(64, 23)
        Me.btnOk.TabIndex = 11
        Me.btnOk.Text = "Save"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(16, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 16)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "Password:"
        '
        'txtURL
        '
        Me.txtURL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtURL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtURL.Location = New System.Drawing.Point(24, 216)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(168, 20)
        Me.txtURL.TabIndex = 6
        '
        'txtid
        '
        Me.txtid.Location = New System.Drawing.Point(8, 216)
        Me.txtid.Name = "txtid"
        Me.txtid.Size = New System.Drawing.Size(32, 20)
        Me.txtid.TabIndex = 31
        Me.txtid.Visible = False
        '
        'txtDesc
        '
        Me.txtDesc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDesc.Location = New System.Drawing.Point(24, 24)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(168, 20)
        Me.txtDesc.TabIndex = 1
        '
        'txtUsername
        '
        Me.txtUsername.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUsername.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUsername.Location = New System.Drawing.Point(24, 72)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(168, 20)
        Me.txtUsername.TabIndex = 2
        '
        'cmdPwdGen
        '
        Me.cmdPwdGen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPwdGen.ImageIndex = 0
        Me.cmdPwdGen.ImageList = Me.ImageList
        Me.cmdPwdGen.Location = New System.Drawing.Point(192, 120)
        Me.cmdPwdGen.Name = "cmdPwdGen"
        Me.cmdPwdGen.Size = New System.Drawing.Size(24, 24)
        Me.cmdPwdGen.TabIndex = 4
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
        Me.Label4.Location = New System.Drawing.Point(16, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 16)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Description:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(16, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 16)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Category:"
        '
        'cmbCategory
        '
        Me.cmbCategory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCategory.Location = New System.Drawing.Point(24, 168)
        Me.cmbCategory.Name = "cmbCategory"
        Me.cmbCategory.Size = New System.Drawing.Size(168, 21)
        Me.cmbCategory.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(16, 200)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 16)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "URL:"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(16, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Username:"
        '
        'txtComments
        '
        Me.txtComments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComments.Location = New System.Drawing.Point(24, 264)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(160, 64)
        Me.txtComments.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(16, 248)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(140, 16)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "Comments:"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(256, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "Select Icon:"
        '
        'LVicons
        '
        Me.LVicons.BackColor = System.Drawing.SystemColors.Window
        Me.LVicons.Location = New System.Drawing.Point(280, 80)
        Me.LVicons.Name = "LVicons"
        Me.LVicons.Size = New System.Drawing.Size(48, 160)
        Me.LVicons.SmallImageList = Me.ILicons
        Me.LVicons.TabIndex = 38
        Me.LVicons.UseCompatibleStateImageBehavior = False
        Me.LVicons.View = System.Windows.Forms.View.SmallIcon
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
        'picicon
        '
        Me.picicon.BackColor = System.Drawing.SystemColors.Window
        Me.picicon.Location = New System.Drawing.Point(288, 40)
        Me.picicon.Name = "picicon"
        Me.picicon.Size = New System.Drawing.Size(32, 32)
        Me.picicon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picicon.TabIndex = 39
        Me.picicon.TabStop = False
        '
        'txticon
        '
        Me.txticon.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txticon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txticon.Location = New System.Drawing.Point(328, 40)
        Me.txticon.Name = "txticon"
        Me.txticon.Size = New System.Drawing.Size(24, 20)
        Me.txticon.TabIndex = 40
        Me.txticon.Visible = False
        '
        'lblUpdateDate
        '
        Me.lblUpdateDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUpdateDate.Location = New System.Drawing.Point(16, 501)
        Me.lblUpdateDate.Name = "lblUpdateDate"
        Me.lblUpdateDate.Size = New System.Drawing.Size(168, 23)
        Me.lblUpdateDate.TabIndex = 41
        '
        'txtpassword
        '
        Me.txtpassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtpassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtpassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtpassword.Location = New System.Drawing.Point(24, 120)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(108)
        Me.txtpassword.Size = New System.Drawing.Size(168, 21)
        Me.txtpassword.TabIndex = 3
        '
        'CheckBoxAuto
        '
        Me.CheckBoxAuto.AutoSize = True
        Me.CheckBoxAuto.Location = New System.Drawing.Point(24, 344)
        Me.CheckBoxAuto.Name = "CheckBoxAuto"
        Me.CheckBoxAuto.Size = New System.Drawing.Size(77, 17)
        Me.CheckBoxAuto.TabIndex = 42
        Me.CheckBoxAuto.Text = "Auto Login"
        Me.CheckBoxAuto.UseVisualStyleBackColor = True
        '
        'CheckBoxSendKeys
        '
        Me.CheckBoxSendKeys.AutoSize = True
        Me.CheckBoxSendKeys.Location = New System.Drawing.Point(107, 344)
        Me.CheckBoxSendKeys.Name = "CheckBoxSendKeys"
        Me.CheckBoxSendKeys.Size = New System.Drawing.Size(77, 17)
        Me.CheckBoxSendKeys.TabIndex = 43
        Me.CheckBoxSendKeys.Text = "Send Keys"
        Me.CheckBoxSendKeys.UseVisualStyleBackColor = True
        '
        'txtTags
        '
        Me.txtTags.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTags.Location = New System.Drawing.Point(198, 264)
        Me.txtTags.Multiline = True
        Me.txtTags.Name = "txtTags"
        Me.txtTags.Size = New System.Drawing.Size(154, 64)
        Me.txtTags.TabIndex = 44
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(195, 245)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(140, 16)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "Tags:"
        '
        'PictureBoxThumbnail
        '
        Me.PictureBoxThumbnail.Location = New System.Drawing.Point(24, 384)
        Me.PictureBoxThumbnail.Name = "PictureBoxThumbnail"
        Me.PictureBoxThumbnail.Size = New System.Drawing.Size(133, 100)
        Me.PictureBoxThumbnail.TabIndex = 79
        Me.PictureBoxThumbnail.TabStop = False
        '
        'btnGetThumb
        '
        Me.btnGetThumb.Location = New System.Drawing.Point(178, 410)
        Me.btnGetThumb.Name = "btnGetThumb"
        Me.btnGetThumb.Size = New System.Drawing.Size(86, 45)
        Me.btnGetThumb.TabIndex = 80
        Me.btnGetThumb.Text = "Get Thumbnail From Website"
        Me.btnGetThumb.UseVisualStyleBackColor = True
        '
        'btnDefaultImage
        '
        Me.btnDefaultImage.Location = New System.Drawing.Point(271, 410)
        Me.btnDefaultImage.Name = "btnDefaultImage"
        Me.btnDefaultImage.Size = New System.Drawing.Size(75, 45)
        Me.btnDefaultImage.TabIndex = 81
        Me.btnDefaultImage.Text = "Default Image"
        Me.btnDefaultImage.UseVisualStyleBackColor = True
        '
        'frmNewPass
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(360, 533)
        Me.Controls.Add(Me.btnDefaultImage)
        Me.Controls.Add(Me.btnGetThumb)
        Me.Controls.Add(Me.PictureBoxThumbnail)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtTags)
        Me.Controls.Add(Me.CheckBoxSendKeys)
        Me.Controls.Add(Me.CheckBoxAuto)
        Me.Controls.Add(Me.txtpassword)
        Me.Controls.Add(Me.txticon)
        Me.Controls.Add(Me.txtComments)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.txtid)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtUsername)
        Me.Controls.Add(Me.lblUpdateDate)
        Me.Controls.Add(Me.picicon)
        Me.Controls.Add(Me.LVicons)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdAutoLogin)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdPwdGen)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbCategory)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewPass"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Website"
        CType(Me.picicon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxThumbnail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdAutoLogin As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
    Friend WithEvents txtid As System.Windows.Forms.TextBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents cmdPwdGen As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LVicons As System.Windows.Forms.ListView
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents picicon As System.Windows.Forms.PictureBox
    Friend WithEvents txticon As System.Windows.Forms.TextBox
    Friend WithEvents ILicons As System.Windows.Forms.ImageList
    Friend WithEvents lblUpdateDate As System.Windows.Forms.Label
    Friend WithEvents CheckBoxAuto As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSendKeys As System.Windows.Forms.CheckBox
    Friend WithEvents txtTags As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBoxThumbnail As System.Windows.Forms.PictureBox
    Friend WithEvents btnGetThumb As System.Windows.Forms.Button
    Friend WithEvents btnDefaultImage As System.Windows.Forms.Button
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
End Class
