' Edits and stores an ordered list of keystroke tokens for one password record, in a loginseq
' table reached through OLE DB. On load, the stored rows for PwdID are read in seq order into
' LstLoginSeq. If there are none, a seven-step default sequence is shown instead. The user appends
' tokens from lstKeyStrokes, removes entries by double-click and reorders them with the up and
' down buttons. Saving deletes the record's stored rows and reinserts the list, numbered from 1 in
' display order, so ConnectionString and PwdID must both be set before the form loads.
Imports System.Data.OleDb
Public Class frmLoginSeq
    ''' <summary>
    ''' Each database method opens its own connection from this string and disposes it before
    ''' returning.
    ''' </summary>
    Public ConnectionString As String
    ''' <summary>
    ''' Key matched against the pwd_id column when sequence rows are read, deleted and inserted.
    ''' </summary>
    Public PwdID As Integer
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region
    Public Sub SaveSequence()
        'Save all the Key Strokes and the order in which they are to be executed
        'Always remove the existing sequence before insertion; if that fails, nothing is saved
        If Not DeleteSeq(PwdID) Then Exit Sub
        Dim KeySeq As ListViewItem
        Dim seqcount As Integer = 0
        For Each KeySeq In LstLoginSeq.Items
            ' The counter rises before the insert, so numbering starts at 1; with the default
            ' template, {USERNAME} is stored as seq 4 and {ENTER} as seq 7.
            seqcount = seqcount + 1
            ' A failed insert only shows a message, so the loop goes on and the form still closes
            ' with fewer rows stored.
            SaveSeq(PwdID, KeySeq.Text, seqcount)
        Next
        Me.Close()
    End Sub
    ''' <summary>
    ''' OLE DB binds the ? placeholders by the order parameters are added, not by their names, so
    ''' the three AddWithValue calls must stay in column order.
    ''' </summary>
    Public Function SaveSeq(ByVal pwdid As Integer, ByVal keystroke As String, ByVal sequence As Integer)
        Dim myConn As New OleDbConnection(ConnectionString)
        Try
            Dim query As String
            query = "INSERT INTO loginseq ( pwd_id, keystroke,  seq) values (?, ?, ?)"

            myConn.Open()
            Dim myCmd As New OleDbCommand(query, myConn)
            myCmd.Parameters.AddWithValue("@pwd_id", pwdid)
            ' A Nothing keystroke is stored as an empty string rather than as a database null.
            myCmd.Parameters.AddWithValue("@keystroke", If(keystroke, String.Empty))
            myCmd.Parameters.AddWithValue("@seq", sequence)
            myCmd.ExecuteNonQuery()
            myConn.Close()
            myCmd.Dispose()
            myConn.Dispose()

        Catch ex As OleDbException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "SQL Error")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "General Error")
        Finally
            ' Runs whether or not Open or ExecuteNonQuery threw, so the connection is released on
            ' every path.
            myConn.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Returns True once the delete has run; on an exception it shows the message and reaches End
    ''' Function, which returns the default False and makes SaveSequence stop before inserting.
    ''' </summary>
    Public Function DeleteSeq(ByVal id As Integer) As Boolean
        Dim myConn As New OleDbConnection(ConnectionString)
        Try
            Dim query As String
            query = "DELETE from LoginSeq  WHERE pwd_id = " & id

            myConn.Open()
            Dim myCmd As New OleDbCommand(query, myConn)
            myCmd.ExecuteNonQuery()
            myConn.Close()
            myCmd.Dispose()
            myConn.Dispose()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "SQL Error")
        Finally
            myConn.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Each call adds another KeyStroke column to LstLoginSeq; the Load handler calls it once.
    ''' </summary>
    Public Sub GetSequence(ByVal pwdid)
        Dim myConn As OleDbConnection
        Try
            LstLoginSeq.Columns.Add("KeyStroke", 300, HorizontalAlignment.Left)
            Dim query As String
            ' Sorting on seq restores the order in which SaveSequence numbered the rows.
            query = "SELECT * FROM loginseq where pwd_id = ? order by seq"
            Dim myData As OleDbDataReader
            myConn = New OleDbConnection(ConnectionString)
            myConn.Open()
            Dim myCmd As New OleDbCommand(query, myConn)
            myCmd.Parameters.AddWithValue("@pwd_id", pwdid)
            myData = myCmd.ExecuteReader

            Dim item As ListViewItem
            If myData.HasRows = True Then
                Do While myData.Read = True
                    item = New ListViewItem
                    item.Text = myData("keystroke").ToString
                    ' The keystroke is copied into a subitem as well as the item text.
                    item.SubItems.Add(myData("keystroke").ToString)
                    LstLoginSeq.Items.Add(item)
                Loop
            Else
                'Create a template
                Dim item1, item2, item3, item4, item5, item6, item7 As ListViewItem
                ' With no stored rows, a default is shown: three one-second delays, then username,
                ' tab, password and enter. It is only written to the database when Save is
                ' clicked.
                item1 = New ListViewItem
                item1.Text = "{1 SECOND DELAY}"
                LstLoginSeq.Items.Add(item1)

                item2 = New ListViewItem
                item2.Text = "{1 SECOND DELAY}"
                LstLoginSeq.Items.Add(item2)

                item3 = New ListViewItem
                item3.Text = "{1 SECOND DELAY}"
                LstLoginSeq.Items.Add(item3)

                item4 = New ListViewItem
                item4.Text = "{USERNAME}"
                LstLoginSeq.Items.Add(item4)

                item5 = New ListViewItem
                item5.Text = "{TAB}"
                LstLoginSeq.Items.Add(item5)

                item6 = New ListViewItem
                item6.Text = "{PASSWORD}"
                LstLoginSeq.Items.Add(item6)

                item7 = New ListViewItem
                item7.Text = "{ENTER}"
                LstLoginSeq.Items.Add(item7)
            End If
        Catch ex As Exception
            MsgBox("Error encountered - " & ex.ToString)
        End Try
        ' myConn stays Nothing when the exception comes before the connection is created.
        If myConn IsNot Nothing Then
            myConn.Close()
            myConn.Dispose()
        End If
    End Sub

    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        Try
            Dim item As ListViewItem
            Dim sKey As String
            Dim sValue As String
            Dim selectedItem As New ListViewItem
            ' Only the last selected item is kept, so with several selected, only that one moves.
            For Each item In LstLoginSeq.SelectedItems
                selectedItem = item
            Next

            ' The entry at index 0 cannot move further up.
            If Not selectedItem.Index = 0 Then
                sValue = selectedItem.Text
                ' The two ListViewItem objects stay in place; only their Text and Tag swap, so
                ' anything carried in Tag follows the moved text.
                sKey = selectedItem.Tag

                selectedItem.Text = LstLoginSeq.Items(item.Index - 1).Text
                selectedItem.Tag = LstLoginSeq.Items(item.Index - 1).Tag
                LstLoginSeq.Items(item.Index - 1).Text = sValue
                LstLoginSeq.Items(item.Index - 1).Tag = sKey


                ' Selection follows the moved text to its new row, so repeated clicks keep moving
                ' the same step.
                LstLoginSeq.Items(item.Index - 1).Selected = True
                selectedItem.Selected = False
                LstLoginSeq.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        Try
            Dim item As ListViewItem
            ' Index of the final row, for example 6 for the seven-step template.
            Dim lastIndex As Int32 = (LstLoginSeq.Items.Count - 1)
            Dim sKey As String
            Dim sValue As String
            Dim selectedItem As New ListViewItem


            For Each item In LstLoginSeq.SelectedItems
                selectedItem = item
            Next

            ' The final step cannot move further down.
            If Not selectedItem.Index = lastIndex Then
                sValue = selectedItem.Text
                sKey = selectedItem.Tag

                selectedItem.Text = LstLoginSeq.Items(item.Index + 1).Text
                selectedItem.Tag = LstLoginSeq.Items(item.Index + 1).Tag
                LstLoginSeq.Items(item.Index + 1).Text = sValue
                LstLoginSeq.Items(item.Index + 1).Tag = sKey

                LstLoginSeq.Items(item.Index + 1).Selected = True
                selectedItem.Selected = False
                LstLoginSeq.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lstKeyStrokes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstKeyStrokes.DoubleClick
        ' Display Line
        If lstKeyStrokes.SelectedItem IsNot Nothing Then
            ' The chosen token is appended at the end of the sequence, to be reordered with the up
            ' and down buttons.
            LstLoginSeq.Items.Add(lstKeyStrokes.SelectedItem)
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        SaveSequence()
    End Sub

    Private Sub frmLoginSeq_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' PwdID must already be set here, because the list is filled as soon as the form loads.
        GetSequence(PwdID)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closes without touching the database, so unsaved edits are discarded.
        Me.Close()
    End Sub

    Private Sub LstLoginSeq_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstLoginSeq.DoubleClick
        Dim i As Integer
        ' Double-clicking removes the selected row from the sequence, by its index in
        ' SelectedIndices.
        For i = 0 To LstLoginSeq.SelectedIndices.Count - 1
            LstLoginSeq.Items.RemoveAt(LstLoginSeq.SelectedIndices(i))
        Next
    End Sub

End Class
