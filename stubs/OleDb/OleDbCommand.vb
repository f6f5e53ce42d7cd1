' Part of the Jet stand-in (see OleDbConnection.vb): runs the code's SQL on SQLite.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbCommand
        Inherits DbCommand

        Private Shared ReadOnly JetTop As New Regex("^\s*SELECT\s+TOP\s+(\d+)\s+(.*?)[\s;]*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Private ReadOnly _parameters As New OleDbParameterCollection()
        Private _connection As OleDbConnection

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            MyBase.New()
            CommandText = cmdText
            _connection = connection
        End Sub

        Public Overrides Property CommandText As String
        ''' <summary>
        ''' CommandTimeout starts at 0 and never reaches SQLite, while the framework's OleDbCommand
        ''' defaults to 30 seconds and applies it.
        ''' </summary>
        Public Overrides Property CommandTimeout As Integer
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource
        Protected Overrides Property DbTransaction As DbTransaction

        Protected Overrides Property DbConnection() As DbConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As DbConnection)
                _connection = CType(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection() As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        ''' <summary>
        ''' Cancel does nothing here, where the framework's OleDbCommand tries to stop a command
        ''' that is running.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Prepare does nothing here, where the framework's OleDbCommand prepares the statement and
        ''' throws if the connection is not open.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using command As SqliteCommand = ToSqlite()
                Return command.ExecuteScalar()
            End Using
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Using command As SqliteCommand = ToSqlite()
                Using query As SqliteDataReader = command.ExecuteReader(behavior)
                    Return New OleDbDataReader(query)
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Jet's "SELECT TOP n ..." runs as SQLite's "SELECT ... LIMIT n"; other SQL passes
        ''' unchanged. The ? parameters bind by position, whatever their names.
        ''' </summary>
        Private Function ToSqlite() As SqliteCommand
            Dim command As New SqliteCommand(JetTop.Replace(CommandText, "SELECT $2 LIMIT $1"), _connection.Inner)
            For Each parameter As OleDbParameter In _parameters
                Dim positional As New SqliteParameter()
                positional.Value = If(parameter.Value, DBNull.Value)
                command.Parameters.Add(positional)
            Next
            Return command
        End Function
    End Class
End Namespace
