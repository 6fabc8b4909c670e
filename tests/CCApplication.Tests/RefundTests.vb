Imports System.Reflection

' The Refund/Void form (008 frmRefund) as the Refund/Void menu opens it, driven as a person does:
' load the customers, search, check rows, then the user's PIN; on the sample company and the
' USAePay gateway stand-in.
Public Class RefundTests
    ''' <summary>
    ''' Open registers this user and PIN, and EnterPin answers the PIN panel with them. The
    ''' wrong-PIN test passes a different value to show that only the registered PIN gets through.
    ''' </summary>
    Private Const User As String = "Kim Lee"
    Private Const Pin As String = "4321"
    ''' <summary>
    ''' This is the raw text written into the reader file after the swipe link is clicked. The test
    ''' then waits until the form's card control reports exactly the same text, so the write and the
    ''' comparison both use this one constant.
    ''' </summary>
    Private Const Swipe As String = "%B4111111111111111^ADAMS/JANE^3012101?;4111111111111111=30121010000?"

    ''' <summary>
    ''' The user is added before the form is built so that the PIN panel can offer it.
    ''' ValidationProcess.userselection is reset here and again in Close, so one test's choice does
    ''' not carry into the next. The form is read back from the shared myFrmRefund after GetInstance
    ''' and shown.
    ''' </summary>
    Private Shared Function Open(session As Session) As frmRefund
        session.AddUser(User, Pin)
        ValidationProcess.userselection = False
        frmRefund.GetInstance(session.Erp, session.Services, session.Gateway, session.Factory)
        frmRefund.myFrmRefund.Show()
        Return frmRefund.myFrmRefund
    End Function

    Private Shared Sub Close(form As frmRefund)
        ' Closing runs under Answering so that any dialog raised on close is answered instead of
        ' blocking the test. The shared field is then cleared so it no longer points at the closed
        ' form.
        Answering(Sub() form.Close())
        frmRefund.myFrmRefund = Nothing
        ValidationProcess.userselection = False
    End Sub

    ' Clicks on controls that are not buttons: the customer picture, links, check boxes.
    Private Shared Sub Raise(form As Form, name As String, method As String, args As EventArgs)
        ' Controls.Find searches nested controls, and the first match is taken. An unknown name
        ' gives an empty array, so indexing it throws here.
        Dim control = form.Controls.Find(name, True)(0)
        ' The non-public handler is looked up by its name and the argument's runtime type, then
        ' invoked on that control, the same path a real click takes.
        control.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(control, {args})
    End Sub

    Private Shared Sub LoadCustomer(form As frmRefund, customer As String)
        ' Selecting a customer only works once btnLoad has filled cmbCustomerJob, so the load area
        ' is opened, all customers are asked for and loaded first.
        Raise(form, "picLoadCustomer", "OnClick", EventArgs.Empty)
        Find(Of CheckBox)(form, "chkAll").Checked = True
        Click(form, "btnLoad")
        Find(Of ComboBox)(form, "cmbCustomerJob").SelectedItem = customer
    End Sub

    ' The PIN panel that Refund or Void opens, answered with the user and the PIN.
    Private Shared Sub EnterPin(form As frmRefund, pin As String)
        ' btnRefund starts both refunds and voids, since the void test also comes through here.
        ' The visibility check fails the test as soon as the form answers with something other
        ' than the PIN panel.
        Click(form, "btnRefund")
        Assert.True(Find(Of Panel)(form, "pnlUserPin").Visible)
        Find(Of ComboBox)(form, "cmbUserName").SelectedItem = User
        Type(form, "txtPinNumber", pin)
        Click(form, "btnPinContinue")
    End Sub

    ' A sale on Jane Adams' card, as one charged earlier; the gateway's refunds and voids name it.
    Private Shared Function CardSale(session As Session, amount As Decimal) As String
        ' The sale is charged straight through a payment component from the session's factory, not
        ' through the form, so the gateway holds a sale for the form to refund or void.
        Dim gateway = session.Factory.CreatePaymentComponent(session.Gateway)
        gateway.PaymentMode = Enumerations.PaymentMode.Credit
        gateway.CreditCardNumber = "4111111111111111"
        gateway.ExpMonth = "12"
        gateway.ExpYear = "2030"
        gateway.CardHolderName = "Jane Adams"
        gateway.InvoiceNumber = "2001"
        Dim response = gateway.Sale(New PaymentRequest With {.Amount = amount, .PoNum = "", .companyid = session.Gateway.CompanyID, .dbName = session.Gateway.Databasename, .customername = "Adams Hardware"}, Nothing)
        ' Requiring Approved makes a declined sale fail during setup, not later in a confusing
        ' assertion.
        Assert.Equal(Enumerations.ChargeResult.Approved, response.ChargeResult)
        Return response.TransactionId
    End Function

    Private Shared Function GatewayRecord(refNum As String) As XElement
        ' The folder defaults to USAePayData under Bin. The two-argument If returns the variable's
        ' value unless it is Nothing.
        Dim folder = Path.Combine(Bin, If(Environment.GetEnvironmentVariable("USAEPAY_DATAFOLDER"), "USAePayData"))
        ' Single throws if the reference is missing or recorded twice, so each assertion expects
        ' exactly one gateway entry per reference.
        Return XElement.Load(Path.Combine(folder, "transactions.xml")).Elements("t").Single(Function(t) t.@ref = refNum)
    End Function

    Private Shared Function CreditMemo(session As Session, refNumber As String) As XElement
        Return session.Company.Records("CreditMemoRet").Single(Function(m) m.<RefNumber>.Value = refNumber)
    End Function

    Private Shared Sub SearchCreditMemos(form As frmRefund)
        Click(form, "btnSearch")
        Dim list = Find(Of ListView)(form, "lvRefundResult")
        ' Waiting for rows alone could let EnterPin click a Refund button that is not yet enabled,
        ' so both conditions are polled.
        WaitFor(Function() list.Items.Count > 0 AndAlso Find(Of Button)(form, "btnRefund").Enabled)
    End Sub

    <Fact>
    Public Sub CreditMemo_IsRefundedToTheSwipedCard_AndRecordedInQuickBooks()
        ' GetTempFileName creates the file, so it is deleted at once. The reader path then exists
        ' only after the swipe is written, and the variable is cleared in Finally.
        Dim reader = Path.GetTempFileName()
        File.Delete(reader)
        Environment.SetEnvironmentVariable("CARD_READER_FILE", reader)
        Using session As New Session()
            ' The 25.00 charge matches credit memo 4001, which the refund should use up in full.
            CardSale(session, 25D)
            Dim form = Open(session)
            Try
                LoadCustomer(form, "Adams Hardware")
                SearchCreditMemos(form)
                Dim list = Find(Of ListView)(form, "lvRefundResult")
                Assert.Equal("4001", list.Items(0).Text)
                list.Items(0).Checked = True
                Dim swipeLink = Find(Of LinkLabel)(form, "lnkSwipeCCReader")
                Assert.True(swipeLink.Enabled)
                Raise(form, "lnkSwipeCCReader", "OnLinkClicked", New LinkLabelLinkClickedEventArgs(swipeLink.Links(0)))
                ' The swipe is written only after the link is clicked, as a card swiped once the
                ' reader is waiting.
                File.WriteAllText(reader, Swipe)
                Dim card = Find(Of GETCCDATAvb)(form, "GetccdatAvb1")
                WaitFor(Function() CStr(card.GetSwipeData) = Swipe)
                Answering(Sub() EnterPin(form, Pin))
                ' The refunded memo leaves the result list, which marks the end of the refund.
                WaitFor(Function() list.Items.Count = 0)
            Finally
                Close(form)
                Environment.SetEnvironmentVariable("CARD_READER_FILE", Nothing)
            End Try
            ' 25.00 refunded against 25.00 remaining leaves 0.00. The wrong-PIN test checks that
            ' the amount stays 25.00.
            Assert.Equal("0.00", CreditMemo(session, "4001").<CreditRemaining>.Value)
            Dim refund = session.Company.Records("ARRefundCreditCardRet").Single()
            Assert.Equal("Adams Hardware", refund.<CustomerRef>.<FullName>.Value)
            ' The stored RefNumber ends in U. TrimEnd drops every trailing U, so "T80U" gives
            ' "T80", the key used by GatewayRecord.
            Dim refNum = refund.<RefNumber>.Value.TrimEnd("U"c)
            Dim credit = GatewayRecord(refNum)
            Assert.Equal("C", credit.@type)
            Assert.Equal(25D, CDec(Val(credit.@amount)))
            ' The memo starts with "Authcode:" and the gateway's auth value, the same form that
            ' UpdateAuthCodeToInvoice writes.
            Assert.StartsWith("Authcode:" & credit.@auth, CreditMemo(session, "4001").<Memo>.Value)
        End Using
    End Sub

    <Fact>
    Public Sub Sale_OfTheOpenBatch_IsVoided_AndItsSalesReceiptVoidedInQuickBooks()
        Using session As New Session()
            ' 45.00 matches sales receipt 2001's amount.
            Dim refNum = CardSale(session, 45D)
            Dim receipt = session.Erp.GetSalesReceipt("2001")
            ' Posting the receipt with the gateway reference makes the sale appear on the Void
            ' tab.
            Assert.True(session.Erp.PostAndUpdateSalesReceipt(receipt, "U", refNum, "Visa", "", "", "111", New List(Of String) From {session.Gateway.CompanyID, session.Gateway.Databasename}))
            Dim form = Open(session)
            Try
                ' Index 1 is the Void tab.
                Find(Of TabControl)(form, "tbRefund").SelectedIndex = 1
                Answering(Sub() Click(form, "btnSearch"))
                Dim list = Find(Of ListView)(form, "lvVoidResult")
                ' The row's text is the gateway reference returned by CardSale, and Single fails
                ' if it is listed twice.
                Dim row = list.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = refNum)
                Assert.Equal("Sales", row.SubItems(4).Text)
                row.Checked = True
                Answering(Sub() EnterPin(form, Pin))
                ' Waiting for this row alone to leave the list allows other rows to remain.
                WaitFor(Function() Not list.Items.Contains(row))
            Finally
                Close(form)
            End Try
            Assert.Equal("V", GatewayRecord(refNum).@status)
            Dim voided = session.Company.Records("SalesReceiptRet").Single(Function(r) r.<RefNumber>.Value = "2001")
            ' The voided receipt keeps its record, with the memo "Voided." and IsPending set to
            ' true.
            Assert.Equal("Voided.", voided.<Memo>.Value)
            Assert.Equal("true", voided.<IsPending>.Value)
        End Using
    End Sub

    <Fact>
    Public Sub WrongPin_RefusesTheRefund()
        Using session As New Session()
            Dim form = Open(session)
            Try
                LoadCustomer(form, "Adams Hardware")
                SearchCreditMemos(form)
                Find(Of ListView)(form, "lvRefundResult").Items(0).Checked = True
                ' "1111" is not the registered PIN.
                Answering(Sub() EnterPin(form, "1111"))
                Assert.Equal("Please enter valid PIN number", Find(Of Label)(form, "lblStatus").Text)
                ' The panel stays open after a wrong PIN so the user can try again.
                Assert.True(Find(Of Panel)(form, "pnlUserPin").Visible)
            Finally
                Close(form)
            End Try
            ' Nothing is refunded: the memo keeps its 25.00 and no refund record is added.
            Assert.Equal("25.00", CreditMemo(session, "4001").<CreditRemaining>.Value)
            Assert.Empty(session.Company.Records("ARRefundCreditCardRet"))
        End Using
    End Sub

    <Fact>
    Public Sub PayGuard_ForACustomerWithoutAToken_UnchecksItself()
        Using session As New Session()
            Dim form = Open(session)
            Try
                LoadCustomer(form, "Carter Consulting")
                ' The number of dialogs is taken first so that only dialogs raised by this click
                ' are checked.
                Dim dialogs = Desktop.Dialogs.Count
                ' Raising OnClick toggles the check box, and the form's handler then clears it
                ' again for a customer without a token.
                Answering(Sub() Raise(form, "chkPayGuard", "OnClick", EventArgs.Empty))
                Assert.False(Find(Of CheckBox)(form, "chkPayGuard").Checked)
                ' Skip then Single requires exactly one new dialog.
                Assert.Equal("Customer has not been setup for PayGuard™.  Please enter payment account information.", Desktop.Dialogs.Skip(dialogs).Single())
            Finally
                Close(form)
            End Try
        End Using
    End Sub
End Class
