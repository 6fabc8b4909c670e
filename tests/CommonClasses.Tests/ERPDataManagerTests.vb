Imports Interop.QBFC8
Imports BRILAVAN.QBLayer

' ERPDataManager's requests on the sample company of the QuickBooks stand-in, and 003's lookups.
Public Class ERPDataManagerTests

    <Fact>
    Public Sub OpenInvoices_ByRefNumberRangeDateRangeAndCustomer()
        Using company As New Company()
            Dim byNumber = company.Erp.GetOpenInvoices("1000", "1002")
            ' The result list is read by index through Count and GetAt. The range 1000 to 1002
            ' yields only 1001 and 1002.
            Assert.Equal({"1001", "1002"}, Enumerable.Range(0, byNumber.Count).Select(Function(i) byNumber.GetAt(i).RefNumber.GetValue()))
            Dim byDate = company.Erp.GetOpenInvoices(New Date(2026, 11, 15), New Date(2026, 12, 31))
            Assert.Equal(3, byDate.Count)
            Dim baker = company.Erp.GetOpenInvoicesforgivencustomer("Baker Bakery")
            Assert.Equal(1, baker.Count)
            Assert.Equal("1003", baker.GetAt(0).RefNumber.GetValue())
            ' No match gives Nothing, not an empty list.
            Assert.Null(company.Erp.GetOpenInvoices("1000", "1000", "Baker Bakery"))
        End Using
    End Sub

    <Fact>
    Public Sub Company_NameFromTheOpenCompany()
        Using company As New Company()
            Assert.Equal("Sample Company Inc", company.Erp.GetCompanyid().CompanyName.GetValue())
            Assert.Equal("Sample Company Inc", company.Erp.GetCurrentCompany())
            ' A path to a missing company file makes TestConnection return False.
            Assert.False(company.Erp.TestConnection(ValidationProcess.APPLICATION_NAME, company.Path & ".missing"))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateAuthCodeToInvoice_WritesTheCodeAndRefusesAStaleInvoice()
        Using company As New Company()
            Dim invoice = company.Erp.GetINvoiceForGivenTxnID("I1002-1")
            Dim errorMsg As String = Nothing
            Assert.True(company.Erp.UpdateAuthCodeToInvoice(invoice, "A7781", errorMsg))
            Assert.Equal("Authcode:A7781", CStr(company.Record("Invoice", "1002").Element("Memo")))
            ' The same invoice object still carries its old edit sequence after the first write,
            ' so QuickBooks refuses it and the reason is put into errorMsg.
            Assert.False(company.Erp.UpdateAuthCodeToInvoice(invoice, "A7782", errorMsg))
            Assert.Contains("edit sequence", errorMsg)
        End Using
    End Sub

    <Fact>
    Public Sub SalesReceipt_PostedThenVoided()
        Using company As New Company()
            Dim receipt = company.Erp.GetSalesReceiptGivenTxnID("S2001-1")
            Dim errorMsg As String = Nothing
            ' "T501" plus the "U" suffix, then a space and V111, yields the memo checked below.
            Assert.True(company.Erp.PostAndUpdateSalesReceipt(receipt, "U", "T501", "Visa", "", errorMsg, "111", New List(Of String) From {"Co1", "Db1"}))
            Dim posted = company.Record("SalesReceipt", "2001")
            Assert.Equal("T501U V111", CStr(posted.Element("Memo")))
            Assert.Equal("false", CStr(posted.Element("IsPending")))
            Assert.True(company.Erp.VoidTransaction("S2001-1", ENTxnVoidType.tvtSalesReceipt, errorMsg))
            ' Voiding keeps the receipt but sets its total to 0.00.
            Assert.Equal("0.00", CStr(company.Record("SalesReceipt", "2001").Element("TotalAmount")))
        End Using
    End Sub

    <Fact>
    Public Sub ReceivePayments_PayInvoicesAndRefuseMoreThanTheBalance()
        Using company As New Company()
            Dim errorMsg As String = Nothing
            Dim invoice = company.Erp.GetINvoiceForGivenTxnID("I1003-1")
            Assert.True(company.Erp.CreateReceivePaymentForTransaction(invoice, New List(Of String) From {"Co1", "Db1"}, "MasterCard", "U", "T77", errorMsg, "444", "Accounts Receivable", "MasterCard"))
            Assert.Equal("0.00", CStr(company.Record("Invoice", "1003").Element("BalanceRemaining")))
            ' The payment's RefNumber is built the same way: "T77" plus "U", a space, then M444.
            Dim payment = company.Record("ReceivePayment", "T77U M444")
            Assert.Equal("80.50", CStr(payment.Element("TotalAmount")))

            Dim adams = New List(Of IInvoiceRet) From {company.Erp.GetInvoice("1001"), company.Erp.GetInvoice("1002")}
            ' Paying both invoices of the customer leaves no open ones, so the lookup returns
            ' Nothing.
            Assert.True(company.Erp.CreateReceivePaymentForGroupofTrans(adams, 412.0, "Adams Hardware", "Visa", "U", "T78", errorMsg, "111", "Visa"))
            Assert.Null(company.Erp.GetOpenInvoicesforgivencustomer("Adams Hardware"))

            ' 500.00 is more than the 400.00 balance, so the payment is refused and the balance is
            ' unchanged.
            Assert.False(company.Erp.CreateReceivePaymentForEmailInvoice("I1004-1", "Carter Consulting", 500.0, "", "T79G V111", errorMsg, "Accounts Receivable", "Visa"))
            Assert.Contains("not valid", errorMsg)
            Assert.Equal("400.00", CStr(company.Record("Invoice", "1004").Element("BalanceRemaining")))
        End Using
    End Sub

    <Fact>
    Public Sub Deposit_TakesPaymentsOutOfUndepositedFunds()
        Using company As New Company()
            Dim waiting = company.Erp.GetReceivedPaymentsToDepositList()
            Assert.Equal(3, waiting.Count)
            Dim deposit As New List(Of IReceivePaymentToDepositRet) From {company.Erp.ReceivedPaymentsToDepositList("S2001-1"), company.Erp.ReceivedPaymentsToDepositList("R3001-1")}
            Assert.True(company.Erp.MakeDeposit(deposit, "Checking", New Date(2026, 12, 14), "December"))
            ' Three payments were waiting and two were deposited, which leaves one.
            Assert.Equal(1, company.Erp.GetReceivedPaymentsToDepositList().Count)
            Dim made = XElement.Load(company.Path).Element("DepositRet")
            ' 165.00 is the two payments' sum: 45.00 from receipt S2001-1 plus 120.00 from payment
            ' R3001-1.
            Assert.Equal("165.00", CStr(made.Element("DepositTotal")))
            Assert.Equal("Checking", CStr(made.Element("DepositToAccountRef").Element("FullName")))
        End Using
    End Sub

    <Fact>
    Public Sub Customers_FilterTokenFieldAndCardOnFile()
        Using company As New Company()
            ' "ba" in lower case still finds "Baker Bakery".
            Dim found = company.Erp.GetCustomerDataForGivenFilter(ENMatchCriterion.mcStartsWith, "ba")
            Assert.Equal(1, found.Count)
            Assert.Equal("Baker Bakery", found.GetAt(0).FullName.GetValue())
            Assert.Equal(3, company.Erp.GetCustomerData().Count)
            ' SetFieldValue returns True, and the TRC field then contains U9001.
            Assert.True(company.Erp.SetFieldValue("Adams Hardware", "TRC", "U9001", "V1111", "1230"))
            Assert.Contains("U9001", company.Erp.GetTRCValueForGivenCustomer("Adams Hardware", "TRC"))
            Assert.Equal("4111111111111111", company.Erp.GetCreditCardInfo("Adams Hardware").CreditCardNo)
        End Using
    End Sub

    <Fact>
    Public Sub CreditMemo_FoundForTheCustomerAndRefunded()
        Using company As New Company()
            Dim memos = company.Erp.GetCreditMemoGivenCustomer("Adams Hardware", Date.MinValue, Date.MinValue, String.Empty, String.Empty)
            Assert.Equal(1, memos.Count)
            Assert.True(company.Erp.RefundCreditCardAdd("Adams Hardware", "Visa", "M4001-1", "T80U", "25.00", "111", "V", "Accounts Receivable"))
            Assert.True(company.Erp.UpdateCreditMemoDetail("M4001-1", "R555", "Adams Hardware"))
            Dim memo = company.Record("CreditMemo", "4001")
            Assert.Equal("0.00", CStr(memo.Element("CreditRemaining")))
            Assert.Equal("Authcode:R555", CStr(memo.Element("Memo")))
            ' The memo's credit is already 0.00, so a second refund against it is refused.
            Assert.False(company.Erp.RefundCreditCardAdd("Adams Hardware", "Visa", "M4001-1", "T81U", "25.00", "111", "V", "Accounts Receivable"))
        End Using
    End Sub

    <Fact>
    Public Sub QBLayer_PaymentMethodLookups()
        Using company As New Company()
            Assert.Equal("Visa", New QBFunctions().GetPaymentMethod("Visa"))
            Assert.Equal("MasterCard", New QBFunctionsPaymentMethod().GetPaymentMethodNew("MasterCard"))
            Assert.Equal("E-Check", New QBFunctions().GetPreferredPaymentMethod("Carter Consulting"))
            ' "E-Check" also contains "Check"; a second lookup on the same instance opens its connection again.
            Dim lookups As New QBFunctions()
            ' The lookup must return exactly "Check" here, not "E-Check", on an instance that is
            ' then used again for "Visa".
            Assert.Equal("Check", lookups.GetPaymentMethod("Check"))
            Assert.Equal("Visa", lookups.GetPaymentMethod("Visa"))
            Dim lookupsNew As New QBFunctionsPaymentMethod()
            ' QBFunctionsPaymentMethod is checked for the same two-lookup sequence.
            Assert.Equal("Check", lookupsNew.GetPaymentMethodNew("Check"))
            Assert.Equal("Visa", lookupsNew.GetPaymentMethodNew("Visa"))
        End Using
    End Sub
End Class
