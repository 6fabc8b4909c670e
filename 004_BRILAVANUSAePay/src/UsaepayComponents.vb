Imports BRILAVAN.CommonClasses
Imports System.IO
Imports System.Security.Cryptography
Imports USAePayAPI
Imports commoncrypto = BRILAVAN.CCApplication.Cryptography
Imports BRILAVAN.CCApplication
Imports BRILAVAN.CommonClasses.Utilities
Imports BRILAVAN.CommonClasses.Enumerations
Imports System.Net.Security
Imports System.Net
Imports System.Web.Services.Protocols
Imports BRILAVAN.CommonClasses.ReconiliationSettledTran
Imports USAePayAPI.com.usaepay.www
Imports Newtonsoft.Json

''' <summary>
''' Carries out card and e-check payments, refunds, voids, batch queries and settled-transaction
''' searches against the USAePay gateway behind the IPayment interface. Callers run Initialize, set
''' the payer, card or bank properties, then call Sale, Refund or VoidTransaction. Process and
''' RefundProcess pick a path by PaymentMode and TRCValue: full card data goes through the shared
''' USAePay API object, while a stored TRC token goes through QuickSale or the SOAP quick calls.
''' showResult and showResultForSoap turn gateway result codes into a PaymentResponse, and each
''' approved sale or refund becomes a 13-column row that RecordTransaction sends to the online
''' service. Property values and the API object persist between calls until ClearData resets most of
''' them.
''' </summary>
Public Class UsaepayComponents
    Implements BRILAVAN.CommonClasses.IPayment
    ''' <summary>
    ''' Backing field of IPcommerceCardType. It starts as Nothing, unlike the string fields below
    ''' that start empty, and ClearData leaves it unchanged.
    ''' </summary>
    Private _ipCommerceCadtype As String
#Region "Fields"
    ''' <summary>
    ''' Configuration passed to Initialize. Every gateway call reads LoginID from it as the source
    ''' key and PasswordID as the pin, and voids also read CompanyID and Databasename, so the
    ''' methods below expect Initialize to have run first.
    ''' </summary>
    Private _paymentComponent As BRILAVAN.CommonClasses.PaymentComponent
    ''' <summary>
    ''' One API object is reused for every card call, so values set for one transaction stay on it
    ''' until overwritten. WithEvents ties its StatusChange event to EpayStatusDelegates, and that
    ''' binding follows the new instance Initialize assigns.
    ''' </summary>
    Private WithEvents _usaePay As USAePayAPI.USAePay
#End Region

    ''' <summary>
    ''' Must run before any other member. It stores the configuration, creates the API object, the
    ''' ERP data manager and the online service proxy, and points that proxy at a host read from a
    ''' file next to the assembly. It returns Nothing.
    ''' </summary>
    Public Function Initialize(ByVal configElement As BRILAVAN.CommonClasses.PaymentComponent) As Object Implements BRILAVAN.CommonClasses.IPayment.Initialize
        ' ServicePointManager is process-wide, so this allows TLS 1.2, 1.1 and 1.0 for every
        ' outgoing connection in the process, not only this component's. The same assignment is
        ' repeated before most gateway calls below.
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls
        _paymentComponent = configElement
        _usaePay = New USAePayAPI.USAePay
        erpDataManager = New ERPDataManager()
        onlineservice = New FisoftonlineService.Service()

        Dim srIPAddress As StreamReader
        Dim sIPlocation As String
        Dim sIP As String
        Dim sIPFileName As Object = "IPaddress.ini"
        ' The settings file is looked up in the folder of the assembly holding this class, not the
        ' working directory, so it must sit beside the deployed library.
        Dim fInfo As New FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)

        sIPlocation = fInfo.Directory.FullName + "\" + sIPFileName

        ' When the file is absent sIP stays Nothing, and the blank check below treats that the
        ' same as an empty file.
        If File.Exists(sIPlocation) Then
            srIPAddress = New StreamReader(sIPlocation)
            ' The whole file content is taken as the host. Trim below removes surrounding
            ' whitespace and line breaks, so a file holding only the host and a trailing newline
            ' works, but any other text would become part of the URL.
            sIP = srIPAddress.ReadToEnd()
            srIPAddress.Close()

        End If

        ' A missing or blank host is raised as an exception on purpose, so the catch supplies a
        ' fixed fallback host. Any other failure while building the URL lands in the same
        ' fallback.
        Try
            If String.IsNullOrWhiteSpace(sIP) Then Throw New InvalidOperationException("IP address not found")
            onlineservice.Url = ("http://<IP>/OnLineServicenew/Service.asmx").Replace("<IP>", sIP.Trim())
        Catch ex As Exception
            onlineservice.Url = ("http://<IP>/OnLineServicenew/Service.asmx").Replace("<IP>", "203.0.113.51")
        End Try
    End Function


#Region "Properties"


    Private baRoutingNumberVal As String = String.Empty
    Public Property BARoutingNumber As String Implements BRILAVAN.CommonClasses.IPayment.BARoutingNumber
        Get
            Return baRoutingNumberVal
        End Get
        Set(value As String)
            baRoutingNumberVal = value
        End Set
    End Property

    Private bankAccountNameVal As String = String.Empty
    Public Property BankAccountName As String Implements BRILAVAN.CommonClasses.IPayment.BankAccountName
        Get
            Return bankAccountNameVal
        End Get
        Set(value As String)
            bankAccountNameVal = value
        End Set
    End Property

    Private bankAccountNumberVal As String = String.Empty
    Public Property BankAccountNumber As String Implements BRILAVAN.CommonClasses.IPayment.BankAccountNumber
        Get
            Return bankAccountNumberVal
        End Get
        Set(value As String)
            bankAccountNumberVal = value
        End Set
    End Property

    Private bankAccountTypeVal As String = String.Empty
    Public Property BankAccountType As String Implements BRILAVAN.CommonClasses.IPayment.BankAccountType
        Get
            Return bankAccountTypeVal
        End Get
        Set(value As String)
            bankAccountTypeVal = value
        End Set
    End Property

    Private bankNameVal As String = String.Empty
    Public Property BankName As String Implements BRILAVAN.CommonClasses.IPayment.BankName
        Get
            Return bankNameVal
        End Get
        Set(value As String)
            bankNameVal = value
        End Set
    End Property

    Public Property IPcommerceCardType() As String Implements IPayment.IPcommerceCardType
        Get
            Return _ipCommerceCadtype
        End Get
        Set(value As String)
            _ipCommerceCadtype = value
        End Set
    End Property

    Private creditCardNumberVal As String = String.Empty
    Public Property CreditCardNumber As String Implements BRILAVAN.CommonClasses.IPayment.CreditCardNumber
        Get
            Return creditCardNumberVal
        End Get
        Set(value As String)
            creditCardNumberVal = value
        End Set
    End Property

    Private track1Val As String = String.Empty
    Public Property Track1 As String Implements BRILAVAN.CommonClasses.IPayment.Track1
        Get
            Return track1Val
        End Get
        Set(value As String)
            track1Val = value
        End Set
    End Property
    Private track2Val As String = String.Empty
    Public Property Track2 As String Implements BRILAVAN.CommonClasses.IPayment.Track2
        Get
            Return track2Val
        End Get
        Set(value As String)
            track2Val = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as the CreditCardTypes enum but exposed through a string property. Setting "3" stores
    ''' the member with value 3, and the getter returns the numeric text again; a non-numeric string
    ''' makes CType throw in the setter.
    ''' </summary>
    Private creditCardTypeVal As CreditCardTypes = 0
    Public Property CreditCardType As String Implements BRILAVAN.CommonClasses.IPayment.CreditCardType
        Get
            Return CType(creditCardTypeVal, Integer)
        End Get
        Set(value As String)
            creditCardTypeVal = CType(value, Integer)
        End Set
    End Property

    Private creditCardVerificationNumberVal As String = String.Empty
    Public Property CreditCardVerificationNumber As String Implements BRILAVAN.CommonClasses.IPayment.CreditCardVerificationNumber
        Get
            Return creditCardVerificationNumberVal
        End Get
        Set(value As String)
            creditCardVerificationNumberVal = value
        End Set
    End Property


    Private cardHolderNameVal As String = String.Empty
    Public Property CardHolderName As String Implements BRILAVAN.CommonClasses.IPayment.CardHolderName
        Get
            Return cardHolderNameVal
        End Get
        Set(value As String)
            cardHolderNameVal = value
        End Set
    End Property
    Private RecordTypeVal As String = String.Empty
    Public Property RecordType As String Implements BRILAVAN.CommonClasses.IPayment.RecordType
        Get
            Return RecordTypeVal
        End Get
        Set(value As String)
            RecordTypeVal = value
        End Set
    End Property
    Private descriptionVal As String = String.Empty
    Public Property Description As String Implements BRILAVAN.CommonClasses.IPayment.Description
        Get
            Return descriptionVal
        End Get
        Set(value As String)
            descriptionVal = value
        End Set
    End Property

    Private dobVal As String = String.Empty
    Public Property DLDOB As String Implements BRILAVAN.CommonClasses.IPayment.DLDOB
        Get
            Return dobVal
        End Get
        Set(value As String)
            dobVal = value
        End Set
    End Property

    Private dlNumberVal As String = String.Empty
    Public Property DLNumber As String Implements BRILAVAN.CommonClasses.IPayment.DLNumber
        Get
            Return dlNumberVal
        End Get
        Set(value As String)
            dlNumberVal = value
        End Set
    End Property

    Private dlStateVal As String = String.Empty
    Public Property DLState As String Implements BRILAVAN.CommonClasses.IPayment.DLState
        Get
            Return dlStateVal
        End Get
        Set(value As String)
            dlStateVal = value
        End Set
    End Property

    Private eCheckTypeVal As String = String.Empty
    Public Property ECheckType As String Implements BRILAVAN.CommonClasses.IPayment.ECheckType
        Get
            Return eCheckTypeVal
        End Get
        Set(value As String)
            eCheckTypeVal = value
        End Set
    End Property

    Private expMonthVal As String = String.Empty
    Public Property ExpMonth As String Implements BRILAVAN.CommonClasses.IPayment.ExpMonth
        Get
            Return expMonthVal
        End Get
        Set(value As String)
            expMonthVal = value
        End Set
    End Property

    ''' <summary>
    ''' Only ClearData touches this field; no property exposes it.
    ''' </summary>
    Private expExpVal As String = String.Empty

    ''' <summary>
    ''' These five address properties have empty accessors: the getters return Nothing and the
    ''' setters discard the value. The street and postal code sent for AVS come from PayerStreet1
    ''' and PayerPostalCode instead.
    ''' </summary>
    Public Property Payermiddlename As String Implements BRILAVAN.CommonClasses.IPayment.Payermiddlename
        Get

        End Get
        Set(value As String)

        End Set
    End Property
    Public Property addr1 As String Implements BRILAVAN.CommonClasses.IPayment.addr1
        Get

        End Get
        Set(value As String)

        End Set
    End Property
    Public Property addr2 As String Implements BRILAVAN.CommonClasses.IPayment.addr2
        Get

        End Get
        Set(value As String)

        End Set
    End Property
    Public Property city As String Implements BRILAVAN.CommonClasses.IPayment.city
        Get

        End Get
        Set(value As String)

        End Set
    End Property
    Public Property country As String Implements BRILAVAN.CommonClasses.IPayment.country
        Get

        End Get
        Set(value As String)

        End Set
    End Property

    Private expYearVal As String = String.Empty
    Public Property ExpYear As String Implements BRILAVAN.CommonClasses.IPayment.ExpYear
        Get
            Return expYearVal
        End Get
        Set(value As String)
            expYearVal = value
        End Set
    End Property

    Private invoiceNumberVal As String = String.Empty
    Public Property InvoiceNumber As String Implements BRILAVAN.CommonClasses.IPayment.InvoiceNumber
        Get
            Return invoiceNumberVal
        End Get
        Set(value As String)
            invoiceNumberVal = value
        End Set
    End Property

    ''' <summary>
    ''' The Is...Required flags are constants telling the calling form which inputs this gateway
    ''' wants. Bank, card, expiry, invoice, tax ID, TRC, batch and reconciliation flags report True,
    ''' while driver's licence and the payer contact and address flags report False.
    ''' </summary>
    Public ReadOnly Property IsBARoutingNumbeRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsBARoutingNumbeRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property IsBankAccountNameRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsBankAccountNameRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property IsBankAccountNumberRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsBankAccountNumberRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property IsBankAccountTypeRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsBankAccountTypeRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property IsBankNameRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsBankNameRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property IsBatchStatusRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsBatchStatusRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property IsCloseBatchRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsCloseBatchRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property IsCreditCardNumberRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsCreditCardNumberRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property IsCreditCardTypeRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsCreditCardTypeRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property IsCreditCardVerificationNumberRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsCreditCardVerificationNumberRequired
        Get
            Return True
        End Get
    End Property


    Public ReadOnly Property IsDLDOBRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsDLDOBRequired
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsDLNumberRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsDLNumberRequired
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsDLStateRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsDLStateRequired
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsECheckTypeRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsECheckTypeRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property IsExpMonthRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsExpMonthRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property IsExpYearRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsExpYearRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property IsInvoiceNumberRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsInvoiceNumberRequired
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing, which Visual Basic converts to False for a Boolean, so organization type is
    ''' reported as not required.
    ''' </summary>
    Public ReadOnly Property IsOrganizationTypeRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsOrganizationTypeRequired
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property IsPayerCityRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerCityRequired
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsPayerComapnyRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerComapnyRequired
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsPayerCountryRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerCountryRequired
        Get
            Return False
        End Get
    End Property

    Private CheckNo As String = String.Empty
    Public Property CheckNumber As String Implements BRILAVAN.CommonClasses.IPayment.CheckNumber
        Get
            Return CheckNo
        End Get
        Set(value As String)
            CheckNo = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the fixed flags, this one is settable and starts False. RefundProcess copies it to
    ''' CustReceipt, while Process always sends CustReceipt as False, and ClearData leaves it as
    ''' set.
    ''' </summary>
    Private isEmailReceiptRequired As Boolean = False
    Public Property IsPayerEMailRequired() As Boolean Implements IPayment.IsPayerEMailRequired
        Get
            Return isEmailReceiptRequired
        End Get
        Set(value As Boolean)
            isEmailReceiptRequired = value
        End Set
    End Property


    Public ReadOnly Property IsPayerFirstNameRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerFirstNameRequired
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsPayerIPAddressRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerIPAddressRequired
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsPayerLastNameRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerLastNameRequired
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsPayerPhoneRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerPhoneRequired
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsPayerPostalCodeRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerPostalCodeRequired
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsPayerStateRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerStateRequired
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsPayerStreet1Required As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerStreet1Required
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsPayerStreet2Required As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsPayerStreet2Required
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsReconciliationRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsReconciliationRequired
        Get
            Return True
        End Get
    End Property


    Public ReadOnly Property IsTaxIDRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsTaxIDRequired
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property IsTRCRequired As Boolean Implements BRILAVAN.CommonClasses.IPayment.IsTRCRequired
        Get
            Return True
        End Get
    End Property

    Private organizationTypeVal As String = String.Empty
    Public Property OrganizationType As String Implements BRILAVAN.CommonClasses.IPayment.OrganizationType
        Get
            Return organizationTypeVal
        End Get
        Set(value As String)
            organizationTypeVal = value
        End Set
    End Property


    Private payerIDVal As String = String.Empty
    Public Property PayerID As String Implements BRILAVAN.CommonClasses.IPayment.PayerID
        Get
            Return payerIDVal
        End Get
        Set(value As String)
            payerIDVal = value
        End Set
    End Property

    Private payerCityVal As String = String.Empty
    Public Property PayerCity As String Implements BRILAVAN.CommonClasses.IPayment.PayerCity
        Get
            Return payerCityVal
        End Get
        Set(value As String)
            payerCityVal = value
        End Set
    End Property

    Private payerCompanyVal As String = String.Empty
    Public Property PayerCompany As String Implements BRILAVAN.CommonClasses.IPayment.PayerCompany
        Get
            Return payerCompanyVal
        End Get
        Set(value As String)
            payerCompanyVal = value
        End Set
    End Property

    Private payerCountryVal As String = String.Empty
    Public Property PayerCountry As String Implements BRILAVAN.CommonClasses.IPayment.PayerCountry
        Get
            Return payerCountryVal
        End Get
        Set(value As String)
            payerCountryVal = value
        End Set
    End Property

    ''' <summary>
    ''' Enum-typed, so it starts at the enum's zero value; ClearData does not reset it.
    ''' </summary>
    Private payerCountryCodeVal As CountryCodeTypes
    Public Property PayerCountryCode As CountryCodeTypes Implements BRILAVAN.CommonClasses.IPayment.PayerCountryCode
        Get
            Return payerCountryCodeVal
        End Get
        Set(value As CountryCodeTypes)
            payerCountryCodeVal = value
        End Set
    End Property


    Private payerEMailVal As String = String.Empty
    Public Property PayerEMail As String Implements BRILAVAN.CommonClasses.IPayment.PayerEMail
        Get
            Return payerEMailVal
        End Get
        Set(value As String)
            payerEMailVal = value
        End Set
    End Property

    Private payerFirstNameVal As String = String.Empty
    Public Property PayerFirstName As String Implements BRILAVAN.CommonClasses.IPayment.PayerFirstName
        Get
            Return payerFirstNameVal
        End Get
        Set(value As String)
            payerFirstNameVal = value
        End Set
    End Property


    Private payerIPAddressVal As String = String.Empty
    Public Property PayerIPAddress As String Implements BRILAVAN.CommonClasses.IPayment.PayerIPAddress
        Get
            Return payerIPAddressVal
        End Get
        Set(value As String)
            payerIPAddressVal = value
        End Set
    End Property

    Private payerLastNameVal As String = String.Empty
    Public Property PayerLastName As String Implements BRILAVAN.CommonClasses.IPayment.PayerLastName
        Get
            Return payerLastNameVal
        End Get
        Set(value As String)
            payerLastNameVal = value
        End Set
    End Property

    Private payerPhoneVal As String = String.Empty
    Public Property PayerPhone As String Implements BRILAVAN.CommonClasses.IPayment.PayerPhone
        Get
            Return payerPhoneVal
        End Get
        Set(value As String)
            payerPhoneVal = value
        End Set
    End Property

    Private payerPostalCodeVal As String = String.Empty
    Public Property PayerPostalCode As String Implements BRILAVAN.CommonClasses.IPayment.PayerPostalCode
        Get
            Return payerPostalCodeVal
        End Get
        Set(value As String)
            payerPostalCodeVal = value
        End Set
    End Property

    Private payerStateVal As String = String.Empty
    Public Property PayerState As String Implements BRILAVAN.CommonClasses.IPayment.PayerState
        Get
            Return payerStateVal
        End Get
        Set(value As String)
            payerStateVal = value
        End Set
    End Property

    Private payerStreet1Val As String = String.Empty
    Public Property PayerStreet1 As String Implements BRILAVAN.CommonClasses.IPayment.PayerStreet1
        Get
            Return payerStreet1Val
        End Get
        Set(value As String)
            payerStreet1Val = value
        End Set
    End Property

    Private payerStreet2Val As String = String.Empty
    Public Property PayerStreet2 As String Implements BRILAVAN.CommonClasses.IPayment.PayerStreet2
        Get
            Return payerStreet2Val
        End Get
        Set(value As String)
            payerStreet2Val = value
        End Set
    End Property

    ''' <summary>
    ''' Selects the branch in Process and RefundProcess. A mode other than Credit, CreditCard or
    ''' ECheck matches no case, and the response comes back with only its empty identifiers set.
    ''' ClearData keeps the mode.
    ''' </summary>
    Private paymentModeVal As PaymentMode
    Public Property PaymentMode As PaymentMode Implements BRILAVAN.CommonClasses.IPayment.PaymentMode
        Get
            Return paymentModeVal
        End Get
        Set(value As PaymentMode)
            paymentModeVal = value
        End Set
    End Property

    ''' <summary>
    ''' These two reconciliation dates are only cleared by ClearData. The reconciliation methods
    ''' take their dates as parameters instead.
    ''' </summary>
    Private reconciliationFromDateVal As String = String.Empty


    Private reconciliationToDateVal As String = String.Empty


    Private taxIDVal As String = String.Empty
    Public Property TaxID As String Implements BRILAVAN.CommonClasses.IPayment.TaxID
        Get
            Return taxIDVal
        End Get
        Set(value As String)
            taxIDVal = value
        End Set
    End Property


    Private trcVal As String = String.Empty
    Public Property TRC As String Implements BRILAVAN.CommonClasses.IPayment.TRC
        Get
            Return trcVal
        End Get
        Set(value As String)
            trcVal = value
        End Set
    End Property

    ''' <summary>
    ''' When True, Process and RefundProcess charge or credit the stored TRC token instead of
    ''' sending card or bank data. TRC supplies the token, and request.prefix and request.suffix
    ''' frame its recorded reference text.
    ''' </summary>
    Private trcValues As Boolean = False
    Public Property TRCValue As Boolean Implements BRILAVAN.CommonClasses.IPayment.TRCValue
        Get
            Return trcValues
        End Get
        Set(value As Boolean)
            trcValues = value
        End Set
    End Property
    Private SSNValue As String = String.Empty
    Public Property SSN As String Implements BRILAVAN.CommonClasses.IPayment.SSN
        Get
            Return SSNValue
        End Get
        Set(value As String)
            SSNValue = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Logs the invoice, payer and amount, then hands the work to Process with the "Sale" type.
    ''' That type makes Process prefer a sales receipt over an invoice when looking up the PO number
    ''' and tax.
    ''' </summary>
    Public Function Sale(request As BRILAVAN.CommonClasses.PaymentRequest, erpDataMgr As BRILAVAN.CommonClasses.ERPDataManager) As BRILAVAN.CommonClasses.PaymentResponse Implements BRILAVAN.CommonClasses.IPayment.Sale
        ApplicationLog.WriteToLog(LogType.Info, "USAePay Credit card Sale transaction started")
        ' The log line sits in its own Try so that a failure while building it cannot stop the
        ' charge.
        Try
            ApplicationLog.WriteToLog(LogType.Info, "Invoice #: " & Me.InvoiceNumber?.ToString() & ". Customer Name: " & Me.PayerID?.ToString() & ". Amount: " & request.Amount.ToString())
        Catch
            ApplicationLog.WriteToLog(LogType.Info, "Sale log empty")
        End Try

        Return Process("Sale", request, erpDataMgr)
    End Function

    ''' <summary>
    ''' Has no body, so it returns Nothing to the caller; Cancel and Settle below behave the same.
    ''' </summary>
    Public Function AuthorizeNSettle(request As BRILAVAN.CommonClasses.PaymentRequest) As BRILAVAN.CommonClasses.PaymentResponse Implements BRILAVAN.CommonClasses.IPayment.AuthorizeNSettle
    End Function

    Public Function Cancel(request As BRILAVAN.CommonClasses.PaymentRequest) As BRILAVAN.CommonClasses.PaymentResponse Implements BRILAVAN.CommonClasses.IPayment.Cancel
    End Function

    ''' <summary>
    ''' All refund logic lives in RefundProcess; the transaction type passed here is the Credit enum
    ''' value.
    ''' </summary>
    Public Function Refund(request As BRILAVAN.CommonClasses.PaymentRequest, erpDataMgr As BRILAVAN.CommonClasses.ERPDataManager) As BRILAVAN.CommonClasses.PaymentResponse Implements BRILAVAN.CommonClasses.IPayment.Refund
        Return RefundProcess(TransactionTypeEnums.Credit, request, erpDataMgr)
    End Function

    ''' <summary>
    ''' Returns "BatchID,TransactionCount,Status" for the batch the gateway reports for the argument
    ''' "0". GetCurrentOpenBatchDT splits this text on commas, reading field 0 as the batch ID and
    ''' field 1 as the search end index, so the order and the comma separator must stay. For
    ''' example, "4410,7,..." gives batch 4410 and up to 7 rows.
    ''' </summary>
    Public Function BatchStatus() As String Implements BRILAVAN.CommonClasses.IPayment.BatchStatus
        _usaePay.SourceKey = _paymentComponent.LoginID.ToString
        _usaePay.Pin = _paymentComponent.PasswordID.ToString

        Try
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls
            Dim status As USAePayAPI.BatchStatus
            status = _usaePay.BatchStatus("0")
            _usaePay.BatchSummary(status.BatchID)
            Dim batchStatusText As String = status.BatchID & "," & status.TransactionCount & "," & status.Status
            Return batchStatusText
        Catch ex As Exception

            ' Exceptions reach the caller, and GetCurrentOpenBatchDT passes them on as well.
            Throw ex
        End Try


    End Function
    ''' <summary>
    ''' Asks the gateway to close the batch for the argument "0". It returns a multi-line summary
    ''' separated by line feeds, meant for display rather than parsing.
    ''' </summary>
    Public Function CloseBatch() As String Implements BRILAVAN.CommonClasses.IPayment.CloseBatch
        _usaePay.SourceKey = _paymentComponent.LoginID.ToString
        _usaePay.Pin = _paymentComponent.PasswordID.ToString
        Try
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls
            Dim status As USAePayAPI.BatchStatus
            status = _usaePay.CloseBatch("0")
            Dim batchStatus As String = "Batch Status: " & vbLf & " Batch ID: " & status.BatchID & vbLf & " Status: " & status.Status & vbLf & " Transactions: " & status.TransactionCount & vbLf & " Total: " & status.Total & vbLf

            Return batchStatus
        Catch ex As Exception

            Throw ex
        End Try

    End Function


    Public Function Settle(request As PaymentRequest) As BRILAVAN.CommonClasses.PaymentResponse Implements BRILAVAN.CommonClasses.IPayment.Settle
    End Function


    ''' <summary>
    ''' Resets the transaction inputs between payments. It also clears the swipe data on the shared
    ''' API object, because Process and RefundProcess only set MagStripe and CardPresent when
    ''' SwipedData is non-empty; otherwise an earlier swipe would stay on the object for a later
    ''' keyed card. Payer ID, record type, payment mode, country code and the e-mail receipt flag
    ''' keep their values, and the function returns Nothing.
    ''' </summary>
    Public Function ClearData() As Object Implements BRILAVAN.CommonClasses.IPayment.ClearData

        baRoutingNumberVal = String.Empty
        bankAccountNameVal = String.Empty
        bankAccountNumberVal = String.Empty
        ' Goes through the property setter rather than the field. The effect is the same, because
        ' the setter only stores the value.
        BankAccountType = String.Empty
        bankNameVal = String.Empty
        creditCardNumberVal = String.Empty
        ' Zero is the enum's default, so the CreditCardType getter then returns "0".
        creditCardTypeVal = 0
        creditCardVerificationNumberVal = String.Empty
        descriptionVal = String.Empty
        dobVal = String.Empty
        dlNumberVal = String.Empty
        dlStateVal = String.Empty
        eCheckTypeVal = String.Empty
        expMonthVal = String.Empty
        expExpVal = String.Empty
        expYearVal = String.Empty
        invoiceNumberVal = String.Empty

        organizationTypeVal = String.Empty
        payerCityVal = String.Empty
        payerCompanyVal = String.Empty
        payerCountryVal = String.Empty
        payerEMailVal = String.Empty
        payerFirstNameVal = String.Empty
        payerIPAddressVal = String.Empty
        payerLastNameVal = String.Empty
        payerPhoneVal = String.Empty
        payerPostalCodeVal = String.Empty
        payerStateVal = String.Empty
        payerStreet1Val = String.Empty
        payerStreet2Val = String.Empty
        reconciliationFromDateVal = String.Empty
        reconciliationToDateVal = String.Empty
        taxIDVal = String.Empty
        trcVal = String.Empty
        trcValues = False
        SSNValue = String.Empty
        CheckNo = String.Empty
        SwipedDataVal = String.Empty
        cardPresentVal = False
        ' Guarded because ClearData may run before Initialize has created the API object.
        If _usaePay IsNot Nothing Then
            _usaePay.MagStripe = String.Empty
            _usaePay.CardPresent = False
        End If



        cardHolderNameVal = String.Empty

    End Function

    ''' <summary>
    ''' Shared worker for sales. It fills the PO number and tax from the ERP document when the
    ''' request has none, then branches on PaymentMode and TRCValue into four paths: keyed or swiped
    ''' card through the API object, card token through QuickSale, e-check through SOAP
    ''' runTransaction, and e-check token through SOAP runQuickSale. Exceptions inside each path's
    ''' Try become an Error response rather than being thrown.
    ''' </summary>
    Private Function Process(ByVal transactionType As String, ByVal request As BRILAVAN.CommonClasses.PaymentRequest, erpDataMgr As BRILAVAN.CommonClasses.ERPDataManager) As BRILAVAN.CommonClasses.PaymentResponse
        ' Both identifiers start empty so that paths that never reach the gateway, such as an
        ' unmatched payment mode, still return non-null strings.
        Dim response As New PaymentResponse With {.AuthorizationCode = String.Empty, .TransactionId = String.Empty}
        If Not _paymentComponent.LoginID Is Nothing Then
            ApplicationLog.WriteToLog(LogType.Info, "USAePay Source Key - " & MaskValue(_paymentComponent.LoginID.ToString()))
        End If

        ' The ERP lookup runs only when the caller left PoNum as Nothing. Setting it to empty
        ' first means a request object sent again skips the lookup. It also means later ToString
        ' calls on PoNum cannot fail when no document is found.
        If request.PoNum Is Nothing Then
            request.PoNum = ""
            ' IsNullOrEmpty already covers Nothing, and And evaluates both sides, so this amounts
            ' to a plain non-empty check on the invoice number.
            If (Not Me.InvoiceNumber Is Nothing And Not String.IsNullOrEmpty(Me.InvoiceNumber)) Then
                ' For a sale, the sales receipt with this number is preferred, and an invoice with
                ' the same reference number is used only when no receipt exists. Other transaction
                ' types go straight to the invoice.
                If transactionType.ToUpper().Trim() = "SALE" Then
                    Dim salesReceipt As Interop.QBFC8.ISalesReceiptRet = erpDataMgr.GetSalesReceipt(Me.InvoiceNumber)
                    If salesReceipt IsNot Nothing Then
                        If Not salesReceipt.Other Is Nothing Then
                            ' On a sales receipt the PO value is read from its Other field, while
                            ' invoices below provide a dedicated PONumber.
                            request.PoNum = salesReceipt.Other.GetValue().ToString()
                        End If

                        If Not salesReceipt.SalesTaxTotal Is Nothing Then
                            ' The tax total passes through a two-decimal "N2" string and back to
                            ' Double, so 12.3 becomes "12.30" and then 12.3 again. N2 adds group
                            ' separators such as "1,234.50", which CDbl parses back under the same
                            ' culture.
                            request.SaleTaxAmount = CDbl(CDec(salesReceipt.SalesTaxTotal.GetValue()).ToString("N2"))
                        End If
                    Else
                        Dim invoice As Interop.QBFC8.IInvoiceRet = erpDataMgr.GetINvoiceForGivenRefNo(Me.InvoiceNumber)
                        If invoice IsNot Nothing Then
                            If Not invoice.PONumber Is Nothing Then
                                request.PoNum = invoice.PONumber.GetValue().ToString()
                            End If

                            If Not invoice.SalesTaxTotal Is Nothing Then
                                request.SaleTaxAmount = CDbl(CDec(invoice.SalesTaxTotal.GetValue()).ToString("N2"))
                            End If
                        End If
                    End If
                Else
                    Dim invoice As Interop.QBFC8.IInvoiceRet = erpDataMgr.GetINvoiceForGivenRefNo(Me.InvoiceNumber)
                    If invoice IsNot Nothing Then
                        If Not invoice.PONumber Is Nothing Then
                            request.PoNum = invoice.PONumber.GetValue().ToString()
                        End If

                        If Not invoice.SalesTaxTotal Is Nothing Then
                            request.SaleTaxAmount = CDbl(CDec(invoice.SalesTaxTotal.GetValue()).ToString("N2"))
                        End If
                    End If
                End If
            End If
        End If
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls

        ' Reads the PaymentMode property, the same value RefundProcess reads directly through
        ' paymentModeVal.
        Select Case PaymentMode
            Case PaymentMode.Credit, PaymentMode.CreditCard ' the forms (008) name the card mode CreditCard
                ApplicationLog.WriteToLog("Payment mode CreditCard")
                ' Without a TRC token, the full card number, expiry, CVV and AVS data are sent;
                ' with one, only the token identifies the card.
                If Not TRCValue Then
                    ApplicationLog.WriteToLog("TRCValue = False")
                    Dim ipCExpVal As String
                    Dim ipCExpmm As String
                    Dim ipCExpMonthYear As String
                    Dim ipCExpcodesecond As String
                    Dim loginGUID As String
                    Dim Transactionnumber As String
                    ' ipCExpVal holds the length of ExpYear as text, and the comparison converts
                    ' it back to a number. For "2027" the length 4 is over 2, so the last two
                    ' characters "27" are kept; a two-digit year such as "27" is used unchanged.
                    ipCExpVal = ExpYear.Length
                    ipCExpmm = ExpMonth.ToString()
                    If ipCExpVal > 2 Then
                        ipCExpcodesecond = ExpYear.ToString.Substring(ipCExpVal - 2, 2).ToString
                    Else
                        ipCExpcodesecond = ExpYear
                    End If
                    ' RandomString comes from ValidationProcess. Its result is placed between the
                    ' two month digits to build the Transactionnumber prefix recorded with the
                    ' approved sale.
                    loginGUID = ValidationProcess.RandomString(1, True)
                    ' A one-digit month is padded, so "5" becomes "05". The padded value is
                    ' written back to ExpMonth, which changes the stored property and also feeds
                    ' CardExp below.
                    If ExpMonth.Length < 2 Then
                        ExpMonth = "0" + ExpMonth
                    End If
                    ' The string month is converted for a numeric comparison, so a non-numeric
                    ' ExpMonth throws here, before the Try around the gateway call, and the
                    ' exception leaves Process. For "05" with year "2027" and random text r,
                    ' ipCExpMonthYear is "0" & r & "5", and Transactionnumber becomes "0" & r &
                    ' "527".
                    If ExpMonth > 0 Then
                        ipCExpMonthYear = ExpMonth.Substring(0, 1).ToString() + loginGUID + ExpMonth.Substring(1, 1).ToString
                    End If
                    Transactionnumber = ipCExpMonthYear + ipCExpcodesecond
                    Dim chartype As String
                    ' The CreditCardType getter always yields numeric text, so this condition
                    ' holds. GetPaymentTypeLetter then receives creditCardTypeVal.ToString(),
                    ' which for a defined enum member is its name rather than its number.
                    If Not CreditCardType Is Nothing Then
                        chartype = ValidationProcess.GetPaymentTypeLetter(creditCardTypeVal.ToString())
                    End If
                    ' Keeps the last three card digits for logs and the recorded reference, so
                    ' "4111111111111111" gives "111" and truncCrtcardnumber2 is the type letter
                    ' followed by "111". A number shorter than three characters throws outside the
                    ' Try.
                    Dim ipCreditcardsub As String = CreditCardNumber.Substring(CreditCardNumber.Length - 3, 3)
                    Dim truncCrtcardnumber2 As String = chartype + ipCreditcardsub

                    ' The request fields below are assigned on each keyed card sale, replacing
                    ' values from a previous transaction on the shared object. MagStripe and
                    ' CardPresent are the exception: they are only overwritten when swipe data is
                    ' present.
                    _usaePay.SourceKey = _paymentComponent.LoginID.ToString
                    _usaePay.Pin = _paymentComponent.PasswordID.ToString
                    _usaePay.Invoice = Me.InvoiceNumber.ToString
                    _usaePay.Amount = request.Amount.ToString
                    _usaePay.Tax = request.SaleTaxAmount.ToString
                    _usaePay.Description = Me.Description.ToString
                    _usaePay.CardHolder = Me.CardHolderName.ToString
                    _usaePay.CardNumber = CreditCardNumber.ToString
                    _usaePay.CustID = Me.PayerID.ToString
                    _usaePay.PoNum = request.PoNum.ToString
                    ' RefNum receives the invoice number as well as Invoice.
                    _usaePay.RefNum = Me.InvoiceNumber.ToString
                    ' CardExp joins the padded month and the year as entered, so "05" and "2027"
                    ' give "052027", while "05" and "27" give "0527".
                    _usaePay.CardExp = ExpMonth.ToString + ExpYear.ToString
                    _usaePay.Cvv2 = Me.CreditCardVerificationNumber.ToString()
                    _usaePay.AvsStreet = Me.PayerStreet1.ToString()
                    _usaePay.AvsZip = Me.PayerPostalCode.ToString()
                    _usaePay.CustReceipt = False
                    _usaePay.CustEmail = Me.PayerEMail.ToString()
                    ' Swipe data is optional. When it is present, the raw track text and the
                    ' CardPresent flag go to the gateway alongside the keyed fields.
                    If SwipedData.ToString <> String.Empty Then
                        _usaePay.MagStripe = Me.SwipedData.ToString
                        _usaePay.CardPresent = Me.cardPresentVal
                    End If
                    _usaePay.IgnoreDupe = True
                    Try
                        ' Logs show truncCrtcardnumber2 rather than the card number. The dump
                        ' below masks the source key and card number with MaskValue and replaces
                        ' the pin and CVV with fixed asterisks.
                        ApplicationLog.WriteToLog(LogType.Info, "USAePay Credit card Sale transaction. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & Me.PayerID.ToString() & ". Card #: " & truncCrtcardnumber2 & ". Amount: " & request.Amount.ToString())
                        ' Each diagnostic block has its own Try, so a logging or serialization
                        ' failure is recorded and the charge still proceeds.
                        Try
                            ApplicationLog.WriteToLog(LogType.Info, "GatewayURL = " & _usaePay.GatewayURL & "")
                            ApplicationLog.WriteToLog(LogType.Info, "ACSUrl = " & _usaePay.ACSUrl & "")
                            ApplicationLog.WriteToLog(LogType.Info, "SourceKey = " & MaskValue(_usaePay.SourceKey) & "")
                            ApplicationLog.WriteToLog(LogType.Info, "Pin = " & "****" & "")
                            ApplicationLog.WriteToLog(LogType.Info, "Invoice = " & _usaePay.Invoice & "")
                            ApplicationLog.WriteToLog(LogType.Info, "Amount = " & _usaePay.Amount.ToString() & "")
                            ApplicationLog.WriteToLog(LogType.Info, "Tax = " & _usaePay.Tax.ToString() & "")
                            ApplicationLog.WriteToLog(LogType.Info, "Description = " & _usaePay.Description & "")
                            ApplicationLog.WriteToLog(LogType.Info, "CardHolder = " & _usaePay.CardHolder & "")
                            ApplicationLog.WriteToLog(LogType.Info, "CardNumber = " & MaskValue(_usaePay.CardNumber) & "")
                            ApplicationLog.WriteToLog(LogType.Info, "CustID = " & _usaePay.CustID & "")
                            ApplicationLog.WriteToLog(LogType.Info, "PoNum = " & _usaePay.PoNum & "")
                            ApplicationLog.WriteToLog(LogType.Info, "CardExp = " & _usaePay.CardExp & "")
                            ApplicationLog.WriteToLog(LogType.Info, "Cvv2 = " & "***" & "")
                            ApplicationLog.WriteToLog(LogType.Info, "AvsStreet = " & _usaePay.AvsStreet & "")
                            ApplicationLog.WriteToLog(LogType.Info, "AvsZip = " & _usaePay.AvsZip & "")
                            ApplicationLog.WriteToLog(LogType.Info, "CustReceipt = " & _usaePay.CustReceipt.ToString() & "")
                            ApplicationLog.WriteToLog(LogType.Info, "CustEmail = " & _usaePay.CustEmail & "")

                        Catch ex As Exception
                            ApplicationLog.WriteToLog("Exception on writing log - 1027")
                        End Try

                        Try
                            ' The whole PaymentRequest is serialized to the log, so any field
                            ' added to that class also appears in the log.
                            Dim jsonRequest As String = Newtonsoft.Json.JsonConvert.SerializeObject(request)
                            ApplicationLog.WriteToLog("payment request : " & jsonRequest & "")
                        Catch ex As Exception
                            ApplicationLog.WriteToLog("unable to get payment request string")
                        End Try

                        Try
                            ' Only invoice, amount, customer ID and PO number are serialized from
                            ' the API object, keeping card data out of this entry.
                            Dim jsonRequestObj As String = Newtonsoft.Json.JsonConvert.SerializeObject(New With {.Invoice = _usaePay.Invoice, .Amount = _usaePay.Amount, .CustID = _usaePay.CustID, .PoNum = _usaePay.PoNum})
                            ApplicationLog.WriteToLog("usaepay request object : " & jsonRequestObj & "")
                        Catch ex As Exception
                            ApplicationLog.WriteToLog("unable to get usaepay request object string")
                        End Try

                        ' Sends the sale. showResult then reads the outcome back from the same API
                        ' object's result properties, not from a return value.
                        _usaePay.Sale()

                        ApplicationLog.WriteToLog(LogType.Info, "USAePay Credit card Sale transaction completed. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & Me.PayerID.ToString() & ". Card #: " & truncCrtcardnumber2 & ". Amount: " & request.Amount.ToString())

                        showResult(_usaePay, response)
                        If Not IsNothing(response) Then
                            ApplicationLog.WriteToLog(LogType.Info, "AuthorizationCode - " & response.AuthorizationCode)
                            ApplicationLog.WriteToLog(LogType.Info, "AVSResult - " & response.AVSResult)
                            If Not IsNothing(response.ChargeResult) Then
                                ApplicationLog.WriteToLog(LogType.Info, "ChargeResult Approved - " & response.ChargeResult.ToString())
                            Else
                                ApplicationLog.WriteToLog(LogType.Info, "ChargeResult is empty")
                            End If
                            ApplicationLog.WriteToLog(LogType.Info, "ErrorMsg - " & response.ErrorMsg)
                            ApplicationLog.WriteToLog(LogType.Info, "PayGuard - " & response.PayGuard)
                            ApplicationLog.WriteToLog(LogType.Info, "Gateway Txn ID - TransactionId - " & response.TransactionId)
                        Else
                            ApplicationLog.WriteToLog("Exception on writing log - 1048")
                        End If
                        ' Only approved sales are recorded. Declines and errors leave the online
                        ' service untouched and reach the caller only through the response.
                        If response.ChargeResult = ChargeResult.Approved Then
                            Dim ds As New DataSet
                            Dim dt As DataTable = New DataTable
                            Dim dr As DataRow
                            ' createResponsetablestructure adds 13 unnamed columns to dt in place,
                            ' so the row is filled by position. The columns are database, company,
                            ' gateway transaction ID, timestamp, an empty column, amount, holder,
                            ' customer name, reference text, transaction mode, user, auth code and
                            ' transaction type.
                            createResponsetablestructure(dt)
                            dr = dt.NewRow()
                            dr(0) = request.dbName.ToString
                            dr(1) = request.companyid.ToString
                            dr(2) = response.TransactionId.ToString()
                            dr(3) = DateTime.Now
                            dr(4) = String.Empty
                            dr(5) = request.Amount.ToString
                            dr(6) = Me.CardHolderName.ToString
                            dr(7) = request.customername.ToString
                            ' The reference text joins the expiry-derived Transactionnumber, the
                            ' gateway ID and the truncated card. For example, it reads "0r527
                            ' 3000123 X111", with r the random text and X the type letter.
                            dr(8) = Transactionnumber & " " & response.TransactionId.ToString() & " " & truncCrtcardnumber2
                            dr(9) = ValidationProcess.CCTxnMode.ToString()
                            dr(10) = ValidationProcess.username.ToString()
                            dr(11) = response.AuthorizationCode.ToString()
                            dr(12) = GatewayTxnType.Sale.ToString()
                            dt.Rows.Add(dr)
                            ds.Tables.Add(dt)
                            ' RecordTransaction reports failure only by returning False, which
                            ' this branch does not check, so the caller still sees the approved
                            ' charge.
                            RecordTransaction(ds)
                        End If
                    Catch ex As Exception
                        ApplicationLog.WriteToLog("Exception on USAePay Credit card Sale transaction (Creditcard - 1108)")
                        ApplicationLog.WriteToLog(LogType.Error, ex.Message & ex.StackTrace)
                        ' ErrorMessage overwrites the response with Error and empty IDs. This
                        ' applies to any exception in the Try, including one raised while building
                        ' the recorded row after the gateway approved.
                        ErrorMessage(response, ex)
                    End Try
                Else
                    ApplicationLog.WriteToLog("TRCValue = True")
                    ApplicationLog.WriteToLog(LogType.Info, "TRCValue contains value = " & TRCValue & "")
                    Dim truncCardnum As String
                    ' The result only feeds the log and oldtrcvalue, so a missing prefix or suffix
                    ' just yields an empty string here.
                    If Not request.prefix Is Nothing And Not request.suffix Is Nothing Then
                        truncCardnum = request.prefix.ToString() + " " + TRC + " " & request.suffix.ToString()
                    Else
                        truncCardnum = String.Empty
                    End If
                    ' Only credentials, amount, tax, invoice, description, receipt, PO and
                    ' customer fields are set for the token sale. The token itself is passed to
                    ' QuickSale.
                    _usaePay.SourceKey = _paymentComponent.LoginID.ToString
                    _usaePay.Pin = _paymentComponent.PasswordID.ToString
                    _usaePay.Invoice = Me.InvoiceNumber.ToString
                    _usaePay.Amount = request.Amount.ToString
                    _usaePay.Tax = request.SaleTaxAmount.ToString
                    _usaePay.Description = Me.Description.ToString
                    _usaePay.CustReceipt = False
                    _usaePay.CustEmail = Me.PayerEMail.ToString()
                    _usaePay.PoNum = request.PoNum.ToString
                    _usaePay.CustID = Me.PayerID.ToString
                    Try
                        Dim jsonRequest As String = Newtonsoft.Json.JsonConvert.SerializeObject(request)
                        ApplicationLog.WriteToLog("payment request : " & jsonRequest & "")
                    Catch ex As Exception
                        ApplicationLog.WriteToLog("unable to get payment request string")
                    End Try
                    Try
                        ApplicationLog.WriteToLog(LogType.Info, "USAePay PayGuard Sale transaction with TRC Value. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & Me.PayerID.ToString() & ". PayGuard: " & truncCardnum & ". Amount: " & request.Amount.ToString() & ". TRCValue: " & TRCValue & "")

                        Try
                            Dim jsonRequestObj As String = Newtonsoft.Json.JsonConvert.SerializeObject(New With {.Invoice = _usaePay.Invoice, .Amount = _usaePay.Amount, .CustID = _usaePay.CustID, .PoNum = _usaePay.PoNum})
                            ApplicationLog.WriteToLog("usaepay request object : " & jsonRequestObj & "")
                        Catch ex As Exception
                            ApplicationLog.WriteToLog("unable to get usaepay request object string")
                        End Try
                        ApplicationLog.WriteToLog(String.Format("TRC = {0}", TRC))
                        Dim oldtrcvalue As String = truncCardnum
                        ApplicationLog.WriteToLog(String.Format("oldtrcvalue = {0}", oldtrcvalue))
                        ApplicationLog.WriteToLog("PayGuard QuickSale started")
                        ' QuickSale charges the stored TRC token; this branch sets no card number,
                        ' expiry or CVV.
                        _usaePay.QuickSale(TRC)
                        ApplicationLog.WriteToLog("PayGuard QuickSale completed")
                        ApplicationLog.WriteToLog("PayGuard showResult started")
                        ' Passing TRC lets showResult use the token as the transaction ID when the
                        ' gateway returns no reference number.
                        showResult(_usaePay, response, TRC)
                        ApplicationLog.WriteToLog("PayGuard showResult completed")


                        Try
                            Dim jsonResponseObj As String = Newtonsoft.Json.JsonConvert.SerializeObject(response)
                            ApplicationLog.WriteToLog("usaepay response object : " & jsonResponseObj & "")
                        Catch ex As Exception
                            ApplicationLog.WriteToLog("unable to get usaepay response object string")
                        End Try
                        Dim newtrcvalue As String
                        ' When prefix compares equal to Nothing, the two-part form is used:
                        ' transaction ID "3000123" and suffix "S" give "3000123 S", and prefix "P"
                        ' gives "P 3000123 S". A Nothing suffix throws here, and the catch turns
                        ' the response into Error.
                        If request.prefix = Nothing Then
                            newtrcvalue = response.TransactionId.ToString() + " " + request.suffix.ToString()
                        Else
                            newtrcvalue = request.prefix.ToString() + " " + response.TransactionId.ToString() + " " + request.suffix.ToString()
                        End If

                        ApplicationLog.WriteToLog(String.Format("newtrcvalue = {0}", newtrcvalue))
                        ApplicationLog.WriteToLog(String.Format("response.ChargeResult = {0}", response.ChargeResult))
                        ApplicationLog.WriteToLog(String.Format("newtrcvalue = {0}", newtrcvalue))
                        ApplicationLog.WriteToLog(String.Format("ValidationProcess.username.ToString() = {0}", ValidationProcess.username.ToString()))
                        ApplicationLog.WriteToLog(String.Format("ValidationProcess.staticIP.ToString() = {0}", ValidationProcess.staticIP.ToString()))
                        ApplicationLog.WriteToLog(String.Format("ValidationProcess.serverIP.ToString() = {0}", ValidationProcess.serverIP.ToString()))
                        ' The recorded row stores "PayGuard-" plus the token in the holder column
                        ' and the rebuilt newtrcvalue as its reference text.
                        If response.ChargeResult = ChargeResult.Approved Then
                            Dim ds As New DataSet
                            Dim dt As DataTable = New DataTable
                            Dim dr As DataRow
                            createResponsetablestructure(dt)

                            ApplicationLog.WriteToLog("PayGuard preparing data table to save sale started")
                            dr = dt.NewRow()
                            dr(0) = request.dbName.ToString
                            dr(1) = request.companyid.ToString
                            dr(2) = response.TransactionId.ToString()
                            dr(3) = DateTime.Now
                            dr(4) = String.Empty
                            dr(5) = request.Amount.ToString
                            dr(6) = "PayGuard-" & TRC
                            dr(7) = request.customername.ToString
                            dr(8) = newtrcvalue
                            dr(9) = ValidationProcess.CCTxnMode.ToString()
                            dr(10) = ValidationProcess.username.ToString()
                            dr(11) = response.AuthorizationCode.ToString()
                            dr(12) = GatewayTxnType.Sale.ToString()
                            ApplicationLog.WriteToLog("PayGuard preparing data table to save sale completed")
                            dt.Rows.Add(dr)
                            ApplicationLog.WriteToLog("PayGuard row added")
                            ds.Tables.Add(dt)
                            ApplicationLog.WriteToLog("PayGuard table added")
                            RecordTransaction(ds)
                        End If
                    Catch ex As Exception
                        ApplicationLog.WriteToLog("Exception on USAePay Credit card Quick Sale transaction (Creditcard - 1194)")
                        ApplicationLog.WriteToLog(LogType.Error, ex.Message & ex.StackTrace)
                        ErrorMessage(response, ex)
                    End Try
                End If
            ' E-check sales go through the SOAP service rather than the API object's sale call.
            Case PaymentMode.ECheck
                ApplicationLog.WriteToLog("Payment mode ECheck")
                If Not TRCValue Then
                    ApplicationLog.WriteToLog("TRCValue = False")
                    ' Keeps the last three account digits prefixed with E, so "000123456" gives
                    ' "E456". An account number shorter than three characters throws before the
                    ' Try.
                    Dim ipCAchsub As String = BankAccountNumber.Substring(BankAccountNumber.Length - 3, 3)
                    Dim truncachnumber2 As String = "E" + ipCAchsub
                    _usaePay.SourceKey = _paymentComponent.LoginID.ToString
                    _usaePay.CardHolder = String.Empty
                    _usaePay.Pin = _paymentComponent.PasswordID.ToString
                    _usaePay.Invoice = Me.InvoiceNumber.ToString
                    _usaePay.CustID = Me.PayerID.ToString
                    _usaePay.BillingFirstName = Me.PayerID.ToString
                    _usaePay.BillingPhone = Me.PayerPhone.ToString
                    _usaePay.CheckRouting = Me.BARoutingNumber.ToString
                    _usaePay.CheckAccount = Me.BankAccountNumber.ToString
                    _usaePay.Description = Me.Description.ToString
                    _usaePay.SSN = Me.SSN.ToString
                    _usaePay.DLnum = Me.DLNumber.ToString
                    _usaePay.DLstate = Me.DLState.ToString
                    _usaePay.Amount = request.Amount.ToString
                    _usaePay.Tax = request.SaleTaxAmount.ToString
                    _usaePay.CustReceipt = False
                    _usaePay.CustEmail = Me.PayerEMail.ToString()
                    _usaePay.PoNum = request.PoNum

                    ' A fresh SOAP client and a freshly hashed token are built for every e-check
                    ' call. getToken reads the same source key and pin as the API object.
                    Dim soapclient As UsaepaySoap.usaepayService = getClient()
                    Dim UsaepayToken As UsaepaySoap.ueSecurityToken = getToken()
                    Dim tranobject As New UsaepaySoap.TransactionRequestObject()
                    tranobject.Details = New UsaepaySoap.TransactionDetail
                    Dim eCheckData As New UsaepaySoap.CheckData()
                    eCheckData.Account = Me.BankAccountNumber.ToString
                    eCheckData.Routing = Me.BARoutingNumber.ToString
                    eCheckData.CheckNumber = Me.CheckNumber
                    eCheckData.DriversLicense = Me.DLNumber.ToString
                    eCheckData.DriversLicenseState = Me.DLState.ToString
                    ' GetRecordType maps the stored digit text to a three-letter code; any other
                    ' value, including empty, yields Nothing.
                    eCheckData.RecordType = GetRecordType(Me.RecordType)
                    eCheckData.SSN = Me.SSN.ToString
                    tranobject.AccountHolder = Me.PayerID.ToString
                    tranobject.CheckData = eCheckData
                    tranobject.Command = "check"
                    ' AmountSpecified is the XmlSerializer companion flag; unless it is True, the
                    ' Amount value is left out of the SOAP message.
                    tranobject.Details.AmountSpecified = True
                    tranobject.CustomerID = Me.PayerID.ToString
                    tranobject.Details.Amount = request.Amount.ToString
                    tranobject.Details.Invoice = Me.InvoiceNumber.ToString
                    tranobject.Details.Description = Me.Description.ToString
                    tranobject.Details.Tax = request.SaleTaxAmount.ToString
                    Try
                        ApplicationLog.WriteToLog(LogType.Info, "USAePay E-Check Sale transaction. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & Me.PayerID.ToString() & ". Acc #: " & truncachnumber2 & ". Amount: " & request.Amount.ToString())
                        Dim TranResponse As UsaepaySoap.TransactionResponse = soapclient.runTransaction(UsaepayToken, tranobject)
                        ApplicationLog.WriteToLog(LogType.Info, "USAePay E-Check Sale transaction completed. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & Me.PayerID.ToString() & ". Acc #: " & truncachnumber2 & ". Amount: " & request.Amount.ToString())
                        ' The SOAP result is compared with the enum name text, so only a Result
                        ' equal to "Approved" counts. Anything else is treated as a decline, and
                        ' its Error text is copied.
                        If TranResponse.Result = ChargeResult.Approved.ToString() Then

                            Dim ds As New DataSet
                            Dim dt As DataTable = New DataTable
                            Dim dr As DataRow
                            createResponsetablestructure(dt)
                            ' This path fills the response itself instead of calling
                            ' showResultForSoap.
                            response.AuthorizationCode = TranResponse.AuthCode.ToString()
                            response.TransactionId = TranResponse.RefNum.ToString()
                            response.ChargeResult = ChargeResult.Approved
                            dr = dt.NewRow()
                            dr(0) = request.dbName.ToString
                            dr(1) = request.companyid.ToString
                            dr(2) = TranResponse.RefNum.ToString()
                            dr(3) = DateTime.Now
                            dr(4) = String.Empty
                            dr(5) = request.Amount.ToString
                            ' The holder column receives the full bank account number here, while
                            ' the reference text carries only the truncated E-number.
                            dr(6) = Me.BankAccountNumber.ToString()
                            dr(7) = request.customername.ToString
                            dr(8) = TranResponse.RefNum.ToString() & " " & truncachnumber2
                            dr(9) = ValidationProcess.AchTxnMode.ToString()
                            dr(10) = ValidationProcess.username.ToString()
                            dr(11) = TranResponse.AuthCode.ToString()
                            dr(12) = GatewayTxnType.Sale.ToString()
                            dt.Rows.Add(dr)
                            ds.Tables.Add(dt)
                            ' Here a failed upload is followed by logging the whole gateway
                            ' response, so the approved transaction can still be traced from the
                            ' log.
                            If Not RecordTransaction(ds) Then
                                Dim jsonTxnX As String = Newtonsoft.Json.JsonConvert.SerializeObject(TranResponse)
                                ApplicationLog.WriteToLog("E-Check Exception: " & jsonTxnX & "")
                            End If

                        Else
                            response.ChargeResult = ChargeResult.Declined
                            response.ErrorMsg = TranResponse.[Error]

                            Dim jsonTxn As String = Newtonsoft.Json.JsonConvert.SerializeObject(TranResponse)
                            ApplicationLog.WriteToLog("E-Check Declined: Response: " & jsonTxn & "")
                            ' The declined-path log masks the source key and serializes only
                            ' command, customer ID and details, leaving the check data out.
                            jsonTxn = MaskValue(UsaepayToken.SourceKey)
                            ApplicationLog.WriteToLog("E-Check Declined: Token: " & jsonTxn & "")
                            jsonTxn = Newtonsoft.Json.JsonConvert.SerializeObject(New With {.Command = tranobject.Command, .CustomerID = tranobject.CustomerID, .Details = tranobject.Details})
                            ApplicationLog.WriteToLog("E-Check Declined: tran: " & jsonTxn & "")
                        End If
                    Catch ex As Exception
                        ApplicationLog.WriteToLog("Exception on USAePay E-Check Sale transaction (E-Check - 1311)")
                        ApplicationLog.WriteToLog(LogType.Error, ex.Message & ex.StackTrace)
                        ErrorMessage(response, ex)
                    End Try
                Else
                    ApplicationLog.WriteToLog("TRCValue = True")
                    ApplicationLog.WriteToLog(LogType.Info, "TRCValue contains value = " & TRCValue & "")

                    ' E-check token sales use SOAP runQuickSale, while card token sales use the
                    ' API object's QuickSale.
                    Dim _soapclient As UsaepaySoap.usaepayService = getClient()
                    Dim _UsaepayToken As UsaepaySoap.ueSecurityToken = getToken()
                    Dim TransactionDetail As New UsaepaySoap.TransactionDetail()
                    TransactionDetail.Invoice = Me.InvoiceNumber.ToString
                    TransactionDetail.Amount = request.Amount.ToString
                    TransactionDetail.Tax = request.SaleTaxAmount.ToString
                    TransactionDetail.AmountSpecified = True
                    TransactionDetail.Description = Me.Description.ToString
                    TransactionDetail.PONum = request.PoNum.ToString
                    Dim _tranResponse As USAePay.UsaepaySoap.TransactionResponse = Nothing
                    Try
                        ApplicationLog.WriteToLog(LogType.Info, "USAePay PayGuard Sale transaction. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & Me.PayerID.ToString() & ". PayGuard: " & TRC & " " & request.suffix.ToString() & ". Amount: " & request.Amount.ToString())
                        ' runQuickSale charges the stored token through SOAP with the detail built
                        ' above; the last argument is passed as False.
                        _tranResponse = _soapclient.runQuickSale(_UsaepayToken, TRC, TransactionDetail, False)
                        ApplicationLog.WriteToLog(LogType.Info, "USAePay PayGuard Sale transaction completed. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & Me.PayerID.ToString() & ". PayGuard: " & TRC & " " & request.suffix.ToString() & ". Amount: " & request.Amount.ToString())
                        showResultForSoap(_tranResponse, response)
                        If response.ChargeResult = ChargeResult.Approved Then

                            Dim ds As New DataSet
                            Dim dt As DataTable = New DataTable
                            Dim dr As DataRow
                            createResponsetablestructure(dt)
                            dr = dt.NewRow()
                            dr(0) = request.dbName.ToString
                            dr(1) = request.companyid.ToString
                            dr(2) = response.TransactionId.ToString()
                            dr(3) = DateTime.Now
                            dr(4) = String.Empty
                            dr(5) = request.Amount.ToString
                            dr(6) = "PayGuard-" & TRC
                            dr(7) = request.customername.ToString
                            ' The reference text is the transaction ID and suffix only.
                            ' request.suffix must not be Nothing, both here and in the log lines
                            ' above.
                            dr(8) = response.TransactionId.ToString() & " " & request.suffix.ToString()
                            dr(9) = ValidationProcess.AchTxnMode.ToString()
                            dr(10) = ValidationProcess.username.ToString()
                            dr(11) = response.AuthorizationCode.ToString()
                            dr(12) = GatewayTxnType.Sale.ToString()
                            dt.Rows.Add(dr)
                            ds.Tables.Add(dt)
                            RecordTransaction(ds)
                        End If
                    Catch ex As Exception
                        ApplicationLog.WriteToLog("Exception on USAePay PayGuard Sale transaction (PayGuard - 1386)")
                        ApplicationLog.WriteToLog(LogType.Error, ex.Message & ex.StackTrace)
                        ErrorMessage(response, ex)
                    End Try

                End If
        End Select

        Return response
    End Function
    ''' <summary>
    ''' Adds 13 unnamed columns to the passed table and returns the same table. DataTable names them
    ''' Column1 to Column13, but every caller fills rows by index, so the column order is what the
    ''' online service receives. On an exception it logs and returns Nothing, leaving any columns
    ''' added so far in place.
    ''' </summary>
    Public Function createResponsetablestructure(ByVal tablestructure As DataTable) As DataTable
        Try
            Dim dataColumn As New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#0 
            dataColumn = New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#1
            dataColumn = New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#2
            dataColumn = New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#3
            dataColumn = New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#4
            dataColumn = New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#5
            dataColumn = New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#6
            dataColumn = New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#7
            dataColumn = New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#8
            dataColumn = New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#9
            dataColumn = New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#10
            dataColumn = New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#11
            dataColumn = New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#12
            Return tablestructure
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.[Error], ex.Message & ex.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Four-column variant built the same way; DataTable names its columns Column1 to Column4.
    ''' </summary>
    Public Function createResponsetablestructureForMultiPayguard(ByVal tablestructure As DataTable) As DataTable
        Try
            Dim dataColumn As New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#0 
            dataColumn = New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#1
            dataColumn = New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#2
            dataColumn = New DataColumn()
            tablestructure.Columns.Add(dataColumn) '#3
            Return tablestructure
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.[Error], ex.Message & ex.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Two-argument form for the non-token paths. It forwards Nothing as TRC, so the transaction ID
    ''' comes only from ResultRefNum. Neither overload sets a return value, so both return Nothing.
    ''' </summary>
    Private Function showResult(_usaepay As USAePayAPI.USAePay, ByRef response As PaymentResponse) As String
        showResult(_usaepay, response, Nothing)
    End Function
    ''' <summary>
    ''' Maps the API object's one-letter ResultCode into the response: "A" is approved, "D"
    ''' declined, "E" error, and any other code, including Nothing, also error. Only approval keeps
    ''' an auth code and transaction ID; every other outcome clears both to empty and copies
    ''' ErrorMesg.
    ''' </summary>
    Private Function showResult(_usaepay As USAePayAPI.USAePay, ByRef response As PaymentResponse, Optional TRC As String = Nothing) As String
        ApplicationLog.WriteToLog("showResult starts")
        Try
            ' The raw result fields are logged first inside their own Try, so the mapping still
            ' runs if serialization fails.
            Dim json As String = Newtonsoft.Json.JsonConvert.SerializeObject(New With {.ResultCode = _usaepay.ResultCode, .AuthCode = _usaepay.AuthCode, .ResultRefNum = _usaepay.ResultRefNum, .AvsResult = _usaepay.AvsResult, .Cvv2Result = _usaepay.Cvv2Result, .ErrorCode = _usaepay.ErrorCode, .ErrorMesg = _usaepay.ErrorMesg})
            ApplicationLog.WriteToLog("usaepay response : " & json & "")
        Catch ex As Exception
            ApplicationLog.WriteToLog("unable to get usaepay response string")
        End Try

        ApplicationLog.WriteToLog("ResultCode = " & _usaepay.ResultCode)
        If _usaepay.ResultCode = "A" Then
            ApplicationLog.WriteToLog(LogType.Info, "Transaction approved. Auth Code: " & _usaepay.AuthCode & ". Ref Num: " & _usaepay.ResultRefNum & ". AVS: " & _usaepay.AvsResult & ". CVV: " & _usaepay.Cvv2Result)
            response.ChargeResult = ChargeResult.Approved
            ' With a TRC, the token stands in for the transaction ID when ResultRefNum is Nothing.
            ' For example, an approved QuickSale with no reference number records the token itself
            ' as TransactionId, while an empty but non-null reference is used as is.
            If TRC IsNot Nothing Then
                ApplicationLog.WriteToLog("Has TRC in Param = " & TRC)
                If _usaepay.ResultRefNum IsNot Nothing Then
                    ApplicationLog.WriteToLog("Has ResultRefNum in usaepay reference = " & _usaepay.ResultRefNum)
                    response.TransactionId = _usaepay.ResultRefNum
                Else
                    ApplicationLog.WriteToLog("Not having ResultRefNum in usaepay, so using TRC as ResultRefNum = " & TRC)
                    response.TransactionId = TRC
                End If
            Else
                response.TransactionId = _usaepay.ResultRefNum
            End If
            response.AuthorizationCode = _usaepay.AuthCode
            response.AVSResult = _usaepay.AvsResult
            response.ErrorMsg = String.Empty

            ApplicationLog.WriteToLog("TransactionId = " & response.TransactionId)
            ApplicationLog.WriteToLog("AuthorizationCode = " & response.AuthorizationCode)
        ElseIf _usaepay.ResultCode = "D" Then
            ApplicationLog.WriteToLog(LogType.Info, "Transaction Declined. Error Number: " & _usaepay.ErrorCode & ". Error Msg: " & _usaepay.ErrorMesg & ". Ref Num: " & _usaepay.ResultRefNum)
            response.ChargeResult = ChargeResult.Declined
            response.TransactionId = String.Empty
            response.AuthorizationCode = String.Empty
            response.AVSResult = _usaepay.AvsResult
            response.ErrorMsg = _usaepay.ErrorMesg
        ElseIf _usaepay.ResultCode = "E" Then
            ApplicationLog.WriteToLog(LogType.Info, "Transaction Error. Error Number: " & _usaepay.ErrorCode & ". Error Msg: " & _usaepay.ErrorMesg & ". Ref Num: " & _usaepay.ResultRefNum)
            response.ChargeResult = ChargeResult.Error
            response.TransactionId = String.Empty
            response.AuthorizationCode = String.Empty
            response.AVSResult = _usaepay.AvsResult
            response.ErrorMsg = _usaepay.ErrorMesg
        Else
            ApplicationLog.WriteToLog(LogType.Info, "Transaction Error. Error Number: " & _usaepay.ErrorCode & ". Error Msg: " & _usaepay.ErrorMesg & ". Ref Num: " & _usaepay.ResultRefNum)
            response.ChargeResult = ChargeResult.Error
            response.TransactionId = String.Empty
            response.AuthorizationCode = String.Empty
            response.AVSResult = String.Empty
            response.ErrorMsg = _usaepay.ErrorMesg
        End If
    End Function


    ''' <summary>
    ''' Turns a caught exception into an Error response with empty IDs and the exception message;
    ''' AVSResult keeps whatever value it had.
    ''' </summary>
    Private Sub ErrorMessage(ByRef response As PaymentResponse, ex As Exception)
        response.ChargeResult = ChargeResult.[Error]
        response.TransactionId = String.Empty
        response.AuthorizationCode = String.Empty
        response.ErrorMsg = ex.Message
    End Sub

    ' Records an approved transaction with the online service. A failed upload is logged and
    ' False returned; it is not thrown, so the approved charge is still reported as approved.
    Private Function RecordTransaction(ds As DataSet) As Boolean
        Try
            ' The timestamp comes from the server through the online service's query rather than
            ' the local clock. That call and the insert share this Try, so either failure returns
            ' False.
            Dim DbDate As String = onlineservice.GateCurrentDateFromServer(QRY_FETCHCURRENTSERVERTIME)
            ' The parameter order is date, insert action name, user, static IP and server IP;
            ' VoidTransaction builds the same array for its own insert.
            Dim param As String() = {DbDate, Actions.Insert.ToString(), ValidationProcess.username.ToString(), ValidationProcess.staticIP.ToString(), ValidationProcess.serverIP.ToString()}
            onlineservice.InsertsalesDetailsforcompany(ds, param)
            Return True
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.Error, ex.Message & ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Keeps the last four characters and stars the rest, so "1234567890" becomes "******7890".
    ''' Values of four characters or fewer are fully starred, such as "123" to "***", and Nothing or
    ''' empty is returned unchanged.
    ''' </summary>
    Private Shared Function MaskValue(value As String) As String
        If String.IsNullOrEmpty(value) Then Return value
        If value.Length <= 4 Then Return New String("*"c, value.Length)
        Return New String("*"c, value.Length - 4) & value.Substring(value.Length - 4)
    End Function

    ''' <summary>
    ''' Refund counterpart of Process. It looks up the PO number and tax on the credit memo for the
    ''' invoice number, then branches on payment mode and TRCValue. Approved refunds are recorded
    ''' with the amount negated and the Credit transaction type. Unlike the other branches, the
    ''' keyed-card branch rethrows exceptions instead of returning an Error response.
    ''' </summary>
    Private Function RefundProcess(ByVal transactionType As String, ByVal request As BRILAVAN.CommonClasses.PaymentRequest, erpDataMgr As BRILAVAN.CommonClasses.ERPDataManager) As BRILAVAN.CommonClasses.PaymentResponse
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls

        Dim response As New PaymentResponse With {.AuthorizationCode = String.Empty, .TransactionId = String.Empty}
        ApplicationLog.WriteToLog(LogType.Info, "Refund started. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & request.customername.ToString() & ". Amount: " & request.Amount.ToString())
        If Not _paymentComponent.LoginID Is Nothing Then
            ApplicationLog.WriteToLog(LogType.Info, "USAePay Source Key - " & MaskValue(_paymentComponent.LoginID.ToString()))
        End If

        ' Same rule as in Process: the credit memo is consulted only when PoNum is Nothing, and
        ' PoNum becomes empty first so later ToString calls on it do not fail.
        If request.PoNum Is Nothing Then
            request.PoNum = ""
            If (Not Me.InvoiceNumber Is Nothing And Not String.IsNullOrEmpty(Me.InvoiceNumber)) Then
                Dim creditMemo As Interop.QBFC8.ICreditMemoRet = erpDataMgr.GetCreditMemoGivenRefNo(Me.InvoiceNumber)
                If creditMemo IsNot Nothing Then
                    If Not creditMemo.PONumber Is Nothing Then
                        request.PoNum = creditMemo.PONumber.GetValue().ToString()
                    End If

                    If Not creditMemo.SalesTaxTotal Is Nothing Then
                        request.SaleTaxAmount = CDbl(CDec(creditMemo.SalesTaxTotal.GetValue()).ToString("N2"))
                    End If
                End If
            End If
        End If
        ' Branches on the backing field, the same value Process reads through the PaymentMode
        ' property.
        Select Case paymentModeVal
            Case PaymentMode.Credit, PaymentMode.CreditCard ' the forms (008) name the card mode CreditCard
                If Not TRCValue Then
                    ApplicationLog.WriteToLog(LogType.Info, "Refund started for credit card TRCValue false. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & request.customername.ToString() & ". Amount: " & request.Amount.ToString())
                    Dim chartype As String
                    Dim ipCreditcardsub As String
                    Dim truncCrtcardnumber2 As String
                    Dim ipCExpVal As String
                    Dim ipCExpmm As String
                    Dim ipCExpMonthYear As String
                    Dim ipCExpcodesecond As String
                    Dim loginGUID As String
                    Dim Transactionnumber As String

                    ' Same expiry derivation as in Process: "2027" gives "27", a one-digit month
                    ' is padded and written back to ExpMonth, and Transactionnumber is month
                    ' digit, random text, month digit, then year digits.
                    ipCExpVal = ExpYear.Length
                    ipCExpmm = ExpMonth.ToString()
                    If ipCExpVal > 2 Then
                        ipCExpcodesecond = ExpYear.ToString.Substring(ipCExpVal - 2, 2).ToString
                    Else
                        ipCExpcodesecond = ExpYear
                    End If
                    loginGUID = ValidationProcess.RandomString(1, True)
                    If ExpMonth.Length < 2 Then
                        ExpMonth = "0" + ExpMonth
                    End If
                    If ExpMonth > 0 Then
                        ipCExpMonthYear = ExpMonth.Substring(0, 1).ToString() + loginGUID + ExpMonth.Substring(1, 1).ToString
                    End If
                    Transactionnumber = ipCExpMonthYear + ipCExpcodesecond
                    If Not CreditCardType Is Nothing Then
                        chartype = ValidationProcess.GetPaymentTypeLetter(creditCardTypeVal.ToString())
                    End If
                    ipCreditcardsub = CreditCardNumber.Substring(CreditCardNumber.Length - 3, 3)
                    truncCrtcardnumber2 = chartype + ipCreditcardsub
                    _usaePay.SourceKey = _paymentComponent.LoginID.ToString
                    _usaePay.Pin = _paymentComponent.PasswordID.ToString
                    _usaePay.Invoice = Me.InvoiceNumber.ToString
                    _usaePay.Amount = request.Amount.ToString
                    _usaePay.Tax = request.SaleTaxAmount.ToString
                    _usaePay.Description = Me.Description.ToString
                    _usaePay.CardHolder = Me.CardHolderName.ToString
                    _usaePay.CardNumber = CreditCardNumber.ToString
                    _usaePay.CardExp = ExpMonth.ToString + ExpYear.ToString
                    _usaePay.Cvv2 = CreditCardVerificationNumber.ToString
                    _usaePay.AvsStreet = PayerStreet1.ToString
                    _usaePay.AvsZip = PayerPostalCode.ToString()
                    ' Unlike sales, CustReceipt follows IsPayerEMailRequired here, so the caller
                    ' controls it through that property.
                    _usaePay.CustReceipt = Me.IsPayerEMailRequired
                    _usaePay.CustEmail = Me.PayerEMail.ToString()
                    If SwipedData.ToString <> String.Empty Then
                        _usaePay.MagStripe = Me.SwipedData.ToString
                        _usaePay.CardPresent = Me.cardPresentVal
                    End If
                    _usaePay.PoNum = request.PoNum.ToString
                    _usaePay.IgnoreDupe = True
                    Try
                        ApplicationLog.WriteToLog(LogType.Info, "USAePay Credit card Refund transaction. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & request.customername.ToString() & ". Card #: " & truncCrtcardnumber2 & ". Amount: " & request.Amount.ToString())
                        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls
                        ' Credit refunds the keyed or swiped card; showResult reads the outcome
                        ' back as it does for a sale.
                        _usaePay.Credit()
                        showResult(_usaePay, response)

                        If response.ChargeResult = ChargeResult.Approved Then
                            Dim ds As New DataSet
                            Dim dt As DataTable = New DataTable
                            Dim dr As DataRow
                            createResponsetablestructure(dt)
                            dr = dt.NewRow()
                            dr(0) = request.dbName.ToString
                            dr(1) = request.companyid.ToString
                            dr(2) = response.TransactionId.ToString()
                            dr(3) = DateTime.Now
                            dr(4) = String.Empty
                            ' The amount is stored as text with a leading minus, so an amount
                            ' whose text is "25.5" is recorded as "-25.5".
                            dr(5) = "-" + request.Amount.ToString
                            dr(6) = Me.CardHolderName.ToString
                            dr(7) = request.customername.ToString
                            dr(8) = Transactionnumber & " " & response.TransactionId.ToString() & " " & truncCrtcardnumber2
                            dr(9) = ValidationProcess.CCTxnMode.ToString()
                            dr(10) = ValidationProcess.username.ToString()
                            dr(11) = response.AuthorizationCode.ToString()
                            dr(12) = GatewayTxnType.Credit.ToString()
                            dt.Rows.Add(dr)
                            ds.Tables.Add(dt)
                            RecordTransaction(ds)
                        End If
                    Catch ex As Exception
                        ' Rethrowing sends the exception out of Refund, so callers must handle it
                        ' for this branch rather than inspect the response.
                        Throw ex
                    End Try
                Else
                    ' Card token refunds skip the expiry and card-number derivations entirely; the
                    ' token alone identifies the card.
                    ApplicationLog.WriteToLog(LogType.Info, "Refund started for credit card TRCValue true. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & request.customername.ToString() & ". Amount: " & request.Amount.ToString())
                    Dim _soapclient As UsaepaySoap.usaepayService = getClient()
                    Dim _UsaepayToken As UsaepaySoap.ueSecurityToken = getToken()
                    Dim TransactionDetail As New UsaepaySoap.TransactionDetail()
                    TransactionDetail.Invoice = Me.InvoiceNumber.ToString
                    TransactionDetail.Amount = request.Amount.ToString
                    TransactionDetail.Tax = request.SaleTaxAmount.ToString
                    TransactionDetail.AmountSpecified = True
                    TransactionDetail.Description = Me.Description.ToString
                    ' PONum is assigned without ToString. After the lookup above, it is at least
                    ' empty whenever the caller supplied Nothing.
                    TransactionDetail.PONum = request.PoNum
                    Dim _tranResponse As USAePay.UsaepaySoap.TransactionResponse = Nothing

                    Try
                        ApplicationLog.WriteToLog(LogType.Info, "USAePay PayGuard Refund transaction. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & request.customername.ToString() & ". PayGuard: " & TRC & " " & request.suffix.ToString() & ". Amount: " & request.Amount.ToString())
                        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls
                        ' runQuickCredit refunds against the stored token through SOAP, so no card
                        ' data is needed.
                        _tranResponse = _soapclient.runQuickCredit(_UsaepayToken, TRC, TransactionDetail)
                        showResultForSoap(_tranResponse, response)
                        If response.ChargeResult = ChargeResult.Approved Then


                            Dim ds As New DataSet
                            Dim dt As DataTable = New DataTable
                            Dim dr As DataRow
                            createResponsetablestructure(dt)
                            dr = dt.NewRow()
                            dr(0) = request.dbName.ToString
                            dr(1) = request.companyid.ToString
                            dr(2) = response.TransactionId.ToString()
                            dr(3) = DateTime.Now
                            dr(4) = String.Empty
                            dr(5) = "-" + request.Amount.ToString
                            dr(6) = "PayGuard-" & TRC
                            dr(7) = request.customername.ToString
                            ' request.prefix and request.suffix must both be set here. If either
                            ' is Nothing, the catch below replaces the approved result with Error.
                            dr(8) = request.prefix.ToString() & " " & response.TransactionId.ToString() & " " & request.suffix.ToString()
                            dr(9) = ValidationProcess.CCTxnMode.ToString()
                            dr(10) = ValidationProcess.username.ToString()
                            dr(11) = response.AuthorizationCode.ToString()
                            dr(12) = GatewayTxnType.Credit.ToString()
                            dt.Rows.Add(dr)
                            ds.Tables.Add(dt)
                            RecordTransaction(ds)
                        End If
                    Catch ex As Exception
                        ApplicationLog.WriteToLog(LogType.Error, ex.Message & ex.StackTrace)
                        ErrorMessage(response, ex)
                    End Try
                End If
            ' E-check refunds without a token use the API object's eCheckCredit, whereas e-check
            ' sales use SOAP runTransaction.
            Case PaymentMode.ECheck
                If Not TRCValue Then
                    ApplicationLog.WriteToLog(LogType.Info, "Refund started for ECheck TRCValue false. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & request.customername.ToString() & ". Amount: " & request.Amount.ToString())
                    Dim ipCAchsub As String = BankAccountNumber.Substring(BankAccountNumber.Length - 3, 3)
                    Dim truncachnumber2 As String = "E" + ipCAchsub
                    _usaePay.SourceKey = _paymentComponent.LoginID.ToString
                    _usaePay.Pin = _paymentComponent.PasswordID.ToString
                    _usaePay.CustID = Me.PayerID.ToString
                    _usaePay.BillingFirstName = Me.PayerID.ToString
                    _usaePay.BillingPhone = Me.PayerPhone.ToString
                    _usaePay.CheckRouting = Me.BARoutingNumber.ToString
                    _usaePay.CheckAccount = Me.BankAccountNumber.ToString
                    _usaePay.Description = Me.Description.ToString
                    _usaePay.SSN = Me.SSN.ToString
                    _usaePay.DLnum = Me.DLNumber.ToString
                    _usaePay.DLstate = Me.DLState.ToString
                    _usaePay.Amount = request.Amount.ToString
                    _usaePay.Tax = request.SaleTaxAmount.ToString
                    ' As with card refunds, the customer receipt flag follows
                    ' IsPayerEMailRequired.
                    _usaePay.CustReceipt = Me.IsPayerEMailRequired
                    _usaePay.CustEmail = Me.PayerEMail.ToString()
                    _usaePay.Invoice = Me.InvoiceNumber.ToString
                    Try
                        ApplicationLog.WriteToLog(LogType.Info, "USAePay E-Check Sale transaction. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & request.customername.ToString() & ". Acc #: " & truncachnumber2 & ". Amount: " & request.Amount.ToString())
                        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls
                        _usaePay.eCheckCredit()
                        showResult(_usaePay, response)
                        If response.ChargeResult = ChargeResult.Approved Then
                            Dim ds As New DataSet
                            Dim dt As DataTable = New DataTable
                            Dim dr As DataRow
                            createResponsetablestructure(dt)
                            dr = dt.NewRow()
                            dr(0) = request.dbName.ToString
                            dr(1) = request.companyid.ToString
                            dr(2) = response.TransactionId.ToString()
                            dr(3) = DateTime.Now
                            dr(4) = String.Empty
                            dr(5) = "-" + request.Amount.ToString
                            dr(6) = Me.BankAccountNumber.ToString()
                            dr(7) = request.customername.ToString
                            ' The reference text is the transaction ID and the E-number, for
                            ' example "3000123 E456".
                            dr(8) = response.TransactionId.ToString() & " " & truncachnumber2
                            dr(9) = ValidationProcess.AchTxnMode.ToString()
                            dr(10) = ValidationProcess.username.ToString()
                            dr(11) = response.AuthorizationCode.ToString()
                            dr(12) = GatewayTxnType.Credit.ToString()
                            dt.Rows.Add(dr)
                            ds.Tables.Add(dt)
                            RecordTransaction(ds)
                        End If
                    Catch ex As Exception
                        ApplicationLog.WriteToLog(LogType.Error, ex.Message & ex.StackTrace)
                        ErrorMessage(response, ex)
                    End Try
                Else
                    ApplicationLog.WriteToLog(LogType.Info, "Refund started for ECheck TRCValue true. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & request.customername.ToString() & ". Amount: " & request.Amount.ToString())
                    ' Token-based e-check refunds share the SOAP runQuickCredit call with card
                    ' tokens. This detail carries no PO number, and the recorded row uses the ACH
                    ' transaction mode.
                    Dim _soapclient As UsaepaySoap.usaepayService = getClient()
                    Dim _UsaepayToken As UsaepaySoap.ueSecurityToken = getToken()
                    Dim TransactionDetail As New UsaepaySoap.TransactionDetail()
                    TransactionDetail.Invoice = Me.InvoiceNumber.ToString
                    TransactionDetail.Amount = request.Amount.ToString
                    TransactionDetail.Tax = request.SaleTaxAmount.ToString
                    TransactionDetail.AmountSpecified = True
                    TransactionDetail.Description = Me.Description.ToString
                    Dim _tranResponse As USAePay.UsaepaySoap.TransactionResponse = Nothing

                    Try
                        ApplicationLog.WriteToLog(LogType.Info, "USAePay PayGuard Refund transaction. Invoice #: " & Me.InvoiceNumber.ToString() & ". Customer Name: " & request.customername.ToString() & ". PayGuard: " & TRC & " " & request.suffix.ToString() & ". Amount: " & request.Amount.ToString())
                        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls
                        _tranResponse = _soapclient.runQuickCredit(_UsaepayToken, TRC, TransactionDetail)
                        showResultForSoap(_tranResponse, response)
                        If response.ChargeResult = ChargeResult.Approved Then

                            Dim ds As New DataSet
                            Dim dt As DataTable = New DataTable
                            Dim dr As DataRow
                            createResponsetablestructure(dt)
                            dr = dt.NewRow()
                            dr(0) = request.dbName.ToString
                            dr(1) = request.companyid.ToString
                            dr(2) = response.TransactionId.ToString()
                            dr(3) = DateTime.Now
                            dr(4) = String.Empty
                            dr(5) = "-" + request.Amount.ToString
                            dr(6) = "PayGuard-" & TRC
                            dr(7) = request.customername.ToString
                            dr(8) = response.TransactionId.ToString() & " " & request.suffix.ToString()
                            dr(9) = ValidationProcess.AchTxnMode.ToString()
                            dr(10) = ValidationProcess.username.ToString()
                            dr(11) = response.AuthorizationCode.ToString()
                            dr(12) = GatewayTxnType.Credit.ToString()
                            dt.Rows.Add(dr)
                            ds.Tables.Add(dt)
                            RecordTransaction(ds)
                        End If
                    Catch ex As Exception
                        ApplicationLog.WriteToLog(LogType.Error, ex.Message & ex.StackTrace)
                        ErrorMessage(response, ex)
                    End Try
                End If
        End Select
        Return response
    End Function

    ''' <summary>
    ''' Builds the security token for the UsaepaySoap client. The source key is sent as is, while
    ''' the pin only enters an MD5 hash of source key, seed and pin, with a new GUID as the seed
    ''' each time, so each token carries a different seed.
    ''' </summary>
    Private Function getToken() As UsaepaySoap.ueSecurityToken
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls
        Dim UsaepayToken As New UsaepaySoap.ueSecurityToken
        UsaepayToken.SourceKey = _paymentComponent.LoginID.ToString()
        Dim Pin As String = _paymentComponent.PasswordID.ToString()
        Dim PinH As New UsaepaySoap.ueHash
        PinH.Type = "md5"
        PinH.Seed = Guid.NewGuid().ToString()
        Dim hashKey As String = UsaepayToken.SourceKey + PinH.Seed + Pin
        PinH.HashValue = GenerateHashForSoap(hashKey)
        UsaepayToken.PinHash = PinH
        Return UsaepayToken
    End Function
    ''' <summary>
    ''' Hex-encodes the MD5 digest in lowercase, two digits per byte, giving 32 characters.
    ''' Encoding.Default makes the input bytes depend on the runtime's default encoding, which
    ''' matters only for non-ASCII characters in the key or pin.
    ''' </summary>
    Private Function GenerateHashForSoap(ByVal input As String) As String
        Dim mh As MD5 = MD5.Create()
        Dim hash As Byte() = mh.ComputeHash(System.Text.Encoding.Default.GetBytes(input))
        Dim stringBuilder As New System.Text.StringBuilder()
        For i As Integer = 0 To hash.Length - 1
            stringBuilder.Append(hash(i).ToString("x2"))
        Next
        Return stringBuilder.ToString()
    End Function

    ''' <summary>
    ''' Creates a new proxy on each call, using whatever endpoint the generated class defaults to;
    ''' nothing here sets its URL or timeout.
    ''' </summary>
    Private Shared Function getClient() As UsaepaySoap.usaepayService
        Dim newsclient As UsaepaySoap.usaepayService = New UsaepaySoap.usaepayService()
        Return newsclient
    End Function
    ''' <summary>
    ''' SOAP counterpart of showResult with the same code rules. The error text comes from the
    ''' response's Error field, and there is no TRC fallback for the transaction ID.
    ''' </summary>
    Private Sub showResultForSoap(_usaepay As UsaepaySoap.TransactionResponse, ByRef response As PaymentResponse)

        If _usaepay.ResultCode = "A" Then
            ApplicationLog.WriteToLog(LogType.Info, "Transaction approved. Auth Code: " & _usaepay.AuthCode & ". Ref Num: " & _usaepay.RefNum & ". AVS: " & _usaepay.AvsResult & ". CVV: " & _usaepay.CardCodeResult)
            response.ChargeResult = ChargeResult.Approved
            response.TransactionId = _usaepay.RefNum
            response.AuthorizationCode = _usaepay.AuthCode
            response.AVSResult = _usaepay.AvsResult
            response.ErrorMsg = String.Empty
        ElseIf _usaepay.ResultCode = "D" Then
            ApplicationLog.WriteToLog(LogType.Info, "Transaction Declined. Error Number: " & _usaepay.ErrorCode & ". Error Msg: " & _usaepay.[Error] & ". Ref Num: " & _usaepay.RefNum)
            response.ChargeResult = ChargeResult.Declined
            response.TransactionId = String.Empty
            response.AuthorizationCode = String.Empty
            response.AVSResult = _usaepay.AvsResult
            response.ErrorMsg = _usaepay.[Error]
        ElseIf _usaepay.ResultCode = "E" Then
            ApplicationLog.WriteToLog(LogType.Info, "Transaction Error. Error Number: " & _usaepay.ErrorCode & ". Error Msg: " & _usaepay.[Error] & ". Ref Num: " & _usaepay.RefNum)
            response.ChargeResult = ChargeResult.Error
            response.TransactionId = String.Empty
            response.AuthorizationCode = String.Empty
            response.AVSResult = _usaepay.AvsResult
            response.ErrorMsg = _usaepay.[Error]
        Else
            ApplicationLog.WriteToLog(LogType.Info, "Transaction Error. Error Number: " & _usaepay.ErrorCode & ". Error Msg: " & _usaepay.[Error] & ". Ref Num: " & _usaepay.RefNum)
            response.ChargeResult = ChargeResult.Error
            response.TransactionId = String.Empty
            response.AuthorizationCode = String.Empty
            response.AVSResult = String.Empty
            response.ErrorMsg = _usaepay.[Error]
        End If
    End Sub

#Region "Reconciliation"

    ''' <summary>
    ''' Returns settled transactions from the window as a ten-column string table. Three filters are
    ''' sent: created after fromDate, created before toDate, and status equal to "S". Both dates are
    ''' formatted as yyyy-MM-dd, so any time of day is dropped, and startIndex and EndIndex are
    ''' forwarded unchanged as paging arguments.
    ''' </summary>
    Public Function GetSettledTransactionsDataTable(fromDate As DateTime, toDate As DateTime, startIndex As String, EndIndex As String) As DataTable Implements IPayment.GetSettledTransactionsDataTable
        Dim resultDT As DataTable = SettledTransactionsTableDef()
        Dim dr As DataRow
        ' New SearchParam(2) {} allocates three elements, indexes 0 to 2, all of which are filled
        ' below.
        Dim searchParamList As USAePayAPI.com.usaepay.www.SearchParam() = New SearchParam(2) {}
        Dim usaepayServices As New USAePayAPI.com.usaepay.www.usaepayService()
        Dim searchresult As New USAePayAPI.com.usaepay.www.TransactionSearchResult()
        searchParamList(0) = New USAePayAPI.com.usaepay.www.SearchParam()
        searchParamList(0).Field = "Created"
        searchParamList(0).Type = "gt"
        searchParamList(0).Value = fromDate.ToString("yyyy-MM-dd")

        searchParamList(1) = New SearchParam()
        searchParamList(1).Field = "Created"
        searchParamList(1).Type = "lt"
        searchParamList(1).Value = toDate.ToString("yyyy-MM-dd")

        searchParamList(2) = New USAePayAPI.com.usaepay.www.SearchParam()
        searchParamList(2).Field = "Status"
        searchParamList(2).Type = "eq"
        searchParamList(2).Value = "S"
        Try
            searchresult = usaepayServices.searchTransactions(GetUsaepayToken(), searchParamList, True, startIndex, EndIndex)
        Catch ex As Exception
            Throw ex
        End Try
        ' A Nothing search result yields the empty table defined by SettledTransactionsTableDef.
        If Not searchresult Is Nothing Then
            For ind As Long = 0 To searchresult.Transactions.Length - 1
                Dim trc As String = String.Empty
                Dim usaepayTrc As String = String.Empty
                dr = resultDT.NewRow()
                dr("TransactionID") = searchresult.Transactions(ind).Response.RefNum
                ' CDate parses the gateway's date text under the current culture before it is
                ' rewritten as MM/dd/yyyy.
                dr("TranDate") = CDate(searchresult.Transactions(ind).DateTime).ToString("MM/dd/yyyy")
                dr("AuthCode") = searchresult.Transactions(ind).Response.AuthCode
                dr("BatchNo") = searchresult.Transactions(ind).Response.BatchNum
                dr("InvoiceNo") = searchresult.Transactions(ind).Details.Invoice
                dr("Amount") = searchresult.Transactions(ind).Details.Amount
                dr("Status") = searchresult.Transactions(ind).Status
                dr("Customer") = searchresult.Transactions(ind).CustomerID
                dr("CardHolder") = searchresult.Transactions(ind).AccountHolder
                ' Every row reads CreditCardData.CardNumber and takes its last three characters,
                ' so a card number shorter than three characters throws and ends the whole call.
                usaepayTrc = searchresult.Transactions(ind).CreditCardData.CardNumber.ToString()
                trc = usaepayTrc.Substring(usaepayTrc.Length - 3, 3).ToString()
                ' The reference joins RefNum, "U ", the card type and the last three digits.
                ' RefNum "3000123", type "T" and a number ending "1111" give "3000123U T111";
                ' GetCurrentOpenBatchDT builds its Refnumber the same way.
                dr("referenceid") = searchresult.Transactions(ind).Response.RefNum & "U " & searchresult.Transactions(ind).CreditCardData.CardType.ToString & trc
                resultDT.Rows.Add(dr)
            Next

        End If
        Return resultDT


    End Function
    ''' <summary>
    ''' Defines the table returned by GetSettledTransactionsDataTable. Rows are filled by these
    ''' column names, so a rename here must be matched there.
    ''' </summary>
    Private Function SettledTransactionsTableDef() As DataTable
        Dim resultDT As New DataTable("Reconcilitation")
        resultDT.Columns.Add("TransactionID", Type.GetType("System.String"))
        resultDT.Columns.Add("TranDate", Type.GetType("System.String")) 'Sending TransactionDate
        resultDT.Columns.Add("AuthCode", Type.GetType("System.String")) 'Sending AuthCode
        resultDT.Columns.Add("BatchNo", Type.GetType("System.String")) 'Sending BatchNumber
        resultDT.Columns.Add("InvoiceNo", Type.GetType("System.String")) 'Sending RefInvoiceNumber
        resultDT.Columns.Add("Amount", Type.GetType("System.String")) 'Sending SETTLE_AMOUNT
        resultDT.Columns.Add("Status", Type.GetType("System.String")) 'Sending SETTLE_STATUS
        resultDT.Columns.Add("Customer", Type.GetType("System.String")) 'Sending CustomerName
        resultDT.Columns.Add("CardHolder", Type.GetType("System.String")) 'Sending CardHolderName
        resultDT.Columns.Add("referenceid", Type.GetType("System.String")) 'Sending Usaepay TRC
        Return resultDT
    End Function


    ''' <summary>
    ''' List form of the settled search, with the same three filters. It omits the holder and
    ''' reference fields and keeps TranDate as the gateway text. When the search returns Nothing,
    ''' the method returns Nothing instead of an empty list.
    ''' </summary>
    Public Function GetSettledTransactionsList(fromDate As DateTime, toDate As DateTime, startIndex As String, EndIndex As String) As List(Of ReconciliationTran) Implements IPayment.GetSettledTransactionsList
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls
        Dim resultList As List(Of ReconciliationTran)
        Dim searchParamList As USAePayAPI.com.usaepay.www.SearchParam() = New SearchParam(2) {}
        Dim requestTran As ReconciliationTran
        Dim usaepayServices As New USAePayAPI.com.usaepay.www.usaepayService()
        Dim searchresult As New USAePayAPI.com.usaepay.www.TransactionSearchResult()
        searchParamList(0) = New USAePayAPI.com.usaepay.www.SearchParam()
        searchParamList(0).Field = "created"
        searchParamList(0).Type = "gt"
        searchParamList(0).Value = fromDate.ToString("yyyy-MM-dd")

        searchParamList(1) = New SearchParam()
        searchParamList(1).Field = "created"
        searchParamList(1).Type = "lt"
        searchParamList(1).Value = toDate.ToString("yyyy-MM-dd")

        searchParamList(2) = New USAePayAPI.com.usaepay.www.SearchParam()
        searchParamList(2).Field = "status"
        searchParamList(2).Type = "eq"
        searchParamList(2).Value = "S"
        Try
            searchresult = usaepayServices.searchTransactions(GetUsaepayToken(), searchParamList, True, startIndex, EndIndex)
        Catch ex As Exception
            Throw ex
        End Try
        If Not searchresult Is Nothing Then
            resultList = New List(Of ReconciliationTran)()
            For ind As Long = 0 To searchresult.Transactions.Length - 1
                requestTran = New ReconciliationTran()
                requestTran.TransactionID = searchresult.Transactions(ind).Response.RefNum
                requestTran.TranDate = searchresult.Transactions(ind).DateTime
                requestTran.AuthCode = searchresult.Transactions(ind).Response.AuthCode
                requestTran.BatchNo = searchresult.Transactions(ind).Response.BatchNum
                requestTran.InvoiceNo = searchresult.Transactions(ind).Details.Invoice
                requestTran.Amount = searchresult.Transactions(ind).Details.Amount
                requestTran.Status = searchresult.Transactions(ind).Status
                resultList.Add(requestTran)
                requestTran = Nothing
            Next
        End If
        Return resultList
    End Function

    ''' <summary>
    ''' Token for the com.usaepay.www proxy used by the search methods, a different generated type
    ''' from the UsaepaySoap token above. The seed is the current UTC time text followed by a random
    ''' integer, and the hash covers source key, seed and pin in that order.
    ''' </summary>
    Private Function GetUsaepayToken() As com.usaepay.www.ueSecurityToken
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls
        Dim UsaepayToken As com.usaepay.www.ueSecurityToken
        Dim pinH As New com.usaepay.www.ueHash()
        Dim sourceKey As String = _paymentComponent.LoginID.ToString()
        Dim Pin As String = _paymentComponent.PasswordID.ToString()
        UsaepayToken = New com.usaepay.www.ueSecurityToken()
        UsaepayToken.SourceKey = sourceKey
        Dim rand As Random = New Random()
        pinH.Seed = DateTime.Now.ToUniversalTime() & rand.Next()
        Dim hashKey As String = sourceKey & pinH.Seed & Pin
        pinH.Type = "md5"
        pinH.HashValue = GenerateHash(hashKey)
        UsaepayToken.PinHash = pinH
        Return UsaepayToken
    End Function
    ''' <summary>
    ''' Same lowercase hex MD5 as GenerateHashForSoap, built with AppendFormat. The caller's
    ''' concatenation order of key, seed and pin decides the input.
    ''' </summary>
    Private Function GenerateHash(ByVal SourceText As String) As String
        Dim md5Provider As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()
        Dim ByteHash As Byte() = md5Provider.ComputeHash(System.Text.Encoding.Default.GetBytes(SourceText))
        Dim builder = New System.Text.StringBuilder()
        For i As Integer = 0 To ByteHash.Length - 1
            builder.AppendFormat("{0:x2}", ByteHash(i))
        Next
        Return builder.ToString()
    End Function

    ''' <summary>
    ''' Relays the API object's StatusChange event as EpayStatusEvent, so IPayment callers can
    ''' follow progress without touching the API object.
    ''' </summary>
    Private Sub EpayStatusDelegates(done As Boolean, status As String) Handles _usaePay.StatusChange
        RaiseEvent EpayStatusEvent(done, status)
    End Sub
    Public Event EpayStatusEvent As IPayment.EpayStatusDelegates Implements IPayment.EpayStatusEvent
#End Region

#Region "CloseBatch"


    ''' <summary>
    ''' Lists sales in the current open batch. BatchStatus supplies
    ''' "BatchID,TransactionCount,Status"; the batch ID becomes a search filter, and the transaction
    ''' count is passed in the end-index position. A batch reporting 7 transactions therefore
    ''' returns at most 7 rows starting at index 0.
    ''' </summary>
    Public Function GetCurrentOpenBatchDT(TxnMode As String) As DataTable Implements IPayment.GetCurrentOpenBatchDT
        Dim resultDT As DataTable = VoidTransactionsTableDef()
        Dim dr As DataRow
        Dim BatchSummary As String = String.Empty
        Dim result As New USAePayAPI.com.usaepay.www.TransactionSearchResult
        Dim usaepayServices As New USAePayAPI.com.usaepay.www.usaepayService()
        Dim trans As New USAePayAPI.com.usaepay.www.TransactionObject()
        Try
            BatchSummary = BatchStatus()
            ' BatchStatus either returns its comma-joined text or throws, so this check passes
            ' whenever no exception occurred.
            If BatchSummary <> String.Empty Then
                resultDT.Rows.Clear()
                Dim searchParamList As USAePayAPI.com.usaepay.www.SearchParam() = New USAePayAPI.com.usaepay.www.SearchParam(2) {}
                searchParamList(0) = New USAePayAPI.com.usaepay.www.SearchParam()
                searchParamList(0).Field = "BatchID"
                searchParamList(0).Type = "eq"
                searchParamList(0).Value = BatchSummary.Split(","c).GetValue(0)

                searchParamList(1) = New USAePayAPI.com.usaepay.www.SearchParam()
                searchParamList(1).Field = "type"
                searchParamList(1).Type = "eq"
                searchParamList(1).Value = "S"
                Try
                    result = usaepayServices.searchTransactions(GetUsaepayToken(), searchParamList, True, "0", BatchSummary.Split(","c).GetValue(1))
                    If result.Transactions.Length > 0 Then
                        For index As Integer = 0 To result.Transactions.Length - 1
                            dr = resultDT.NewRow()
                            dr("TransactionID") = result.Transactions(index).Response.RefNum
                            dr("TranDate") = result.Transactions(index).DateTime
                            dr("CustomerID") = result.Transactions(index).CustomerID
                            dr("Amount") = result.Transactions(index).Details.Amount
                            dr("CardHolder") = result.Transactions(index).AccountHolder
                            Dim usaepayTrc As String = String.Empty
                            Dim usaepayaddedSubstring As String = String.Empty
                            usaepayTrc = result.Transactions(index).CreditCardData.CardNumber.ToString()
                            usaepayaddedSubstring = usaepayTrc.Substring(usaepayTrc.Length - 3, 3).ToString()
                            ' When the gateway reports no card type, the reference falls back to
                            ' RefNum, "U " and the last three digits, for example "3000123U 111".
                            If Not result.Transactions(index).CreditCardData.CardType Is Nothing Then
                                ' Writes to "Refnumber" while the column is named "RefNumber".
                                ' DataRow name lookup ignores case when there is no exact match,
                                ' so the value lands in that column.
                                dr("Refnumber") = result.Transactions(index).Response.RefNum & "U " & result.Transactions(index).CreditCardData.CardType.ToString & usaepayaddedSubstring
                            Else
                                dr("Refnumber") = result.Transactions(index).Response.RefNum & "U " & usaepayaddedSubstring
                            End If
                            ' selectedTxnid and status start empty; nothing here fills them.
                            dr("selectedTxnid") = String.Empty
                            dr("status") = String.Empty
                            resultDT.Rows.Add(dr)
                        Next
                    End If
                Catch ex As Exception
                    Throw ex
                End Try
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return resultDT
    End Function


    ''' <summary>
    ''' Defines the eight string columns of the open-batch table; GetCurrentOpenBatchDT fills rows
    ''' by these names.
    ''' </summary>
    Private Function VoidTransactionsTableDef() As DataTable
        Dim resultDT As New DataTable("Void")
        resultDT.Columns.Add("TransactionID", Type.GetType("System.String"))
        resultDT.Columns.Add("TranDate", Type.GetType("System.String")) 'Sending TransactionDate
        resultDT.Columns.Add("CustomerID", Type.GetType("System.String"))
        resultDT.Columns.Add("Amount", Type.GetType("System.String")) 'Sending SETTLE_AMOUNT
        resultDT.Columns.Add("CardHolder", Type.GetType("System.String"))
        resultDT.Columns.Add("RefNumber", Type.GetType("System.String"))
        resultDT.Columns.Add("selectedTxnid", Type.GetType("System.String"))
        resultDT.Columns.Add("status", Type.GetType("System.String"))
        Return resultDT
    End Function


#End Region

#Region "Void"

    ''' <summary>
    ''' Voids the gateway transaction in request.TransactionId through the API object. On approval,
    ''' it updates the stored sale through the service manager and inserts a void record with the
    ''' server date, using the same parameter array RecordTransaction builds. Any exception,
    ''' including one from those two updates, becomes an Error response.
    ''' </summary>
    Public Function VoidTransaction(request As PaymentRequest) As PaymentResponse Implements IPayment.VoidTransaction
        ' Only TransactionId is preset. showResult fills AuthorizationCode when the void is
        ' approved and clears it to empty otherwise.
        Dim response As New PaymentResponse With {.TransactionId = String.Empty}
        _usaePay.SourceKey = _paymentComponent.LoginID.ToString
        _usaePay.Pin = _paymentComponent.PasswordID.ToString
        Try
            System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls
            _usaePay.Void(request.TransactionId)
            showResult(_usaePay, response)
            If response.ChargeResult = ChargeResult.Approved Then
                _servicemanager.updateStatus(_paymentComponent.CompanyID.ToString, _paymentComponent.Databasename.ToString, request.TransactionId.ToString(), ValidationProcess.username.ToString, response.AuthorizationCode.ToString)
                Dim DbDate As String = onlineservice.GateCurrentDateFromServer(QRY_FETCHCURRENTSERVERTIME)
                Dim param As String() = {DbDate, Actions.Insert.ToString(), ValidationProcess.username.ToString(), ValidationProcess.staticIP.ToString(), ValidationProcess.serverIP.ToString()}
                _servicemanager.InsertVoidTxn(_paymentComponent.CompanyID.ToString, _paymentComponent.Databasename.ToString, request.TransactionId.ToString, ValidationProcess.username.ToString, response.AuthorizationCode.ToString, param)
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.Error, ex.Message & ex.StackTrace)
            ErrorMessage(response, ex)
        End Try
        Return response
    End Function

#End Region

    ''' <summary>
    ''' Raw swipe text. Process and RefundProcess pass it to the API object only when it is
    ''' non-empty, and ClearData empties it.
    ''' </summary>
    Private SwipedDataVal As String = String.Empty
    Public Property SwipedData As String Implements IPayment.SwipedData
        Get
            Return SwipedDataVal
        End Get
        Set(value As String)
            SwipedDataVal = value
        End Set
    End Property

    ''' <summary>
    ''' Sent as CardPresent only together with non-empty SwipedData.
    ''' </summary>
    Private cardPresentVal As Boolean = False
    Public Property CardPresent As Boolean Implements IPayment.CardPresent
        Get
            Return cardPresentVal
        End Get
        Set(value As Boolean)
            cardPresentVal = value
        End Set
    End Property
    Private erpDataManager As ERPDataManager

#Region "ERPDataManager private instance"

    ''' <summary>
    ''' Created with the instance, before Initialize. VoidTransaction and FetchTRCvalue use it for
    ''' the stored-sale and token lookups.
    ''' </summary>
    Private _servicemanager As BRILAVAN.CommonClasses.Servicemanager = New BRILAVAN.CommonClasses.Servicemanager
#End Region
#Region "service instance"
    ''' <summary>
    ''' Online service proxy, created and pointed at its host by Initialize. RecordTransaction and
    ''' VoidTransaction call it, so they need Initialize first.
    ''' </summary>
    Dim onlineservice As FisoftonlineService.Service
    ''' <summary>
    ''' Query text handed to GateCurrentDateFromServer, so recorded dates come from the database
    ''' server's clock.
    ''' </summary>
    Dim QRY_FETCHCURRENTSERVERTIME As String = "SELECT GETDATE() AS CurrentDateTime"
#End Region
    ''' <summary>
    ''' Looks up the stored TRC token for a customer by full name through the service manager.
    ''' customerlist must be an ICustomerRet; any other object fails the conversion, and that error,
    ''' like a null customer or a failing lookup, yields Nothing.
    ''' </summary>
    Public Function FetchTRCvalue(customerlist As Object, customfieldname As String, companyid As String, dbname As String) As String Implements IPayment.FetchTRCvalue
        Try
            Dim customerinfo As Interop.QBFC8.ICustomerRet = Nothing
            Dim customfieldValue As String = Nothing
            customerinfo = customerlist
            If Not customerinfo Is Nothing Then
                customfieldValue = CType(_servicemanager.Fetchcarddatatokenforcustomer(customerinfo.FullName.GetValue.ToString, companyid, dbname), String)
            End If
            Return customfieldValue
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.Error, ex.Message & ex.StackTrace)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Does nothing. Initialize must be called before any gateway, batch or recording method,
    ''' because they read _paymentComponent and the objects it creates.
    ''' </summary>
    Public Sub New()

    End Sub


    ''' <summary>
    ''' Maps the digits "1" to "9" to the record type codes sent in CheckData.RecordType. Any other
    ''' input, including Nothing or "10", matches no case, and the function returns Nothing.
    ''' </summary>
    Private Function GetRecordType(param As String) As String

        Try
            Select Case param
                Case "1"
                    Return "ARC"
                Case "2"
                    Return "BOC"
                Case "3"
                    Return "CCD"
                Case "4"
                    Return "POP"
                Case "5"
                    Return "PPD"
                Case "6"
                    Return "RCK"
                Case "7"
                    Return "TEL"
                Case "8"
                    Return "WEB"
                Case "9"
                    Return "ICL"
            End Select
        Catch ex As Exception
            Return Nothing
        End Try

    End Function



End Class
