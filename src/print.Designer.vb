Partial Class print
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents sep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents sep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnExport As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpPrint As System.Windows.Forms.TabPage
    Friend WithEvents tpExport As System.Windows.Forms.TabPage
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbTab As System.Windows.Forms.CheckBox
    Friend WithEvents cbSemi As System.Windows.Forms.CheckBox
    Friend WithEvents cbComma As System.Windows.Forms.CheckBox
    Friend WithEvents cbSpace As System.Windows.Forms.CheckBox
    Friend WithEvents cbOther As System.Windows.Forms.CheckBox
    Friend WithEvents txtOther As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnExp As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(print))
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.sep1 = New System.Windows.Forms.ToolBarButton
        Me.btnPrint = New System.Windows.Forms.ToolBarButton
        Me.sep2 = New System.Windows.Forms.ToolBarButton
        Me.btnExport = New System.Windows.Forms.ToolBarButton
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpPrint = New System.Windows.Forms.TabPage
        Me.txtOutput = New System.Windows.Forms.TextBox
        Me.tpExport = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnExp = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtOther = New System.Windows.Forms.TextBox
        Me.cbOther = New System.Windows.Forms.CheckBox
        Me.cbSpace = New System.Windows.Forms.CheckBox
        Me.cbComma = New System.Windows.Forms.CheckBox
        Me.cbSemi = New System.Windows.Forms.CheckBox
        Me.cbTab = New System.Windows.Forms.CheckBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.TabControl1.SuspendLayout()
        Me.tpPrint.SuspendLayout()
        Me.tpExport.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.sep1, Me.btnPrint, Me.sep2, Me.btnExport})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(30, 26)
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList2
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(528, 38)
        Me.ToolBar1.TabIndex = 0
        '
        'sep1
        '
        Me.sep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnPrint
        '
        Me.btnPrint.ImageIndex = 0
        Me.btnPrint.Tag = "print"
        Me.btnPrint.ToolTipText = "Print"
        '
        'sep2
        '
        Me.sep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnExport
        '
        Me.btnExport.ImageIndex = 1
        Me.btnExport.Tag = "export"
        Me.btnExport.ToolTipText = "Export to File"
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(30, 26)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpPrint)
        Me.TabControl1.Controls.Add(Me.tpExport)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 38)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(528, 352)
        Me.TabControl1.TabIndex = 1
        '
        'tpPrint
        '
        Me.tpPrint.Controls.Add(Me.txtOutput)
        Me.tpPrint.Location = New System.Drawing.Point(4, 22)
        Me.tpPrint.Name = "tpPrint"
        Me.tpPrint.Size = New System.Drawing.Size(520, 326)
        Me.tpPrint.TabIndex = 0
        Me.tpPrint.Text = "Print"
        '
        'txtOutput
        '
        Me.txtOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOutput.Location = New System.Drawing.Point(0, 0)
        Me.txtOutput.Multiline = True
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOutput.Size = New System.Drawing.Size(520, 326)
        Me.txtOutput.TabIndex = 0
        Me.txtOutput.Text = ""
        '
        'tpExport
        '
        Me.tpExport.Controls.Add(Me.Label1)
        Me.tpExport.Controls.Add(Me.PictureBox1)
        Me.tpExport.Controls.Add(Me.btnExp)
        Me.tpExport.Controls.Add(Me.GroupBox1)
        Me.tpExport.Location = New System.Drawing.Point(4, 22)
        Me.tpExport.Name = "tpExport"
        Me.tpExport.Size = New System.Drawing.Size(520, 326)
        Me.tpExport.TabIndex = 1
        Me.tpExport.Text = "Export"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(168, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(312, 72)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "This feature will allow you to save your information to a file format that can be" & _
        " imported to another program.  You will be prompted for a filename and location " & _
        "after clicking the Export button."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(120, 336)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'btnExp
        '
        Me.btnExp.Location = New System.Drawing.Point(240, 264)
        Me.btnExp.Name = "btnExp"
        Me.btnExp.Size = New System.Drawing.Size(144, 23)
        Me.btnExp.TabIndex = 3
        Me.btnExp.Text = "Export to File"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtOther)
        Me.GroupBox1.Controls.Add(Me.cbOther)
        Me.GroupBox1.Controls.Add(Me.cbSpace)
        Me.GroupBox1.Controls.Add(Me.cbComma)
        Me.GroupBox1.Controls.Add(Me.cbSemi)
        Me.GroupBox1.Controls.Add(Me.cbTab)
        Me.GroupBox1.Location = New System.Drawing.Point(152, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(352, 100)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Delimiter:"
        '
        'txtOther
        '
        Me.txtOther.Enabled = False
        Me.txtOther.Location = New System.Drawing.Point(200, 64)
        Me.txtOther.Name = "txtOther"
        Me.txtOther.Size = New System.Drawing.Size(32, 20)
        Me.txtOther.TabIndex = 5
        Me.txtOther.Text = ""
        '
        'cbOther
        '
        Me.cbOther.Location = New System.Drawing.Point(104, 64)
        Me.cbOther.Name = "cbOther"
        Me.cbOther.Size = New System.Drawing.Size(88, 24)
        Me.cbOther.TabIndex = 4
        Me.cbOther.Text = "Other"
        '
        'cbSpace
        '
        Me.cbSpace.Location = New System.Drawing.Point(16, 64)
        Me.cbSpace.Name = "cbSpace"
        Me.cbSpace.Size = New System.Drawing.Size(88, 24)
        Me.cbSpace.TabIndex = 3
        Me.cbSpace.Text = "Space"
        '
        'cbComma
        '
        Me.cbComma.Location = New System.Drawing.Point(200, 24)
        Me.cbComma.Name = "cbComma"
        Me.cbComma.Size = New System.Drawing.Size(88, 24)
        Me.cbComma.TabIndex = 2
        Me.cbComma.Text = "Comma"
        '
        'cbSemi
        '
        Me.cbSemi.Checked = True
        Me.cbSemi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbSemi.Location = New System.Drawing.Point(104, 24)
        Me.cbSemi.Name = "cbSemi"
        Me.cbSemi.Size = New System.Drawing.Size(88, 24)
        Me.cbSemi.TabIndex = 1
        Me.cbSemi.Text = "Semicolon"
        '
        'cbTab
        '
        Me.cbTab.Location = New System.Drawing.Point(16, 24)
        Me.cbTab.Name = "cbTab"
        Me.cbTab.Size = New System.Drawing.Size(88, 24)
        Me.cbTab.TabIndex = 0
        Me.cbTab.Text = "Tab"
        '
        'print
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(528, 390)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "print"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "print"
        Me.TabControl1.ResumeLayout(False)
        Me.tpPrint.ResumeLayout(False)
        Me.tpExport.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
