Imports System.Reflection

' Batch Sale (frmBatchSale) as a person runs it: load the customers, set the filters, search, tick
' invoices, enter the payment, charge and give the user's PIN.
Public Class BatchSaleTests
    Implements IDisposable

    ' A click on a control that is no button: its own OnClick (a check box toggles as under the
    ' mouse), a link's OnLinkClicked, a grid cell's OnCellClick.
    Private Shared Sub Press(form As Form, name As String, Optional column As Integer = 0, Optional row As Integer = 0)
        ' The search covers nested containers (searchAllChildren True) and takes the first control
        ' with that name; a missing name throws IndexOutOfRangeException rather than returning
        ' Nothing.
        Dim control = form.Controls.Find(name, True)(0)
        ' The On… methods are protected, so reflection needs NonPublic with Instance to find them.
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        If TypeOf control Is LinkLabel Then
            ' The event argument wraps the label's first link, so the label must have at least one
            ' Links entry, and LinkClicked is raised as if that link had been clicked.
            control.GetType().GetMethod("OnLinkClicked", flags).Invoke(control, {New LinkLabelLinkClickedEventArgs(CType(control, LinkLabel).Links(0))})
        ElseIf TypeOf control Is DataGridView Then
            ' Looked up on the grid's runtime type; with the defaults the click lands on column 0,
            ' row 0.
            control.GetType().GetMethod("OnCellClick", flags).Invoke(control, {New DataGridViewCellEventArgs(column, row)})
        Else
            ' Looked up on the Control base class but invoked on the actual control, so reflection
            ' dispatches virtually to the override, e.g. CheckBox.OnClick, which flips Checked
            ' before raising Click.
            GetType(Control).GetMethod("OnClick", flags).Invoke(control, {EventArgs.Empty})
        End If
    End Sub

    ' Batch Sale as the menu click opens it, with all customers loaded through LOADCUSTOMER.
    Private Shared Function Open(session As Session) As Form
        ' Charge picks this user and types "4321" by default, so the default PIN only works
        ' because of this user.
        session.AddUser("clerk", "4321")
        ValidationProcess.userselection = False
        ' GetInstance2 keeps the form in the shared field obj, which is why the form is read back
        ' from there and why Dispose clears it.
        frmBatchSale.GetInstance2(session.Erp, session.Services, session.Gateway, session.Factory)
        Dim form = frmBatchSale.obj
        form.Show()
        Press(form, "picLoadCustomer")
        Press(form, "chkAll")
        Click(form, "btnLoad")
        Return form
    End Function

    ' The open invoices of one customer (All Recurring Invoice is ticked when the form opens).
    Private Shared Sub Search(form As Form, customer As String)
        ' One press clears the All Recurring Invoice box, which is ticked when the form opens, so
        ' the search is limited to the chosen customer.
        Press(form, "chkReallAll")
        Press(form, "chkCustomerName")
        ' SelectedItem only takes effect if the combo holds an item equal to this string;
        ' otherwise the selection is left unset.
        Find(Of ComboBox)(form, "cmbCustomerJob").SelectedItem = customer
        Click(form, "btnSearch")
    End Sub

    Private Shared Function Rows(form As Form) As List(Of DataGridViewRow)
        Return Find(Of DataGridView)(form, "grdResult").Rows.Cast(Of DataGridViewRow).ToList()
    End Function

    Private Shared Sub Tick(form As Form, ParamArray refNumbers As String())
        ' Every row is set, not only the listed ones: column 1 gets True where the ref number in
        ' column 2 is listed and False elsewhere, so ticks left from an earlier search are
        ' cleared. A row whose column 2 is empty becomes "" through CStr and is never ticked.
        Rows(form).ForEach(Sub(row) row.Cells(1).Value = refNumbers.Contains(CStr(row.Cells(2).Value)))
    End Sub

    Private Shared Sub TypeCard(form As Form, number As String)
        ' The link is pressed before the card fields are typed into.
        Press(form, "lnkSwipeCCReader")
        Type(form, "txtCreditCardNumber", number)
        Type(form, "txtCardHolderName", "Jane Adams")
        Find(Of NumericUpDown)(form, "nudExpMonth").Value = 12
        Find(Of NumericUpDown)(form, "nudExpYear").Value = 2030
        ' FindStringExact returns -1 when "Discover" is not listed, and SelectedIndex -1 clears
        ' the selection instead of throwing.
        Find(Of ComboBox)(form, "cmbPayMethod").SelectedIndex = Find(Of ComboBox)(form, "cmbPayMethod").FindStringExact("Discover")
    End Sub

    Private Shared Sub Charge(form As Form, Optional pin As String = "4321")
        ' The PIN controls are filled only after the Charge click.
        Click(form, "btnCharge")
        Find(Of ComboBox)(form, "cmbUserName").SelectedItem = "clerk"
        Type(form, "txtPinNumber", pin)
        ' The Continue click is what charges and posts, and dialogs it raises are handled through
        ' Answering.
        Answering(Sub() Click(form, "btnPinContinue"))
    End Sub

    Private Shared Function Invoice(session As Session, refNumber As String) As XElement
        ' Single throws unless exactly one invoice has that ref number, so a duplicate or missing
        ' invoice fails the test here.
        Return session.Company.Records("InvoiceRet").Single(Function(i) i.Element("RefNumber").Value = refNumber)
    End Function

    Private Shared Function Result(form As Form, refNumber As String) As String
        Dim row = Rows(form).Single(Function(r) CStr(r.Cells(2).Value) = refNumber)
        ' Joins the result text and the row colour so one assertion checks both, e.g. "Approved
        ' LightGreen" or "Declined LightSalmon".
        Return row.Cells("Charge Result").Value & " " & row.DefaultCellStyle.BackColor.Name
    End Function

    ' The next test gets a new form, as a new menu click after closing this one would.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit creates a new instance of the test class for every test and disposes it
        ' afterwards, so this runs after each test, including failed ones.
        frmBatchSale.obj?.Dispose()
        frmBatchSale.obj = Nothing
    End Sub

    <Fact>
    Public Sub ReadAll_ChargesTwoCustomersWithTheirPaymentDetails_PostsThePaymentsAndSendsTheReceipts()
        Using session As New Session()
            ' The company's A/R account has an apostrophe in its name.
            Dim company = XElement.Load(session.Company.Path)
            ' Only leaf elements whose whole value is "Accounts Receivable" are renamed, so the
            ' account and every reference to it by name change together.
            For Each name In company.Descendants().Where(Function(e) e.Value = "Accounts Receivable" AndAlso Not e.HasElements)
                name.Value = "Owner's Receivables"
            Next
            company.Save(session.Company.Path)
            Dim form = Open(session)
            Press(form, "chkSendEmailReceipt")
            ' No customer filter is set here, so the search lists the open invoices of several
            ' customers, which lets one batch hold 1001 and 1003 from different customers.
            Click(form, "btnSearch")
            Tick(form, "1001", "1003")
            ' Read All asks for each customer's payment details.
            Dim cards As New Dictionary(Of String, String) From {{"Adams Hardware", "4111111111111111"}, {"Baker Bakery", "4012888888881881"}}
            Dim details = Sub(dialog As Form)
                              ' Message boxes and other windows pass through this handler
                              ' untouched.
                              If TypeOf dialog IsNot frmGetPaymentDetails Then Return
                              Type(dialog, "txtCreditCardNumber", cards(CType(dialog, frmGetPaymentDetails).selectedCustomer))
                              Type(dialog, "txtCardHolderName", "Card Holder")
                              Find(Of NumericUpDown)(dialog, "nudExpYear").Value = 2030
                              Find(Of ComboBox)(dialog, "cmbPayMethod").SelectedItem = "Visa"
                              ' The OK button is found by its caption, where "&" marks the
                              ' mnemonic letter.
                              dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "&OK").PerformClick()
                          End Sub
            Click(form, "btnCharge")
            Find(Of ComboBox)(form, "cmbUserName").SelectedItem = "clerk"
            Type(form, "txtPinNumber", "4321")
            Answering(Sub() Click(form, "btnPinContinue"), details)
            Assert.Equal({"Approved LightGreen", "Approved LightGreen"}, {Result(form, "1001"), Result(form, "1003")})
            For Each paid In {"1001", "1003"}
                Assert.Equal("0.00", Invoice(session, paid).Element("BalanceRemaining").Value)
                ' The memo holds "Authcode:" followed by exactly six digits.
                Assert.Matches("^Authcode:\d{6}$", Invoice(session, paid).Element("Memo").Value)
            Next
            ' 1002 was never ticked, so its 250.00 balance must stay as it was.
            Assert.Equal("250.00", Invoice(session, "1002").Element("BalanceRemaining").Value)
            ' The expected ending pairs the V of the Visa method chosen in the dialog with 881,
            ' the last three digits of Baker Bakery's card 4012888888881881.
            Assert.EndsWith(" V881", session.Services.FetchTRC("Baker Bakery", session.CompanyID, session.Gateway.Databasename))
            Dim receipts = XElement.Load(Path.Combine(Environment.GetEnvironmentVariable("ONLINE_SERVICE_DATA"), "OnlineService.xml")).Elements("PaymentReceipts").Where(Function(r) r.Element("CompanyName").Value = CallBack.companyname)
            ' Receipts are expected in the order the customers were charged, each with its e-mail
            ' address and the card masked to twelve x's plus its last four digits.
            Assert.Equal({"jane@adamshardware.example xxxxxxxxxxxx1111", "tom@bakerbakery.example xxxxxxxxxxxx1881"}, receipts.Select(Function(r) r.Element("EmailAddress").Value & " " & r.Element("AccountNumber").Value))
            Try
                Click(form, "btnPrintReceipt")
            Catch ex As ComponentModel.Win32Exception
                ' Mono opens no program for the receipt it has written.
            End Try
            ' With 1001 at 162.00, as the declined-card test shows, a total of 242.50 means 1003
            ' was charged 80.50.
            Assert.Contains("<h3>Batch total: 242.50</h3>", File.ReadAllText(Path.Combine(Bin, "Reports", "BatchprocessReceipt.html")))
        End Using
    End Sub

    <Fact>
    Public Sub DeclinedCard_LeavesTheInvoiceOpen()
        Using session As New Session()
            Dim form = Open(session)
            Search(form, "Adams Hardware")
            Tick(form, "1001")
            TypeCard(form, "4111111111111112")
            Charge(form)
            ' The declined row turns LightSalmon, not LightGreen.
            Assert.Equal("Declined LightSalmon", Result(form, "1001"))
            Assert.Equal("162.00", Invoice(session, "1001").Element("BalanceRemaining").Value)
            ' A declined charge adds no Memo element, so the element itself is asserted absent,
            ' not merely empty.
            Assert.Null(Invoice(session, "1001").Element("Memo"))
        End Using
    End Sub

    <Fact>
    Public Sub WrongPin_IsRefused_TheFourthTryLocksTheUser()
        Using session As New Session()
            Dim form = Open(session)
            Search(form, "Adams Hardware")
            Tick(form, "1001")
            TypeCard(form, "4111111111111111")
            Charge(form, "1111")
            ' The first wrong PIN was entered inside Charge; the three passes here make tries two
            ' to four, and each is preceded by the refusal message.
            For i = 2 To 4
                Assert.Equal("Please enter valid PIN number", Find(Of Label)(form, "lblSearchStatus").Text)
                Answering(Sub() Click(form, "btnPinContinue"))
            Next
            Assert.Equal("Your user Account has been locked", Dialogs.Last())
            ' After the lock, the user's details are gone from the online service, so the table
            ' comes back with no rows.
            Assert.Empty(session.Online.FetchUserdetail(session.CompanyID).Tables(0).Rows)
            Assert.Equal("162.00", Invoice(session, "1001").Element("BalanceRemaining").Value)
        End Using
    End Sub

    <Fact>
    Public Sub PayGuardToken_ChosenFromTheCustomersList_PaysTheNextInvoice()
        Using session As New Session()
            Dim form = Open(session)
            Search(form, "Adams Hardware")
            Tick(form, "1001")
            TypeCard(form, "4111111111111111")
            Charge(form)
            ' A new search reloads the rows, so the PayGuard column reflects the token saved by
            ' the first charge.
            Click(form, "btnSearch")
            Press(form, "chkProcessByTRC")
            ' The cell in column 8 of the first row opens the chooser of the customer's saved
            ' cards; the handler skips every other window.
            Answering(Sub() Press(form, "grdResult", 8, 0), Sub(chooser)
                                                                 If TypeOf chooser IsNot frmMuliplePayGuard Then Return
                                                                 ' Unchecking and then checking the first item forces
                                                                 ' a change of state, so the check event fires even
                                                                 ' if the item was already checked.
                                                                 Find(Of ListView)(chooser, "lstcarddatatoken").Items(0).Checked = False
                                                                 Find(Of ListView)(chooser, "lstcarddatatoken").Items(0).Checked = True
                                                                 Click(chooser, "btnOk")
                                                             End Sub)
            Assert.Equal("D111", Rows(form)(0).Cells("PayGuard").Value)
            Tick(form, "1002")
            ' No card is typed for this charge, so the sale relies on the token chosen for the
            ' row.
            Charge(form)
            Assert.Equal("Approved LightGreen", Result(form, "1002"))
            Assert.Equal("0.00", Invoice(session, "1002").Element("BalanceRemaining").Value)
            ' The payment's reference ends with the token D111, showing that the token, not a
            ' typed card, paid the invoice.
            Assert.EndsWith(" D111", session.Company.Records("ReceivePaymentRet").Last().Element("RefNumber").Value)
        End Using
    End Sub

    <Fact>
    Public Sub ECheck_Typed_PaysTheInvoice()
        Using session As New Session()
            Dim form = Open(session)
            Search(form, "Carter Consulting")
            Tick(form, "1004")
            ' Index 1 of the payment-method combo is used to switch the form to e-check before the
            ' e-check link is pressed.
            Find(Of ComboBox)(form, "cmbPaymentMethod").SelectedIndex = 1
            Press(form, "lnkSwipeECheck")
            ' The transaction type is chosen by its value member "8", not by its display text.
            Find(Of ComboBox)(form, "cmbTransactionTypes").SelectedValue = "8"
            Type(form, "txtBankRouteNo", "021000021")
            Type(form, "txtAccountNo", "123456789")
            Charge(form)
            Assert.Equal("Approved LightGreen", Result(form, "1004"))
            Assert.Equal("0.00", Invoice(session, "1004").Element("BalanceRemaining").Value)
            ' The received payment is recorded under the E-Check payment method, not a card type.
            Assert.Equal("E-Check", session.Company.Records("ReceivePaymentRet").Last().Element("PaymentMethodRef").Element("FullName").Value)
        End Using
    End Sub

    ' On the online service's own sequence numbers; the card type chosen reaches the plug-in.
    <Fact>
    Public Sub IPCommerceGateway_FirstLogonChoosesAPassword_ChargesOneCardAndDeclinesAnother()
        Using session As New Session("IPCommerce")
            ' Declared before Answering because Open runs inside the lambda, and the form is
            ' needed after the dialogs are answered.
            Dim form As Form = Nothing
            ' On this gateway the first logon opens the password dialog while the form is being
            ' opened, so Open has to run inside Answering.
            Answering(Sub() form = Open(session), Sub(dialog)
                                                      ' The dialog is recognised by its Name, so any other
                                                      ' window passes through untouched.
                                                      If dialog.Name <> "frmChangePwd" Then Return
                                                      Type(dialog, "txtCurrentPwd", "Temp0001")
                                                      Type(dialog, "txtNewPwd", "Chosen2026")
                                                      Type(dialog, "txtConfirmPwd", "Chosen2026")
                                                      Click(dialog, "btnSave")
                                                  End Sub)
            Search(form, "Adams Hardware")
            Tick(form, "1001")
            TypeCard(form, "6011111111111117")
            Charge(form)
            Assert.Equal("Approved LightGreen", Result(form, "1001"))
            Click(form, "btnSearch")
            Tick(form, "1002")
            TypeCard(form, "6011111111111118")
            Charge(form)
            Assert.Equal("Declined LightSalmon", Result(form, "1002"))
            Assert.Equal({"0.00", "250.00"}, {Invoice(session, "1001").Element("BalanceRemaining").Value, Invoice(session, "1002").Element("BalanceRemaining").Value})
            ' The gateway's own transaction file is read from the bin folder, and its last T
            ' element is taken.
            Dim sale = XElement.Load(Path.Combine(Bin, "IPCommerceData", "Transactions.xml")).Elements("T").Last()
            ' The amount is parsed and reformatted with two decimals, so "162" and "162.00" both
            ' compare as 162.00; the expected last entry is the AUTH for 1001, not the declined
            ' 250.00 attempt.
            Assert.Equal("AUTH 162.00", sale.Attribute("Type").Value & " " & CDec(sale.Attribute("Amount").Value).ToString("N2"))
            ' D117 is the D of Discover, the method TypeCard picks, plus 117 from the end of
            ' 6011111111111117, so the card type chosen on the form reaches the payment reference.
            Assert.EndsWith(" D117", session.Company.Records("ReceivePaymentRet").Last().Element("RefNumber").Value)
        End Using
    End Sub
End Class
