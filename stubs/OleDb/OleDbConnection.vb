' Stand-in for the Jet/Access OLE DB engine, which Mono lacks ("OleDb is not implemented"). The
' classes in this folder are compiled into ShortCut under System.Data.OleDb, so that the code's
' own OleDb names bind to them, and they hand the work to SQLite through Mono.Data.Sqlite.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Inherits DbConnection

        Friend ReadOnly Inner As New SqliteConnection()
        Private _connectionString As String

        Public Sub New(ByVal connectionString As String)
            MyBase.New()
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>
        ''' Only Data Source is read from the Jet connection string: it names the database file.
        ''' </summary>
        Public Overrides Property ConnectionString() As String
            Get
                Return _connectionString
            End Get
            Set(ByVal value As String)
                _connectionString = value
                Dim sqlite As New SqliteConnectionStringBuilder()
                sqlite.DataSource = DataSource
                sqlite.FailIfMissing = True
                Inner.ConnectionString = sqlite.ConnectionString
            End Set
        End Property

        ''' <summary>
        ''' The file named by the connection string's Data Source, with "\" read as the folder
        ''' separator.
        ''' </summary>
        Public Overrides ReadOnly Property DataSource() As String
            Get
                Dim jet As New DbConnectionStringBuilder()
                jet.ConnectionString = _connectionString
                Return CStr(jet("Data Source")).Replace("\"c, "/"c)
            End Get
        End Property

        Public Overrides ReadOnly Property Database() As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion() As String
            Get
                Return Inner.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State() As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Overrides Sub Open()
            Inner.Open()
        End Sub

        Public Overrides Sub Close()
            Inner.Close()
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Inner.ChangeDatabase(databaseName)
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Return Inner.BeginTransaction(isolationLevel)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
