Imports Xunit

Public Class CircleGraphTests

    ' 2024: one expense; 2025: expenses in January, March and December, and income; 2026: income only.
    Private Shared Function ShowGraph() As CircleGraph
        ' The expected results in the tests below are worked out from these rows, so changing any
        ' of them changes those results.
        TestDb.Create("insert into TBL_MEISAI values (2024, 3, '食費', -700), (2025, 1, '食費', -3000), (2025, 3, '食費', -1500)," &
                      " (2025, 3, '住居', -6000), (2025, 12, '交通', -1500), (2025, 5, '給料', 200000), (2025, 6, '食費', 500), (2026, 4, '給料', 1000)")
        Dim graph As New CircleGraph
        graph.Show()
        Return graph
    End Function

    ' Lets the X server's pending expose events arrive and be painted.
    Private Shared Sub Settle()
        ' Ten rounds of 50 ms give pending window messages about half a second to be handled.
        For i As Integer = 1 To 10
            Threading.Thread.Sleep(50)
            Application.DoEvents()
        Next
    End Sub

    Private Shared Function ScreenColor(ByVal at As Point) As Integer
        Using shot As New Bitmap(1, 1)
            ' CopyFromScreen reads what is really displayed, so this needs a visible display, and
            ' a window on top would be read instead of the graph.
            Graphics.FromImage(shot).CopyFromScreen(at, Point.Empty, shot.Size)
            Return shot.GetPixel(0, 0).ToArgb()
        End Using
    End Function

    Private Shared Function Column(ByVal graph As CircleGraph, ByVal name As String) As String()
        ' FormattedValue is the cell text as shown, so amounts compare as strings such as "-1500",
        ' and percentages depend on the current culture, as FormatPercent does.
        Return graph.dataGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(name).FormattedValue)).ToArray()
    End Function

    <Fact>
    Public Sub YearSpanTotalsExpensesOfThatYearAndDrawsThePie()
        Using graph As CircleGraph = ShowGraph()
            ' The years are listed in ascending order, so index 1 is 2025.
            graph.cmbYear.SelectedIndex = 1
            Settle()
            graph.btnDisp.PerformClick()
            Settle()

            ' In 2025, 食費 sums -3000 + -1500 = -4500; the June 食費 of 500 and the income of 200000
            ' are left out because only amounts below zero count.
            Assert.Equal({"交通", "住居", "食費"}, Column(graph, "カテゴリー"))
            Assert.Equal({"-1500", "-6000", "-4500"}, Column(graph, "金額"))
            ' The 2025 total is -12000, so 1500 / 12000 = 0.125, 6000 / 12000 = 0.5 and 4500 /
            ' 12000 = 0.375.
            Assert.Equal({FormatPercent(0.125, 2), FormatPercent(0.5, 2), FormatPercent(0.375, 2)}, Column(graph, "colPercent"))
            Assert.Equal({Color.Cyan, Color.SpringGreen, Color.Salmon}, graph.dataGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.DefaultCellStyle.BackColor))
            Assert.True(graph.dataGrid.Width > 0)

            ' The first slice (交通, Cyan) sweeps clockwise from three o'clock; look inside it on screen.
            Dim radius As Integer = (graph.graphView.Height - 20) \ 2
            ' The point lies 3/4 radius right of and 1/4 radius below the centre assumed here;
            ' that is about 18 degrees clockwise, inside the first 45-degree slice (0.125 * 360),
            ' and about 0.79 radius out, inside the circle.
            Dim inside As Point = graph.graphView.PointToScreen(New Point(10 + radius + radius * 3 \ 4, 20 + radius + radius \ 4))
            Assert.Equal(Color.Cyan.ToArgb(), ScreenColor(inside))

            ' Still there after another window has covered it.
            Using cover As New Form With {.StartPosition = FormStartPosition.Manual, .Bounds = graph.Bounds}
                cover.Show()
                Settle()
            End Using
            ' The cover is already disposed here, so this wait lets the uncovered graph be
            ' redrawn; the second check therefore fails if the pie is painted only once.
            Settle()
            Assert.Equal(Color.Cyan.ToArgb(), ScreenColor(inside))
        End Using
    End Sub

    <Fact>
    Public Sub MonthSpanListsMonthsOfTheYearAndTotalsThatMonth()
        Using graph As CircleGraph = ShowGraph()
            graph.rbMonthSpan.Checked = True
            Assert.True(graph.cmbMonth.Visible)
            ' The form starts on 2024, whose only row is in month 3.
            Assert.Equal({"3"}, graph.cmbMonth.Items.Cast(Of DataRowView).Select(Function(r) r("月").ToString()))

            graph.cmbYear.SelectedIndex = 1
            ' Months 5 and 6 hold only income, yet they are listed, because getMonthByYear takes
            ' every row of the year; 月 is a number, so 12 sorts last.
            Assert.Equal({"1", "3", "5", "6", "12"}, graph.cmbMonth.Items.Cast(Of DataRowView).Select(Function(r) r("月").ToString()))
            ' Index 1 is month 3, whose expenses are 住居 -6000 and 食費 -1500.
            graph.cmbMonth.SelectedIndex = 1
            graph.btnDisp.PerformClick()

            Assert.Equal({"住居", "食費"}, Column(graph, "カテゴリー"))
            Assert.Equal({"-6000", "-1500"}, Column(graph, "金額"))
        End Using
    End Sub

    <Fact>
    Public Sub YearWithIncomeOnlyShowsEmptyTable()
        Using graph As CircleGraph = ShowGraph()
            ' 2026 holds only income, so filtering on amounts below zero leaves no rows.
            graph.cmbYear.SelectedIndex = 2
            graph.btnDisp.PerformClick()
            Assert.Equal(0, graph.dataGrid.Rows.Count)
        End Using
    End Sub

End Class
