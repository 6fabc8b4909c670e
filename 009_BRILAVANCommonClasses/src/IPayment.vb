Imports BRILAVAN.CommonClasses.Enumerations

''' <summary>
''' A payment gateway plug-in (BRILAVAN.USAePay, BRILAVAN.IPCommerce), created by name through
''' PaymentFactory.CreatePaymentComponent and set up by Initialize with the company's
''' PaymentComponent. The forms fill the payer and card or bank fields, then call Sale, Refund or
''' VoidTransaction; EpayStatusEvent reports the gateway's progress.
''' </summary>
Public Interface IPayment
    ''' <summary>
    ''' The delegate is declared inside the interface, so outside code names it
    ''' IPayment.EpayStatusDelegates. A handler gets a done flag and a status text for each report.
    ''' </summary>
    Delegate Sub EpayStatusDelegates(ByVal done As Boolean, ByVal status As String)
    Event EpayStatusEvent As EpayStatusDelegates

    ''' <summary>
    ''' The result is typed Object, so a caller has to cast or test it, because the contract fixes
    ''' no type for it.
    ''' </summary>
    Function Initialize(ByVal configElement As PaymentComponent) As Object
    ''' <summary>
    ''' Only Sale and Refund also receive an ERPDataManager. The other request-based calls below get
    ''' the PaymentRequest alone.
    ''' </summary>
    Function Sale(ByVal request As PaymentRequest, ByVal erpDataMgr As ERPDataManager) As PaymentResponse
    Function Refund(ByVal request As PaymentRequest, ByVal erpDataMgr As ERPDataManager) As PaymentResponse
    Function VoidTransaction(ByVal request As PaymentRequest) As PaymentResponse
    Function AuthorizeNSettle(ByVal request As PaymentRequest) As PaymentResponse
    Function Cancel(ByVal request As PaymentRequest) As PaymentResponse
    Function Settle(ByVal request As PaymentRequest) As PaymentResponse
    ''' <summary>
    ''' The batch calls take no request and answer with plain text rather than a PaymentResponse.
    ''' </summary>
    Function BatchStatus() As String
    Function CloseBatch() As String
    Function ClearData() As Object
    ''' <summary>
    ''' Both settled-transaction queries take the same date range and the same string start and end
    ''' indexes. One returns a DataTable and the other a list of ReconciliationTran.
    ''' </summary>
    Function GetSettledTransactionsDataTable(ByVal fromDate As Date, ByVal toDate As Date, ByVal startIndex As String, ByVal EndIndex As String) As DataTable
    Function GetSettledTransactionsList(ByVal fromDate As Date, ByVal toDate As Date, ByVal startIndex As String, ByVal EndIndex As String) As List(Of ReconciliationTran)
    Function GetCurrentOpenBatchDT(ByVal TxnMode As String) As DataTable
    ''' <summary>
    ''' customerlist is typed Object and the answer is a string. The TRCValue property below is
    ''' Boolean, while TRC is a string.
    ''' </summary>
    Function FetchTRCvalue(ByVal customerlist As Object, ByVal customfieldname As String, ByVal companyid As String, ByVal dbname As String) As String

    ''' <summary>
    ''' Every property from here to PaymentMode is read-write. Card, bank and payer details reach
    ''' the plug-in through these properties, since PaymentRequest carries no such fields.
    ''' </summary>
    Property BankAccountName As String
    Property BankAccountNumber As String
    Property BankAccountType As String
    Property BankName As String
    Property BARoutingNumber As String
    Property CardHolderName As String
    Property CheckNumber As String
    Property city As String
    Property country As String
    Property addr1 As String
    Property addr2 As String
    Property CreditCardNumber As String
    Property CreditCardType As String
    Property CreditCardVerificationNumber As String
    Property IPcommerceCardType As String
    Property Description As String
    Property DLDOB As String
    Property DLNumber As String
    Property DLState As String
    Property ECheckType As String
    ''' <summary>
    ''' Expiry month and year are strings, so any range or format check is left to the
    ''' implementation.
    ''' </summary>
    Property ExpMonth As String
    Property ExpYear As String
    Property InvoiceNumber As String
    Property OrganizationType As String
    Property PayerCity As String
    Property PayerCompany As String
    Property PayerCountry As String
    Property PayerEMail As String
    Property PayerFirstName As String
    Property Payermiddlename As String
    Property PayerID As String
    Property PayerIPAddress As String
    Property PayerLastName As String
    Property PayerPhone As String
    Property PayerPostalCode As String
    Property PayerState As String
    Property PayerStreet1 As String
    Property PayerStreet2 As String
    Property RecordType As String
    Property SSN As String
    Property SwipedData As String
    Property TaxID As String
    ''' <summary>
    ''' Track1, Track2 and SwipedData are independent strings, and the contract does not tie them to
    ''' the CardPresent flag below.
    ''' </summary>
    Property Track1 As String
    Property Track2 As String
    Property TRC As String
    Property CardPresent As Boolean
    Property TRCValue As Boolean
    Property IsPayerEMailRequired As Boolean
    ''' <summary>
    ''' The country appears both as a CountryCodeTypes value and as the PayerCountry text above, and
    ''' the contract does not keep the two in step.
    ''' </summary>
    Property PayerCountryCode As CountryCodeTypes
    ''' <summary>
    ''' The property has the same name as its type, which Visual Basic allows.
    ''' </summary>
    Property PaymentMode As PaymentMode

    ''' <summary>
    ''' The Is...Required flags have no setter, so each value is fixed by the implementation. A
    ''' caller can read them before it fills the settable properties of like name.
    ''' </summary>
    ReadOnly Property IsBankAccountNameRequired As Boolean
    ReadOnly Property IsBankAccountNumberRequired As Boolean
    ReadOnly Property IsBankAccountTypeRequired As Boolean
    ReadOnly Property IsBankNameRequired As Boolean
    ReadOnly Property IsBARoutingNumbeRequired As Boolean
    ReadOnly Property IsBatchStatusRequired As Boolean
    ReadOnly Property IsCloseBatchRequired As Boolean
    ReadOnly Property IsCreditCardNumberRequired As Boolean
    ReadOnly Property IsCreditCardTypeRequired As Boolean
    ReadOnly Property IsCreditCardVerificationNumberRequired As Boolean
    ReadOnly Property IsDLDOBRequired As Boolean
    ReadOnly Property IsDLNumberRequired As Boolean
    ReadOnly Property IsDLStateRequired As Boolean
    ReadOnly Property IsECheckTypeRequired As Boolean
    ReadOnly Property IsExpMonthRequired As Boolean
    ReadOnly Property IsExpYearRequired As Boolean
    ReadOnly Property IsInvoiceNumberRequired As Boolean
    ReadOnly Property IsOrganizationTypeRequired As Boolean
    ReadOnly Property IsPayerCityRequired As Boolean
    ReadOnly Property IsPayerComapnyRequired As Boolean
    ReadOnly Property IsPayerCountryRequired As Boolean
    ReadOnly Property IsPayerFirstNameRequired As Boolean
    ReadOnly Property IsPayerIPAddressRequired As Boolean
    ReadOnly Property IsPayerLastNameRequired As Boolean
    ReadOnly Property IsPayerPhoneRequired As Boolean
    ReadOnly Property IsPayerPostalCodeRequired As Boolean
    ReadOnly Property IsPayerStateRequired As Boolean
    ReadOnly Property IsPayerStreet1Required As Boolean
    ReadOnly Property IsPayerStreet2Required As Boolean
    ReadOnly Property IsReconciliationRequired As Boolean
    ReadOnly Property IsTaxIDRequired As Boolean
    ReadOnly Property IsTRCRequired As Boolean
End Interface
