' The company whose gateway is IPCommerce, as the program finds it: registered on the online
' service with its gateway and IPCommerce settings, loaded into a PaymentComponent
' (Servicemanager.GetAssemblyFile, GetAssemblyFiledetails) and handed to PaymentFactory. The
' gateway logs on once per process (its payment solution is shared), so every test uses the one
' component made here. Dialogs the code opens are answered while they are open.
Public Module Merchant
    Public Const CompanyName As String = "Sample Company Inc"
    Public Const CompanyId As String = "SaIn1"
    Public Const Login As String = "merchant"
    Public Const TemporaryPassword As String = "Temp0001"
    Public Const FirstPassword As String = "Chosen2026"

    Public ReadOnly Service As New Fisoftonlineservice.Service With {.Url = "http://" & IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IPaddress.ini")).Trim() & "/BrilaVanOnLineServicenew/Service.asmx"}
    ' The new passwords frmChangePwd is given, in turn.
    Public ReadOnly NewPasswords As New Queue(Of String)
    Public Settings As PaymentComponent
    ' What the first logon showed and left stored, noted when it happened.
    Public LogonDialogs As String()
    Public PasswordStoredAtLogon As String
    Private _gateway As IPayment

    Public Function Gateway() As IPayment
        If _gateway Is Nothing Then
            Dim company As New DataTable()
            For i = 0 To 6 : company.Columns.Add() : Next
            company.Rows.Add("IPCommerce", CompanyId, "BRILAVAN.IPCommerce", "BRILAVAN.IPCommerce.IPCommerceComponents", "BRILAVAN.IPCommerce.frmSettings", CompanyName, "1.0.0")
            Service.GatewayDetails(DataSetOf(company))
            Dim settingsRow As New DataTable()
            For i = 0 To 22 : settingsRow.Columns.Add() : Next
            settingsRow.Rows.Add(Login, TemporaryPassword, "IPPF-7001", "12", "3", "5999", "Sample Company Inc", "217 5550100", "1", "100 Market Street", "Market Street", "Springfield", "IL", "62701", "0", "V100", "S-1", CompanyId, "M-4455", CompanyName, "D-1", "First Data", "O-1")
            Service.InsertGatewaySettingsofipcommerce(DataSetOf(settingsRow))
            Dim manager As New Servicemanager()
            Settings = manager.GetAssemblyFiledetails(manager.GetAssemblyFile(Nothing, CompanyId), CompanyId)
            Settings.Databasename = Service.FetchDatabaseName(CompanyId)
            NewPasswords.Enqueue(FirstPassword)
            AnsweringPasswords(Sub() _gateway = New PaymentFactory().CreatePaymentComponent(Settings))
            LogonDialogs = Dialogs.ToArray()
            PasswordStoredAtLogon = Service.FetchIPcommerceGatewaysettings(CompanyId).Tables(0).Rows(0)("password").ToString()
        End If
        Return _gateway
    End Function

    Public Function DataSetOf(table As DataTable) As DataSet
        Dim data As New DataSet()
        data.Tables.Add(table)
        Return data
    End Function

    Public Function Request(id As String, amount As Decimal) As PaymentRequest
        Return New PaymentRequest With {.TransactionId = id, .TransactionCodeforvoid = id, .Amount = amount, .companyid = CompanyId, .dbName = Settings.Databasename, .customername = "Kim Lee", .prefix = "1x2", .suffix = "V111", .TxnMode = ValidationProcess.CCTxnMode}
    End Function

    Public Function Card(number As String) As IPayment
        Dim g = Gateway()
        g.PaymentMode = PaymentMode.CreditCard
        g.TRCValue = False
        g.CreditCardNumber = number
        g.ExpMonth = "12"
        g.ExpYear = (Date.Today.Year + 2).ToString()
        g.CardHolderName = "Kim Lee"
        g.IPcommerceCardType = "VISA"
        g.CreditCardVerificationNumber = "123"
        Return g
    End Function

    ' The open batch of card sales, as frmRefund lists it for voiding.
    Public Function OpenBatch() As DataTable
        Return Gateway().GetCurrentOpenBatchDT(ValidationProcess.CCTxnMode)
    End Function

    ' Runs work with the dialogs it opens answered (Desktop.Answering): frmChangePwd gets the
    ' password the component holds and the next of NewPasswords.
    Public Sub AnsweringPasswords(work As Action)
        Answering(work, Sub(form)
                            If form.Name <> "frmChangePwd" Then Return
                            Dialogs.Add(form.Controls.Find("lblPwdExpired", True)(0).Text)
                            Type(form, "txtCurrentPwd", Settings.PasswordID)
                            Type(form, "txtNewPwd", NewPasswords.Peek())
                            Type(form, "txtConfirmPwd", NewPasswords.Dequeue())
                            Click(form, "btnSave")
                        End Sub)
    End Sub
End Module
