Imports Interop.QBFC8
Imports QBFC = Interop.QBFC8
Imports BRILAVAN.CommonClasses.Enumerations

''' <summary>
''' The QuickBooks queries and changes that the forms and this class call by these names, built in
''' the same way as the requests of ERPDataManager.vb.
''' </summary>
Partial Public Class ERPDataManager

#Region "Customers"
    ''' <summary>
    ''' The customer of the given full name, with its custom fields (OwnerID 0) such as TRC and ETRC.
    ''' </summary>
    Public Function GetCustomerGivenCustomerName(customerName As String) As QBFC.ICustomerRet
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim customerQuery As ICustomerQuery = requestMsg.AppendCustomerQueryRq
        customerQuery.ORCustomerListQuery.FullNameList.Add(customerName)
        customerQuery.OwnerIDList.Add("0")
        Dim response As IResponse = ProcessQBRequest(requestMsg).ResponseList.GetAt(0)
        If response.StatusCode = 0 AndAlso TypeOf response.Detail Is ICustomerRetList Then
            Return CType(response.Detail, ICustomerRetList).GetAt(0)
        End If
        Return Nothing
    End Function
#End Region

#Region "Sales receipts"
    Public Function GetSalesReceiptGivenTxnID(txnID As String) As QBFC.ISalesReceiptRet
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        Dim salesReceiptQuery As ISalesReceiptQuery = requestMsg.AppendSalesReceiptQueryRq
        salesReceiptQuery.ORTxnQuery.TxnIDList.Add(txnID)
        Dim response As IResponse = ProcessQBRequest(requestMsg).ResponseList.GetAt(0)
        If response.StatusCode = 0 AndAlso TypeOf response.Detail Is ISalesReceiptRetList Then
            Return CType(response.Detail, ISalesReceiptRetList).GetAt(0)
        End If
        Return Nothing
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
        receivePaymentQuery.IncludeLineItems.SetValue(includeLineItems)
        receivePaymentQuery.ORTxnQuery.TxnIDList.Add(txnID)
        Dim response As IResponse = ProcessQBRequest(requestMsg).ResponseList.GetAt(0)
        If response.StatusCode = 0 AndAlso TypeOf response.Detail Is IReceivePaymentRetList Then
            Return CType(response.Detail, IReceivePaymentRetList).GetAt(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' As above; a ref number, when given, is asked for instead of the TxnID.
    ''' </summary>
    Public Function GetReceivedPaymentsGivenTransactionID(txnID As String, refNumber As String, includeLineItems As Boolean) As QBFC.IReceivePaymentRet
        If String.IsNullOrEmpty(refNumber) Then
            Return GetReceivedPaymentsGivenTransactionID(txnID, includeLineItems)
        End If
        Return GetReceivedPaymentsGivenTransactionIDforvoid(refNumber)
    End Function
#End Region

#Region "Lists"
    Public Function GetPaymentMethods() As QBFC.IPaymentMethodRetList
        Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
        requestMsg.AppendPaymentMethodQueryRq()
        Dim response As IResponse = ProcessQBRequest(requestMsg).ResponseList.GetAt(0)
        If response.StatusCode = 0 AndAlso TypeOf response.Detail Is IPaymentMethodRetList Then
            Return response.Detail
        End If
        Return Nothing
    End Function
#End Region

End Class
