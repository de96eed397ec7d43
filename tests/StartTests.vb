Imports Xunit

' Every test changes the current folder, which DbAccess reads the database from.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests

    <Fact>
    Public Sub MainButtonShowsCircleGraphAndBackReturnsToMain()
        TestDb.Create("insert into TBL_MEISAI values (2025, 1, '食費', -100), (2024, 1, '食費', -100)")
        Dim main As Main = My.Forms.Main
        main.Show()

        main.btnCircleGraph.PerformClick()
        Dim graph As CircleGraph = My.Forms.CircleGraph
        Assert.True(graph.Visible)
        Assert.False(main.Visible)
        Assert.Equal({"2024", "2025"}, graph.cmbYear.Items.Cast(Of DataRowView).Select(Function(r) r("年").ToString()))

        graph.btnBack.PerformClick()
        Assert.False(graph.Visible)
        Assert.True(main.Visible)

        main.btnCircleGraph.PerformClick()
        Assert.True(graph.Visible)

        ' Closing CircleGraph ends the program, closing Main too.
        graph.Close()
        Assert.True(main.IsDisposed)
    End Sub

End Class
