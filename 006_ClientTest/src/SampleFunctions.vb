' Button handlers that each run one query or action of the shared ERPDataManager object from
' BRILAVAN.CommonClasses on the QBFC8 interop types, using fixed sample arguments. The instance
' handler sets up ERPDataManager.obj. Each handler that reads or voids data wraps its work in
' OpenConnection, BeginSession, the call, EndSession and CloseConnection. Handlers with
' connectionOpen and sessionBegun flags close in a Finally; the others call EndSession and
' CloseConnection at the end of the Try, which runs only when every call before them returned.
' Only COMException is caught and shown in a message box; any other exception leaves the handler.
Imports Interop.QBFC8
Imports System.Runtime.InteropServices
Imports BRILAVAN
Imports BRILAVAN.CommonClasses

Public Class SampleFunctions
    Dim sessionMGr As QBSessionManager
    Dim obj As BRILAVAN.CommonClasses.ERPDataManager
    Dim colorIndex As Integer = 0

    Private Sub btnGetInvoice_Click(sender As Object, e As EventArgs) Handles btnGetInvoice.Click
        Dim connectionOpen As Boolean = False
        Dim sessionBegun As Boolean = False
        Try
            ' The session opens inside the connection and closes before it, so the calls always
            ' pair as Open, Begin, End, Close. A COMException thrown between them jumps to the
            ' catch, and the Finally ends whichever of them was started.
            ERPDataManager.obj.OpenConnection()
            ' Each flag is set only after its call returns. If OpenConnection throws, both flags
            ' stay False and the Finally calls nothing; if BeginSession throws, only
            ' CloseConnection runs.
            connectionOpen = True
            ERPDataManager.obj.BeginSession()
            sessionBegun = True

            Dim invoiceRet As IInvoiceRet = ERPDataManager.obj.GetInvoice("120")
            Dim t As ITransactionRet

        Catch comException As COMException
            ' ErrorCode is the HRESULT carried by the COMException, and vbCrLf puts it and the
            ' message on separate lines of the box.
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        Finally
            If sessionBegun Then ERPDataManager.obj.EndSession()
            If connectionOpen Then ERPDataManager.obj.CloseConnection()
        End Try
    End Sub

    Private Sub btnCreateInstance_Click(sender As Object, e As EventArgs) Handles btnCreateInstance.Click
        ' Every other handler works through the shared ERPDataManager.obj, so the Country,
        ' MajorVersion, MinorVersion and ApplicationName set here reach them only if this button
        ' was clicked before them; clicking it again repeats GetInstance1 and the same four
        ' assignments.
        ERPDataManager.GetInstance1()
        ERPDataManager.obj.Country = "US"
        ERPDataManager.obj.MajorVersion = 5
        ERPDataManager.obj.MinorVersion = 0
        ERPDataManager.obj.ApplicationName = "BRILAVAN TEST"
    End Sub

    ''' <summary>
    ''' A COMException from any of these calls is shown in a message box, and the Finally ends the
    ''' session and closes the connection that were started.
    ''' </summary>
    Private Sub btnGetSalesReceipt_Click(sender As Object, e As EventArgs) Handles btnGetSalesReceipt.Click
        Dim connectionOpen As Boolean = False
        Dim sessionBegun As Boolean = False
        Try
            ERPDataManager.obj.OpenConnection()
            connectionOpen = True
            ERPDataManager.obj.BeginSession()
            sessionBegun = True

            Dim salesReceiptRet As ISalesReceiptRet = ERPDataManager.obj.GetSalesReceipt("18")

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        Finally
            If sessionBegun Then ERPDataManager.obj.EndSession()
            If connectionOpen Then ERPDataManager.obj.CloseConnection()
        End Try

    End Sub

    ''' <summary>
    ''' Like the sales receipt handler, this one shows a COM failure and still runs EndSession
    ''' and CloseConnection in its Finally.
    ''' </summary>
    Private Sub btnGetCreditMemo_Click(sender As Object, e As EventArgs) Handles btnGetCreditMemo.Click
        Dim connectionOpen As Boolean = False
        Dim sessionBegun As Boolean = False
        Try
            ERPDataManager.obj.OpenConnection()
            connectionOpen = True
            ERPDataManager.obj.BeginSession()
            sessionBegun = True

            Dim creditMemoRetList As ICreditMemoRetList = ERPDataManager.obj.GetCreditMemoGivenCustomer("jj", DateTime.MinValue, DateTime.MinValue, String.Empty, String.Empty)

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        Finally
            If sessionBegun Then ERPDataManager.obj.EndSession()
            If connectionOpen Then ERPDataManager.obj.CloseConnection()
        End Try
    End Sub

    Private Sub btnGetInvoiceTxn_Click(sender As Object, e As EventArgs) Handles btnGetInvoiceTxn.Click
        Try
            ERPDataManager.obj.OpenConnection()
            ERPDataManager.obj.BeginSession()

            Dim invoiceRet As IInvoiceRet = ERPDataManager.obj.GetInvoiceGivenTxnId("2B55-1071523067")

            ' These two calls are reached only if GetInvoiceGivenTxnId returns; a COMException
            ' from OpenConnection, BeginSession or the query skips them and goes straight to the
            ' message box.
            ERPDataManager.obj.EndSession()
            ERPDataManager.obj.CloseConnection()

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        End Try
    End Sub

    Private Sub btnGetCustomer_Click(sender As Object, e As EventArgs) Handles btnGetCustomer.Click
        Try
            ERPDataManager.obj.OpenConnection()
            ERPDataManager.obj.BeginSession()

            Dim invoiceRet As ICustomerRet = ERPDataManager.obj.GetCustomerGivenCustomerName("Sam")

            ERPDataManager.obj.EndSession()
            ERPDataManager.obj.CloseConnection()

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        End Try
    End Sub

    Private Sub btnGetCustomerTxn_Click(sender As Object, e As EventArgs) Handles btnGetCustomerTxn.Click
        Try
            ERPDataManager.obj.OpenConnection()
            ERPDataManager.obj.BeginSession()

            ' GetCustomedrGivenId is called by that exact spelling, so renaming the member in
            ' ERPDataManager means changing this call too.
            Dim invoiceRet As ICustomerRet = ERPDataManager.obj.GetCustomedrGivenId("800000AA-1197718399")

            ERPDataManager.obj.EndSession()
            ERPDataManager.obj.CloseConnection()

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        End Try
    End Sub

    Private Sub btnGetinvoiceList_Click(sender As Object, e As EventArgs) Handles btnGetinvoiceList.Click
        Try
            ERPDataManager.obj.OpenConnection()
            ERPDataManager.obj.BeginSession()

            ' The list and the total are locals created on each click, so they never keep values
            ' from an earlier click.
            Dim invoiceRetList As List(Of IInvoiceRet)
            invoiceRetList = New List(Of IInvoiceRet)
            Dim total As Double

            Dim invoiceRet As IInvoiceRet = ERPDataManager.obj.GetInvoice("329")
            ' total is a Double that starts at 0, so after this one invoice it equals that
            ' invoice's remaining balance; a BalanceRemaining of 150.25 gives a total of 150.25.
            ' GetValue reads the plain number out of the QBFC amount object.
            total = total + invoiceRet.BalanceRemaining.GetValue
            invoiceRetList.Add(invoiceRet)

            ERPDataManager.obj.EndSession()
            ERPDataManager.obj.CloseConnection()

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        End Try
    End Sub

    Private Sub btnGetSalesReceipts_Click(sender As Object, e As EventArgs) Handles btnGetSalesReceipts.Click
        Try
            ERPDataManager.obj.OpenConnection()
            ERPDataManager.obj.BeginSession()

            Dim invoiceRetList As IInvoiceRetList

            ' Whatever the handler's name, this fetches an open invoice list through
            ' GetOpenInvoices, passing the two numeric strings and the empty third argument as
            ' they stand.
            invoiceRetList = ERPDataManager.obj.GetOpenInvoices("50", "200", String.Empty)

            ERPDataManager.obj.EndSession()
            ERPDataManager.obj.CloseConnection()

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        End Try
    End Sub

    Private Sub btnGetReceivePayments_Click(sender As Object, e As EventArgs) Handles btnGetReceivePayments.Click
        Try
            ERPDataManager.obj.OpenConnection()
            ERPDataManager.obj.BeginSession()

            ' This handler and the four after it all pass False as the last argument of their
            ' received-payment query, while Button6 passes True to
            ' GetReceivedPaymentsGivenTransactionID.
            Dim ReceivePaymentList As IReceivePaymentRetList

            ReceivePaymentList = ERPDataManager.obj.GetReceivedPaymentsGivenCustomer("Doe, Jane", False)

            ERPDataManager.obj.EndSession()
            ERPDataManager.obj.CloseConnection()

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        End Try
    End Sub

    Private Sub btnReceivepmtDateRange_Click(sender As Object, e As EventArgs) Handles btnReceivepmtDateRange.Click
        Try
            ERPDataManager.obj.OpenConnection()
            ERPDataManager.obj.BeginSession()

            Dim ReceivePaymentList As IReceivePaymentRetList

            ReceivePaymentList = ERPDataManager.obj.GetReceivedPaymentsGivenDateRange(New DateTime(2007, 1, 1), New DateTime(2008, 1, 1), False)

            ERPDataManager.obj.EndSession()
            ERPDataManager.obj.CloseConnection()

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ERPDataManager.obj.OpenConnection()
            ERPDataManager.obj.BeginSession()

            Dim ReceivePaymentList As IReceivePaymentRetList

            ' The match criterion is mcStartsWith here with the value "J"; Button4 and Button5
            ' pass mcContains in the same kind of slot.
            ReceivePaymentList = ERPDataManager.obj.GetReceivedPaymentsGivenRefNoCriteria(ENMatchCriterion.mcStartsWith, "J", False)

            ERPDataManager.obj.EndSession()
            ERPDataManager.obj.CloseConnection()

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ERPDataManager.obj.OpenConnection()
            ERPDataManager.obj.BeginSession()

            Dim ReceivePaymentList As IReceivePaymentRetList

            ReceivePaymentList = ERPDataManager.obj.GetReceivedPaymentsGivenRefNoRange("1", "10", False)

            ERPDataManager.obj.EndSession()
            ERPDataManager.obj.CloseConnection()

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        End Try
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            ERPDataManager.obj.OpenConnection()
            ERPDataManager.obj.BeginSession()

            Dim ReceivePaymentList As IReceivePaymentRetList

            ReceivePaymentList = ERPDataManager.obj.GetReceivedPaymentsAll(False)

            ERPDataManager.obj.EndSession()
            ERPDataManager.obj.CloseConnection()

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        End Try
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Try
            ERPDataManager.obj.OpenConnection()
            ERPDataManager.obj.BeginSession()

            Dim ReceivePaymentList As IReceivePaymentRetList

            ' Button5 below passes the same leading True, "Sam", date pair, mcContains, empty
            ' string and two trailing False values as this call, without the two empty strings
            ' that follow the dates here.
            ReceivePaymentList = ERPDataManager.obj.GetReceivedPaymentsUseAllFilter(True, "Sam", New DateTime(2007, 1, 1), New DateTime(2008, 1, 1), "", "", ENMatchCriterion.mcContains, "", False, False)

            ERPDataManager.obj.EndSession()
            ERPDataManager.obj.CloseConnection()

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        End Try
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Try
            ERPDataManager.obj.OpenConnection()
            ERPDataManager.obj.BeginSession()

            Dim ReceivePaymentList As IReceivePaymentRetList

            ReceivePaymentList = ERPDataManager.obj.GetReceivedPaymentsInUndepositedAccount(True, "Sam", New DateTime(2007, 1, 1), New DateTime(2008, 1, 1), ENMatchCriterion.mcContains, "", False, False)

            ERPDataManager.obj.EndSession()
            ERPDataManager.obj.CloseConnection()

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        End Try
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim connectionOpen As Boolean = False
        Dim sessionBegun As Boolean = False
        Try
            ERPDataManager.obj.OpenConnection()
            connectionOpen = True
            ERPDataManager.obj.BeginSession()
            sessionBegun = True

            ' Fetch the deposit list, look up each entry as a received payment, then void every
            ' transaction that payment was applied to, all within the one session begun above.
            Dim DepositList As IReceivePaymentToDepositRetList
            Dim DepositListItem As IReceivePaymentToDepositRet
            Dim R As IReceivePaymentRet
            DepositList = ERPDataManager.obj.GetReceivedPaymentsToDepositList()

            ' With an empty list, Count - 1 is -1, so the body never runs and the handler only
            ' opens and then closes the session.
            For i = 0 To DepositList.Count - 1
                DepositListItem = DepositList.GetAt(i)
                ' Each deposit entry costs one lookup request, and each applied transaction adds
                ' one void request.
                R = ERPDataManager.obj.GetReceivedPaymentsGivenTransactionID(DepositListItem.TxnID.GetValue, True)

                ' A deposit that is no received payment (a sales receipt) finds none, and a payment
                ' with no applied transactions has no applied list. This check skips both instead
                ' of indexing into Nothing.
                If R IsNot Nothing AndAlso R.AppliedToTxnRetList IsNot Nothing Then
                    ' If a TxnType yields a name with no matching ENTxnVoidType member, Enum.Parse
                    ' throws an ArgumentException. The COMException catch does not take it, but
                    ' the Finally still ends the session and closes the connection before the
                    ' exception leaves the handler.
                    For j = 0 To R.AppliedToTxnRetList.Count - 1
                        ' If a void raises a COMException, control jumps to the catch and the loop
                        ' stops. Transactions voided earlier in this pass stay voided, and
                        ' the Finally ends the session and closes the connection.
                        ' Each is voided as its own type, so ttInvoice becomes tvtInvoice.
                        ERPDataManager.obj.VoidTransaction(R.AppliedToTxnRetList.GetAt(j).TxnID.GetValue, [Enum].Parse(GetType(ENTxnVoidType), "tvt" & R.AppliedToTxnRetList.GetAt(j).TxnType.GetValue().ToString().Substring(2)), "as")
                    Next
                End If

            Next

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        Finally
            If sessionBegun Then ERPDataManager.obj.EndSession()
            If connectionOpen Then ERPDataManager.obj.CloseConnection()
        End Try
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Try
            ERPDataManager.obj.OpenConnection()
            ERPDataManager.obj.BeginSession()

            Dim acList As IAccountRetList

            ' Only accounts of the income type are requested here; Button8 below reads a single
            ' account by its full name instead.
            acList = ERPDataManager.obj.GetAccounts(ENAccountType.atIncome)

            ERPDataManager.obj.EndSession()
            ERPDataManager.obj.CloseConnection()

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        End Try
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Try
            ERPDataManager.obj.OpenConnection()
            ERPDataManager.obj.BeginSession()

            Dim ac As IAccountRet

            ac = ERPDataManager.obj.GetAccount("Mileage Income")

            ERPDataManager.obj.EndSession()
            ERPDataManager.obj.CloseConnection()

        Catch comException As COMException
            MsgBox("Error Code:" + comException.ErrorCode.ToString() + vbCrLf + "Message:" + comException.Message)
        End Try
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim msg As String
        msg = "1234432112"
        ' The fixed ten-digit string goes to ShieldCreditCardNumber and its return value is shown
        ' as is. This handler opens no connection or session.
        MsgBox(CommonClasses.ValidationProcess.ShieldCreditCardNumber(msg))
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click


    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

    End Sub

    ''' <summary>
    ''' Nothing runs at load, so ERPDataManager.obj gets its settings only from btnCreateInstance.
    ''' </summary>
    Private Sub SampleFunctions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click

    End Sub


End Class
