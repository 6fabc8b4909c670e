Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BRILAVAN.CommonClasses
Imports SecurePayments
Imports SecurePayments.Framework
Imports SecurePayments.Framework.Exceptions
Imports SecurePayments.Framework.Persistence
Imports SecurePayments.Framework.Configuration
Imports CTAExpressLane.Common
Imports CTAExpressLane.AuthenticationAndSetup
Imports CTAExpressLane.CommonConfiguration
Imports CTAExpressLane.TransactionProcessing
Imports CTAExpressLane.TransactionProcessing.ACHProcessing
Imports SecurePayments.Schema.Messaging.Service.ElectronicChecking.AutomatedClearingHouse
Imports SecurePayments.Schema.Messaging.Service.ElectronicChecking
Imports SecurePayments.Schema.Messaging


''' <summary>
''' Implements IPayment on top of the SecurePayments and CTAExpressLane libraries. Initialize stores
''' the PaymentComponent settings. When no usable session exists it also logs on, configures the
''' socket and saves the merchant configuration. Sale, Refund and VoidTransaction then send
''' transactions through that session, and approved ones are recorded with the online web service.
''' The session, the socket data and the last result objects are Shared, so every instance in the
''' process works against the same logon and reads the same most recent result.
''' </summary>
Public Class IPCommerceComponentsChase
    Implements IPayment

    ''' <summary>
    ''' Holds the merchant, login and sequence-counter settings handed in by Initialize. Nearly
    ''' every method dereferences it, so Initialize has to run before LogOnProcess, Sale, Refund,
    ''' VoidTransaction or the batch query is used.
    ''' </summary>
    Dim _paymentComponent As PaymentComponent

    ''' <summary>
    ''' Rebuilt from scratch on every SaveCommonConfigData call and then saved with
    ''' DataSetupProcessor.SaveCommonConfigurationSocketData. Because it is Shared, the instance
    ''' that saved last decides its content.
    ''' </summary>
    Private Shared socketData As Framework.Configuration.CommonConfigurationSocketData

    ''' <summary>
    ''' Backing store for IPcommerceCardType. Process turns it into the card letter used in the
    ''' stored display text, and GetCardtype maps it onto the library's card type. Both only work
    ''' when it holds the exact name of an Enumerations.IPCommerceCardTypes member.
    ''' </summary>
    Private _ipCommerceCadtype As String

    Dim baRoutingNumberVal As String = String.Empty
    Dim bankAccountNameVal As String = String.Empty
    Dim bankAccountNumberVal As String = String.Empty
    Dim bankAccountTypeVal As String = String.Empty
    Dim bankNameVal As String = String.Empty
    Dim creditCardNumberVal As String = String.Empty
    ''' <summary>
    ''' CreditCardType is exposed as a String, but its value is kept in this enumeration-typed
    ''' field. Every get and set therefore passes through VB's implicit conversion between String
    ''' and Enumerations.CreditCardTypes. RefundProcess reads this field directly to pick the card
    ''' letter for the refund row.
    ''' </summary>
    Dim creditCardTypeVal As Enumerations.CreditCardTypes = 0

    Dim cardHolderNameVal As String = String.Empty
    Dim payerCountryCodeVal As Enumerations.CountryCodeTypes
    Dim paymentModeVal As Enumerations.PaymentMode

    Dim creditCardVerificationNumberVal As String = String.Empty
    Dim descriptionVal As String = String.Empty
    Dim dobVal As String = String.Empty
    Dim dlNumberVal As String = String.Empty
    Dim dlStateVal As String = String.Empty
    Dim eCheckTypeVal As String = String.Empty
    Dim expMonthVal As String = String.Empty
    Dim expExpVal As String = String.Empty
    Dim expYearVal As String = String.Empty
    Dim invoiceNumberVal As String = String.Empty
    Dim organizationTypeVal As String = String.Empty
    Dim payerIDVal As String = String.Empty
    Dim payerCityVal As String = String.Empty
    Dim payerCompanyVal As String = String.Empty
    Dim payerCountryVal As String = String.Empty
    Dim payerEMailVal As String = String.Empty
    Dim payerFirstNameVal As String = String.Empty
    Dim payerIPAddressVal As String = String.Empty
    Dim payerLastNameVal As String = String.Empty
    Dim payerPhoneVal As String = String.Empty
    Dim payerPostalCodeVal As String = String.Empty
    Dim payerStateVal As String = String.Empty
    Dim payerStreet1Val As String = String.Empty
    Dim payerStreet2Val As String = String.Empty
    Dim reconciliationFromDateVal As String = String.Empty
    Dim reconciliationToDateVal As String = String.Empty
    Dim taxIDVal As String = String.Empty
    Dim trcVal As String = String.Empty
    ''' <summary>
    ''' Chooses the branch in Process and RefundProcess. False sends the plain card number, expiry
    ''' and verification value. True sends the stored token held in TRC instead, with no card
    ''' details at all.
    ''' </summary>
    Dim trcValues As Boolean = False

    Dim track1Val As String = String.Empty
    Dim track2Val As String = String.Empty
    Dim SSNValue As String = String.Empty
    Dim isEmailReceiptRequired As Boolean = False
    Dim cardPresentVal As Boolean = False
    Dim SwipedDataVal As String = String.Empty
    Dim CheckNumberVal As String = String.Empty
    ''' <summary>
    ''' These fields start as Nothing, unlike the String.Empty fields above. The ECheck branch of
    ''' Process calls ToString on the payer name, address, city and phone properties backed by them.
    ''' Each must be set before an ACH sale, or that branch throws and returns a Failed response.
    ''' </summary>
    Dim First_name As String
    Dim Last_name As String
    Dim Middle_name As String
    Dim _Addr1 As String
    Dim _Addr2 As String
    Dim _city As String
    Dim _Country As String
    Dim postal_code As String
    Dim state As String
    Dim _phone As String
    Dim RecordTypeVal As String


    Public Property [CreditCardType]() As String Implements IPayment.CreditCardType
        Get
            Return creditCardTypeVal
        End Get
        Set(ByVal value As String)
            creditCardTypeVal = value
        End Set
    End Property



    Public Property [CheckNumber]() As String Implements IPayment.CheckNumber
        Get
            Return CheckNumberVal
        End Get
        Set(ByVal value As String)
            CheckNumberVal = value
        End Set
    End Property


    Public Property [RecordType]() As String Implements IPayment.RecordType
        Get
            Return RecordTypeVal
        End Get
        Set(ByVal value As String)
            RecordTypeVal = value
        End Set
    End Property



    Public Property [CreditCardVerificationNumber]() As String Implements IPayment.CreditCardVerificationNumber
        Get
            Return creditCardVerificationNumberVal
        End Get
        Set(ByVal value As String)
            creditCardVerificationNumberVal = value
        End Set
    End Property

    Public Property [CardHolderName]() As String Implements IPayment.CardHolderName
        Get
            Return cardHolderNameVal
        End Get
        Set(ByVal value As String)
            cardHolderNameVal = value
        End Set
    End Property

    ''' <summary>
    ''' The card number must have at least three characters. Process and RefundProcess take its last
    ''' three digits for the stored display text, and a shorter value makes Substring throw, which
    ''' those methods return as a Failed response.
    ''' </summary>
    Public Property [CreditCardNumber]() As String Implements IPayment.CreditCardNumber
        Get
            Return creditCardNumberVal
        End Get
        Set(ByVal value As String)
            creditCardNumberVal = value
        End Set
    End Property

    Public Property [Description]() As String Implements IPayment.Description
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [DLDOB]() As String Implements IPayment.DLDOB
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [DLNumber]() As String Implements IPayment.DLNumber
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [DLState]() As String Implements IPayment.DLState
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [ECheckType]() As String Implements IPayment.ECheckType
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Private Sub EpayStatusDelegates(ByVal done As Boolean, ByVal status As String)

    End Sub

    ''' <summary>
    ''' Process and RefundProcess write back to this property when the month is a single digit.
    ''' After a plain-card charge, a month set as "5" therefore reads back as "05".
    ''' </summary>
    Public Property [ExpMonth]() As String Implements IPayment.ExpMonth
        Get
            Return expMonthVal
        End Get
        Set(ByVal value As String)
            expMonthVal = value
        End Set
    End Property

    ''' <summary>
    ''' Used both whole and shortened. The full year goes into the Expiration sent to the gateway,
    ''' and its last two characters go into the stored display text. For example, "2030" with month
    ''' "05" gives Expiration "052030" but the text suffix "30".
    ''' </summary>
    Public Property [ExpYear]() As String Implements IPayment.ExpYear
        Get
            Return expYearVal
        End Get
        Set(ByVal value As String)
            expYearVal = value
        End Set
    End Property

    Public Property [CardPresent]() As Boolean Implements IPayment.CardPresent
        Get
            Return cardPresentVal
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public Property [InvoiceNumber]() As String Implements IPayment.InvoiceNumber
        Get
            Return invoiceNumberVal
        End Get
        Set(ByVal value As String)
            invoiceNumberVal = value
        End Set
    End Property

    Public ReadOnly Property [IsBankAccountNameRequired]() As Boolean Implements IPayment.IsBankAccountNameRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsBankAccountNumberRequired]() As Boolean Implements IPayment.IsBankAccountNumberRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsBankAccountTypeRequired]() As Boolean Implements IPayment.IsBankAccountTypeRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsBankNameRequired]() As Boolean Implements IPayment.IsBankNameRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsBARoutingNumbeRequired]() As Boolean Implements IPayment.IsBARoutingNumbeRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsBatchStatusRequired]() As Boolean Implements IPayment.IsBatchStatusRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsCloseBatchRequired]() As Boolean Implements IPayment.IsCloseBatchRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsCreditCardNumberRequired]() As Boolean Implements IPayment.IsCreditCardNumberRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsCreditCardTypeRequired]() As Boolean Implements IPayment.IsCreditCardTypeRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsCreditCardVerificationNumberRequired]() As Boolean Implements IPayment.IsCreditCardVerificationNumberRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property [IsDLDOBRequired]() As Boolean Implements IPayment.IsDLDOBRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsDLNumberRequired]() As Boolean Implements IPayment.IsDLNumberRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsDLStateRequired]() As Boolean Implements IPayment.IsDLStateRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsECheckTypeRequired]() As Boolean Implements IPayment.IsECheckTypeRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsExpMonthRequired]() As Boolean Implements IPayment.IsExpMonthRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsExpYearRequired]() As Boolean Implements IPayment.IsExpYearRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsInvoiceNumberRequired]() As Boolean Implements IPayment.IsInvoiceNumberRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsOrganizationTypeRequired]() As Boolean Implements IPayment.IsOrganizationTypeRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsPayerCityRequired]() As Boolean Implements IPayment.IsPayerCityRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsPayerComapnyRequired]() As Boolean Implements IPayment.IsPayerComapnyRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsPayerCountryRequired]() As Boolean Implements IPayment.IsPayerCountryRequired
        Get

        End Get
    End Property

    Public Property [IsPayerEMailRequired]() As Boolean Implements IPayment.IsPayerEMailRequired
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Public ReadOnly Property [IsPayerFirstNameRequired]() As Boolean Implements IPayment.IsPayerFirstNameRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsPayerIPAddressRequired]() As Boolean Implements IPayment.IsPayerIPAddressRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsPayerLastNameRequired]() As Boolean Implements IPayment.IsPayerLastNameRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsPayerPhoneRequired]() As Boolean Implements IPayment.IsPayerPhoneRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsPayerPostalCodeRequired]() As Boolean Implements IPayment.IsPayerPostalCodeRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsPayerStateRequired]() As Boolean Implements IPayment.IsPayerStateRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsPayerStreet1Required]() As Boolean Implements IPayment.IsPayerStreet1Required
        Get

        End Get
    End Property

    Public ReadOnly Property [IsPayerStreet2Required]() As Boolean Implements IPayment.IsPayerStreet2Required
        Get

        End Get
    End Property

    Public ReadOnly Property [IsReconciliationRequired]() As Boolean Implements IPayment.IsReconciliationRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsTaxIDRequired]() As Boolean Implements IPayment.IsTaxIDRequired
        Get

        End Get
    End Property

    Public ReadOnly Property [IsTRCRequired]() As Boolean Implements IPayment.IsTRCRequired
        Get

        End Get
    End Property

    Public Property [OrganizationType]() As String Implements IPayment.OrganizationType
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [PayerCity]() As String Implements IPayment.PayerCity
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [PayerCompany]() As String Implements IPayment.PayerCompany
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [PayerCountry]() As String Implements IPayment.PayerCountry
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [PayerCountryCode]() As Enumerations.CountryCodeTypes Implements IPayment.PayerCountryCode
        Get
            Return payerCountryCodeVal
        End Get
        Set(ByVal value As Enumerations.CountryCodeTypes)

        End Set
    End Property

    Public Property [PayerEMail]() As String Implements IPayment.PayerEMail
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [PayerFirstName]() As String Implements IPayment.PayerFirstName
        Get
            Return First_name
        End Get
        Set(ByVal value As String)
            First_name = value
        End Set
    End Property

    Public Property [PayerID]() As String Implements IPayment.PayerID
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [PayerIPAddress]() As String Implements IPayment.PayerIPAddress
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [PayerLastName]() As String Implements IPayment.PayerLastName
        Get
            Return Last_name
        End Get
        Set(ByVal value As String)
            Last_name = value
        End Set
    End Property

    Public Property [PayerPhone]() As String Implements IPayment.PayerPhone
        Get
            Return _phone
        End Get
        Set(ByVal value As String)
            _phone = value
        End Set
    End Property

    Public Property [PayerPostalCode]() As String Implements IPayment.PayerPostalCode
        Get
            Return payerPostalCodeVal
        End Get
        Set(ByVal value As String)
            payerPostalCodeVal = value
        End Set
    End Property

    Public Property [PayerState]() As String Implements IPayment.PayerState
        Get
            Return payerStateVal
        End Get
        Set(ByVal value As String)
            payerStateVal = value
        End Set
    End Property

    Public Property [PayerStreet1]() As String Implements IPayment.PayerStreet1
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [PayerStreet2]() As String Implements IPayment.PayerStreet2
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [PaymentMode]() As Enumerations.PaymentMode Implements IPayment.PaymentMode
        Get
            Return paymentModeVal
        End Get
        Set(ByVal value As Enumerations.PaymentMode)
            paymentModeVal = value
        End Set
    End Property

    Public Property [SSN]() As String Implements IPayment.SSN
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [SwipedData]() As String Implements IPayment.SwipedData
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [TaxID]() As String Implements IPayment.TaxID
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [Track1]() As String Implements IPayment.Track1
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [Track2]() As String Implements IPayment.Track2
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Event EpayStatusEvent As IPayment.EpayStatusDelegates Implements IPayment.EpayStatusEvent
    ''' <summary>
    ''' The gateway token used when TRCValue is True. It replaces the card details in
    ''' paymentdata.Token, and it is written to the uploaded row's card-holder column behind a fixed
    ''' prefix.
    ''' </summary>
    Public Property [TRC]() As String Implements IPayment.TRC
        Get
            Return trcVal
        End Get
        Set(ByVal value As String)
            trcVal = value
        End Set
    End Property

    Public Property [TRCValue]() As Boolean Implements IPayment.TRCValue
        Get
            Return trcValues
        End Get
        Set(ByVal value As Boolean)
            trcValues = value
        End Set
    End Property

    ''' <summary>
    ''' Backing store for BankAccountNumber. The ECheck branch of Process reads it both for the ACH
    ''' request and for column 6 of the uploaded sales row.
    ''' </summary>
    Dim BAnk_accountnumber As String = String.Empty

    Dim Chek_cnumber As String = String.Empty

    ''' <summary>
    ''' Backing store for BARoutingNumber. Only the ECheck branch of Process reads it, as the
    ''' routing number of the ACH request.
    ''' </summary>
    Dim Bank_routingnumber As String = String.Empty
    Public Property [BankAccountName]() As String Implements IPayment.BankAccountName
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [BankAccountNumber]() As String Implements IPayment.BankAccountNumber
        Get

            Return BAnk_accountnumber

        End Get
        Set(ByVal value As String)
            BAnk_accountnumber = value
        End Set
    End Property

    Public Property [BankAccountType]() As String Implements IPayment.BankAccountType
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [BankName]() As String Implements IPayment.BankName
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property [IPcommerceCardType]() As String Implements IPayment.IPcommerceCardType
        Get
            Return _ipCommerceCadtype
        End Get
        Set(ByVal value As String)
            _ipCommerceCadtype = value
        End Set
    End Property
    Public Property [BARoutingNumber]() As String Implements IPayment.BARoutingNumber
        Get
            Return Bank_routingnumber
        End Get
        Set(ByVal value As String)
            Bank_routingnumber = value
        End Set
    End Property
    Public Property [Payermiddlename]() As String Implements IPayment.PayerMiddlename
        Get
            Return Middle_name
        End Get
        Set(ByVal value As String)
            Middle_name = value
        End Set
    End Property
    Public Property [addr1]() As String Implements IPayment.addr1
        Get
            Return _Addr1
        End Get
        Set(ByVal value As String)
            _Addr1 = value
        End Set
    End Property

    Public Property [addr2]() As String Implements IPayment.addr2
        Get
            Return _Addr2
        End Get
        Set(ByVal value As String)
            _Addr2 = value
        End Set
    End Property
    Public Property [city]() As String Implements IPayment.city
        Get
            Return _city
        End Get
        Set(ByVal value As String)
            _city = value
        End Set
    End Property
    Public Property [country]() As String Implements IPayment.country
        Get
            Return _Country
        End Get
        Set(ByVal value As String)
            _Country = value
        End Set
    End Property
    Dim dt As New DataTable
    Dim credit As String = "Credit.Xml"
    ''' <summary>
    ''' Fixed value written into CntryCode of the merchant data and merchant address for sales and
    ''' refunds. It is also the default for a required CntryCode configuration item. The ACH address
    ''' in Process uses its own literal of the same number, so changing this field alone does not
    ''' change ACH requests.
    ''' </summary>
    Dim CountryCode As Integer = 234
    ''' <summary>
    ''' Fixed value for LangInd in the sale and refund merchant data, and the default for a required
    ''' LangInd configuration item in SaveCommonConfigData.
    ''' </summary>
    Dim LanguageCode As Integer = 127
    Dim socketlocation As Integer = 2
    Dim socketcap As Integer = 1
    Dim TermAttended As Integer = 2
    Dim tokencap As Integer = 2
    ''' <summary>
    ''' Default offered in SaveCommonConfigData when a required CurrencyCode configuration item has
    ''' no value. The Integer is converted implicitly to the String DefaultValue.
    ''' </summary>
    Dim currencycode As Integer = 4
    Dim sigcaptured As String = "False"
    Dim posentrymode As Integer = 6
    Dim entrymode As Integer = 4
    Dim socketcapvalue As Integer = 2
    Dim posentrymodevalue As Integer = 2
    Dim pin_cap As Integer = 3
    Dim txn_no As String
    Dim fisoftonlinepayment As New fisoftonlinepayment.ChargingService
    Dim cardreaderstatus As String
    ''' <summary>
    ''' Written to socketData.AppName each time SaveCommonConfigData rebuilds the socket data.
    ''' </summary>
    Dim applicationname As String = "Fi_so f"
    ''' <summary>
    ''' Sent as socketData.SoftwareVer in every SaveCommonConfigData call.
    ''' </summary>
    Dim version As String = "1.0.0.4"
    ''' <summary>
    ''' Name of the file beside the assembly that RotateKey reads for the last rotation date and
    ''' rewrites after each rotation.
    ''' </summary>
    Dim RotateKeyDate As String = "KeyRotator.ini"
    Dim Txncode As String = "VD"
    Public Shared _applicationstatus As PaymentSolutionStatus

    Public Shared updatestatus As Boolean
    ''' <summary>
    ''' Web service proxy whose Url the constructor fills in. Process and RefundProcess call it to
    ''' read the server's current time and to upload each approved transaction.
    ''' </summary>
    Dim onlineservice As New fisoftonlineservice.Service
    ''' <summary>
    ''' Service wrapper shared by several steps. LogOnProcess hands it to both persistence handlers,
    ''' ChangePassword pushes new passwords through it, and GetCurrentOpenBatchDT, VoidTransaction
    ''' and FetchTRCvalue read or write sales and token records with it.
    ''' </summary>
    Dim _servicemanager As Servicemanager = New Servicemanager

    ''' <summary>
    ''' Builds the online service URL from the host written in IPaddress.ini beside the executing
    ''' assembly. When that file is missing or blank, a fixed default host is used. The file is read
    ''' outside the Try, so an I/O error there propagates out of the constructor. Only the URL
    ''' assignment is guarded, and on failure it is repeated with the default host.
    ''' </summary>
    Public Sub New()
        Dim filePath As String
        Dim ipAddress As String = Nothing
        Dim fileName As Object = "IPaddress.ini"
        Dim reader As StreamReader
        ' Uses the location of the executing assembly, not the working directory, so the .ini file
        ' has to sit next to this assembly for its host to be picked up.
        Dim assemblyFile As New FileInfo([Assembly].GetExecutingAssembly().Location)
        filePath = assemblyFile.Directory.FullName + "\" + fileName
        If System.IO.File.Exists(filePath) Then
            reader = New StreamReader(filePath)
            ' Trim removes surrounding whitespace such as the trailing newline an editor leaves.
            ' Otherwise that whitespace would end up inside the URL.
            ipAddress = reader.ReadToEnd().Trim()
            reader.Close()
        End If
        Try
            If String.IsNullOrEmpty(ipAddress) Then
                ipAddress = "203.0.113.10"
            End If
            ' Replace substitutes the text read from the file for the <IP> placeholder verbatim. A
            ' host with a port, for example, is inserted exactly as written.
            onlineservice.Url = "http://<IP>/BrilaVanOnLineServicenew/Service.asmx".Replace("<IP>", ipAddress)
        Catch ex As Exception
            onlineservice.Url = "http://<IP>/BrilaVanOnLineServicenew/Service.asmx".Replace("<IP>", "203.0.113.10")
        End Try
    End Sub

#Region "new"

    ''' <summary>
    ''' Shared across all instances. Once any instance has logged on, Initialize on later instances
    ''' finds it non-Nothing and not Unknown and skips LogOnProcess, so all of them reuse the same
    ''' session, status and socket.
    ''' </summary>
    Private Shared _paymentSolution As PaymentSolution
    ''' <summary>
    ''' Nine class/type pairs built in LogOnProcess, five CREDIT and four ACH. They are passed to
    ''' Logon and ChangeIppfSocketId as the transactions this application expects.
    ''' </summary>
    Private _appExpectations As List(Of TxnClassTypePair)

    ''' <summary>
    ''' Passed to SetupSocket and ChangeIppfSocketId in SocketConfig and later to
    ''' SaveConfigurationData for the main transaction class. Like the session it belongs to, it is
    ''' Shared.
    ''' </summary>
    Private Shared actualTransactionsSupported As List(Of TxnClassTypePair)

    Private _applicationDefinition As ApplicationDefinition = New ApplicationDefinition()

    Private __IPPFSocketID As String = ""

    ''' <summary>
    ''' Integer fields start at zero and this class never assigns them. They are only forwarded to
    ''' Logon, ChangePassword and MasterKeyRotation as the key and password day counts.
    ''' </summary>
    Private _numDaysKey As Integer
    Private _numDaysPassword As Integer

    Private blnChangeAdminPassword As Boolean = False

    Private txnClass As String

    ''' <summary>
    ''' Fixed principal and credential, as UTF-8 bytes, for the local non-administrator account.
    ''' LogOnProcess creates this account on first run and LoginAsNonAdminTokenizedUser logs on with
    ''' it.
    ''' </summary>
    Private nonAdminPrinciple As Byte() = System.Text.Encoding.UTF8.GetBytes("NonAdminUser")
    Private nonAdminCredential As Byte() = System.Text.Encoding.UTF8.GetBytes("<NON_ADMIN_CREDENTIAL>")
    Private __serializedTransaction As String ' Hold a serialized reference to a saved transaction. 

    ''' <summary>
    ''' Shared outputs of the processor calls. ShowResult treats a non-Nothing __successArgs as
    ''' approval and otherwise reads the message from __serviceProviderErrors. Because they are
    ''' Shared, calls running at the same time on two instances would read each other's result.
    ''' </summary>
    Private Shared __successArgs As SuccessArgs = Nothing
    Private Shared __serviceProviderErrors As SPErrorArgs = Nothing

    ''' <summary>
    ''' Passed unchanged as the token argument of CCPaymentProcessor.ProcessVoid. Nothing in this
    ''' class assigns it.
    ''' </summary>
    Private __idtAuthToken As String = String.Empty

    ''' <summary>
    ''' Both handlers are created in LogOnProcess, keyed by the component's socket id. They are then
    ''' given to the PaymentSolution constructor and to every Logon call.
    ''' </summary>
    Private _usersHandler As ISettingsPersistence
    Private _instanceHandler As ISettingsPersistence

    ''' <summary>
    ''' SQL text handed to the online service's GateCurrentDateFromServer. The server time it
    ''' returns becomes the first element of the array sent with every upload.
    ''' </summary>
    Dim QRY_FETCHCURRENTSERVERTIME As String = "SELECT GETDATE() AS CurrentDateTime"


    ''' <summary>
    ''' Creates the PaymentSolution, logs on, and then configures the socket. On the very first run
    ''' it logs on as the administrator named in the PaymentComponent and adds the fixed non-admin
    ''' user. On later runs it logs on as that non-admin user. A lockout shows a dialog and returns.
    ''' Every other failure is only logged, so Initialize goes on to SaveCommonConfigData even after
    ''' a failed logon.
    ''' </summary>
    Private Sub LogOnProcess()
        Try
            ' The Name set here is also passed to SetupProcessor.IsFirstUser below and to
            ' GetOfflineSession in MasterKeyRotation.
            _applicationDefinition.Name = "BrilaVan Merchant Edition SP"

            _applicationDefinition.Description = "Brilavan Merchant Edition for payment processing"
            _applicationDefinition.ExecutionPath = Path.GetFullPath([Assembly].GetExecutingAssembly().Location)
            _applicationDefinition.HelpFileLocation = ""
            _applicationDefinition.ShowInList = True

            ''The list of transactions this application supports.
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

            ' Reading iipfSocketid throws when Initialize has not set _paymentComponent, and the
            ' outer Catch then only logs it. Both handlers receive the same socket id and service
            ' manager.
            _usersHandler = New MyLocalUsersSettingsPersistence(_paymentComponent.iipfSocketid.ToString(), _servicemanager)
            _instanceHandler = New MyLocalSettingsPersistence(_paymentComponent.iipfSocketid.ToString(), _servicemanager)

            ' The session is created before any logon because LoginAsAdminUser and
            ' LoginAsNonAdminTokenizedUser read its Status to decide whether to log out first.
            _paymentSolution = New PaymentSolution(_applicationDefinition, _appExpectations, _instanceHandler, _usersHandler)

            Dim setup As Boolean = False
            If Not SecurePayments.Framework.Security.Authentication.IsConfigurationInitialized() Then
                setup = True
            End If

            Try

                ' On first use the admin logon runs first. If no CREDIT configuration exists yet,
                ' the non-admin account is added while the admin session stays active, so
                ' SocketConfig below runs under the admin session. Otherwise the session is
                ' replaced by a non-admin logon.
                If SetupProcessor.IsFirstUser(_applicationDefinition.Name) Then
                    'If no users exist in the security file, login as the administrator.
                    LoginAsAdminUser()

                    'If there are no user records defined within the security file, add a user. 
                    If _paymentSolution.ApplicationSession.Settings.GetCommonConfigurationData("CREDIT").Count = 0 Then
                        _paymentSolution.AddUser(nonAdminPrinciple, nonAdminCredential, False)
                    Else
                        LoginAsNonAdminTokenizedUser()
                    End If

                Else
                    'Because there are already users in the security file, login as a non-admin. 
                    LoginAsNonAdminTokenizedUser()

                End If
                ' Runs after whichever logon branch was taken, even when that logon failed,
                ' because the logon methods handle most of their exceptions themselves. The status
                ' it returns is not checked here.
                SocketConfig()

            Catch ex As SecurePaymentUserAccountLockoutException
                ' Lockout is the one logon failure that stops this sequence before SocketConfig.
                ' LoginAsAdminUser rethrows it to land here, and the method returns after the
                ' dialog.
                ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Your user account has been locked out.  You will need to wait 30 minutes before attempting to login." & ex.StackTrace)
                MessageBox.Show("Your user account has been locked out.  You will need to wait 30 minutes before attempting to login.", "User Account Lockout", MessageBoxButtons.OK, MessageBoxIcon.Error)
                'No need to throw, since the user either exits gracefully or retries the login process. 
                Return
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, ex.Message.ToString() & ex.StackTrace)
            End Try
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, ex.Message.ToString() & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Logs on with the administrator ID and password from the PaymentComponent, and the result
    ''' replaces the shared _paymentSolution. An expired password, a required change or a complexity
    ''' failure sends the user to ChangePassword. An expired master key runs MasterKeyRotation,
    ''' which calls LogOnProcess again. A lockout is rethrown for LogOnProcess to report.
    ''' </summary>
    Private Sub LoginAsAdminUser()
        Try
            ' Logs out only when the shared session has moved past Unknown. A freshly created
            ' PaymentSolution is therefore not logged out before its first logon.
            If _paymentSolution.Status <> PaymentSolutionStatus.[Unknown] Then SetupProcessor.Logout(_paymentSolution)
            ''This method not only logs on with your administrator credentials but it will also create local user accounts for non-administrators. 
            _paymentSolution = SetupProcessor.Logon(_paymentComponent.LoginID, _paymentComponent.PasswordID, _applicationDefinition, _appExpectations, _instanceHandler, _usersHandler,
                _numDaysKey, _numDaysPassword, False)

        Catch ex As SecurePaymentUserAccountLockoutException
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Your user account has been locked out.  You will need to wait 30 minutes before attempting to login.")
            Throw ex

        Catch ex As SecurePaymentUserAccountPasswordExpiredException
            ' ChangePassword shows the dialog and performs the change. If the user cancels it, the
            ' admin logon stays incomplete and LogOnProcess continues with SocketConfig anyway.
            ChangePassword(_numDaysKey, _numDaysPassword, "Your password has expired.  Please enter a new password.")

        Catch ex As SecurePaymentPasswordChangeRequiredException
            '' All newly provisioned users in the security file require a change in password.  
            ChangePassword(_numDaysKey, _numDaysPassword, "For security compliance, your password must be changed.  Please enter a new password.")

        Catch ex As SecurePaymentMasterKeyExpiredException
            ' Rotation reruns LogOnProcess. Logon, rotation and LogOnProcess form a cycle that
            ' ends once Logon stops reporting an expired master key.
            MasterKeyRotation(_numDaysKey, _numDaysPassword)

        Catch ex As SecurePaymentPasswordComplexityException
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Strong Password Required\r\n" & ex.Message)

            ChangePassword(_numDaysKey, _numDaysPassword, "Strong Password Required. " & ex.Message)

        Catch ex As Exception
            ''Not likely to occur, unless there is a system level error that cannot configure the security file. 
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Admin Login Exception : ")
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, ex.Message + ex.StackTrace)

        End Try
    End Sub

    ''' <summary>
    ''' Logs on with the fixed non-admin credentials and turns on the settings cache. Unlike the
    ''' admin logon it rethrows nothing. A lockout shows its own dialog, password problems are only
    ''' logged, and an expired master key triggers MasterKeyRotation.
    ''' </summary>
    Private Sub LoginAsNonAdminTokenizedUser()

        Try
            If _paymentSolution.Status <> PaymentSolutionStatus.[Unknown] Then
                SetupProcessor.Logout(_paymentSolution)
            End If

            ' The last argument is True here and False in the admin logon. On success the returned
            ' session replaces the shared _paymentSolution, so every later status check reads it.
            _paymentSolution = SetupProcessor.Logon(nonAdminPrinciple, nonAdminCredential, _applicationDefinition, _appExpectations, _instanceHandler, _usersHandler, _numDaysKey, _numDaysPassword, True)

            ' Reached only when Logon returned normally. If Logon throws, _paymentSolution keeps
            ' pointing at the previous session, which the line above may already have logged out.
            _paymentSolution.ApplicationSession.Settings.UseSettingsCache = True

        Catch ex As SecurePaymentUserAccountLockoutException
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Your user account has been locked out.  You will need to wait 30 minutes before attempting to login.")

            MessageBox.Show("Your user account has been locked out.  You will need to wait 30 minutes before attempting to login.", "User Account Lockout", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch ex As SecurePaymentUserAccountPasswordExpiredException
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Your password has expired.  Please enter a new password." + ex.Message)
        Catch ex As SecurePaymentPasswordChangeRequiredException
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "For security compliance, your password must be changed.  Please enter a new password." + ex.Message)
        Catch ex As SecurePaymentMasterKeyExpiredException
            MasterKeyRotation(_numDaysKey, _numDaysPassword)
        Catch ex As SecurePaymentPasswordComplexityException
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Strong Password Required\r\n" & ex.Message)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Non Admin Login Exception : ")
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, ex.Message + ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Reads a socket id from TEST_PTLS_Socket_Id.txt in the startup folder and sets up that
    ''' socket. It then switches to the component's own socket id when the session is still at
    ''' Identify or stores a different id. Finally it registers the IpServiceResponse message
    ''' handler and returns the session status. Any exception, or a status other than Authenticated
    ''' or SocketConfigured, returns Nothing, which for this enumeration is its zero value.
    ''' </summary>
    Private Function SocketConfig() As PaymentSolutionStatus
        Dim UpdateRequiresReset As Boolean = False
        Dim UpdatesRequiredAfterCommit As Boolean ' flag to identify if updates are needed after socket configuration 
        Dim directory As String = Application.StartupPath
        ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Socket configuration started")
        Try
            ' Application.StartupPath is the folder of the running executable. It can differ from
            ' the assembly folder that the constructor and RotateKey use.
            directory = directory + "\TEST_PTLS_Socket_Id.txt"
            ' FileMode.Open throws when the file is missing. The method then ends through the
            ' outer Catch before any socket setup.
            Dim fs As New System.IO.FileStream(directory, IO.FileMode.Open)
            Dim sr As New StreamReader(fs)
            ' The whole file content is used untrimmed, both as the socket id for SetupSocket and,
            ' below, as Base64 input for the message handler registration.
            directory = sr.ReadToEnd
            fs.Close()
            Dim IPPFSocketID As String = directory

            SetupProcessor.SetupSocket(_paymentSolution, IPPFSocketID, UpdatesRequiredAfterCommit, actualTransactionsSupported)

            ' The component's socket id is the one the rest of the class relies on. The id from
            ' the file is only the starting point handed to SetupSocket.
            Dim updatesocket As String = _paymentComponent.iipfSocketid.ToString

            ' Example: the file holds id A and the component holds id B. After SetupSocket the
            ' stored id is A, which differs from B, so ChangeIppfSocketId switches the session to
            ' B. When the ids already match and the status is not Identify, no switch happens.
            If _paymentSolution.Status = PaymentSolutionStatus.Identify OrElse _paymentSolution.ApplicationSession.Settings.IppfSocketId <> updatesocket Then
                ' Change the socket Id to the one configured for this component.
                Try
                    _paymentSolution = SetupProcessor.ChangeIppfSocketId(updatesocket, _appExpectations, _paymentSolution, UpdatesRequiredAfterCommit, actualTransactionsSupported)
                Catch ex As Exception
                    ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "SocketConfig Exception : ")
                    ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, ex.Message + ex.StackTrace)
                    Return Nothing
                End Try
            End If
            ' Only Authenticated or SocketConfigured is accepted here. Process, RefundProcess and
            ' VoidTransaction later require exactly SocketConfigured.
            If _paymentSolution.Status <> PaymentSolutionStatus.Authenticated AndAlso _paymentSolution.Status <> PaymentSolutionStatus.SocketConfigured Then
                ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Configuring IIPF socket ID : ")
                ApplicationLog.WriteToLog(Enumerations.LogType.Info, "This IPPF Socket Id does not include any of your expected transactions. Please enter another IPPF Socket Id.")
                Return Nothing
            End If

            'After configuring, message handler must be registered for messages associated with the 
            'socket. 
            Framework.Configuration.MessageHandler.RegisterForMessageType(DefaultMessageType.IpServiceResponse.ToString(),
             updatesocket,
            (System.Convert.FromBase64String(IPPFSocketID)))
            ' Reached only when the registration above succeeded. The file content must be valid
            ' Base64 for FromBase64String. Otherwise a FormatException skips this line and the
            ' Catch returns Nothing, although the socket was already set up.
            ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Conneciton Established")

            SocketConfig = _paymentSolution.Status

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Socket Configuration Failed.")
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, ex.Message + ex.StackTrace)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the socket capabilities and picks the main transaction class. It fills empty required
    ''' merchant fields from the PaymentComponent, validates and saves them, and then sets defaults
    ''' for RDC and PINDEBIT data when those services exist. A failure in the main save is logged
    ''' and swallowed, so callers cannot tell whether configuration was stored. Initialize,
    ''' RefundProcess and VoidTransaction all call it, so every refund and void re-saves
    ''' configuration first.
    ''' </summary>
    Private Sub SaveCommonConfigData()
        Try
            ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Enter SaveCommonCofigData")
            ' A new object on each call replaces the Shared one, so nothing from an earlier save
            ' carries over into the socket data.
            socketData = New Framework.Configuration.CommonConfigurationSocketData()
            socketData.AppName = applicationname
            socketData.ECKSocketCap = Schema.Messaging.Service.ElectronicChecking.ECKDom.SocketCap.Touchtone
            socketData.PINCap = Schema.Messaging.Service.BankCard.BCPDom.PINCap.No_PIN_Pad_Available

            socketData.SerialNum = _paymentComponent.Serialno.ToString
            Dim _order As New Schema.Messaging.Service.BankCard.BCPDom.Order() ' If a reference or instance of Schema.Messaging.Service.BankCard.BCPDom.Order is not created, then the preivousIndicator property is defaulted to true. So, let's create a reference and define it explicitly to false. 
            _order.PreviousInd = False
            socketData.SocketCap = Schema.Messaging.Service.BankCard.BCPDom.SocketCap.SwipeOnly
            socketData.SocketLocation = Schema.Messaging.Service.BankCard.BCPDom.SocketLocation.Internal_POS_Device
            socketData.SocketType = Schema.Messaging.Service.BankCard.BCPDom.SocketType.Inter_linked
            socketData.SoftwareVer = version
            socketData.SoftwareVerDate = #10/31/2008#
            socketData.TermAttnd = Schema.Messaging.Service.BankCard.BCPDom.TermAttnd.Merchandiser_Attended
            socketData.TokenCap = Schema.Messaging.Service.BankCard.BCPDom.TokenCap.Yes_I_can_receive_a_credential_on_file_token_in_a_host_response_message
            socketData.VendorId = _paymentComponent.Vendorid.ToString
            socketData.DevId = "TPP123"
            ' Preference order for the main class: BANKCARD when bankcard settlement is supported,
            ' otherwise CREDIT when credit is supported, otherwise the class of the first
            ' supported transaction. With no supported transactions at all,
            ' SupportedTransactions(0) throws and the outer Catch logs it.
            txnClass = "BANKCARD"

            ' Do we support Bank_cardsettlement?  If not, try the other transaction types for Credit
            If Not CreditCardProcessing.CCSettlementProcessor.IsBankcardSettlementSupported(_paymentSolution) Then
                txnClass = "CREDIT"
                If Not CreditCardProcessing.CCPaymentProcessor.IsCreditSupported(_paymentSolution) Then
                    txnClass = _paymentSolution.SupportedTransactions(0).TxnClass
                End If
            End If

            ' Get an outstanding list of items needed for processing SALE
            Dim _commonConfigData As List(Of Framework.Configuration.CommonConfigurationDataItem) = New List(Of Framework.Configuration.CommonConfigurationDataItem)()
            _commonConfigData = DataSetupProcessor.GetConfigurationData(txnClass, Framework.Configuration.DataType.Merchant, _paymentSolution, "", False, False)

            ' The count only sizes the list below. Since only required items are ever added, the
            ' list never needs to grow past it.
            Dim validDataCount As Integer = 0
            For Each item In _commonConfigData
                If item.IsRequired Then
                    validDataCount += 1
                End If
            Next

            ' Fill in the missing data
            Dim finalListOfMerchantDataToPrompt As New List(Of Framework.Configuration.CommonConfigurationDataItem)(validDataCount)

            Dim merchantdata As New Schema.Messaging.Service.ElectronicChecking.AutomatedClearingHouse.ACHCHECKMerchantData
            merchantdata.OriginatorId = _paymentComponent.originatorid.ToString
            ' index follows the item just added. It starts at -1 and becomes 0 on the first Add,
            ' so finalListOfMerchantDataToPrompt(index) always refers to the newest entry.
            Dim index As Integer = -1

            For Each item In _commonConfigData
                If item.IsRequired Then
                    ' Only required items without a default are filled. An item that already has a
                    ' default keeps it, and a node name not listed below stays empty when IsValid
                    ' checks the list.
                    If String.IsNullOrEmpty(item.DefaultValue) Then
                        finalListOfMerchantDataToPrompt.Add(item)
                        index += 1
                        ' The assignments go through the prompt list, but that list holds the same
                        ' item objects as _commonConfigData. IsValid and SaveConfigurationData
                        ' therefore see the filled values. The merchant phone number is used for
                        ' both CustServicePhone and MerchPhone.
                        Select Case item.NodeName
                            Case "CustServicePhone"
                                finalListOfMerchantDataToPrompt(index).DefaultValue = _paymentComponent.merchant_phoneno.ToString
                            Case "MerchPhone"
                                finalListOfMerchantDataToPrompt(index).DefaultValue = _paymentComponent.merchant_phoneno.ToString
                            Case "Street1"
                                finalListOfMerchantDataToPrompt(index).DefaultValue = _paymentComponent.merchanntstreet.ToString
                            Case "City"
                                finalListOfMerchantDataToPrompt(index).DefaultValue = _paymentComponent.merchantcity.ToString
                            Case "StateProv"
                                finalListOfMerchantDataToPrompt(index).DefaultValue = _paymentComponent.merchantstate.ToString
                            Case "PostalCode"
                                finalListOfMerchantDataToPrompt(index).DefaultValue = _paymentComponent.Postalcode.ToString
                            Case "CntryCode"
                                ' CountryCode, LanguageCode and currencycode are Integers. Their
                                ' String DefaultValue is produced by implicit conversion, e.g.
                                ' LanguageCode becomes "127".
                                finalListOfMerchantDataToPrompt(index).DefaultValue = CountryCode
                            Case "MerchId"
                                finalListOfMerchantDataToPrompt(index).DefaultValue = _paymentComponent.merchantid.ToString
                            Case "SIC"
                                finalListOfMerchantDataToPrompt(index).DefaultValue = _paymentComponent.siccode.ToString
                            Case "LangInd"
                                finalListOfMerchantDataToPrompt(index).DefaultValue = LanguageCode
                            Case "MerchName"
                                finalListOfMerchantDataToPrompt(index).DefaultValue = _paymentComponent.MerchantName.ToString
                            Case "CurrencyCode"
                                finalListOfMerchantDataToPrompt(index).DefaultValue = currencycode
                            Case "IndustryType"
                                finalListOfMerchantDataToPrompt(index).DefaultValue = _paymentComponent.Industrytype.ToString
                            Case "SocketNum"
                                finalListOfMerchantDataToPrompt(index).DefaultValue = _paymentComponent.socketno.ToString
                        End Select
                    End If
                End If
            Next
            Try
                Dim valDictionary As Dictionary(Of String, List(Of String))
                ' IsValid reports field names with their messages. Each message becomes one line
                ' of the form "name - message", so two messages for one field give two lines. The
                ' combined text is thrown, logged by the inner Catch, rethrown and logged again by
                ' the outer Catch, and nothing is saved.
                If Not DataSetupProcessor.IsValid(_commonConfigData, Framework.Configuration.DataType.Merchant, valDictionary) Then
                    Dim valMessage As String = ""
                    For Each item In valDictionary
                        For Each msg In item.Value
                            valMessage += item.Key + " - " + msg + Environment.NewLine
                        Next
                    Next
                    Throw New Exception(valMessage)
                End If
                ' Merchant data is saved first, then the socket data built above, both under the
                ' chosen transaction class.
                DataSetupProcessor.SaveConfigurationData(_commonConfigData, Framework.Configuration.DataType.Merchant, txnClass, actualTransactionsSupported, _paymentSolution, "")

                DataSetupProcessor.SaveCommonConfigurationSocketData(txnClass, socketData, _paymentSolution.SupportedTransactions, _paymentSolution, "")

                ' An RDC save failure is shown to the user and logged, but it does not stop the
                ' PINDEBIT step or the cache setting below.
                If RDCProcessing.RDCProcessor.IsRDCSupported(_paymentSolution) Then
                    _commonConfigData = DataSetupProcessor.GetConfigurationData("RDC", Framework.Configuration.DataType.Merchant, _paymentSolution, "", False, False)
                    ' Provides a default value for the header. 
                    For Each item In _commonConfigData
                        ' Only an empty DepositorId gets the fixed default, and the loop stops
                        ' once it has been set. A DepositorId that already has a value is left
                        ' unchanged.
                        If item.NodeName = "DepositorId" Then
                            If String.IsNullOrEmpty(item.DefaultValue) Then
                                item.DefaultValue = "55FFFE00"
                                Exit For ' No need to loop any longer. Exit loop. 
                            End If
                        End If
                    Next

                    Try
                        DataSetupProcessor.SaveConfigurationData(_commonConfigData, Framework.Configuration.DataType.Merchant, "RDC", _paymentSolution.SupportedTransactions, _paymentSolution, "")
                    Catch ex As Exception
                        ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, ex.Message + ex.StackTrace)
                        MessageBox.Show("Error:  " & ex.Message)
                    End Try

                End If

                ' Each of the four PINDEBIT items gets its fixed default only when empty. A
                ' PINDEBIT save failure is rethrown, which skips turning the cache on and ends in
                ' the outer Catch.
                If PINDEBITProcessing.PINDEBITPaymentProcessor.IsPinDebitSupported(_paymentSolution) Then
                    _commonConfigData = DataSetupProcessor.GetConfigurationData("PINDEBIT", Framework.Configuration.DataType.Merchant, _paymentSolution, "", False, False)
                    For Each item In _commonConfigData
                        If item.NodeName = "ReimbAttribute" Then
                            If String.IsNullOrEmpty(item.DefaultValue) Then
                                item.DefaultValue = "1"
                            End If
                        ElseIf item.NodeName = "SettlementAgent" Then
                            If String.IsNullOrEmpty(item.DefaultValue) Then
                                item.DefaultValue = "4444"
                            End If
                        ElseIf item.NodeName = "MerchABA" Then
                            If String.IsNullOrEmpty(item.DefaultValue) Then
                                item.DefaultValue = "141514"
                            End If
                        ElseIf item.NodeName = "SharingGroup" Then
                            If String.IsNullOrEmpty(item.DefaultValue) Then
                                item.DefaultValue = "ABC"
                            End If
                        End If

                    Next

                    Try
                        DataSetupProcessor.SaveConfigurationData(_commonConfigData, Framework.Configuration.DataType.Merchant, "PINDEBIT", _paymentSolution.SupportedTransactions, _paymentSolution, "")
                    Catch exc As Exception
                        ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "SaveConfigurationData Error : " & exc.Message)

                        Throw exc
                    End Try
                End If

                ' The settings cache is switched on only after every save above has succeeded.
                _paymentSolution.ApplicationSession.Settings.UseSettingsCache = True
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "SaveConfigurationData Error : " & ex.Message)

                Throw ex
            End Try

            ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Saved CommonCofigData")
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "SaveCommonCofigData Failed : ")
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, ex.Message.ToString)
        End Try

    End Sub
#End Region

#Region "Change Password"

    ''' <summary>
    ''' Shows frmChangePwd with the given message, then calls the Logon overload with the current
    ''' and new password from the PaymentComponent. It then stores the new password as PasswordID
    ''' and pushes it to the server through the service manager. A complexity failure re-opens the
    ''' dialog with the library's message. The user therefore loops until a password is accepted or
    ''' the dialog is cancelled.
    ''' </summary>
    Public Sub ChangePassword(ByVal daysRotation As Integer, ByVal dayspassword As Integer, ByVal msg As String)

        Try
            'Get the new password
            Dim frm As frmChangePwd = New frmChangePwd(_paymentComponent, msg)
            frm.ShowDialog()

            ' The form reports a cancel through the shared ValidationProcess flag, not through a
            ' dialog result. When the flag is set, nothing is changed.
            If ValidationProcess.isCancelChangePWD = True Then
                Exit Sub
            End If

            'Change the password
            SetupProcessor.Logon(_paymentComponent.LoginID, _paymentComponent.CurrentPassword, _paymentComponent.NewPassword, _paymentSolution, daysRotation, dayspassword, False)

            ' PasswordID is updated only after the library accepted the change, so later logons
            ' and MasterKeyRotation use the new password. If the server update below fails, the
            ' local change stays in place. The rethrown exception then reaches the generic Catch,
            ' and the user sees the failure message.
            _paymentComponent.PasswordID = _paymentComponent.NewPassword
            Try
                _servicemanager.updatepassword(_paymentComponent.CompanyID.ToString, _paymentComponent.LoginID.ToString, _paymentComponent.NewPassword.ToString)
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Password updation failed: " + ex.Message.ToString)
                Throw ex
            End Try
            MessageBox.Show("Your password has been changed successfully.", "Change Password", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As SecurePaymentMasterKeyExpiredException
            ' An expired master key during the change is handled as a completed change. PasswordID
            ' takes the new password before MasterKeyRotation, because the rotation opens an
            ' offline session with PasswordID. A server update failure here is thrown from inside
            ' a Catch block, so it leaves ChangePassword instead of reaching the generic handler
            ' below.
            _paymentComponent.PasswordID = _paymentComponent.NewPassword
            MasterKeyRotation(daysRotation, dayspassword)
            Try
                _servicemanager.updatepassword(_paymentComponent.CompanyID.ToString, _paymentComponent.LoginID.ToString, _paymentComponent.NewPassword.ToString)
            Catch ex2 As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Password updation failed: " + ex2.Message.ToString)
                Throw ex2
            End Try
            MessageBox.Show("Your password has been changed successfully.", "Change Password", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As SecurePaymentPasswordComplexityException
            'Request a strong password. 
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Strong Password Required\r\n" & ex.Message)
            ' Recursing with the library's complexity message re-opens the dialog. Each rejected
            ' password adds one nested call until the user enters an accepted one or cancels.
            ChangePassword(daysRotation, dayspassword, "Strong Password Required. " & ex.Message)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Login Exception : ")
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, ex.Message.ToString)
            MessageBox.Show("Change password failed. " & ex.Message, "Change Password", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "Master Key Rotation procedure"

    ''' <summary>
    ''' Opens an offline session with the PaymentComponent's login and password and rotates the
    ''' master encryption key in it. It then reruns LogOnProcess so the shared session is rebuilt
    ''' with the new key. Errors from either step are only logged.
    ''' </summary>
    Private Sub MasterKeyRotation(ByVal daysRotation As Integer, ByVal dayspassword As Integer)

        Try
            'The Master Encryption Key is rotated when the session is in an Offline state. 
            Dim offlineSession As OfflineSession = SetupProcessor.GetOfflineSession(_paymentComponent.LoginID, _paymentComponent.PasswordID, _applicationDefinition.Name, "")
            Try
                offlineSession.RotateKey()
                ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Successfully Rotated Master Encryption Key.  Please log in again.")
                ' Logs on again from the start, including the first-user check and SocketConfig,
                ' so the shared session, handlers and socket are rebuilt after the rotation.
                LogOnProcess()
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "MasterKey Rotation : ")
                ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, ex.Message)
            End Try

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "MasterKey Rotation : ")
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, ex.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Runs a sale for the current PaymentMode. The card modes send an authorization with either
    ''' plain card data or the stored token, and ECheck sends an ACH check. Each approved
    ''' transaction is uploaded as one row to the online service. Exceptions come back as a Failed
    ''' PaymentResponse carrying the message, while a decline is set by ShowResult.
    ''' </summary>
    Private Function Process(ByVal [transactionType] As String, ByVal [request] As PaymentRequest) As PaymentResponse


        Dim Cardtype As String
        Dim seqNo As Long

        Dim creditconfig As New Schema.Messaging.Service.BankCard.Credit.CreditAuth
        ' These lookups sit before the Try. A missing session or a socket without a Credit service
        ' therefore raises to the caller of Sale instead of producing a Failed response, even for
        ' an ECheck sale.
        Dim creditvalue As List(Of Framework.Configuration.Service) = _paymentSolution.ApplicationSession.Settings.GetServices("Credit")
        Dim strCreditConfigID As String = creditvalue.Item(0).IppfServiceId

        ' Fixed clerk and shift ids, sent in RetailData on every card sale and refund.
        Dim _clerkId As String = "387"
        Dim _shiftId As String = "4"

        Dim _paymentresponse As PaymentResponse
        _paymentresponse.AuthorizationCode = String.Empty
        _paymentresponse.TransactionId = String.Empty
        Try

            Dim paymentdata As New CreditCardProcessing.CCPaymentData

            Dim shortExpYear As String

            ' Process requires exactly SocketConfigured. The Authenticated status that
            ' SocketConfig also accepts is not enough to send a transaction.
            If _paymentSolution.Status = PaymentSolutionStatus.SocketConfigured Then

                Dim merchantData As New Schema.Messaging.Service.BankCard.Credit.CREDITAUTHMerchantData
                merchantData.SIC = _paymentComponent.siccode.ToString()
                merchantData.SocketNum = _paymentComponent.socketno.ToString()
                merchantData.StoreId = _paymentComponent.storeid.ToString
                merchantData.CntryCode = CountryCode
                merchantData.LangInd = LanguageCode
                merchantData.MerchName = _paymentComponent.MerchantName.ToString
                merchantData.TimeZoneDifferential = String.Empty
                merchantData.CustServicePhone = _paymentComponent.merchant_phoneno.ToString
                merchantData.IndustryType = (_paymentComponent.Industrytype.ToString)
                merchantData.MerchAddress = New Schema.Messaging.Service.BankCard.BCPDom.CTypeAddress()
                merchantData.MerchAddress.Street1 = _paymentComponent.merchanntstreet.ToString
                merchantData.MerchAddress.City = _paymentComponent.merchantcity.ToString
                merchantData.MerchAddress.StateProv = _paymentComponent.merchantstate.ToString
                merchantData.MerchAddress.PostalCode = _paymentComponent.Postalcode.ToString
                merchantData.MerchAddress.CntryCode = CountryCode

                ' MerchId is the only optional merchant field here. Every other one is read with
                ' ToString and must be set in the PaymentComponent.
                If Not _paymentComponent.merchantid Is Nothing Then
                    merchantData.MerchId = _paymentComponent.merchantid.ToString
                End If

                Select Case [PaymentMode]
                    Case Enumerations.PaymentMode.Credit, Enumerations.PaymentMode.CreditCard

                        If Not [TRCValue] Then

                            '' If the payment information has not been secured before, the plain text must be provided:
                            '' the cardholder name, card number and card expiration date.

                            Try
                                ' Cardtype is the single letter that GetPaymentTypeLetter returns
                                ' for the card type name. It prefixes the last three digits in the
                                ' stored display text.
                                If Not [IPcommerceCardType].ToString Is Nothing Then
                                    Cardtype = BRILAVAN.CommonClasses.ValidationProcess.GetPaymentTypeLetter([IPcommerceCardType].ToString)
                                End If
                                ' Example: a card number ending in 4321 and the letter X give CC
                                ' "321" and finalccvalue "X321".
                                Dim CC As String = [CreditCardNumber].Substring([CreditCardNumber].Length - 3, 3)
                                Dim finalccvalue As String = Cardtype + CC

                                ' Example: ExpMonth "5" becomes "05". The property setter stores
                                ' the padded value, so the later Substring(1, 1) always has a
                                ' second character.
                                If ExpMonth.Length < 2 Then
                                    ExpMonth = "0" + ExpMonth
                                End If
                                ' Keeps the last two characters of a longer year, so "2030"
                                ' becomes "30", while "30" is used unchanged.
                                If ExpYear.Length > 2 Then
                                    shortExpYear = ExpYear.ToString().Substring(ExpYear.Length() - 2, 2).ToString()
                                Else
                                    shortExpYear = ExpYear
                                End If

                                ' The value returned by RandomString(1, True) is placed between
                                ' the two month digits of tokenconstruct.
                                Dim guid As String = ValidationProcess.RandomString(1, True)

                                ' Example: month "05", random part r and year "30" give "0" & r &
                                ' "5" & "30". This text is later stored beside the gateway token
                                ' in column 8 of the uploaded row.
                                Dim tokenconstruct As String = ExpMonth.Substring(0, 1).ToString() + guid + ExpMonth.Substring(1, 1).ToString() + shortExpYear

                                ' Formatting with "N2" rounds to two decimals before CDec reads
                                ' the value back. For example, 19.999 becomes "20.00" and then
                                ' 20.00.
                                paymentdata.Amt = CDec(request.Amount.ToString("N2"))
                                If _paymentComponent.signaturecaptured = True Then
                                    paymentdata.SigCaptured = True
                                Else
                                    paymentdata.SigCaptured = False

                                End If
                                ' GetCardtype returns the library's default card type for any name
                                ' it does not map, so the request still goes out with that value.
                                paymentdata.CardType = Me.GetCardtype()
                                paymentdata.RetailData = New Schema.Messaging.Service.BankCard.BCPDom.RetailData()
                                paymentdata.RetailData.ClerkId = _clerkId
                                paymentdata.RetailData.ShiftId = _shiftId

                                paymentdata.PAN = [CreditCardNumber].ToString
                                ' The full year is used here: "05" & "2030" gives "052030". The
                                ' display text above uses only the two-digit year.
                                paymentdata.Expiration = ExpMonth.ToString & ExpYear.ToString



                                ' The verification value is optional. It is sent and flagged as
                                ' Provided only when non-empty.
                                If Not CreditCardVerificationNumber.ToString = String.Empty Then
                                    paymentdata.CVData = CreditCardVerificationNumber.ToString
                                    paymentdata.CVDataInd = Schema.Messaging.Service.BankCard.BCPDom.CVDataInd.Provided
                                End If
                                ' Three entry modes are possible. With the reader on and a swipe
                                ' recorded, the track data is sent as a swiped magnetic stripe.
                                ' With the reader on and no swipe, the entry is keyed with
                                ' enhanced AVS info. With the reader off, it is manual entry
                                ' subject to AVS. Swiped_Data and Track_Data are read through the
                                ' PaymentComponent type, so they are Shared values rather than
                                ' per-instance settings.
                                If _paymentComponent.CardReader_Status = True Then
                                    If PaymentComponent.Swiped_Data = True Then

                                        paymentdata.TrackData = PaymentComponent.Track_Data.ToString
                                        ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Swiped track data received.")
                                        paymentdata.POSEntryMode = Schema.Messaging.Service.BankCard.BCPDom.POSEntryMode.Swiped_magnetic_stripe
                                    Else
                                        paymentdata.POSEntryMode = Schema.Messaging.Service.BankCard.BCPDom.POSEntryMode.KeyedEntryOnlyWithEnhancedAVSInfo
                                    End If
                                Else
                                    paymentdata.POSEntryMode = Schema.Messaging.Service.BankCard.BCPDom.POSEntryMode.Manual_entry_subject_to_AVS
                                End If
                                ' New random ids from ValidationProcess.GetRand, with arguments 15
                                ' and 5, are generated on every attempt.
                                paymentdata.TransactionId = ValidationProcess.GetRand(15)
                                paymentdata.OrderId = ValidationProcess.GetRand(5)

                                '''''''''''''''''''''''''''''get sequnce number and update value into sequnce value begin'''''''''''''''''''''''''''''


                                PaymentComponent.sequenceNumber = (PaymentComponent.sequenceNumber.ToString) + 1

                                ' The unnumbered line above adds one to the shared sequenceNumber.
                                ' VB converts its text to a number before the + 1, so "41" becomes
                                ' 42. The pair below is separate. lngptlsseqnum always advances by
                                ' one, while sequencenum advances until it would pass the first
                                ' Credit service's SeqNumRange and then restarts at 1. Example:
                                ' with range 999, sequencenum 999 and lngptlsseqnum 5000 become 1
                                ' and 5001, and sequencenum 10 becomes 11.
                                Dim Seqnovalue As String = _paymentComponent.lngptlsseqnum.ToString
                                Dim Seconseqnovalue As String = _paymentComponent.sequencenum.ToString
                                seqNo = CLng(Seconseqnovalue) + 1
                                If (seqNo > (creditvalue.Item(0).BankcardConfiguration.NumberRanges.SeqNumRange)) Then
                                    Seconseqnovalue = 1L
                                    Seqnovalue = (CDbl(Seqnovalue + 1))
                                Else
                                    Seconseqnovalue = CDbl(Seconseqnovalue + 1)
                                    Seqnovalue = (CDbl(Seqnovalue + 1))

                                End If
                                ' The counters are stored back before ProcessAuth runs, so they
                                ' advance even when the authorization fails or is declined.
                                _paymentComponent.sequencenum = Seconseqnovalue
                                _paymentComponent.lngptlsseqnum = Seqnovalue

                                ' ProcessAuth fills __successArgs or __serviceProviderErrors, and
                                ' ShowResult turns those into the response's result, ids and
                                ' message.
                                CreditCardProcessing.CCPaymentProcessor.ProcessAuth(paymentdata, merchantData, _paymentSolution, strCreditConfigID, Seqnovalue, Seconseqnovalue, __successArgs, __serviceProviderErrors)
                                ShowResult(_paymentresponse)

                                ' Only approved sales are uploaded. An upload failure is logged
                                ' and does not change the response, which already reports the
                                ' approval.
                                If Not __successArgs Is Nothing Then


                                    Dim transtype As String = [request].TransactionId.Substring([request].TransactionId.Length - 1, 1).ToString

                                    Dim onlineconnectionstatus As Boolean
                                    Dim dataseton As DataSet = New DataSet
                                    Dim dataconline As New DataTable
                                    ' createResponsetablestructure adds thirteen unnamed columns.
                                    ' The row below fills them by index 0 to 12, so each index
                                    ' here must match that method's column order.
                                    createResponsetablestructure(dataconline)
                                    Dim newrowonline As DataRow = dataconline.NewRow()
                                    newrowonline(0) = [request].dbName.ToString
                                    newrowonline(1) = [request].companyid.ToString
                                    newrowonline(2) = __successArgs.SocketTxnId.ToString
                                    newrowonline(3) = Date.Now()
                                    newrowonline(4) = __successArgs.Transaction.ToString
                                    newrowonline(5) = __successArgs.Amt.ToString
                                    newrowonline(6) = CardHolderName.ToString
                                    newrowonline(7) = [request].customername.ToString
                                    ' Column 8 joins tokenconstruct, the gateway token and
                                    ' finalccvalue with spaces, for example "0r530 <token> X321".
                                    newrowonline(8) = tokenconstruct & " " & __successArgs.OCDSData.Token.ToString & " " & finalccvalue
                                    newrowonline(9) = ValidationProcess.CCTxnMode.ToString
                                    newrowonline(10) = ValidationProcess.username.ToString
                                    newrowonline(11) = __successArgs.ApprovalCode.ToString
                                    newrowonline(12) = Enumerations.GatewayTxnType.Sale.ToString
                                    dataconline.Rows.Add(newrowonline)
                                    dataseton.Tables.Add(dataconline)
                                    Try

                                        ' The time comes from the server rather than the local
                                        ' clock and is sent as the first of three array values
                                        ' with the upload.
                                        Dim Qry_Datefromserver As String = onlineservice.GateCurrentDateFromServer(QRY_FETCHCURRENTSERVERTIME)

                                        Dim array() As String

                                        ReDim array(2)
                                        array(0) = Qry_Datefromserver
                                        array(1) = Enumerations.Actions.Credited.ToString
                                        array(2) = ValidationProcess.username.ToString
                                        onlineconnectionstatus = onlineservice.InsertsalesDetailsforcompany(dataseton, array)
                                        ' The shared sequenceNumber advances a second time once
                                        ' the upload call returns, whatever it reported. A False
                                        ' result only prompts the user to remove the stored token
                                        ' values for the customer.
                                        PaymentComponent.sequenceNumber = (PaymentComponent.sequenceNumber.ToString) + 1
                                        If onlineconnectionstatus = False Then
                                            MsgBox("Please delete PayGuard values for this customer")
                                        End If
                                    Catch ex As Exception
                                        ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Error in Uploading to DB: " + ex.Message.ToString)
                                    End Try
                                End If
                                Return _paymentresponse
                            Catch ex As Exception
                                ' Any exception in the plain-card path ends here as Failed with
                                ' its message, including a short card number or an unset property.
                                ' Counters that already advanced stay advanced.
                                _paymentresponse.ChargeResult = Enumerations.ChargeResult.Failed
                                _paymentresponse.ErrorMsg = ex.Message.ToString()
                                Return _paymentresponse
                            End Try
                        Else
                            ' In the token path, paymentdata carries only the token with entry
                            ' mode, amount, retail data and ids. No card number, expiry,
                            ' verification value or card type is sent.
                            paymentdata.Token = [TRC]

                            If _paymentComponent.CardReader_Status = True Then
                                If PaymentComponent.Swiped_Data = True Then

                                    paymentdata.TrackData = PaymentComponent.Track_Data.ToString
                                    ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Swiped track data received.")
                                    paymentdata.POSEntryMode = Schema.Messaging.Service.BankCard.BCPDom.POSEntryMode.Swiped_magnetic_stripe
                                Else
                                    paymentdata.POSEntryMode = Schema.Messaging.Service.BankCard.BCPDom.POSEntryMode.KeyedEntryOnlyWithEnhancedAVSInfo
                                End If
                            Else
                                paymentdata.POSEntryMode = Schema.Messaging.Service.BankCard.BCPDom.POSEntryMode.Manual_entry_subject_to_AVS
                            End If

                            paymentdata.Amt = CDec(request.Amount.ToString("N2"))


                            paymentdata.RetailData = New Schema.Messaging.Service.BankCard.BCPDom.RetailData()
                            paymentdata.RetailData.ClerkId = _clerkId
                            paymentdata.RetailData.ShiftId = _shiftId

                            paymentdata.TransactionId = ValidationProcess.GetRand(15)
                            paymentdata.OrderId = ValidationProcess.GetRand(5)


                            '''''''''''''''''''''''''''''get sequnce number and update value into sequnce value begin'''''''''''''''''''''''''''''


                            PaymentComponent.sequenceNumber = (PaymentComponent.sequenceNumber.ToString) + 1

                            ' Same counter update as the plain-card path, including the
                            ' sequenceNumber increment above. It sits outside the inner Try, so an
                            ' exception here reaches the method's outer Catch and also returns
                            ' Failed.
                            Dim Seqnovalue As String = _paymentComponent.lngptlsseqnum.ToString
                            Dim Seconseqnovalue As String = _paymentComponent.sequencenum.ToString
                            seqNo = CLng(Seconseqnovalue) + 1
                            If (seqNo > (creditvalue.Item(0).BankcardConfiguration.NumberRanges.SeqNumRange)) Then
                                Seconseqnovalue = 1L
                                Seqnovalue = (CDbl(Seqnovalue + 1))
                            Else
                                Seconseqnovalue = CDbl(Seconseqnovalue + 1)
                                Seqnovalue = (CDbl(Seqnovalue + 1))

                            End If
                            _paymentComponent.sequencenum = Seconseqnovalue
                            _paymentComponent.lngptlsseqnum = Seqnovalue

                            Try
                                CreditCardProcessing.CCPaymentProcessor.ProcessAuth(paymentdata, merchantData, _paymentSolution, strCreditConfigID, Seqnovalue, Seconseqnovalue, __successArgs, __serviceProviderErrors)
                                ShowResult(_paymentresponse)

                                If Not __successArgs Is Nothing Then

                                    Dim transtype As String = [request].TransactionId.Substring([request].TransactionId.Length - 1, 1).ToString

                                    Dim onlineconnectionstatus As Boolean
                                    Dim dataseton As DataSet = New DataSet
                                    Dim dataconline As New DataTable
                                    createResponsetablestructure(dataconline)
                                    Dim newrowonline As DataRow = dataconline.NewRow()
                                    newrowonline(0) = [request].dbName.ToString
                                    newrowonline(1) = [request].companyid.ToString
                                    newrowonline(2) = __successArgs.SocketTxnId.ToString
                                    newrowonline(3) = Date.Now()
                                    newrowonline(4) = __successArgs.Transaction.ToString
                                    newrowonline(5) = __successArgs.Amt.ToString
                                    ' The card-holder column records a fixed prefix plus the
                                    ' token. Column 8 wraps the gateway token in the request's
                                    ' prefix and suffix instead of the locally built expiry and
                                    ' card-letter text.
                                    newrowonline(6) = "PayGuard-" & TRC
                                    newrowonline(7) = [request].customername.ToString
                                    newrowonline(8) = [request].prefix.ToString & " " & __successArgs.OCDSData.Token.ToString & " " & [request].suffix.ToString
                                    newrowonline(9) = ValidationProcess.CCTxnMode.ToString
                                    newrowonline(10) = ValidationProcess.username.ToString
                                    newrowonline(11) = __successArgs.ApprovalCode.ToString
                                    newrowonline(12) = Enumerations.GatewayTxnType.Sale.ToString
                                    dataconline.Rows.Add(newrowonline)
                                    dataseton.Tables.Add(dataconline)
                                    Try

                                        Dim Qry_Datefromserver As String = onlineservice.GateCurrentDateFromServer(QRY_FETCHCURRENTSERVERTIME)

                                        Dim array() As String

                                        ReDim array(2)
                                        array(0) = Qry_Datefromserver
                                        array(1) = Enumerations.Actions.Credited.ToString
                                        array(2) = ValidationProcess.username.ToString
                                        onlineconnectionstatus = onlineservice.InsertsalesDetailsforcompany(dataseton, array)
                                        ' In the token path the upload result is not acted on, and
                                        ' sequenceNumber does not advance a second time as it does
                                        ' in the plain-card path.
                                        If onlineconnectionstatus = True Then
                                        End If
                                    Catch ex As Exception
                                        ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Error in Uploading to DB: " + ex.Message.ToString)
                                    End Try
                                End If
                                Return _paymentresponse
                            Catch ex As Exception
                                ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Error in Processing Charge: " + ex.Message)
                                _paymentresponse.ChargeResult = Enumerations.ChargeResult.Failed
                                _paymentresponse.ErrorMsg = ex.Message.ToString()
                                Return _paymentresponse
                            End Try
                        End If

                    ' The ACH branch. It uses its own service lookup and does not touch the
                    ' sequencenum and lngptlsseqnum counters used for card transactions.
                    Case Enumerations.PaymentMode.ECheck

                        'Check if the ACH service is available for this socket
                        If _paymentSolution.ApplicationSession.Settings.GetServices("ACH").Count > 0 Then
                            ' Without any ACH service, the branch is skipped and the method
                            ' returns the response with only AuthorizationCode and TransactionId
                            ' cleared, because ShowResult never ran.
                            If _paymentSolution.Status = PaymentSolutionStatus.SocketConfigured Then

                                Dim strachConfigID As String
                                Dim achCheckTxn As New CTAExpressLane.TransactionProcessing.ACHProcessing.ACHPaymentData
                                Dim achvalue As List(Of Framework.Configuration.Service) = _paymentSolution.ApplicationSession.Settings.GetServices("ACH")
                                ' The first ACH service's IppfServiceId selects the action
                                ' builder. A Nothing list raises an exception that ends as a
                                ' Failed response.
                                If Not achvalue Is Nothing Then
                                    strachConfigID = _paymentSolution.ApplicationSession.Settings.GetServices("ACH")(0).IppfServiceId
                                Else
                                    Throw New Exception("ACH transaction class not supported by this IPPF Socket Id.")
                                End If

                                Dim achCheck As Schema.Messaging.Service.ElectronicChecking.AutomatedClearingHouse.ACHCheck = _paymentSolution.ApplicationSession.GetACHActionBuilder(strachConfigID).BuildCheck()

                                achCheck.Request.ControlParams.SECCode = Schema.Messaging.Service.ElectronicChecking.ECKDom.SECCode.IATEntry

                                ' Account, routing and check numbers come from this object's
                                ' properties. The amount is rounded to two decimals as for cards,
                                ' and the request's TransactionId is passed through below.
                                achCheckTxn.AccountNumber = BankAccountNumber.ToString
                                achCheckTxn.Amount = CDec(request.Amount.ToString("N2"))
                                achCheckTxn.UseType = Schema.Messaging.Service.ElectronicChecking.ECKDom.UseType.Check_Conversion
                                achCheckTxn.CheckNumber = CheckNumber.ToString
                                achCheckTxn.RoutingNumber = BARoutingNumber.ToString

                                achCheckTxn.Name = New Schema.Messaging.Service.ElectronicChecking.ECKDom.Name()

                                achCheckTxn.Name.FirstName = PayerFirstName.ToString
                                achCheckTxn.Name.LastName = PayerLastName.ToString
                                achCheckTxn.Name.MiddleName = Payermiddlename.ToString
                                achCheckTxn.Address = New Schema.Messaging.Service.ElectronicChecking.ECKDom.Address()
                                achCheckTxn.Address.Addr1 = addr1.ToString
                                achCheckTxn.Address.Addr2 = addr2.ToString
                                achCheckTxn.Address.City = city.ToString
                                ' The ACH address takes this literal rather than the CountryCode
                                ' field.
                                achCheckTxn.Address.CntryCode = 234
                                achCheckTxn.ContactInfo = New Schema.Messaging.Service.ElectronicChecking.ECKDom.ContactInfo
                                achCheckTxn.ContactInfo.Telephone = PayerPhone.ToString
                                achCheckTxn.Address.State = [PayerState].ToString

                                ' The postal code is set on both the transaction and its address.
                                achCheckTxn.PostalCode = PayerPostalCode.ToString
                                achCheckTxn.Address.PostalCode = PayerPostalCode.ToString

                                achCheckTxn.OwnerType = Schema.Messaging.Service.ElectronicChecking.ECKDom.OwnerType.Consumer

                                achCheckTxn.TransactionId = request.TransactionId.ToString()

                                achCheckTxn.SECCode = Schema.Messaging.Service.ElectronicChecking.ECKDom.SECCode.Telephone_Initiated_Entry

                                Try
                                    ' ProcessCheck receives achCheckTxn and the session, and it
                                    ' fills the same Shared result objects that ShowResult reads.
                                    ACHProcessing.ACHProcessor.ProcessCheck(achCheckTxn, _paymentSolution, __successArgs, __serviceProviderErrors)

                                Catch ex As Exception
                                    ' Rethrowing sends the error to the method's outer Catch,
                                    ' which logs it and returns Failed with the message.
                                    Throw ex
                                End Try

                                ShowResult(_paymentresponse)

                                If Not __successArgs Is Nothing Then

                                    Dim transtype As String = [request].TransactionId.Substring([request].TransactionId.Length - 1, 1).ToString

                                    Dim onlineconnectionstatus As Boolean
                                    Dim dataseton As DataSet = New DataSet
                                    Dim dataconline As New DataTable
                                    createResponsetablestructure(dataconline)
                                    Dim newrowonline As DataRow = dataconline.NewRow()
                                    newrowonline(0) = [request].dbName.ToString
                                    newrowonline(1) = [request].companyid.ToString
                                    newrowonline(2) = __successArgs.SocketTxnId.ToString

                                    newrowonline(3) = Date.Now()
                                    newrowonline(4) = __successArgs.Transaction.ToString
                                    newrowonline(5) = __successArgs.Amt.ToString
                                    ' Column 6 holds the bank account number. Column 8 is left
                                    ' empty when the gateway returned no token.
                                    newrowonline(6) = BankAccountNumber.ToString
                                    newrowonline(7) = [request].customername.ToString
                                    If Not __successArgs.OCDSData.Token Is Nothing Then
                                        newrowonline(8) = [request].prefix.ToString & " " & __successArgs.OCDSData.Token.ToString & " " & [request].suffix.ToString
                                    Else
                                        newrowonline(8) = String.Empty
                                    End If
                                    newrowonline(9) = ValidationProcess.AchTxnMode.ToString
                                    newrowonline(10) = ValidationProcess.username.ToString
                                    newrowonline(11) = __successArgs.ApprovalCode.ToString
                                    newrowonline(12) = Enumerations.GatewayTxnType.Sale.ToString
                                    dataconline.Rows.Add(newrowonline)
                                    dataseton.Tables.Add(dataconline)
                                    Try

                                        Dim Qry_Datefromserver As String = onlineservice.GateCurrentDateFromServer(QRY_FETCHCURRENTSERVERTIME)

                                        Dim array() As String

                                        ReDim array(2)
                                        array(0) = Qry_Datefromserver
                                        array(1) = Enumerations.Actions.Credited.ToString
                                        array(2) = ValidationProcess.username.ToString
                                        onlineconnectionstatus = onlineservice.InsertsalesDetailsforcompany(dataseton, array)
                                        ' Only in the ACH branch does the shared sequenceNumber
                                        ' advance solely when the upload reports success.
                                        If onlineconnectionstatus Then
                                            PaymentComponent.sequenceNumber = (PaymentComponent.sequenceNumber.ToString) + 1
                                        End If
                                    Catch ex As Exception
                                        ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Error in Uploading to DB: " + ex.Message.ToString)
                                    End Try
                                End If
                            End If
                        End If

                        Return _paymentresponse
                    Case Else

                End Select
            Else
                'Connection failed.  The user must sign in
                _paymentresponse.ChargeResult = Enumerations.ChargeResult.Failed
                ' Reached when the shared session is not SocketConfigured, for example after a
                ' failed logon or socket setup during Initialize.
                _paymentresponse.ErrorMsg = "Connection not established with IPCommerce."
                Return _paymentresponse
            End If

        Catch exc As Exception
            ' Catches anything not handled inside a branch. The response carries Failed and the
            ' exception text.
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Error Processing Charge: " + exc.Message)
            _paymentresponse.ChargeResult = Enumerations.ChargeResult.Failed
            _paymentresponse.ErrorMsg = exc.Message.ToString()
            Return _paymentresponse
        End Try

    End Function

#Region "Online Tablecreation Globalvariable section"


    ''' <summary>
    ''' Adds thirteen columns without names to the given table, which DataTable names Column1 to
    ''' Column13, and returns that same table. Callers ignore the return value and fill rows by
    ''' position, so a column's index is its only meaning. Inserting or removing one here shifts
    ''' every value written by Process and RefundProcess. On an exception it returns Nothing and
    ''' leaves the passed table partly built.
    ''' </summary>
    Function createResponsetablestructure(tablestructure As DataTable) As DataTable
        Try
            Dim dccolumndbName As New DataColumn
            tablestructure.Columns.Add(dccolumndbName)

            Dim dccolumncompanyID As New DataColumn
            tablestructure.Columns.Add(dccolumncompanyID)

            Dim dccolumntransactionid As New DataColumn
            tablestructure.Columns.Add(dccolumntransactionid)

            Dim BatchDate As New DataColumn
            tablestructure.Columns.Add(BatchDate)

            Dim BatchStatus As New DataColumn
            tablestructure.Columns.Add(BatchStatus)

            Dim dccolumnamt As New DataColumn
            tablestructure.Columns.Add(dccolumnamt)

            Dim dccolumncardholdername As New DataColumn
            tablestructure.Columns.Add(dccolumncardholdername)

            Dim dccolumninvoticename As New DataColumn
            tablestructure.Columns.Add(dccolumninvoticename)

            Dim dccolumnauthcode As New DataColumn
            tablestructure.Columns.Add(dccolumnauthcode)

            Dim dccolumntxnMode As New DataColumn
            tablestructure.Columns.Add(dccolumntxnMode)

            Dim dccolumnemployeename As New DataColumn
            tablestructure.Columns.Add(dccolumnemployeename)

            Dim dccolumnapprovalcode As New DataColumn
            tablestructure.Columns.Add(dccolumnapprovalcode)

            Dim dccolumntxntype As New DataColumn
            tablestructure.Columns.Add(dccolumntxntype)
            Return tablestructure
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


#End Region

    ''' <summary>
    ''' Turns the Shared results of the last processor call into response fields. A non-Nothing
    ''' __successArgs gives Success, with the socket transaction id, approval code and token copied
    ''' when present. Otherwise the response is Declined with the provider's status message. The
    ''' parameter is ByRef, so these assignments land in the caller's variable.
    ''' </summary>
    Private Sub ShowResult(ByRef response As PaymentResponse)
        Try
            If Not __successArgs Is Nothing Then
                ' ChargeResult is set first, so if a later read throws, the logged exception
                ' leaves Success already recorded.
                response.ChargeResult = Enumerations.ChargeResult.Success
                If Not __successArgs.SocketTxnId Is Nothing Then
                    response.TransactionId = __successArgs.SocketTxnId.ToString
                End If
                If Not __successArgs.ApprovalCode Is Nothing Then
                    response.AuthorizationCode = __successArgs.ApprovalCode.ToString
                End If

                response.ErrorMsg = String.Empty

                If Not __successArgs.OCDSData.Token Is Nothing Then
                    response.PayGuard = __successArgs.OCDSData.Token.ToString
                End If

            Else
                response.ChargeResult = Enumerations.ChargeResult.Declined
                response.TransactionId = String.Empty
                response.AuthorizationCode = String.Empty
                ' When __serviceProviderErrors or its message is Nothing, this read throws and is
                ' logged. The response then stays Declined with both ids cleared.
                response.ErrorMsg = __serviceProviderErrors.TxnStatusMessage.ToString

            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Matches IPcommerceCardType against the names of Enumerations.IPCommerceCardTypes members. In
    ''' VB a Case with no statements does not continue into the next Case. The four empty cases
    ''' therefore leave the Select like any unlisted name and return Nothing, the default
    ''' TypeCardType value. Only the Diners Club, Discover, enRoute, MasterCard and VISA names map
    ''' to a specific type.
    ''' </summary>
    Private Function GetCardtype() As Schema.Messaging.Service.BankCard.BCPDom.TypeCardType
        Select Case [IPcommerceCardType].ToString
            Case Enumerations.IPCommerceCardTypes.ChaseManagedACH.ToString
            Case Enumerations.IPCommerceCardTypes.CLSCONLINE.ToString
            Case Enumerations.IPCommerceCardTypes.CreditCard.ToString
            Case Enumerations.IPCommerceCardTypes.DINERCLUB.ToString
                Return Schema.Messaging.Service.BankCard.BCPDom.TypeCardType.Diners_Club
            Case Enumerations.IPCommerceCardTypes.Discover.ToString
                Return Schema.Messaging.Service.BankCard.BCPDom.TypeCardType.Discover
            Case Enumerations.IPCommerceCardTypes.Enroute.ToString
                Return Schema.Messaging.Service.BankCard.BCPDom.TypeCardType.enRoute
            Case Enumerations.IPCommerceCardTypes.MasterCard.ToString
                Return Schema.Messaging.Service.BankCard.BCPDom.TypeCardType.Master_Card
            Case Enumerations.IPCommerceCardTypes.PIN_Debit.ToString
            Case Enumerations.IPCommerceCardTypes.VISA.ToString
                Return Schema.Messaging.Service.BankCard.BCPDom.TypeCardType.VISA

        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Sends a credit return, using plain card data when TRCValue is False and the token when True.
    ''' An approved return is then uploaded as a negative-amount row. SaveCommonConfigData runs
    ''' first, so every refund re-saves merchant configuration. As in Process, the Credit service
    ''' lookup runs before any status check or Try.
    ''' </summary>
    Private Function RefundProcess(ByVal [transactionType] As String, ByVal [request] As PaymentRequest, ByVal erpDataMgr As ERPDataManager) As PaymentResponse
        Dim _clerkId As String = "387"
        Dim _shiftId As String = "4"
        Dim objCreditAuthReq As New Schema.Messaging.Service.BankCard.Credit.CREDITRETURNMerchantData()

        Dim msgHeader As New Schema.Messaging.Service.BankCard.BCPDom.Order()

        ' The first Credit service supplies both the service id passed to ProcessReturn and the
        ' SeqNumRange used for wrap-around below.
        Dim creditvalue As List(Of Framework.Configuration.Service) = _paymentSolution.ApplicationSession.Settings.GetServices("Credit")
        Dim strCreditConfigID As String = creditvalue.Item(0).IppfServiceId
        Dim _paymentresponse As PaymentResponse

        _paymentresponse.AuthorizationCode = String.Empty
        _paymentresponse.TransactionId = String.Empty
        _paymentresponse.AuthorizationCode = String.Empty
        _paymentresponse.TransactionId = String.Empty

        Dim seqNo As Long

        If _paymentSolution.Status = PaymentSolutionStatus.SocketConfigured Then
            Try
                SaveCommonConfigData()
                Dim paymentdata As New CreditCardProcessing.CCPaymentData
                objCreditAuthReq.SIC = _paymentComponent.siccode.ToString()
                objCreditAuthReq.SocketNum = _paymentComponent.socketno.ToString()
                objCreditAuthReq.StoreId = _paymentComponent.storeid.ToString
                objCreditAuthReq.CntryCode = CountryCode
                objCreditAuthReq.LangInd = LanguageCode
                objCreditAuthReq.MerchName = _paymentComponent.MerchantName.ToString
                objCreditAuthReq.TimeZoneDifferential = String.Empty
                objCreditAuthReq.CustServicePhone = _paymentComponent.merchant_phoneno.ToString
                objCreditAuthReq.IndustryType = (_paymentComponent.Industrytype.ToString)
                objCreditAuthReq.MerchAddress = New Schema.Messaging.Service.BankCard.BCPDom.CTypeAddress()
                objCreditAuthReq.MerchAddress.Street1 = _paymentComponent.merchanntstreet.ToString
                objCreditAuthReq.MerchAddress.City = _paymentComponent.merchantcity.ToString
                objCreditAuthReq.MerchAddress.StateProv = _paymentComponent.merchantstate.ToString
                objCreditAuthReq.MerchAddress.PostalCode = _paymentComponent.Postalcode.ToString
                objCreditAuthReq.MerchAddress.CntryCode = CountryCode

                If Not _paymentComponent.merchantid Is Nothing Then
                    objCreditAuthReq.MerchId = _paymentComponent.merchantid.ToString
                End If

                ' TRCV holds True, so the second Case behaves like Case True. Select Case on the
                ' Boolean runs exactly one branch.
                Dim TRCV As Boolean = True
                Select Case [TRCValue]
                    Case False
                        ' The length is held as a String and compared numerically with 2, then
                        ' converted back by CInt. "2030" gives yearLength "4" and shortExpYear
                        ' "30".
                        Dim yearLength As String = ExpYear.Length
                        Dim shortExpYear As String
                        If yearLength > 2 Then
                            shortExpYear = ExpYear.ToString().Substring(CInt(yearLength - 2), 2).ToString()
                        Else
                            shortExpYear = ExpYear
                        End If
                        Dim guid As String = ValidationProcess.RandomString(1, True)
                        If ExpMonth.Length < 2 Then
                            ExpMonth = "0" + ExpMonth
                        End If
                        Dim tokenMonth As String
                        ' The padded month string is compared numerically with zero. "05" passes,
                        ' while "00" leaves tokenMonth Nothing, so tokenconstruct is only the
                        ' two-digit year.
                        If ExpMonth > 0 Then
                            tokenMonth = ExpMonth.Substring(0, 1).ToString() & guid & ExpMonth.Substring(1, 1).ToString()
                        End If
                        Dim tokenconstruct As String = tokenMonth & shortExpYear
                        Dim cardLetter As String
                        ' Unlike Process, the letter comes from creditCardTypeVal, behind
                        ' CreditCardType, rather than from IPcommerceCardType. A sale row and a
                        ' refund row for the same card show the same letter only when those two
                        ' properties agree.
                        If Not CreditCardType Is Nothing Then
                            cardLetter = ValidationProcess.GetPaymentTypeLetter(creditCardTypeVal.ToString)
                        End If
                        ' Same last-three-digit rule as in Process. A card number shorter than
                        ' three characters throws and the method returns Failed.
                        Dim CC As String = [CreditCardNumber].Substring([CreditCardNumber].Length - 3, 3)
                        Dim finalccvalue As String = cardLetter & CC

                        paymentdata.Amt = CDec(request.Amount.ToString("N2"))
                        paymentdata.RetailData = New Schema.Messaging.Service.BankCard.BCPDom.RetailData()
                        paymentdata.RetailData.ClerkId = _clerkId
                        paymentdata.RetailData.ShiftId = _shiftId
                        paymentdata.PAN = [CreditCardNumber].ToString
                        paymentdata.Expiration = ExpMonth.ToString & ExpYear.ToString
                        paymentdata.CardType = Me.GetCardtype()

                        If Not CreditCardVerificationNumber.ToString = String.Empty Then
                            paymentdata.CVData = CreditCardVerificationNumber.ToString
                            paymentdata.CVDataInd = Schema.Messaging.Service.BankCard.BCPDom.CVDataInd.Provided
                        End If
                        If _paymentComponent.CardReader_Status = True Then
                            If PaymentComponent.Swiped_Data = True Then

                                paymentdata.TrackData = PaymentComponent.Track_Data.ToString
                                ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Swiped track data received.")
                                paymentdata.POSEntryMode = Schema.Messaging.Service.BankCard.BCPDom.POSEntryMode.Swiped_magnetic_stripe
                            Else
                                paymentdata.POSEntryMode = Schema.Messaging.Service.BankCard.BCPDom.POSEntryMode.KeyedEntryOnlyWithEnhancedAVSInfo
                            End If
                        Else
                            paymentdata.POSEntryMode = Schema.Messaging.Service.BankCard.BCPDom.POSEntryMode.Manual_entry_subject_to_AVS
                        End If
                        paymentdata.TransactionId = ValidationProcess.GetRand(15)
                        paymentdata.OrderId = ValidationProcess.GetRand(5)

                        ' Same wrap-around rule as in Process. In this plain-card path the shared
                        ' sequenceNumber is not raised before the call, only after approval.
                        Dim Seqnovalue As String = _paymentComponent.lngptlsseqnum.ToString
                        Dim Seconseqnovalue As String = _paymentComponent.sequencenum.ToString
                        seqNo = CLng(Seconseqnovalue) + 1
                        If (seqNo > (creditvalue.Item(0).BankcardConfiguration.NumberRanges.SeqNumRange)) Then
                            Seconseqnovalue = 1L
                            Seqnovalue = (CDbl(Seqnovalue + 1))
                        Else
                            Seconseqnovalue = CDbl(Seconseqnovalue + 1)
                            Seqnovalue = (CDbl(Seqnovalue + 1))

                        End If
                        _paymentComponent.sequencenum = Seconseqnovalue
                        _paymentComponent.lngptlsseqnum = Seqnovalue

                        CreditCardProcessing.CCPaymentProcessor.ProcessReturn(paymentdata, objCreditAuthReq, _paymentSolution, strCreditConfigID, Seqnovalue, Seconseqnovalue, __successArgs, __serviceProviderErrors)
                        ShowResult(_paymentresponse)
                        If Not __successArgs Is Nothing Then

                            ' Incremented only when it already holds a value. VB adds numerically,
                            ' so "41" becomes 42.
                            If Not PaymentComponent.sequenceNumber Is Nothing Then
                                PaymentComponent.sequenceNumber = (PaymentComponent.sequenceNumber) + 1

                            End If

                            Dim onlineconnectionstatus As Boolean
                            Dim dataseton As DataSet = New DataSet
                            Dim dataconline As New DataTable
                            createResponsetablestructure(dataconline)
                            Dim newrowonline As DataRow = dataconline.NewRow()
                            newrowonline(0) = [request].dbName.ToString
                            newrowonline(1) = [request].companyid.ToString
                            ' Refund rows carry the response TransactionId, set by ShowResult, in
                            ' column 2 and inside column 8, where sale rows carry the gateway
                            ' token. Column 4 is left empty.
                            newrowonline(2) = _paymentresponse.TransactionId.ToString

                            newrowonline(3) = Date.Now()
                            newrowonline(4) = String.Empty
                            ' The amount is stored as negative text, e.g. 25.5 becomes "-25.5".
                            ' Its exact form follows Amount's default ToString in the current
                            ' culture.
                            newrowonline(5) = ("-" + request.Amount.ToString)
                            newrowonline(6) = CardHolderName.ToString
                            newrowonline(7) = [request].customername.ToString
                            newrowonline(8) = tokenconstruct & " " & _paymentresponse.TransactionId.ToString & " " & finalccvalue
                            newrowonline(9) = ValidationProcess.CCTxnMode.ToString
                            newrowonline(10) = ValidationProcess.username.ToString
                            newrowonline(11) = _paymentresponse.AuthorizationCode.ToString
                            ' The Credit type marks the row as a refund, where sale rows carry
                            ' Sale.
                            newrowonline(12) = Enumerations.GatewayTxnType.Credit.ToString

                            dataconline.Rows.Add(newrowonline)
                            dataseton.Tables.Add(dataconline)

                            Try
                                Dim Qry_Datefromserver As String = onlineservice.GateCurrentDateFromServer(QRY_FETCHCURRENTSERVERTIME)

                                Dim array() As String

                                ReDim array(2)
                                array(0) = Qry_Datefromserver
                                array(1) = Enumerations.Actions.Credited.ToString
                                array(2) = ValidationProcess.username.ToString
                                onlineconnectionstatus = onlineservice.InsertsalesDetailsforcompany(dataseton, array)
                            Catch ex As Exception
                                ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Error in Uploading to DB: " + ex.Message.ToString)
                            End Try

                        End If

                    ' In the token refund path, sequenceNumber is raised once before the call and
                    ' again after approval, so an approved token refund advances it by two.
                    Case TRCV
                        paymentdata.Token = [TRC]
                        If _paymentComponent.CardReader_Status = True Then
                            If PaymentComponent.Swiped_Data = True Then

                                paymentdata.TrackData = PaymentComponent.Track_Data.ToString
                                ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Swiped track data received.")
                                paymentdata.POSEntryMode = Schema.Messaging.Service.BankCard.BCPDom.POSEntryMode.Swiped_magnetic_stripe
                            Else
                                paymentdata.POSEntryMode = Schema.Messaging.Service.BankCard.BCPDom.POSEntryMode.KeyedEntryOnlyWithEnhancedAVSInfo
                            End If
                        Else
                            paymentdata.POSEntryMode = Schema.Messaging.Service.BankCard.BCPDom.POSEntryMode.Manual_entry_subject_to_AVS
                        End If
                        'RetailData (ClerkID, ShiftID, and InvoiceNumber) provide additional elements for Reporting and Reconcilition by the CSP. They have no effect on IPCommerce.  
                        paymentdata.Amt = CDec(request.Amount.ToString("N2"))
                        paymentdata.RetailData = New Schema.Messaging.Service.BankCard.BCPDom.RetailData()
                        paymentdata.RetailData.ClerkId = _clerkId
                        paymentdata.RetailData.ShiftId = _shiftId
                        paymentdata.TransactionId = ValidationProcess.GetRand(15)
                        paymentdata.OrderId = ValidationProcess.GetRand(5)

                        '''''''''''''''''''''''''''''get sequnce number and update value into sequnce value begin'''''''''''''''''''''''''''''

                        PaymentComponent.sequenceNumber = (PaymentComponent.sequenceNumber.ToString) + 1

                        Dim Seqnovalue As String = _paymentComponent.lngptlsseqnum.ToString
                        Dim Seconseqnovalue As String = _paymentComponent.sequencenum.ToString
                        seqNo = CLng(Seconseqnovalue) + 1
                        If (seqNo > (creditvalue.Item(0).BankcardConfiguration.NumberRanges.SeqNumRange)) Then
                            Seconseqnovalue = 1L
                            Seqnovalue = (CDbl(Seqnovalue + 1))
                        Else
                            Seconseqnovalue = CDbl(Seconseqnovalue + 1)
                            Seqnovalue = (CDbl(Seqnovalue + 1))

                        End If
                        _paymentComponent.sequencenum = Seconseqnovalue
                        _paymentComponent.lngptlsseqnum = Seqnovalue
                        ' Uses the same refund merchant data as the plain-card branch, with the
                        ' token in place of card details.
                        CreditCardProcessing.CCPaymentProcessor.ProcessReturn(paymentdata, objCreditAuthReq, _paymentSolution, strCreditConfigID, Seqnovalue, Seconseqnovalue, __successArgs, __serviceProviderErrors)
                        ShowResult(_paymentresponse)
                        If Not __successArgs Is Nothing Then

                            If Not PaymentComponent.sequenceNumber Is Nothing Then
                                PaymentComponent.sequenceNumber = (PaymentComponent.sequenceNumber) + 1

                            End If
                            Dim dataseton As DataSet = New DataSet
                            Dim dataconline As New DataTable
                            createResponsetablestructure(dataconline)
                            Dim newrowonline As DataRow = dataconline.NewRow()
                            newrowonline(0) = [request].dbName.ToString
                            newrowonline(1) = [request].companyid.ToString
                            newrowonline(2) = _paymentresponse.TransactionId.ToString

                            newrowonline(3) = Date.Now()
                            newrowonline(4) = String.Empty
                            newrowonline(5) = ("-" + request.Amount.ToString)
                            newrowonline(6) = "PayGuard-" & TRC
                            newrowonline(7) = [request].customername.ToString
                            ' Column 8 wraps the response TransactionId in the request's prefix
                            ' and suffix. The upload result is not checked.
                            newrowonline(8) = [request].prefix.ToString & " " & _paymentresponse.TransactionId.ToString & " " & [request].suffix.ToString
                            newrowonline(9) = ValidationProcess.CCTxnMode.ToString
                            newrowonline(10) = ValidationProcess.username.ToString
                            newrowonline(11) = _paymentresponse.AuthorizationCode.ToString
                            newrowonline(12) = Enumerations.GatewayTxnType.Credit.ToString

                            dataconline.Rows.Add(newrowonline)
                            dataseton.Tables.Add(dataconline)

                            Try
                                Dim Qry_Datefromserver As String = onlineservice.GateCurrentDateFromServer(QRY_FETCHCURRENTSERVERTIME)

                                Dim array() As String

                                ReDim array(2)
                                array(0) = Qry_Datefromserver
                                array(1) = Enumerations.Actions.Credited.ToString
                                array(2) = ValidationProcess.username.ToString
                                Dim onlinecnst As Boolean = onlineservice.InsertsalesDetailsforcompany(dataseton, array)


                            Catch ex As Exception
                                ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Error in Uploading to DB: " + ex.Message.ToString)
                            End Try

                        End If
                End Select
                Return _paymentresponse

            Catch ex As Exception
                ' Any exception in either refund branch, including the configuration save at the
                ' start, ends as Failed with its message.
                _paymentresponse.ErrorMsg = ex.Message
                _paymentresponse.ChargeResult = Enumerations.ChargeResult.Failed
                Return _paymentresponse
            End Try
        Else
            'Connection failed.  The user must sign in
            _paymentresponse.ChargeResult = Enumerations.ChargeResult.Failed
            _paymentresponse.ErrorMsg = "Connection not established with IPCommerce."
            Return _paymentresponse
        End If
    End Function
    ''' <summary>
    ''' Fetches the sales recorded for this company, database and gateway in the given transaction
    ''' mode from the service manager. It copies the first five columns of the first returned table,
    ''' by position, into a table named Void with string columns. It returns Nothing when the
    ''' service returns no DataSet or anything throws.
    ''' </summary>
    Public Function GetCurrentOpenBatchDT(ByVal TxnMode As String) As DataTable Implements IPayment.GetCurrentOpenBatchDT
        Try
            Dim dt As New DataTable
            Dim dtTransactions As New DataTable("Void")

            'Construct the DataTable that is going to hold the list of transactions in the CurrentBatch 

            Dim intCount As Integer = 0
            dtTransactions.Columns.Add("TransactionID", Type.GetType("System.String"))
            dtTransactions.Columns.Add("TranDate", Type.GetType("System.String"))
            dtTransactions.Columns.Add("TransDetail", Type.GetType("System.String"))
            dtTransactions.Columns.Add("Amount", Type.GetType("System.String"))
            dtTransactions.Columns.Add("CardHolder", Type.GetType("System.String"))

            Dim ds As New DataSet
            ds = _servicemanager.FetchsalesDetail(_paymentComponent.CompanyID.ToString, _paymentComponent.Databasename.ToString, _paymentComponent.GatewayName.ToString, TxnMode)

            If Not ds Is Nothing Then
                dt = ds.Tables(0)
            End If

            If Not ds Is Nothing Then
                dt = ds.Tables(0)

                ' Example: a source row ("T1", d, "detail", "10.00", holder) becomes TransactionID
                ' "T1", TranDate d, TransDetail "detail", Amount "10.00" and CardHolder holder.
                ' Columns after the fifth are dropped, and a table with fewer than five columns
                ' throws.
                For intCount = 0 To dt.Rows.Count - 1

                    Dim drTxnData As DataRow
                    drTxnData = dtTransactions.NewRow()

                    drTxnData("TransactionID") = dt.Rows(intCount).Item(0).ToString
                    drTxnData("TranDate") = dt.Rows(intCount).Item(1).ToString
                    drTxnData("TransDetail") = dt.Rows(intCount).Item(2).ToString
                    drTxnData("Amount") = dt.Rows(intCount).Item(3).ToString
                    drTxnData("CardHolder") = dt.Rows(intCount).Item(4).ToString
                    dtTransactions.Rows.Add(drTxnData)
                Next
                Return dtTransactions
            End If


        Catch Exc As Exception

            GetCurrentOpenBatchDT = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Stores the configuration. It logs on and saves merchant configuration only when the shared
    ''' session does not exist yet or is still Unknown. Otherwise this instance reuses the session
    ''' another instance set up, even if its own PaymentComponent differs. Errors are logged, and
    ''' the method returns Nothing in every case.
    ''' </summary>
    Public Function Initialize(ByVal configElement As PaymentComponent) As Object Implements IPayment.Initialize
        Try

            _paymentComponent = configElement

            If _paymentSolution Is Nothing Then
                LogOnProcess()
                SaveCommonConfigData()
            ElseIf _paymentSolution.Status = PaymentSolutionStatus.[Unknown] Then
                LogOnProcess()
                SaveCommonConfigData()

            End If

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, " From intialize:" + ex.Message)
        End Try


    End Function

    ''' <summary>
    ''' Refund handling, plain card or token, is chosen inside RefundProcess from TRCValue.
    ''' </summary>
    Public Function Refund(ByVal [request] As PaymentRequest, ByVal erpDataMgr As ERPDataManager) As PaymentResponse Implements IPayment.Refund
        Return RefundProcess(3, request, erpDataMgr)
    End Function

    ''' <summary>
    ''' Card or ACH handling is chosen inside Process from PaymentMode, and within card sales from
    ''' TRCValue.
    ''' </summary>
    Public Function Sale(ByVal [request] As PaymentRequest, ByVal erpDataMgr As ERPDataManager) As PaymentResponse Implements IPayment.Sale
        Return Process("Sale", request)
    End Function

    ''' <summary>
    ''' Voids an earlier transaction passed in serialized form through request.transcationobject.
    ''' Requests whose TxnMode equals ValidationProcess.AchTxnMode go through the ACH void, and all
    ''' others through the card void against the authorization. On approval the service manager
    ''' updates the sale's status and records the void. SaveCommonConfigData runs first, and only a
    ''' SocketConfigured session is accepted.
    ''' </summary>
    Public Function VoidTransaction(ByVal [request] As PaymentRequest) As PaymentResponse Implements IPayment.VoidTransaction
        Dim void As New PaymentResponse
        Try
            SaveCommonConfigData()

            void.TransactionId = String.Empty
            If String.IsNullOrEmpty(PaymentComponent.sequenceNumber) = False Then
                txn_no = PaymentComponent.sequenceNumber.ToString
            Else
                txn_no = "RoUdda45CD"
            End If

            If _paymentSolution.Status = PaymentSolutionStatus.SocketConfigured Then
                ' The object's ToString result is passed unchanged to the ACH or card ProcessVoid
                ' call as the serialized transaction.
                __serializedTransaction = request.transcationobject.ToString()

                If request.TxnMode = BRILAVAN.CommonClasses.ValidationProcess.AchTxnMode.ToString Then
                    Dim reverseTxn As New ReversalOrVoidFromCheck
                    ' Each void gets a new random socket transaction id, in the same way sales get
                    ' new ids.
                    reverseTxn.SocketTxnId = ValidationProcess.GetRand(15)

                    ACHProcessor.ProcessVoid(__serializedTransaction, reverseTxn, _paymentSolution, __successArgs, __serviceProviderErrors)
                Else
                    Dim voidagainstauth As New CreditCardProcessing.VoidFromAuth()
                    voidagainstauth.SocketTxnId = ValidationProcess.GetRand(15)
                    CreditCardProcessing.CCPaymentProcessor.ProcessVoid(__serializedTransaction, voidagainstauth, __idtAuthToken, _paymentSolution, __successArgs, __serviceProviderErrors)
                End If

                ShowResult(void)

                If Not __successArgs Is Nothing Then
                    ' These calls run after the gateway has approved the void. If either throws,
                    ' the Catch below returns Failed although the void went through, and the first
                    ' call may have completed without the second.
                    _servicemanager.updateStatus(_paymentComponent.CompanyID.ToString, _paymentComponent.Databasename.ToString, request.TransactionId.ToString, ValidationProcess.username.ToString, __successArgs.ApprovalCode.ToString)
                    _servicemanager.InsertVoidTxn(_paymentComponent.CompanyID.ToString, _paymentComponent.Databasename.ToString, request.TransactionId.ToString, ValidationProcess.username.ToString, __successArgs.ApprovalCode.ToString)
                End If
                Return void
            Else
                void.ChargeResult = Enumerations.ChargeResult.Failed
                void.ErrorMsg = "Connection not established with IPCommerce."
                Return void
            End If

        Catch exc As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Creditvoid Process Failed:")
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, exc.Message.ToString)
            void.ChargeResult = Enumerations.ChargeResult.Failed
            void.ErrorMsg = exc.Message.ToString()
            Return void
        End Try
    End Function


    Private file As FileInfo
    ''' <summary>
    ''' Rotates the master key through DataRotationProcessor once at least 90 days have passed since
    ''' the date stored in KeyRotator.ini beside the assembly, then rewrites the file with today's
    ''' date. When the file is missing nothing happens, since this method neither rotates nor
    ''' creates it. Example: a stored date 95 days back rotates, while 89 days back does nothing.
    ''' </summary>
    Public Sub RotateKey()
        Try
            file = New System.IO.FileInfo([Assembly].GetExecutingAssembly().Location)

            ''calculate number of days since last key rotation
            ''if days >= 90 then rotate key and update the settings file with the current date

            Dim file_path As String = file.Directory.FullName + "\" + RotateKeyDate
            If System.IO.File.Exists(file_path) = True Then
                Dim strReader As New StreamReader(file_path)
                ' Convert.ToDateTime and Now.Date.ToString both use the current culture. The file
                ' therefore has to be read under the same culture it was written in.
                Dim keySaveDate As DateTime = Convert.ToDateTime(strReader.ReadToEnd)
                strReader.Close()

                Dim result As Integer = DateTime.Compare(keySaveDate, DateTime.Now)

                ' TimeSpan.Days counts whole days only, so 89 days and 23 hours still counts as 89
                ' and does not rotate.
                Dim daysRemaining As Integer = (DateTime.Now - keySaveDate).Days

                If daysRemaining >= 90 Then
                    CTAExpressLane.DataRotation.DataRotationProcessor.RotateKey(_paymentSolution)
                    ApplicationLog.WriteToLog(Enumerations.LogType.Info, "The master key has been rotated.")
                    Dim sw As StreamWriter
                    ' False overwrites the file. It is written only after the rotation succeeds,
                    ' so a failed rotation keeps the old date and is retried on the next call.
                    sw = New System.IO.StreamWriter(file_path, False)
                    sw.WriteLine(Now.Date.ToString())
                    sw.Close()

                End If
            End If
        Catch exc As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "RotateKey Process Failed :")
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, exc.Message.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Asks the library for configuration updates. When the session reports UpdatesAreWaiting and
    ''' the user answers Yes, it refreshes the merchant data of each distinct supported transaction
    ''' class from the provisioned data and saves it. Errors are logged and rethrown with their
    ''' original stack. The function declares no return type and returns nothing.
    ''' </summary>
    Public Function checkUpdateswaiting()
        Try
            'check for updates
            _paymentSolution.UpdateConfiguration(False)

            'find list of transactions for which data needs to be setup
            Dim txnClassList As New List(Of String)
            'Check the updateStatus to ensure we need to perform updates 
            If _paymentSolution.Status = PaymentSolutionStatus.UpdatesAreWaiting Then

                Dim ans As String = MsgBox("There are updates to the service configuration.  Would you like to apply the updates", MsgBoxStyle.YesNo)
                ' MsgBox returns a MsgBoxResult. Stored in a String, Yes becomes "6", and the
                ' comparison with 6 is numeric, so only Yes applies the updates.
                If ans = 6 Then
                    For Each item As TxnClassTypePair In _paymentSolution.SupportedTransactions
                        ' Collapses pairs to distinct classes, so CREDIT/AUTH and CREDIT/VOID
                        ' yield CREDIT once.
                        If Not txnClassList.Contains(item.TxnClass) Then
                            txnClassList.Add(item.TxnClass)
                        End If
                    Next

                    'gather a list of data that needs to be setup particular to each transaction class
                    Dim bankCardDataList As New List(Of CommonConfigurationDataItem)

                    For Each tc As String In txnClassList
                        ' For each class, the data is fetched, filled from what the service
                        ' provider provisioned, and saved back to the configuration file.
                        bankCardDataList = DataSetupProcessor.GetConfigurationData(tc, Framework.Configuration.DataType.Merchant, _paymentSolution, "", True, True)

                        'find this data from the Service Provider and update the list
                        DataSetupProcessor.UpdateCommonConfigurationDataWithProvisionedData(bankCardDataList, tc, _paymentSolution)

                        'setup this particular data and store in configuration file
                        DataSetupProcessor.SaveConfigurationData(bankCardDataList, Framework.Configuration.DataType.Merchant, tc, _paymentSolution.SupportedTransactions, _paymentSolution, "")

                    Next
                End If

            End If

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, "Applying configuration updates failed: " + ex.Message.ToString)
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Looks up the stored card token for a customer. The list object must be the interop
    ''' ICustomerRet type, and its FullName value is the key passed with companyid and dbname to the
    ''' service manager. Any failure, including an object of another type, returns Nothing.
    ''' </summary>
    Public Function FetchTRCvalue(customerlist As Object, customfieldname As String, companyid As String, dbname As String) As String Implements IPayment.FetchTRCvalue
        Try
            Dim updatecustomerRet As Interop.QBFC8.ICustomerRet = customerlist

            Dim str As String
            Dim customarraylist As String = updatecustomerRet.FullName.GetValue.ToString
            Dim tokenValue As Object = _servicemanager.Fetchcarddatatokenforcustomer(customarraylist, companyid, dbname)
            str = tokenValue
            Return str
        Catch ex As Exception

            Return Nothing
        End Try
    End Function
    Public Function AuthorizeNSettle(ByVal [request] As PaymentRequest) As PaymentResponse Implements IPayment.AuthorizeNSettle

    End Function

    Public Function BatchStatus() As String Implements IPayment.BatchStatus

    End Function

    Public Function Cancel(ByVal [request] As PaymentRequest) As PaymentResponse Implements IPayment.Cancel

    End Function

    Public Function ClearData() Implements IPayment.ClearData

    End Function

    Public Function CloseBatch() As String Implements IPayment.CloseBatch

    End Function

    Public Function GetSettledTransactionsDataTable(ByVal fromDate As Date, ByVal toDate As Date, ByVal startIndex As String, ByVal EndIndex As String) As DataTable Implements IPayment.GetSettledTransactionsDataTable

    End Function

    Public Function GetSettledTransactionsList(ByVal fromDate As Date, ByVal toDate As Date, ByVal startIndex As String, ByVal EndIndex As String) As List(Of ReconciliationTran) Implements IPayment.GetSettledTransactionsList

    End Function

    Public Function Settle(ByVal [request] As PaymentRequest) As PaymentResponse Implements IPayment.Settle

    End Function
End Class
