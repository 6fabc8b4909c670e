Option Strict Off
Option Explicit On

Imports System.Net
Imports System.Windows.Forms.CheckState
Imports Interop.QBFC8
Imports System.Data
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports BRILAVAN.CommonClasses.ApplicationLog
Imports BRILAVAN.CommonClasses.PaymentComponent
Imports BRILAVAN.CommonClasses.PropertyBag
Imports BRILAVAN.CommonClasses.ValidationProcess
Imports BRILAVAN.CommonClasses
Imports System.Management
Imports System.Web
Imports System.ServiceModel
Imports BRILAVAN.Utils
Imports BRILAVAN.CommonClasses.Enumerations
Imports System.Drawing
Partial Public Class frmCCDetail
    Inherits System.Windows.Forms.Form

#Region "Credit Card Form Events and Functionalities"

#Region "Continue Payment Transaction"

    ''' <summary>
    ''' Runs the whole charge once the PIN panel is submitted: it gates on user selection and PIN,
    ''' builds the gateway request, calls Sale, then, if the response carries a transaction id,
    ''' emails a receipt, posts the payment to QuickBooks, stores the TRC record through service_mgr
    ''' and switches the form to its finished state. Both btnContinue_Click and txtUserPin_KeyPress
    ''' call it, and it reads many form fields set up before the panel is shown.
    ''' </summary>
    Private Sub ContinuePaymentTransaction()
        Dim result As Boolean
        ' userselection is set True only by cmbUserName_SelectedIndexChanged after a matching user
        ' row is found. Without it, isUserConfigDone must report a configured user, or the method
        ' stops here.
        If (userselection = False) Then
            If Not isUserConfigDone() Then
                ShowInfoMsg("Please select username from the list of users")
                Return
            End If
        End If

        ' count is raised only by a wrong PIN further down, so the lock runs on the attempt after
        ' four wrong PINs (count = 4). The lock branch neither checks the PIN nor charges, and
        ' count is not reset here, so every later attempt takes this branch again.
        If count > 3 Then
            result = service_mgr.Updateuserstatus(username.ToString())
            If result = True Then
                ShowInfoMsg("Your user Account has been locked")
            End If
        Else
            ' An empty or all-space PIN returns before count is raised, so blank submissions never
            ' lead to a lock.
            If String.IsNullOrEmpty(txtUserPin.Text.Trim()) Then
                lblStatus.Text = "Please enter PIN value to continue charging process"
                WriteToLog(LogType.ApplicationLog, lblStatus.Text)
                Return
            Else
                ' ChragingPassword is the decrypted PIN that cmbUserName_SelectedIndexChanged
                ' loaded for the chosen user. The comparison is exact and uses the untrimmed text,
                ' while the emptiness check above trims it.
                If (ChragingPassword = txtUserPin.Text) Then
                    PnlUserPin.Visible = False

                    Dim paymentMethod As String = String.Empty
                    ' A True result stops the charge before anything goes to the gateway. The
                    ' error text then names paymentMethod as missing from QuickBooks, so True
                    ' means the method is absent despite the variable name.
                    Dim IsPaymentMethodExists As Boolean = IsPaymentMethodNotExixt(paymentMethod)

                    If IsPaymentMethodExists Then
                        lblResult.ForeColor = Color.Red
                        ' Charge stays enabled and Cancel keeps its label so the user can fix the
                        ' setup and try again.
                        btnCharge.Enabled = True
                        lblStatus.Visible = False
                        isError = True
                        btnCancel.Text = "&Cancel"
                        lblResult.Text = "Charge Result : Not Charged" & vbCrLf & "Error Message : Payment method ' " &
                                         paymentMethod & " ' does not exist in your QuickBooks"

                        WriteToLog(LogType.ApplicationLog, lblResult.Text)
                        Exit Sub
                    End If

                    Dim pymntmethd As String = String.Empty

                    ' Purchase_Card is only ever set True here, never cleared, so an earlier True
                    ' value carries into later charges on this form.
                    If chkpurchasecard.Checked Then
                        Purchase_Card = True
                    End If

                    Dim gatewaycardnumber As String = Nothing

                    ' There are two ways to pay. With TRC unchecked, raw card fields fill
                    ' _iPayment. With TRC checked, a stored token for the customer is used. Either
                    ' way gatewaycardnumber is set and later passed to the QuickBooks posting.
                    If Not chkProcessByTRC.Checked Then

                        ' Keeps the last three digits, e.g. a number ending 4321 gives "321". A
                        ' number of three characters or fewer leaves gatewaycardnumber Nothing.
                        If creditCardNoValue.Trim.Length > 3 Then
                            gatewaycardnumber = creditCardNoValue.Trim.Substring(creditCardNoValue.Trim.Length - 3, 3)
                        End If

                        _iPayment.CreditCardNumber = creditCardNoValue.Trim()
                        _iPayment.PayerID = txtCustomerID.Text.ToString.Trim()
                        _iPayment.CardHolderName = txtCardHolderName.Text.ToString.Trim()
                        ' Pads single-digit months to two characters: 7 becomes "07", while 12
                        ' stays 12.
                        _iPayment.ExpMonth = IIf(nudExpMonth.Value.ToString.Length >= 2, nudExpMonth.Value, "0" & nudExpMonth.Value)
                        ' Any year value of 4 or more keeps characters 2 and 3 of its text, so a
                        ' four-digit year is sent as its last two digits.
                        _iPayment.ExpYear = IIf(CDbl(nudExpYear.Value.ToString()) >= 4, nudExpYear.Value.ToString.Substring(2, 2), nudExpYear.Value)
                        _iPayment.CreditCardVerificationNumber = txtCVCCode.Text.ToString.Trim()
                        _iPayment.PayerPostalCode = txtCustomerZip.Text
                        _iPayment.PayerStreet1 = txtCustomerAddress.Text
                        ' The card counts as present only when swipe data was captured earlier.
                        ' Manually typed cards go as card-not-present.
                        If _iPayment.SwipedData <> String.Empty Then
                            _iPayment.CardPresent = True
                        Else
                            _iPayment.CardPresent = False
                        End If


                        paymentRequest.Currency = CurrencyCodeTypes.USD
                    ElseIf chkProcessByTRC.Checked Then


                        ' Checks that the selected payguard token belongs to this customer, using
                        ' the token table kept by frmMuliplePayGuard and the old and default TRC
                        ' values. On failure the sale is never attempted and Charge is re-enabled.
                        Dim isValiPayGuardForCustomer = IsValidPayGuardForCustomer(frmMuliplePayGuard.dtcarddatatoken, oldtrcvalue,
                                                                                   defaultTRCValue)

                        If Not isValiPayGuardForCustomer Then
                            lblStatus.Text = "Please check the payguard. Wrong payguard for this customer."
                            WriteToLog(LogType.ApplicationLog, lblStatus.Text)
                            btnCharge.Enabled = True
                            Exit Sub
                        End If

                        _iPayment.PayerID = txtCustomerID.Text.ToString.Trim
                        _iPayment.TRCValue = chkProcessByTRC.Checked   'B20 
                        _iPayment.TRC = customerFieldValue ' *9000
                        gatewaycardnumber = TRCValueSuffix 'B200052D
                    End If


                    ' gatewaycardnumber1 is set to String.Empty and never to Nothing, so the
                    ' Nothing test below always passes and a TransactionId is always assigned.
                    Dim gatewaycardnumber1 As String = String.Empty

                    ' The receipt email address goes on the payment only when the email option is
                    ' ticked. The same checkbox also decides below whether a receipt is sent after
                    ' a successful charge.
                    If chkEmailReceipt.Checked Then
                        _iPayment.IsPayerEMailRequired = True
                        If Not txtEmailAddress.Text Is Nothing Then
                            _iPayment.PayerEMail = txtEmailAddress.Text
                        End If

                    End If
                    _iPayment.InvoiceNumber = refNumber.ToString
                    _iPayment.Description = txtDescription.Text.ToString.Trim


                    ' An empty box or a lone "." becomes "0.0", so the request always gets a
                    ' numeric-looking string. Any other text passes through unchanged.
                    paymentRequest.Amount =
                        IIf(
                            (txtChargeAmount.Text.ToString.Length = 0) Or
                            (txtChargeAmount.Text = "."), "0.0", txtChargeAmount.Text.ToString)
                    paymentRequest.SaleTaxAmount =
                        IIf((txtSalesTax.Text.ToString.Length = 0) Or (txtSalesTax.Text = "."),
                            "0.0", txtSalesTax.Text.ToString)
                    paymentRequest.PoNum = strPoNum

                    lblStatus.Text = "Retrieving Charging Details"
                    WriteToLog(LogType.ApplicationLog, lblStatus.Text)


                    Dim customerName As String = customerRet.FullName.GetValue.ToString()
                    Dim HolderName As String = txtCardHolderName.Text
                    Dim CardNumber As String = txtCreditCardNumber.Text



                    Dim dtdetails As New DataTable()
                    Dim companyname As String

                    Dim lstparametervalue As New List(Of String)

                    ' Builds a local transaction id from fragments. Example: company "XYZ Co",
                    ' customer "Q", holder "ABCDEF", card text "1234567890" gives "XY" + "Q" +
                    ' "DE" + "89" + "CD" = "XYQDE89CD".
                    companyname = eRPDataManager.GetCurrentCompany()
                    Dim transactionid As String

                    If Not companyname Is Nothing Then
                        transactionid = companyname.Substring(0, 2).ToString
                    End If
                    If Not customerName Is Nothing Then
                        ' Math.Min keeps one-character customer names from overrunning, e.g. "Q"
                        ' adds just "Q".
                        transactionid += customerName.Substring(0, Math.Min(2, customerName.Length)).ToString
                    End If
                    If Not String.IsNullOrEmpty(HolderName) Then
                        ' For names longer than two characters this takes the two characters
                        ' before the last one. For a two-character name it takes the first
                        ' character ("AB" gives "A").
                        If HolderName.Length > 2 Then
                            transactionid += HolderName.Substring(HolderName.Length - 3, 2).ToString
                        Else : transactionid += HolderName.Substring(HolderName.Length - 2, 1).ToString
                        End If

                    End If
                    If Not String.IsNullOrEmpty(CardNumber) Then
                        ' Takes the two digits before the last digit of the card text, e.g.
                        ' "...7890" gives "89".
                        transactionid += CardNumber.Substring(CardNumber.Length - 3, 2).ToString
                    End If
                    If Not transactionid Is Nothing Then
                        transactionid += "CD"
                    End If

                    If Not gatewaycardnumber1 Is Nothing Then
                        ' With the gateway named in the condition and a running sequence number
                        ' present, the sequence is appended so the id differs between charges with
                        ' the same fragments. Other gateways get the bare id.
                        If paymentComponent.GatewayName = "IPCommerce" And Not (String.IsNullOrEmpty(paymentComponent.RunningSequenceNumber)) Then
                            paymentRequest.TransactionId = transactionid & paymentComponent.RunningSequenceNumber.ToString
                        Else : paymentRequest.TransactionId = transactionid
                        End If
                    End If


                    ' Prefix and suffix fall back to empty strings rather than Nothing, so the
                    ' request never carries Nothing for them. TRCUpdationindex is set only when an
                    ' index exists.
                    If Not TRCPRefixValue Is Nothing Then
                        paymentRequest.prefix = TRCPRefixValue
                    Else : paymentRequest.prefix = String.Empty
                    End If
                    If Not TRCValueSuffix Is Nothing Then
                        paymentRequest.suffix = TRCValueSuffix
                    Else : paymentRequest.suffix = String.Empty
                    End If
                    If Not TRCindex Is Nothing Then
                        paymentRequest.TRCUpdationindex = TRCindex
                    End If

                    Dim CompanyDetail As ICompanyRet

                    CompanyDetail = eRPDataManager.GetCompanydetails()
                    ' Company id, database name and customer name go on the request only when the
                    ' company details can be read from QuickBooks.
                    If (Not CompanyDetail Is Nothing) Then

                        paymentRequest.companyid = CallBack.companyid.ToString
                        paymentRequest.dbName = CallBack.databasename.ToString
                        paymentRequest.customername = customerName
                    End If

                    ' The gateway named in the condition uses its own card-type code, read with
                    ' getcardtype. Other gateways use cardtype, so only one of the two logged type
                    ' fields is filled.
                    If paymentComponent.GatewayName = "IPCommerce" Then
                        _iPayment.IPcommerceCardType = getcardtype(strPaymentType, "IPCOMMERCE")
                    Else
                        _iPayment.CreditCardType = cardtype(strPaymentType)

                    End If
                    ' Logging is wrapped on its own, so a failure while logging the types cannot
                    ' stop the sale that follows.
                    Try

                        WriteToLog(LogType.ApplicationLog, "GatewayName = " & paymentComponent.GatewayName)
                        WriteToLog(LogType.ApplicationLog, "strPaymentType = " & strPaymentType)
                        WriteToLog(LogType.ApplicationLog, "CreditCardType = " & _iPayment.CreditCardType)
                        WriteToLog(LogType.ApplicationLog, "IPcommerceCardType = " & _iPayment.IPcommerceCardType)
                    Catch ex As Exception
                        WriteToLog(LogType.ErrorLog, "Error while logging (3306)")
                    End Try

                    ' A failed Sale is logged and recorded through SetErrorValue but does not
                    ' return. Control goes on to the response checks below, which decide what the
                    ' user sees.
                    Try
                        lblStatus.Text = "attempt to make sale to gateway"
                        WriteToLog(LogType.ApplicationLog, "Attempt to make sale to gateway started")
                        paymentReponse = _iPayment.Sale(paymentRequest, eRPDataManager)
                        WriteToLog(LogType.ApplicationLog, "Attempt to make sale to gateway completed")
                    Catch wex As WebException
                        WriteToLog("Web Exception on USAePay Sale transaction (Creditcard - 3317)")
                        WriteToLog(LogType.ErrorLog, wex.Message & wex.StackTrace)
                        isError = True
                        SetErrorValue(wex)
                        Cursor = Cursors.Default
                    Catch ex As Exception
                        WriteToLog("Exception on USAePay Sale transaction (Creditcard - 3323)")
                        WriteToLog(LogType.ErrorLog, ex.Message & ex.StackTrace)
                        isError = True
                        SetErrorValue(ex)
                        Cursor = Cursors.Default
                    End Try

                    lblStatus.Text = "Charging in process.  Please wait..."
                    WriteToLog(LogType.ApplicationLog, lblStatus.Text)
                    '---- Update TRC
                    Dim pymntd As String = String.Empty

                    ' pymntd is the card-type name later given to the QuickBooks posting. For a
                    ' raw card it is the selected payment type in upper case. For TRC it is looked
                    ' up from the first letter of the token suffix kept in gatewaycardnumber.
                    If Not chkProcessByTRC.Checked Then
                        If cmbCreditCardType.Items.Count > 0 Then
                            pymntd = strPaymentType.ToUpper()
                        Else : pymntd = String.Empty
                        End If
                    Else
                        Dim pymntLetter As String

                        pymntLetter = gatewaycardnumber.Substring(0, 1).ToString

                        pymntd = GetPaymentMethod(pymntLetter)
                    End If

                    ' Spaces are removed, so a type such as "GIFT CARD" becomes "GIFTCARD" before
                    ' logging and posting.
                    pymntd = pymntd.Replace(" ", "")

                    WriteToLog(LogType.ApplicationLog, "creditCardType = " & pymntd)

                    ' pymntmethd is the QuickBooks payment method mapped to the combo box text. It
                    ' stays empty when no table is loaded or the text has no entry.
                    If Not paymentMethodHashtable Is Nothing Then
                        If paymentMethodHashtable.Contains(cmbCreditCardType.Text) Then
                            pymntmethd = paymentMethodHashtable(cmbCreditCardType.Text)
                        End If
                    End If
                    '--------------------------------------
                    If Not IsNothing(paymentReponse) Then

                        WriteToLog(LogType.ApplicationLog, "AuthorizationCode - " & paymentReponse.AuthorizationCode)
                        WriteToLog(LogType.ApplicationLog, "AVSResult - " & paymentReponse.AVSResult)
                        If Not IsNothing(paymentReponse.ChargeResult) Then
                            WriteToLog(LogType.ApplicationLog, "ChargeResult - " & paymentReponse.ChargeResult)
                        Else : WriteToLog(LogType.ApplicationLog, "ChargeResult is empty")
                        End If
                        WriteToLog(LogType.ApplicationLog, "ErrorMsg - " & paymentReponse.ErrorMsg)
                        WriteToLog(LogType.ApplicationLog, "PayGuard - " & paymentReponse.PayGuard)
                        WriteToLog(LogType.ApplicationLog, "Gateway Txn ID - TransactionId - " & paymentReponse.TransactionId)

                        ' A non-empty gateway TransactionId is the only test of success here. The
                        ' charge result text is not checked before receipts, posting and the TRC
                        ' update run.
                        If paymentReponse.TransactionId <> String.Empty Then
                            Try
                                btnPrintReceipt.Enabled = True
                                ' The parameter list always holds company id first and database
                                ' name second. Both posting calls below receive it.
                                lstparametervalue.Add(CallBack.companyid.ToString)
                                lstparametervalue.Add(CallBack.databasename.ToString)
                                If chkEmailReceipt.Checked = True Then
                                    If Not txtEmailAddress.Text Is Nothing Then
                                        ' A receipt is emailed only for the two transaction kinds
                                        ' handled here, and only when the email box is non-blank.
                                        ' The same details layout is used in both cases.
                                        Select Case FrmSelections
                                            Case TransactionType.SalesReceipt
                                                Dim salesamount As String = "0.00"
                                                Dim salestxndate As String = String.Empty
                                                Dim salesrefnumber As String = String.Empty
                                                If Not _iSalesReceiptRet.TotalAmount Is Nothing Then
                                                    salesamount = _iSalesReceiptRet.TotalAmount.GetValue.ToString("N2")
                                                End If
                                                If Not _iSalesReceiptRet.TxnDate Is Nothing Then
                                                    salestxndate = _iSalesReceiptRet.TxnDate.GetValue.ToString
                                                End If
                                                If Not _iSalesReceiptRet.RefNumber Is Nothing Then
                                                    salesrefnumber = _iSalesReceiptRet.RefNumber.GetValue.ToString
                                                End If

                                                If Not String.IsNullOrEmpty(txtEmailAddress.Text.Trim) Then

                                                    ' The receipt service reads ten fields by position:
                                                    ' customer id, reference, amount, email, company,
                                                    ' masked card or token suffix, payment mode,
                                                    ' transaction type, description and authorisation
                                                    ' code. Their order must not change.
                                                    Dim details(9) As String
                                                    details(0) = txtCustomerID.Text.Trim
                                                    details(1) = salesrefnumber
                                                    details(2) = salesamount
                                                    details(3) = txtEmailAddress.Text.Trim
                                                    details(4) = CallBack.companyname
                                                    If chkProcessByTRC.Checked = True Then
                                                        details(5) = paymentRequest.suffix
                                                        details(6) = PaymentMode.TRC.ToString
                                                    Else
                                                        ' Masks the card to its last four digits padded with
                                                        ' "x" to 16 characters, e.g. "1234" becomes
                                                        ' "xxxxxxxxxxxx1234".
                                                        details(5) = txtCreditCardNumber.Text.Substring(txtCreditCardNumber.Text.Length - 4, 4).PadLeft(16, "x")
                                                        details(6) = PaymentMode.CreditCard.ToString
                                                    End If
                                                    details(7) = TransactionTypes.CreditCard.ToString
                                                    details(8) = txtDescription.Text
                                                    details(9) = paymentReponse.AuthorizationCode

                                                    service_mgr.SendPaymentReceipt(details)
                                                End If

                                            Case TransactionType.ReceivePayment

                                                Dim receivepaymentamount As String = "0.00"
                                                Dim receivetxndate As String = String.Empty
                                                Dim receiverefnumber As String = String.Empty
                                                If Not _iReceivePaymentRet.TotalAmount Is Nothing Then
                                                    receivepaymentamount = _iReceivePaymentRet.TotalAmount.GetValue.ToString("N2")
                                                End If
                                                If Not _iReceivePaymentRet.TxnDate Is Nothing Then
                                                    receivetxndate = _iReceivePaymentRet.TxnDate.GetValue.ToString
                                                End If

                                                If Not _iReceivePaymentRet.RefNumber Is Nothing Then
                                                    receiverefnumber = _iReceivePaymentRet.RefNumber.GetValue.ToString
                                                End If
                                                Dim haveInvoice As Boolean = False

                                                If Not _iReceivePaymentRet.AppliedToTxnRetList Is Nothing Then
                                                    ' Each applied invoice reference is appended with ",
                                                    ' " directly after the receipt's own reference. The
                                                    ' last two characters are then cut. Example: receipt
                                                    ' "R1" with invoices 100 and 101 gives "R1100, 101,
                                                    ' " and then "R1100, 101".
                                                    For p As Integer = 0 To _iReceivePaymentRet.AppliedToTxnRetList.Count - 1

                                                        Dim _iAppliedtoTxnRet As IAppliedToTxnRet
                                                        _iAppliedtoTxnRet = _iReceivePaymentRet.AppliedToTxnRetList.GetAt(p)
                                                        If Not _iAppliedtoTxnRet.RefNumber Is Nothing Then
                                                            WriteToLog(LogType.ApplicationLog, receiverefnumber)
                                                            receiverefnumber += _iAppliedtoTxnRet.RefNumber.GetValue.ToString & ", "
                                                            haveInvoice = True
                                                        End If
                                                    Next
                                                    If haveInvoice Then
                                                        Dim lngth As Integer = receiverefnumber.Length - 2
                                                        receiverefnumber = receiverefnumber.Remove(lngth, 2)
                                                    End If
                                                End If


                                                If Not String.IsNullOrEmpty(txtEmailAddress.Text.Trim) Then

                                                    Dim details(9) As String
                                                    details(0) = txtCustomerID.Text.Trim
                                                    details(1) = receiverefnumber
                                                    details(2) = receivepaymentamount
                                                    details(3) = txtEmailAddress.Text.Trim
                                                    details(4) = CallBack.companyname
                                                    If chkProcessByTRC.Checked = True Then
                                                        details(5) = paymentRequest.suffix
                                                        details(6) = PaymentMode.TRC.ToString
                                                    Else
                                                        details(5) = txtCreditCardNumber.Text.Substring(txtCreditCardNumber.Text.Length - 4, 4).PadLeft(16, "x")
                                                        details(6) = PaymentMode.CreditCard.ToString
                                                    End If
                                                    details(7) = TransactionTypes.CreditCard.ToString
                                                    details(8) = txtDescription.Text
                                                    details(9) = paymentReponse.AuthorizationCode

                                                    service_mgr.SendPaymentReceipt(details)
                                                End If
                                        End Select
                                    End If
                                End If

                                ' The payment is posted to QuickBooks after the card is charged,
                                ' passing the first letter of the gateway name. A failed post only
                                ' shows a message, and the charge is not reversed.
                                Select Case FrmSelections
                                    Case TransactionType.SalesReceipt
                                        Dim returnValue As String = ""
                                        ' The sales-receipt call takes an extra returnValue, which
                                        ' is added to the error message. The receive-payment call
                                        ' has no such detail.
                                        If Not BRILAVAN.CommonClasses.ERPDataManager.obj.PostAndUpdateSalesReceipt(_iSalesReceiptRet, paymentComponent.GatewayName.Substring(0, 1),
                                                                     paymentReponse.TransactionId, pymntd, pymntmethd, returnValue, gatewaycardnumber,
                                                                     lstparametervalue, chkProcessByTRC.Checked) Then
                                            ValidationProcess.ShowErrMsg("The card was charged, but QuickBooks did not record the payment. " & returnValue)
                                        End If
                                    Case TransactionType.ReceivePayment
                                        If Not BRILAVAN.CommonClasses.ERPDataManager.obj.PostAndUpdateReceivePayment(_iReceivePaymentRet, paymentComponent.GatewayName.Substring(0, 1),
                                                                      paymentReponse.TransactionId, pymntd, pymntmethd, gatewaycardnumber, lstparametervalue, chkProcessByTRC.Checked) Then
                                            ValidationProcess.ShowErrMsg("The card was charged, but QuickBooks did not record the payment.")
                                        End If

                                End Select

                            Catch ex As Exception
                                ' Any exception from the receipt email or the QuickBooks posting
                                ' ends up here. The form still goes on to the TRC update and the
                                ' success display, because the card has already been charged.
                                WriteToLog(LogType.ErrorLog, "Error while sending payment receipt")
                                WriteToLog(LogType.ErrorLog, ex.Message & ex.StackTrace)
                                SetErrorValue(ex)
                                Cursor = Cursors.Default
                            End Try
                            lblStatus.Text = "charge process completed"
                            WriteToLog(LogType.ApplicationLog, lblStatus.Text)
                            '--- Update TRC
                            Try
                                lblStatus.Text = "Attempt to update TRC value"
                                WriteToLog(LogType.ApplicationLog, lblStatus.Text)
                                Dim srtTRC As String
                                Dim valueTrc As String

                                ' For a raw card the stored prefix is the month with one character
                                ' from RandomString placed between its digits, then the year's
                                ' last two digits. Example: month 7 gives "07", and with "K"
                                ' returned the month part is "0K7". The suffix is the payment-type
                                ' letter plus the card's last three digits.
                                If Not chkProcessByTRC.Checked Then
                                    Dim expMonth As String = Nothing
                                    Dim expyrlen As String = nudExpYear.Value.ToString.Length
                                    Dim expyr As String = nudExpYear.Value.ToString.Substring(expyrlen - 2, 2).ToString
                                    Dim expMid As String = ValidationProcess.RandomString(1, True)
                                    Dim expMnth As String = nudExpMonth.Value.ToString
                                    If expMnth.Length < 2 Then
                                        expMnth = "0" & expMnth
                                    End If
                                    ' Month 0 leaves expMonth Nothing, so the prefix is just the
                                    ' two year digits.
                                    If CDbl(expMnth) > 0 Then
                                        expMonth = expMnth.Substring(0, 1).ToString & expMid & expMnth.Substring(1, 1).ToString
                                    End If
                                    srtTRC = expMonth & expyr
                                    Dim paymentletter As String = String.Empty
                                    Dim cardDigits As String = String.Empty
                                    paymentletter = ValidationProcess.GetPaymentTypeLetter(strPaymentType)
                                    cardDigits = creditCardNoValue.Substring(creditCardNoValue.Length - 3, 3)
                                    valueTrc = paymentletter & cardDigits

                                Else
                                    ' In TRC mode the stored prefix and suffix are reused, so the
                                    ' record keeps the same token values and only the transaction
                                    ' id changes.
                                    valueTrc = TRCValueSuffix
                                    srtTRC = TRCPRefixValue

                                End If
                                If paymentComponent.GatewayName.Length > 0 Then

                                    ' Adds the gateway's first letter to the id, e.g. "12345" with
                                    ' a gateway named "Xyz" gives "12345X". The changed id is what
                                    ' gets stored and what is shown in the result label.
                                    paymentReponse.TransactionId &= paymentComponent.GatewayName.Chars(0)
                                End If

                                ' When the payguard label holds an "E", a TRC payment stores only
                                ' the id and suffix and tags the second call "ETRC". Every other
                                ' case stores prefix, id and suffix and tags it "TRC". Both
                                ' services receive the same string.
                                If chkProcessByTRC.Checked = True Then
                                    If lblPayGuard.Text.Contains("E") Then
                                        Dim resultTRC As String = service_mgr.UpdateTRC(
                                            paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString,
                                            txtCustomerID.Text, paymentReponse.TransactionId & " " & valueTrc)

                                        Dim resultETRC As String = service_mgr.UpdateTRCETRC(
                                            paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString,
                                            txtCustomerID.Text, paymentReponse.TransactionId & " " & valueTrc, "ETRC")

                                    Else
                                        Dim resultTRC As String = service_mgr.UpdateTRC(
                                            paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString,
                                            txtCustomerID.Text, srtTRC & " " & paymentReponse.TransactionId & " " & valueTrc)

                                        Dim resultETRC As String = service_mgr.UpdateTRCETRC(
                                            paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString,
                                            txtCustomerID.Text, srtTRC & " " & paymentReponse.TransactionId & " " & valueTrc, "TRC")

                                    End If
                                Else
                                    Dim resultTRC As String = service_mgr.UpdateTRC(paymentComponent.Databasename.ToString(),
                                                                                 paymentComponent.CompanyID.ToString,
                                                                                 txtCustomerID.Text, srtTRC & " " & paymentReponse.TransactionId & " " & valueTrc)

                                    Dim resultETRC As String = service_mgr.UpdateTRCETRC(paymentComponent.Databasename.ToString(),
                                                                                         paymentComponent.CompanyID.ToString,
                                                                                         txtCustomerID.Text, srtTRC & " " & paymentReponse.TransactionId & " " & valueTrc, "TRC")
                                End If
                            Catch ex As Exception
                                ' A failed TRC update is logged but leaves the charge and the
                                ' QuickBooks post in place, and the success display still follows.
                                WriteToLog(LogType.ErrorLog, ex.Message & ex.StackTrace)
                                SetErrorValue(ex)
                                Cursor = Cursors.Default
                            End Try


                            ' Once a charge succeeds, Charge and the TRC option are disabled and
                            ' Cancel becomes Close, so the same form cannot charge again. The
                            ' timer is stopped as well.
                            btnDeleteReceivePayment.Visible = False
                            lblResult.ForeColor = Color.DarkGreen
                            lblStatus.Visible = False
                            chkProcessByTRC.Enabled = False
                            btnCharge.Enabled = False
                            btnCancel.Text = "&Close"
                            isError = False
                            lblResult.Text = " Result :  TransactionID : " & paymentReponse.TransactionId & " ,      AuthCode : " &
                                             paymentReponse.AuthorizationCode & " ,      Charge Result : " &
                                             paymentReponse.ChargeResult.ToString
                            lblAVSResult.Text = String.Format("AVS Result: {0}", paymentReponse.AVSResult)

                            WriteToLog(LogType.ApplicationLog, lblResult.Text)
                            tmrCCTimer.Enabled = False : tmrCCTimer.Interval = 1


                        Else
                            ' A failure with no transaction id keeps Charge enabled for another
                            ' try and shows the gateway's error and charge result.
                            btnDeleteReceivePayment.Visible = True
                            lblResult.ForeColor = Color.Red
                            btnCharge.Enabled = True
                            lblStatus.Visible = False
                            isError = True
                            btnCancel.Text = "&Cancel"
                            lblResult.Text = "Result Error Message : " & paymentReponse.ErrorMsg.ToString & " ,     Charge Result : " &
                                             paymentReponse.ChargeResult.ToString

                            WriteToLog(LogType.ApplicationLog, lblResult.Text)

                        End If
                    Else
                        WriteToLog(LogType.ApplicationLog, "paymentReponse is empty")
                    End If
                Else
                    ' Only a wrong, non-blank PIN raises count. It is checked against the limit at
                    ' the top of the next attempt.
                    count += 1
                    lblStatus.Text = "Please enter valid PIN number"
                    WriteToLog(LogType.ApplicationLog, lblStatus.Text)
                End If
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Fills ChragingPassword and the selected user for ContinuePaymentTransaction. The table
    ''' stores UserID encrypted, so the chosen name is encrypted before it is used in the filter.
    ''' </summary>
    Private Sub cmbUserName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            Dim strExpr As String = "UserID='{0}'"

            ' The "--Select--" placeholder item loads no user and leaves the earlier selection as
            ' it was.
            If Not cmbUserName.SelectedItem = "--Select--" Then


                strExpr = String.Format(strExpr, encrypt.encrypt(cmbUserName.SelectedItem.ToString))
                paymentComponent.ChargingUsername = cmbUserName.SelectedItem.ToString
                Dim searchResults As DataRow()

                searchResults = dsuserdetails.Tables(0).Select(strExpr)

                ' Column 1 of the first matching row holds the encrypted PIN. If no row matches,
                ' indexing throws, and the catch clears userselection so the user check runs
                ' again.
                ChragingPassword = encrypt.decrypt(searchResults(0).ItemArray(1).ToString)
                userselection = True
                username = cmbUserName.SelectedItem.ToString
                txtUsername.Text = cmbUserName.SelectedItem.ToString
                txtUserPin.Focus()

            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ErrorLog, ex.Message + ex.StackTrace)
            userselection = False
        End Try

    End Sub

    ''' <summary>
    ''' Clears the typed PIN when the panel closes, so reopening it never resubmits an old value.
    ''' </summary>
    Private Sub btnUserPinClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PnlUserPin.Visible = False
        txtUserPin.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Makes the month wrap around: stepping below 1 lands on 12 and stepping past 12 lands on 1.
    ''' Setting Value fires this handler again, but 12 and 1 need no change, so it stops there.
    ''' </summary>
    Private Sub nudExpMonth_ValueChanged(sender As Object, e As EventArgs)
        If nudExpMonth.Value = 0 Then
            nudExpMonth.Value = 12
        ElseIf nudExpMonth.Value = 13 Then
            nudExpMonth.Value = 1
        End If
    End Sub

    Private Sub grpCreditCardDetails_Enter(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnContinue_Click(sender As Object, e As EventArgs)
        ' The button is disabled for the whole synchronous charge, so a second click cannot start
        ' a parallel charge. It is re-enabled even after a successful charge.
        btnContinue.Enabled = False
        ContinuePaymentTransaction()
        btnContinue.Enabled = True

    End Sub

    Private Sub txtUserPin_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Character 13 is Enter. isCharged becomes True after the first Enter press whatever the
        ' outcome, so later Enter presses in this box do nothing while btnContinue still works.
        If e.KeyChar.Equals(Microsoft.VisualBasic.ChrW(13)) And isCharged = False Then
            ContinuePaymentTransaction()
            isCharged = True
        End If
    End Sub
#End Region

End Class
