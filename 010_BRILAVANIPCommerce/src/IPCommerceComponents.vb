Imports System.IO
Imports System.Xml
Imports System.Data.OleDb
Imports SecurePayments.Schema.Messaging.Service.BankCard.BCPDom
Imports SecurePayments.Schema.Messaging.Service.ElectronicChecking.ECKDom
Imports SecurePayments.Schema.Messaging.Service.ElectronicChecking.AutomatedClearingHouse
Imports SecurePayments.Schema.Messaging.Service.BankCard.Credit
Imports SecurePayments.Schema.Messaging.Service.BankCard
Imports SecurePayments.Schema.Messaging.Service.ElectronicChecking
Imports SecurePayments.Schema.Messaging.Service.PTLSDom
Imports BRILAVAN.CommonClasses
Imports CTAExpressLane
Imports CTAExpressLane.TransactionProcessing
Imports CTAExpressLane.AuthenticationAndSetup
Imports CTAExpressLane.CommonConfiguration
Imports SecurePayments.Framework
Imports SecurePayments.Framework.Configuration
Imports SecurePayments.Framework.Persistence
Imports SecurePayments.Framework.Security
Imports System.ComponentModel
Imports BRILAVAN.CommonClasses.Enumerations
Imports System.Windows.Forms
Imports System.Reflection
Imports System.Data
Imports Interop.QBFC8
Imports CTAExpressLane.Common
''' <summary>
''' Implements the IPayment contract on top of the SecurePayments framework. Initialize stores the
''' PaymentComponent settings. While the shared PaymentSolution is missing or Offline, it also runs
''' logon, socket setup and any password change or master-key rotation. Callers then set card, bank
''' and payer properties and call Sale, Refund or VoidTransaction. Each of these needs an Online
''' solution, rewrites common configuration, calls a transaction processor and lets showResult turn
''' the shared result arguments into a PaymentResponse. Approved sales and refunds are uploaded as
''' one-row DataSets through the online web service, and voids update stored records through the
''' service manager.
''' </summary>
Public Class IPCommerceComponents
    Implements BRILAVAN.CommonClasses.IPayment
    ''' <summary>
    ''' Merchant, login, device and sequence settings handed in by Initialize. Sale, Refund,
    ''' VoidTransaction, SaveCommonConfigData and the logon helpers all read it, so Initialize must
    ''' run before any of them. Until then, each member access on it throws into that method's
    ''' catch.
    ''' </summary>
    Private _paymentComponent As PaymentComponent
    ''' <summary>
    ''' Card brand as text. GetCardtype matches it against the IPCommerceCardTypes member names, and
    ''' the full-card sale path passes it to ValidationProcess.GetPaymentTypeLetter for the prefix
    ''' of the stored masked number. It has no initializer, so it is Nothing until set.
    ''' </summary>
    Private _ipCommerceCadtype As String
    Private baRoutingNumberVal As String = String.Empty
    Private bankAccountNameVal As String = String.Empty
    Private RecordTypeVal As String = String.Empty
    Private bankAccountNumberVal As String = String.Empty
    Private bankAccountTypeVal As String = String.Empty
    Private bankNameVal As String = String.Empty
    Private creditCardNumberVal As String = String.Empty
    ''' <summary>
    ''' Backing field for CreditCardType. RefundProcess reads it directly to choose the card-type
    ''' prefix for the masked number it stores, while the sale path uses IPcommerceCardType instead.
    ''' </summary>
    Private creditCardTypeVal As CreditCardTypes = Nothing
    Private cardHolderNameVal As String = String.Empty
    Private payerCountryCodeVal As CountryCodeTypes
    Private paymentModeVal As PaymentMode
    Private creditCardVerificationNumberVal As String = String.Empty
    Private descriptionVal As String = String.Empty
    Private dobVal As String = String.Empty
    Private dlNumberVal As String = String.Empty
    Private dlStateVal As String = String.Empty
    Private eCheckTypeVal As String = String.Empty
    Private expMonthVal As String = String.Empty
    Private expExpVal As String = String.Empty
    Private expYearVal As String = String.Empty
    Private invoiceNumberVal As String = String.Empty
    Private organizationTypeVal As String = String.Empty
    Private payerIDVal As String = String.Empty
    Private payerCityVal As String = String.Empty
    Private payerCompanyVal As String = String.Empty
    Private payerCountryVal As String = String.Empty
    Private payerEMailVal As String = String.Empty
    Private payerFirstNameVal As String = String.Empty
    Private payerIPAddressVal As String = String.Empty
    Private payerLastNameVal As String = String.Empty
    Private payerPhoneVal As String = String.Empty
    Private payerPostalCodeVal As String = String.Empty
    Private payerStateVal As String = String.Empty
    Private payerStreet1Val As String = String.Empty
    Private payerStreet2Val As String = String.Empty
    Private reconciliationFromDateVal As String = String.Empty
    Private reconciliationToDateVal As String = String.Empty
    Private taxIDVal As String = String.Empty
    ''' <summary>
    ''' trcVal holds a stored card token and trcValues is the flag that chooses it. When TRCValue is
    ''' True, Process and RefundProcess send TRC as paymentData.Token in place of the card number
    ''' and expiry.
    ''' </summary>
    Private trcVal As String = String.Empty
    Private trcValues As Boolean = False
    Private track1Val As String = String.Empty
    Private track2Val As String = String.Empty
    Private SSNValue As String = String.Empty
    Private isEmailReceiptRequired As Boolean = False
    Private cardPresentVal As Boolean = False
    Private SwipedDataVal As String = String.Empty
    Private CheckNumberVal As String = String.Empty
    ''' <summary>
    ''' Name and address fields behind the payer properties. Only the ACH branch of Process reads
    ''' them into ACHPaymentData, and it calls ToString on each, so they start as String.Empty
    ''' rather than Nothing.
    ''' </summary>
    Dim First_name As String = String.Empty
    Dim Last_name As String = String.Empty
    Dim Middle_name As String = String.Empty
    Dim _Addr1 As String = String.Empty
    Dim _Addr2 As String = String.Empty
    Dim _city As String = String.Empty
    ''' <summary>
    ''' No initializer, so the country property returns Nothing until a caller assigns it.
    ''' </summary>
    Dim _Country As String
    Dim postal_code As String
    Dim state As String
    Dim _phone As String = String.Empty
    Dim _file As FileInfo
    Dim dt As New DataTable
    Dim credit As String = "Credit.Xml"
    ''' <summary>
    ''' Fixed codes sent as CntryCode and LangInd in merchant data, in the merchant address and as
    ''' defaults for required common-configuration nodes. They are class constants here and are not
    ''' read from PaymentComponent.
    ''' </summary>
    Dim CountryCode As Integer = 234
    Dim LanguageCode As Integer = 127
    Dim socketlocation As Integer = 2
    Dim socketcap As Integer = 1
    Dim TermAttended As Integer = 2
    Dim tokencap As Integer = 2
    ''' <summary>
    ''' Written only as the default for a required CurrencyCode node in SaveCommonConfigData,
    ''' converted to text on assignment.
    ''' </summary>
    Dim currencycode As Integer = 4
    Dim sigcaptured As String = "False"
    Dim posentrymode As Integer = 6
    Dim entrymode As Integer = 4
    Dim socketcapvalue As Integer = 2
    Dim posentrymodevalue As Integer = 2
    Dim pin_cap As Integer = 3
    ''' <summary>
    ''' Suffix for the socket transaction id of a void. VoidTransaction fills it from the shared
    ''' PaymentComponent.sequenceNumber, or from a fixed fallback string when that is empty.
    ''' </summary>
    Dim txn_no As String
    Private fisoftonlinepayment As New Global.BRILAVAN.CommonClasses.fisoftonlinepayment.ChargingService
    Private cardreaderstatus As String
    ''' <summary>
    ''' AppName and SoftwareVer come from these two fields. They go into the socket data that
    ''' SaveCommonConfigData saves before every sale, refund and void.
    ''' </summary>
    Private applicationname As String = "Acme"
    Private version As String = "1.0.0.4"
    Public Shared _applicationstatus As PaymentSolutionStatus
    ''' <summary>
    ''' File name, looked up beside the executing assembly, holding the date of the last master-key
    ''' rotation. RotateKey reads it to decide whether to rotate and rewrites it after rotating.
    ''' </summary>
    Dim RotateKeyDate As String = "KeyRotator.ini"
    Public Shared updatestatus As Boolean
    ''' <summary>
    ''' Marker placed between the original transaction id and txn_no when VoidTransaction builds the
    ''' socket transaction id of a void.
    ''' </summary>
    Dim Txncode As String = "VD"
    ''' <summary>
    ''' Web service proxy used for the server clock and for uploading approved sales and refunds.
    ''' Its Url is set in the constructor from IPaddress.ini or from a fixed fallback host.
    ''' </summary>
    Private onlineservice As New fisoftonlineservice.Service
    ''' <summary>
    ''' Service facade for stored-record work. It backs the settings persistence handlers, password
    ''' updates, sales fetches for voids, void status updates and token lookup by customer name.
    ''' </summary>
    Private _servicemanager As New Servicemanager
#Region "Properties Implementation"
    ''' <summary>
    ''' String view over creditCardTypeVal. RefundProcess reads the backing field to pick the prefix
    ''' of the stored masked card number.
    ''' </summary>
    Public Property CreditCardType() As String Implements BRILAVAN.CommonClasses.IPayment.CreditCardType
        Get
            Return creditCardTypeVal
        End Get
        Set(ByVal value As String)
            creditCardTypeVal = value
        End Set
    End Property

    ''' <summary>
    ''' Sent as ACHPaymentData.CheckNumber in the ACH sale branch. Process calls ToString on it, so
    ''' assigning Nothing before an ACH sale makes that sale end Declined through the outer catch.
    ''' </summary>
    Public Property CheckNumber() As String Implements BRILAVAN.CommonClasses.IPayment.CheckNumber
        Get
            Return CheckNumberVal
        End Get
        Set(ByVal value As String)
            CheckNumberVal = value
        End Set
    End Property

    Public Property RecordType() As String Implements BRILAVAN.CommonClasses.IPayment.RecordType
        Get
            Return RecordTypeVal
        End Get
        Set(ByVal value As String)
            RecordTypeVal = value
        End Set
    End Property


    ''' <summary>
    ''' A non-empty value is sent as CVData together with the Present indicator in both the sale and
    ''' refund card paths. An empty string leaves both fields unset.
    ''' IsCreditCardVerificationNumberRequired reports True.
    ''' </summary>
    Public Property CreditCardVerificationNumber() As String Implements BRILAVAN.CommonClasses.IPayment.CreditCardVerificationNumber
        Get
            Return creditCardVerificationNumberVal
        End Get
        Set(ByVal Value As String)
            creditCardVerificationNumberVal = Value

        End Set
    End Property

    ''' <summary>
    ''' Written to column 6 of the uploaded row for full-card sales and refunds. Token transactions
    ''' store "PayGuard-" plus TRC there instead.
    ''' </summary>
    Public Property CardHolderName() As String Implements BRILAVAN.CommonClasses.IPayment.CardHolderName
        Get
            Return cardHolderNameVal
        End Get
        Set(ByVal Value As String)
            cardHolderNameVal = Value
        End Set

    End Property

    ''' <summary>
    ''' Sent as the PAN. Process and RefundProcess also take its last three characters for the
    ''' stored masked value. A value shorter than three characters therefore throws in Substring,
    ''' and the call returns Declined with that exception's message.
    ''' </summary>
    Public Property CreditCardNumber() As String Implements BRILAVAN.CommonClasses.IPayment.CreditCardNumber
        Get
            Return creditCardNumberVal
        End Get
        Set(ByVal Value As String)
            creditCardNumberVal = Value
        End Set

    End Property

    ''' <summary>
    ''' Returns Nothing and ignores any assigned value.
    ''' </summary>
    Public Property Description() As String Implements BRILAVAN.CommonClasses.IPayment.Description
        Get
            Return Nothing
        End Get

        Set(ByVal Value As String)
        End Set
    End Property


    ''' <summary>
    ''' This getter has no Return, so it yields Nothing, and the setter keeps nothing. The same
    ''' holds for every other property below whose accessors have empty bodies.
    ''' </summary>
    Public Property DLDOB() As String Implements BRILAVAN.CommonClasses.IPayment.DLDOB
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Property DLNumber() As String Implements BRILAVAN.CommonClasses.IPayment.DLNumber
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Property DLState() As String Implements BRILAVAN.CommonClasses.IPayment.DLState
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Property ECheckType() As String Implements BRILAVAN.CommonClasses.IPayment.ECheckType
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property
    Private Sub EpayStatusDelegates(ByVal done As Boolean, ByVal status As String)

    End Sub

    ''' <summary>
    ''' Process and RefundProcess pad a one-character month back into this property, e.g. "7"
    ''' becomes "07". Reading it after a card call therefore shows the padded value, and a second
    ''' call leaves "07" as is.
    ''' </summary>
    Public Property ExpMonth() As String Implements BRILAVAN.CommonClasses.IPayment.expmonth
        Get
            Return expMonthVal
        End Get
        Set(ByVal Value As String)
            expMonthVal = Value
        End Set

    End Property

    ''' <summary>
    ''' Joined after the month as the expiration, e.g. "07" and "29" give "0729". A year longer than
    ''' two characters keeps only its last two characters in the masked value, while the expiration
    ''' still sends it whole.
    ''' </summary>
    Public Property ExpYear() As String Implements BRILAVAN.CommonClasses.IPayment.expyear
        Get
            Return expYearVal
        End Get
        Set(ByVal Value As String)
            expYearVal = Value
        End Set

    End Property

    Public Property CardPresent() As Boolean Implements BRILAVAN.CommonClasses.IPayment.CardPresent
        Get

        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Kept only in invoiceNumberVal. IsInvoiceNumberRequired reports False, and the sale and
    ''' refund paths here do not send it.
    ''' </summary>
    Public Property InvoiceNumber() As String Implements BRILAVAN.CommonClasses.IPayment.InvoiceNumber
        Get
            Return invoiceNumberVal
        End Get
        Set(ByVal Value As String)
            invoiceNumberVal = Value
        End Set

    End Property

    ''' <summary>
    ''' Getters without a Return yield False. As a result every Is...Required flag in this class
    ''' reads False except the verification number, which returns True, and the invoice number,
    ''' which returns False explicitly.
    ''' </summary>
    Public ReadOnly Property IsBankAccountNameRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsBankAccountNameRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsBankAccountNumberRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsBankAccountNumberRequired
        Get

        End Get
    End Property


    Public ReadOnly Property IsBankAccountTypeRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsBankAccountTypeRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsBankNameRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsBankNameRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsBARoutingNumbeRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsBARoutingNumbeRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsBatchStatusRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsBatchStatusRequired
        Get

        End Get


    End Property

    Public ReadOnly Property IsCloseBatchRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsCloseBatchRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsCreditCardNumberRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsCreditCardNumberRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsCreditCardTypeRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsCreditCardTypeRequired
        Get

        End Get


    End Property


    Public ReadOnly Property IsCreditCardVerificationNumberRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsCreditCardVerificationNumberRequired
        Get
            Return True
        End Get

    End Property

    Public ReadOnly Property IsDLDOBRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsDLDOBRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsDLNumberRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsDLNumberRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsDLStateRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsDLStateRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsECheckTypeRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsECheckTypeRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsExpMonthRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsExpMonthRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsExpYearRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsExpYearRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsInvoiceNumberRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsInvoiceNumberRequired
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsOrganizationTypeRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsOrganizationTypeRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsPayerCityRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerCityRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsPayerComapnyRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerComapnyRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsPayerCountryRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerCountryRequired
        Get

        End Get
    End Property

    Public Property IsPayerEMailRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerEMailRequired
        Get

        End Get
        Set(ByVal Value As Boolean)
        End Set
    End Property

    Public ReadOnly Property IsPayerFirstNameRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerFirstNameRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsPayerIPAddressRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerIPAddressRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsPayerLastNameRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerLastNameRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsPayerPhoneRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerPhoneRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsPayerPostalCodeRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerPostalCodeRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsPayerStateRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerStateRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsPayerStreet1Required() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerStreet1Required
        Get

        End Get
    End Property

    Public ReadOnly Property IsPayerStreet2Required() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerStreet2Required
        Get

        End Get
    End Property

    Public ReadOnly Property IsReconciliationRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsReconciliationRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsTaxIDRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsTaxIDRequired
        Get

        End Get
    End Property

    Public ReadOnly Property IsTRCRequired() As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsTRCRequired
        Get

        End Get
    End Property

    Public Property OrganizationType() As String Implements BRILAVAN.CommonClasses.IPayment.OrganizationType
        Get

        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    Public Property PayerCity() As String Implements BRILAVAN.CommonClasses.IPayment.PayerCity
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Property PayerCompany() As String Implements BRILAVAN.CommonClasses.IPayment.PayerCompany
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Property PayerCountry() As String Implements BRILAVAN.CommonClasses.IPayment.PayerCountry
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Property PayerCountryCode() As CountryCodeTypes Implements BRILAVAN.CommonClasses.IPayment.PayerCountryCode
        Get

        End Get
        Set(ByVal Value As CountryCodeTypes)

        End Set
    End Property

    Public Property PayerEMail() As String Implements BRILAVAN.CommonClasses.IPayment.PayerEMail
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    ''' <summary>
    ''' Backed by First_name, which the ACH branch sends as the payer's first name. Process calls
    ''' ToString on it, so Nothing here makes an ACH sale end Declined.
    ''' </summary>
    Public Property PayerFirstName() As String Implements BRILAVAN.CommonClasses.IPayment.PayerFirstName
        Get
            Return First_name
        End Get
        Set(ByVal value As String)
            First_name = value
        End Set

    End Property
    Public Property PayerID() As String Implements BRILAVAN.CommonClasses.IPayment.PayerID
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Property PayerIPAddress() As String Implements BRILAVAN.CommonClasses.IPayment.PayerIPAddress
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Property PayerLastName() As String Implements BRILAVAN.CommonClasses.IPayment.PayerLastName
        Get
            Return Last_name
        End Get
        Set(ByVal value As String)
            Last_name = value
        End Set

    End Property

    ''' <summary>
    ''' Sent as ContactInfo.Telephone on ACH sales.
    ''' </summary>
    Public Property PayerPhone() As String Implements BRILAVAN.CommonClasses.IPayment.PayerPhone
        Get
            Return _phone
        End Get
        Set(ByVal value As String)

            _phone = value

        End Set

    End Property

    ''' <summary>
    ''' The ACH branch sends this twice, as ach_payment.PostalCode and as Address.PostalCode.
    ''' </summary>
    Public Property PayerPostalCode() As String Implements BRILAVAN.CommonClasses.IPayment.PayerPostalCode
        Get
            Return payerPostalCodeVal
        End Get
        Set(ByVal Value As String)
            payerPostalCodeVal = Value
        End Set

    End Property

    ''' <summary>
    ''' Sent as Address.State on ACH sales.
    ''' </summary>
    Public Property PayerState() As String Implements BRILAVAN.CommonClasses.IPayment.PayerState
        Get
            Return payerStateVal
        End Get
        Set(ByVal Value As String)
            payerStateVal = Value
        End Set

    End Property

    Public Property PayerStreet1() As String Implements BRILAVAN.CommonClasses.IPayment.PayerStreet1
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Property PayerStreet2() As String Implements BRILAVAN.CommonClasses.IPayment.PayerStreet2
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property
    ''' <summary>
    ''' Chooses the branch in Process. Credit and CreditCard take the card path, and EFT and ECheck
    ''' take the ACH path.
    ''' </summary>
    Public Property PaymentMode() As PaymentMode Implements BRILAVAN.CommonClasses.IPayment.PaymentMode
        Get
            Return paymentModeVal
        End Get
        Set(ByVal value As PaymentMode)
            paymentModeVal = value
        End Set
    End Property
    Public Property SSN() As String Implements BRILAVAN.CommonClasses.IPayment.SSN
        Get
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Property SwipedData() As String Implements BRILAVAN.CommonClasses.IPayment.SwipedData
        Get
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Property TaxID() As String Implements BRILAVAN.CommonClasses.IPayment.TaxID
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Property Track1() As String Implements BRILAVAN.CommonClasses.IPayment.Track1
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Property Track2() As String Implements BRILAVAN.CommonClasses.IPayment.Track2
        Get

        End Get
        Set(ByVal value As String)


        End Set
    End Property
    Public Event EpayStatusEvent As BRILAVAN.CommonClasses.IPayment.EpayStatusDelegates Implements BRILAVAN.CommonClasses.IPayment.EpayStatusEvent

    ''' <summary>
    ''' Card token. With TRCValue True it is sent as paymentData.Token, and the uploaded row records
    ''' "PayGuard-" &amp; TRC in column 6.
    ''' </summary>
    Public Property TRC() As String Implements BRILAVAN.CommonClasses.IPayment.TRC
        Get
            Return trcVal
        End Get
        Set(ByVal Value As String)
            trcVal = Value
        End Set
    End Property
    ''' <summary>
    ''' False selects the full-card path in Process and RefundProcess, and True selects the token
    ''' path. The ACH branch does not look at it.
    ''' </summary>
    Public Property TRCValue() As Boolean Implements BRILAVAN.CommonClasses.IPayment.TRCValue
        Get
            Return trcValues
        End Get
        Set(ByVal value As Boolean)
            trcValues = value
        End Set
    End Property
    Public Property BankAccountName() As String Implements BRILAVAN.CommonClasses.IPayment.BankAccountName
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property
    ''' <summary>
    ''' Backing fields for the ACH account and routing properties. They start as String.Empty, so
    ''' the ToString calls in the ACH branch succeed when a caller never set them.
    ''' </summary>
    Dim BAnk_accountnumber As String = String.Empty
    Dim Chek_cnumber As String = String.Empty
    Dim Bank_routingnumber As String = String.Empty
    ''' <summary>
    ''' Sent as the ACH account number and also written as-is into column 6 of the uploaded ACH row.
    ''' </summary>
    Public Property BankAccountNumber() As String Implements BRILAVAN.CommonClasses.IPayment.BankAccountNumber
        Get
            Return BAnk_accountnumber
        End Get
        Set(ByVal value As String)

            BAnk_accountnumber = value
        End Set
    End Property
    Public Property BankAccountType() As String Implements BRILAVAN.CommonClasses.IPayment.BankAccountType
        Get

        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Property BankName() As String Implements BRILAVAN.CommonClasses.IPayment.BankName
        Get

        End Get
        Set(ByVal Value As String)

        End Set

    End Property

    ''' <summary>
    ''' Read by GetCardtype in both card paths and, in the sale path only, passed to
    ''' GetPaymentTypeLetter.
    ''' </summary>
    Public Property IPcommerceCardType() As String Implements BRILAVAN.CommonClasses.IPayment.IPcommerceCardType
        Get
            Return _ipCommerceCadtype
        End Get
        Set(ByVal value As String)
            _ipCommerceCadtype = value
        End Set
    End Property
    ''' <summary>
    ''' Sent as ACHPaymentData.RoutingNumber.
    ''' </summary>
    Public Property BARoutingNumber() As String Implements BRILAVAN.CommonClasses.IPayment.BARoutingNumber
        Get
            Return Bank_routingnumber
        End Get
        Set(ByVal Value As String)
            Bank_routingnumber = Value
        End Set
    End Property
    ''' <summary>
    ''' Sent as the payer's middle name on ACH sales.
    ''' </summary>
    Public Property Payermiddlename() As String Implements BRILAVAN.CommonClasses.IPayment.Payermiddlename
        Get
            Return Middle_name
        End Get
        Set(ByVal value As String)
            Middle_name = value

        End Set
    End Property
    ''' <summary>
    ''' Sent as Address.Addr1 on ACH sales, and addr2 below as Addr2.
    ''' </summary>
    Property addr1() As String Implements BRILAVAN.CommonClasses.IPayment.addr1
        Get
            Return _Addr1
        End Get
        Set(ByVal value As String)
            _Addr1 = value
        End Set
    End Property
    Property addr2() As String Implements BRILAVAN.CommonClasses.IPayment.addr2
        Get
            Return _Addr2
        End Get
        Set(ByVal value As String)
            _Addr2 = value
        End Set
    End Property
    ''' <summary>
    ''' Sent as Address.City on ACH sales.
    ''' </summary>
    Public Property city() As String Implements BRILAVAN.CommonClasses.IPayment.city
        Get
            Return _city
        End Get
        Set(ByVal value As String)
            _city = value
        End Set

    End Property
    ''' <summary>
    ''' Stored only. The ACH address country is taken from the fixed CountryCode field, not from
    ''' this property.
    ''' </summary>
    Public Property country() As String Implements BRILAVAN.CommonClasses.IPayment.country
        Get
            Return _Country
        End Get
        Set(ByVal value As String)
            _Country = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Builds the online service URL from IPaddress.ini beside the executing assembly. If the file
    ''' is missing, ipaddress stays Nothing; if it is blank, the text is white space. Either case
    ''' makes the check below throw, and the catch then substitutes the fixed fallback host.
    ''' </summary>
    Public Sub New()
        Dim ipaddress As String
        Dim ipaddress_file As String = "IPaddress.ini"
        ' The assembly's own folder, not the working directory, decides where IPaddress.ini is
        ' looked for.
        Dim exeFile As New FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Dim filePath As String
        filePath = exeFile.Directory.FullName + "\" + ipaddress_file
        If File.Exists(filePath) Then
            Dim reader As New StreamReader(filePath)
            ipaddress = reader.ReadToEnd
        End If
        Try
            If String.IsNullOrWhiteSpace(ipaddress) Then Throw New InvalidOperationException("IP address not found")
            ' Trim removes surrounding white space, such as the trailing newline that ReadToEnd
            ' keeps, before the host is placed into the URL template.
            onlineservice.Url = "http://<IP>/AcmeOnLineServicenew/Service.asmx".Replace("<IP>", ipaddress.Trim())
        Catch ex As Exception
            onlineservice.Url = "http://<IP>/AcmeOnLineServicenew/Service.asmx".Replace("<IP>", "203.0.113.10")
        End Try

    End Sub

#Region "Private Methods"

    Private __IPPFSocketID As String = ""

    ''' <summary>
    ''' Handed to every SetupProcessor.Logon call and passed on to ChangePassword and
    ''' MasterKeyRotation.
    ''' </summary>
    Private _numDaysKey As Integer
    Private _numDaysPassword As Integer

    Private blnChangeAdminPassword As Boolean = False
    ''' <summary>
    ''' Transaction class chosen in SaveCommonConfigData and used to fetch and save its common
    ''' configuration.
    ''' </summary>
    Private txnClass As String
    ''' <summary>
    ''' Builds the application definition and the nine expected transaction pairs, creates
    ''' persistence handlers keyed by the component's IPPF socket id, and creates a PaymentSolution.
    ''' For the first user it logs in as admin and either adds the non-admin user or switches to it.
    ''' Otherwise it logs in as the non-admin user directly. SocketConfig runs after either path. A
    ''' lockout shows a message box and returns; other errors are only logged.
    ''' </summary>
    Private Sub LogOnProcess()
        Try
            ' The same Name is passed to SetupProcessor.IsFirstUser and to GetOfflineSession
            ' during key rotation, so both lookups depend on it staying unchanged.
            _applicationDefinition.Name = "Acme Merchant Edition SP"
            _applicationDefinition.Description = "Acme Merchant Edition for payment processing"
            _applicationDefinition.ExecutionPath = System.IO.Path.GetFullPath(System.Reflection.Assembly.GetExecutingAssembly().Location)
            _applicationDefinition.HelpFileLocation = ""
            _applicationDefinition.ShowInList = True
            ' Each pair is a transaction class and type. The same list goes to PaymentSolution, to
            ' both Logon calls and to ChangeIppfSocketId.
            _appExpectations = New List(Of TxnClassTypePair)()
            _appExpectations.Add(New TxnClassTypePair("CREDIT", "AVSONLY"))
            _appExpectations.Add(New TxnClassTypePair("CREDIT", "AUTHONLY"))
            _appExpectations.Add(New TxnClassTypePair("CREDIT", "AUTH"))
            _appExpectations.Add(New TxnClassTypePair("CREDIT", "VOID"))
            _appExpectations.Add(New TxnClassTypePair("CREDIT", "RETURN"))
            _appExpectations.Add(New TxnClassTypePair("ACH", "ACCTVAL"))
            _appExpectations.Add(New TxnClassTypePair("ACH", "CHECK"))
            _appExpectations.Add(New TxnClassTypePair("ACH", "VOID"))
            _appExpectations.Add(New TxnClassTypePair("ACH", "QUERYTXN"))
            ' Both handlers are keyed by the component's IPPF socket id. Initialize must therefore
            ' have set _paymentComponent, or this line throws and the outer catch only logs it.
            _usersHandler = New MyLocalUsersSettingsPersistence(_paymentComponent.iipfSocketid.ToString, _servicemanager)
            _instanceHandler = New MyLocalSettingsPersistence(_paymentComponent.iipfSocketid.ToString, _servicemanager)

            ' This solution is replaced by the one SetupProcessor.Logon returns inside either
            ' login helper.
            _paymentSolution = New PaymentSolution(_applicationDefinition, _appExpectations, _instanceHandler, _usersHandler)

            Dim changePasswordStarted As Boolean = False

            If Not Authentication.IsConfigurationInitialized() Then
                changePasswordStarted = True
            End If

            Try

                ' IsFirstUser is asked with the application name. True sends the flow through the
                ' admin account whose LoginID and PasswordID come from PaymentComponent.
                If SetupProcessor.IsFirstUser(_applicationDefinition.Name) Then
                    LoginAsAdminUser()
                    ' A zero count of CREDIT common items decides between two paths. One adds the
                    ' fixed non-admin user while the admin session stays current. The other
                    ' replaces the admin session with a non-admin logon.
                    If _paymentSolution.ApplicationSession.Settings.GetCommonConfigurationData("CREDIT").Count = 0 Then
                        'the application does not currently have a user.  Add one.

                        _paymentSolution.AddUser(nonAdminPrinciple, nonAdminCredential, False)
                    Else
                        LoginAsNonAdminTokenizedUser()
                    End If




                Else
                    LoginAsNonAdminTokenizedUser()


                End If
                ' Runs after either login path. Its returned status is discarded here, so a failed
                ' socket setup is visible only in the log.
                SocketConfig()

            Catch lockoutEx As SecurePayments.Framework.Exceptions.SecurePaymentUserAccountLockoutException

                ' Reached when LoginAsAdminUser rethrows a lockout. The non-admin helper shows its
                ' own lockout message instead of rethrowing.
                ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "Your user account has been locked out.  You will need to wait 30 minutes before attempting to login. " & lockoutEx.Message & lockoutEx.StackTrace)

                MessageBox.Show("Your user account has been locked out.  You will need to wait 30 minutes before attempting to login.", "User Account Lockout", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Return
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
            End Try
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)

        End Try

    End Sub
    ''' <summary>
    ''' Filled from request.transcationobject in VoidTransaction and passed to both ProcessVoid
    ''' calls as the original transaction.
    ''' </summary>
    Private __serializedTransaction As String
    Private __idtAuthToken As String = String.Empty
    ''' <summary>
    ''' UTF-8 bytes of the fixed non-admin principal and credential. They are used by AddUser in
    ''' LogOnProcess and by the non-admin Logon.
    ''' </summary>
    Private nonAdminPrinciple As Byte() = System.Text.Encoding.UTF8.GetBytes("NonAdminUser")
    Private nonAdminCredential As Byte() = System.Text.Encoding.UTF8.GetBytes("!Y0urP@ssW0rd!Y0urP@ssW0rd!Y0urP@ssW0rd")

    ''' <summary>
    ''' Logs out any session that is not Offline, then logs on with the component's LoginID and
    ''' PasswordID. A lockout is logged and rethrown to LogOnProcess. Expired or change-required
    ''' passwords and complexity failures open ChangePassword, and an expired master key starts
    ''' MasterKeyRotation. Any other error is only logged, leaving the previous _paymentSolution in
    ''' place.
    ''' </summary>
    Private Sub LoginAsAdminUser()
        Try
            ' Only a session that is not Offline is logged out; an Offline one is simply replaced
            ' by Logon's result.
            If _paymentSolution.Status <> PaymentSolutionStatus.Offline Then
                SetupProcessor.Logout(_paymentSolution)
            End If

            ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Entering Admin login: Loginid" & _paymentComponent.LoginID)

            _paymentSolution = SetupProcessor.Logon(_paymentComponent.LoginID, _paymentComponent.PasswordID, _applicationDefinition, _appExpectations, _instanceHandler, _usersHandler, _numDaysKey, _numDaysPassword, False)


        Catch ecAaulp As SecurePayments.Framework.Exceptions.SecurePaymentUserAccountLockoutException
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "Your user account has been locked out.  You will need to wait 30 minutes before attempting to login." & ecAaulp.Message & ecAaulp.StackTrace)
            Throw ecAaulp
        Catch ecApeep As SecurePayments.Framework.Exceptions.SecurePaymentUserAccountPasswordExpiredException
            ChangePassword(_numDaysKey, _numDaysPassword, gStrPasswordExpiredMessage)
        Catch ecApcre As SecurePayments.Framework.Exceptions.SecurePaymentPasswordChangeRequiredException
            ChangePassword(_numDaysKey, _numDaysPassword, gStrPasswordChangeRequiredMessage)
        Catch ecMeke As SecurePayments.Framework.Exceptions.SecurePaymentMasterKeyExpiredException
            ' MasterKeyRotation runs LogOnProcess again after rotating, so this catch nests a
            ' complete new logon inside the current one.
            MasterKeyRotation(_numDaysKey, _numDaysPassword)
        Catch ecPce As SecurePayments.Framework.Exceptions.SecurePaymentPasswordComplexityException 'If Received, the password does not meet the strength policy
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "Strong Password Required\r\n" & ecPce.Message)
            ChangePassword(_numDaysKey, _numDaysPassword, "Strong Password Required. " & ecPce.Message)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' login as Non admin user
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoginAsNonAdminTokenizedUser()

        ' Compared with the admin path, expired or change-required passwords here are only logged
        ' and never prompt for a change. A lockout shows a message box instead of being rethrown.
        ' Only an expired master key leads to further action, namely rotation.
        Try
            If _paymentSolution.Status <> PaymentSolutionStatus.Offline Then
                SetupProcessor.Logout(_paymentSolution)
            End If
            _paymentSolution = SetupProcessor.Logon(nonAdminPrinciple, nonAdminCredential, _applicationDefinition, _appExpectations, _instanceHandler, _usersHandler, _numDaysKey, _numDaysPassword, True)
            ' The settings cache is switched on only after a successful non-admin logon.
            ' SaveCommonConfigData switches it on again after saving.
            _paymentSolution.ApplicationSession.Settings.UseSettingsCache = True
        Catch ecAaulp As SecurePayments.Framework.Exceptions.SecurePaymentUserAccountLockoutException
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "Your user account has been locked out.  You will need to wait 30 minutes before attempting to login." & ecAaulp.Message & ecAaulp.StackTrace)
            MessageBox.Show("Your user account has been locked out.  You will need to wait 30 minutes before attempting to login.", "User Account Lockout", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ecApeep As SecurePayments.Framework.Exceptions.SecurePaymentUserAccountPasswordExpiredException
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "Your password has expired.  Please enter a new password." & ecApeep.Message)
        Catch ecApcre As SecurePayments.Framework.Exceptions.SecurePaymentPasswordChangeRequiredException

            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "For security compliance, your password must be changed.  Please enter a new password." & ecApcre.Message)
        Catch ecMeke As SecurePayments.Framework.Exceptions.SecurePaymentMasterKeyExpiredException
            MasterKeyRotation(_numDaysKey, _numDaysPassword)
        Catch ecPce As SecurePayments.Framework.Exceptions.SecurePaymentPasswordComplexityException 'If Received, the password does not meet the strength policy
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "Strong Password Required\r\n" & ecPce.Message)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Reads socket data from TEST_PTLS_Socket_Id.txt in the startup folder and hands it to
    ''' SetupSocket. It moves to the component's IPPF socket id when needed and registers for
    ''' response messages. It returns the solution status when that is Online or OnlineDefaultSet.
    ''' Any other status, a failed id change or any exception returns Nothing, the enum's default
    ''' value, after logging.
    ''' </summary>
    Private Function SocketConfig() As PaymentSolutionStatus
        Dim path As String = System.Windows.Forms.Application.StartupPath
        Dim continueConfig As Boolean
        Dim newString As String

        ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Socket configuration started")


        Try
            ' path is reused: first for the file location, then for the file's whole text, which
            ' is what SetupSocket receives and what is later Base64-decoded.
            path = path & "\TEST_PTLS_Socket_Id.txt"
            Dim f As New FileStream(path, FileMode.Open)
            Dim read As New StreamReader(f)
            path = read.ReadToEnd
            f.Close()
            newString = path
            ' continueConfig and the shared actualTransactionsSupported are passed here and again
            ' to ChangeIppfSocketId. SaveCommonConfigData later saves common data against that
            ' same shared list.
            SetupProcessor.SetupSocket(_paymentSolution, newString, continueConfig, actualTransactionsSupported)

            Dim ippfSocketId As String = _paymentComponent.iipfSocketid.ToString

            ' Either an unconfigured socket or a stored IppfSocketId that differs from the
            ' component's value triggers ChangeIppfSocketId. For example, stored id A with
            ' component id B moves the session to B.
            If _paymentSolution.Status = PaymentSolutionStatus.OfflineNeedSocketConfig OrElse _paymentSolution.ApplicationSession.Settings.IppfSocketId <> ippfSocketId Then
                Try
                    _paymentSolution = SetupProcessor.ChangeIppfSocketId(ippfSocketId, _appExpectations, _paymentSolution, continueConfig, actualTransactionsSupported)

                Catch ex As Exception

                    ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "SocketConfig Exception : " & ex.Message & ex.StackTrace)

                    Return Nothing
                End Try
            End If

            ' Only the two online states let setup continue. Any other status is logged and setup
            ' ends before message registration.
            If _paymentSolution.Status <> PaymentSolutionStatus.Online AndAlso _paymentSolution.Status <> PaymentSolutionStatus.OnlineDefaultSet Then
                ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Configuring IIPF socket ID : ")

                ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "This IPPF Socket Id does not include any of your expected transactions. Please enter another IPPF Socket Id.")

                Return Nothing
            End If
            ' Convert.FromBase64String needs the file text to be valid Base64. Other text throws
            ' into the outer catch, which returns Nothing even though any socket id change above
            ' has already happened.
            MessageHandler.RegisterForMessageType(DefaultMessageType.Response.ToString(), ippfSocketId, Convert.FromBase64String(newString))

            ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Conneciton Established")

            Return _paymentSolution.Status
        Catch ex As Exception

            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "Socket Configuration Failed." & ex.Message & ex.StackTrace)
            Return Nothing
        End Try
    End Function

    Private _appExpectations As List(Of TxnClassTypePair)
    ''' <summary>
    ''' Shared by all instances. It is passed to SetupSocket and ChangeIppfSocketId and used when
    ''' saving the CREDIT or BANKCARD common data.
    ''' </summary>
    Private Shared actualTransactionsSupported As List(Of TxnClassTypePair)

    Private _applicationDefinition As New ApplicationDefinition


    ''' <summary>
    ''' Writes common configuration before each sale, refund and void. It builds socket data from
    ''' PaymentComponent and fixed values, picks the transaction class and fills required items
    ''' lacking defaults from merchant settings, then saves them with the socket data. Defaults for
    ''' RDC and PINDEBIT follow when those are supported. Every failure ends in the outer catch,
    ''' which only logs, so the payment call continues after a failed save.
    ''' </summary>
    Private Sub SaveCommonConfigData()
        Try
            Dim ccsocket As New CommonConfigurationSocketData()
            ccsocket.AppName = applicationname


            ccsocket.ECKSocketCap = ECKDom.SocketCap.FrontEndAuth
            ccsocket.PINCap = BCPDom.PINCap.OnlinePIN
            ccsocket.SerialNum = _paymentComponent.Serialno.ToString
            ' A card reader status of True records magnetic-stripe capability; otherwise the
            ' socket is described as manual entry.
            If _paymentComponent.CardReader_Status = True Then
                ccsocket.SocketCap = BCPDom.SocketCap.MSR
            Else
                ccsocket.SocketCap = BCPDom.SocketCap.ManualEntry
            End If

            ccsocket.SocketLocation = BCPDom.SocketLocation.CardPresent
            ccsocket.SocketType = BCPDom.SocketType.Card
            ccsocket.SoftwareVer = version
            ccsocket.SoftwareVerDate = New DateTime(2008, 10, 31)
            ccsocket.TermAttnd = BCPDom.TermAttnd.AttendedByClerk
            ccsocket.TokenCap = BCPDom.TokenCap.ClientSideTokenCapability
            ccsocket.VendorId = _paymentComponent.Vendorid.ToString
            ccsocket.DevId = _paymentComponent.Devid.ToString


            ' Fallback order: BANKCARD when bankcard settlement is supported, otherwise CREDIT
            ' when credit is supported, otherwise the class of the first supported transaction.
            txnClass = "BANKCARD"

            If Not TransactionProcessing.CreditCardProcessing.CCSettlementProcessor.IsBankcardSettlementSupported(_paymentSolution) Then
                txnClass = "CREDIT"

                If Not TransactionProcessing.CreditCardProcessing.CCPaymentProcessor.IsCreditSupported(_paymentSolution) Then
                    txnClass = _paymentSolution.SupportedTransactions(0).TxnClass
                End If
            End If

            Dim configurationData As New List(Of CommonConfigurationDataItem)()
            configurationData = DataSetupProcessor.GetConfigurationData(txnClass, DataType.Common, _paymentSolution, "", False, False)

            ' This count only sets the initial capacity of requiredCCFields. The second loop adds
            ' just the required items whose default is empty, so it can add fewer.
            Dim numRequired As Integer = 0

            For configurationDataItem As Integer = 0 To configurationData.Count - 1
                If configurationData(configurationDataItem).IsRequired Then
                    numRequired += 1
                End If
            Next

            Dim requiredCCFields As New List(Of CommonConfigurationDataItem)(numRequired)
            Dim machinedata As New ACHCHECKMerchantData()
            machinedata.OriginatorId = _paymentComponent.originatorid.ToString
            ' Starts at -1 so that after each Add it equals the index of the item just added; the
            ' first match makes it 0.
            Dim requiredCCFieldIndex As Integer = -1

            For configurationDataItem As Integer = 0 To configurationData.Count - 1
                ' Required items that already have a default keep it. Only empty ones are filled
                ' below, and a node name not listed in the Select stays empty.
                If configurationData(configurationDataItem).IsRequired AndAlso String.IsNullOrEmpty(configurationData(configurationDataItem).DefaultValue) Then
                    requiredCCFields.Add(configurationData(configurationDataItem))
                    requiredCCFieldIndex += 1

                    Select Case configurationData(configurationDataItem).NodeName


                        Case "CustServicePhone"
                            requiredCCFields(requiredCCFieldIndex).DefaultValue = _paymentComponent.merchant_phoneno.ToString
                        Case "MerchPhone"
                            requiredCCFields(requiredCCFieldIndex).DefaultValue = _paymentComponent.merchant_phoneno.ToString
                        Case "Street1"
                            requiredCCFields(requiredCCFieldIndex).DefaultValue = _paymentComponent.merchanntstreet.ToString
                        Case "City"
                            requiredCCFields(requiredCCFieldIndex).DefaultValue = _paymentComponent.merchantcity.ToString
                        Case "StateProv"
                            requiredCCFields(requiredCCFieldIndex).DefaultValue = _paymentComponent.merchantstate.ToString
                        Case "PostalCode"
                            requiredCCFields(requiredCCFieldIndex).DefaultValue = _paymentComponent.Postalcode.ToString
                        Case "CntryCode"
                            ' CntryCode, LangInd and CurrencyCode receive the fixed class-level
                            ' integer codes, converted to text for DefaultValue.
                            requiredCCFields(requiredCCFieldIndex).DefaultValue = CountryCode
                        Case "MerchId"
                            requiredCCFields(requiredCCFieldIndex).DefaultValue = _paymentComponent.merchantid.ToString
                        Case "SIC"
                            requiredCCFields(requiredCCFieldIndex).DefaultValue = _paymentComponent.siccode.ToString
                        Case "LangInd"
                            requiredCCFields(requiredCCFieldIndex).DefaultValue = LanguageCode
                        Case "MerchName"
                            requiredCCFields(requiredCCFieldIndex).DefaultValue = _paymentComponent.MerchantName.ToString
                        Case "CurrencyCode"
                            requiredCCFields(requiredCCFieldIndex).DefaultValue = currencycode

                        Case "IndustryType"
                            requiredCCFields(requiredCCFieldIndex).DefaultValue = _paymentComponent.Industrytype.ToString
                        Case "SocketNum"
                            requiredCCFields(requiredCCFieldIndex).DefaultValue = _paymentComponent.socketno.ToString

                    End Select
                End If
            Next

            Try
                Dim validationWarningDictionary As Dictionary(Of String, List(Of String))

                ' IsValid fills validationWarningDictionary per node, and the warnings are joined
                ' into lines such as "MerchId - warning text". The save below runs whether or not
                ' validation passed.
                If Not DataSetupProcessor.IsValid(configurationData, DataType.Common, _
                 validationWarningDictionary) Then
                    Dim message As String = ""

                    For Each nodeEntry As KeyValuePair(Of String, List(Of String)) In validationWarningDictionary
                        For Each warningEntry As String In nodeEntry.Value
                            message &= nodeEntry.Key & " - " & warningEntry & Environment.NewLine
                        Next
                    Next

                End If

                ' Common data is saved against the shared actualTransactionsSupported, while the
                ' socket data is saved against the solution's SupportedTransactions.
                DataSetupProcessor.SaveConfigurationData(configurationData, DataType.Common, txnClass, actualTransactionsSupported, _paymentSolution, "")
                DataSetupProcessor.SaveCommonConfigurationSocketData(txnClass, ccsocket, _paymentSolution.SupportedTransactions, _paymentSolution, "")

                ' RDC receives a fixed DepositorId only when its default is empty, and Exit For
                ' stops at the first DepositorId item. A failed RDC save is logged and shown, but
                ' the PINDEBIT step still runs.
                If TransactionProcessing.RDCProcessing.RDCProcessor.IsRDCSupported(_paymentSolution) Then
                    configurationData = DataSetupProcessor.GetConfigurationData("RDC", DataType.Common, _paymentSolution, "", False, False)

                    For Each configItem As CommonConfigurationDataItem In configurationData
                        If configItem.NodeName = "DepositorId" AndAlso String.IsNullOrEmpty(configItem.DefaultValue) Then
                            configItem.DefaultValue = "55FFFE00"
                            Exit For
                        End If
                    Next

                    Try
                        DataSetupProcessor.SaveConfigurationData(configurationData, DataType.Common, "RDC", _paymentSolution.SupportedTransactions, _paymentSolution, "")
                    Catch emv As Exception
                        ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, emv.Message & emv.StackTrace)
                        MessageBox.Show("Error:  " & emv.Message)
                    End Try
                End If

                ' Each of the four PINDEBIT nodes gets its fixed default only when empty. Unlike
                ' RDC, a failed save is rethrown to the outer catch, which skips turning on the
                ' settings cache.
                If TransactionProcessing.PINDEBITProcessing.PINDEBITPaymentProcessor.IsPinDebitSupported(_paymentSolution) Then
                    configurationData = DataSetupProcessor.GetConfigurationData("PINDEBIT", DataType.Common, _paymentSolution, "", False, False)

                    For Each configItem As CommonConfigurationDataItem In configurationData
                        If configItem.NodeName = "ReimbAttribute" AndAlso String.IsNullOrEmpty(configItem.DefaultValue) Then
                            configItem.DefaultValue = "1"
                        ElseIf configItem.NodeName = "SettlementAgent" AndAlso String.IsNullOrEmpty(configItem.DefaultValue) Then
                            configItem.DefaultValue = "4444"
                        ElseIf configItem.NodeName = "MerchABA" AndAlso String.IsNullOrEmpty(configItem.DefaultValue) Then
                            configItem.DefaultValue = "141514"
                        ElseIf configItem.NodeName = "SharingGroup" AndAlso String.IsNullOrEmpty(configItem.DefaultValue) Then
                            configItem.DefaultValue = "ABC"
                        End If
                    Next

                    Try
                        DataSetupProcessor.SaveConfigurationData(configurationData, DataType.Common, "PINDEBIT", _paymentSolution.SupportedTransactions, _paymentSolution, "")
                    Catch emv As Exception
                        Throw emv
                    End Try
                End If

                _paymentSolution.ApplicationSession.Settings.UseSettingsCache = True
            Catch saveEx As Exception
                Throw saveEx
            End Try
            ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Saved CommonCofigData")
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message.ToString & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Messages shown on the change-password form for the expired and change-required cases of the
    ''' admin logon.
    ''' </summary>
    Private Const gStrPasswordExpiredMessage As String = "Your password has expired.  Please enter a new password."
    Private Const gStrPasswordChangeRequiredMessage As String = "For security compliance, your password must be changed.  Please enter a new password."

    ''' <summary>
    ''' Shows frmChangePwd modally with msg. Unless the user cancels, it logs on with the current
    ''' and new passwords, makes the new password the component's PasswordID and stores it through
    ''' the service manager. An expired master key during that logon still adopts and stores the new
    ''' password after rotating the key. A complexity failure calls this method again with the rule
    ''' text, so the prompt repeats until a password passes or the user cancels.
    ''' </summary>
    Public Sub ChangePassword(ByVal daysRotation As Integer, ByVal dayspassword As Integer, ByVal msg As String)
        Try
            Dim changePwdForm As New frmChangePwd(_paymentComponent, msg)
            changePwdForm.ShowDialog()
            ' A cancelled form returns before any logon, so the old password stays in effect.
            If ValidationProcess.isCancelChangePWD Then Return
            SetupProcessor.Logon(_paymentComponent.LoginID, _paymentComponent.CurrentPassword, _paymentComponent.NewPassword, _paymentSolution, daysRotation, dayspassword, False)
            ' PasswordID changes only after Logon succeeds. Later admin logons and
            ' GetOfflineSession then use the new password.
            _paymentComponent.PasswordID = _paymentComponent.NewPassword
            Try
                _servicemanager.updatepassword(_paymentComponent.CompanyID.ToString, _paymentComponent.LoginID.ToString, _paymentComponent.NewPassword.ToString)
            Catch ex As Exception

                Throw ex
            End Try

            MessageBox.Show("Your password has been changed successfully.", "Change Password", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ecMeke As SecurePayments.Framework.Exceptions.SecurePaymentMasterKeyExpiredException 'If Received, the master key has to be rotated

            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ecMeke.Message & ecMeke.StackTrace)
            ' The new password is adopted before rotation because MasterKeyRotation opens the
            ' offline session with PasswordID.
            _paymentComponent.PasswordID = _paymentComponent.NewPassword
            MasterKeyRotation(daysRotation, dayspassword)
            Try
                _servicemanager.updatepassword(_paymentComponent.CompanyID.ToString, _paymentComponent.LoginID.ToString, _paymentComponent.NewPassword.ToString)
            Catch ex As Exception

                Throw ex
            End Try

            MessageBox.Show("Your password has been changed successfully.", "Change Password", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ecPce As SecurePayments.Framework.Exceptions.SecurePaymentPasswordComplexityException 'If Received, the password does not meet the strength policy

            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "Strong Password Required\r\n" & ecPce.Message, ecPce.StackTrace)
            ChangePassword(daysRotation, dayspassword, "Strong Password Required. " & ecPce.Message)
        Catch ex As Exception

            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message.ToString & ex.StackTrace)
            MessageBox.Show("Change password failed. " & ex.Message, "Change Password", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens an offline session with the component's LoginID and current PasswordID, rotates the
    ''' master key, then runs LogOnProcess again so that a session is built after rotation. Failures
    ''' at either step are only logged, and no logon follows a failed rotation.
    ''' </summary>
    Private Sub MasterKeyRotation(ByVal daysRotation As Integer, ByVal dayspassword As Integer)
        Try
            Dim session As OfflineSession = SetupProcessor.GetOfflineSession(_paymentComponent.LoginID, _paymentComponent.PasswordID, _applicationDefinition.Name, "")
            Try
                session.RotateKey()
                ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Successfully Rotated Master Encryption Key.  Please log in again.")
                LogOnProcess() 'allow user to authenticate again of key rotation is successful
            Catch ex As Exception

                ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message, ex.StackTrace)
            End Try
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message, ex.StackTrace)

        End Try

    End Sub

#End Region

#Region "Shared Objects "
    ''' <summary>
    ''' Result slots shared by all instances. Each processor call receives them, and showResult and
    ''' the upload code read them afterwards.
    ''' </summary>
    Private Shared __successArgs As SuccessArgs = Nothing
    Private Shared __serviceProviderErrors As SPErrorArgs = Nothing
    ''' <summary>
    ''' One session for every instance. Initialize logs on only while it is Nothing or Offline, so
    ''' later instances reuse an existing session.
    ''' </summary>
    Private Shared _paymentSolution As PaymentSolution ''This variable is accessed by other operations
    Private _instanceHandler As ISettingsPersistence

    Private _usersHandler As ISettingsPersistence
#End Region


#Region "Interface Implementations"

    ''' <summary>
    ''' Handles Sale. When the shared solution is Online it saves common configuration, then
    ''' branches on PaymentMode. The card path authorizes with either the full card or the TRC
    ''' token, and the ACH path processes a check. After each processor call, showResult maps the
    ''' shared results into the response, and on success a one-row DataSet describing the sale is
    ''' uploaded. Offline gives Declined with a connection message, and exceptions give Declined
    ''' with their message.
    ''' </summary>
    Private Function Process(ByVal transactionType As String, ByVal request As PaymentRequest) As PaymentResponse
        Dim paymentService As New CreditAuth

        ' Only the first Credit service is used. This runs before the Try, so at least one Credit
        ' service is needed even for ACH sales, or the exception reaches the caller.
        Dim Creditservices As List(Of SecurePayments.Framework.Configuration.Service) = _paymentSolution.ApplicationSession.Settings.GetServices("Credit")
        Dim IppfServiceId As String = Creditservices(0).IppfServiceId

        ' Fixed clerk and shift ids sent in RetailData on every card authorization and card
        ' return.
        Dim clerkID As String = "387"
        Dim ShiftId As String = "4"

        Dim paymentData As New TransactionProcessing.CreditCardProcessing.CCPaymentData

        Dim response As PaymentResponse = Nothing
        response.AuthorizationCode = String.Empty
        response.TransactionId = String.Empty
        Try

            If _paymentSolution.Status = PaymentSolutionStatus.Online Then

                ' Configuration is rewritten on every sale, so a change in PaymentComponent's
                ' merchant settings takes effect on the next call.
                SaveCommonConfigData()
                Select Case Me.PaymentMode
                    Case Enumerations.PaymentMode.Credit, Enumerations.PaymentMode.CreditCard


                        Dim merchantdata As New CREDITAUTHMerchantData()
                        merchantdata.SIC = _paymentComponent.siccode.ToString
                        merchantdata.SocketNum = _paymentComponent.socketno.ToString
                        merchantdata.StoreId = _paymentComponent.storeid.ToString
                        merchantdata.CntryCode = CountryCode
                        merchantdata.LangInd = LanguageCode
                        merchantdata.MerchName = _paymentComponent.MerchantName.ToString
                        merchantdata.TimeZoneDifferential = String.Empty
                        merchantdata.CustServicePhone = _paymentComponent.merchant_phoneno.ToString
                        ' The text of Industrytype must convert to the IndustryType enum.
                        ' Otherwise the conversion throws to the outer catch and the sale ends
                        ' Declined.
                        merchantdata.IndustryType = CType(_paymentComponent.Industrytype.ToString, IndustryType)
                        merchantdata.MerchAddress = New CTypeAddress()
                        merchantdata.MerchAddress.Street1 = _paymentComponent.merchanntstreet.ToString
                        merchantdata.MerchAddress.City = _paymentComponent.merchantcity.ToString
                        merchantdata.MerchAddress.StateProv = _paymentComponent.merchantstate.ToString
                        merchantdata.MerchAddress.PostalCode = _paymentComponent.Postalcode.ToString
                        merchantdata.MerchAddress.CntryCode = CountryCode
                        ' MerchId is set only when the component has one, while the other merchant
                        ' fields above call ToString without a check.
                        If _paymentComponent.merchantid IsNot Nothing Then merchantdata.MerchId = _paymentComponent.merchantid.ToString()
                        Dim PAN_P As String
                        Dim PAN_L As String
                        Dim yearDigits As String
                        Dim PAN As String
                        Dim Seq As Int64
                        If TRCValue = False Then
                            Try
                                ' PAN_L is the card-type prefix plus the last three characters of
                                ' the card number; a number ending 1234 gives the prefix followed
                                ' by 234.
                                If IPcommerceCardType.ToString IsNot Nothing Then PAN_P = ValidationProcess.GetPaymentTypeLetter(IPcommerceCardType.ToString)
                                PAN_L = PAN_P & CreditCardNumber.Substring(CreditCardNumber.Length - 3, 3)
                                If ExpMonth.Length < 2 Then
                                    ExpMonth = "0" & ExpMonth
                                End If
                                If ExpYear.Length > 2 Then
                                    yearDigits = ExpYear.ToString().Substring(ExpYear.Length - 2, 2).ToString
                                Else
                                    yearDigits = ExpYear
                                End If
                                Dim randomnumber As String = ValidationProcess.RandomString(1, True)
                                ' Builds the masked expiry kept in the record: first month digit,
                                ' one character from RandomString, second month digit, then two
                                ' year digits. For example, month "07", random "5" and year "29"
                                ' give "05729".
                                PAN = ExpMonth.Substring(0, 1).ToString & randomnumber & ExpMonth.Substring(1, 1).ToString & yearDigits

                                ' ToString("N2") then CDec rounds the amount to two decimals in
                                ' the current culture. For example, 1234.5 becomes "1,234.50" and
                                ' parses back as 1234.50.
                                paymentData.Amt = CDec(request.Amount.ToString("N2"))
                                paymentData.RetailData = New RetailData
                                paymentData.RetailData.ClerkId = clerkID
                                paymentData.RetailData.ShiftId = ShiftId
                                paymentData.PAN = CreditCardNumber.ToString
                                paymentData.Expiration = ExpMonth.ToString & ExpYear.ToString
                                paymentData.CardType = GetCardtype()
                                ' SigCaptured mirrors the component's signaturecaptured flag.
                                If _paymentComponent.signaturecaptured = True Then
                                    paymentData.SigCaptured = True
                                Else
                                    paymentData.SigCaptured = False
                                End If
                                If CreditCardVerificationNumber.ToString <> String.Empty Then
                                    paymentData.CVData = CreditCardVerificationNumber.ToString
                                    paymentData.CVDataInd = SecurePayments.Schema.Messaging.Service.BankCard.BCPDom.CVDataInd.Present
                                End If

                                ' Entry mode: with the card reader on, swiped data sends the track
                                ' and MagStripeRead, and otherwise KeyEntry; with the reader off
                                ' it is CardNotPresent. Swiped_Data and Track_Data are read
                                ' through the PaymentComponent type, not the instance.
                                If _paymentComponent.CardReader_Status = True Then
                                    If PaymentComponent.Swiped_Data = True Then
                                        paymentData.TrackData = PaymentComponent.Track_Data.ToString
                                        ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Swiped track data received.")
                                        paymentData.POSEntryMode = BCPDom.POSEntryMode.MagStripeRead
                                    Else
                                        paymentData.POSEntryMode = BCPDom.POSEntryMode.KeyEntry
                                    End If
                                Else
                                    paymentData.POSEntryMode = BCPDom.POSEntryMode.CardNotPresent
                                End If
                                ' The request's TransactionId serves as both transaction id and
                                ' order id.
                                paymentData.TransactionId = request.TransactionId.ToString
                                paymentData.OrderId = request.TransactionId.ToString
                                ' sequenceNumber is text; adding 1 converts it to a number and
                                ' back, so "41" becomes "42". It is raised again after the upload
                                ' call returns, so an approved sale advances it by two.
                                PaymentComponent.sequenceNumber = PaymentComponent.sequenceNumber.ToString + 1
                                Dim checkcsequence As String = _paymentComponent.lngptlsseqnum.ToString()
                                Dim checkssequence As String = _paymentComponent.sequencenum.ToString()
                                ' Rollover: the next sequence number is compared with the first
                                ' Credit service's SeqNumRange. Past the range the sequence
                                ' restarts at 1, otherwise it rises by one, and the ptls sequence
                                ' always rises by one. For example, sequencenum 99 with range 99
                                ' sends 1, while 42 sends 43.
                                Seq = CLng(checkssequence) + 1
                                If Seq > Creditservices(0).BankcardConfiguration.NumberRanges.SeqNumRange Then
                                    checkssequence = 1
                                    checkcsequence = checkcsequence + 1
                                Else
                                    checkssequence = checkssequence + 1
                                    checkcsequence = checkcsequence + 1
                                End If
                                ' Both counters are written back to the component before
                                ' ProcessAuth, so they advance even when the authorization fails.
                                _paymentComponent.sequencenum = checkssequence
                                _paymentComponent.lngptlsseqnum = checkcsequence

                                ' This overload carries merchant data, the service id and both
                                ' sequence numbers; the token path calls a shorter overload
                                ' without them.
                                TransactionProcessing.CreditCardProcessing.CCPaymentProcessor.ProcessAuth(paymentData, merchantdata, _paymentSolution, IppfServiceId, checkcsequence, checkssequence, __successArgs, __serviceProviderErrors)
                                ' showResult fills the response before any upload, so an upload
                                ' failure does not change the approval returned to the caller.
                                showResult(response)
                                If __successArgs IsNot Nothing Then
                                    'Fetch only the last digit of the MobileNumber from the transaction ID
                                    Dim last_digit As String = request.TransactionId.Substring(request.TransactionId.Length - 1, 1).ToString
                                    Dim isInserted As Boolean
                                    Dim datasetdetails As New DataSet
                                    Dim tablestructure As New DataTable
                                    ' createResponsetablestructure adds thirteen unnamed columns.
                                    ' The row is therefore filled by position 0 to 12, and the
                                    ' receiving service reads that order.
                                    createResponsetablestructure(tablestructure)
                                    Dim insertdatarowpayment As DataRow
                                    insertdatarowpayment = tablestructure.NewRow
                                    insertdatarowpayment(0) = request.dbName.ToString
                                    insertdatarowpayment(1) = request.companyid.ToString
                                    insertdatarowpayment(2) = __successArgs.SocketTxnId.ToString() 'Transaction id
                                    insertdatarowpayment(3) = DateTime.Now 'keep the present date & time
                                    insertdatarowpayment(4) = __successArgs.Transaction.ToString
                                    insertdatarowpayment(5) = __successArgs.Amt.ToString()
                                    insertdatarowpayment(6) = CardHolderName.ToString
                                    insertdatarowpayment(7) = request.customername.ToString
                                    ' Column 8 joins the masked expiry, the returned token and the
                                    ' prefixed last digits with spaces, e.g. "05729 token P234".
                                    insertdatarowpayment(8) = PAN & " " & __successArgs.OCDSData.Token.ToString & " " & PAN_L
                                    insertdatarowpayment(9) = ValidationProcess.CCTxnMode.ToString
                                    insertdatarowpayment(10) = ValidationProcess.username.ToString
                                    insertdatarowpayment(11) = __successArgs.ApprovalCode.ToString() 'Authorisation Code
                                    insertdatarowpayment(12) = GatewayTxnType.Charge.ToString
                                    tablestructure.Rows.Add(insertdatarowpayment)
                                    datasetdetails.Tables.Add(tablestructure)
                                    Try
                                        ' The server clock comes from the online service running
                                        ' QRY_FETCHCURRENTSERVERTIME. The array of server time,
                                        ' action and user name travels with the dataset.
                                        Dim currentdatestring As String = onlineservice.GateCurrentDateFromServer(QRY_FETCHCURRENTSERVERTIME)
                                        Dim mystring(2) As String
                                        mystring(0) = currentdatestring
                                        mystring(1) = Actions.faxout.ToString
                                        mystring(2) = ValidationProcess.username.ToString
                                        isInserted = onlineservice.InsertsalesDetailsforcompany(datasetdetails, mystring)
                                        PaymentComponent.sequenceNumber = PaymentComponent.sequenceNumber.ToString + 1
                                        ' A False upload result only prompts the user, and the
                                        ' approved response is still returned.
                                        If isInserted = False Then
                                            MsgBox("Please delete PayGuard values for this customer")
                                        End If
                                    Catch ex As Exception
                                        ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "Error in Uploading to DB: " & ex.Message & ex.StackTrace)
                                    End Try
                                End If

                                Return response
                            Catch ex As Exception
                                ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
                                response.ChargeResult = ChargeResult.Declined
                                response.ErrorMsg = ex.Message.ToString
                                Return response
                            End Try
                        Else
                            ' Token path: no card number, expiry, card type, order id or sequence
                            ' numbers are sent, and the component's sequence counters are left
                            ' untouched.
                            If TRCValue = True Then
                                paymentData.Token = TRC
                                If _paymentComponent.CardReader_Status = True Then
                                    If PaymentComponent.Swiped_Data = True Then
                                        paymentData.TrackData = PaymentComponent.Track_Data.ToString
                                        ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Swiped track data received.")
                                        paymentData.POSEntryMode = BCPDom.POSEntryMode.MagStripeRead
                                    Else
                                        paymentData.POSEntryMode = BCPDom.POSEntryMode.KeyEntry
                                    End If
                                Else
                                    paymentData.POSEntryMode = BCPDom.POSEntryMode.CardNotPresent
                                End If
                                paymentData.Amt = CDec(request.Amount.ToString("N2"))
                                paymentData.RetailData = New RetailData
                                paymentData.RetailData.ClerkId = clerkID
                                paymentData.RetailData.ShiftId = ShiftId
                                paymentData.TransactionId = request.TransactionId.ToString
                                Try
                                    TransactionProcessing.CreditCardProcessing.CCPaymentProcessor.ProcessAuth(paymentData, _paymentSolution, __successArgs, __serviceProviderErrors)
                                    showResult(response)
                                    If __successArgs IsNot Nothing Then
                                        'Fetch only the last digit of the MobileNumber from the transaction ID
                                        Dim last_digit As String = request.TransactionId.Substring(request.TransactionId.Length - 1, 1).ToString
                                        Dim isInserted As Boolean
                                        Dim datasetdetails As New DataSet
                                        Dim tablestructure As New DataTable
                                        createResponsetablestructure(tablestructure)
                                        Dim insertdatarowpayment As DataRow
                                        insertdatarowpayment = tablestructure.NewRow
                                        insertdatarowpayment(0) = request.dbName.ToString
                                        insertdatarowpayment(1) = request.companyid.ToString
                                        insertdatarowpayment(2) = __successArgs.SocketTxnId.ToString() 'Transaction id
                                        insertdatarowpayment(3) = DateTime.Now 'keep the present date & time
                                        insertdatarowpayment(4) = __successArgs.Transaction.ToString
                                        insertdatarowpayment(5) = __successArgs.Amt.ToString()
                                        ' Column 6 records "PayGuard-" plus TRC. Column 8 wraps
                                        ' the returned token with the request's prefix and suffix
                                        ' instead of values derived from the card.
                                        insertdatarowpayment(6) = "PayGuard" & "-" & TRC
                                        insertdatarowpayment(7) = request.customername.ToString
                                        insertdatarowpayment(8) = request.prefix.ToString & " " & __successArgs.OCDSData.Token.ToString & " " & request.suffix.ToString
                                        insertdatarowpayment(9) = ValidationProcess.CCTxnMode.ToString
                                        insertdatarowpayment(10) = ValidationProcess.username.ToString
                                        insertdatarowpayment(11) = __successArgs.ApprovalCode.ToString() 'Authorisation Code
                                        insertdatarowpayment(12) = GatewayTxnType.Charge.ToString
                                        tablestructure.Rows.Add(insertdatarowpayment)
                                        datasetdetails.Tables.Add(tablestructure)
                                        Try
                                            Dim currentdatestring As String = onlineservice.GateCurrentDateFromServer(QRY_FETCHCURRENTSERVERTIME)
                                            Dim mystring(2) As String
                                            mystring(0) = currentdatestring
                                            mystring(1) = Actions.faxout.ToString
                                            mystring(2) = ValidationProcess.username.ToString
                                            ' Here the upload result is not checked and the shared
                                            ' sequence number is not raised.
                                            isInserted = onlineservice.InsertsalesDetailsforcompany(datasetdetails, mystring)
                                        Catch ex As Exception
                                            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "Error in Uploading to DB: " & ex.Message & ex.StackTrace)
                                        End Try
                                    End If

                                    Return response
                                Catch ex As Exception
                                    ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "Error in Processing Charge: " & ex.Message & ex.StackTrace)
                                    response.ChargeResult = ChargeResult.Declined
                                    response.ErrorMsg = ex.Message.ToString
                                    Return response
                                End Try

                            End If
                        End If

                    Case Enumerations.PaymentMode.EFT, Enumerations.PaymentMode.ECheck
                        ' An ACH sale needs at least one ACH service. With none, the response is
                        ' returned with only its empty transaction id and authorization code set.
                        If _paymentSolution.ApplicationSession.Settings.GetServices("ACH").Count > 0 Then
                            If _paymentSolution.Status = PaymentSolutionStatus.Online Then



                                Dim ach_payment As New TransactionProcessing.ACHProcessing.ACHPaymentData()

                                Dim ach_services As List(Of Configuration.Service) = _paymentSolution.ApplicationSession.Settings.GetServices("ACH")

                                Dim achServiceId As String

                                If ach_services IsNot Nothing Then
                                    achServiceId = _paymentSolution.ApplicationSession.Settings.GetServices("ACH")(0).IppfServiceId
                                Else
                                    Throw New Exception("ACH transaction class not supported by this IPPF Socket Id.")
                                End If
                                Dim actionBuilder As ACHAction = _paymentSolution.ApplicationSession.GetACHActionBuilder(achServiceId)
                                Dim achCheck As ACHCheck = actionBuilder.BuildCheck()

                                achCheck.Request.ControlParams.SECCode = CTAExpressLane.AuthenticationAndSetup.SetupProcessor.GetACHSecCode()

                                ach_payment.AccountNumber = BankAccountNumber.ToString
                                ach_payment.Amount = CDec(request.Amount.ToString("N2"))
                                ' ECK use type and Business owner type are fixed for every ACH
                                ' sale.
                                ach_payment.UseType = UseType.ECK
                                ach_payment.CheckNumber = CheckNumber.ToString
                                ach_payment.RoutingNumber = BARoutingNumber.ToString

                                ach_payment.Name = New Name()
                                ach_payment.Name.FirstName = PayerFirstName.ToString
                                ach_payment.Name.LastName = PayerLastName.ToString
                                ach_payment.Name.MiddleName = Payermiddlename.ToString

                                ach_payment.Address = New Address()
                                ach_payment.Address.Addr1 = addr1.ToString
                                ach_payment.Address.Addr2 = addr2.ToString
                                ach_payment.Address.City = city.ToString
                                ' The address country is the fixed CountryCode as text, not the
                                ' country property.
                                ach_payment.Address.CntryCode = CountryCode.ToString
                                ach_payment.ContactInfo = New ContactInfo()
                                ach_payment.ContactInfo.Telephone = PayerPhone.ToString
                                ach_payment.Address.State = PayerState.ToString
                                ach_payment.PostalCode = PayerPostalCode.ToString
                                ach_payment.Address.PostalCode = PayerPostalCode.ToString
                                ach_payment.OwnerType = OwnerType.Business
                                ach_payment.TransactionId = request.TransactionId.ToString

                                ' The SEC code comes from SetupProcessor.GetACHSecCode, the same
                                ' source as the check built above.
                                ach_payment.SECCode = CTAExpressLane.AuthenticationAndSetup.SetupProcessor.GetACHSecCode()
                                Try
                                    ' ProcessCheck errors reach the outer catch, which returns
                                    ' Declined with the exception message.
                                    TransactionProcessing.ACHProcessing.ACHProcessor.ProcessCheck(ach_payment, _paymentSolution, __successArgs, __serviceProviderErrors)
                                Catch ex As Exception
                                    Throw ex
                                End Try

                                showResult(response)
                                If __successArgs IsNot Nothing Then
                                    Dim last_digit As String = request.TransactionId.Substring(request.TransactionId.Length - 1, 1).ToString
                                    Dim isInserted As Boolean
                                    Dim datasetdetails As New DataSet
                                    Dim tablestructure As New DataTable
                                    createResponsetablestructure(tablestructure)
                                    Dim insertdatarowpayment As DataRow
                                    insertdatarowpayment = tablestructure.NewRow
                                    insertdatarowpayment(0) = request.dbName.ToString
                                    insertdatarowpayment(1) = request.companyid.ToString
                                    insertdatarowpayment(2) = __successArgs.SocketTxnId.ToString() 'Transaction id
                                    insertdatarowpayment(3) = DateTime.Now 'keep the present date & time
                                    insertdatarowpayment(4) = __successArgs.Transaction.ToString
                                    insertdatarowpayment(5) = __successArgs.Amt.ToString()
                                    ' The ACH row stores the bank account number in column 6,
                                    ' where card rows store the holder name.
                                    insertdatarowpayment(6) = BankAccountNumber.ToString()
                                    insertdatarowpayment(7) = request.customername.ToString
                                    ' An ACH result may come back without a token; column 8 is
                                    ' then left empty.
                                    If __successArgs.OCDSData.Token IsNot Nothing Then
                                        insertdatarowpayment(8) = request.prefix.ToString & " " & __successArgs.OCDSData.Token.ToString & " " & request.suffix.ToString
                                    Else
                                        insertdatarowpayment(8) = String.Empty
                                    End If
                                    insertdatarowpayment(9) = ValidationProcess.AchTxnMode.ToString
                                    insertdatarowpayment(10) = ValidationProcess.username.ToString
                                    insertdatarowpayment(11) = __successArgs.ApprovalCode.ToString() 'Authorisation Code
                                    insertdatarowpayment(12) = GatewayTxnType.Charge.ToString
                                    tablestructure.Rows.Add(insertdatarowpayment)
                                    datasetdetails.Tables.Add(tablestructure)
                                    Try
                                        Dim currentdatestring As String = onlineservice.GateCurrentDateFromServer(QRY_FETCHCURRENTSERVERTIME)
                                        Dim mystring(2) As String
                                        mystring(0) = currentdatestring
                                        mystring(1) = Actions.faxout.ToString
                                        mystring(2) = ValidationProcess.username.ToString
                                        isInserted = onlineservice.InsertsalesDetailsforcompany(datasetdetails, mystring)
                                        ' On the ACH path the shared sequence number is raised
                                        ' only when the upload reports success.
                                        If isInserted = True Then
                                            PaymentComponent.sequenceNumber = PaymentComponent.sequenceNumber.ToString + 1
                                        End If
                                    Catch ex As Exception
                                        ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "Error in Uploading to DB: " & ex.Message & ex.StackTrace)
                                    End Try
                                End If
                            End If
                        End If
                        Return response
                End Select
            Else
                response.ChargeResult = ChargeResult.Declined
                response.ErrorMsg = "Connection not established with IPCommerce."
                Return response
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "Error Processing Charge: " & ex.Message & ex.StackTrace)
            response.ChargeResult = ChargeResult.Declined
            response.ErrorMsg = ex.Message.ToString
            Return response
        End Try

    End Function
    ''' <summary>
    ''' Adds thirteen unnamed DataColumns to the given table, which DataTable names Column1 to
    ''' Column13, and returns that same table. Callers ignore the return value and fill rows by
    ''' index. The order used is: database, company, socket transaction id, time, transaction,
    ''' amount, holder or account, customer, card text, mode, user, approval code and gateway
    ''' transaction type.
    ''' </summary>
    Public Function createResponsetablestructure(ByVal tablestructure As DataTable) As DataTable
        Try

            Dim dbcolumn As New DataColumn
            tablestructure.Columns.Add(dbcolumn)
            Dim comcolumn As New DataColumn
            tablestructure.Columns.Add(comcolumn)
            Dim socketid As New DataColumn
            tablestructure.Columns.Add(socketid)
            Dim date_time As New DataColumn
            tablestructure.Columns.Add(date_time)
            Dim transactionId As New DataColumn
            tablestructure.Columns.Add(transactionId)
            Dim amount As New DataColumn
            tablestructure.Columns.Add(amount)
            Dim cardhold As New DataColumn
            tablestructure.Columns.Add(cardhold)
            Dim requestcollumn As New DataColumn
            tablestructure.Columns.Add(requestcollumn)
            Dim CreditCard As New DataColumn
            tablestructure.Columns.Add(CreditCard)
            Dim payguard As New DataColumn
            tablestructure.Columns.Add(payguard)
            Dim Mode As New DataColumn
            tablestructure.Columns.Add(Mode)
            Dim muserid As New DataColumn
            tablestructure.Columns.Add(muserid)
            Dim AuthorisationCode As New DataColumn
            tablestructure.Columns.Add(AuthorisationCode)
            Return tablestructure
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Maps the shared result slots into response, passed ByRef. Success gives Approved with the
    ''' socket transaction id, the approval code and the token when each is present. No success
    ''' arguments gives Failed with the provider's status message. If that read throws, the error is
    ''' logged and the response keeps its earlier values.
    ''' </summary>
    Private Sub showResult(ByRef response As PaymentResponse)
        Try
            If __successArgs IsNot Nothing Then
                response.ChargeResult = ChargeResult.Approved
                If __successArgs.SocketTxnId IsNot Nothing Then response.TransactionId = __successArgs.SocketTxnId.ToString()
                If __successArgs.ApprovalCode IsNot Nothing Then response.AuthorizationCode = __successArgs.ApprovalCode.ToString()
                response.ErrorMsg = String.Empty
                If __successArgs.OCDSData.Token IsNot Nothing Then response.PayGuard = __successArgs.OCDSData.Token.ToString()

            Else
                response.ChargeResult = ChargeResult.Failed
                response.TransactionId = String.Empty
                response.AuthorizationCode = String.Empty
                response.ErrorMsg = __serviceProviderErrors.TxnStatusMessage.ToString
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message.ToString & ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Maps IPcommerceCardType text to TypeCardType by comparing it with the names of the
    ''' IPCommerceCardTypes members, so "VISA" gives TypeCardType.VISA. Any other text falls through
    ''' the Select and yields the enum's default value.
    ''' </summary>
    Private Function GetCardtype() As TypeCardType
        Select Case IPcommerceCardType.ToString()
            Case IPCommerceCardTypes.AMEX.ToString()
                Return TypeCardType.AMEX
            Case IPCommerceCardTypes.DINERS.ToString()
                Return TypeCardType.DINERS
            Case IPCommerceCardTypes.DISCOV.ToString()
                Return TypeCardType.DISCOV
            Case IPCommerceCardTypes.EBT.ToString()
                Return TypeCardType.EBT
            Case IPCommerceCardTypes.JAL.ToString()
                Return TypeCardType.JAL
            Case IPCommerceCardTypes.MC.ToString()
                Return TypeCardType.MC
            Case IPCommerceCardTypes.NC.ToString()
                Return TypeCardType.NC
            Case IPCommerceCardTypes.OTHERNC.ToString()
                Return TypeCardType.OTHERNC
            Case IPCommerceCardTypes.OTHERV.ToString()
                Return TypeCardType.OTHERV
            Case IPCommerceCardTypes.VISA.ToString()
                Return TypeCardType.VISA
        End Select
    End Function
    ''' <summary>
    ''' Handles Refund with either card data or a token. It mirrors the sale card path but calls
    ''' ProcessReturn with CREDITRETURNMerchantData. Card refunds use the request's original
    ''' transaction code as transaction and order id, while token refunds use random ids. Approved
    ''' refunds are uploaded with a negative amount and GatewayTxnType.Credit. When the solution is
    ''' not Online, the response is returned without a ChargeResult or message being set.
    ''' </summary>
    Private Function RefundProcess(ByVal transactionType As String, ByVal request As PaymentRequest, ByVal erpDataMgr As ERPDataManager) As PaymentResponse

        Dim clerkID As String = "387"
        Dim ShiftId As String = "4"
        Dim merchantdata As New CREDITRETURNMerchantData()

        Dim neworder As New Order()
        Dim Creditservices As List(Of SecurePayments.Framework.Configuration.Service) = _paymentSolution.ApplicationSession.Settings.GetServices("Credit")
        Dim IppfServiceId As String = Creditservices(0).IppfServiceId

        Dim response As PaymentResponse = Nothing
        response.AuthorizationCode = String.Empty
        response.TransactionId = String.Empty

        response.AuthorizationCode = String.Empty
        response.TransactionId = String.Empty
        If _paymentSolution.Status = PaymentSolutionStatus.Online Then

            Try
                SaveCommonConfigData()
                Dim paymentData As New TransactionProcessing.CreditCardProcessing.CCPaymentData()
                merchantdata.SIC = _paymentComponent.siccode.ToString
                merchantdata.SocketNum = _paymentComponent.socketno.ToString
                merchantdata.StoreId = _paymentComponent.storeid.ToString
                merchantdata.CntryCode = CountryCode
                merchantdata.LangInd = LanguageCode
                merchantdata.MerchName = _paymentComponent.MerchantName.ToString
                merchantdata.TimeZoneDifferential = String.Empty
                merchantdata.CustServicePhone = _paymentComponent.merchant_phoneno.ToString
                merchantdata.IndustryType = CType(_paymentComponent.Industrytype.ToString, IndustryType)
                merchantdata.MerchAddress = New CTypeAddress()
                merchantdata.MerchAddress.Street1 = _paymentComponent.merchanntstreet.ToString
                merchantdata.MerchAddress.City = _paymentComponent.merchantcity.ToString
                merchantdata.MerchAddress.StateProv = _paymentComponent.merchantstate.ToString
                merchantdata.MerchAddress.PostalCode = _paymentComponent.Postalcode.ToString
                merchantdata.MerchAddress.CntryCode = CountryCode
                If _paymentComponent.merchantid IsNot Nothing Then merchantdata.MerchId = _paymentComponent.merchantid.ToString()
                If TRCValue = False Then
                    ' final_y keeps the last two characters of a longer year, so a four-character
                    ' year ending 29 gives "29", and a year of two characters or fewer is used as
                    ' is.
                    Dim check As Integer = ExpYear.Length
                    Dim m As String = ExpMonth.ToString
                    Dim final_y As String
                    If check > 2 Then
                        final_y = ExpYear.ToString.Substring(check - 2, 2).ToString
                    Else
                        final_y = ExpYear
                    End If
                    Dim Random_no As String = ValidationProcess.RandomString(1, True)
                    Dim ranval As String
                    If ExpMonth.Length < 2 Then
                        ExpMonth = "0" & ExpMonth
                    End If
                    ' CInt requires a numeric month, or the catch returns Declined. A month above
                    ' zero builds ranval, e.g. "07" with random "5" gives "057", and PAN then
                    ' appends the year to give "05729".
                    If CInt(ExpMonth) > 0 Then
                        ranval = ExpMonth.Substring(0, 1).ToString & Random_no & ExpMonth.Substring(1, 1).ToString
                    End If
                    Dim pan_r As String
                    Dim pan_p As String
                    Dim PANCODE As String
                    Dim PAN As String
                    PAN = ranval & final_y
                    ' The prefix here comes from CreditCardType, whereas the sale path uses
                    ' IPcommerceCardType.
                    If CreditCardType IsNot Nothing Then
                        pan_r = ValidationProcess.GetPaymentTypeLetter(creditCardTypeVal.ToString)
                    End If
                    pan_p = CreditCardNumber.Substring(CreditCardNumber.Length - 3, 3)
                    PANCODE = pan_r & pan_p

                    paymentData.Amt = CDec(request.Amount.ToString("N2"))
                    paymentData.RetailData = New RetailData
                    paymentData.RetailData.ClerkId = clerkID
                    paymentData.RetailData.ShiftId = ShiftId

                    paymentData.PAN = CreditCardNumber.ToString
                    paymentData.Expiration = ExpMonth.ToString & ExpYear.ToString
                    paymentData.CardType = GetCardtype()

                    If CreditCardVerificationNumber.ToString <> String.Empty Then
                        paymentData.CVData = CreditCardVerificationNumber.ToString
                        paymentData.CVDataInd = SecurePayments.Schema.Messaging.Service.BankCard.BCPDom.CVDataInd.Present
                    End If

                    If _paymentComponent.CardReader_Status = True Then
                        If PaymentComponent.Swiped_Data = True Then
                            paymentData.TrackData = PaymentComponent.Track_Data.ToString
                            ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Swiped track data received.")
                            paymentData.POSEntryMode = BCPDom.POSEntryMode.MagStripeRead
                        Else
                            paymentData.POSEntryMode = BCPDom.POSEntryMode.KeyEntry
                        End If
                    Else
                        paymentData.POSEntryMode = BCPDom.POSEntryMode.CardNotPresent
                    End If
                    ' Card refunds refer to the original sale through TransactionCodeforvoid, used
                    ' as both transaction and order id.
                    paymentData.TransactionId = request.TransactionCodeforvoid.ToString
                    paymentData.OrderId = request.TransactionCodeforvoid.ToString

                    ' Same rollover rule as the sale path: past SeqNumRange the sequence restarts
                    ' at 1, the ptls sequence always rises, and both are stored before
                    ' ProcessReturn.
                    Dim checkcsequence As String = _paymentComponent.lngptlsseqnum.ToString()
                    Dim checkssequence As String = _paymentComponent.sequencenum.ToString()
                    Dim Seq As Long = CLng(checkssequence) + 1
                    If Seq > Creditservices(0).BankcardConfiguration.NumberRanges.SeqNumRange Then
                        checkssequence = 1
                        checkcsequence = checkcsequence + 1
                    Else
                        checkssequence = checkssequence + 1
                        checkcsequence = checkcsequence + 1
                    End If
                    _paymentComponent.sequencenum = checkssequence
                    _paymentComponent.lngptlsseqnum = checkcsequence
                    CTAExpressLane.TransactionProcessing.CreditCardProcessing.CCPaymentProcessor.ProcessReturn(paymentData, merchantdata, _
                    _paymentSolution, IppfServiceId, checkcsequence, checkssequence, _
                    __successArgs, __serviceProviderErrors)
                    showResult(response)
                    If __successArgs IsNot Nothing Then
                        ' Raised only when sequenceNumber is not Nothing, once per approved card
                        ' refund.
                        If PaymentComponent.sequenceNumber IsNot Nothing Then PaymentComponent.sequenceNumber = PaymentComponent.sequenceNumber + 1
                        Dim isInserted As Boolean
                        Dim datasetdetails As New DataSet
                        Dim tablestructure As New DataTable
                        createResponsetablestructure(tablestructure)
                        Dim insertdatarowpayment As DataRow
                        insertdatarowpayment = tablestructure.NewRow
                        insertdatarowpayment(0) = request.dbName.ToString
                        insertdatarowpayment(1) = request.companyid.ToString
                        ' Refund rows take the transaction id and approval code from the response,
                        ' leave column 4 empty and store the amount with a leading minus, e.g.
                        ' 25.5 gives "-25.5".
                        insertdatarowpayment(2) = response.TransactionId.ToString()
                        insertdatarowpayment(3) = DateTime.Now 'keep the present date & time
                        insertdatarowpayment(4) = String.Empty
                        insertdatarowpayment(5) = "-" & request.Amount.ToString()
                        insertdatarowpayment(6) = CardHolderName.ToString
                        insertdatarowpayment(7) = request.customername.ToString
                        ' Column 8 uses the response's transaction id where the sale row holds the
                        ' returned token.
                        insertdatarowpayment(8) = PAN & " " & response.TransactionId.ToString & " " & PANCODE
                        insertdatarowpayment(9) = ValidationProcess.CCTxnMode.ToString
                        insertdatarowpayment(10) = ValidationProcess.username.ToString
                        insertdatarowpayment(11) = response.AuthorizationCode.ToString 'Authorisation Code
                        insertdatarowpayment(12) = GatewayTxnType.Credit.ToString
                        tablestructure.Rows.Add(insertdatarowpayment)
                        datasetdetails.Tables.Add(tablestructure)
                        Try
                            Dim currentdatestring As String = onlineservice.GateCurrentDateFromServer(QRY_FETCHCURRENTSERVERTIME)
                            Dim mystring(2) As String
                            mystring(0) = currentdatestring
                            mystring(1) = Actions.faxout.ToString
                            mystring(2) = ValidationProcess.username.ToString
                            isInserted = onlineservice.InsertsalesDetailsforcompany(datasetdetails, mystring)
                        Catch ex As Exception
                            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "Error in Uploading to DB: " & ex.Message & ex.StackTrace)
                        End Try
                    End If
                Else
                    If TRCValue = True Then
                        paymentData.Token = TRC
                        If _paymentComponent.CardReader_Status = True Then
                            If PaymentComponent.Swiped_Data = True Then
                                paymentData.TrackData = PaymentComponent.Track_Data.ToString
                                ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Swiped track data received.")
                                paymentData.POSEntryMode = BCPDom.POSEntryMode.MagStripeRead
                            Else
                                paymentData.POSEntryMode = BCPDom.POSEntryMode.KeyEntry
                            End If
                        Else
                            paymentData.POSEntryMode = BCPDom.POSEntryMode.CardNotPresent
                        End If
                        paymentData.Amt = CDec(request.Amount.ToString("N2"))
                        paymentData.RetailData = New RetailData
                        paymentData.RetailData.ClerkId = clerkID
                        paymentData.RetailData.ShiftId = ShiftId

                        ' Token refunds carry no original reference. Transaction and order ids
                        ' come from ValidationProcess.GetRand(15) and GetRand(5), and the shared
                        ' sequence number is raised before sending as well as after approval.
                        paymentData.TransactionId = ValidationProcess.GetRand(15)
                        paymentData.OrderId = ValidationProcess.GetRand(5)
                        PaymentComponent.sequenceNumber = PaymentComponent.sequenceNumber.ToString + 1

                        Dim checkcsequence As String = _paymentComponent.lngptlsseqnum.ToString()
                        Dim checkssequence As String = _paymentComponent.sequencenum.ToString()
                        Dim Seq As Long = CLng(checkssequence) + 1
                        If Seq > Creditservices(0).BankcardConfiguration.NumberRanges.SeqNumRange Then
                            checkssequence = 1
                            checkcsequence = checkcsequence + 1
                        Else
                            checkssequence = checkssequence + 1
                            checkcsequence = checkcsequence + 1
                        End If
                        _paymentComponent.sequencenum = checkssequence
                        _paymentComponent.lngptlsseqnum = checkcsequence
                        CTAExpressLane.TransactionProcessing.CreditCardProcessing.CCPaymentProcessor.ProcessReturn(paymentData, merchantdata, _
                 _paymentSolution, IppfServiceId, checkcsequence, checkssequence, _
                 __successArgs, __serviceProviderErrors)
                        showResult(response)
                        If __successArgs IsNot Nothing Then
                            If PaymentComponent.sequenceNumber IsNot Nothing Then PaymentComponent.sequenceNumber = PaymentComponent.sequenceNumber + 1
                            Dim datasetdetails As New DataSet
                            Dim tablestructure As New DataTable
                            createResponsetablestructure(tablestructure)
                            Dim insertdatarowpayment As DataRow
                            insertdatarowpayment = tablestructure.NewRow
                            insertdatarowpayment(0) = request.dbName.ToString
                            insertdatarowpayment(1) = request.companyid.ToString
                            insertdatarowpayment(2) = response.TransactionId.ToString()
                            insertdatarowpayment(3) = DateTime.Now 'keep the present date & time
                            insertdatarowpayment(4) = String.Empty
                            insertdatarowpayment(5) = "-" & request.Amount.ToString()
                            insertdatarowpayment(6) = "PayGuard" & "-" & TRC
                            insertdatarowpayment(7) = request.customername.ToString
                            insertdatarowpayment(8) = request.prefix.ToString & " " & response.TransactionId.ToString & " " & request.suffix.ToString
                            insertdatarowpayment(9) = ValidationProcess.CCTxnMode.ToString
                            insertdatarowpayment(10) = ValidationProcess.username.ToString
                            insertdatarowpayment(11) = response.AuthorizationCode.ToString 'Authorisation Code
                            insertdatarowpayment(12) = GatewayTxnType.Credit.ToString
                            tablestructure.Rows.Add(insertdatarowpayment)
                            datasetdetails.Tables.Add(tablestructure)
                            Try
                                Dim currentdatestring As String = onlineservice.GateCurrentDateFromServer(QRY_FETCHCURRENTSERVERTIME)
                                Dim mystring(2) As String
                                mystring(0) = currentdatestring
                                mystring(1) = Actions.faxout.ToString
                                mystring(2) = ValidationProcess.username.ToString
                                Dim isInserted As Boolean = onlineservice.InsertsalesDetailsforcompany(datasetdetails, mystring)
                            Catch ex As Exception
                                ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "Error in Uploading to DB: " & ex.Message & ex.StackTrace)
                            End Try
                        End If

                    End If
                End If
                Return response
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
                response.ErrorMsg = ex.Message
                response.ChargeResult = ChargeResult.Declined
                Return response
            End Try
        End If
        Return response
    End Function

    ''' <summary>
    ''' Fetches stored sales for the company, database, gateway and TxnMode through the service
    ''' manager. It copies the first five columns of the first table, as text, into a new table
    ''' named Void with named columns. A Nothing dataset or any error gives Nothing, and an empty
    ''' first table gives a Void table with no rows.
    ''' </summary>
    Public Function GetCurrentOpenBatchDT(ByVal TxnMode As String) As DataTable Implements BRILAVAN.CommonClasses.IPayment.GetCurrentOpenBatchDT
        Dim tempTable As DataTable
        Dim newRow As DataRow
        Try
            tempTable = New DataTable
            Dim VoidTable As New DataTable("Void")
            Dim RowCount As Integer = 0
            Dim objdataset As New DataSet

            VoidTable.Columns.Add("TransactionID", Type.GetType("System.String"))
            VoidTable.Columns.Add("TranDate", Type.GetType("System.String"))
            VoidTable.Columns.Add("TransDetail", Type.GetType("System.String"))
            VoidTable.Columns.Add("Amount", Type.GetType("System.String"))
            VoidTable.Columns.Add("CardHolder", Type.GetType("System.String"))

            objdataset = _servicemanager.FetchsalesDetail(_paymentComponent.CompanyID.ToString, _paymentComponent.Databasename.ToString, _paymentComponent.GatewayName.ToString, TxnMode)
            If objdataset IsNot Nothing Then
                tempTable = objdataset.Tables(0)
            End If

            If objdataset IsNot Nothing Then
                tempTable = objdataset.Tables(0)
                For RowCount = 0 To tempTable.Rows.Count - 1

                    newRow = VoidTable.NewRow
                    newRow("TransactionID") = tempTable.Rows(RowCount).Item(0).ToString
                    newRow("TranDate") = tempTable.Rows(RowCount).Item(1).ToString
                    newRow("TransDetail") = tempTable.Rows(RowCount).Item(2).ToString
                    newRow("Amount") = tempTable.Rows(RowCount).Item(3).ToString
                    newRow("CardHolder") = tempTable.Rows(RowCount).Item(4).ToString
                    VoidTable.Rows.Add(newRow)
                Next
                Return VoidTable
            End If

        Catch eintfc As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, eintfc.Message & eintfc.StackTrace)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' SQL text sent to GateCurrentDateFromServer. GETDATE yields the database server's time, so
    ''' mystring(0) of an upload carries server time while column 3 of the row carries local time.
    ''' </summary>
    Private QRY_FETCHCURRENTSERVERTIME As String = "SELECT GETDATE() AS CurrentDateTime"


    ''' <summary>
    ''' Stores the settings, then logs on only when no shared session exists or its status is
    ''' Offline. Any other status, including OfflineNeedSocketConfig, keeps the current session.
    ''' Errors are only logged.
    ''' </summary>
    Public Function Initialize(ByVal configElement As PaymentComponent) As Object Implements BRILAVAN.CommonClasses.IPayment.Initialize
        Try
            _paymentComponent = configElement
            If _paymentSolution Is Nothing Then

                LogOnProcess()

            ElseIf _paymentSolution.Status = PaymentSolutionStatus.Offline Then

                LogOnProcess()

            End If

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, "From intialize:" & ex.Message & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Delegates to RefundProcess with the Refund action.
    ''' </summary>
    Public Function Refund(ByVal request As PaymentRequest, ByVal erpDataMgr As ERPDataManager) As PaymentResponse Implements BRILAVAN.CommonClasses.IPayment.Refund
        Return RefundProcess(enmPaymentProcessAction.Refund, request, erpDataMgr)
    End Function

    ''' <summary>
    ''' Delegates to Process with the text "Sale".
    ''' </summary>
    Public Function Sale(ByVal request As PaymentRequest, ByVal erpDataMgr As ERPDataManager) As PaymentResponse Implements BRILAVAN.CommonClasses.IPayment.Sale
        Return Process("Sale", request)
    End Function

    ''' <summary>
    ''' Voids an earlier credit or ACH transaction. It saves common configuration and builds a
    ''' socket transaction id from the original id, Txncode and the shared sequence number. It then
    ''' calls the matching ProcessVoid with the serialized original transaction. On success the
    ''' stored sale is updated and a void record inserted through the service manager. Offline gives
    ''' Declined, and exceptions give Declined with their message.
    ''' </summary>
    Public Function VoidTransaction(ByVal request As PaymentRequest) As PaymentResponse Implements BRILAVAN.CommonClasses.IPayment.VoidTransaction
        Dim response As PaymentResponse = Nothing
        Try
            SaveCommonConfigData()
            response.TransactionId = String.Empty
            ' An empty or Nothing sequence number falls back to a fixed suffix, so the void id is
            ' still built.
            If Not String.IsNullOrEmpty(PaymentComponent.sequenceNumber) Then
                txn_no = PaymentComponent.sequenceNumber.ToString
            Else
                txn_no = "RoUdda45CD"
            End If

            If _paymentSolution.Status = PaymentSolutionStatus.Online Then
                __serializedTransaction = request.transcationobject.ToString()

                ' A TxnMode equal to the ACH mode text routes to the ACH void; every other mode is
                ' voided as a credit transaction.
                If request.TxnMode = ValidationProcess.AchTxnMode.ToString Then
                    Dim rfoac As New TransactionProcessing.ACHProcessing.ReversalOrVoidFromCheck()
                    ' Substring(0, Length) yields the whole id. For example, "ABC123" with txn_no
                    ' "17" gives "ABC123VD17".
                    rfoac.SocketTxnId = request.TransactionId.Substring(0, request.TransactionId.Length).ToString() & Txncode & txn_no
                    CTAExpressLane.TransactionProcessing.ACHProcessing.ACHProcessor.ProcessVoid(__serializedTransaction, rfoac, _paymentSolution, __successArgs, __serviceProviderErrors)
                Else
                    Dim rfoa As New TransactionProcessing.CreditCardProcessing.VoidFromAuth()
                    rfoa.SocketTxnId = request.TransactionId.Substring(0, request.TransactionId.Length).ToString() & Txncode & txn_no
                    CTAExpressLane.TransactionProcessing.CreditCardProcessing.CCPaymentProcessor.ProcessVoid(__serializedTransaction, rfoa, __idtAuthToken, _paymentSolution, __successArgs, __serviceProviderErrors)
                End If
                showResult(response)
                ' Both record updates use request.TransactionId, the original id, and the new
                ' approval code, not the void's socket transaction id.
                If __successArgs IsNot Nothing Then
                    _servicemanager.updateStatus(_paymentComponent.CompanyID.ToString, _paymentComponent.Databasename.ToString, request.TransactionId.ToString, ValidationProcess.username.ToString, __successArgs.ApprovalCode.ToString)
                    _servicemanager.InsertVoidTxn(_paymentComponent.CompanyID.ToString, _paymentComponent.Databasename.ToString, request.TransactionId.ToString, ValidationProcess.username.ToString, __successArgs.ApprovalCode.ToString)
                End If

                Return response
            Else
                response.ChargeResult = ChargeResult.Declined
                response.ErrorMsg = "Connection not established with IPCommerce."
                Return response
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message.ToString & ex.StackTrace)
            response.ChargeResult = ChargeResult.Declined
            response.ErrorMsg = ex.Message
            Return response
        End Try
    End Function
    ''' <summary>
    ''' Rotates the master key when the date stored in KeyRotator.ini is at least 90 days old, then
    ''' overwrites the file with today's date. For example, a stored date 95 days back gives
    ''' differenceDays 95 and triggers rotation, while 89 does not. A missing file means no rotation
    ''' and no file is created, and an unreadable date is logged.
    ''' </summary>
    Public Sub RotateKey()
        Try
            _file = New FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
            Dim filedirectory As String = _file.Directory.FullName & "\" & RotateKeyDate
            If File.Exists(filedirectory) Then
                Dim sr As System.IO.StreamReader = New System.IO.StreamReader(filedirectory)
                Dim tempDateTime As Date
                tempDateTime = Convert.ToDateTime(sr.ReadToEnd)
                sr.Close()
                Dim compareResult As Integer = Date.Compare(tempDateTime, Date.Now)
                ' Days counts whole elapsed days, so a stored date in the future gives a negative
                ' value and no rotation.
                Dim differenceDays As Integer = CType((Date.Now - tempDateTime).Days, Integer)
                If differenceDays >= 90 Then
                    CTAExpressLane.DataRotation.DataRotationProcessor.RotateKey(_paymentSolution)
                    ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "The master key has been rotated.")
                    Dim writer As New StreamWriter(filedirectory, False)
                    ' Now.Date.ToString writes midnight of today in the current culture's format,
                    ' which Convert.ToDateTime must be able to parse on the next run.
                    writer.WriteLine(Now.Date.ToString())
                    writer.Close()
                End If
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message.ToString & ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Refreshes the service configuration. When an update is available and the user answers Yes,
    ''' it reloads common configuration with provisioned data for each distinct transaction class
    ''' and saves it. The local updatestatus string hides the shared Boolean of the same name, which
    ''' stays unchanged here. Errors are logged.
    ''' </summary>
    Public Function checkUpdateswaiting()
        Try
            _paymentSolution.UpdateConfiguration(False)
            Dim updatestatus As String
            Dim txnClasstoBeUpdated As New List(Of String)
            If _paymentSolution.Status = PaymentSolutionStatus.OnlineUpdateAvailable Then
                updatestatus = MsgBox("There are updates to the service configuration.  Would you like to apply the updates", MsgBoxStyle.YesNo)
                If updatestatus = MsgBoxResult.Yes Then
                    ' Classes are collected once each, so CREDIT AUTH and CREDIT VOID add only
                    ' CREDIT.
                    For Each txn As TxnClassTypePair In _paymentSolution.SupportedTransactions
                        If Not txnClasstoBeUpdated.Contains(txn.TxnClass) Then
                            txnClasstoBeUpdated.Add(txn.TxnClass)
                        End If
                    Next
                    Dim commonData As List(Of CommonConfigurationDataItem) = New List(Of CommonConfigurationDataItem)()

                    For Each className As String In txnClasstoBeUpdated
                        ' The two True arguments here differ from the False, False used when
                        ' SaveCommonConfigData fetches, and the result is then merged with
                        ' provisioned data before saving.
                        commonData = DataSetupProcessor.GetConfigurationData(className, DataType.Common, _paymentSolution, "", True, True)

                        DataSetupProcessor.UpdateCommonConfigurationDataWithProvisionedData(commonData, className, _paymentSolution)

                        DataSetupProcessor.SaveConfigurationData(commonData, DataType.Common, className, _paymentSolution.SupportedTransactions, _paymentSolution, "")
                    Next

                End If

            End If

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' Treats customerlist as an ICustomerRet, reads its full name and looks up the stored card
    ''' token for that name, company and database through the service manager. A wrong object type
    ''' or a failed lookup is logged and Nothing is returned.
    ''' </summary>
    Public Function FetchTRCvalue(ByVal customerlist As Object, ByVal customfieldname As String, ByVal companyid As String, ByVal dbname As String) As String Implements BRILAVAN.CommonClasses.IPayment.FetchTRCvalue
        Try
            Dim customer As ICustomerRet = DirectCast(customerlist, ICustomerRet)
            Dim customername As String = customer.FullName.GetValue.ToString
            Dim newTRCvalue As String
            newTRCvalue = _servicemanager.Fetchcarddatatokenforcustomer(customername, companyid, dbname)
            Return newTRCvalue
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
        End Try

    End Function

#Region "Not Used"
    ''' <summary>
    ''' These interface members have no body, so each returns Nothing when called.
    ''' </summary>
    Public Function AuthorizeNSettle(ByVal request As PaymentRequest) As PaymentResponse Implements BRILAVAN.CommonClasses.IPayment.AuthorizeNSettle
    End Function
    Public Function BatchStatus() As String Implements BRILAVAN.CommonClasses.IPayment.BatchStatus
    End Function
    Public Function Cancel(ByVal request As PaymentRequest) As PaymentResponse Implements BRILAVAN.CommonClasses.IPayment.Cancel
    End Function
    Public Function ClearData() Implements BRILAVAN.CommonClasses.IPayment.ClearData
    End Function
    Public Function CloseBatch() As String Implements BRILAVAN.CommonClasses.IPayment.CloseBatch
    End Function
    Public Function GetSettledTransactionsDataTable(ByVal fromDate As Date, ByVal toDate As Date, ByVal startIndex As String, ByVal EndIndex As String) As DataTable Implements BRILAVAN.CommonClasses.IPayment.GetSettledTransactionsDataTable
    End Function
    Public Function GetSettledTransactionsList(ByVal fromDate As Date, ByVal toDate As Date, ByVal startIndex As String, ByVal EndIndex As String) As System.Collections.Generic.List(Of BRILAVAN.CommonClasses.ReconciliationTran) Implements BRILAVAN.CommonClasses.IPayment.GetSettledTransactionsList
    End Function
    Public Function Settle(ByVal request As PaymentRequest) As PaymentResponse Implements BRILAVAN.CommonClasses.IPayment.Settle
    End Function
#End Region

#End Region

End Class
