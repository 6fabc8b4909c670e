''' <summary>
''' Carries the card and customer details for one payment as strings: card number, expiry month and
''' year, holder name, address, zip code, card type, verification code and e-mail. Every backing
''' field starts as String.Empty, so a property that was never set returns an empty string rather
''' than Nothing. Each property stores and returns its value unchanged, with no validation,
''' trimming, formatting or masking.
''' </summary>
Public Class CreditCardInformation
    Private creditCardNoval As String = String.Empty
    Private expMonthVal As String = String.Empty
    Private expYearVal As String = String.Empty
    Private cardHolderVal As String = String.Empty
    Private zipCodeVal As String = String.Empty
    Private addressVal As String = String.Empty
    Private cardTypeVal As String = String.Empty
    ''' <summary>
    ''' Backing field for CardVerificationCode; CustEmail below likewise backs CustomerEmailID, so
    ''' the field names do not match the property names.
    ''' </summary>
    Private CVC As String = String.Empty
    Private CustEmail As String = String.Empty

    Public Property CardVerificationCode() As String
        Get
            Return CVC
        End Get
        Set(ByVal value As String)
            CVC = value
        End Set
    End Property

    Public Property CreditCardNo() As String
        Get
            Return creditCardNoval
        End Get
        Set(ByVal value As String)
            creditCardNoval = value
        End Set
    End Property

    ''' <summary>
    ''' The month is stored exactly as given, so "7" and "07" stay different strings; nothing here
    ''' checks that ExpMonth and ExpYear together form a real date.
    ''' </summary>
    Public Property ExpMonth() As String
        Get
            Return expMonthVal
        End Get
        Set(ByVal value As String)
            expMonthVal = value
        End Set
    End Property

    Public Property ExpYear() As String
        Get
            Return expYearVal
        End Get
        Set(ByVal value As String)
            expYearVal = value
        End Set
    End Property

    Public Property CardHolderName() As String
        Get
            Return cardHolderVal
        End Get
        Set(ByVal value As String)
            cardHolderVal = value
        End Set
    End Property
    Public Property CustAddress() As String
        Get
            Return addressVal
        End Get
        Set(ByVal value As String)
            addressVal = value
        End Set
    End Property
    Public Property CustZipCode() As String
        Get
            Return zipCodeVal
        End Get
        Set(ByVal value As String)
            zipCodeVal = value
        End Set
    End Property
    ''' <summary>
    ''' Free text; no set of allowed card types is enforced here.
    ''' </summary>
    Public Property CardType() As String
        Get
            Return cardTypeVal
        End Get
        Set(ByVal value As String)
            cardTypeVal = value
        End Set
    End Property

    Public Property CustomerEmailID() As String
        Get
            Return CustEmail
        End Get
        Set(ByVal value As String)
            CustEmail = value
        End Set
    End Property

End Class
