Public Class Main

    '円グラフボタン
    Private Sub btnCircleGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCircleGraph.Click
        ' Hiding instead of closing keeps the main form, which ends the application when it closes.
        My.Forms.CircleGraph.Show()
        Me.Hide()
    End Sub

End Class
