<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ILicons = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.tmrClipboard = New System.Windows.Forms.Timer(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btnNewCat = New System.Windows.Forms.ToolBarButton
        Me.btnEditCat = New System.Windows.Forms.ToolBarButton
        Me.btnNewPass = New System.Windows.Forms.ToolBarButton
        Me.btnNewSite = New System.Windows.Forms.ToolBarButton
        Me.btnEdit = New System.Windows.Forms.ToolBarButton
        Me.btnLaunch = New System.Windows.Forms.ToolBarButton
        Me.btnWizard = New System.Windows.Forms.ToolBarButton
        Me.btnOptions = New System.Windows.Forms.ToolBarButton
        Me.btnPrint = New System.Windows.Forms.ToolBarButton
        Me.btnImport = New System.Windows.Forms.ToolBarButton
        Me.btnAbout = New System.Windows.Forms.ToolBarButton
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RBLogin2 = New System.Windows.Forms.RadioButton
        Me.RBLogin1 = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblUpdateDate = New System.Windows.Forms.Label
        Me.txtcomments = New System.Windows.Forms.TextBox
        Me.txtid = New System.Windows.Forms.TextBox
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.txtpassword = New System.Windows.Forms.TextBox
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.linkURL = New System.Windows.Forms.LinkLabel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tvwRoot = New System.Windows.Forms.TreeView
        Me.cmdHide = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ILicons
        '
        Me.ILicons.ImageStream = CType(resources.GetObject("ILicons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ILicons.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 547)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(670, 22)
        Me.StatusBar1.TabIndex = 63
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'tmrClipboard
        '
        Me.tmrClipboard.Interval = 120000
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnNewCat, Me.btnEditCat, Me.btnNewPass, Me.btnNewSite, Me.btnEdit, Me.btnLaunch, Me.btnWizard, Me.btnOptions, Me.btnPrint, Me.btnImport, Me.btnAbout})
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(670, 38)
        Me.ToolBar1.TabIndex = 64
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'btnNewCat
        '
        Me.btnNewCat.Tag = "newcat"
        Me.btnNewCat.Text = "New Category"
        '
        'btnEditCat
        '
        Me.btnEditCat.Tag = "editcat"
        Me.btnEditCat.Text = "Edit Category"
        '
        'btnNewPass
        '
        Me.btnNewPass.Tag = "newpass"
        Me.btnNewPass.Text = "New Password"
        '
        'btnNewSite
        '
        Me.btnNewSite.Tag = "newsite"
        Me.btnNewSite.Text = "New Website"
        '
        'btnEdit
        '
        Me.btnEdit.Tag = "edit"
        Me.btnEdit.Text = "Edit"
        '
        'btnLaunch
        '
        Me.btnLaunch.Tag = "launch"
        Me.btnLaunch.Text = "Launch"
        '
        'btnWizard
        '
        Me.btnWizard.Tag = "wizard"
        Me.btnWizard.Text = "Shortcut Wizard"
        '
        'btnOptions
        '
        Me.btnOptions.Tag = "options"
        Me.btnOptions.Text = "Options"
        '
        'btnPrint
        '
        Me.btnPrint.Tag = "print"
        Me.btnPrint.Text = "Print/Export"
        '
        'btnImport
        '
        Me.btnImport.Tag = "import"
        Me.btnImport.Text = "Import"
        '
        'btnAbout
        '
        Me.btnAbout.Tag = "about"
        Me.btnAbout.Text = "About"
        '
        'RBLogin2
        '
        Me.RBLogin2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RBLogin2.Enabled = False
        Me.RBLogin2.Location = New System.Drawing.Point(517, 322)
        Me.RBLogin2.Name = "RBLogin2"
        Me.RBLogin2.Size = New System.Drawing.Size(80, 24)
        Me.RBLogin2.TabIndex = 60
        Me.RBLogin2.Text = "Send Keys"
        '
        'RBLogin1
        '
        Me.RBLogin1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RBLogin1.Enabled = False
        Me.RBLogin1.Location = New System.Drawing.Point(437, 322)
        Me.RBLogin1.Name = "RBLogin1"
        Me.RBLogin1.Size = New System.Drawing.Size(80, 24)
        Me.RBLogin1.TabIndex = 59
        Me.RBLogin1.Text = "Auto Login"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(429, 354)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(140, 16)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "Last Update:"
        '
        'lblUpdateDate
        '
        Me.lblUpdateDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUpdateDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUpdateDate.Location = New System.Drawing.Point(437, 370)
        Me.lblUpdateDate.Name = "lblUpdateDate"
        Me.lblUpdateDate.Size = New System.Drawing.Size(184, 24)
        Me.lblUpdateDate.TabIndex = 57
        '
        'txtcomments
        '
        Me.txtcomments.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtcomments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtcomments.Location = New System.Drawing.Point(437, 235)
        Me.txtcomments.Multiline = True
        Me.txtcomments.Name = "txtcomments"
        Me.txtcomments.Size = New System.Drawing.Size(192, 48)
        Me.txtcomments.TabIndex = 56
        '
        'txtid
        '
        Me.txtid.Location = New System.Drawing.Point(462, 288)
        Me.txtid.Name = "txtid"
        Me.txtid.Size = New System.Drawing.Size(32, 20)
        Me.txtid.TabIndex = 53
        Me.txtid.Visible = False
        '
        'txtDesc
        '
        Me.txtDesc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDesc.Location = New System.Drawing.Point(437, 91)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(194, 20)
        Me.txtDesc.TabIndex = 46
        '
        'txtpassword
        '
        Me.txtpassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtpassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtpassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.txtpassword.Location = New System.Drawing.Point(437, 187)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(108)
        Me.txtpassword.Size = New System.Drawing.Size(194, 21)
        Me.txtpassword.TabIndex = 49
        '
        'txtUsername
        '
        Me.txtUsername.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUsername.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUsername.Location = New System.Drawing.Point(437, 139)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(194, 20)
        Me.txtUsername.TabIndex = 48
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(429, 171)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 16)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "Password:"
        '
        'linkURL
        '
        Me.linkURL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linkURL.Location = New System.Drawing.Point(437, 307)
        Me.linkURL.Name = "linkURL"
        Me.linkURL.Size = New System.Drawing.Size(200, 32)
        Me.linkURL.TabIndex = 54
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(429, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 16)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "Description:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(429, 219)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 16)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "Comments:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(429, 291)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 16)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "URL:"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(429, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 16)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Username:"
        '
        'tvwRoot
        '
        Me.tvwRoot.BackColor = System.Drawing.SystemColors.Window
        Me.tvwRoot.ForeColor = System.Drawing.SystemColors.MenuText
        Me.tvwRoot.ImageList = Me.ILicons
        Me.tvwRoot.ImeMode = System.Windows.Forms.ImeMode.AlphaFull
        Me.tvwRoot.ItemHeight = 18
        Me.tvwRoot.Location = New System.Drawing.Point(-2, 75)
        Me.tvwRoot.Name = "tvwRoot"
        Me.tvwRoot.Size = New System.Drawing.Size(285, 418)
        Me.tvwRoot.TabIndex = 61
        '
        'cmdHide
        '
        Me.cmdHide.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHide.Location = New System.Drawing.Point(505, 460)
        Me.cmdHide.Name = "cmdHide"
        Me.cmdHide.Size = New System.Drawing.Size(64, 24)
        Me.cmdHide.TabIndex = 62
        Me.cmdHide.Text = "Hide"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(670, 569)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.cmdHide)
        Me.Controls.Add(Me.tvwRoot)
        Me.Controls.Add(Me.RBLogin2)
        Me.Controls.Add(Me.RBLogin1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblUpdateDate)
        Me.Controls.Add(Me.txtcomments)
        Me.Controls.Add(Me.txtid)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtpassword)
        Me.Controls.Add(Me.txtUsername)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.linkURL)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmMain"
        Me.Text = "pwdvault"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RBLogin2 As System.Windows.Forms.RadioButton
    Friend WithEvents RBLogin1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblUpdateDate As System.Windows.Forms.Label
    Friend WithEvents txtcomments As System.Windows.Forms.TextBox
    Friend WithEvents txtid As System.Windows.Forms.TextBox
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents linkURL As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tvwRoot As System.Windows.Forms.TreeView
    Friend WithEvents cmdHide As System.Windows.Forms.Button
    Friend WithEvents ILicons As System.Windows.Forms.ImageList
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents tmrClipboard As System.Windows.Forms.Timer
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents btnNewCat As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnEditCat As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnNewPass As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnNewSite As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnLaunch As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnWizard As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnOptions As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnImport As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnAbout As System.Windows.Forms.ToolBarButton
End Class
