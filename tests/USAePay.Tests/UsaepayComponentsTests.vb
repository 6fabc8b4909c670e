Imports System.IO
Imports System.Xml.Linq

' The USAePay plug-in as the program loads it (PaymentFactory with the company's USAePay settings),
' against the gateway stand-in: sales, refunds and voids, the open batch and the settled ones, the
' customer's stored token, and the settings form the company's keys come from.
Public Class UsaepayComponentsTests
    Implements IClassFixture(Of UsaepayCompany)

    Private ReadOnly company As UsaepayCompany
    Private ReadOnly settings As PaymentComponent

    Public Sub New(company As UsaepayCompany)
        Me.company = company
        ' xUnit builds a new instance of this class for each test, so the settings are read again
        ' from the Servicemanager every time, while the UsaepayCompany fixture is shared by the
        ' whole class.
        settings = company.Settings()
    End Sub

    ''' <summary>
    ''' Each call gives a fresh component, so properties set on one gateway for a test never carry
    ''' over to the next call.
    ''' </summary>
    Private Function Gateway() As IPayment
        Return New PaymentFactory().CreatePaymentComponent(settings)
    End Function

    ''' <summary>
    ''' Every request charges 25.50 for PO-7; the prefix "U" and suffix "V111" are the same ones the
    ''' FetchTRCvalue test uses to build its stored value, and a TransactionId is passed only for
    ''' voids.
    ''' </summary>
    Private Function Request(Optional transactionId As String = Nothing) As PaymentRequest
        Return New PaymentRequest With {.Amount = 25.5D, .PoNum = "PO-7", .dbName = settings.Databasename, .companyid = settings.CompanyID,
            .customername = "Adams Hardware", .prefix = "U", .suffix = "V111", .TransactionId = transactionId}
    End Function

    Private Function Card(expYear As Integer) As IPayment
        Dim g = Gateway()
        g.PaymentMode = PaymentMode.Credit
        g.CreditCardNumber = "4111111111111111"
        g.ExpMonth = "12"
        g.ExpYear = expYear.ToString()
        g.CardHolderName = "Jane Adams"
        g.InvoiceNumber = "1001"
        Return g
    End Function

    ''' <summary>
    ''' No card number is set: with TRCValue on, the charge is made against the earlier transaction
    ''' whose ID is given in TRC.
    ''' </summary>
    Private Function Token(transactionId As String) As IPayment
        Dim g = Gateway()
        g.PaymentMode = PaymentMode.Credit
        g.TRCValue = True
        g.TRC = transactionId
        g.InvoiceNumber = "1002"
        Return g
    End Function

    Private Function ApprovedSale() As PaymentResponse
        ' An expiry two years ahead keeps the card valid whenever the tests run; the assertion
        ' here stops any test built on this sale at the sale itself.
        Dim response = Card(Date.Today.Year + 2).Sale(Request(), Nothing)
        Assert.Equal(ChargeResult.Approved, response.ChargeResult)
        Return response
    End Function

    <Fact>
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

    <Fact>
    Public Sub ECheckSale_WithAValidRoutingNumberIsApproved()
        Dim g = Gateway()
        g.PaymentMode = PaymentMode.ECheck
        g.BARoutingNumber = "021000021"
        g.BankAccountNumber = "123456789"
        g.RecordType = "8"
        g.InvoiceNumber = "1003"
        Assert.Equal(ChargeResult.Approved, g.Sale(Request(), Nothing).ChargeResult)
    End Sub

    <Fact>
    Public Sub TokenSale_OnAnEarlierSaleIsApprovedAsANewTransaction()
        Dim first = ApprovedSale()
        Dim response = Token(first.TransactionId).Sale(Request(), Nothing)
        Assert.Equal(ChargeResult.Approved, response.ChargeResult)
        Assert.NotEqual(first.TransactionId, response.TransactionId)
    End Sub

    <Fact>
    Public Sub Refund_OnTheTokenOfASaleIsApproved()
        Dim sale = ApprovedSale()
        Assert.Equal(ChargeResult.Approved, Token(sale.TransactionId).Refund(Request(), Nothing).ChargeResult)
    End Sub

    <Fact>
    Public Sub Refund_ToACardWithNoRecordedSaleIsDeclined()
        Dim g = Card(Date.Today.Year + 2)
        ' Same holder and expiry, but a card number on which no sale was ever made.
        g.CreditCardNumber = "5555555555554444"
        Dim response = g.Refund(Request(), Nothing)
        Assert.Equal(ChargeResult.Declined, response.ChargeResult)
        Assert.Equal("No recorded sale on this card", response.ErrorMsg)
    End Sub

    <Fact>
    Public Sub Void_OfASaleIsApprovedOnce()
        Dim sale = ApprovedSale()
        Assert.Equal(ChargeResult.Approved, Gateway().VoidTransaction(Request(sale.TransactionId)).ChargeResult)
        ' The second void of the same transaction must be declined.
        Assert.Equal(ChargeResult.Declined, Gateway().VoidTransaction(Request(sale.TransactionId)).ChargeResult)
        ' Only the approved void is recorded with the online service.
        Dim voids = XElement.Load(Path.Combine(Environment.GetEnvironmentVariable("ONLINE_SERVICE_DATA"), "OnlineService.xml")).Elements("VoidTransactions")
        Assert.Single(voids, Function(v) v.Element("TxnID").Value = sale.TransactionId)
    End Sub

    <Fact>
    Public Sub SettledTransactions_AfterTheBatchIsClosedAreFoundByDate()
        Dim sale = ApprovedSale()
        Gateway().CloseBatch()
        ' A window from yesterday to tomorrow holds today's sale whatever the hour the test runs.
        Dim settled = Gateway().GetSettledTransactionsDataTable(Date.Today.AddDays(-1), Date.Today.AddDays(1), "0", "100000")
        ' The sale has to be listed with Status "S" after the batch is closed.
        Assert.Contains(settled.Rows.Cast(Of DataRow)(), Function(r) r("TransactionID").ToString() = sale.TransactionId AndAlso r("Status").ToString() = "S")
    End Sub

    <Fact>
    Public Sub FetchTRCvalue_GivesTheTokenStoredForTheQuickBooksCustomer()
        ' Opens a QuickBooks session only long enough to read the first customer of the first
        ' response in the list.
        Dim qb As New Interop.QBFC8.QBSessionManagerClass()
        qb.OpenConnection("", "USAePay tests")
        qb.BeginSession("", Interop.QBFC8.ENOpenMode.omDontCare)
        Dim query = qb.CreateMsgSetRequest("US", 7, 0)
        query.AppendCustomerQueryRq()
        Dim customer = DirectCast(qb.DoRequests(query).ResponseList.GetAt(0).Detail, Interop.QBFC8.ICustomerRetList).GetAt(0)
        qb.EndSession()
        qb.CloseConnection()
        ' The stored value is the prefix, the sale's ID, a space and the suffix; a sale with ID
        ' 123 gives "U123 V111".
        Dim stored = "U" & ApprovedSale().TransactionId & " V111"
        Call New Servicemanager().UpdateETRC(settings.Databasename, settings.CompanyID, customer.FullName.GetValue(), stored)
        ' Reads back the value kept under "ETRC" for that customer and expects exactly the string
        ' stored above.
        Assert.Equal(stored, Gateway().FetchTRCvalue(customer, "ETRC", settings.CompanyID, settings.Databasename))
    End Sub

    <Fact>
    Public Sub SettingsForm_ShowsTheSavedKeysAndSavesAChangedPin()
        ' The Using block disposes of this form before SaveSettings opens a new one.
        Using form = UsaepayCompany.SettingsForm()
            Assert.Equal("_Test_SourceKey_1", form.Controls("txtSourceKey").Text)
            Assert.Equal("Front desk", form.Controls("txtKeyName").Text)
        End Using
        ' Because the fixture is shared, later tests in this class read settings that carry the
        ' pin 5678.
        Assert.Equal("Records updated successfully.", UsaepayCompany.SaveSettings("Front desk", "_Test_SourceKey_1", "5678"))
        ' The pin typed into txtPin comes back from the Servicemanager as the component's
        ' PasswordID.
        Assert.Equal("5678", company.Settings().PasswordID)
    End Sub
End Class
