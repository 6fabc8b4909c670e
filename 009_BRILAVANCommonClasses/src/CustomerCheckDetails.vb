''' <summary>
''' Plain holder for the routing, account and check numbers of a customer's check.
''' </summary>
Public Class CustomerCheckDetails
    Public routingNo As String
    Public accountNo As String
    Public checkNo As String
End Class
