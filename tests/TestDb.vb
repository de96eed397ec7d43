Imports System.IO

' Test helper: a new kakeiboData.mdb with the schema and the given statements, in a new folder
' made current, where DbAccess.Connect looks for it on Linux.
Module TestDb

    Public Sub Create(ParamArray statements As String())
        Directory.SetCurrentDirectory(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName)
        ' SQLite takes an empty file as an empty database.
        File.WriteAllBytes("kakeiboData.mdb", {})
        Dim da As New DbAccess
        da.Connect()
        da.ExecuteNonQuery(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "kakeiboData.sql")))
        For Each sql As String In statements
            da.ExecuteNonQuery(sql)
        Next
        da.Disconnect()
    End Sub

End Module
