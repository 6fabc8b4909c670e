''' <summary>
''' Holds one reconciliation record as plain strings: transaction ID, date, authorization code,
''' batch number, invoice number, amount and status. Each property stores and returns its value
''' unchanged, with no parsing or validation. Fields start as Nothing, so a property that was never
''' set returns Nothing rather than an empty string. Amount and TranDate stay text here; any
''' conversion is up to the caller.
''' </summary>
Public Class ReconciliationTran
    Private transactionIDVal As String
    Private tranDateVal As String
    Private authCodeVal As String
    Private batchNoVal As String
    Private invoiceNoVal As String
    Private amountVal As String
    Private statusVal As String

    Public Property TransactionID() As String
        Get
            Return transactionIDVal
        End Get
        Set(ByVal value As String)
            transactionIDVal = value
        End Set
    End Property

    Public Property TranDate() As String
        Get
            Return tranDateVal
        End Get
        Set(ByVal value As String)
            tranDateVal = value
        End Set
    End Property

    Public Property AuthCode() As String
        Get
            Return authCodeVal
        End Get
        Set(ByVal value As String)
            authCodeVal = value
        End Set
    End Property

    Public Property BatchNo() As String
        Get
            Return batchNoVal
        End Get
        Set(ByVal value As String)
            batchNoVal = value
        End Set
    End Property

    Public Property InvoiceNo() As String
        Get
            Return invoiceNoVal
        End Get
        Set(ByVal value As String)
            invoiceNoVal = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a string, unlike Transaction.Amount, which is a Double.
    ''' </summary>
    Public Property Amount() As String
        Get
            Return amountVal
        End Get
        Set(ByVal value As String)
            amountVal = value
        End Set
    End Property

    Public Property Status() As String
        Get
            Return statusVal
        End Get
        Set(ByVal value As String)
            statusVal = value
        End Set
    End Property
End Class
