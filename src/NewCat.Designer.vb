<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewCat
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents lVfolders As System.Windows.Forms.ListView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCategory As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents picicon As System.Windows.Forms.PictureBox
    Friend WithEvents txticon As System.Windows.Forms.TextBox
    Friend WithEvents ILicons As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(NewCat))
        Me.lVfolders = New System.Windows.Forms.ListView
        Me.txtCategory = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.picicon = New System.Windows.Forms.PictureBox
        Me.txticon = New System.Windows.Forms.TextBox
        Me.ILicons = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'lVfolders
        '
        Me.lVfolders.BackColor = System.Drawing.SystemColors.Window
        Me.lVfolders.Location = New System.Drawing.Point(200, 88)
        Me.lVfolders.Name = "lVfolders"
        Me.lVfolders.Size = New System.Drawing.Size(48, 160)
        Me.lVfolders.SmallImageList = Me.ILicons
        Me.lVfolders.TabIndex = 0
        Me.lVfolders.View = System.Windows.Forms.View.SmallIcon
        '
        'txtCategory
        '
        Me.txtCategory.Location = New System.Drawing.Point(24, 40)
        Me.txtCategory.Name = "txtCategory"
        Me.txtCategory.Size = New System.Drawing.Size(232, 20)
        Me.txtCategory.TabIndex = 1
        Me.txtCategory.Text = ""
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Enter Category:"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(72, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Select Icon:"
        '
        'btnOk
        '
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Location = New System.Drawing.Point(104, 264)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "Ok"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(184, 264)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'picicon
        '
        Me.picicon.BackColor = System.Drawing.SystemColors.Window
        Me.picicon.Location = New System.Drawing.Point(144, 88)
        Me.picicon.Name = "picicon"
        Me.picicon.Size = New System.Drawing.Size(32, 32)
        Me.picicon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picicon.TabIndex = 40
        Me.picicon.TabStop = False
        '
        'txticon
        '
        Me.txticon.Location = New System.Drawing.Point(144, 128)
        Me.txticon.Name = "txticon"
        Me.txticon.Size = New System.Drawing.Size(28, 20)
        Me.txticon.TabIndex = 41
        Me.txticon.Text = ""
        Me.txticon.Visible = False
        '
        'ILicons
        '
        Me.ILicons.ImageSize = New System.Drawing.Size(16, 16)
        Me.ILicons.ImageStream = CType(resources.GetObject("ILicons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ILicons.TransparentColor = System.Drawing.Color.Transparent
        '
        'NewCat
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(272, 294)
        Me.Controls.Add(Me.txticon)
        Me.Controls.Add(Me.txtCategory)
        Me.Controls.Add(Me.picicon)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lVfolders)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NewCat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Category"
        Me.ResumeLayout(False)

    End Sub

End Class
