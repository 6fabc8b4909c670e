''' <summary>
''' Plain holder for a customer's card number, security code and expiry month and year.
''' </summary>
Public Class CustomerCreditCardDetails
    Public creditCardNumber As String
    Public cvc As String
    Public expMonth As String
    Public expYear As String
End Class
