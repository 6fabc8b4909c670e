Imports BRILAVAN.CommonClasses
Imports Interop.QBFC8

''' <summary>
''' The payment details dialog of a batch charge (the form is missing). frmBatchSale opens it for a
''' customer group that has no payment source and reads the fields below: OK returns the card, the
''' e-check or the PayGuard token entered, Cancel skips the group and Abort stops the batch. A
''' token picked from the customer's PayGuard list comes back in the Shared accessstate and
''' TRCforCustomer, as frmMuliplePayGuard returns its choice.
''' </summary>
Public Class frmGetPaymentDetails
    Inherits Form

    ''' <summary>
    ''' Shared, so the caller reads the chosen token from the class rather than the instance. The
    ''' constructor resets both fields, so each new dialog starts with no token chosen.
    ''' </summary>
    Public Shared accessstate As Boolean
    Public Shared TRCforCustomer As String = String.Empty

    ''' <summary>
    ''' The caller sets this before ShowDialog. Load puts it in the label, and the PayGuard lookups
    ''' use it as the customer key.
    ''' </summary>
    Public selectedCustomer As String = String.Empty
    Public erpDataMgr As ERPDataManager
    ''' <summary>
    ''' This must be set before the PayGuard list is opened or OK is pressed in PayGuard mode,
    ''' because both read its company ID and database name, and OK also reads its gateway name.
    ''' </summary>
    Public paymentComponent As PaymentComponent
    Public selectedPaymentMethod As Enumerations.PaymentMode
    ''' <summary>
    ''' ccinfo and echeck stay Nothing unless OK finds the required fields of that method filled.
    ''' </summary>
    Public ccinfo As CreditCardInformation
    Public echeck As ECheckInformation
    ''' <summary>
    ''' These three are filled only from the customer's stored token in the OK handler. A token
    ''' picked from the list goes to TRCforCustomer instead.
    ''' </summary>
    Public prefixvalue As String = String.Empty
    Public TRCValue As String = String.Empty
    Public TRCSuffix As String = String.Empty

    Private service_mgr As Servicemanager
    Private ePayComponent As IPayment
    Private WithEvents cmbPaymentMode As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(110, 12), .Width = 150}
    Private WithEvents btnPayGuardList As New Button With {.Text = "PayGuard list...", .Location = New Point(270, 11), .Width = 110}
    Private WithEvents btnOk As New Button With {.Text = "&OK", .DialogResult = DialogResult.OK}
    Private WithEvents btnSkip As New Button With {.Text = "&Skip customer", .DialogResult = DialogResult.Cancel, .Width = 100}
    Private WithEvents btnStop As New Button With {.Text = "S&top batch", .DialogResult = DialogResult.Abort, .Width = 90}
    Private lblCustomer As New Label With {.Location = New Point(12, 15), .AutoSize = True}
    ''' <summary>
    ''' Both panels sit at the same spot, and the payment-mode handler keeps only the one for the
    ''' chosen mode visible.
    ''' </summary>
    Private GetccdatAvb1 As New GETCCDATAvb With {.Location = New Point(12, 45)}
    Private GetECHECKDATAvb1 As New GetECHECKDATAvb With {.Location = New Point(12, 45), .Visible = False}

    Public Sub New(ByVal servicemgr As Servicemanager, ByVal iPayment As IPayment)
        service_mgr = servicemgr
        ePayComponent = iPayment
        accessstate = False
        TRCforCustomer = String.Empty
        Text = "Payment Details"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(400, 300)
        MaximizeBox = False
        MinimizeBox = False
        lblCustomer.Text = "Pay by:"
        cmbPaymentMode.Items.AddRange(New Object() {"Credit Card", "E-Check", "PayGuard"})
        btnOk.Location = New Point(110, 268)
        btnSkip.Location = New Point(190, 268)
        btnStop.Location = New Point(295, 268)
        AcceptButton = btnOk
        CancelButton = btnSkip
        ' Each ID is the row count at insert time, so "--Select--" gets "0", ARC "1" and ICL "9".
        ' OK treats "0" as no type chosen.
        Dim types As New DataTable
        types.Columns.Add("ID")
        types.Columns.Add("TransactionType")
        types.Rows.Add("0", "--Select--")
        For Each code As String In New String() {"ARC", "BOC", "CCD", "POP", "PPD", "RCK", "TEL", "WEB", "ICL"}
            types.Rows.Add(CStr(types.Rows.Count), code)
        Next
        GetECHECKDATAvb1.cmbTransactionTypes.DataSource = types
        GetECHECKDATAvb1.cmbTransactionTypes.ValueMember = "ID"
        GetECHECKDATAvb1.cmbTransactionTypes.DisplayMember = "TransactionType"
        Controls.AddRange(New Control() {lblCustomer, cmbPaymentMode, btnPayGuardList, GetccdatAvb1, GetECHECKDATAvb1, btnOk, btnSkip, btnStop})
        ' Moving from -1 to 0 raises SelectedIndexChanged, which sets selectedPaymentMethod to
        ' CreditCard and shows the card panel. This must follow the item and control setup above.
        cmbPaymentMode.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Lists the QuickBooks payment methods in the card panel.
    ''' </summary>
    Public Sub LoadPaymentMethod(ByVal erpDataManager As ERPDataManager)
        ' Clearing first lets the list be loaded again without duplicates. A Nothing list leaves
        ' the combo empty with nothing selected.
        GetccdatAvb1.cmbPayMethod.Items.Clear()
        Dim paymentList As IPaymentMethodRetList = erpDataManager.GetPaymentMethods
        If paymentList Is Nothing Then Exit Sub
        For i As Integer = 0 To paymentList.Count - 1
            GetccdatAvb1.cmbPayMethod.Items.Add(paymentList.GetAt(i).Name.GetValue)
        Next
        If GetccdatAvb1.cmbPayMethod.Items.Count > 0 Then GetccdatAvb1.cmbPayMethod.SelectedIndex = 0
    End Sub

    Private Sub frmGetPaymentDetails_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        lblCustomer.Text = selectedCustomer & " - pay by:"
        ' The label autosizes to the customer name, so the combo is moved to sit 6 pixels past its
        ' right edge.
        cmbPaymentMode.Left = lblCustomer.Right + 6
    End Sub

    Private Sub cmbPaymentMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPaymentMode.SelectedIndexChanged
        ' The array order must match the items added in the constructor: index 0 is card, 1 is
        ' e-check and 2 is PayGuard.
        selectedPaymentMethod = {Enumerations.PaymentMode.CreditCard, Enumerations.PaymentMode.ECheck, Enumerations.PaymentMode.PayGuardToken}(cmbPaymentMode.SelectedIndex)
        GetccdatAvb1.Visible = (cmbPaymentMode.SelectedIndex = 0)
        GetECHECKDATAvb1.Visible = (cmbPaymentMode.SelectedIndex = 1)
        btnPayGuardList.Visible = (cmbPaymentMode.SelectedIndex = 2)
    End Sub

    ''' <summary>
    ''' Opens the customer's PayGuard list, as the batch grid's PayGuard column does.
    ''' </summary>
    Private Sub btnPayGuardList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPayGuardList.Click
        ' This is cleared first so a value left by an earlier chooser is not taken as this one's
        ' pick.
        frmMuliplePayGuard.Multiple_Payguard = String.Empty
        Dim chooser As New frmMuliplePayGuard(selectedCustomer, service_mgr, paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), True, True, String.Empty, String.Empty)
        ' The chooser is shown only when TRCEXISTS is True. If nothing is picked,
        ' Multiple_Payguard stays empty and the shared state is unchanged.
        If frmMuliplePayGuard.TRCEXISTS Then chooser.ShowDialog(Me)
        If frmMuliplePayGuard.Multiple_Payguard <> String.Empty Then
            TRCforCustomer = frmMuliplePayGuard.Multiple_Payguard
            ' accessstate tells the OK handler to skip reading the stored token.
            accessstate = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the result of the chosen method; what is left empty stays Nothing, which the batch
    ''' reports for this group. Without a token from the list, the customer's stored token is read.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Select Case selectedPaymentMethod
            Case Enumerations.PaymentMode.CreditCard
                If GetccdatAvb1.GetCCNO.ToString().Length > 0 Then
                    ' The month is padded to two digits and the year is cut to its last two, so
                    ' month 3 of 2027 gives "03" and "27".
                    ccinfo = New CreditCardInformation With {
                        .CreditCardNo = GetccdatAvb1.GetCCNO.ToString().Trim(),
                        .ExpMonth = GetccdatAvb1.nudExpMonth.Value.ToString("00"),
                        .ExpYear = (GetccdatAvb1.nudExpYear.Value Mod 100).ToString("00"),
                        .CardHolderName = GetccdatAvb1.txtCardHolderName.Text,
                        .CardVerificationCode = GetccdatAvb1.txtCVCCode.Text,
                        .CustAddress = GetccdatAvb1.GetAddress,
                        .CustZipCode = GetccdatAvb1.GetZip,
                        .CardType = GetccdatAvb1.cmbPayMethod.Text}
                End If
            Case Enumerations.PaymentMode.ECheck
                ' Only a transaction type, a routing number and an account number are required.
                ' The check, SSN and license fields may be empty.
                If GetECHECKDATAvb1.cmbTransactionTypes.SelectedValue <> "0" AndAlso GetECHECKDATAvb1.txtBankRouteNo.Text.Length > 0 AndAlso GetECHECKDATAvb1.txtAccountNo.Text.Length > 0 Then
                    echeck = New ECheckInformation With {
                        .TransType = GetECHECKDATAvb1.cmbTransactionTypes.SelectedValue,
                        .BankRoutingNo = GetECHECKDATAvb1.txtBankRouteNo.Text,
                        .AccountNumber = GetECHECKDATAvb1.txtAccountNo.Text,
                        .CheckNumber = GetECHECKDATAvb1.txtCheckNo.Text,
                        .SocialSecurityNo = GetECHECKDATAvb1.txtSocialSecurityNo.Text,
                        .LicenseNumber = GetECHECKDATAvb1.txtLicenseNo.Text,
                        .LicenseState = GetECHECKDATAvb1.txtLicenseState.Text}
                End If
            Case Enumerations.PaymentMode.PayGuardToken
                If Not accessstate Then
                    ' Convert.ToString turns a Nothing result into an empty string, which falls
                    ' through both branches below and leaves the three fields as they were.
                    Dim token As String = Convert.ToString(service_mgr.FetchTRC(selectedCustomer, paymentComponent.CompanyID.ToString(), paymentComponent.Databasename.ToString()))
                    ' With three or more space-separated parts, indices 0, 1 and 2 are parsed as
                    ' prefix, value and suffix. With fewer parts, index 0 is the value and index 1
                    ' the suffix, and prefixvalue is not set.
                    If token.Split(" "c).Length > 2 Then
                        prefixvalue = ValidationProcess.GetParsedTRCValue(token, paymentComponent.GatewayName, 0)
                        TRCSuffix = ValidationProcess.GetParsedTRCValue(token, paymentComponent.GatewayName, 2)
                        TRCValue = ValidationProcess.GetParsedTRCValue(token, paymentComponent.GatewayName, 1)
                    ElseIf token.Length > 0 Then
                        TRCSuffix = ValidationProcess.GetParsedTRCValue(token, paymentComponent.GatewayName, 1)
                        TRCValue = ValidationProcess.GetParsedTRCValue(token, paymentComponent.GatewayName, 0)
                    End If
                End If
        End Select
    End Sub
End Class
