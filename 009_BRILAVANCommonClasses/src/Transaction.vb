''' <summary>
''' Holds one payment transaction record: transaction ID, gateway prefix name, reference number,
''' transaction type and amount. It also holds the gateway's own transaction ID, two authorization
''' codes, charge result, error text, creation time and status. Each property stores and returns its
''' field unchanged, with no validation or conversion. Unset string properties return Nothing,
''' Amount returns 0, and CreatedTime returns Date.MinValue, so callers cannot tell an unset value
''' from a real one.
''' </summary>
Public Class Transaction
    Private txnIdVal As String
    Private prefixGatewayNameVal As String
    Private refNumberVal As String
    Private txnTypeVal As String
    ''' <summary>
    ''' No property reads or writes this field, so it keeps its default of Nothing.
    ''' </summary>
    Private ccTypeVal As String
    Private amountVal As Double
    Private gwTransactionIdVal As String
    Private gwAuthorizationCode1Val As String
    Private gwAuthorizationCode2Val As String
    Private chargeResultVal As String
    Private messageVal As String
    Private createdTimeVal As Date
    Private statusVal As String

    Public Property TransactionId() As String
        Get
            Return txnIdVal
        End Get
        Set(ByVal value As String)
            txnIdVal = value
        End Set
    End Property

    Public Property PrefixGatewayName() As String
        Get
            Return prefixGatewayNameVal
        End Get
        Set(ByVal value As String)
            prefixGatewayNameVal = value
        End Set
    End Property

    Public Property RefNumber() As String
        Get
            Return refNumberVal
        End Get
        Set(ByVal value As String)
            refNumberVal = value
        End Set
    End Property

    Public Property TransactionType() As String
        Get
            Return txnTypeVal
        End Get
        Set(ByVal value As String)
            txnTypeVal = value
        End Set
    End Property

    ''' <summary>
    ''' A Double, so a value such as 0.1 + 0.2 is not exactly 0.3; compare amounts with care.
    ''' </summary>
    Public Property Amount() As Double
        Get
            Return amountVal
        End Get
        Set(ByVal value As Double)
            amountVal = value
        End Set
    End Property

    Public Property GWTransactionId() As String
        Get
            Return gwTransactionIdVal
        End Get
        Set(ByVal value As String)
            gwTransactionIdVal = value
        End Set
    End Property

    ''' <summary>
    ''' Two separate gateway authorization codes are kept side by side, and nothing links either one
    ''' to TransactionId.
    ''' </summary>
    Public Property GWAuthorizationCode1() As String
        Get
            Return gwAuthorizationCode1Val
        End Get
        Set(ByVal value As String)
            gwAuthorizationCode1Val = value
        End Set
    End Property
    Public Property GWAuthorizationCode2() As String
        Get
            Return gwAuthorizationCode2Val
        End Get
        Set(ByVal value As String)
            gwAuthorizationCode2Val = value
        End Set
    End Property
    Public Property ChargeResult() As String
        Get
            Return chargeResultVal
        End Get
        Set(ByVal value As String)
            chargeResultVal = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by messageVal; the property name and the field name differ.
    ''' </summary>
    Public Property GWErrMessage() As String
        Get
            Return messageVal
        End Get
        Set(ByVal value As String)
            messageVal = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to Date.MinValue until it is set.
    ''' </summary>
    Public Property CreatedTime() As Date
        Get
            Return createdTimeVal
        End Get
        Set(ByVal value As Date)
            createdTimeVal = value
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
