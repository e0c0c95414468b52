''' <summary>
''' The wizard window that webpage and pwdGenerator report to: the list of open pages, the
''' address found, the password and a log.
''' </summary>
Public Class wiz
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstBoxIEs As ListBox
    Friend WithEvents txtURL As TextBox
    Friend WithEvents txtPass As TextBox
    Friend WithEvents txtlog As TextBox

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        lstBoxIEs = New ListBox
        txtURL = New TextBox
        txtPass = New TextBox
        txtlog = New TextBox
        SuspendLayout()
        lstBoxIEs.Name = "lstBoxIEs"
        lstBoxIEs.SetBounds(12, 12, 360, 95)
        txtURL.Name = "txtURL"
        txtURL.SetBounds(12, 116, 360, 20)
        txtPass.Name = "txtPass"
        txtPass.SetBounds(12, 144, 360, 20)
        txtlog.Name = "txtlog"
        txtlog.Multiline = True
        txtlog.ScrollBars = ScrollBars.Vertical
        txtlog.SetBounds(12, 172, 360, 80)
        ClientSize = New Size(384, 264)
        Controls.AddRange(New Control() {lstBoxIEs, txtURL, txtPass, txtlog})
        Name = "wiz"
        Text = "wiz"
        ResumeLayout(False)
        PerformLayout()
    End Sub
End Class
