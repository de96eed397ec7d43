'円グラフ画面が読み出すデータ
Module GraphData

    '年と月から"YYYYMM"の文字列を作る(月は2桁)
    Public Function makeNowStr(ByVal year As String, ByVal month As String) As String
        ' Val reads the leading number of each text, so year "2025" and month "3" give "202503",
        ' the same value as the 年 * 100 + 月 key that getOutcomeCategTotal compares.
        Return year & Format(Val(month), "00")
    End Function

    '指定した年に明細のある月を順に取出す
    Public Function getMonthByYear(ByVal year As String) As DataTable
        Dim da As New DbAccess
        da.Connect()
        ' Val and then CInt turn the year text into an integer for the single positional ? marker;
        ' text that is not a number becomes 0.
        Dim dt As DataTable = da.ExecuteSql("select distinct 月 from TBL_MEISAI where 年 = ? order by 月", , {CInt(Val(year))})
        da.Disconnect()
        Return dt
    End Function

    '開始月から終了月まで(YYYYMM、両端を含む)の支出(金額 < 0)をカテゴリーごとに合計する
    Public Function getOutcomeCategTotal(ByVal fromMonth As String, ByVal toMonth As String) As DataTable
        ' A row for March 2025 has the key 2025 * 100 + 3 = 202503, so the span 202501 to 202512
        ' covers that whole year; rows with 金額 of zero or more are never summed.
        Dim sql As String = "select カテゴリー, Sum(TBL_MEISAI.金額) as 金額 from TBL_MEISAI" &
            " where TBL_MEISAI.金額 < 0 and 年 * 100 + 月 between ? and ?" &
            " group by カテゴリー order by カテゴリー"
        Dim da As New DbAccess
        da.Connect()
        ' The values bind to the ? markers by position, so fromMonth must come first; if the two
        ' are swapped, BETWEEN matches nothing.
        Dim dt As DataTable = da.ExecuteSql(sql, , {CInt(Val(fromMonth)), CInt(Val(toMonth))})
        da.Disconnect()
        Return dt
    End Function

End Module
