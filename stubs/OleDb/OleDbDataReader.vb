' Part of the Jet stand-in (see OleDbConnection.vb): the rows of a query, read in full when it
' runs. SQLite keeps its file locked while a statement is left half read, as the code leaves some
' readers it never closes; Jet did not.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly _schema As DataTable
        Private ReadOnly _rows As DataTableReader

        Friend Sub New(ByVal query As SqliteDataReader)
            MyBase.New()
            _schema = query.GetSchemaTable()
            Dim table As New DataTable()
            table.Load(query)
            _rows = table.CreateDataReader()
        End Sub

        Public Overrides ReadOnly Property Depth() As Integer
            Get
                Return _rows.Depth
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount() As Integer
            Get
                Return _rows.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows() As Boolean
            Get
                Return _rows.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed() As Boolean
            Get
                Return _rows.IsClosed
            End Get
        End Property

        ''' <summary>
        ''' This comes from the in-memory table reader, which gives 0, where the framework's
        ''' OleDbDataReader gives -1 after a SELECT.
        ''' </summary>
        Public Overrides ReadOnly Property RecordsAffected() As Integer
            Get
                Return _rows.RecordsAffected
            End Get
        End Property

        Default Public Overloads Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return _rows(ordinal)
            End Get
        End Property

        Default Public Overloads Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return _rows(name)
            End Get
        End Property

        ''' <summary>
        ''' Only the in-memory rows are closed. With CommandBehavior.CloseConnection, the connection
        ''' was already closed when the SQLite reader was disposed after loading, whereas the
        ''' framework's reader closes it here.
        ''' </summary>
        Public Overrides Sub Close()
            _rows.Close()
        End Sub

        Public Overrides Function Read() As Boolean
            Return _rows.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            Return _rows.NextResult()
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Return _schema
        End Function

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return _rows.IsDBNull(ordinal)
        End Function

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Return _rows.GetValue(ordinal)
        End Function

        Public Overrides Function GetValues(ByVal values() As Object) As Integer
            Return _rows.GetValues(values)
        End Function

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return _rows.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Return _rows.GetOrdinal(name)
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return _rows.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return _rows.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return _rows.GetString(ordinal)
        End Function

        ''' <summary>
        ''' SQLite hands back its integers as Long, where Jet gave an Integer.
        ''' </summary>
        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            ' The framework's reader throws InvalidCastException for anything but an Int32.
            ' Convert.ToInt32 instead takes any convertible value, such as a Long 5 or the string
            ' "5", and throws OverflowException beyond the Int32 range.
            Return Convert.ToInt32(_rows.GetValue(ordinal))
        End Function

        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return _rows.GetBoolean(ordinal)
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return _rows.GetByte(ordinal)
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return _rows.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return _rows.GetChar(ordinal)
        End Function

        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Char, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return _rows.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As Date
            Return _rows.GetDateTime(ordinal)
        End Function

        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return _rows.GetDecimal(ordinal)
        End Function

        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return _rows.GetDouble(ordinal)
        End Function

        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return _rows.GetFloat(ordinal)
        End Function

        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return _rows.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return _rows.GetInt16(ordinal)
        End Function

        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return _rows.GetInt64(ordinal)
        End Function
    End Class
End Namespace
