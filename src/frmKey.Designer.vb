Partial Public Class frmKey
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents txtemail As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtKey1 As System.Windows.Forms.TextBox
    Friend WithEvents txtkey2 As System.Windows.Forms.TextBox
    Friend WithEvents txtkey3 As System.Windows.Forms.TextBox
    Friend WithEvents txtkey4 As System.Windows.Forms.TextBox
    Friend WithEvents txtkey5 As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmKey))
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.txtemail = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtKey1 = New System.Windows.Forms.TextBox
        Me.txtkey2 = New System.Windows.Forms.TextBox
        Me.txtkey3 = New System.Windows.Forms.TextBox
        Me.txtkey4 = New System.Windows.Forms.TextBox
        Me.txtkey5 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(216, 216)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(56, 23)
        Me.cmdOk.TabIndex = 7
        Me.cmdOk.Text = "Ok"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(280, 216)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(56, 23)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "Cancel"
        '
        'txtemail
        '
        Me.txtemail.Location = New System.Drawing.Point(16, 112)
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(312, 20)
        Me.txtemail.TabIndex = 1
        Me.txtemail.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(312, 48)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Enter your email address and  license key exactly as written observing upper and " & _
        "lower case letters.  If you do not possess a license key please click on the lin" & _
        "k below to obtain one."
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(24, 256)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(304, 23)
        Me.LinkLabel1.TabIndex = 9
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Click here to obtain a license key"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 23)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Enter email Address:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Enter License Key:"
        '
        'txtKey1
        '
        Me.txtKey1.Location = New System.Drawing.Point(40, 168)
        Me.txtKey1.Name = "txtKey1"
        Me.txtKey1.Size = New System.Drawing.Size(40, 20)
        Me.txtKey1.TabIndex = 2
        Me.txtKey1.Text = ""
        '
        'txtkey2
        '
        Me.txtkey2.Location = New System.Drawing.Point(96, 168)
        Me.txtkey2.Name = "txtkey2"
        Me.txtkey2.Size = New System.Drawing.Size(40, 20)
        Me.txtkey2.TabIndex = 3
        Me.txtkey2.Text = ""
        '
        'txtkey3
        '
        Me.txtkey3.Location = New System.Drawing.Point(152, 168)
        Me.txtkey3.Name = "txtkey3"
        Me.txtkey3.Size = New System.Drawing.Size(40, 20)
        Me.txtkey3.TabIndex = 4
        Me.txtkey3.Text = ""
        '
        'txtkey4
        '
        Me.txtkey4.Location = New System.Drawing.Point(208, 168)
        Me.txtkey4.Name = "txtkey4"
        Me.txtkey4.Size = New System.Drawing.Size(40, 20)
        Me.txtkey4.TabIndex = 5
        Me.txtkey4.Text = ""
        '
        'txtkey5
        '
        Me.txtkey5.Location = New System.Drawing.Point(264, 168)
        Me.txtkey5.Name = "txtkey5"
        Me.txtkey5.Size = New System.Drawing.Size(40, 20)
        Me.txtkey5.TabIndex = 6
        Me.txtkey5.Text = ""
        '
        'frmKey
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(346, 288)
        Me.Controls.Add(Me.txtkey5)
        Me.Controls.Add(Me.txtkey4)
        Me.Controls.Add(Me.txtkey3)
        Me.Controls.Add(Me.txtkey2)
        Me.Controls.Add(Me.txtKey1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtemail)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmKey"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter License Key"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
