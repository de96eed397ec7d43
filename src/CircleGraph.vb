' Shows category totals for one year or one month as a pie chart next to a table of the same rows.
' Load fills the year list. The display button runs the query, keeps each category's absolute
' amount in lstCategoryMoney and their sum in totalMoney, and binds the table. repaint sizes the
' square chart box and the table to the form and, once a search has run, refreshes the box. The
' box's Paint handler then draws the slices and writes each row's color and share into the table,
' indexing table rows in list order.
Imports System.Drawing.Graphics
Imports System.Data.OleDb

Public Class CircleGraph

    Private Const COLNAME_PERCENT As String = "colPercent"

    ''' <summary>
    ''' Stays False until the first search, so layout-only repaints skip drawing and drawGraph never
    ''' runs on an empty result.
    ''' </summary>
    Private searched As Boolean = False
    ''' <summary>
    ''' Sum of the absolute category amounts, used as the denominator for every slice angle and
    ''' percentage.
    ''' </summary>
    Private totalMoney As Long
    Private lstCategoryMoney As New ArrayList

    ''' <summary>
    ''' Slice and row colors are taken in this order; the sixteenth category wraps back to the first
    ''' color.
    ''' </summary>
    Private ReadOnly ColorOrder As Color() = {Color.Cyan, Color.SpringGreen, Color.Salmon, Color.Orange, Color.BlueViolet, Color.Sienna, Color.SlateGray, Color.Blue, Color.OliveDrab, Color.PaleVioletRed, Color.Gold, Color.Chocolate, Color.DarkGray, Color.DodgerBlue, Color.DarkViolet}

    'formが閉じられたときの処理
    Private Sub CircleGraph_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Ends the whole application, since the main form is only hidden while this one is shown.
        Application.Exit()
    End Sub
    'formが読み込まれる際の処理
    Private Sub CircleGraph_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        'まずは年コンボボックスをセット
        Dim SelectYearSql As String = "select distinct 年 from TBL_MEISAI order by 年"
        ' A fresh connection is opened for this one query and closed right after binding.
        Dim da As New DbAccess
        da.Connect()
        Dim dt As DataTable = da.ExecuteSql(SelectYearSql)
        cmbYear.DataSource = dt
        cmbYear.DisplayMember = "年"
        da.Disconnect()

    End Sub

    '表示ボタンがクリックされたときの処理
    Private Sub btnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisp.Click
        ' The pie is drawn only once this flag is set, so resizing before the first search only
        ' lays out the controls.
        searched = True
        ' Reset so a second search does not add to the previous totals.
        lstCategoryMoney.Clear()
        totalMoney = 0

        'dbにつなぎ、情報を取出してくる
        'fromMonth,toMonthが開始月、終了月
        Dim dt As DataTable
        Dim fromMonth, toMonth As String
        ' Year mode spans the year text followed by 01 through 12; month mode passes the same
        ' value as both ends, so only that month is summed.
        If rbYearSpan.Checked Then
            fromMonth = cmbYear.Text & "01"
            toMonth = cmbYear.Text & "12"
        Else
            fromMonth = makeNowStr(cmbYear.Text, cmbMonth.Text)
            toMonth = makeNowStr(cmbYear.Text, cmbMonth.Text)
        End If
        dt = getOutcomeCategTotal(fromMonth, toMonth)

        'datagridにセット
        'ついでに円の割合も作っておく
        Dim oMoneyInfo As MoneyInfo
        Dim money As Long
        For Each dr As DataRow In dt.Rows
            money = dr("金額")
            ' Negative amounts are flipped so every slice has a non-negative size, for example
            ' -1200 becomes 1200.
            If money < 0 Then
                money = -1 * money
            End If
            oMoneyInfo = New MoneyInfo(dr("カテゴリー"), money)
            lstCategoryMoney.Add(oMoneyInfo)
            totalMoney = totalMoney + money
        Next

        ' Clearing first drops the percent column from an earlier search; it is added back after
        ' binding, so it always comes last.
        dataGrid.Columns.Clear()
        dataGrid.DataSource = dt
        For Each col As DataGridViewColumn In dataGrid.Columns
            ' Sorting is blocked because drawGraph pairs table rows with list entries by position.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        dataGrid.Columns.Add(COLNAME_PERCENT, "割合")


        repaint()

    End Sub

    '年コンボボックスが変更されたときの処理
    Private Sub cmbYear_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbYear.SelectedValueChanged
        If rbMonthSpan.Checked Then
            setMonth()
        End If
    End Sub
    '月間ボタンの状態が変更されたときの処理
    Private Sub rbMonthSpan_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMonthSpan.CheckedChanged
        If rbMonthSpan.Checked Then
            cmbMonth.Visible = True
            lblMonth.Visible = True
            setMonth()
        Else
            cmbMonth.Visible = False
            lblMonth.Visible = False
        End If
    End Sub

    'フォームの最高サイズが変更された時の処理
    Private Sub CircleGraph_MaximumSizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MaximumSizeChanged
        repaint()
    End Sub

    'フォームのサイズが変更された時の処理
    Private Sub CircleGraph_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        repaint()
    End Sub

    '月コンボボックスに値をセット
    Private Sub setMonth()
        ' The month list depends on the selected year, so it is reloaded whenever the year or span
        ' mode changes.
        Dim dt As DataTable = getMonthByYear(cmbYear.Text)
        cmbMonth.DataSource = dt
        cmbMonth.DisplayMember = "月"
    End Sub
    'グラフ下地
    Private Sub drawBase(ByVal g As Graphics)
    End Sub
    'グラフ描写
    Private Sub drawGraph(ByVal g As Graphics)
        Dim sb As New SolidBrush(Color.Black)
        ' The diameter is the smaller of the box's height and width, less a 20 pixel margin.
        Dim size As Integer = graphView.Height - 20
        Dim startAngle As Single = 0
        Dim sweepAngle As Single = 0
        Dim colorPos As Integer = 0
        Dim gridPos As Integer = 0

        If size > (graphView.Width - 20) Then
            size = graphView.Width - 20
        End If

        'ひとつずつ描写
        For Each oMoneyInfo As MoneyInfo In lstCategoryMoney
            sb.Color = ColorOrder(colorPos)

            ' Example: amounts 300 and 100 give a total of 400, so the sweeps are 270 and 90
            ' degrees, each starting where the previous one ended.
            sweepAngle = CSng(360 * oMoneyInfo.getMoney / totalMoney)
            g.FillPie(sb, 10.0F, 20.0F, size, size, startAngle, sweepAngle)
            dataGrid.Rows(gridPos).DefaultCellStyle.BackColor = ColorOrder(colorPos)
            ' Two decimals, so a share of 0.75 is shown as 75.00%.
            dataGrid.Rows(gridPos).Cells(COLNAME_PERCENT).Value = FormatPercent(oMoneyInfo.getMoney / totalMoney, 2)
            gridPos = gridPos + 1

            startAngle = startAngle + sweepAngle
            colorPos += 1
            If colorPos >= ColorOrder.Length Then
                colorPos = 0
            End If
        Next
        sb.Dispose()
    End Sub
    Private Sub repaint()
        ' Example: a 900 by 600 form gives a 570 by 470 box, which is then cut to a 470 by 470
        ' square.
        graphView.Width = Me.Width - 330
        graphView.Height = Me.Height - 130
        If graphView.Width < graphView.Height Then
            graphView.Height = graphView.Width
        Else
            graphView.Width = graphView.Height
        End If
        dataGrid.Location = New Point(graphView.Location.X + graphView.Width + 20, graphView.Location.Y)
        dataGrid.Height = graphView.Height
        dataGrid.Width = Me.Width - dataGrid.Location.X - 20
        ' Summed here, as Mono's GetColumnsWidth returns 0.
        Dim columnsWidth As Integer = dataGrid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Sum(Function(c) c.Width)
        ' The table shrinks to the width of its visible columns when they need less room than is
        ' available.
        If columnsWidth < dataGrid.Width Then
            dataGrid.Width = columnsWidth
        End If

        If Not searched Then
            Exit Sub
        End If

        ' The pie is drawn by graphView's Paint handler, so it is drawn again whenever the box is
        ' painted, after a resize or after being covered. Refresh paints it at once, so drawGraph
        ' fills in the table's shares and colors before the table is painted.
        graphView.Refresh()
    End Sub

    'グラフ領域が描画されるときの処理
    Private Sub graphView_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles graphView.Paint
        If searched Then
            drawBase(e.Graphics)
            drawGraph(e.Graphics)
        End If
    End Sub

    '戻るボタン
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        My.Forms.Main.Show()
        Me.Hide()
    End Sub

    'データグリッドで選択が変更されたとき
    Private Sub dataGrid_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dataGrid.SelectionChanged
        ' Selection is cleared at once so the highlight never hides the slice colors on the rows.
        dataGrid.ClearSelection()
    End Sub

End Class
