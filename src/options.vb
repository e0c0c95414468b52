' Shows four checkbox settings stored in the options table and saves them back. On load,
' GetOptions reads the table through the main form's connection string, ticks the boxes and copies
' each value onto the main form. Clicking Button1 saves the boxes with SetOptions, has the main
' form apply them through ConfigOptions, then closes. The mainform property must be set before the
' dialog loads, because both paths use it.
Imports System.Data.OleDb


Public Class options

    Private m_MainForm As frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Saving comes first so the main form already holds the new values when ConfigOptions
        ' runs.
        SetOptions()
        mainform.ConfigOptions()
        Me.Close()
    End Sub

    Public Property mainform() As frmMain
        Get
            Return m_MainForm
        End Get
        Set(ByVal Value As frmMain)
            m_MainForm = Value
        End Set
    End Property
    Private Sub options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetOptions()
    End Sub

    Sub GetOptions()
        Dim strSQL As String
        Dim cnDatabase As OleDbConnection
        Dim cmd As OleDbCommand
        Try
            strSQL = "SELECT * FROM options"

            cnDatabase = New OleDbConnection(mainform.ConnectionString)
            cnDatabase.Open()
            cmd = New OleDbCommand(strSQL, cnDatabase)
            Dim optionsReader As OleDbDataReader = cmd.ExecuteReader
            ' If the table held several rows, the last row's values would win, for both the
            ' checkboxes and the main form.
            While optionsReader.Read
                If optionsReader("lockonmin") Then
                    cblockonMin.Checked = True
                    mainform.LockonMin = True
                Else
                    cblockonMin.Checked = False
                    mainform.LockonMin = False
                End If
                If optionsReader("hidepass") Then
                    cbHidePass.Checked = True
                    mainform.HidePass = True
                Else
                    cbHidePass.Checked = False
                    mainform.HidePass = False
                End If
                If optionsReader("copytoclip") Then
                    cbCopyToClip.Checked = True
                    mainform.CopyToClip = True
                Else
                    cbCopyToClip.Checked = False
                    mainform.CopyToClip = False
                End If
                If optionsReader("clearclipafter2") Then
                    cbClearClip.Checked = True
                    mainform.ClearClipAfter2 = True
                Else
                    cbClearClip.Checked = False
                    mainform.ClearClipAfter2 = False
                End If
            End While

        Catch oExcept As Exception
            MsgBox("Error encountered - " + oExcept.ToString())
        End Try

        ' This runs both after success and after a caught error, so an opened connection is
        ' released either way.
        If cnDatabase IsNot Nothing Then
            cnDatabase.Close()
            cnDatabase.Dispose()
        End If
    End Sub

    Sub SetOptions()

        Dim strSQL As String

        Dim cnDatabase As OleDbConnection
        Dim cmd As OleDbCommand
        Dim count As Integer
        Try
            ' There is no WHERE clause, so every row is updated, and the count check below expects
            ' exactly one row.
            strSQL = "UPDATE options SET lockonmin = ? ,hidepass = ? ,copytoclip = ? ,clearclipafter2 = ?"
            cnDatabase = New OleDbConnection(mainform.ConnectionString)
            cnDatabase.Open()

            cmd = New OleDbCommand(strSQL, cnDatabase)
            ' OleDb binds the ? placeholders by position and ignores these names, so the
            ' parameters must follow the column order in the SQL.
            cmd.Parameters.AddWithValue("@lockonmin", cblockonMin.Checked)
            cmd.Parameters.AddWithValue("@hidepass", cbHidePass.Checked)
            cmd.Parameters.AddWithValue("@copytoclip", cbCopyToClip.Checked)
            cmd.Parameters.AddWithValue("@clearclipafter2", cbClearClip.Checked)

            count = cmd.ExecuteNonQuery()
            ' An empty table or several rows both show this message, but the main form is still
            ' updated below.
            If (count <> 1) Then
                MsgBox("Options Update Failed.", MsgBoxStyle.Critical, "Update")
            End If

            cnDatabase.Close()
            cmd.Dispose()
            cnDatabase.Dispose()

            ' These lines run only if nothing above threw, so a failed write leaves the main
            ' form's values unchanged.
            mainform.LockonMin = cblockonMin.Checked
            mainform.HidePass = cbHidePass.Checked
            mainform.CopyToClip = cbCopyToClip.Checked
            mainform.ClearClipAfter2 = cbClearClip.Checked

        Catch sqlex As OleDbException
            MsgBox(sqlex.Message, MsgBoxStyle.Critical, "SQL Error")
        Catch oExcept As Exception
            MsgBox(oExcept.Message, MsgBoxStyle.Critical, "General Error")
        End Try

    End Sub

End Class
