' Charges all invoices selected in the batch-sale grid as one payment, by credit card, e-check or
' a stored TRC token, and records the outcome. The routine sums the selected rows of
' invoiceresultdataTable and joins their TxnIDs. It fills the shared ePayComponent and a
' PaymentRequest, and calls Sale once for the total. On approval it marks the grid rows, updates
' invoice memos, and can email receipts. It then builds the print content and posts a single
' receive payment to QuickBooks through erpDataManager. After a successful posting it stores the
' new card or check reference through service_mgr. On decline it marks the rows by TxnID. It
' appends its history to the form-level processMessage and printContent strings.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports Interop.QBFC8
Imports System.Drawing.Printing
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports BRILAVAN.CommonClasses
Imports BRILAVAN.QBLayer
Imports System.Net
Imports System.ComponentModel

Partial Public Class frmBatchSale
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Charges the selected invoices of one customer (cName) as one group and reports each
    ''' invoice's result in grdResult. It stops early, without charging, when customer data required
    ''' by EPay is missing, when ePayComponent is Nothing, when the card or check details for the
    ''' chosen mode are Nothing, or when the pay guard check fails. A TRCSuffix starting with "E"
    ''' routes a token charge through the e-check branch; any other non-empty suffix routes it
    ''' through the credit card branch.
    ''' </summary>
    Private Sub ChargingForGroupOfTransactions(ByVal isProcessByTRC As Boolean, ByVal paymentMethod As BRILAVAN.CommonClasses.Enumerations.PaymentMode, ByVal transType As Enumerations.TransactionTypes, ByVal ccInfo As CreditCardInformation, ByVal echeck As ECheckInformation, ByVal customFieldValue As String, ByVal customerPaymentRef As String, ByVal isAllRecurringInvoices As Boolean, ByVal TRCSuffix As String, Optional ByVal cName As String = "")
        Dim emailSent As Boolean = True
        Dim txnIDs As String = String.Empty
        Dim last3digits As String = String.Empty
        ' The progress bar is moved by explicit Value assignments (25, 35, 45, 50, 70) as the
        ' charge advances; Step is raised to 100 at the end.
        pbSearchTransactions.Step = 20
        Dim viewItem As ListViewItem
        Dim saleRequest As PaymentRequest
        Dim saleResponse As PaymentResponse
        ' The print header and the status line name the customer only when one is given; with an
        ' empty cName the status reads just the charging text.
        If cName.Length > 0 Then
            Try
                If cName.Length > 0 Then
                    Dim headerValue As String = HeaderTemplate2
                    ' Template placeholders have the form "(" & field name & ")", so "(CUSTDET)"
                    ' becomes the customer name and "(PMTMETHOD)" the payment mode name; the empty
                    ' Catch leaves printContent unchanged if this fails.
                    headerValue = headerValue.Replace("(" & BatchPrintFields.CUSTDET.ToString & ")", cName)
                    headerValue = headerValue.Replace("(" & BatchPrintFields.PMTMETHOD.ToString & ")", paymentMethod.ToString)
                    printContent &= headerValue
                End If
            Catch
            End Try

            updateStatus(CHARGING & CHARGE_FOR & cName & DOUBLE_DOTS, Color.Green, True)
        Else
            updateStatus(CHARGING & DOUBLE_DOTS, Color.Green, True)
        End If

        Dim PayerEmail As String = String.Empty
        Dim cust As ICustomerRet = Nothing

        ' The receipt address comes from the QuickBooks customer record; lookup errors here are
        ' logged and not raised, leaving PayerEmail empty so no receipt is requested.
        If chkSendEmailReceipt.Checked Then
            Try
                cust = erpDataManager.GetCustomerGivenCustomerName(cName)
                If Not cust Is Nothing Then
                    If Not cust.Email Is Nothing Then
                        PayerEmail = cust.Email.GetValue()
                    End If
                End If
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message & ex.StackTrace)
            End Try
        End If

        ' The customer is looked up again. For the EPay gateway, name, billing address and phone
        ' are copied into ePayComponent. Every field read is required: the first missing one
        ' writes a message to lblSearchStatus and leaves the routine before any charge.
        Try
            cust = erpDataManager.GetCustomerGivenCustomerName(cName)
            If paymentComponent.GatewayName.ToString() = Enumerations.GatewayName.EPay.ToString() Then
                If Not cust Is Nothing Then
                    If Not (cust.FirstName Is Nothing) Then
                        ePayComponent.PayerFirstName = cust.FirstName.GetValue().ToString()

                    Else
                        lblSearchStatus.Text = "Please Ensure in CustomerDetail First Name is provided"
                        Exit Sub
                    End If
                    If Not (cust.LastName Is Nothing) Then

                        ePayComponent.PayerLastName = cust.LastName.GetValue().ToString()
                    Else
                        lblSearchStatus.Text = "Please Ensure in CustomerDetail Last Name is provided"
                        Exit Sub
                    End If
                    If Not (cust.LastName Is Nothing) Then

                        ' A missing middle name is sent as an empty string rather than stopping
                        ' the charge.
                        ePayComponent.Payermiddlename = If(cust.MiddleName Is Nothing, String.Empty, cust.MiddleName.GetValue().ToString())
                    Else
                        lblSearchStatus.Text = "Please Ensure in CustomerDetail Middle Name is provided"
                        Exit Sub
                    End If
                    ' When the customer has no BillAddress at all, no address fields are set and
                    ' the charge continues.
                    If Not cust.BillAddress Is Nothing Then
                        If Not (cust.BillAddress.Addr1 Is Nothing) Then
                            ePayComponent.addr1 = cust.BillAddress.Addr1.GetValue().ToString()
                        Else
                            lblSearchStatus.Text = "Please Ensure in CustomerDetail Bill Address is provided"
                            Exit Sub
                        End If
                        If Not (cust.BillAddress.Addr2 Is Nothing) Then
                            ePayComponent.addr2 = cust.BillAddress.Addr2.GetValue().ToString()
                        Else
                            lblSearchStatus.Text = "Please Ensure in CustomerDetail Bill Address is provided"
                            Exit Sub
                        End If
                        If Not (cust.BillAddress.City Is Nothing) Then
                            ePayComponent.city = cust.BillAddress.City.GetValue().ToString()
                        Else
                            lblSearchStatus.Text = "Please Ensure in Bill Address city is provided"
                            Exit Sub
                        End If
                        If Not (cust.BillAddress.Country Is Nothing) Then
                            ePayComponent.country = cust.BillAddress.Country.GetValue().ToString()
                        Else
                            lblSearchStatus.Text = "Please Ensure in Bill Address country is provided"
                            Exit Sub
                        End If
                        If Not (cust.BillAddress.PostalCode Is Nothing) Then
                            ePayComponent.PayerPostalCode = cust.BillAddress.PostalCode.GetValue().ToString()
                        Else
                            lblSearchStatus.Text = "Please Ensure in BillAddress PostalCode is provided"
                            Exit Sub
                        End If
                        If Not (cust.BillAddress.State Is Nothing) Then
                            ePayComponent.PayerState = cust.BillAddress.State.GetValue().ToString()
                        Else
                            lblSearchStatus.Text = "Please Ensure in BillAddress State is provided"
                            Exit Sub
                        End If
                        If Not (cust.Phone Is Nothing) Then
                            ePayComponent.PayerPhone = cust.Phone.GetValue().ToString()
                        Else
                            lblSearchStatus.Text = "Please Ensure in BillAddress Phone is provided"
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' PayerEmail is read again from the same customer record so it reflects this lookup.
            If chkSendEmailReceipt.Checked Then
                If Not cust Is Nothing AndAlso Not (cust.Email Is Nothing) Then
                    PayerEmail = cust.Email.GetValue()
                End If
            End If
        Catch ex As Exception
            ' Any failure in this lookup is passed to the caller, which ends the charge before the
            ' history header is written.
            Throw ex
        End Try
        pbSearchTransactions.Value = 25
        Me.Update()

        ' processMessage collects the text history of the whole batch; this routine appends to it
        ' and never clears it.
        processMessage &= "Charge Process History" & vbCrLf

        processMessage &= "---------------------------------" & vbCrLf 'Append string to process message

        Dim totalTransactionCount As Integer = 0
        Dim totalchargingValue As Double = 0.0
        Dim errorMessageOfPaymentSale As String = String.Empty

        ' Without a payment component nothing can be charged, so the routine leaves here after the
        ' history header has been written.
        If ePayComponent Is Nothing Then
            Exit Sub
        End If
        ' Sets the payment reference used for QuickBooks. A TRC token is charged as a credit card
        ' from here on.
        Select Case paymentMethod
            ' For a card entered by hand the card type becomes the payment reference, which is
            ' later used as the QuickBooks payment method name; token charges keep it empty.
            Case Enumerations.PaymentMode.CreditCard
                If Not isProcessByTRC Then
                    If ccInfo Is Nothing Then
                        Exit Sub
                    End If
                    customerPaymentRef = ccInfo.CardType
                Else
                    customerPaymentRef = String.Empty
                End If

            Case Enumerations.PaymentMode.ECheck
                If echeck Is Nothing Then
                    Exit Sub
                End If
                customerPaymentRef = "E-Check"
            ' A token charge is treated as a credit card from here. The TRCSuffix check further
            ' down may still switch it to e-check.
            Case Enumerations.PaymentMode.TRC
                paymentMethod = Enumerations.PaymentMode.CreditCard
        End Select
        pbSearchTransactions.Value = 35
        Dim amountTobeUpdated As Double = 0.0
        Dim w_payment_type As String = String.Empty
        ' When the payment method is not set up in QuickBooks, no charge is made. Every selected
        ' row is marked "Not Charged" with the method name returned in w_payment_type, and the
        ' reason is added to the history.
        If IsPaymentMethodNotExixt(ccInfo, TRCSuffix, w_payment_type) Then
            Dim invoiceCounter = 0
            For invoiceCounter = 0 To invoiceresultdataTable.Rows.Count - 1
                If invoiceresultdataTable.Rows(invoiceCounter)("Select") = True Then

                    Dim invoiceNumber As String = invoiceresultdataTable.Rows(invoiceCounter)("Invoice Number").ToString

                    ' The grid row at the same index as the table row is updated, so this relies
                    ' on grdResult listing rows in the same order as invoiceresultdataTable.
                    grdResult.Rows(invoiceCounter).Cells(CHARGE_RESULT).Value = "Not Charged"
                    grdResult.Rows(invoiceCounter).Cells("Error Result").Value = "Payment method ' " & w_payment_type & " ' does not exist in your QuickBooks"
                    grdResult.Rows(invoiceCounter).Cells("AVS Result").Value = saleResponse.AVSResult
                    grdResult.Rows(invoiceCounter).DefaultCellStyle.BackColor = Color.LightSalmon
                    grdResult.Rows(invoiceCounter).Cells("Expirationstatus").Value = "5"
                    processMessage &= "Invoice:" & invoiceNumber & "Not Charged" & vbCrLf
                    processMessage &= "Reason:" & "Payment method ' " & w_payment_type & " ' does not exist in your QuickBooks" & vbCrLf
                End If
            Next invoiceCounter
        Else
            Dim invoiceCounter = 0
            invoiceCounter = 0
            ' Counts the selected rows, sums their amounts and joins their TxnIDs. For example,
            ' selected amounts 100.00 and 50.25 give totalchargingValue 150.25 and txnIDs
            ' "T1,T2,"; each amount is converted from its string form.
            While invoiceCounter <= invoiceresultdataTable.Rows.Count - 1
                If invoiceresultdataTable.Rows(invoiceCounter)("Select") = True Then
                    totalTransactionCount += 1
                    txnIDs = txnIDs & invoiceresultdataTable.Rows(invoiceCounter)("TxnID").ToString & ","
                    totalchargingValue += invoiceresultdataTable.Rows(invoiceCounter)(AMOUNT).ToString()
                End If
                invoiceCounter += 1
            End While
            ' Drops the trailing comma left by the loop, turning "T1,T2," into "T1,T2"; this list
            ' is later split back into TxnIDs.
            txnIDs = txnIDs.Substring(0, txnIDs.Length - 1)
            updateStatus("charging for " & transType.ToString, Color.Green, True)


            ' The first character of the token suffix selects the branch: a suffix such as "E123"
            ' charges as e-check, any other non-empty suffix as credit card.
            If Not String.IsNullOrEmpty(TRCSuffix) Then
                If TRCSuffix.Substring(0, 1).ToString.Equals("E") Then
                    paymentMethod = Enumerations.PaymentMode.ECheck
                Else
                    paymentMethod = Enumerations.PaymentMode.CreditCard
                End If
                'Suffix Valued acquire from Type based on payment it will choose value
            End If
            ' get the sufix by parsing
            Select Case paymentMethod
                Case Enumerations.PaymentMode.CreditCard
                    ePayComponent.PaymentMode = Enumerations.PaymentMode.CreditCard
                    ' Case 0 matches a False isProcessByTRC (hand-entered card details); Case True
                    ' handles a stored token.
                    Select Case isProcessByTRC
                        Case 0
                            pbSearchTransactions.Value = 45
                            ' The last three digits of the trimmed card number are kept for the
                            ' QuickBooks reference and payment method; a card number of three
                            ' characters or fewer leaves last3digits empty.
                            ePayComponent.CreditCardNumber = ccInfo.CreditCardNo.Trim
                            'to get the last3digits 
                            If ePayComponent.CreditCardNumber.Length > 3 Then
                                last3digits = ePayComponent.CreditCardNumber.Substring(ePayComponent.CreditCardNumber.Length - 3, 3)
                            End If

                            ePayComponent.PayerID = cName

                            'BillAddress has to get the values from billform and assign it CC payment properties as below
                            ePayComponent.CardHolderName = ccInfo.CardHolderName.ToString.Trim
                            ePayComponent.ExpMonth = ccInfo.ExpMonth.ToString
                            ePayComponent.ExpYear = ccInfo.ExpYear.ToString
                            ePayComponent.CreditCardVerificationNumber = ccInfo.CardVerificationCode.ToString
                            ePayComponent.PayerPostalCode = ccInfo.CustZipCode.ToString
                            ePayComponent.PayerStreet1 = ccInfo.CustAddress.ToString
                            ' Swiped track data, when present, is sent with the request and flags
                            ' the card as present.
                            If Not GetccdatAvb1.GetSwipeData = String.Empty Then
                                ePayComponent.SwipedData = CStr(GetccdatAvb1.GetSwipeData)
                                ePayComponent.CardPresent = True
                            End If
                            saleRequest.Currency = Enumerations.CurrencyCodeTypes.USD
                            ' IPCommerce takes its own card type code from getcardtype; other
                            ' gateways get the code from cardtype.
                            If paymentComponent.GatewayName = "IPCommerce" Then
                                ePayComponent.IPcommerceCardType = getcardtype(ccInfo.CardType.ToString(), "IPCOMMERCE")
                            Else
                                ePayComponent.CreditCardType = CStr(cardtype(ccInfo.CardType.ToString()))
                            End If
                        Case True
                            If isProcessByTRC = True Then
                                ' When default token data exists, the customer's token data is
                                ' fetched. It is checked against oldTRCValue before a token
                                ' charge, and a mismatch stops the routine with a red status.
                                If dtcarddatatokendefault.Rows.Count > 0 Then
                                    FetchCardDataToken(cName)
                                    If ValidationProcess.IsValidPayGuardForCustomerInBatchSale(dtcarddatatoken, oldTRCValue, dtcarddatatokendefault) = False Then
                                        updateStatus("Please check the payguard. Wrong payguard for this customer...", Color.Red, True)
                                        Exit Sub
                                    End If
                                End If
                            End If
                            ' The token replaces card details. last3digits takes the suffix so
                            ' later references and the payment method use it.
                            ePayComponent.TRCValue = isProcessByTRC
                            ePayComponent.TRC = customFieldValue
                            last3digits = TRCSuffix
                    End Select

                    ' A receipt email is requested from the gateway only when the box is checked
                    ' and the customer record had an address.
                    If chkSendEmailReceipt.Checked Then
                        If (PayerEmail.Length > 0) Then
                            ePayComponent.IsPayerEMailRequired = True
                            ePayComponent.PayerEMail = PayerEmail
                        End If
                    End If

                    '-----------------------------
                    ePayComponent.Description = txnIDs
                    ' One sale covers all selected invoices: the amount is their total and the
                    ' description holds the comma-separated TxnIDs.
                    saleRequest.Amount = totalchargingValue

                    Dim dt As New DataTable
                    Dim tmp_chargtid As String
                    ' Builds the transaction id from the first two characters of each part. For
                    ' example, company "Acme", customer "Jones", holder "Smith" and card number
                    ' "987654" give "Ac" + "Jo" + "it" + "65" + "CD" = "AcJoit65CD". The holder
                    ' part takes two characters starting three from the end.
                    Dim comName As String = erpDataManager.GetCurrentCompany
                    If Not comName Is Nothing Then
                        tmp_chargtid = comName.Substring(0, 2).ToString

                    End If
                    If Not cName Is Nothing Then
                        If cName.Length > 2 Then
                            tmp_chargtid = tmp_chargtid + cName.Substring(0, 2).ToString
                        Else
                            ' A customer name of one or two characters contributes only its first
                            ' character.
                            tmp_chargtid = tmp_chargtid + cName.Substring(0, 1).ToString
                        End If

                    End If

                    If isProcessByTRC = False Then
                        If Not ccInfo.CardHolderName Is Nothing Then
                            If ccInfo.CardHolderName.Length > 2 Then
                                tmp_chargtid = tmp_chargtid + ccInfo.CardHolderName.Substring(ccInfo.CardHolderName.Length - 3, 2).ToString
                            Else

                                ' A holder name of two characters contributes its first character,
                                ' since Substring starts two from the end and takes one.
                                tmp_chargtid = tmp_chargtid + ccInfo.CardHolderName.Substring(ccInfo.CardHolderName.Length - 2, 1).ToString
                            End If
                        End If
                        If Not ccInfo.CreditCardNo Is Nothing Then
                            tmp_chargtid = tmp_chargtid + ccInfo.CreditCardNo.Substring(ccInfo.CreditCardNo.Length - 3, 2).ToString
                        End If

                        If Not (tmp_chargtid Is Nothing) Then
                            tmp_chargtid = tmp_chargtid + "CD"
                        End If


                    Else
                        ' For a token charge the id is replaced, not appended: two characters
                        ' starting five from the end of the token plus "CD". For example,
                        ' "ABCDEFGH" gives "DECD".
                        If Not (customFieldValue Is Nothing) Then
                            tmp_chargtid = customFieldValue.Substring(customFieldValue.Length - 5, 2).ToString

                            tmp_chargtid = tmp_chargtid + "CD"
                        End If
                    End If
                    ' With IPCommerce and a running sequence number, the number is appended to the
                    ' id, for example "DECD" + "17" = "DECD17".
                    If paymentComponent.GatewayName = "IPCommerce" And Not String.IsNullOrEmpty(paymentComponent.RunningSequenceNumber) Then
                        saleRequest.TransactionId = tmp_chargtid + paymentComponent.RunningSequenceNumber.ToString
                    Else
                        saleRequest.TransactionId = tmp_chargtid
                    End If

                    ' Company id, database, customer, and token prefix, suffix and index travel
                    ' with the request; prefix and suffix default to empty strings when not set.
                    saleRequest.companyid = CallBack.companyid.ToString
                    saleRequest.dbName = CallBack.databasename.ToString
                    saleRequest.customername = cName
                    If Not PrefixTRCValue Is Nothing Then
                        saleRequest.prefix = PrefixTRCValue
                    Else
                        saleRequest.prefix = String.Empty
                    End If
                    If Not TRCSuffix Is Nothing Then
                        saleRequest.suffix = TRCSuffix
                    Else
                        saleRequest.suffix = String.Empty
                    End If
                    If Not TRCindex Is Nothing Then
                        saleRequest.TRCUpdationindex = TRCindex
                    End If
                    Try
                        ApplicationLog.WriteToLog("Payment sale started (Creditcard - Group - 5314)")

                        ' The sale call returns the gateway response; an empty TransactionId in it
                        ' is what later selects the declined path.
                        saleResponse = ePayComponent.Sale(saleRequest, erpDataManager)
                        ApplicationLog.WriteToLog("Payment sale completed (Creditcard - Group - 5316)")
                        pbSearchTransactions.Value = 50
                    Catch this_ex As System.Net.WebException
                        ' Failures are logged and the cursor reset; clearing TransactionId sends
                        ' the group down the declined branch. Unlike the e-check handlers, no
                        ' status message is shown here.
                        ApplicationLog.WriteToLog("Web Exception on payment sale (Creditcard - Group - 5319)")
                        ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, this_ex.Message & this_ex.StackTrace)
                        saleResponse.TransactionId = String.Empty
                        Cursor = Cursors.Default
                    Catch ex As Exception
                        ApplicationLog.WriteToLog("Exception on payment sale (Creditcard - Group - 5323)")
                        ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message & ex.StackTrace)
                        saleResponse.TransactionId = String.Empty
                        Cursor = Cursors.Default
                    End Try

                Case Enumerations.PaymentMode.ECheck
                    ' The e-check branch mirrors the card branch: set payer and account data,
                    ' build the id, then call Sale once for the group total.
                    pbSearchTransactions.Value = 45
                    ePayComponent.PaymentMode = Enumerations.PaymentMode.ECheck
                    ' This description is replaced by the TxnID list further down, before the sale
                    ' is sent.
                    ePayComponent.Description = "Group by sale transaction."
                    ePayComponent.PayerID = cName

                    Select Case isProcessByTRC
                        Case 0
                            ' Hand-entered check details are trimmed and sent. The last three
                            ' account digits are kept for the QuickBooks reference, and stay empty
                            ' for accounts of three characters or fewer.
                            ePayComponent.BARoutingNumber = echeck.BankRoutingNo.Trim
                            ePayComponent.BankAccountNumber = echeck.AccountNumber.Trim
                            If ePayComponent.BankAccountNumber.Length > 3 Then
                                last3digits = ePayComponent.BankAccountNumber.Substring(ePayComponent.BankAccountNumber.Length - 3, 3)
                            End If

                            ePayComponent.SSN = echeck.SocialSecurityNo.Trim
                            ePayComponent.DLNumber = echeck.LicenseNumber.Trim
                            ePayComponent.DLState = echeck.LicenseState.Trim
                        Case True
                            If isProcessByTRC = True Then
                                If dtcarddatatokendefault.Rows.Count > 0 Then
                                    FetchCardDataToken(cName)
                                    If ValidationProcess.IsValidPayGuardForCustomerInBatchSale(dtcarddatatoken, oldTRCValue, dtcarddatatokendefault) = False Then
                                        updateStatus("Please check the payguard. Wrong payguard for this customer...", Color.Red, True)
                                        Exit Sub
                                    End If
                                End If
                            End If
                            ' As on the card path, the token and its suffix stand in for the bank
                            ' details.
                            ePayComponent.TRCValue = isProcessByTRC
                            ePayComponent.TRC = customFieldValue
                            last3digits = TRCSuffix
                    End Select
                    If chkSendEmailReceipt.Checked Then
                        If (PayerEmail.Length > 0) Then

                            ePayComponent.IsPayerEMailRequired = True
                            ePayComponent.PayerEMail = PayerEmail
                        End If
                    End If
                    ePayComponent.Description = txnIDs
                    saleRequest.Amount = totalchargingValue
                    saleRequest.Currency = Enumerations.CurrencyCodeTypes.USD
                    ' The e-check id uses the first two characters of CallBack.companyname and of
                    ' the customer name. Math.Min lets a one-character name contribute just
                    ' itself.
                    Dim tmp_chargtid As String
                    If Not Me.CompanyName Is Nothing Then
                        tmp_chargtid = CallBack.companyname.Substring(0, 2).ToString

                    End If
                    If Not cName Is Nothing Then
                        tmp_chargtid = tmp_chargtid + cName.Substring(0, Math.Min(2, cName.Length)).ToString
                    End If

                    ' Adds two routing and two account characters. For example, routing
                    ' "123456789" gives "78" and account "55501234" gives "23", so "Ac" + "Jo" +
                    ' "78" + "23" + "CD" = "AcJo7823CD".
                    If isProcessByTRC = False Then
                        If Not echeck.BankRoutingNo Is Nothing Then
                            If echeck.BankRoutingNo.Length > 2 Then
                                tmp_chargtid = tmp_chargtid + echeck.BankRoutingNo.Substring(echeck.BankRoutingNo.Length - 3, 2).ToString
                            Else

                                tmp_chargtid = tmp_chargtid + echeck.BankRoutingNo.Substring(echeck.BankRoutingNo.Length - 2, 1).ToString
                            End If
                        End If
                        If Not echeck.AccountNumber Is Nothing Then
                            tmp_chargtid = tmp_chargtid + echeck.AccountNumber.Substring(echeck.AccountNumber.Length - 3, 2).ToString
                        End If

                        If Not tmp_chargtid Is Nothing Then
                            tmp_chargtid = tmp_chargtid + "CD"
                        End If

                    Else
                        ' For a token e-check the id becomes two characters from the token plus
                        ' "CD". "CD" is appended even when no token value was given.
                        If Not customFieldValue Is Nothing Then
                            tmp_chargtid = customFieldValue.Substring(customFieldValue.Length - 5, 2).ToString
                        End If
                        tmp_chargtid = tmp_chargtid + "CD"
                    End If
                    ' The same IPCommerce sequence rule as the card path applies.
                    If paymentComponent.GatewayName = "IPCommerce" And Not String.IsNullOrEmpty(paymentComponent.RunningSequenceNumber) Then
                        saleRequest.TransactionId = tmp_chargtid + paymentComponent.RunningSequenceNumber.ToString
                    Else
                        saleRequest.TransactionId = tmp_chargtid
                    End If

                    saleRequest.companyid = CallBack.companyid.ToString
                    saleRequest.dbName = CallBack.databasename.ToString
                    saleRequest.customername = cName
                    If Not PrefixTRCValue Is Nothing Then
                        saleRequest.prefix = PrefixTRCValue
                    Else
                        saleRequest.prefix = String.Empty
                    End If

                    If Not TRCSuffix Is Nothing Then
                        saleRequest.suffix = TRCSuffix
                    Else
                        saleRequest.suffix = String.Empty
                    End If
                    If Not TRCindex Is Nothing Then
                        saleRequest.TRCUpdationindex = TRCindex
                    End If
                    Try
                        ApplicationLog.WriteToLog("Payment sale started (ECheck - Group - 5437)")

                        ' The e-check sale; the handlers below also show the exception message in
                        ' the status line.
                        saleResponse = ePayComponent.Sale(saleRequest, erpDataManager)
                        ApplicationLog.WriteToLog("Payment sale completed (ECheck - Group - 5439)")
                        pbSearchTransactions.Value = 50
                    Catch this_ex As System.Net.WebException
                        ApplicationLog.WriteToLog("Web Exception on payment sale (ECheck - Group - 5442)")
                        ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, this_ex.Message & this_ex.StackTrace)
                        ' Clearing the id sends a failed e-check sale down the declined branch
                        ' below, as the credit card catch also does.
                        saleResponse.TransactionId = String.Empty
                        updateStatus(this_ex.Message, Color.Red, True)
                        Cursor = Cursors.Default
                    Catch ex As Exception
                        ApplicationLog.WriteToLog("Exception on payment sale (ECheck - Group - 5448)")
                        ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message & ex.StackTrace)
                        saleResponse.TransactionId = String.Empty
                        updateStatus(ex.Message, Color.Red, True)
                        Cursor = Cursors.Default
                    End Try
            End Select


            ' --------------------------------
            errorMessageOfPaymentSale = String.Empty

            'Write successful message to smart lookup grid view controls (At the beginning)
            If saleResponse.TransactionId.Length > 0 Then '1.Based on response you can update the status(true/false)
                ' strPayMethod is the card type for card charges and "ECheck" otherwise; it is
                ' passed to QuickBooks and used to choose the reference letter.
                pbSearchTransactions.Value = 70
                Dim strPayLogMsg As String = String.Empty
                Dim strPayMethod As String = String.Empty
                If paymentMethod = Enumerations.PaymentMode.CreditCard Then
                    strPayMethod = customerPaymentRef
                Else
                    strPayMethod = "ECheck"
                End If
                ' Only a Charge posts to QuickBooks; a Refund just adds the total to BatchTotal
                ' and a print footer.
                Select Case transType
                    Case Enumerations.TransactionTypes.Charge '2. If successful, you can process it to QBC.
                        Dim invoiceNumbers As New List(Of IInvoiceRet)
                        Dim customerListID As String = String.Empty
                        viewItem = Nothing
                        Dim txnArray() As String
                        ' Each TxnID in the list is loaded as its QuickBooks invoice, in the order
                        ' the invoices were selected.
                        txnArray = txnIDs.Split(",")
                        Dim txnIndex As Integer
                        'Retrieving the invoice for each TxnID
                        For txnIndex = 0 To txnArray.Length - 1
                            Dim txnID As String = txnArray(txnIndex).ToString
                            invoiceNumbers.Add(erpDataManager.GetINvoiceForGivenTxnID(txnID))
                        Next
                        Dim indexTotal As Integer
                        For indexTotal = 0 To invoiceNumbers.Count - 1
                            grdResult.Refresh()
                            Dim tempRefnumber As String = invoiceNumbers(indexTotal).RefNumber.GetValue
                            For intCount As Integer = 0 To grdResult.RowCount - 1
                                ' Approved rows are found by matching the invoice RefNumber
                                ' against grid column 2, and are coloured green.
                                If tempRefnumber = grdResult.Rows(intCount).Cells(2).Value.ToString Then
                                    grdResult.Rows(intCount).Cells(CHARGE_RESULT).Value = "Approved"
                                    grdResult.Rows(intCount).Cells("Error Result").Value = String.Empty
                                    grdResult.Rows(intCount).Cells("AVS Result").Value = saleResponse.AVSResult
                                    If grdResult.Rows(intCount).Cells(CHARGE_RESULT).Value.ToString = "Approved" Then
                                        grdResult.Rows(intCount).DefaultCellStyle.BackColor = Color.LightGreen
                                        grdResult.Rows(intCount).Cells(7).Style.BackColor = Color.LightGreen
                                    End If
                                End If
                            Next
                            processMessage &= "Invoice:" & invoiceNumbers(indexTotal).RefNumber.GetValue & " Status :" & "Approved" & vbCrLf
                            updateStatus("Charging for '" & invoiceNumbers(indexTotal).RefNumber.GetValue & "'", Color.Green, True)
                            ' customerListID ends up holding the customer FullName of the last
                            ' invoice in the group. That value is used for the receive payment and
                            ' the stored references.
                            customerListID = invoiceNumbers(indexTotal).CustomerRef.FullName.GetValue


                            ' Each invoice's memo gets the gateway transaction id and
                            ' authorisation code before any gateway letter is appended to the id.
                            UpdateAuthCodetoInvoiceMemoField(invoiceNumbers(indexTotal), saleResponse.TransactionId, saleResponse.AuthorizationCode)

                            Me.Update()
                            ' One receipt is sent per invoice. Each receipt carries the whole
                            ' TxnID list and the shared authorisation code.
                            If chkSendEmailReceipt.Checked Then
                                If Not (String.IsNullOrEmpty(PayerEmail)) Then
                                    Dim lstCustomerDetails As New List(Of String)
                                    Dim CustomerDetails(9) As String
                                    CustomerDetails(0) = invoiceNumbers(indexTotal).CustomerRef.FullName.GetValue().ToString()
                                    CustomerDetails(1) = invoiceNumbers(indexTotal).RefNumber.GetValue().ToString()
                                    CustomerDetails(2) = invoiceNumbers(indexTotal).BalanceRemaining.GetValue().ToString("N2")
                                    CustomerDetails(3) = PayerEmail
                                    CustomerDetails(4) = CallBack.companyname
                                    If ePayComponent.TRCValue Then
                                        CustomerDetails(5) = saleRequest.suffix
                                        CustomerDetails(6) = Enumerations.PaymentMode.TRC.ToString
                                    Else
                                        If (ePayComponent.PaymentMode = Enumerations.PaymentMode.CreditCard) Then
                                            ' Only the last four digits are shown, padded with
                                            ' "x". For example, a card ending "1234" appears as
                                            ' "xxxxxxxxxxxx1234" (16 characters), and an account
                                            ' ending "9876" as "xxxxxxxx9876" (12 characters).
                                            CustomerDetails(5) = ccInfo.CreditCardNo.Substring(ccInfo.CreditCardNo.Length - 4, 4).PadLeft(16, "x")
                                            CustomerDetails(6) = Enumerations.PaymentMode.CreditCard.ToString
                                        Else
                                            CustomerDetails(5) = echeck.AccountNumber.Substring(echeck.AccountNumber.Length - 4, 4).PadLeft(12, "x")
                                            CustomerDetails(6) = ePayComponent.PaymentMode.ToString
                                        End If
                                    End If

                                    CustomerDetails(7) = Enumerations.TransactionTypes.Sale.ToString
                                    CustomerDetails(8) = txnIDs
                                    CustomerDetails(9) = saleResponse.AuthorizationCode
                                    service_mgr.SendPaymentReceipt(CustomerDetails)
                                End If
                            End If
                        Next


                        'appending value to printContent

                        Try
                            ' Fills the item template with authorisation code, reference, date,
                            ' amount and status from viewItem. If any step fails, the empty Catch
                            ' leaves printContent and isPrint unchanged.
                            Dim printItemBody As String = ItemTemplate
                            printItemBody = printItemBody.Replace("(" & BatchPrintFields.AUTHCODE.ToString & ")", saleResponse.AuthorizationCode)
                            printItemBody = printItemBody.Replace("(" & BatchPrintFields.REFNO.ToString & ")", viewItem.SubItems(1).Text)
                            printItemBody = printItemBody.Replace("(" & BatchPrintFields.TRANSDATE.ToString & ")", viewItem.SubItems(3).Text)
                            printItemBody = printItemBody.Replace("(" & BatchPrintFields.AMT.ToString & ")", CDbl(viewItem.SubItems(4).Text).ToString("N2"))
                            printItemBody = printItemBody.Replace("(" & BatchPrintFields.STATUS.ToString & ")", viewItem.SubItems(5).Text)

                            printContent &= printItemBody
                            isPrint = True
                        Catch
                        End Try

                        ' The group total is added to the batch total and written into the footer
                        ' template, for example "(TOTVAL)" becomes "150.25".
                        BatchTotal += totalchargingValue
                        'appending footer value to printContent
                        Dim printFooter As String = String.Empty
                        printFooter = FooterTemplate2
                        printFooter = printFooter.Replace("(" & BatchPrintFields.TOTVAL.ToString & ")", totalchargingValue.ToString("N2"))
                        printContent &= printFooter
                        '3. Create receive payment.
                        Dim pmtMethod As String = String.Empty

                        ' Without card details (token or e-check), the QuickBooks payment method
                        ' is parsed from "X " plus the last three digits or suffix; otherwise the
                        ' card type is used.
                        If ccInfo Is Nothing Then
                            If Not last3digits Is Nothing Then
                                If last3digits.Length > 0 Then
                                    pmtMethod = ValidationProcess.parseAndGetReceivePmtMethod("X " & last3digits, Enumerations.QBPaymentMethod.CreditCard)
                                End If
                            End If
                        Else
                            If Not ccInfo.CardType Is Nothing Then
                                pmtMethod = ccInfo.CardType.ToString
                            End If
                        End If

                        ' Posts one receive payment for all invoices in the group. It passes the
                        ' gateway's first letter and the untouched transaction id; strPayLogMsg
                        ' receives the message used when posting fails.
                        Dim createRcvPmtResult As Boolean = erpDataManager.CreateReceivePaymentForGroupofTrans(invoiceNumbers, totalchargingValue, customerListID, strPayMethod, paymentComponent.GatewayName.Substring(0, 1), saleResponse.TransactionId, strPayLogMsg, last3digits, pmtMethod, isProcessByTRC)

                        invoiceNumbers = Nothing
                        ' When posting fails, no stored reference is updated; the failure is
                        ' logged and added to processMessage.
                        If Not createRcvPmtResult Then
                            ApplicationLog.WriteToLog("Receive payment posting failed for grouped transactions (" & saleResponse.TransactionId & "): " & strPayLogMsg)
                            processMessage &= "Grouped transactions charged but not posted to QB. " & strPayLogMsg & vbCrLf
                            updateStatus("Charged, but posting the payment to QuickBooks failed.", Color.Red, True)

                        Else
                            ' Stored references are updated only after a successful posting.
                            ' Errors while updating them are logged and do not change the grid or
                            ' the history.
                            processMessage &= errorMessageOfPaymentSale & vbCrLf & "Grouped transactions successfully posted to QB."
                            Try
                                Dim refNumber As String = String.Empty
                                Dim shipMethod As String = String.Empty
                                Dim backOrdered As String = String.Empty
                                Dim custMessage As String = String.Empty
                                If Not isProcessByTRC Then
                                    Select Case paymentMethod
                                        Case Enumerations.PaymentMode.CreditCard

                                            If Not ccInfo Is Nothing Then
                                                ' Encodes the card expiry. The month is padded to
                                                ' two digits and a random character is placed
                                                ' between its digits, then the last two year digits
                                                ' follow. For example, month "7" gives "0", a random
                                                ' character, "7" and then the year digits. A month
                                                ' of "00" leaves only the year.
                                                Dim expYearLength As String = ccInfo.ExpYear.ToString.Length
                                                Dim year As String = ccInfo.ExpYear.ToString.Substring(expYearLength - 2, 2).ToString
                                                Dim randumSelector As String = ValidationProcess.RandomString(1, True)
                                                Dim month As String = ccInfo.ExpMonth.ToString
                                                If month.Length < 2 Then
                                                    month = "0" & month
                                                End If
                                                Dim middleLetter As String = String.Empty
                                                If month > 0 Then
                                                    middleLetter = month.Substring(0, 1).ToString & randumSelector & month.Substring(1, 1).ToString
                                                End If
                                                backOrdered = middleLetter & year
                                                ' refNumber is the payment type letter for
                                                ' strPayMethod followed by the last three card
                                                ' digits, for example a letter plus "321".
                                                shipMethod = ValidationProcess.GetPaymentTypeLetter(strPayMethod)
                                                custMessage = ccInfo.CreditCardNo.Trim
                                                If custMessage.Length > 3 Then
                                                    refNumber = custMessage.Substring(custMessage.Length - 3, 3)
                                                End If
                                                refNumber = shipMethod & refNumber
                                            Else

                                                ' With no card details on the card path, the check
                                                ' number is used and the expiry part is "00000".
                                                custMessage = echeck.CheckNumber.Trim
                                                backOrdered = "00000"


                                            End If
                                        Case Enumerations.PaymentMode.ECheck
                                            backOrdered = String.Empty
                                            refNumber = "E" & last3digits


                                    End Select
                                Else
                                    ' For token charges the stored prefix and suffix are reused as
                                    ' the expiry part and reference.
                                    backOrdered = PrefixTRCValue
                                    refNumber = TRCSuffix
                                End If
                                ' The gateway's first character is appended to the id only now,
                                ' after QuickBooks posting and the memo updates. For example, id
                                ' "12345" with "IPCommerce" becomes "12345I".
                                If paymentComponent.GatewayName.Length > 0 Then
                                    saleResponse.TransactionId &= paymentComponent.GatewayName(0)
                                End If


                                ' E-check charges store "id ref" through UpdateETRC and
                                ' UpdateTRCETRC with "ETRC". When TransactionType is set, the pay
                                ' guard transaction is also updated and its result stored in
                                ' createRcvPmtResult. Nothing is stored when process-by-TRC is
                                ' checked.
                                If paymentMethod = Enumerations.PaymentMode.ECheck Or paymentMethod = 3 Then
                                    If Not chkProcessByTRC.Checked Then


                                        Dim UpdateResp As String = CStr(service_mgr.UpdateETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), customerListID, saleResponse.TransactionId & " " & refNumber))

                                        UpdateResp = CStr(service_mgr.UpdateTRCETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), customerListID, saleResponse.TransactionId & " " & refNumber, "ETRC"))

                                        If TransactionType <> String.Empty Then
                                            createRcvPmtResult = CBool(service_mgr.UpdatePayguardTransaction(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), customerListID, refNumber, TransactionType))
                                        End If
                                    Else
                                        ' Update Method is not defined for scan A check in TRC (it only contanins ETRC
                                    End If
                                Else
                                    ' Card charges store "expiry id ref" through UpdateTRC and
                                    ' UpdateTRCETRC with "TRC", unless process-by-TRC is checked.
                                    If Not chkProcessByTRC.Checked Then
                                        Dim _resp As String = CStr(service_mgr.UpdateTRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), customerListID, backOrdered & " " & saleResponse.TransactionId & " " & refNumber))
                                        _resp = CStr(service_mgr.UpdateTRCETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), customerListID, backOrdered & " " & saleResponse.TransactionId & " " & refNumber, "TRC"))
                                    End If

                                End If

                            Catch ex As Exception
                                ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message & ex.StackTrace)
                            End Try
                            Me.Update()
                        End If
                    Case Enumerations.TransactionTypes.Refund
                        viewItem = Nothing
                        Dim strRefNumb As String = saleResponse.TransactionId
                        BatchTotal += totalchargingValue
                        Dim printFooter As String = String.Empty
                        printFooter = FooterTemplate2
                        printFooter = printFooter.Replace("(" & BatchPrintFields.TOTVAL.ToString & ")", totalchargingValue.ToString("N2"))
                        printContent &= printFooter
                End Select
            Else

                ' On a declined or failed sale, every TxnID in the group is marked "Declined" with
                ' the gateway error and AVS result, and the reason is added to the history.
                pbSearchTransactions.Value = 70
                viewItem = Nothing
                Dim txnArray() As String
                txnArray = txnIDs.Split(",")
                Dim tempRefNumber As String
                Dim txnIndex As Integer
                For txnIndex = 0 To txnArray.Length - 1
                    tempRefNumber = txnArray(txnIndex).ToString
                    For intCount As Integer = 0 To grdResult.RowCount - 1

                        ' Declined rows are matched on the TxnID column against the raw TxnID, not
                        ' the RefNumber as on the approved path.
                        If tempRefNumber = grdResult.Rows(intCount).Cells("TxnID").Value.ToString Then
                            grdResult.Rows(intCount).Cells(CHARGE_RESULT).Value = "Declined"
                            grdResult.Rows(intCount).Cells("Error Result").Value = saleResponse.ErrorMsg
                            grdResult.Rows(intCount).Cells("AVS Result").Value = saleResponse.AVSResult
                            grdResult.Rows(intCount).DefaultCellStyle.BackColor = Color.LightSalmon
                            processMessage &= "Invoice:" & tempRefNumber & "Not Charged" & vbCrLf
                            processMessage &= "Reason:" & saleResponse.ErrorMsg & vbCrLf
                        End If
                    Next
                Next
            End If

            ' Closes this group's history block with the count of grouped transactions, whatever
            ' the outcome.
            processMessage &= vbCrLf

            processMessage &= "---------------------------------" & vbCrLf
            processMessage &= "Total transactions grouped:" & totalTransactionCount & vbCrLf
            processMessage &= "---------------------------------" & vbCrLf
            updateStatus("Charging process completed.", Color.Green, True)


            ' Step is set to 100 once the group has been processed.
            pbSearchTransactions.Step = 100
            Dim currspecificRecordCount As Integer
            currspecificRecordCount = invoiceresultdataTable.Rows.Count
        End If

        ' Writes 0 into the first column of the first row, then rebinds the grid. An empty table
        ' unbinds the grid.
        If invoiceresultdataTable.Rows.Count > 0 Then invoiceresultdataTable.Rows(0)(0) = 0
        grdResult.DataSource = invoiceresultdataTable
        If invoiceresultdataTable.Rows.Count = 0 Then
            grdResult.DataSource = Nothing
        End If
    End Sub

End Class
