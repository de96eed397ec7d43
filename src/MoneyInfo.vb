''' <summary>
''' Pairs a category string with a Long amount, filled by the two-argument constructor or the
''' setters and read back by the getters, while the empty constructor leaves them Nothing and zero.
''' </summary>
Public Class MoneyInfo

    Private category As String
    Private money As Long

    Sub New()

    End Sub

    Sub New(ByVal category As String, ByVal money As Long)
        Me.category = category
        Me.money = money
    End Sub

    Public Function getCategory() As String
        Return category
    End Function
    Public Sub setCategory(ByVal category As String)
        Me.category = category
    End Sub

    Public Function getMoney() As Long
        Return money
    End Function
    Public Sub setMoney(ByVal money As Long)
        Me.money = money
    End Sub

End Class
