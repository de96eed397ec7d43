' Wraps one OLE DB connection to a Jet database file kept beside the executable, plus an optional
' transaction. Every command created while that transaction is set joins it. Callers Connect, run
' queries through ExecuteSql or statements through ExecuteNonQuery, then Disconnect.
' BeginTransaction needs an open connection, and CommitTransaction or RollbackTransaction ends it.
' Most failures are rethrown as new exceptions naming the step, with the original kept as inner
' exception.
Imports System.Data.OleDb

Public Class DbAccess
    Dim _con As OleDb.OleDbConnection = Nothing
    Dim _trn As OleDb.OleDbTransaction = Nothing

    Public Sub Connect(Optional ByVal timeout As Integer = -1)
        Try
            If _con Is Nothing Then
                _con = New OleDbConnection()
                ' InStrRev gives the 1-based position of the last backslash, so the substring
                ' keeps that backslash: C:\app\x.exe yields C:\app\.
                Dim p As String = Application.ExecutablePath.Substring(0, InStrRev(Application.ExecutablePath, "\"))
                _con.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & p & "kakeiboData.mdb"
            End If
            If timeout > -1 Then
            End If
            ' Calling Connect again while already open makes Open throw, which surfaces as Connect
            ' Error.
            _con.Open()
        Catch ex As Exception
            Throw New Exception("Connect Error", ex)
        End Try

    End Sub

    Public Sub Disconnect()
        Try
            ' Without a prior Connect, _con is Nothing and this surfaces as Disconnect Error.
            _con.Close()
            _con.ConnectionString = Nothing
            _con = Nothing
        Catch ex As Exception
            Throw New Exception("Disconnect Error", ex)
        End Try
    End Sub

    ''' <summary>
    ''' On failure it throws, like the other members. values, when given, go to the ? markers of sql
    ''' in order.
    ''' </summary>
    Public Function ExecuteSql(ByVal sql As String, Optional ByVal timeout As Integer = -1, Optional ByVal values As Object() = Nothing) As DataTable
        Dim dt As New DataTable
        Try
            Dim cm As New OleDbCommand(sql, _con, _trn)
            If timeout > -1 Then
                cm.CommandTimeout = timeout
            End If
            ' A missing values array is treated as empty; OLE DB binds parameters by position, so
            ' the repeated name does not matter.
            For Each value As Object In If(values, {})
                cm.Parameters.AddWithValue("?", value)
            Next
            Dim da As New OleDbDataAdapter(cm)
            da.Fill(dt)
            da.Dispose()
            cm.Dispose()
        Catch ex As Exception
            Throw New Exception("ExecuteSql Error", ex)
        End Try
        Return dt
    End Function

    Public Function OpenSymmetricKey(ByVal key As String, ByVal pass As String) As Integer
        '--対象の対称鍵を開く
        Try
            ' Doubling ] and ' keeps the key name inside its brackets and the password inside its
            ' quotes.
            Dim sql = "OPEN SYMMETRIC KEY [" & Replace(key, "]", "]]") & "] DECRYPTION BY PASSWORD = '" & Replace(pass, "'", "''") & "'"
            Me.ExecuteNonQuery(sql)
        Catch ex As Exception
            Throw ex
        End Try
        Return 0
    End Function

    Public Function CloseSymmetricKey(ByVal key As String) As Integer
        '--対象の対称鍵を閉じる
        Try
            Dim sql = "CLOSE SYMMETRIC KEY [" & Replace(key, "]", "]]") & "]"
            Me.ExecuteNonQuery(sql)
        Catch ex As Exception
            Throw ex
        End Try
        Return 0
    End Function

    Public Function ExecuteNonQuery(ByVal sql As String, Optional ByVal timeout As Integer = -1) As Integer
        Dim ret As Integer
        Try
            Dim cm As New OleDbCommand(sql, _con, _trn)
            If timeout > -1 Then
                cm.CommandTimeout = timeout
            End If
            ' Returns the number of rows the statement affected.
            ret = cm.ExecuteNonQuery()
        Catch ex As Exception
            Throw New Exception("ExecuteNonQuery Error", ex)
        End Try
        Return ret
    End Function

    Public Sub BeginTransaction()
        Try
            ' Commands created until commit or rollback pass this transaction to OleDbCommand.
            _trn = _con.BeginTransaction()
        Catch ex As Exception
            Throw New Exception("BeginTransaction Error", ex)
        End Try
    End Sub

    Public Sub CommitTransaction()
        Try
            If Not _trn Is Nothing Then
                _trn.Commit()
            End If
        Catch ex As Exception
            Throw New Exception("CommitTransaction Error", ex)
        Finally
            ' Cleared even if Commit fails, so later commands run outside any transaction; with no
            ' transaction set this method does nothing.
            _trn = Nothing
        End Try
    End Sub

    Public Sub RollbackTransaction()
        Try
            If Not _trn Is Nothing Then
                _trn.Rollback()
            End If
        Catch ex As Exception
            Throw New Exception("RollbackTransaction Error", ex)
        Finally
            _trn = Nothing
        End Try
    End Sub

End Class
