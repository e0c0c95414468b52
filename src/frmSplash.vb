Public Class frmSplash
    Private m_LoginForm As frmLogin
    Private m_MainProgramReady As Boolean

    Public Sub ShowAbout(ByVal frm As frmMain)
        Call Me.ShowDialog(frm)
    End Sub

    Public Sub ShowSplash(ByVal frm As frmLogin)
        m_LoginForm = frm
        ' The login stays disabled while the splash shows, and as Owner it keeps the splash
        ' above it.
        m_LoginForm.Enabled = False
        m_MainProgramReady = False
        Me.Owner = m_LoginForm
        ' OK is hidden only in splash mode; the about box keeps it, and it is also the
        ' AcceptButton.
        cmdOk.Visible = False
        Call Me.Show()
        ' Refresh paints the splash now, before the caller carries on with startup work.
        Call Me.Refresh()
        tmrSplash.Enabled = True
    End Sub

    Private Sub tmrSplash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSplash.Tick
        tmrSplash.Enabled = False
        ' Dispose, as Close does nothing while the login shows modally (Mono with a window manager).
        Call Me.Dispose()
        If m_MainProgramReady Then
            m_LoginForm.Enabled = True
            ' The login was activated while disabled: its password field takes the keyboard now.
            m_LoginForm.txtPWD.Focus()
        End If
    End Sub

    Public Sub MainProgramIsReady()
        m_MainProgramReady = True
        ' A disabled timer means the 5 second tick has already fired.
        If tmrSplash.Enabled = False Then
            ' Time limit has expired 
            m_LoginForm.Enabled = True ' Enable the login
            Call Me.Close()
        End If
    End Sub

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblversion.Text = lblversion.Text & " " & Application.ProductVersion

    End Sub

    Private Sub frmSplash_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim o As New Sounds ' create object of sound class
        Call o.Beep()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Call Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The link text itself is handed to the shell to open.
        Process.Start(sender.text)
        Exit Sub
    End Sub


End Class
