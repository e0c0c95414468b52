' Stand-in for System.Data.OleDb with the Jet provider, which Mono does not implement.
' Only the members that the program calls. An .mdb data source is an SQLite file opened through
' Mono.Data.Sqlite; the Jet text driver (Extended Properties "text;...") reads a CSV file of the
' Data Source folder into an in-memory SQLite table named after the file. Parameters bind by
' position, as OLE DB binds them, whether the SQL marks them with ? or @name.
Imports System.Data.Common
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        Binary = 128
    End Enum

    Public Class OleDbException
        Inherits DbException

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        Public ConnectionString As String
        Friend Sqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            Dim settings As New DbConnectionStringBuilder()
            settings.ConnectionString = ConnectionString
            ' Windows writes the path with backslashes.
            Dim source As String = CStr(settings("Data Source")).Replace("\", "/")
            Dim extended As Object = Nothing
            Try
                If settings.TryGetValue("Extended Properties", extended) AndAlso CStr(extended).ToLower().StartsWith("text") Then
                    Sqlite = New SqliteConnection("Data Source=:memory:")
                    Sqlite.Open()
                    For Each csvFile As String In Directory.GetFiles(source)
                        If Regex.IsMatch(csvFile, "\.(csv|txt|tab|asc)$", RegexOptions.IgnoreCase) Then
                            LoadTextTable(Path.GetFileName(csvFile), File.ReadAllLines(csvFile))
                        End If
                    Next
                Else
                    Sqlite = New SqliteConnection("Data Source=" & source & ";FailIfMissing=True")
                    Sqlite.Open()
                End If
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

        ' The first row names the columns (HDR=Yes); fields are comma-delimited, "quoted" where
        ' they hold commas or quotes.
        Private Sub LoadTextTable(ByVal table As String, ByVal lines As String())
            If lines.Length = 0 Then Return
            Dim columns As List(Of String) = SplitCsv(lines(0))
            Dim quoted As New List(Of String)
            Dim marks As New List(Of String)
            For Each column As String In columns
                quoted.Add("[" & column.Trim() & "]")
                marks.Add("?")
            Next
            Run("CREATE TABLE [" & table & "] (" & String.Join(", ", quoted.ToArray()) & ")", New List(Of Object))
            For i As Integer = 1 To lines.Length - 1
                If lines(i).Trim().Length = 0 Then Continue For
                Dim values As New List(Of Object)
                Dim fields As List(Of String) = SplitCsv(lines(i))
                For c As Integer = 0 To columns.Count - 1
                    values.Add(If(c < fields.Count, CObj(fields(c)), DBNull.Value))
                Next
                Run("INSERT INTO [" & table & "] VALUES (" & String.Join(", ", marks.ToArray()) & ")", values)
            Next
        End Sub

        Private Sub Run(ByVal sql As String, ByVal values As List(Of Object))
            Using command As New SqliteCommand(sql, Sqlite)
                For Each value As Object In values
                    command.Parameters.Add(New SqliteParameter() With {.Value = value})
                Next
                command.ExecuteNonQuery()
            End Using
        End Sub

        Private Shared Function SplitCsv(ByVal line As String) As List(Of String)
            Dim fields As New List(Of String)
            Dim field As New StringBuilder()
            Dim inQuotes As Boolean = False
            Dim i As Integer = 0
            While i < line.Length
                Dim ch As Char = line(i)
                If inQuotes Then
                    If ch = """"c AndAlso i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                        field.Append(ch)
                        i += 1
                    ElseIf ch = """"c Then
                        inQuotes = False
                    Else
                        field.Append(ch)
                    End If
                ElseIf ch = """"c Then
                    inQuotes = True
                ElseIf ch = ","c Then
                    fields.Add(field.ToString())
                    field.Length = 0
                Else
                    field.Append(ch)
                End If
                i += 1
            End While
            fields.Add(field.ToString())
            Return fields
        End Function

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
            Sqlite = Nothing
        End Sub
    End Class

    Public Class OleDbParameter
        Public ParameterName As String
        Public Value As Object

        ''' <summary>
        ''' The type is ignored in this stub; the real OleDbParameter sets its OleDbType from it.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal type As OleDbType)
            ParameterName = name
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly List As New List(Of OleDbParameter)

        Public Function Add(ByVal parameter As OleDbParameter) As OleDbParameter
            List.Add(parameter)
            Return parameter
        End Function

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public CommandText As String
        Public Connection As OleDbConnection
        Public ReadOnly Parameters As New OleDbParameterCollection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            CommandText = sql
            Me.Connection = connection
        End Sub

        ' OLE DB binds by position: every @name or ? mark outside quotes takes the next parameter.
        Friend Function ToSqlite() As SqliteCommand
            Dim sql As String = Regex.Replace(CommandText, "('[^']*')|@\w+|\?", _
                Function(m As Match) If(m.Groups(1).Success, m.Value, "?"))
            Dim command As New SqliteCommand(sql, Connection.Sqlite)
            For Each parameter As OleDbParameter In Parameters.List
                command.Parameters.Add(New SqliteParameter() With {.Value = If(parameter.Value, DBNull.Value)})
            Next
            Return command
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Using command As SqliteCommand = ToSqlite()
                    Return command.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        ' The rows are read at once, so no SQLite statement stays open on the file.
        Public Function ExecuteReader() As OleDbDataReader
            Dim table As New DataTable()
            Try
                Using command As SqliteCommand = ToSqlite()
                    Using adapter As New SqliteDataAdapter(command)
                        adapter.Fill(table)
                    End Using
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
            Return New OleDbDataReader(table)
        End Function

        ''' <summary>
        ''' Dispose does nothing in this stub; the real OleDbCommand releases its resources.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Table As DataTable
        Private Row As Integer = -1

        Friend Sub New(ByVal table As DataTable)
            Me.Table = table
        End Sub

        Public ReadOnly Property HasRows() As Boolean
            Get
                Return Table.Rows.Count > 0
            End Get
        End Property

        Public Function Read() As Boolean
            Row += 1
            Return Row < Table.Rows.Count
        End Function

        ' Column names are matched without regard to case, as Jet matches them.
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Table.Rows(Row)(name)
            End Get
        End Property

        ''' <summary>
        ''' Close does nothing in this stub. The real reader keeps its connection busy until it is
        ''' closed, and that connection can run no other command meanwhile.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly Command As OleDbCommand

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Command = New OleDbCommand(sql, connection)
        End Sub

        Public Function Fill(ByVal table As DataTable) As Integer
            ' This stub opens the connection only when it was never opened or has been disposed.
            ' The real adapter opens any closed connection and closes it again afterward.
            Dim opened As Boolean = Command.Connection.Sqlite Is Nothing
            If opened Then Command.Connection.Open()
            Try
                Using adapter As New SqliteDataAdapter(Command.ToSqlite())
                    Return adapter.Fill(table)
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            Finally
                If opened Then Command.Connection.Close()
            End Try
        End Function
    End Class
End Namespace
