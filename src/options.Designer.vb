Partial Class options
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cblockonMin As System.Windows.Forms.CheckBox
    Friend WithEvents cbHidePass As System.Windows.Forms.CheckBox
    Friend WithEvents cbCopyToClip As System.Windows.Forms.CheckBox
    Friend WithEvents cbClearClip As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(options))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cblockonMin = New System.Windows.Forms.CheckBox()
        Me.cbHidePass = New System.Windows.Forms.CheckBox()
        Me.cbCopyToClip = New System.Windows.Forms.CheckBox()
        Me.cbClearClip = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(216, 200)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 24)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Ok"
        '
        'cblockonMin
        '
        Me.cblockonMin.Location = New System.Drawing.Point(24, 24)
        Me.cblockonMin.Name = "cblockonMin"
        Me.cblockonMin.Size = New System.Drawing.Size(240, 32)
        Me.cblockonMin.TabIndex = 6
        Me.cblockonMin.Text = "Lock the program when minimized to system tray."
        '
        'cbHidePass
        '
        Me.cbHidePass.Location = New System.Drawing.Point(24, 72)
        Me.cbHidePass.Name = "cbHidePass"
        Me.cbHidePass.Size = New System.Drawing.Size(256, 24)
        Me.cbHidePass.TabIndex = 7
        Me.cbHidePass.Text = "Hide the Password with *** characters"
        '
        'cbCopyToClip
        '
        Me.cbCopyToClip.Location = New System.Drawing.Point(24, 112)
        Me.cbCopyToClip.Name = "cbCopyToClip"
        Me.cbCopyToClip.Size = New System.Drawing.Size(256, 32)
        Me.cbCopyToClip.TabIndex = 9
        Me.cbCopyToClip.Text = "Copy password to clipboard when node is selected."
        '
        'cbClearClip
        '
        Me.cbClearClip.Location = New System.Drawing.Point(24, 160)
        Me.cbClearClip.Name = "cbClearClip"
        Me.cbClearClip.Size = New System.Drawing.Size(248, 24)
        Me.cbClearClip.TabIndex = 10
        Me.cbClearClip.Text = "Clear clipboard after two minutes."
        '
        'options
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 232)
        Me.Controls.Add(Me.cbClearClip)
        Me.Controls.Add(Me.cbCopyToClip)
        Me.Controls.Add(Me.cbHidePass)
        Me.Controls.Add(Me.cblockonMin)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "options"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "options"
        Me.ResumeLayout(False)

    End Sub

End Class
