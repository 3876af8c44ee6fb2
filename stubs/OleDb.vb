' Stand-in for the Jet (Access) provider behind System.Data.OleDb, which Mono does not implement.
' These classes hand the program's SQL on to SQLite through Mono.Data.Sqlite, with only the members
' that src/ calls. The data source is taken from the Jet connection string; where that file is
' missing it is made from the schema of the same name with the extension .sql beside it. As Jet
' does, "Select @@Identity" answers the ID of the last insert on the connection, and ? placeholders
' are bound by position.
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbException
        Inherits Exception

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class OleDbConnection
        Public ConnectionString As String
        Friend Sqlite As SqliteConnection

        Public ReadOnly Property State() As ConnectionState
            Get
                If Sqlite Is Nothing Then Return ConnectionState.Closed
                Return Sqlite.State
            End Get
        End Property

        Public Sub Open()
            Dim dataSource As String = ""
            For Each part As String In ConnectionString.Split(";"c)
                Dim pair() As String = part.Split(New Char() {"="c}, 2)
                If pair.Length = 2 AndAlso pair(0).Trim().ToLower() = "data source" Then dataSource = pair(1).Trim()
            Next
            dataSource = dataSource.Replace("\"c, Path.DirectorySeparatorChar)
            Dim schema As String = Path.ChangeExtension(dataSource, ".sql")
            Dim isNew As Boolean = Not File.Exists(dataSource)
            Try
                Sqlite = New SqliteConnection("Data Source=" & dataSource & ";Version=3")
                Sqlite.Open()
                If isNew And File.Exists(schema) Then
                    Using create As New SqliteCommand(File.ReadAllText(schema), Sqlite)
                        create.ExecuteNonQuery()
                    End Using
                End If
            Catch ex As Exception
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend Values As New List(Of Object)

        Public Sub Clear()
            Values.Clear()
        End Sub

        ''' <summary>
        ''' The name only labels the value: values are bound to the ? placeholders in the order added.
        ''' </summary>
        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            Values.Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Connection As OleDbConnection
        Public ReadOnly Parameters As New OleDbParameterCollection

        ''' <summary>
        ''' The same command for SQLite, with Jet's @@Identity read as SQLite's last insert ID.
        ''' </summary>
        Friend Function ToSqlite() As SqliteCommand
            Dim text As String = Strings.Replace(CommandText, "@@Identity", "last_insert_rowid()", , , CompareMethod.Text)
            Dim command As New SqliteCommand(text, Connection.Sqlite)
            For Each value As Object In Parameters.Values
                command.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
            Return command
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteScalar()
            End Using
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public SelectCommand As New OleDbCommand

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand.CommandText = selectCommandText
            SelectCommand.Connection = selectConnection
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Using command As SqliteCommand = SelectCommand.ToSqlite()
                Using adapter As New SqliteDataAdapter(command)
                    Return adapter.Fill(dataSet, srcTable)
                End Using
            End Using
        End Function
    End Class

End Namespace
