' The IPCommerce plug-in's jobs as the forms call them, against the SDK and online-service
' stand-ins: logon, card sale, refund, void from the open batch, check, settings, password change.
Public Class GatewayTests

    ''' <summary>
    ''' Reads the sales stored on the online service for the company and its database. The third
    ''' argument is empty here; the check test passes ValidationProcess.AchTxnMode in the same place
    ''' to get check sales.
    ''' </summary>
    Private Shared Function Sales() As DataTable
        Return Service.salesdetails(CompanyId, Settings.Databasename, "").Tables(0)
    End Function

    <Fact>
    Public Sub Logon_FirstUseChangesTheTemporaryPasswordAndKeepsTheSdkSettingsOnTheOnlineService()
        ' The first Gateway call logs on with the temporary password. The dialog text it noted
        ' must mention the forced change, and the password stored afterwards must be
        ' FirstPassword, the first entry queued in NewPasswords.
        Gateway()
        Assert.Contains(LogonDialogs, Function(d) d.Contains("your password must be changed"))
        Assert.Equal(FirstPassword, PasswordStoredAtLogon)
        ' Both lookups use the IPPF value from the settings row and must find rows once logon has
        ' run.
        Assert.NotEmpty(Service.selectdatafromusersconfig("IPPF-7001"))
        Assert.NotEmpty(Service.selectdata("IPPF-7001"))
    End Sub

    <Fact>
    Public Sub CardSale_ApprovedIsStoredOnTheOnlineService()
        Dim gateway = Card("4111111111111111")
        ' The system sequence number starts again at 1 after the last of its range.
        Settings.sequencenum = "999999"
        Dim response = gateway.Sale(Request("SR-101", 25.5D), Nothing)
        Assert.Equal(ChargeResult.Approved, response.ChargeResult)
        Assert.Equal("1", Settings.sequencenum)
        ' The stored row is matched on processtxnid equal to the response's TransactionId, and
        ' Single fails if it was stored zero times or twice. The amount is stored as text with two
        ' decimals, so 25.5 becomes "25.50".
        Dim row = Sales().Select("processtxnid='" & response.TransactionId & "'").Single()
        Assert.Equal("25.50", row("Amount"))
        Assert.Equal("Kim Lee", row("CardHolder"))
    End Sub

    <Fact>
    Public Sub CardSale_FailingTheLuhnCheckIsDeclinedAndNotStored()
        Dim before = Sales().Rows.Count
        ' This number differs from the approved one only in its last digit, which makes the Luhn
        ' check fail. The row count taken before must not change.
        Dim response = Card("4111111111111112").Sale(Request("SR-102", 10D), Nothing)
        Assert.Equal(ChargeResult.Failed, response.ChargeResult)
        Assert.Contains("Invalid card number", response.ErrorMsg)
        Assert.Equal(before, Sales().Rows.Count)
    End Sub

    <Fact>
    Public Sub Refund_NeedsASaleOnTheCardAndIsStoredAsACredit()
        ' A refund is only approved for a card with a recorded sale, so a sale of 40 comes first.
        ' The refund of 15 is then stored with a negative amount, "-15".
        Card("5500000000000004").Sale(Request("SR-103", 40D), Nothing)
        Dim refund = Card("5500000000000004").Refund(Request("CM-103", 15D), Nothing)
        Assert.Equal(ChargeResult.Approved, refund.ChargeResult)
        Assert.Equal("-15", Sales().Select("processtxnid='" & refund.TransactionId & "'").Single()("Amount"))
        ' No test sells on this card, so its refund fails with "No recorded sale".
        Dim noSale = Card("4012888888881881").Refund(Request("CM-104", 15D), Nothing)
        Assert.Equal(ChargeResult.Failed, noSale.ChargeResult)
        Assert.Contains("No recorded sale", noSale.ErrorMsg)
    End Sub

    <Fact>
    Public Sub Void_OfASaleInTheOpenBatchTakesItOut()
        Dim sale = Card("4111111111111111").Sale(Request("SR-105", 12D), Nothing)
        ' The void needs the TransDetail text that the open batch lists for the sale, copied into
        ' transcationobject.
        Dim listed = OpenBatch().Select("TransactionID='" & sale.TransactionId & "'").Single()
        Dim voidRequest = Request(sale.TransactionId, 12D)
        voidRequest.transcationobject = listed("TransDetail").ToString()
        Dim voided = Gateway().VoidTransaction(voidRequest)
        Assert.Equal(ChargeResult.Approved, voided.ChargeResult)
        Assert.Empty(OpenBatch().Select("TransactionID='" & sale.TransactionId & "'"))
        ' After the void, the sale is gone from the open batch, and voiding the same request a
        ' second time fails.
        Assert.Equal(ChargeResult.Failed, Gateway().VoidTransaction(voidRequest).ChargeResult)
        ' A void without the sale's transaction details fails with its reason.
        Dim noDetails = Gateway().VoidTransaction(Request("SR-106", 12D))
        ' Without TransDetail the result is Declined, whereas the repeated void above is Failed.
        Assert.Equal(ChargeResult.Declined, noDetails.ChargeResult)
        Assert.NotEmpty(noDetails.ErrorMsg)
    End Sub

    <Fact>
    Public Sub Check_ApprovedForAnAbaRoutingNumberOnly()
        Dim g = Gateway()
        ' Gateway returns one shared instance, so these check and payer settings stay on it.
        ' Card() later sets PaymentMode back to CreditCard.
        g.PaymentMode = PaymentMode.ECheck
        g.BankAccountNumber = "000123456789"
        g.CheckNumber = "1001"
        g.PayerFirstName = "Kim" : g.PayerLastName = "Lee" : g.Payermiddlename = ""
        g.addr1 = "1 Oak Street" : g.addr2 = "" : g.city = "Springfield" : g.PayerState = "IL" : g.PayerPostalCode = "62701" : g.PayerPhone = "2175550101"
        g.BARoutingNumber = "011000015"
        Dim checkRequest = Request("RP-106", 30D)
        Dim approved = g.Sale(checkRequest, Nothing)
        Assert.Equal(ChargeResult.Approved, approved.ChargeResult)
        Assert.Single(Service.salesdetails(CompanyId, Settings.Databasename, ValidationProcess.AchTxnMode).Tables(0).Select("processtxnid='" & approved.TransactionId & "'"))
        ' Only the last digit of the routing number changes, and the same request is reused, so
        ' the routing number alone causes the refusal.
        g.BARoutingNumber = "011000016"
        Assert.Contains("Invalid routing number", g.Sale(checkRequest, Nothing).ErrorMsg)
    End Sub

    <Fact>
    Public Sub Settings_AskForEveryRequiredFieldThenSaveToTheOnlineService()
        Gateway()
        ' The text is trimmed, so a trailing line break in the file does not end up in the server
        ' address.
        ValidationProcess.SERVERIPADDRESS = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IPaddress.ini")).Trim()
        Dim form = New PaymentFactory().CreateSettingsForm(Settings)
        form.Show()
        Dim fields = {"txtusername", "txtpassword", "txtippf", "txtstore", "txtsocketNumber", "txtsic", "txtmerchantname", "txtstreet", "txtcity", "txtstate", "txtpostal", "txtserialno", "txtvendorid"}
        For Each name In fields
            ' Every listed field gets "7", but txtMerchantid is left empty, so the first save
            ' reports just that one missing field.
            form.Controls.Find(name, True)(0).Text = "7"
        Next
        ' Index 1 of the provider list is what is saved as ServiceProviderName and checked below.
        CType(form.Controls.Find("cmbServiceProvider", True)(0), ComboBox).SelectedIndex = 1
        Dim save = CType(form.Controls.Find("btnSave", True)(0), Button)
        Dialogs.Clear()
        ' Dialogs was cleared just before, so after Save runs with its message boxes answered, the
        ' list holds exactly this save's messages.
        Answering(AddressOf save.PerformClick)
        Assert.Equal({"Merchant ID : Should not be Empty"}, Dialogs)
        form.Controls.Find("txtMerchantid", True)(0).Text = "M-9900"
        Answering(AddressOf save.PerformClick)
        Assert.Contains("Records updated successfully.", Dialogs)
        Dim stored = Service.FetchIPcommerceGatewaysettings(CompanyId).Tables(0).Rows(0)
        Assert.Equal("M-9900", stored("MerchantID"))
        Assert.Equal("Chase", stored("ServiceProviderName"))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub ChangePassword_AsksAgainForAWeakOneThenStoresTheNewOne()
        ' g is held as Object, so ChangePassword is resolved by late binding at run time rather
        ' than through IPayment.
        Dim g As Object = Gateway()
        Dialogs.Clear()
        ' The change form takes "short" first, which is refused as weak, and then "Better2027"
        ' when it shows again, which is accepted.
        NewPasswords.Enqueue("short")
        NewPasswords.Enqueue("Better2027")
        AnsweringPasswords(Sub() g.ChangePassword(0, 0, "Change your password."))
        Assert.Contains(Dialogs, Function(d) d.StartsWith("Strong Password Required."))
        Assert.Contains("Your password has been changed successfully.", Dialogs)
        ' The accepted password must end up both in Settings.PasswordID and in the settings stored
        ' on the online service.
        Assert.Equal("Better2027", Settings.PasswordID)
        Assert.Equal("Better2027", Service.FetchIPcommerceGatewaysettings(CompanyId).Tables(0).Rows(0)("password"))
    End Sub
End Class
