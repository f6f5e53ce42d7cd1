' Part of the Jet stand-in (see OleDbConnection.vb): the framework's adapter and command builder
' over the stand-in's commands, so Fill and Update work as they do on Jet.
Imports System.Data.Common

Namespace Global.System.Data.OleDb
    Public Class OleDbDataAdapter
        Inherits DbDataAdapter

        ''' <summary>
        ''' Raised before each row is sent; the command builder fills in the command there.
        ''' </summary>
        Public Event RowUpdating As EventHandler(Of RowUpdatingEventArgs)

        Public Sub New(ByVal selectCommand As OleDbCommand)
            MyBase.New()
            Me.SelectCommand = selectCommand
        End Sub

        Protected Overrides Sub OnRowUpdating(ByVal value As RowUpdatingEventArgs)
            RaiseEvent RowUpdating(Me, value)
        End Sub
    End Class

    Public Class OleDbCommandBuilder
        Inherits DbCommandBuilder

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            MyBase.New()
            DataAdapter = adapter
        End Sub

        Protected Overrides Sub ApplyParameterInfo(ByVal parameter As DbParameter, ByVal row As DataRow, ByVal statementType As StatementType, ByVal whereClause As Boolean)
        End Sub

        Protected Overloads Overrides Function GetParameterName(ByVal parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal
        End Function

        Protected Overloads Overrides Function GetParameterName(ByVal parameterName As String) As String
            Return parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(ByVal parameterOrdinal As Integer) As String
            Return "?"
        End Function

        ''' <summary>
        ''' The base class calls this with the adapter being let go, then with the new one.
        ''' </summary>
        Protected Overrides Sub SetRowUpdatingHandler(ByVal adapter As DbDataAdapter)
            Dim jetAdapter As OleDbDataAdapter = CType(adapter, OleDbDataAdapter)
            If adapter Is DataAdapter Then
                RemoveHandler jetAdapter.RowUpdating, AddressOf SupplyCommand
            Else
                AddHandler jetAdapter.RowUpdating, AddressOf SupplyCommand
            End If
        End Sub

        Private Sub SupplyCommand(ByVal sender As Object, ByVal e As RowUpdatingEventArgs)
            RowUpdatingHandler(e)
        End Sub
    End Class
End Namespace
