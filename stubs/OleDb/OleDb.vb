' Stand-in for System.Data.OleDb with the Jet provider, which Mono does not implement ("OleDb is
' not implemented"). Compiled into the Visual Basic part, it holds only the members that part calls
' and hands the work to SQLite through Mono.Data.Sqlite: the .mdb file that Data Source names is an
' SQLite database. As with Jet, opening a missing file fails; Jet's "SELECT TOP n" becomes
' SQLite's LIMIT n, and the ? parameters bind by position.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Friend Class OleDbConnection
        Private ReadOnly file As String

        Friend ReadOnly Sqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            file = Regex.Match(connectionString, "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Trim()
            Sqlite = New SqliteConnection("Data Source=" & file)
        End Sub

        Public Sub Open()
            If Not IO.File.Exists(file) Then
                Throw New FileNotFoundException("Could not find file '" & file & "'.", file)
            End If
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    Friend Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        ''' <summary>The name is not used: the values bind to the ? placeholders in the order they are added.</summary>
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Values.Add(value)
        End Sub
    End Class

    Friend Class OleDbCommand
        Private ReadOnly commandText As String
        Private ReadOnly connection As OleDbConnection
        Private ReadOnly commandParameters As New OleDbParameterCollection

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.commandText = commandText
            Me.connection = connection
        End Sub

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return commandParameters
            End Get
        End Property

        Public Function ExecuteScalar() As Object
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteScalar()
            End Using
        End Function

        Friend Function ToSqlite() As SqliteCommand
            Dim sql As String = Regex.Replace(commandText, "^\s*SELECT\s+TOP\s+(\d+)\s+(.*)$", "SELECT $2 LIMIT $1", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            Dim command As New SqliteCommand(sql, connection.Sqlite)
            For Each value As Object In commandParameters.Values
                command.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
            Return command
        End Function
    End Class

    Friend Class OleDbDataAdapter
        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Property SelectCommand() As OleDbCommand

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Using command As SqliteCommand = SelectCommand.ToSqlite()
                Using adapter As New SqliteDataAdapter(command)
                    Return adapter.Fill(dataTable)
                End Using
            End Using
        End Function
    End Class
End Namespace
