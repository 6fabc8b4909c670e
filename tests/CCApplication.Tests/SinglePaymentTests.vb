Imports BRILAVAN.CommonClasses.Enumerations
Imports COMEventHandler

' Charging one QuickBooks sales receipt or received payment: the data event asks for the payment
' method (frmPaymentMethod), then the card or e-check form charges it and posts it back.
Public Class SinglePaymentTests

    ' QuickBooks' data event for the transaction, answered with the payment method chosen, for a
    ' company with the user clerk (PIN 4321); returns the card or e-check form it opens.
    Private Shared Function Announce(session As Session, kind As String, txnId As String, method As Integer) As Form
        ' This is the same clerk and PIN that Charge answers with.
        session.AddUser("clerk", "4321")
        ValidationProcess.userselection = False
        ' Answering runs the data event and passes each dialog form to the handler. Only
        ' frmPaymentMethod is answered, and any other form is left alone.
        Answering(Sub() Call New EventHandlerObj().inform(New XElement("QBXML", New XElement("QBXMLEvents", New XElement("DataEventList",
                      New XElement("TxnEvent", New XElement("CompanyFilePath", session.Company.Path), New XElement("TxnEventType", kind),
                      New XElement("TxnEventOperation", "Add"), New XElement("TxnID", txnId))))).ToString()),
                  Sub(f)
                      If TypeOf f IsNot frmPaymentMethod Then Return
                      ' In these tests index 0 leads to the card form and index 1 to the e-check
                      ' form.
                      Find(Of ComboBox)(f, "cmbPaymentMethod").SelectedIndex = method
                      Click(f, "btnOk")
                  End Sub)
        ' Last picks the most recently opened card or e-check form, and throws if the event opened
        ' neither.
        Return Application.OpenForms.Cast(Of Form)().Last(Function(f) TypeOf f Is frmCCDetail OrElse TypeOf f Is frmECheckDetails)
    End Function

    ' The clerk's PIN entered after Charge; returns the gateway's transaction id of the result.
    Private Shared Function Charge(form As Form) As String
        Click(form, "btnCharge")
        Find(Of ComboBox)(form, "cmbUserName").SelectedItem = "clerk"
        Type(form, "txtUserPin", "4321")
        Click(form, "btnContinue")
        Dim result = Find(Of Label)(form, "lblResult").Text
        Assert.Contains("Approved", result)
        ' The id is the third colon-separated part, cut at its first comma and trimmed. For
        ' example, "Approved: Id: 123, x" gives "123".
        Return result.Split(":"c)(2).Split(","c)(0).Trim()
    End Function

    Private Shared Sub TypeCard(form As Form)
        Type(form, "txtCreditCardNumber", "4111111111111111")
        Type(form, "txtCardHolderName", "Jane Adams")
        Find(Of NumericUpDown)(form, "nudExpMonth").Value = 12
        Find(Of NumericUpDown)(form, "nudExpYear").Value = 2030
        Find(Of ComboBox)(form, "cmbCreditCardType").SelectedItem = "VISA"
    End Sub

    Private Shared Function Record(session As Session, kind As String, txnId As String) As XElement
        ' SingleOrDefault returns Nothing when the record is gone, which the cancel test relies
        ' on. A duplicate TxnID throws.
        Return session.Company.Records(kind).SingleOrDefault(Function(r) r.Element("TxnID").Value = txnId)
    End Function

    <Fact>
    Public Sub SalesReceiptAnnounced_ChargedByCard_IsPostedWithTheGatewaysTransactionInItsMemo()
        Using session As New Session()
            Dim form = Announce(session, "SalesReceipt", "S2001-1", 0)
            ' The charge amount comes filled from the receipt's total.
            Assert.Equal("45.00", Find(Of TextBox)(form, "txtChargeAmount").Text)
            TypeCard(form)
            Find(Of CheckBox)(form, "chkEmailReceipt").Checked = True
            Dim txn = Charge(form)

            Dim receipt = Record(session, "SalesReceiptRet", "S2001-1")
            ' 111 is the last three digits of the card typed by TypeCard.
            Assert.Equal(txn & " V111", receipt.Element("Memo").Value)
            Assert.Equal("false", receipt.Element("IsPending").Value)
            Assert.Equal("Visa", receipt.Element("PaymentMethodRef").Element("FullName").Value)
            ' The email receipt asked for above is looked up in the online service's saved data
            ' under ONLINE_SERVICE_DATA.
            Dim sent = XElement.Load(Path.Combine(Environment.GetEnvironmentVariable("ONLINE_SERVICE_DATA"), "OnlineService.xml")).Descendants("PaymentReceipts")
            Assert.Contains(sent, Function(r) r.ToString().Contains("jane@adamshardware.example") AndAlso r.ToString().Contains("2001"))
            Answering(Sub() Click(form, "btnCancel"))
        End Using
    End Sub

    ' Someone changed the receipt in QuickBooks while the form was open, so QuickBooks refuses the
    ' update after the card was charged; the clerk is told.
    <Fact>
    Public Sub SalesReceiptChangedMeanwhile_ChargedByCard_SaysQuickBooksDidNotRecordIt()
        Using session As New Session()
            Dim form = Announce(session, "SalesReceipt", "S2001-1", 0)
            Dim file = XElement.Load(session.Company.Path)
            ' Changing EditSequence in the file after the form has read the receipt makes
            ' QuickBooks refuse the update as stale.
            file.Descendants("SalesReceiptRet").Single(Function(r) r.Element("TxnID").Value = "S2001-1").SetElementValue("EditSequence", "changed")
            file.Save(session.Company.Path)
            TypeCard(form)
            ' Clearing first lets Single see only the dialog raised by this charge.
            Dialogs.Clear()
            Answering(Sub() Charge(form))
            Assert.StartsWith("The card was charged, but QuickBooks did not record the payment.", Dialogs.Single())
            ' The receipt stays pending because the update was refused after the charge went
            ' through.
            Assert.Equal("true", Record(session, "SalesReceiptRet", "S2001-1").Element("IsPending").Value)
            Answering(Sub() Click(form, "btnCancel"))
        End Using
    End Sub

    <Fact>
    Public Sub ReceivedPaymentAnnounced_ChargedByECheck_CarriesTheGatewaysTransactionInItsReference()
        Using session As New Session()
            Dim form = Announce(session, "ReceivePayment", "R3001-1", 1)
            ' A typed e-check needs its transaction type, routing and account numbers.
            Find(Of ComboBox)(form, "cmbTransactionTypes").SelectedValue = "5"
            Dialogs.Clear()
            Answering(Sub() Click(form, "btnCharge"))
            ' Only the routing number is reported, though the account number is also empty.
            Assert.Equal({"Bank routing number is mandatory"}, Dialogs)
            Type(form, "txtBankRouteNo", "021000021")
            Type(form, "txtAccountNo", "123456789")
            Type(form, "txtCheckNo", "1001")
            Dim txn = Charge(form)

            Dim payment = Record(session, "ReceivePaymentRet", "R3001-1")
            ' 789 is the last three digits of account 123456789.
            Assert.Equal(txn & " E789", payment.Element("RefNumber").Value)
            Assert.Equal("E-Check", payment.Element("PaymentMethodRef").Element("FullName").Value)
            Answering(Sub() Click(form, "btnCancel"))
            ' Cancelling after a successful charge keeps the payment, unlike the next test.
            Assert.NotNull(Record(session, "ReceivePaymentRet", "R3001-1"))
        End Using
    End Sub

    <Fact>
    Public Sub CancelBeforeCharging_DeletesTheReceivedPaymentFromQuickBooks()
        Using session As New Session()
            Dim payment = session.Erp.GetReceivedPaymentsGivenTransactionID("R3001-1", False)
            ' The form is built directly for the payment, without the data event or a PIN.
            Dim form As New frmCCDetail(session.Erp, session.Services, session.Gateway, "R3001-1", TransactionType.ReceivePayment, Nothing, payment, session.Factory)
            form.Show()
            Dialogs.Clear()
            Answering(Sub() Click(form, "btnCancel"))
            ' Both confirmations appear in this order before the payment is deleted.
            Assert.Equal({"Are you sure you want to close?", "Are you sure you want to delete the Receive payment?"}, Dialogs)
            Assert.Null(Record(session, "ReceivePaymentRet", "R3001-1"))
        End Using
    End Sub
End Class
