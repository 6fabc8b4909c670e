' The USAePay plug-in as the program loads it (PaymentFactory with the company's USAePay settings),
' against the gateway stand-in: sales, refunds and voids, the open batch and the settled ones.
Public Class UsaepayComponentsTests
    Implements IClassFixture(Of GatewayHost)

    Private Const OnlineService As String = "needs the online-service stand-in (issue 5) for the approved transaction's sales record"

    Private Shared Function Gateway() As IPayment
        Dim company As New PaymentComponent With {.GatewayName = "USAePay", .AssemblyName = "BRILAVAN.USAePay", .ClassName = "BRILAVAN.USAePay.UsaepayComponents",
            .SettingsFormClassName = "BRILAVAN.USAePay.frmSettings", .KeyName = "Front desk", .LoginID = "_Test_SourceKey_1", .PasswordID = "1234",
            .CompanyID = "Sa1001", .Databasename = "Sa1001"}
        Return New PaymentFactory().CreatePaymentComponent(company)
    End Function

    Private Shared Function Request(Optional transactionId As String = Nothing) As PaymentRequest
        Return New PaymentRequest With {.Amount = 25.5D, .PoNum = "PO-7", .dbName = "Sa1001", .companyid = "Sa1001", .customername = "John Doe",
            .prefix = "U", .suffix = "V111", .TransactionId = transactionId}
    End Function

    Private Shared Function Card(expYear As Integer) As IPayment
        Dim g = Gateway()
        g.PaymentMode = PaymentMode.Credit
        g.CreditCardNumber = "4111111111111111"
        g.ExpMonth = "12"
        g.ExpYear = expYear.ToString()
        g.CardHolderName = "John Doe"
        g.InvoiceNumber = "1001"
        Return g
    End Function

    Private Shared Function Token(mode As PaymentMode, transactionId As String) As IPayment
        Dim g = Gateway()
        g.PaymentMode = mode
        g.TRCValue = True
        g.TRC = transactionId
        g.InvoiceNumber = "1002"
        Return g
    End Function

    Private Shared Function ApprovedSale() As PaymentResponse
        Dim response = Card(Date.Today.Year + 2).Sale(Request(), Nothing)
        Assert.Equal(ChargeResult.Approved, response.ChargeResult)
        Return response
    End Function

    <Fact(Skip:=OnlineService)>
    Public Sub CardSale_IsApprovedAndListedInTheOpenBatch()
        Dim sale = ApprovedSale()
        Dim openBatch = Gateway().GetCurrentOpenBatchDT("CC")
        Assert.Contains(openBatch.Rows.Cast(Of DataRow)(), Function(r) r("TransactionID").ToString() = sale.TransactionId)
    End Sub

    <Fact>
    Public Sub CardSale_WithAnExpiredCardIsDeclined()
        Dim response = Card(2001).Sale(Request(), Nothing)
        Assert.Equal(ChargeResult.Declined, response.ChargeResult)
        Assert.Equal("Card expired", response.ErrorMsg)
    End Sub

    <Fact(Skip:=OnlineService)>
    Public Sub ECheckSale_WithAValidRoutingNumberIsApproved()
        Dim g = Gateway()
        g.PaymentMode = PaymentMode.ECheck
        g.BARoutingNumber = "021000021"
        g.BankAccountNumber = "123456789"
        g.RecordType = "8"
        g.InvoiceNumber = "1003"
        Dim response = g.Sale(Request(), Nothing)
        Assert.Equal(ChargeResult.Approved, response.ChargeResult)
    End Sub

    <Fact(Skip:=OnlineService)>
    Public Sub TokenSale_OnAnEarlierSaleIsApprovedAsANewTransaction()
        Dim first = ApprovedSale()
        Dim response = Token(PaymentMode.Credit, first.TransactionId).Sale(Request(), Nothing)
        Assert.Equal(ChargeResult.Approved, response.ChargeResult)
        Assert.NotEqual(first.TransactionId, response.TransactionId)
    End Sub

    <Fact(Skip:=OnlineService)>
    Public Sub Refund_OnTheTokenOfASaleIsApproved()
        Dim sale = ApprovedSale()
        Dim response = Token(PaymentMode.Credit, sale.TransactionId).Refund(Request(), Nothing)
        Assert.Equal(ChargeResult.Approved, response.ChargeResult)
    End Sub

    <Fact>
    Public Sub Refund_ToACardWithNoRecordedSaleIsDeclined()
        Dim g = Card(Date.Today.Year + 2)
        g.CreditCardNumber = "5555555555554444"
        Dim response = g.Refund(Request(), Nothing)
        Assert.Equal(ChargeResult.Declined, response.ChargeResult)
        Assert.Equal("No recorded sale on this card", response.ErrorMsg)
    End Sub

    <Fact(Skip:=OnlineService)>
    Public Sub Void_OfASaleIsApprovedOnce()
        Dim sale = ApprovedSale()
        Assert.Equal(ChargeResult.Approved, Gateway().VoidTransaction(Request(sale.TransactionId)).ChargeResult)
        Assert.Equal(ChargeResult.Declined, Gateway().VoidTransaction(Request(sale.TransactionId)).ChargeResult)
    End Sub

    <Fact(Skip:=OnlineService)>
    Public Sub SettledTransactions_AfterTheBatchIsClosedAreFoundByDate()
        Dim sale = ApprovedSale()
        Gateway().CloseBatch()
        Dim settled = Gateway().GetSettledTransactionsDataTable(Date.Today.AddDays(-1), Date.Today.AddDays(1), "0", "100000")
        Assert.Contains(settled.Rows.Cast(Of DataRow)(), Function(r) r("TransactionID").ToString() = sale.TransactionId AndAlso r("Status").ToString() = "S")
    End Sub
End Class
