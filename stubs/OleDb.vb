' Stand-in for System.Data.OleDb off Windows, where Jet (Microsoft.Jet.OLEDB.4.0) does not run:
' only the members that DbAccess calls, handing the work on to SQLite through Mono.Data.Sqlite.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String
        Friend Inner As SqliteConnection

        ' Opens the file that Data Source names; like Jet, fails when it is missing.
        Public Sub Open()
            ' Only the Data Source key is read here; Provider and every other key are ignored,
            ' whereas System.Data.OleDb loads the provider that the string names.
            Dim builder As New DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
            Inner = New SqliteConnection("Data Source=" & CStr(builder("Data Source")) & ";FailIfMissing=True")
            Inner.Open()
        End Sub

        ''' <summary>
        ''' Calling Close before Open throws here, because Inner is still Nothing; System.Data.OleDb
        ''' lets Close be called on a connection that is not open.
        ''' </summary>
        Public Sub Close()
            Inner.Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction With {.Inner = Inner.BeginTransaction()}
        End Function
    End Class

    Public Class OleDbTransaction
        Friend Inner As SqliteTransaction

        Public Sub Commit()
            Inner.Commit()
        End Sub

        Public Sub Rollback()
            Inner.Rollback()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend Inner As SqliteParameterCollection

        ' OLE DB binds the ? markers by position, so the name is not handed on.
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Inner.AddWithValue(Nothing, value)
        End Sub
    End Class

    Public Class OleDbCommand
        Friend Inner As SqliteCommand
        Public ReadOnly Property Parameters As OleDbParameterCollection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction)
            Inner = New SqliteCommand(sql, connection.Inner)
            If transaction IsNot Nothing Then
                Inner.Transaction = transaction.Inner
            End If
            Parameters = New OleDbParameterCollection With {.Inner = Inner.Parameters}
        End Sub

        Public Property CommandTimeout As Integer
            Get
                Return Inner.CommandTimeout
            End Get
            Set(ByVal value As Integer)
                Inner.CommandTimeout = value
            End Set
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Sub Dispose()
            Inner.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Friend Inner As SqliteDataAdapter

        Public Sub New(ByVal command As OleDbCommand)
            Inner = New SqliteDataAdapter(command.Inner)
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return Inner.Fill(dataTable)
        End Function

        Public Sub Dispose()
            Inner.Dispose()
        End Sub
    End Class

End Namespace
