Imports Interop.QBFC8
Imports QBFC = Interop.QBFC8
Imports BRILAVAN.CommonClasses.Enumerations

''' <summary>
''' The QuickBooks queries and changes that the forms and this class call by these names, built in
''' the same way as the requests of ERPDataManager.vb: queries as US qbXML 5.0, changes at the
''' instance's Country and versions, on the session the instance holds.
''' </summary>
Partial Public Class ERPDataManager

    ''' <summary>
    ''' The Detail of the first response when QuickBooks answered with status 0, else Nothing.
    ''' </summary>
    Private Function FirstDetail(requestMsg As IMsgSetRequest, Optional ByRef errorMsg As String = Nothing) As Object
        ' Only the first response is read; each method in this file appends a single request to
        ' its message.
        Dim response As IResponse = ProcessQBRequest(requestMsg).ResponseList.GetAt(0)
        ' Any nonzero status, warnings included, gives Nothing. Callers therefore see a query that
        ' matched nothing the same way as a failed one, and only errorMsg tells them apart.
        If response.StatusCode = 0 Then
            Return response.Detail
        End If
        ' errorMsg is written only on this path; on success it keeps whatever value the caller
        ' passed in.
        errorMsg = response.StatusMessage
        Return Nothing
    End Function

    ''' <summary>
    ''' A transaction query's filter: the ref-number range, the date range and the customer, each
    ''' left out when empty (Date.MinValue for a date).
    ''' </summary>
    Private Shared Sub SetTxnFilter(filter As ITxnFilter, fromRefNumber As String, toRefNumber As String, fromDate As Date, toDate As Date, customerName As String)
        ' The two ends of the range are set independently. Giving only fromRefNumber asks for
        ' every ref number from that value upward, and giving only toRefNumber asks for every ref
        ' number up to it.
        If Not String.IsNullOrEmpty(fromRefNumber) Then
            filter.ORRefNumberFilter.RefNumberRangeFilter.FromRefNumber.SetValue(fromRefNumber)
        End If
        If Not String.IsNullOrEmpty(toRefNumber) Then
            filter.ORRefNumberFilter.RefNumberRangeFilter.ToRefNumber.SetValue(toRefNumber)
        End If
        ' Date.MinValue means "no bound". A caller passing Nothing for a Date argument also lands
        ' here, because Visual Basic turns Nothing into Date.MinValue for a Date.
        If fromDate > Date.MinValue Then
            filter.ORDateRangeFilter.TxnDateRangeFilter.ORTxnDateRangeFilter.TxnDateFilter.FromTxnDate.SetValue(fromDate)
        End If
        If toDate > Date.MinValue Then
            filter.ORDateRangeFilter.TxnDateRangeFilter.ORTxnDateRangeFilter.TxnDateFilter.ToTxnDate.SetValue(toDate)
        End If
        If Not String.IsNullOrEmpty(customerName) Then
            ' This is a full-name list filter, so the name must equal the customer's full name; it
            ' is not a partial match.
            filter.EntityFilter.OREntityFilter.FullNameList.Add(customerName)
        End If
    End Sub

#Region "Customers"
    ''' <summary>
    ''' The customer of the given full name, with its custom fields (OwnerID 0) such as TRC and ETRC.
    ''' </summary>
    Public Function GetCustomerGivenCustomerName(customerName As String) As QBFC.ICustomerRet
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim customerQuery As ICustomerQuery = requestMsg.AppendCustomerQueryRq
        customerQuery.ORCustomerListQuery.FullNameList.Add(customerName)
        ' Without this OwnerID entry, QuickBooks returns the customer without its DataExtRetList,
        ' and any custom field read from the result would be missing.
        customerQuery.OwnerIDList.Add("0")
        Dim customers As ICustomerRetList = TryCast(FirstDetail(requestMsg), ICustomerRetList)
        ' A full-name query yields at most one customer per name, so GetAt(0) is that customer.
        ' Nothing covers both a failed request and a name that isn't found.
        Return If(customers Is Nothing, Nothing, customers.GetAt(0))
    End Function

    ''' <summary>
    ''' Same request as GetCustomerGivenCustomerName, keyed by ListID instead of the full name, and
    ''' it also returns the customer's custom fields.
    ''' </summary>
    Public Function GetCustomedrGivenId(listID As String) As QBFC.ICustomerRet
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim customerQuery As ICustomerQuery = requestMsg.AppendCustomerQueryRq
        customerQuery.ORCustomerListQuery.ListIDList.Add(listID)
        customerQuery.OwnerIDList.Add("0")
        Dim customers As ICustomerRetList = TryCast(FirstDetail(requestMsg), ICustomerRetList)
        Return If(customers Is Nothing, Nothing, customers.GetAt(0))
    End Function

    ''' <summary>
    ''' Every customer, for the customer lists of the forms.
    ''' </summary>
    Public Function GetCustomerData() As QBFC.ICustomerRetList
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        ' No filter and no OwnerID are set, so the customers come back without custom fields; a
        ' failed request gives Nothing, not an empty list.
        requestMsg.AppendCustomerQueryRq()
        Return TryCast(FirstDetail(requestMsg), ICustomerRetList)
    End Function

    ''' <summary>
    ''' The customers whose name matches the value (starts with, contains or ends with it).
    ''' </summary>
    Public Function GetCustomerDataForGivenFilter(criterion As ENMatchCriterion, value As String) As QBFC.ICustomerRetList
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim customerQuery As ICustomerQuery = requestMsg.AppendCustomerQueryRq
        ' The criterion goes straight into the name filter. For example, a starts-with criterion
        ' with "Sm" matches both "Smith" and "Smythe".
        customerQuery.ORCustomerListQuery.CustomerListFilter.ORNameFilter.NameFilter.MatchCriterion.SetValue(criterion)
        customerQuery.ORCustomerListQuery.CustomerListFilter.ORNameFilter.NameFilter.Name.SetValue(value)
        Return TryCast(FirstDetail(requestMsg), ICustomerRetList)
    End Function
#End Region

#Region "Company and lists"
    Public Function GetCompanydetails() As QBFC.ICompanyRet
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim companyQuery As ICompanyQuery = requestMsg.AppendCompanyQueryRq
        ' The company record is asked for with its custom fields, like the customer queries.
        companyQuery.OwnerIDList.Add("0")
        Return TryCast(FirstDetail(requestMsg), ICompanyRet)
    End Function

    ''' <summary>
    ''' The name of the company open in QuickBooks; Nothing when it can't be read.
    ''' </summary>
    Public Function GetCurrentCompany() As String
        Dim company As ICompanyRet = GetCompanydetails()
        ' Both a failed query and a company record without a CompanyName element end in Nothing,
        ' so callers check only for Nothing.
        If company Is Nothing OrElse company.CompanyName Is Nothing Then
            Return Nothing
        End If
        Return company.CompanyName.GetValue()
    End Function

    Public Function GetPaymentMethods() As QBFC.IPaymentMethodRetList
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        ' Unfiltered: every payment method QuickBooks returns for the company, or Nothing on
        ' failure.
        requestMsg.AppendPaymentMethodQueryRq()
        Return TryCast(FirstDetail(requestMsg), IPaymentMethodRetList)
    End Function

    Public Function GetAccountsAll() As QBFC.IAccountRetList
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        ' Unfiltered counterpart of GetAccounts.
        requestMsg.AppendAccountQueryRq()
        Return TryCast(FirstDetail(requestMsg), IAccountRetList)
    End Function

    Public Function GetAccounts(accountType As ENAccountType) As QBFC.IAccountRetList
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim accountQuery As IAccountQuery = requestMsg.AppendAccountQueryRq
        ' The enum value is passed through unchanged as the account-type filter, so only accounts
        ' of that one type come back.
        accountQuery.ORAccountListQuery.AccountListFilter.AccountType.SetValue(accountType)
        Return TryCast(FirstDetail(requestMsg), IAccountRetList)
    End Function

    Public Function GetAccount(accountName As String) As QBFC.IAccountRet
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim accountQuery As IAccountQuery = requestMsg.AppendAccountQueryRq
        ' Exact full-name match; GetAt(0) is taken from the list, or Nothing when the request
        ' fails or finds nothing.
        accountQuery.ORAccountListQuery.FullNameList.Add(accountName)
        Dim accounts As IAccountRetList = TryCast(FirstDetail(requestMsg), IAccountRetList)
        Return If(accounts Is Nothing, Nothing, accounts.GetAt(0))
    End Function
#End Region

#Region "Invoices"
    ''' <summary>
    ''' Unpaid invoices with their linked transactions and custom fields. An empty ref number,
    ''' Date.MinValue or an empty customer name leaves that filter out.
    ''' </summary>
    Private Function QueryOpenInvoices(fromRefNumber As String, toRefNumber As String, fromDate As Date, toDate As Date, customerName As String) As QBFC.IInvoiceRetList
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim invoiceQuery As IInvoiceQuery = requestMsg.AppendInvoiceQueryRq
        ' Linked transactions carry the payments and credits already applied to each invoice,
        ' which a partly paid invoice shows.
        invoiceQuery.IncludeLinkedTxns.SetValue(True)
        invoiceQuery.OwnerIDList.Add("0")
        Dim filter As IInvoiceFilter = invoiceQuery.ORInvoiceQuery.InvoiceFilter
        ' Not-paid-only keeps every invoice that still has a balance, including partly paid ones.
        filter.PaidStatus.SetValue(ENPaidStatus.psNotPaidOnly)
        ' These filter steps follow the same rules as SetTxnFilter. The invoice filter has its own
        ' interface type, so that helper, which takes an ITxnFilter, can't take it.
        If Not String.IsNullOrEmpty(fromRefNumber) Then
            filter.ORRefNumberFilter.RefNumberRangeFilter.FromRefNumber.SetValue(fromRefNumber)
        End If
        If Not String.IsNullOrEmpty(toRefNumber) Then
            filter.ORRefNumberFilter.RefNumberRangeFilter.ToRefNumber.SetValue(toRefNumber)
        End If
        If fromDate > Date.MinValue Then
            filter.ORDateRangeFilter.TxnDateRangeFilter.ORTxnDateRangeFilter.TxnDateFilter.FromTxnDate.SetValue(fromDate)
        End If
        If toDate > Date.MinValue Then
            filter.ORDateRangeFilter.TxnDateRangeFilter.ORTxnDateRangeFilter.TxnDateFilter.ToTxnDate.SetValue(toDate)
        End If
        If Not String.IsNullOrEmpty(customerName) Then
            filter.EntityFilter.OREntityFilter.FullNameList.Add(customerName)
        End If
        ' Nothing covers both a failed request and a query that found no open invoice.
        Return TryCast(FirstDetail(requestMsg), IInvoiceRetList)
    End Function

    Public Function GetOpenInvoices() As QBFC.IInvoiceRetList
        ' Every filter is left out, so this asks for all unpaid invoices of all customers.
        Return QueryOpenInvoices(String.Empty, String.Empty, Date.MinValue, Date.MinValue, String.Empty)
    End Function

    Public Function GetOpenInvoices(fromRefNumber As String, toRefNumber As String, customerName As String) As QBFC.IInvoiceRetList
        ' For example, ("1001", "1050", "") asks for the open invoices numbered from 1001 to 1050,
        ' of any customer, at any date.
        Return QueryOpenInvoices(fromRefNumber, toRefNumber, Date.MinValue, Date.MinValue, customerName)
    End Function

    Public Function GetOpenInvoices(fromDate As Date, toDate As Date, customerName As String) As QBFC.IInvoiceRetList
        ' Ref numbers are left out. Passing Date.MinValue for one date leaves only the other
        ' bound.
        Return QueryOpenInvoices(String.Empty, String.Empty, fromDate, toDate, customerName)
    End Function

    Public Function GetOpenInvoices(fromRefNumber As String, toRefNumber As String, fromDate As Date, toDate As Date, customerName As String) As QBFC.IInvoiceRetList
        Return QueryOpenInvoices(fromRefNumber, toRefNumber, fromDate, toDate, customerName)
    End Function

    ''' <summary>
    ''' Only the customer filter is set; the ref-number and date filters are left out.
    ''' </summary>
    Public Function GetOpenInvoicesforgivencustomer(customerName As String) As QBFC.IInvoiceRetList
        Return QueryOpenInvoices(String.Empty, String.Empty, Date.MinValue, Date.MinValue, customerName)
    End Function

    ''' <summary>
    ''' One invoice, paid or not, by its TxnID or its ref number, with its linked transactions and
    ''' custom fields.
    ''' </summary>
    Private Function QueryInvoice(txnID As String, refNumber As String) As QBFC.IInvoiceRet
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim invoiceQuery As IInvoiceQuery = requestMsg.AppendInvoiceQueryRq
        invoiceQuery.IncludeLinkedTxns.SetValue(True)
        invoiceQuery.OwnerIDList.Add("0")
        ' txnID takes precedence, so refNumber is ignored whenever txnID is given. Callers asking
        ' by ref number must pass Nothing, not "", for txnID, because an empty string is not
        ' Nothing and would be sent as a TxnID.
        If txnID IsNot Nothing Then
            invoiceQuery.ORInvoiceQuery.TxnIDList.Add(txnID)
        Else
            invoiceQuery.ORInvoiceQuery.RefNumberList.Add(refNumber)
        End If
        Dim invoices As IInvoiceRetList = TryCast(FirstDetail(requestMsg), IInvoiceRetList)
        ' If several invoices share the ref number, only the first one returned is kept.
        Return If(invoices Is Nothing, Nothing, invoices.GetAt(0))
    End Function

    Public Function GetINvoiceForGivenTxnID(txnID As String) As QBFC.IInvoiceRet
        ' Same query as GetInvoiceGivenTxnId; the two names are interchangeable.
        Return QueryInvoice(txnID, Nothing)
    End Function

    Public Function GetInvoiceGivenTxnId(txnID As String) As QBFC.IInvoiceRet
        Return QueryInvoice(txnID, Nothing)
    End Function

    Public Function GetInvoice(refNumber As String) As QBFC.IInvoiceRet
        ' Same query as GetINvoiceForGivenRefNo.
        Return QueryInvoice(Nothing, refNumber)
    End Function

    Public Function GetINvoiceForGivenRefNo(refNumber As String) As QBFC.IInvoiceRet
        Return QueryInvoice(Nothing, refNumber)
    End Function

    ''' <summary>
    ''' The open invoice of this ref number when it is marked as e-mailed (custom field
    ''' EMailInvoice = YES), else Nothing.
    ''' </summary>
    Public Function GetEmailInvoiceForGivenRefNo(refNumber As String) As QBFC.IInvoiceRet
        ' Only the first invoice of the list is tested and returned; any later invoices with the
        ' same ref number are ignored.
        Dim invoices As IInvoiceRetList = GetInvoiceDetail(refNumber)
        If invoices IsNot Nothing AndAlso IsEmailInvoice(invoices.GetAt(0)) Then
            Return invoices.GetAt(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Asks QuickBooks for the invoice the person clicked; QuickBooks shows it in its own window.
    ''' </summary>
    Public Function OpenInvoiceInQB(txnID As String) As QBFC.IInvoiceRet
        ' It builds the same query as GetInvoiceGivenTxnId and returns the invoice it gets.
        Return QueryInvoice(txnID, Nothing)
    End Function
#End Region

#Region "Sales receipts"
    Public Function GetSalesReceiptGivenTxnID(txnID As String) As QBFC.ISalesReceiptRet
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim salesReceiptQuery As ISalesReceiptQuery = requestMsg.AppendSalesReceiptQueryRq
        ' No OwnerID and no line-item flag are set, so the receipt comes back without custom
        ' fields or line items.
        salesReceiptQuery.ORTxnQuery.TxnIDList.Add(txnID)
        Dim receipts As ISalesReceiptRetList = TryCast(FirstDetail(requestMsg), ISalesReceiptRetList)
        Return If(receipts Is Nothing, Nothing, receipts.GetAt(0))
    End Function

    Public Function GetSalesReceipt(refNumber As String) As QBFC.ISalesReceiptRet
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim salesReceiptQuery As ISalesReceiptQuery = requestMsg.AppendSalesReceiptQueryRq
        ' Keyed by ref number; when several receipts share it, GetAt(0) keeps the first.
        salesReceiptQuery.ORTxnQuery.RefNumberList.Add(refNumber)
        Dim receipts As ISalesReceiptRetList = TryCast(FirstDetail(requestMsg), ISalesReceiptRetList)
        Return If(receipts Is Nothing, Nothing, receipts.GetAt(0))
    End Function

    ''' <summary>
    ''' Sales receipts in a ref-number range and/or date range, of one customer or of all (empty
    ''' name); the batch sale shows those still pending.
    ''' </summary>
    Private Function QuerySalesReceipts(fromRefNumber As String, toRefNumber As String, fromDate As Date, toDate As Date, customerName As String) As QBFC.ISalesReceiptRetList
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim salesReceiptQuery As ISalesReceiptQuery = requestMsg.AppendSalesReceiptQueryRq
        ' Only the ref-number, date and customer filters of SetTxnFilter are set; no status filter
        ' is added to this request.
        SetTxnFilter(salesReceiptQuery.ORTxnQuery.TxnFilter, fromRefNumber, toRefNumber, fromDate, toDate, customerName)
        Return TryCast(FirstDetail(requestMsg), ISalesReceiptRetList)
    End Function

    Public Function GetOpenSalesReceipts(fromRefNumber As String, toRefNumber As String, fromDate As Date, toDate As Date, customerName As String) As QBFC.ISalesReceiptRetList
        Return QuerySalesReceipts(fromRefNumber, toRefNumber, fromDate, toDate, customerName)
    End Function

    Public Function GetOpenSalesReceipts(fromDate As Date, toDate As Date, customerName As String) As QBFC.ISalesReceiptRetList
        ' Ref-number filters are left out; the date range and the customer decide.
        Return QuerySalesReceipts(String.Empty, String.Empty, fromDate, toDate, customerName)
    End Function

    Public Function GetOpenSalesReceipts(fromRefNumber As String, toRefNumber As String, customerName As String) As QBFC.ISalesReceiptRetList
        ' Date filters are left out through Date.MinValue.
        Return QuerySalesReceipts(fromRefNumber, toRefNumber, Date.MinValue, Date.MinValue, customerName)
    End Function
#End Region

#Region "Received payments"
    ''' <summary>
    ''' The received payment of the given TxnID; with line items it carries the transactions it
    ''' was applied to (AppliedToTxnRetList).
    ''' </summary>
    Public Function GetReceivedPaymentsGivenTransactionID(txnID As String, includeLineItems As Boolean) As QBFC.IReceivePaymentRet
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim receivePaymentQuery As IReceivePaymentQuery = requestMsg.AppendReceivePaymentQueryRq
        ' Line items must be asked for, or the returned payment has no AppliedToTxnRetList.
        receivePaymentQuery.IncludeLineItems.SetValue(includeLineItems)
        receivePaymentQuery.ORTxnQuery.TxnIDList.Add(txnID)
        Dim payments As IReceivePaymentRetList = TryCast(FirstDetail(requestMsg), IReceivePaymentRetList)
        Return If(payments Is Nothing, Nothing, payments.GetAt(0))
    End Function

    ''' <summary>
    ''' As above; a ref number, when given, is asked for instead of the TxnID.
    ''' </summary>
    Public Function GetReceivedPaymentsGivenTransactionID(txnID As String, refNumber As String, includeLineItems As Boolean) As QBFC.IReceivePaymentRet
        ' An empty or Nothing refNumber falls back to the TxnID query. Otherwise txnID and
        ' includeLineItems are not used at all, and the ref number is handed to
        ' GetReceivedPaymentsGivenTransactionIDforvoid.
        If String.IsNullOrEmpty(refNumber) Then
            Return GetReceivedPaymentsGivenTransactionID(txnID, includeLineItems)
        End If
        Return GetReceivedPaymentsGivenTransactionIDforvoid(refNumber)
    End Function

    ''' <summary>
    ''' Received payments under every filter the test bench offers: the customer (when
    ''' byCustomer), the date range (when byDate), the ref-number range and a ref number matched
    ''' by criterion (when not empty), the deposit account (when not empty).
    ''' </summary>
    Private Function QueryReceivedPayments(byCustomer As Boolean, customerName As String, byDate As Boolean, fromDate As Date, toDate As Date,
                                           fromRefNumber As String, toRefNumber As String, criterion As ENMatchCriterion, refNumber As String,
                                           accountName As String, includeLineItems As Boolean) As QBFC.IReceivePaymentRetList
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim receivePaymentQuery As IReceivePaymentQuery = requestMsg.AppendReceivePaymentQueryRq
        receivePaymentQuery.IncludeLineItems.SetValue(includeLineItems)
        Dim filter As ITxnFilter = receivePaymentQuery.ORTxnQuery.TxnFilter
        ' The flags decide, not the values. With byDate False, the dates passed in are replaced by
        ' Date.MinValue and dropped, and with byCustomer False the name becomes Nothing, so
        ' byCustomer True with an empty name also leaves the customer out.
        SetTxnFilter(filter, fromRefNumber, toRefNumber, If(byDate, fromDate, Date.MinValue), If(byDate, toDate, Date.MinValue), If(byCustomer, customerName, Nothing))
        If Not String.IsNullOrEmpty(refNumber) Then
            ' The criterion is read only when refNumber is non-empty. Callers that pass Nothing
            ' for it get the enum's zero value, which is then never used.
            filter.ORRefNumberFilter.RefNumberFilter.MatchCriterion.SetValue(criterion)
            filter.ORRefNumberFilter.RefNumberFilter.RefNumber.SetValue(refNumber)
        End If
        If Not String.IsNullOrEmpty(accountName) Then
            ' The account is matched by full name; GetReceivedPaymentsInUndepositedAccount relies
            ' on it to limit results to "Undeposited Funds".
            filter.AccountFilter.ORAccountFilter.FullNameList.Add(accountName)
        End If
        Return TryCast(FirstDetail(requestMsg), IReceivePaymentRetList)
    End Function

    Public Function GetReceivedPaymentsAll(includeLineItems As Boolean) As QBFC.IReceivePaymentRetList
        ' Both flags are False, so the Nothing values for dates (Date.MinValue), names and ref
        ' numbers leave every filter out.
        Return QueryReceivedPayments(False, Nothing, False, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, includeLineItems)
    End Function

    Public Function GetReceivedPaymentsGivenCustomer(customerName As String, includeLineItems As Boolean) As QBFC.IReceivePaymentRetList
        Return QueryReceivedPayments(True, customerName, False, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, includeLineItems)
    End Function

    Public Function GetReceivedPaymentsGivenDateRange(fromDate As Date, toDate As Date, includeLineItems As Boolean) As QBFC.IReceivePaymentRetList
        Return QueryReceivedPayments(False, Nothing, True, fromDate, toDate, Nothing, Nothing, Nothing, Nothing, Nothing, includeLineItems)
    End Function

    Public Function GetReceivedPaymentsGivenRefNoCriteria(criterion As ENMatchCriterion, refNumber As String, includeLineItems As Boolean) As QBFC.IReceivePaymentRetList
        Return QueryReceivedPayments(False, Nothing, False, Nothing, Nothing, Nothing, Nothing, criterion, refNumber, Nothing, includeLineItems)
    End Function

    Public Function GetReceivedPaymentsGivenRefNoRange(fromRefNumber As String, toRefNumber As String, includeLineItems As Boolean) As QBFC.IReceivePaymentRetList
        Return QueryReceivedPayments(False, Nothing, False, Nothing, Nothing, fromRefNumber, toRefNumber, Nothing, Nothing, Nothing, includeLineItems)
    End Function

    Public Function GetReceivedPaymentsUseAllFilter(byCustomer As Boolean, customerName As String, fromDate As Date, toDate As Date, fromRefNumber As String, toRefNumber As String,
                                                    criterion As ENMatchCriterion, refNumber As String, byDate As Boolean, includeLineItems As Boolean) As QBFC.IReceivePaymentRetList
        ' The public signature puts byDate after refNumber, while QueryReceivedPayments takes it
        ' right after customerName, so the arguments are reordered here.
        Return QueryReceivedPayments(byCustomer, customerName, byDate, fromDate, toDate, fromRefNumber, toRefNumber, criterion, refNumber, Nothing, includeLineItems)
    End Function

    Public Function GetReceivedPaymentsInUndepositedAccount(byCustomer As Boolean, customerName As String, fromDate As Date, toDate As Date,
                                                            criterion As ENMatchCriterion, refNumber As String, byDate As Boolean, includeLineItems As Boolean) As QBFC.IReceivePaymentRetList
        ' The ref-number range is left out here; only the customer, dates, ref-number match and
        ' the fixed account name filter.
        Return QueryReceivedPayments(byCustomer, customerName, byDate, fromDate, toDate, Nothing, Nothing, criterion, refNumber, "Undeposited Funds", includeLineItems)
    End Function

    ''' <summary>
    ''' The sales receipts and received payments waiting in Undeposited Funds.
    ''' </summary>
    Public Function GetReceivedPaymentsToDepositList() As QBFC.IReceivePaymentToDepositRetList
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        ' Unfiltered; the whole deposit list comes back in one response.
        requestMsg.AppendReceivePaymentToDepositQueryRq()
        Return TryCast(FirstDetail(requestMsg), IReceivePaymentToDepositRetList)
    End Function

    ''' <summary>
    ''' The payment waiting for deposit whose TxnID is given, or Nothing when it isn't waiting.
    ''' </summary>
    Public Function ReceivedPaymentsToDepositList(txnID As String) As QBFC.IReceivePaymentToDepositRet
        Dim toDeposit As IReceivePaymentToDepositRetList = GetReceivedPaymentsToDepositList()
        If toDeposit IsNot Nothing Then
            ' Linear scan over the whole deposit list on each call; the first entry whose TxnID
            ' equals the argument is returned.
            For i = 0 To toDeposit.Count - 1
                If toDeposit.GetAt(i).TxnID.GetValue() = txnID Then
                    Return toDeposit.GetAt(i)
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The QuickBooks payment method that a charge is posted under: E-Check and Other Credit Card
    ''' are kept as "E-Check" and "JCB", as PostAndUpdateSalesReceipt does.
    ''' </summary>
    Private Shared Function QBPaymentMethodName(paymentMethod As String) As String
        ' For example, "e-check" becomes "E-CHECK", then "ECHECK", so "E-Check" is returned.
        ' "Other Credit Card" becomes "OTHERCREDITCARD", giving "JCB". "E Check" matches neither
        ' test and is returned as given, as is "Visa".
        If paymentMethod.ToUpper.Replace("-", "") = "ECHECK" Then
            Return "E-Check"
        ElseIf paymentMethod.ToUpper.Replace(" ", "") = "OTHERCREDITCARD" Then
            Return "JCB"
        End If
        Return paymentMethod
    End Function

    ''' <summary>
    ''' Posts one received payment, applied to the given invoices for their amounts, with the
    ''' gateway's reference in its RefNumber as PostAndUpdateReceivePayment writes it: gateway
    ''' transaction id, gateway letter, a space, then the payment-type letter and the last digits
    ''' (or the PayGuard suffix as it is).
    ''' </summary>
    Private Function AddReceivePayment(customerName As String, arAccount As String, applied As List(Of KeyValuePair(Of String, Double)), amount As Double,
                                       paymentMethod As String, refNumber As String, memo As String, ByRef errorMsg As String) As IReceivePaymentRet
        ' Unlike the queries, this Add request is built at the instance's Country, MajorVersion
        ' and MinorVersion.
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest(Me.Country, Me.MajorVersion, Me.MinorVersion)
        Dim receivePaymentAdd As IReceivePaymentAdd = requestMsg.AppendReceivePaymentAddRq()
        receivePaymentAdd.CustomerRef.FullName.SetValue(customerName)
        If Not String.IsNullOrEmpty(arAccount) Then
            receivePaymentAdd.ARAccountRef.FullName.SetValue(arAccount)
        End If
        ' Always dated with the local machine's date, whatever day the charge was made.
        receivePaymentAdd.TxnDate.SetValue(DateTime.Today)
        receivePaymentAdd.RefNumber.SetValue(refNumber)
        receivePaymentAdd.TotalAmount.SetValue(amount)
        If Not String.IsNullOrEmpty(paymentMethod) Then
            receivePaymentAdd.PaymentMethodRef.FullName.SetValue(QBPaymentMethodName(paymentMethod))
        End If
        If Not String.IsNullOrEmpty(memo) Then
            receivePaymentAdd.Memo.SetValue(memo)
        End If
        ' Each pair becomes one applied line, in list order: the key is the invoice TxnID and the
        ' value is the amount applied to it.
        For Each invoice As KeyValuePair(Of String, Double) In applied
            Dim appliedToTxn As IAppliedToTxnAdd = receivePaymentAdd.ORApplyPayment.AppliedToTxnAddList.Append()
            appliedToTxn.TxnID.SetValue(invoice.Key)
            appliedToTxn.PaymentAmount.SetValue(invoice.Value)
        Next
        ' errorMsg is passed through, so QuickBooks' status message reaches the caller when the
        ' payment is rejected.
        Dim payment As IReceivePaymentRet = TryCast(FirstDetail(requestMsg, errorMsg), IReceivePaymentRet)
        If payment IsNot Nothing Then
            ApplicationLog.WriteToLog(LogType.INFO, "Received payment " & refNumber & " posted for " & customerName & ": " & amount.ToString("N2"))
        Else
            ApplicationLog.WriteToLog(LogType.ERROR, "Failed to post the received payment " & refNumber & " for " & customerName & ": " & errorMsg)
        End If
        Return payment
    End Function

    Private Shared Function GatewayRefNumber(gatewayLetter As String, gatewayTransactionID As String, paymentMethod As String, accNo As String, isTRC As Boolean) As String
        ' For example, gateway id "123456", letter "A", accNo "1111" and a payment-type letter X
        ' give "123456A X1111". With isTRC the letter is left out: "123456A 1111".
        Return gatewayTransactionID & gatewayLetter & " " & If(isTRC, accNo, ValidationProcess.GetPaymentTypeLetter(paymentMethod) & accNo)
    End Function

    ''' <summary>
    ''' Pays one invoice in full through a received payment for the charge the gateway made, and
    ''' records it on the online service as PostAndUpdateReceivePayment does (dbList: company id,
    ''' database name).
    ''' </summary>
    Public Function CreateReceivePaymentForTransaction(invoiceRet As QBFC.IInvoiceRet, dbList As List(Of String), paymentMethod As String, gatewayLetter As String,
                                                       gatewayTransactionID As String, ByRef errorMsg As String, accNo As String, arAccount As String,
                                                       qbPaymentMethod As String, Optional isTRC As Boolean = False) As Boolean
        Try
            ' A non-empty qbPaymentMethod wins over paymentMethod, both for the payment method ref
            ' and for the payment-type letter in the ref number.
            Dim method As String = If(String.IsNullOrEmpty(qbPaymentMethod), paymentMethod, qbPaymentMethod)
            ' The invoice is paid for its whole remaining balance, whatever the gateway charged. A
            ' balance of 125.50 gives a total of 125.50 and one applied line of 125.50.
            Dim balance As Double = invoiceRet.BalanceRemaining.GetValue()
            Dim applied As New List(Of KeyValuePair(Of String, Double)) From {New KeyValuePair(Of String, Double)(invoiceRet.TxnID.GetValue(), balance)}
            Dim payment As IReceivePaymentRet = AddReceivePayment(invoiceRet.CustomerRef.FullName.GetValue(), arAccount, applied, balance, method,
                                                                  GatewayRefNumber(gatewayLetter, gatewayTransactionID, method, accNo, isTRC), Nothing, errorMsg)
            ' errorMsg already holds QuickBooks' status message from AddReceivePayment.
            If payment Is Nothing Then
                Return False
            End If
            ' The online record is written only after QuickBooks accepted the payment. A False
            ' return can therefore also follow an exception raised here, after the payment is
            ' already posted.
            Dim transcationMaster As New DataSet()
            Dim transcationdetail As DataTable = createtablestructure(New DataTable())
            ' Row values in order: the database name (dbList item 1), the company id (item 0), the
            ' gateway transaction id, the transaction type, the status "Pending", and the new
            ' payment's TxnID.
            transcationdetail.Rows.Add(dbList.Item(1), dbList.Item(0), gatewayTransactionID, TransactionType.ReceviedPayment.ToString(), "Pending", payment.TxnID.GetValue())
            transcationMaster.Tables.Add(transcationdetail)
            servicemanger.insertTranscationdetail(transcationMaster)
            Return True
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errorMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Pays a group of invoices of one customer with one received payment of the charged amount,
    ''' each invoice for its balance.
    ''' </summary>
    Public Function CreateReceivePaymentForGroupofTrans(invoices As List(Of QBFC.IInvoiceRet), amount As Double, customerName As String, paymentMethod As String,
                                                        gatewayLetter As String, gatewayTransactionID As String, ByRef errorMsg As String, accNo As String,
                                                        qbPaymentMethod As String, Optional isTRC As Boolean = False) As Boolean
        Try
            Dim method As String = If(String.IsNullOrEmpty(qbPaymentMethod), paymentMethod, qbPaymentMethod)
            Dim applied As New List(Of KeyValuePair(Of String, Double))
            ' Each invoice is applied for its own balance. Balances of 40 and 60 with an amount of
            ' 100 give one payment of 100 with lines of 40 and 60.
            For Each invoice As IInvoiceRet In invoices
                applied.Add(New KeyValuePair(Of String, Double)(invoice.TxnID.GetValue(), invoice.BalanceRemaining.GetValue()))
            Next
            ' The AR account is taken from the first invoice; when it has no ARAccountRef, the
            ' null-conditional gives Nothing and the account is left unset. An empty invoice list
            ' makes invoices(0) throw, which the Catch turns into False.
            Return AddReceivePayment(customerName, invoices(0).ARAccountRef?.FullName.GetValue(), applied, amount, method,
                                     GatewayRefNumber(gatewayLetter, gatewayTransactionID, method, accNo, isTRC), Nothing, errorMsg) IsNot Nothing
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errorMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Posts the payment a customer made online for an e-mailed invoice: the amount paid, applied
    ''' to that invoice, under the gateway's reference (in the RefNumber form that
    ''' PostAndUpdateReceivePayment writes) and the card's payment method.
    ''' </summary>
    Public Function CreateReceivePaymentForEmailInvoice(invoiceTxnID As String, customerName As String, amount As Double, paymentDate As String, paymentRefNumber As String,
                                                        ByRef errorMsg As String, arAccount As String, paymentMethod As String) As Boolean
        Try
            ' The invoice is read only for its customer name; a missing invoice stops here before
            ' anything is posted.
            Dim invoice As IInvoiceRet = GetInvoiceGivenTxnId(invoiceTxnID)
            If invoice Is Nothing Then
                errorMsg = "No transaction found."
                Return False
            End If
            ' The amount paid is applied as given, not the balance. Paying 50 on an invoice of 200
            ' leaves 150 open.
            Dim applied As New List(Of KeyValuePair(Of String, Double)) From {New KeyValuePair(Of String, Double)(invoiceTxnID, amount)}
            ' paymentRefNumber is written as given; no gateway formatting is applied here.
            Return AddReceivePayment(invoice.CustomerRef.FullName.GetValue(), arAccount, applied, amount, paymentMethod, paymentRefNumber, Nothing, errorMsg) IsNot Nothing
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errorMsg = ex.Message
            Return False
        End Try
    End Function
#End Region

#Region "Credit memos and refunds"
    ''' <summary>
    ''' A customer's credit memos, with the date range and ref-number range when given
    ''' (Date.MinValue and empty text leave them out).
    ''' </summary>
    Public Function GetCreditMemoGivenCustomer(customerName As String, fromDate As Date, toDate As Date, fromRefNumber As String, toRefNumber As String) As QBFC.ICreditMemoRetList
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim creditMemoQuery As ICreditMemoQuery = requestMsg.AppendCreditMemoQueryRq
        ' SetTxnFilter drops each empty or Date.MinValue bound. An empty customerName therefore
        ' asks for credit memos of every customer.
        SetTxnFilter(creditMemoQuery.ORTxnQuery.TxnFilter, fromRefNumber, toRefNumber, fromDate, toDate, customerName)
        Return TryCast(FirstDetail(requestMsg), ICreditMemoRetList)
    End Function

    Public Function GetCreditMemoGivenRefNo(refNumber As String) As QBFC.ICreditMemoRet
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim creditMemoQuery As ICreditMemoQuery = requestMsg.AppendCreditMemoQueryRq
        ' Exact ref-number match; GetAt(0) keeps the first memo when several share it.
        creditMemoQuery.ORTxnQuery.RefNumberList.Add(refNumber)
        Dim memos As ICreditMemoRetList = TryCast(FirstDetail(requestMsg), ICreditMemoRetList)
        Return If(memos Is Nothing, Nothing, memos.GetAt(0))
    End Function

    ''' <summary>
    ''' Records in QuickBooks the card refund the gateway made for a credit memo: a credit card
    ''' refund applied to the memo for the amount, under the gateway's reference, with the card
    ''' type letter and last digits in its memo.
    ''' </summary>
    Public Function RefundCreditCardAdd(customerName As String, paymentMethod As String, creditMemoTxnID As String, gatewayReference As String, amount As String,
                                        accNo As String, paymentTypeLetter As String, arAccount As String) As Boolean
        Try
            ' Built at the instance's Country and versions, like the other Add and Mod requests.
            Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest(Me.Country, Me.MajorVersion, Me.MinorVersion)
            Dim refundAdd As IARRefundCreditCardAdd = requestMsg.AppendARRefundCreditCardAddRq()
            refundAdd.CustomerRef.FullName.SetValue(customerName)
            If Not String.IsNullOrEmpty(arAccount) Then
                refundAdd.ARAccountRef.FullName.SetValue(arAccount)
            End If
            refundAdd.TxnDate.SetValue(DateTime.Today)
            refundAdd.RefNumber.SetValue(gatewayReference)
            If Not String.IsNullOrEmpty(paymentMethod) Then
                refundAdd.PaymentMethodRef.FullName.SetValue(QBPaymentMethodName(paymentMethod))
            End If
            ' For example, reference "R9", letter "V" and accNo "1111" give the memo "R9 V1111".
            refundAdd.Memo.SetValue(gatewayReference & " " & paymentTypeLetter & accNo)
            Dim applied As IRefundAppliedToTxnAdd = refundAdd.RefundAppliedToTxnAddList.Append()
            applied.TxnID.SetValue(creditMemoTxnID)
            applied.RefundAmount.SetValue(Convert.ToDouble(amount))
            ' Kept local: the status message is only logged, not returned to the caller.
            Dim errorMsg As String = String.Empty
            If FirstDetail(requestMsg, errorMsg) Is Nothing Then
                ApplicationLog.WriteToLog(LogType.ERROR, "Failed to record the refund " & gatewayReference & " for " & customerName & ": " & errorMsg)
                Return False
            End If
            Return True
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the gateway's authorization code of the refund into the credit memo's memo.
    ''' </summary>
    Public Function UpdateCreditMemoDetail(txnID As String, authCode As String, customerName As String) As Boolean
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim creditMemoQuery As ICreditMemoQuery = requestMsg.AppendCreditMemoQueryRq
        creditMemoQuery.ORTxnQuery.TxnIDList.Add(txnID)
        ' The credit memo is read first because the Mod request needs its current EditSequence; if
        ' the read fails, no change is sent.
        Dim memos As ICreditMemoRetList = TryCast(FirstDetail(requestMsg), ICreditMemoRetList)
        If memos Is Nothing Then
            Return False
        End If
        ' A fresh message is needed so that the query request isn't sent again; this one carries
        ' the Mod at the instance's version.
        requestMsg = Me.SessionManager.CreateMsgSetRequest(Me.Country, Me.MajorVersion, Me.MinorVersion)
        Dim creditMemoMod As ICreditMemoMod = requestMsg.AppendCreditMemoModRq()
        creditMemoMod.TxnID.SetValue(txnID)
        creditMemoMod.CustomerRef.FullName.SetValue(customerName)
        ' The whole memo is replaced. Code "A1B2" leaves exactly "Authcode:A1B2", and any earlier
        ' memo text is lost.
        creditMemoMod.Memo.SetValue("Authcode:" & authCode)
        creditMemoMod.EditSequence.SetValue(memos.GetAt(0).EditSequence.GetValue())
        ' True only when QuickBooks accepted the change with status 0.
        Return FirstDetail(requestMsg) IsNot Nothing
    End Function
#End Region

End Class
