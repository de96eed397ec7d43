Imports System.IO
Imports Xunit

Public Class DbAccessTests

    <Fact>
    Public Sub ExecuteSqlFillsTableAndOnBadSqlThrows()
        TestDb.Create("insert into TBL_MEISAI values (2025, 1, '食費', -300), (2025, 2, '給料', 1000), (2024, 1, '食費', -50)")
        Dim da As New DbAccess
        da.Connect()
        ' The year parameter leaves out the 2024 row, and ordering by 月 puts 食費 (month 1) before
        ' 給料 (month 2).
        Dim dt As DataTable = da.ExecuteSql("select カテゴリー, 金額 from TBL_MEISAI where 年 = ? order by 月", , {2025})
        Assert.Equal({"食費", "給料"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("カテゴリー").ToString()))
        ' CLng makes the check independent of the integer type that the provider fills the column
        ' with.
        Assert.Equal(-300L, CLng(dt.Rows(0)("金額")))

        ' Assert.Throws requires exactly Exception, not a subclass, so ExecuteSql must replace the
        ' provider's error with a plain Exception carrying this message.
        Dim ex As Exception = Assert.Throws(Of Exception)(Sub() da.ExecuteSql("select * from NO_SUCH_TABLE"))
        Assert.Equal("ExecuteSql Error", ex.Message)
        da.Disconnect()
    End Sub

    <Fact>
    Public Sub RollbackDropsAndCommitKeepsTheRowAfterReconnecting()
        TestDb.Create()
        Dim da As New DbAccess
        da.Connect()
        da.BeginTransaction()
        da.ExecuteNonQuery("insert into TBL_MEISAI values (2025, 1, '食費', -300)")
        da.RollbackTransaction()
        ' The same open connection no longer sees the row once the transaction has been rolled
        ' back.
        Assert.Equal(0, da.ExecuteSql("select * from TBL_MEISAI").Rows.Count)

        da.BeginTransaction()
        da.ExecuteNonQuery("insert into TBL_MEISAI values (2025, 1, '食費', -300)")
        da.CommitTransaction()
        da.Disconnect()
        da.Connect()
        ' The row is still there after reconnecting, so the commit reached the file and not only
        ' the open connection.
        Assert.Equal(1, da.ExecuteSql("select * from TBL_MEISAI").Rows.Count)
        da.Disconnect()
    End Sub

    <Fact>
    Public Sub ConnectWithoutDatabaseFileThrows()
        TestDb.Create()
        File.Delete("kakeiboData.mdb")
        Dim ex As Exception = Assert.Throws(Of Exception)(Sub() Call New DbAccess().Connect())
        Assert.Equal("Connect Error", ex.Message)
        ' The file stays absent, so a failed Connect must not create an empty database.
        Assert.False(File.Exists("kakeiboData.mdb"))
    End Sub

End Class
