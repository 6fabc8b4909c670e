Imports BRILAVAN.CommonClasses.Enumerations

' Reconcile Payments (frmReconciliation, frmDeposit) as the menu opens it: sales charged through the
' USAePay gateway stand-in and posted to QuickBooks as the batch sale posts its sales receipts,
' found settled once the gateway's batch is closed, matched, and deposited.
Public Class ReconciliationTests

    ' A card sale at the gateway for the sales receipt or invoice of that number; returns the
    ' gateway's transaction id.
    Private Shared Function Charge(session As Session, refNumber As String, amount As Double, customer As String) As String
        ' Charges straight through the gateway component, without any form.
        Dim gateway = session.Factory.CreatePaymentComponent(session.Gateway)
        gateway.PaymentMode = PaymentMode.Credit
        gateway.CreditCardNumber = "4111111111111111"
        gateway.ExpMonth = "12"
        gateway.ExpYear = "2030"
        gateway.CardHolderName = customer
        gateway.InvoiceNumber = refNumber
        ' The Double amount is converted to Decimal for the request.
        Dim response = gateway.Sale(New PaymentRequest With {.Amount = CDec(amount), .dbName = session.Gateway.Databasename,
            .companyid = session.Gateway.CompanyID, .customername = customer}, session.Erp)
        ' Every later step needs an approved sale, so a decline fails the test at this point.
        Assert.Equal(ChargeResult.Approved, response.ChargeResult)
        Return response.TransactionId
    End Function

    Private Shared Function DbList(session As Session) As List(Of String)
        ' Company ID first, then database name, in the order the posting calls take them.
        Return New List(Of String) From {session.Gateway.CompanyID, session.Gateway.Databasename}
    End Function

    ' Charges the pending sales receipt and, unless told not to, posts it as the batch sale does.
    Private Shared Function ChargeReceipt(session As Session, refNumber As String, Optional post As Boolean = True) As String
        Dim receipt = session.Erp.GetSalesReceipt(refNumber)
        ' The charge uses the receipt's own total and customer, so the gateway sale and the
        ' receipt agree on amount and name.
        Dim id = Charge(session, refNumber, receipt.TotalAmount.GetValue(), receipt.CustomerRef.FullName.GetValue())
        ' With post False the sale exists only at the gateway, with no matching posted receipt in
        ' QuickBooks.
        If post Then Assert.True(session.Erp.PostAndUpdateSalesReceipt(receipt, "U", id, "Visa", String.Empty, String.Empty, "111", DbList(session)))
        Return id
    End Function

    ' Charges the open invoice and receives its payment in QuickBooks as the batch sale does.
    Private Shared Function PayInvoice(session As Session, refNumber As String) As String
        Dim invoice = session.Erp.GetINvoiceForGivenRefNo(refNumber)
        ' The charge uses the invoice's remaining balance, so the received payment clears it.
        Dim sale = Charge(session, refNumber, invoice.BalanceRemaining.GetValue(), invoice.CustomerRef.FullName.GetValue())
        Assert.True(session.Erp.CreateReceivePaymentForTransaction(invoice, DbList(session), "Visa", "U", sale, String.Empty, "111", String.Empty, "Visa"))
        Return sale
    End Function

    ' The menu's form; one a failed test left open is closed first.
    Private Shared Function OpenForm(session As Session) As frmReconciliation
        ' Disposes any earlier form and clears the shared field, so GetInstance2 builds a new one.
        frmReconciliation.obj?.Dispose()
        frmReconciliation.obj = Nothing
        frmReconciliation.GetInstance2(session.Erp, session.Services, session.Gateway, session.Factory)
        frmReconciliation.obj.Show()
        ' Yesterday to tomorrow, so today's sales fall inside the range whatever the time of day.
        Find(Of DateTimePicker)(frmReconciliation.obj, "dtpFromDate").Value = Date.Today.AddDays(-1)
        Find(Of DateTimePicker)(frmReconciliation.obj, "dtpToDate").Value = Date.Today.AddDays(1)
        Return frmReconciliation.obj
    End Function

    Private Shared Function Ids(form As Form, list As String, column As Integer) As List(Of String)
        ' Each item's text in the given column, in list order, so the asserts compare order too.
        Return Find(Of ListView)(form, list).Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(column).Text).ToList()
    End Function

    Private Shared Sub Close(form As Form)
        form.Dispose()
        ' Clears the shared field as OpenForm does, so the next test starts without this form.
        frmReconciliation.obj = Nothing
    End Sub

    <Fact>
    Public Sub Search_MatchesTheSettledSalesWithTheirSalesReceipts()
        Using session As New Session()
            Dim sales = {ChargeReceipt(session, "2001"), ChargeReceipt(session, "2002")}
            ' Closing the gateway's batch settles the sales charged so far, and the search looks
            ' for settled sales.
            session.Factory.CreatePaymentComponent(session.Gateway).CloseBatch()
            Dim form = OpenForm(session)
            Click(form, "btnSearch")
            Assert.Equal(sales, Ids(form, "lvResult", 1))
            ' Column 8 holds the QuickBooks ref numbers, in the same order as the gateway IDs in
            ' column 1.
            Assert.Equal({"2001", "2002"}, Ids(form, "lvResult", 8))
            ' A matched sale must not also appear among the unmatched ones.
            Assert.Empty(Ids(form, "lvUnmatched", 0).Intersect(sales))
            Close(form)
        End Using
    End Sub

    <Fact>
    Public Sub Search_ListsAGatewaySaleMissingInQuickBooksAsUnmatched()
        Using session As New Session()
            Dim missing = ChargeReceipt(session, "2001", post:=False)
            session.Factory.CreatePaymentComponent(session.Gateway).CloseBatch()
            Dim form = OpenForm(session)
            Click(form, "btnSearch")
            Assert.Contains(missing, Ids(form, "lvUnmatched", 0))
            Assert.Empty(Ids(form, "lvResult", 1))
            Close(form)
        End Using
    End Sub

    <Fact>
    Public Sub Search_MatchesASettledInvoicePaymentWithItsReceivedPayment()
        Using session As New Session()
            Dim sale = PayInvoice(session, "1001")
            session.Factory.CreatePaymentComponent(session.Gateway).CloseBatch()
            Dim form = OpenForm(session)
            Click(form, "btnSearch")
            Dim row = Find(Of ListView)(form, "lvResult").Items.Cast(Of ListViewItem)().Single()
            ' The row's first column names the QuickBooks record type that matched, here
            ' ReceivePayment.
            Assert.Equal({"ReceivePayment", sale}, {row.Text, row.SubItems(1).Text})
            Close(form)
        End Using
    End Sub

    ' The payment's reference was changed in QuickBooks and it is deposited there already: it is
    ' neither matched nor pending, and the search goes on to the next sale.
    <Fact>
    Public Sub Search_PassesOverAReceivedPaymentAlreadyDeposited()
        Using session As New Session()
            PayInvoice(session, "1001")
            Dim file = XElement.Load(session.Company.Path)
            ' The payment just received for 1001 is the last ReceivePaymentRet in the file.
            Dim payment = file.Descendants("ReceivePaymentRet").Last()
            payment.SetElementValue("RefNumber", "Check 55")
            ' A DepositTxnID marks the payment as already deposited.
            payment.SetElementValue("DepositTxnID", "D1")
            file.Save(session.Company.Path)
            Dim receipt = ChargeReceipt(session, "2001")
            session.Factory.CreatePaymentComponent(session.Gateway).CloseBatch()
            Dim form = OpenForm(session)
            Click(form, "btnSearch")
            ' Only the receipt shows up, which shows the search did not stop at the payment it
            ' could not match.
            Assert.Equal({receipt}, Ids(form, "lvResult", 1))
            Assert.Empty(Ids(form, "lvPending", 0))
            Close(form)
        End Using
    End Sub

    <Fact>
    Public Sub Deposit_OfTheCheckedRowsLandsInTheChosenAccount()
        Using session As New Session()
            ChargeReceipt(session, "2001")
            ChargeReceipt(session, "2002")
            session.Factory.CreatePaymentComponent(session.Gateway).CloseBatch()
            Dim form = OpenForm(session)
            Click(form, "btnSearch")
            Dim rows = Find(Of ListView)(form, "lvResult")
            For Each row As ListViewItem In rows.Items
                row.Checked = True
            Next
            Answering(Sub() Click(form, "btnDeposit"),
                Sub(deposit)
                    If TypeOf deposit IsNot frmDeposit Then Return
                    Find(Of ComboBox)(deposit, "cmbAccount").SelectedItem = "Checking"
                    Type(deposit, "txtMemo", "Card sales")
                    Click(deposit, "btnDeposit")
                End Sub)
            ' Deposited rows are removed from the result list.
            Assert.Empty(rows.Items)
            Dim made = session.Company.Records("DepositRet").Single()
            Assert.Equal("Checking", made.Element("DepositToAccountRef").Element("FullName").Value)
            ' 105.00 is the two receipts together, 45.00 plus 60.00, as the settled file in the
            ' Load test lists them.
            Assert.Equal("105.00", made.Element("DepositTotal").Value)
            Assert.Equal({"S2001-1", "S2002-1"}, made.Descendants("DepositLineRet").Select(Function(l) l.Element("TxnID").Value))
            Dim waiting = session.Erp.GetReceivedPaymentsToDepositList()
            ' No sales receipt that starts with S200 is left among the payments still waiting for
            ' a deposit.
            Assert.DoesNotContain(Enumerable.Range(0, waiting.Count), Function(i) waiting.GetAt(i).TxnID.GetValue().StartsWith("S200"))
            Close(form)
        End Using
    End Sub

    <Fact>
    Public Sub Load_OfASettledTransactionsFileGivesTheSameMatch()
        Using session As New Session()
            Dim sales = {ChargeReceipt(session, "2001"), ChargeReceipt(session, "2002")}
            Dim file = Path.Combine(Path.GetTempPath(), "settled-" & session.CompanyID & ".csv")
            ' A header line, then one line per sale with its gateway ID, date, auth code, amount
            ' and card holder.
            IO.File.WriteAllLines(file, {"TransactionID,TranDate,AuthCode,Amount,CardHolder", sales(0) & ",01/05/2027,123456,45.00,Adams Hardware", sales(1) & ",01/05/2027,654321,60.00,Baker Bakery"})
            Dim form = OpenForm(session)
            Click(form, "rbManual")
            Click(form, "btnSearch")
            ' Searching in manual mode with no file chosen sets this status and leaves the lists
            ' untouched.
            Assert.Equal("Error:Please select choose file.", Find(Of Label)(form, "lblSearchStatus").Text)
            Type(form, "txtFilePath", file)
            Click(form, "btnSearch")
            Assert.Equal(sales, Ids(form, "lvResult", 1))
            ' Loading the file yields the same matches and order as the gateway search in the
            ' first test.
            Assert.Equal({"2001", "2002"}, Ids(form, "lvResult", 8))
            Close(form)
            IO.File.Delete(file)
        End Using
    End Sub
End Class
