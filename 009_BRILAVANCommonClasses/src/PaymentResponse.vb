Imports BRILAVAN.CommonClasses.Enumerations

''' <summary>
''' The gateway's answer: its transaction id and authorization code, the result, the reason of a
''' decline and the PayGuard token of the card or account.
''' </summary>
Public Structure PaymentResponse
    Public TransactionId As String
    Public AuthorizationCode As String
    Public AVSResult As String
    Public ChargeResult As ChargeResult
    Public ErrorMsg As String
    Public PayGuard As String
End Structure
