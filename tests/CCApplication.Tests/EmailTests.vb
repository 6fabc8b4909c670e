Imports COMEventHandler

''' <summary>
''' E-Mail Settings, E-Mail Invoice and Download Payments, driven as a person does, against the
''' SMTP server tests/run-all starts (SMTP_PORT, its Maildir SMTP_MAILBOX) and the online-service
''' stand-in's data file, where the invoices customers paid online are seeded.
''' </summary>
Public Class EmailTests
    ''' <summary>
    ''' Kept as a string because it is typed into a text box and compared with that box's text.
    ''' </summary>
    Private ReadOnly Port As String = Environment.GetEnvironmentVariable("SMTP_PORT")

    ''' <summary>The mails the SMTP server received (7-bit text).</summary>
    Private Function Mails() As List(Of String)
        ' Delivered mails land in the Maildir's "new" subfolder.
        Dim folder = Path.Combine(Environment.GetEnvironmentVariable("SMTP_MAILBOX"), "new")
        ' A missing folder gives an empty list instead of an exception, so WaitFor can keep
        ' polling until the first mail arrives.
        Return If(Directory.Exists(folder), Directory.GetFiles(folder).Select(AddressOf File.ReadAllText).ToList(), New List(Of String))
    End Function

    ''' <summary>An invoice a customer paid online, as the e-mail-invoice site records it.</summary>
    Private ReadOnly DataFile As String = Path.Combine(Environment.GetEnvironmentVariable("ONLINE_SERVICE_DATA"), "OnlineService.xml")

    Private Sub SeedPaidInvoice(session As Session, refNumber As String, amount As String)
        Dim data = XElement.Load(DataFile)
        ' CompanyID and DatabaseName tie the seeded payment to this session's company, and
        ' IsPosted starts at False, which the posting test later expects to read True.
        data.Add(New XElement("Invoices", New XElement("QBRefNumber", refNumber), New XElement("GatewayRefNo", "7001"), New XElement("AuthCode", "A1234"),
            New XElement("TotalAmount", amount), New XElement("Description", "Invoice " & refNumber), New XElement("PaymentMethod", "Visa"), New XElement("CreditCardName", "Visa"),
            New XElement("CardHolder", "Ann Carter"), New XElement("CCReference", "XXXX1111"), New XElement("ChargeStatus", "Approved"), New XElement("StatusMsg", "Approved"),
            New XElement("Customer", "Carter Consulting"), New XElement("CompanyName", "Session Test " & session.CompanyID), New XElement("TxnDate", "2026-12-20"),
            New XElement("CompanyID", session.CompanyID), New XElement("DatabaseName", session.Gateway.Databasename), New XElement("IsPosted", "False")))
        ' The whole file is rewritten, keeping entries already present for other companies.
        data.Save(DataFile)
    End Sub

    Private Function Invoice(session As Session, refNumber As String) As XElement
        Return session.Company.Records("InvoiceRet").Single(Function(i) i.Element("RefNumber").Value = refNumber)
    End Function

    <Fact>
    Public Sub SettingsAreSavedReadBackAndTested()
        Using session As New Session()
            ' The address carries the company ID, so a mail from another session cannot satisfy
            ' this test's WaitFor.
            Dim user = session.CompanyID & "@samplecompany.example"
            Dim mail As New frmEMailInvoice(session.Erp, session.Services)
            mail.Show()
            Dim link = Find(Of LinkLabel)(mail, "lnkEmailSettings")
            ' OnLinkClicked is protected, so it is invoked through reflection with the label's
            ' first link.
            Dim openSettings = Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
            ' The handler runs while the modal settings form is open, so it copies what it sees
            ' into these locals, and the assertions run after the form has closed.
            Dim saved As String = Nothing, shown As String() = Nothing, tested As String = Nothing
            Answering(openSettings, Sub(form)
                                        If Not TypeOf form Is frmEmailSettings Then Return
                                        Type(form, "txtSMTPServer", "localhost")
                                        Type(form, "txtServerPort", Port)
                                        Type(form, "txtUserName", user)
                                        Type(form, "txtPassword", "secret")
                                        Click(form, "btnSave")
                                        saved = Find(Of Label)(form, "lblStatus").Text
                                        Click(form, "btnCancel")
                                    End Sub)
            Assert.Equal("Status: Settings updated successfully.", saved)
            ' Opening the settings a second time shows that the values were stored and read back,
            ' not just kept in the first form.
            Answering(openSettings, Sub(form)
                                        If Not TypeOf form Is frmEmailSettings Then Return
                                        shown = {"txtSMTPServer", "txtServerPort", "txtUserName", "txtPassword"}.Select(Function(n) Find(Of TextBox)(form, n).Text).ToArray()
                                        Click(form, "btnTestServerCon")
                                        tested = Find(Of Label)(form, "lblStatus").Text
                                        Click(form, "btnCancel")
                                    End Sub)
            Assert.Equal({"localhost", Port, user, "secret"}, shown)
            Assert.Equal("Test mail has successfully sent.", tested)
            ' Delivery is asynchronous, so the mailbox is polled until the test mail reaches the
            ' user's address.
            WaitFor(Function() Mails().Any(Function(m) m.Contains("To: " & user) AndAlso m.Contains("Test Mail from " & user)))
            mail.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub PickedInvoiceIsMailedWithItsPaymentLink()
        Using session As New Session()
            Dim settings As New DataTable()
            ' Six unnamed columns, filled by position in the row below.
            For i = 0 To 5
                settings.Columns.Add()
            Next
            settings.Rows.Add("localhost", Port, "billing@samplecompany.example", "", "False", session.CompanyID)
            Dim sent As New DataSet()
            sent.Tables.Add(settings)
            ' The settings are stored straight into the online service, so this test does not go
            ' through the settings form.
            session.Online.InsertEmailSettings(sent)

            AddOnSession.openMenuItem(ValidationProcess.SUB_MENU_BULK_EMAIL_INVOICE)
            ' The menu item opens its form without returning it, so the form is found among the
            ' open forms by its title.
            Dim pick = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Text = ValidationProcess.SUB_MENU_BULK_EMAIL_INVOICE)
            Find(Of ListView)(pick, "lvQBOpenInvoices").Items.Cast(Of ListViewItem)().Single(Function(i) i.SubItems(1).Text = "1004").Selected = True
            Click(pick, "btnOk")
            Dim mail = Application.OpenForms.OfType(Of frmEMailInvoice)().Single()
            ' The address is filled in from the customer of the invoice chosen in the list.
            Assert.Equal("ann@carterconsulting.example", Find(Of TextBox)(mail, "txtEmailAddress").Text)
            Click(mail, "btnSend")
            Assert.Equal("Mail successfully sent.", Find(Of Label)(mail, "lblStatus").Text)
            ' The expected link carries the invoice number, customer, amount, company name and
            ' transaction ID, with spaces encoded as %20.
            Dim link = "http://127.0.0.1:8780/contosoonlinepayment/chargeforinvoice.aspx?invoiceNo=1004&customer=Carter%20Consulting&amount=400.00&cname=Session%20Test%20" & session.CompanyID & "&qbtxnid=I1004-1"
            WaitFor(Function() Mails().Any(Function(m) m.Contains("To: ann@carterconsulting.example") AndAlso m.Contains(link)))
            mail.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub PaidInvoiceIsDownloadedMatchedAndPosted()
        Using session As New Session()
            SeedPaidInvoice(session, "1004", "400.00")
            frmDownloadInvoices.GetInstance2(session.Erp, session.Services)
            Dim form = frmDownloadInvoices.obj
            form.Show()
            Click(form, "btnDownload")
            Dim matched = Find(Of ListView)(form, "lvMatchedInvoices")
            ' The seeded 400.00 equals invoice 1004's balance, so the payment is matched, and the
            ' matched row shows the transaction ID I1004-1.
            Assert.Equal("I1004-1", matched.Items.Cast(Of ListViewItem)().Single().SubItems(1).Text)
            matched.Items(0).Checked = True
            Click(form, "btnPostAutomatic")
            ' Posting removes the posted row from the matched list.
            Assert.Empty(matched.Items)
            Assert.Equal("0.00", Invoice(session, "1004").Element("BalanceRemaining").Value)
            Assert.Equal("Authcode:A1234E", Invoice(session, "1004").Element("Memo").Value)
            Assert.Equal("True", XElement.Load(DataFile).Elements("Invoices").Single(Function(i) i.Element("CompanyID").Value = session.CompanyID).Element("IsPosted").Value)
            form.Dispose()
            ' GetInstance2 keeps one shared form, so the field is cleared after disposing it.
            frmDownloadInvoices.obj = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub WrongAmountGoesToUnmatchedAndIsDeleted()
        Using session As New Session()
            ' 399.00 differs from 1004's 400.00 balance by 1.00, which keeps the payment out of
            ' the matched list.
            SeedPaidInvoice(session, "1004", "399.00")
            frmDownloadInvoices.GetInstance2(session.Erp, session.Services)
            Dim form = frmDownloadInvoices.obj
            form.Show()
            Click(form, "btnDownload")
            Assert.Empty(Find(Of ListView)(form, "lvMatchedInvoices").Items)
            Dim unmatched = Find(Of ListView)(form, "lvManualMatchInvoices").Items.Cast(Of ListViewItem)().Single()
            ' Sub-item 15 of the unmatched row holds the seeded invoice number.
            Assert.Equal("1004", unmatched.SubItems(15).Text)
            ' An unmatched payment is not posted, so the balance stays at 400.00.
            Assert.Equal("400.00", Invoice(session, "1004").Element("BalanceRemaining").Value)

            ' The person deletes the payment that matches nothing from the online service.
            unmatched.Checked = True
            Answering(Sub() Click(form, "btnDelete"))
            Assert.Equal("Selected invoices deleted successfully", Dialogs.Last())
            ' Deleting removes every entry for this company from the online service's data file.
            Assert.DoesNotContain(XElement.Load(DataFile).Elements("Invoices"), Function(i) i.Element("CompanyID").Value = session.CompanyID)
            form.Dispose()
            frmDownloadInvoices.obj = Nothing
        End Using
    End Sub
End Class
