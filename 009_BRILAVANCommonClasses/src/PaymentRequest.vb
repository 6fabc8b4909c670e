Imports BRILAVAN.CommonClasses.Enumerations

''' <summary>
''' What a form asks the gateway to charge, refund or void: the amount, the QuickBooks
''' transaction it belongs to, the company and the customer (with the PayGuard token's parts).
''' A Structure: the forms fill one without New.
''' </summary>
Public Structure PaymentRequest
    Public Amount As Decimal
    Public SaleTaxAmount As Double
    Public Currency As CurrencyCodeTypes
    Public TransactionId As String
    Public TransactionCodeforvoid As String
    Public transcationobject As String
    Public companyid As String
    Public dbName As String
    Public customername As String
    Public prefix As String
    Public suffix As String
    Public TRCUpdationindex As String
    Public PoNum As String
    Public TxnMode As String
End Structure
