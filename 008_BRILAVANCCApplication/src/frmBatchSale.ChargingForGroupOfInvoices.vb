' Charges a group of selected invoices as one combined payment and records the outcome in the
' result grid, the print buffer, the process log and the ERP. ChargingForGroupOfTransactions looks
' up the customer, sums the invoices' remaining balances, fills ePayComponent and a
' PaymentRequest, and calls Sale once for that total. A nonempty TransactionId in the response
' counts as approval. For a Sale, approval marks each invoice row Approved, sends per-invoice
' receipts and memo updates, posts one receive-payment for the group and updates the stored token
' strings; otherwise the matching rows are marked Declined. The method appends to form-level state
' shared with the rest of frmBatchSale (printContent, processMessage, BatchTotal, grdResult,
' invoiceresultdataTable) and never resets it, so callers own clearing it between batches.
Imports BRILAVAN.CommonClasses
Imports Interop.QBFC8
Imports System.Net
Imports BRILAVAN.QBLayer
Imports System.IO.Ports
Imports MTSCRANET
Imports MTDevice
Imports MTLIB
Imports System.Windows
Imports System.Text.RegularExpressions
Imports System.Drawing


Partial Public Class frmBatchSale
    Inherits System.Windows.Forms.Form

#Region " Implementation "
    ''' <summary>
    ''' All invoices in selectedinvoicelist are charged together under cName, which is used both to
    ''' look up the customer and to match grid rows on decline. Early Exit Sub paths (missing
    ''' customer fields, missing ccInfo or echeck, failed payguard check) leave the grid rows
    ''' untouched, although text may already have been appended to printContent and processMessage.
    ''' When isProcessByTRC is True, customFieldValue carries the stored token value and TRCSuffix
    ''' its suffix; the suffix's first character also decides between card and eCheck.
    ''' </summary>
    Private Sub ChargingForGroupOfTransactions(ByVal selectedinvoicelist As List(Of IInvoiceRet), ByVal isProcessByTRC As Boolean, ByVal paymentMethod As Enumerations.PaymentMode, ByVal transType As Enumerations.TransactionTypes, ByVal ccInfo As CommonClasses.CreditCardInformation, ByVal echeck As CommonClasses.ECheckInformation,
                                                     ByVal customFieldValue As String, ByVal customerPaymentRef As String, _
                                                     ByVal isAllRecurringInvoices As Boolean, _
                                                     ByVal TRCSuffix As String,
                                                     Optional ByVal cName As String = "", Optional ByVal transactionType As String = "")
        ' Nothing in this method changes isTRCValue, so the TRC branches below always run their
        ' payguard and token steps.
        Dim isTRCValue As Boolean = True
        Dim InvRefNumber As String = String.Empty
        Dim lastfourdigit As String = String.Empty
        ' Step is set here and then set to 100 on completion. Progress is otherwise driven by
        ' assigning Value directly (25, 35, 45, 50, 70).
        pbSearchTransactions.Step = 20
        ' The group header is only printed for a named customer. Template placeholders take the
        ' form "(" & field name & ")", for example "(CUSTDET)" becomes cName. Any failure while
        ' building the header is swallowed, so the charge continues without it.
        If cName.Length > 0 Then
            Try
                If cName.Length > 0 Then
                    Dim singleheader As String
                    singleheader = HeaderTemplate2
                    singleheader = singleheader.Replace("(" & BatchPrintFields.CUSTDET.ToString() & ")", cName)
                    singleheader = singleheader.Replace("(" & BatchPrintFields.PMTMETHOD.ToString() & ")", paymentMethod.ToString)
                    printContent &= singleheader
                End If
            Catch
            End Try
            ' The status line names the customer when one is given; an empty cName gets the
            ' generic text.
            updateStatus(CHARGING & CHARGE_FOR & cName & DOUBLE_DOTS, Color.Green, True)
        Else
            updateStatus(CHARGING & DOUBLE_DOTS, Color.Green, True)
        End If

        Dim CustomerEmail As String = String.Empty
        Dim qbCustomer As ICustomerRet = Nothing
        ' This first lookup only fetches the receipt e-mail. Its failures are logged and ignored,
        ' so a failed lookup means no receipt rather than no charge.
        If chkSendEmailReceipt.Checked Then
            Try
                qbCustomer = erpDataManager.GetCustomerGivenCustomerName(cName)
                If qbCustomer IsNot Nothing Then
                    If qbCustomer.Email IsNot Nothing Then
                        CustomerEmail = qbCustomer.Email.GetValue()
                    End If
                End If
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message & ex.StackTrace)
            End Try
        End If

        ' This lookup is repeated for the gateway fields. Unlike the e-mail lookup, an exception
        ' here is logged and rethrown, so the caller sees it before any charge is attempted.
        Try
            qbCustomer = erpDataManager.GetCustomerGivenCustomerName(cName)
            ' Only for the gateway matching Enumerations.GatewayName.ePay, each customer name,
            ' address and phone field must be present. The first missing one sets lblSearchStatus
            ' and leaves the method before any charge. If the customer or its BillAddress is
            ' Nothing, the whole check is skipped and no payer fields are copied.
            If paymentComponent.GatewayName.ToString = Enumerations.GatewayName.ePay.ToString Then

                If qbCustomer IsNot Nothing Then
                    If qbCustomer.FirstName IsNot Nothing Then
                        ePayComponent.PayerFirstName = qbCustomer.FirstName.GetValue().ToString
                    Else
                        lblSearchStatus.Text = "Please Ensure in CustomerDetail First Name is provided"
                        Exit Sub
                    End If

                    If qbCustomer.LastName IsNot Nothing Then
                        ePayComponent.PayerLastName = qbCustomer.LastName.GetValue().ToString
                    Else
                        lblSearchStatus.Text = "Please Ensure in CustomerDetail Last Name is provided"
                        Exit Sub
                    End If

                    If qbCustomer.MiddleName IsNot Nothing Then
                        ePayComponent.Payermiddlename = qbCustomer.MiddleName.GetValue().ToString
                    Else
                        lblSearchStatus.Text = "Please Ensure in CustomerDetail Middle Name is provided"
                        Exit Sub
                    End If

                    If qbCustomer.BillAddress IsNot Nothing Then
                        If qbCustomer.BillAddress.Addr1 IsNot Nothing Then
                            ePayComponent.addr1 = qbCustomer.BillAddress.Addr1.GetValue().ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in CustomerDetail Bill Address is provided"
                            Exit Sub
                        End If

                        If qbCustomer.BillAddress.Addr2 IsNot Nothing Then
                            ePayComponent.addr2 = qbCustomer.BillAddress.Addr2.GetValue().ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in CustomerDetail Bill Address is provided"
                            Exit Sub
                        End If

                        If qbCustomer.BillAddress.City IsNot Nothing Then
                            ePayComponent.city = qbCustomer.BillAddress.City.GetValue().ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in Bill Address city is provided"
                            Exit Sub
                        End If

                        If qbCustomer.BillAddress.Country IsNot Nothing Then
                            ePayComponent.country = qbCustomer.BillAddress.Country.GetValue().ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in Bill Address country is provided"
                            Exit Sub
                        End If

                        If qbCustomer.BillAddress.PostalCode IsNot Nothing Then
                            ePayComponent.PayerPostalCode = qbCustomer.BillAddress.PostalCode.GetValue().ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in BillAddress PostalCode is provided"
                            Exit Sub
                        End If

                        If qbCustomer.BillAddress.State IsNot Nothing Then
                            ePayComponent.PayerState = qbCustomer.BillAddress.State.GetValue().ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in BillAddress State is provided"
                            Exit Sub
                        End If

                        ' The phone check sits inside the BillAddress block, so a customer without
                        ' a bill address is never checked for a phone.
                        If qbCustomer.Phone IsNot Nothing Then
                            ePayComponent.PayerPhone = qbCustomer.Phone.GetValue().ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in BillAddress Phone is provided"
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' This re-reads the e-mail from the second lookup, overwriting the value from the
            ' first lookup when both succeed.
            If chkSendEmailReceipt.Checked Then
                If qbCustomer IsNot Nothing AndAlso qbCustomer.Email IsNot Nothing Then
                    CustomerEmail = qbCustomer.Email.GetValue()
                End If
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message & ex.StackTrace)
            Throw ex
        End Try

        pbSearchTransactions.Value = 25
        Me.Update()

        ' processMessage accumulates across calls. Each group adds its own history block and a
        ' summary block at the end.
        processMessage &= "Charge Process History" & Chr(13) + Chr(10)
        processMessage &= "---------------------------------" & Chr(13) + Chr(10)

        Dim groupByInc As Integer = 0
        Dim singlesaleamt As Double = 0.0
        Dim strCardType As String = String.Empty
        ApplicationLog.WriteToLog("Charging for Group of Transactions")
        ' This exit happens after the header and history lines were appended but before any grid
        ' row is marked.
        If ePayComponent Is Nothing Then
            Exit Sub
        End If

        ' customerPaymentRef is overwritten here. For a direct card charge it becomes the card
        ' type, for eCheck the literal "E-Check", and for a TRC card charge it is emptied. A TRC
        ' payment mode is folded into CreditCard, so the later branches only see CreditCard or
        ' eCheck.
        Select Case paymentMethod
            Case Enumerations.PaymentMode.CreditCard
                If isProcessByTRC = False Then
                    If ccInfo Is Nothing Then
                        Exit Sub
                    Else
                        customerPaymentRef = ccInfo.CardType
                    End If

                Else
                    customerPaymentRef = String.Empty
                End If
            Case Enumerations.PaymentMode.eCheck
                If echeck Is Nothing Then
                    Exit Sub
                Else
                    customerPaymentRef = "E-Check"
                End If
            Case Enumerations.PaymentMode.TRC
                paymentMethod = Enumerations.PaymentMode.CreditCard
        End Select

        Dim paymentReq As PaymentRequest
        Dim paymentResp As PaymentResponse

        Dim PaymentModetringvalue As String
        PaymentModetringvalue = String.Empty

        ' When the payment method is not found, every invoice of the group is marked "Not Charged"
        ' in the grid and logged, and no sale is attempted. The message quotes
        ' PaymentModetringvalue as it stands after the check.
        If IsPaymentMethodNotExixt(ccInfo, TRCSuffix, PaymentModetringvalue) Then
            For K = 0 To selectedinvoicelist.Count - 1
                Dim qbinv As String = selectedinvoicelist(K).RefNumber.GetValue.ToString
                For J = 0 To grdResult.RowCount - 1
                    ' Grid column 2 is compared against the invoice RefNumber to find an invoice's
                    ' row; the same match is used in the approval loop.
                    If (qbinv = grdResult.Rows(J).Cells(2).Value.ToString) Then
                        grdResult.Rows(J).Cells(CHARGE_RESULT).Value = "Not Charged"
                        grdResult.Rows(J).Cells("Error Result").Value = "Payment method ' " & PaymentModetringvalue & " ' does not exist in your QuickBooks"
                        grdResult.Rows(J).Cells("AVS Result").Value = paymentResp.AVSResult
                        grdResult.Rows(J).DefaultCellStyle.BackColor = Color.LightSalmon
                        grdResult.Rows(J).Cells("Expirationstatus").Value = "5"
                        processMessage &= "Invoice:" & qbinv & "Not Charged" & Chr(13) + Chr(10)
                        processMessage &= "Reason:Payment method ' " & PaymentModetringvalue & " ' does not exist in your QuickBooks" & Chr(13) + Chr(10)
                    End If
                Next
            Next

        Else

            pbSearchTransactions.Value = 35
            singlesaleamt = 0.0
            ' groupByInc only feeds the "Total transactions grouped" summary line.
            groupByInc = selectedinvoicelist.Count

            ' The invoices are combined into one charge. InvRefNumber joins the ref numbers, each
            ' followed by a comma. For example, invoices 1001 and 1002 with balances 100.50 and
            ' 49.50 give "1001,1002," and a total of 150.00. Balances pass through ToString and
            ' CType to Double, so they are parsed with the current culture.
            For k = 0 To selectedinvoicelist.Count - 1
                InvRefNumber = InvRefNumber & selectedinvoicelist(k).RefNumber.GetValue() & ","
                singlesaleamt = singlesaleamt + CType(selectedinvoicelist(k).BalanceRemaining.GetValue.ToString, Double)
            Next

            updateStatus("charging for " & transType.ToString, Color.Green, True)
            ' The stored suffix's first character overrides the mode chosen earlier: "E" selects
            ' eCheck and anything else selects CreditCard. This matches the "E" & digits suffix
            ' written after an eCheck post further down.
            If Not String.IsNullOrEmpty(TRCSuffix) Then
                If TRCSuffix.Substring(0, 1).ToString().Equals("E") Then
                    paymentMethod = Enumerations.PaymentMode.eCheck
                Else
                    paymentMethod = Enumerations.PaymentMode.CreditCard
                End If
            End If

            Select Case paymentMethod
                Case Enumerations.PaymentMode.CreditCard
                    ePayComponent.PaymentMode = Enumerations.PaymentMode.CreditCard

                    Select Case isProcessByTRC
                        Case False

                            pbSearchTransactions.Value = 45

                            ' lastfourdigit actually receives the last three characters of the
                            ' trimmed number. For example, "4111111111111234" gives "234". Numbers
                            ' of three characters or fewer leave it empty.
                            ePayComponent.CreditCardNumber = ccInfo.CreditCardNo.Trim()

                            If ePayComponent.CreditCardNumber.Length > 3 Then
                                lastfourdigit = ePayComponent.CreditCardNumber.Substring(ePayComponent.CreditCardNumber.Length - 3, 3)
                            End If

                            ePayComponent.PayerID = cName
                            ePayComponent.CardHolderName = ccInfo.CardHolderName.ToString().Trim()
                            ePayComponent.ExpMonth = ccInfo.ExpMonth.ToString()
                            ePayComponent.ExpYear = ccInfo.ExpYear.ToString()
                            ePayComponent.CreditCardVerificationNumber = ccInfo.CardVerificationCode.ToString()
                            ePayComponent.PayerPostalCode = ccInfo.CustZipCode.ToString()
                            ePayComponent.PayerStreet1 = ccInfo.CustAddress.ToString() 'For address verification

                            ' Swiped track data, when the reader control has any, is sent along
                            ' with the manual fields and marks the charge as card-present.
                            If Not GetccdatAvb1.GetSwipeData = String.Empty Then
                                ePayComponent.SwipedData = GetccdatAvb1.GetSwipeData
                                ePayComponent.CardPresent = True
                            End If

                            ' The card type is mapped differently for the gateway matched by this
                            ' literal name: getcardtype with a mode argument for that gateway, and
                            ' cardtype for every other gateway.
                            If paymentComponent.GatewayName = "IPCommerce" Then
                                ePayComponent.IPcommerceCardType = getcardtype(ccInfo.CardType.ToString(), "IPCOMMERCE")
                            Else
                                ePayComponent.CreditCardType = cardtype(ccInfo.CardType.ToString()) 'Send It to Gateway
                            End If
                            paymentReq.Currency = Enumerations.CurrencyCodeTypes.USD
                        Case True
                            ' The payguard check runs only when dtcarddatatokendefault has rows.
                            ' FetchCardDataToken refreshes dtcarddatatoken for cName first, and a
                            ' failed check stops the method with a red status. In the TRC path the
                            ' suffix stands in for the card digits.
                            If isTRCValue = True Then
                                If dtcarddatatokendefault.Rows.Count > 0 Then
                                    FetchCardDataToken(cName)
                                    If Not ValidationProcess.IsValidPayGuardForCustomerInBatchSale(dtcarddatatoken, oldTRCValue, dtcarddatatokendefault) Then
                                        updateStatus("Please check the payguard. Wrong payguard for this customer...", Color.Red, True)
                                        Exit Sub
                                    End If
                                End If
                                ePayComponent.TRCValue = isProcessByTRC
                                ePayComponent.TRC = customFieldValue
                                lastfourdigit = TRCSuffix
                            End If
                    End Select

                    ' The gateway is asked to e-mail the payer only when the checkbox is on and an
                    ' address was found. An empty address silently skips it.
                    If chkSendEmailReceipt.Checked Then
                        If CustomerEmail.Length > 0 Then
                            ePayComponent.IsPayerEMailRequired = True
                            ePayComponent.PayerEMail = CustomerEmail
                        End If
                    End If
                    ' The gateway description is the comma-joined list of invoice numbers, so the
                    ' single charge can be traced back to every invoice in the group.
                    ePayComponent.Description = InvRefNumber

                    paymentReq.Amount = singlesaleamt 'Total bill Amount
                    '-----TID Genaration For Cardtransaction

                    Dim TID As New DataTable
                    ' The current company is fetched only to test it for Nothing. The ID prefix
                    ' itself comes from the first two characters of CallBack.companyname.
                    Dim TrnsDateinfo As String = erpDataManager.GetCurrentCompany()
                    Dim CompName As String = Nothing

                    If TrnsDateinfo IsNot Nothing Then
                        CompName = CallBack.companyname.Substring(0, 2).ToString()
                    End If

                    ' The transaction ID is pieced together from fragments. Example: company
                    ' "Alpha" gives "Al", customer "Beta Store" gives "Be", cardholder "Card
                    ' Holder" (length 11, Substring(8,2)) gives "de", card "4111111111111234"
                    ' (Substring(13,2)) gives "23", and the "CD" suffix completes it, for
                    ' "AlBede23CD". A two-character holder name such as "AB" contributes only "A".
                    If cName IsNot Nothing Then
                        CompName = CompName + cName.Substring(0, Math.Min(2, cName.Length)).ToString()
                    End If

                    If isProcessByTRC = False Then
                        If ccInfo.CardHolderName IsNot Nothing Then
                            If ccInfo.CardHolderName.Length > 2 Then
                                CompName = CompName + ccInfo.CardHolderName.Substring(ccInfo.CardHolderName.Length - 3, 2).ToString()
                            Else
                                CompName = CompName + ccInfo.CardHolderName.Substring(ccInfo.CardHolderName.Length - 2, 1).ToString()
                            End If

                        End If
                        If ccInfo.CreditCardNo IsNot Nothing Then

                            CompName = CompName + ccInfo.CreditCardNo.Substring(ccInfo.CreditCardNo.Length - 3, 2).ToString()

                        End If

                        If CompName IsNot Nothing Then
                            CompName = CompName + "CD"
                        End If
                    Else
                        ' In the TRC path the ID is replaced rather than extended. It becomes two
                        ' characters taken five from the end of customFieldValue plus "CD", so
                        ' "ABCDEFGH" gives "DECD". When customFieldValue is Nothing, the company
                        ' and customer fragments stay and no "CD" is appended.
                        If customFieldValue IsNot Nothing Then
                            CompName = customFieldValue.Substring(customFieldValue.Length - 5, 2).ToString()
                            CompName = CompName + "CD"

                        End If
                    End If

                    paymentReq.companyid = CallBack.companyid.ToString()
                    paymentReq.dbName = CallBack.databasename.ToString()
                    paymentReq.customername = cName
                    ' For the gateway matched by this literal name, the running sequence number is
                    ' appended to the ID. Other gateways get the fragment ID alone.
                    If paymentComponent.GatewayName = "IPCommerce" Then
                        paymentReq.TransactionId = CompName & paymentComponent.RunningSequenceNumber.ToString()
                    Else
                        paymentReq.TransactionId = CompName
                    End If
                    ' Prefix and suffix default to empty strings rather than Nothing.
                    ' TRCUpdationindex is only set when TRCindex exists.
                    If PrefixTRCValue IsNot Nothing Then
                        paymentReq.prefix = PrefixTRCValue
                    Else
                        paymentReq.prefix = String.Empty
                    End If

                    If TRCSuffix IsNot Nothing Then
                        paymentReq.suffix = TRCSuffix
                    Else
                        paymentReq.suffix = String.Empty
                    End If

                    If TRCindex IsNot Nothing Then
                        paymentReq.TRCUpdationindex = TRCindex

                    End If

                    ' Any exception from Sale is logged, and TransactionId is emptied so the
                    ' outcome check below takes the declined branch. No status text is shown for
                    ' card failures, unlike the eCheck branch.
                    Try
                        ApplicationLog.WriteToLog("Payment sale started (Creditcard - Group Selected - 6248)")
                        paymentResp = ePayComponent.Sale(paymentReq, erpDataManager)
                        ApplicationLog.WriteToLog("Payment sale completed (Creditcard - Group Selected - 6249)")

                        pbSearchTransactions.Value = 50
                    Catch ex As WebException
                        ApplicationLog.WriteToLog("Web Exception on payment sale (Creditcard - Group Selected - 6253)")
                        ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message & ex.StackTrace)
                        paymentResp.TransactionId = String.Empty
                        Me.Cursor = Cursors.Default
                    Catch ex As Exception
                        ApplicationLog.WriteToLog("Exception on payment sale (Creditcard - Group Selected - 6257)")
                        ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message & ex.StackTrace)
                        paymentResp.TransactionId = String.Empty
                        Me.Cursor = Cursors.Default
                    End Try

                ' The eCheck branch mirrors the card branch, using routing and account numbers in
                ' place of card data. Currency is set here for both the direct and the TRC path.
                Case Enumerations.PaymentMode.eCheck
                    pbSearchTransactions.Value = 45
                    ePayComponent.PaymentMode = Enumerations.PaymentMode.eCheck
                    ePayComponent.Description = "Group by sale transaction."
                    ePayComponent.PayerID = cName
                    Select Case isProcessByTRC
                        Case False
                            ePayComponent.BARoutingNumber = echeck.BankRoutingNo.Trim()
                            ePayComponent.BankAccountNumber = echeck.AccountNumber.Trim()

                            ' As with cards, lastfourdigit keeps the last three characters of the
                            ' trimmed account number. For example, "987654321" gives "321".
                            If ePayComponent.BankAccountNumber.Length > 3 Then
                                lastfourdigit = ePayComponent.BankAccountNumber.Substring(ePayComponent.BankAccountNumber.Length - 3, 3)
                            End If

                            ePayComponent.SSN = echeck.SocialSecurityNo.Trim()
                            ePayComponent.DLNumber = echeck.LicenseNumber.Trim()
                            ePayComponent.DLState = echeck.LicenseState.Trim()

                        Case True
                            If isTRCValue = True Then
                                If dtcarddatatokendefault.Rows.Count > 0 Then
                                    FetchCardDataToken(cName)
                                    If Not ValidationProcess.IsValidPayGuardForCustomerInBatchSale(dtcarddatatoken, oldTRCValue, dtcarddatatokendefault) Then
                                        updateStatus("Please check the payguard. Wrong payguard for this customer...", Color.Red, True)
                                        Exit Sub
                                    End If
                                End If
                                ePayComponent.TRCValue = isProcessByTRC
                                ePayComponent.TRC = customFieldValue
                                lastfourdigit = TRCSuffix
                            End If
                    End Select
                    If chkSendEmailReceipt.Checked Then
                        If CustomerEmail.Length > 0 Then
                            ePayComponent.IsPayerEMailRequired = True
                            ePayComponent.PayerEMail = CustomerEmail
                        End If
                    End If
                    ' This overwrites the "Group by sale transaction." description set above, so
                    ' the gateway receives the invoice list.
                    ePayComponent.Description = InvRefNumber

                    paymentReq.Amount = singlesaleamt
                    paymentReq.Currency = Enumerations.CurrencyCodeTypes.USD
                    '-----TID Genaration For Cardtransaction

                    Dim CompName As String = Nothing
                    ' This branch tests the form's CompanyName property rather than the
                    ' current-company lookup. The ID fragments come from the routing number (two
                    ' characters three from the end) and the account number (same rule).
                    If Me.CompanyName IsNot Nothing Then
                        CompName = CallBack.companyname.Substring(0, 2).ToString()
                    End If

                    If cName IsNot Nothing Then
                        CompName = CompName + cName.Substring(0, Math.Min(2, cName.Length)).ToString()
                    End If

                    If isProcessByTRC = False Then
                        If echeck.BankRoutingNo IsNot Nothing Then
                            If echeck.BankRoutingNo.Length > 2 Then
                                CompName = CompName + echeck.BankRoutingNo.Substring(echeck.BankRoutingNo.Length - 3, 2).ToString()
                            Else
                                CompName = CompName + echeck.BankRoutingNo.Substring(echeck.BankRoutingNo.Length - 2, 1).ToString()
                            End If
                        End If
                        If echeck.AccountNumber IsNot Nothing Then
                            CompName = CompName + echeck.AccountNumber.Substring(echeck.AccountNumber.Length - 3, 2).ToString()
                        End If

                        If CompName IsNot Nothing Then
                            CompName = CompName + "CD"
                        End If
                    Else
                        ' In the eCheck TRC path, "CD" is appended even when customFieldValue is
                        ' Nothing. The ID then keeps the company and customer fragments and ends
                        ' in "CD".
                        If customFieldValue IsNot Nothing Then
                            CompName = customFieldValue.Substring(customFieldValue.Length - 5, 2).ToString()
                        End If
                        CompName = CompName + "CD"
                    End If

                    ' Unlike the card branch, the sequence number is only appended when it is
                    ' non-empty, so a missing sequence falls back to the fragment ID.
                    If paymentComponent.GatewayName = "IPCommerce" And Not String.IsNullOrEmpty(paymentComponent.RunningSequenceNumber) Then
                        paymentReq.TransactionId = CompName & paymentComponent.RunningSequenceNumber.ToString()
                    Else
                        paymentReq.TransactionId = CompName
                    End If

                    paymentReq.companyid = CallBack.companyid.ToString()
                    paymentReq.dbName = CallBack.databasename.ToString()
                    paymentReq.customername = cName

                    If PrefixTRCValue IsNot Nothing Then
                        paymentReq.prefix = PrefixTRCValue
                    Else
                        paymentReq.prefix = String.Empty
                    End If

                    If TRCSuffix IsNot Nothing Then
                        paymentReq.suffix = TRCSuffix
                    Else
                        paymentReq.suffix = String.Empty
                    End If

                    If TRCindex IsNot Nothing Then
                        paymentReq.TRCUpdationindex = TRCindex

                    End If

                    ' On failure the eCheck branch also shows the exception message in red, and
                    ' empties TransactionId so the group is reported as declined.
                    Try
                        ApplicationLog.WriteToLog("Payment sale started (ECheck - Group Selected - 6370)")
                        paymentResp = ePayComponent.Sale(paymentReq, erpDataManager)
                        ApplicationLog.WriteToLog("Payment sale completed (ECheck - Group Selected - 6372)")
                        pbSearchTransactions.Value = 50
                    Catch ex As WebException
                        ApplicationLog.WriteToLog("Web Exception on payment sale (ECheck - Group Selected - 6239)")
                        ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message & ex.StackTrace)
                        paymentResp.TransactionId = String.Empty
                        updateStatus(ex.Message, Drawing.Color.Red, True)
                        Me.Cursor = Cursors.Default
                    Catch ex As Exception
                        ApplicationLog.WriteToLog("Exception on payment sale (ECheck - Group Selected - 6239)")
                        ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message & ex.StackTrace)
                        paymentResp.TransactionId = String.Empty
                        updateStatus(ex.Message, Drawing.Color.Red, True)
                        Me.Cursor = Cursors.Default
                    End Try

            End Select
            Dim batchDate As String = String.Empty
            ' Approval is judged only by a non-empty TransactionId. Every exception path empties
            ' it above, so exceptions always end in the declined branch.
            If Not String.IsNullOrEmpty(paymentResp.TransactionId) Then
                pbSearchTransactions.Value = 70
                Dim successResult As String = String.Empty
                Dim emailPaymentMethod As String = String.Empty
                ' The method name passed to the ERP posting is the card type for cards (or empty
                ' for TRC cards, from the earlier overwrite) and "E-Check" otherwise.
                If paymentMethod = Enumerations.PaymentMode.CreditCard Then
                    emailPaymentMethod = customerPaymentRef
                Else
                    emailPaymentMethod = "E-Check"
                End If
                Dim oitem As ListViewItem
                Select Case transType
                    Case Enumerations.TransactionTypes.Sale

                        Dim collInvoiceRet As New List(Of IInvoiceRet)
                        Dim customer As String = String.Empty
                        Dim RefNumbers() As String = InvRefNumber.Split(CType(",", Char))
                        oitem = Nothing
                        For K = 0 To selectedinvoicelist.Count - 1
                            ' customer is overwritten on each pass, so the group is posted under
                            ' the last invoice's customer reference. A group from one customer is
                            ' assumed.
                            customer = selectedinvoicelist(K).CustomerRef.FullName.GetValue()
                            Dim qbinv As String = selectedinvoicelist(K).RefNumber.GetValue
                            processMessage &= "Invoice:" & qbinv & " Status :Approved" & Chr(13) + Chr(10)

                            'Update the invoice no with transaction authorization code on the invoice list
                            For j = 0 To invoiceresultdataTable.Rows.Count - 1
                                For i = 0 To grdResult.RowCount - 1
                                    If (qbinv = grdResult.Rows(i).Cells(2).Value.ToString) Then
                                        grdResult.Rows(i).Cells(CHARGE_RESULT).Value = "Approved"
                                        grdResult.Rows(i).Cells("Error Result").Value = String.Empty
                                        grdResult.Rows(i).Cells("AVS Result").Value = paymentResp.AVSResult


                                        If grdResult.Rows(i).Cells(CHARGE_RESULT).Value.ToString = "Approved" Then
                                            grdResult.Rows(i).DefaultCellStyle.BackColor = Color.LightGreen


                                        End If
                                        grdResult.Refresh()
                                    End If
                                Next
                            Next

                            'Send email receipt if check box checked
                            If chkSendEmailReceipt.Checked Then
                                If String.IsNullOrEmpty(CustomerEmail) = False Then
                                    Dim EmailParameters As New List(Of String)
                                    Dim paymentParams() As String = New String(9) {}
                                    paymentParams(0) = selectedinvoicelist(K).CustomerRef.FullName.GetValue().ToString()
                                    paymentParams(1) = selectedinvoicelist(K).RefNumber.GetValue().ToString()
                                    paymentParams(2) = CType(selectedinvoicelist(K).BalanceRemaining.GetValue, Double).ToString("N2")
                                    paymentParams(3) = CustomerEmail
                                    paymentParams(4) = CallBack.companyname

                                    ' The masked account shows the last four characters padded
                                    ' with "x". For example, card "4111111111111234" gives
                                    ' "xxxxxxxxxxxx1234" (16 characters), and account "123456789"
                                    ' gives "xxxxxxxx6789" (12 characters). For TRC charges the
                                    ' stored suffix is shown instead.
                                    If ePayComponent.TRCValue = True Then
                                        paymentParams(5) = paymentReq.suffix
                                        paymentParams(6) = Enumerations.PaymentMode.TRC.ToString()
                                    ElseIf ePayComponent.PaymentMode = Enumerations.PaymentMode.CreditCard Then
                                        paymentParams(5) = ccInfo.CreditCardNo.Substring(ccInfo.CreditCardNo.Length - 4, 4).PadLeft(16, "x"c)
                                        paymentParams(6) = Enumerations.PaymentMode.CreditCard.ToString
                                    Else
                                        paymentParams(5) = echeck.AccountNumber.Substring(echeck.AccountNumber.Length - 4, 4).PadLeft(12, "x"c)
                                        paymentParams(6) = ePayComponent.PaymentMode.ToString
                                    End If
                                    paymentParams(7) = Enumerations.TransactionTypes.Sale.ToString
                                    paymentParams(8) = InvRefNumber
                                    paymentParams(9) = paymentResp.AuthorizationCode

                                    service_mgr.SendPaymentReceipt(paymentParams)
                                End If
                            End If

                            ' Each invoice's memo gets the shared transaction ID and authorization
                            ' code, so every invoice in the group points at the same charge.
                            updateStatus("Charging for '" & qbinv & "'", Color.Green, True)
                            UpdateAuthCodetoInvoiceMemoField(selectedinvoicelist(K), paymentResp.TransactionId, paymentResp.AuthorizationCode)
                            ' The print line is the invoice's own; a failure building it is
                            ' swallowed; isPrint is set only when the line was added.
                            Try
                                Dim singleitem As String
                                singleitem = ItemTemplate
                                singleitem = singleitem.Replace("(" & BatchPrintFields.AUTHCODE.ToString() & ")", paymentResp.AuthorizationCode)
                                singleitem = singleitem.Replace("(" & BatchPrintFields.REFNO.ToString() & ")", qbinv)
                                singleitem = singleitem.Replace("(" & BatchPrintFields.TRANSDATE.ToString() & ")", selectedinvoicelist(K).TxnDate.GetValue().ToShortDateString())
                                singleitem = singleitem.Replace("(" & BatchPrintFields.AMT.ToString().ToString() & ")", CType(selectedinvoicelist(K).BalanceRemaining.GetValue, Double).ToString("N2"))
                                singleitem = singleitem.Replace("(" & BatchPrintFields.STATUS.ToString() & ")", "Approved")
                                printContent &= singleitem
                                isPrint = True
                            Catch
                            End Try
                        Next
                        ' BatchTotal accumulates across groups for the whole batch. The footer
                        ' prints this group's total only.
                        BatchTotal += singlesaleamt
                        Dim celement As String = String.Empty
                        celement = FooterTemplate2
                        celement = celement.Replace("(" & BatchPrintFields.TOTVAL.ToString() & ")", singlesaleamt.ToString("N2"))
                        printContent &= celement

                        ''Charging for multiple invoice
                        Dim pmtMtd As String = String.Empty

                        'If it is not TRC value
                        If ccInfo Is Nothing Then
                            If lastfourdigit IsNot Nothing Then
                                If lastfourdigit.Length > 0 Then
                                    pmtMtd = CommonClasses.ValidationProcess.parseAndGetReceivePmtMethod("X " & lastfourdigit, 2)
                                End If
                            End If
                        Else
                            If ccInfo.CardType IsNot Nothing Then
                                pmtMtd = ccInfo.CardType.ToString()
                            End If
                        End If
                        ' One receive-payment is created for all invoices at the combined amount.
                        ' The gateway is identified by its first letter. successResult carries the
                        ' reason text that is reported when posting fails.
                        Dim blResult As Boolean = erpDataManager.CreateReceivePaymentForGroupofTrans(selectedinvoicelist, singlesaleamt, customer, _
                                emailPaymentMethod, paymentComponent.GatewayName.Substring(0, 1), paymentResp.TransactionId, successResult, lastfourdigit, pmtMtd, isProcessByTRC)
                        collInvoiceRet = Nothing
                        If blResult = False Then
                            ' batchDate is never filled here, so each message starts with just a
                            ' line break.
                            processMessage &= batchDate & vbCrLf & "Grouped transactions are not posted to QB. (Reason:" & successResult & ")"
                        Else
                            processMessage &= batchDate & vbCrLf & "Grouped transactions successfully posted to QB."
                            ' After a successful post, the stored token data for the customer is
                            ' refreshed. Failures in this block are only logged, because the
                            ' charge and the posting already stand.
                            Try
                                Dim strPrefix As String = String.Empty
                                Dim PaymentDate As String = String.Empty
                                Dim PaymentType As String = String.Empty
                                Dim ErrMessage As String

                                If isProcessByTRC = False Then
                                    Select Case paymentMethod
                                        Case Enumerations.PaymentMode.CreditCard

                                            If ccInfo IsNot Nothing Then
                                                ' The stored date field hides a random character in
                                                ' the expiry month. ExpYear 2027 gives "27";
                                                ' ExpMonth 3 is padded to "03"; a random "K" gives
                                                ' "0K3"; PaymentDate is then "0K327". A month that
                                                ' parses to 0 leaves mextra unset, so PaymentDate is
                                                ' just "27".
                                                Dim dlen As String = ccInfo.ExpYear.ToString().Length
                                                Dim expyr As String = ccInfo.ExpYear.ToString().Substring(CType(dlen, Double) - 2.0, 2).ToString()
                                                Dim mValue As String = CommonClasses.ValidationProcess.RandomString(1, True)
                                                Dim expmonth As String = ccInfo.ExpMonth.ToString()
                                                Dim mextra As String

                                                If expmonth.Length < 2 Then
                                                    expmonth = "0" + expmonth
                                                End If

                                                If CType(expmonth, Double) > 0.0 Then
                                                    mextra = expmonth.Substring(0, 1).ToString() + mValue + expmonth.Substring(1, 1).ToString()
                                                End If

                                                PaymentDate = mextra + expyr
                                                ' The new suffix is a payment-type letter followed
                                                ' by the last three card characters. For example,
                                                ' letter "V" and card ending 1234 give "V234".
                                                PaymentType = ValidationProcess.GetPaymentTypeLetter(customerPaymentRef)
                                                lastfourdigit = ccInfo.CreditCardNo.Trim()
                                                If lastfourdigit.Length > 3 Then
                                                    strPrefix = lastfourdigit.Substring(lastfourdigit.Length - 3, 3)
                                                End If
                                                TRCSuffix = PaymentType + strPrefix
                                            Else
                                                ' check number
                                                lastfourdigit = echeck.CheckNumber.Trim()
                                                PaymentDate = "00000"

                                            End If

                                        ' eCheck suffixes start with "E", which is the character
                                        ' tested near the start of the charge to route a stored
                                        ' token to eCheck.
                                        Case Enumerations.PaymentMode.eCheck
                                            PaymentDate = String.Empty
                                            TRCSuffix = "E" & lastfourdigit

                                    End Select
                                Else
                                    ' For TRC charges the stored prefix is reused as the date
                                    ' part, and the suffix passed in is kept.
                                    PaymentDate = PrefixTRCValue
                                    TRCSuffix = TRCSuffix
                                End If

                                ' The gateway's first letter is appended to the transaction ID
                                ' only after posting, so the ERP receive-payment got the bare ID
                                ' while the stored token gets the suffixed one.
                                If paymentComponent.GatewayName.Length > 0 Then
                                    paymentResp.TransactionId += paymentComponent.GatewayName(0)
                                End If
                                ' eCheck tokens are stored as "<ID> <suffix>" under ETRC. Card
                                ' tokens are stored as "<date> <ID> <suffix>" under TRC. The
                                ' payguard record is updated only when a transactionType was
                                ' passed.
                                If paymentMethod = Enumerations.PaymentMode.eCheck Or paymentMethod = Enumerations.PaymentMode.TRC Then
                                    ErrMessage = service_mgr.UpdateETRC(paymentComponent.Databasename.ToString, paymentComponent.CompanyID.ToString, customer, paymentResp.TransactionId + " " + TRCSuffix)
                                    ErrMessage = service_mgr.UpdateTRCETRC(paymentComponent.Databasename.ToString, paymentComponent.CompanyID.ToString, customer, paymentResp.TransactionId + " " + TRCSuffix, "ETRC")
                                    If transactionType <> String.Empty Then
                                        ErrMessage = service_mgr.UpdatePayguardTransaction(paymentComponent.Databasename.ToString, paymentComponent.CompanyID.ToString, customer, TRCSuffix, transactionType)
                                    End If
                                Else
                                    ErrMessage = service_mgr.UpdateTRC(paymentComponent.Databasename.ToString, paymentComponent.CompanyID.ToString, customer, PaymentDate + " " + paymentResp.TransactionId + " " + TRCSuffix)
                                    ErrMessage = service_mgr.UpdateTRCETRC(paymentComponent.Databasename.ToString, paymentComponent.CompanyID.ToString, customer, PaymentDate + " " + paymentResp.TransactionId + " " + TRCSuffix, "TRC")
                                End If

                            Catch ex As Exception
                                ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message & ex.StackTrace)
                            End Try
                            Me.Update()
                        End If

                    ' An authorization only adds to the batch total and prints the footer. It does
                    ' not mark grid rows, send receipts or post anything to the ERP.
                    Case Enumerations.TransactionTypes.Authorization
                        oitem = Nothing
                        Dim TransId As String = paymentResp.TransactionId
                        BatchTotal += singlesaleamt
                        Dim celement As String = String.Empty
                        celement = FooterTemplate2
                        celement = celement.Replace("(" & BatchPrintFields.TOTVAL.ToString() & ")", singlesaleamt.ToString("N2"))
                        printContent &= celement
                End Select
            Else
                ' A declined group marks every selected invoice row of this customer. A row must
                ' match on customer (column 3), have column 1 parse as True, and have its ref
                ' number match an invoice. ErrorMsg is copied into the grid and the log.
                pbSearchTransactions.Value = 70
                For k = 0 To selectedinvoicelist.Count - 1

                    For i = 0 To grdResult.Rows.Count - 1
                        If cName = grdResult.Rows(i).Cells(3).Value.ToString() Then
                            If CType(grdResult.Rows(i).Cells(1).Value.ToString(), Boolean) = True Then
                                If selectedinvoicelist(k).RefNumber.GetValue = grdResult.Rows(i).Cells(2).Value.ToString Then
                                    grdResult.Rows(i).Cells(CHARGE_RESULT).Value = "Declined"
                                    grdResult.Rows(i).Cells("Error Result").Value = paymentResp.ErrorMsg
                                    grdResult.Rows(i).Cells("AVS Result").Value = paymentResp.AVSResult
                                    grdResult.Rows(i).DefaultCellStyle.BackColor = Color.LightSalmon
                                    grdResult.Rows(i).Cells("Expirationstatus").Value = "5"
                                    processMessage &= "Invoice:" & selectedinvoicelist(k).RefNumber.GetValue & " Status :Declined" & Chr(13) + Chr(10)
                                    processMessage &= "Reason:" & paymentResp.ErrorMsg & Chr(13) + Chr(10)
                                End If
                            End If
                        End If
                    Next
                Next
            End If
            ' The summary counts the invoices in the group whether they were approved or declined.
            ' It is skipped when the payment-method check failed.
            processMessage &= Chr(13) + Chr(10)
            processMessage &= "---------------------------------" & Chr(13) + Chr(10)
            processMessage &= "Total transactions grouped:" & groupByInc & Chr(13) + Chr(10)
            processMessage &= "---------------------------------" & Chr(13) + Chr(10)

            updateStatus("Charging process completed.", Color.Green, True)
            pbSearchTransactions.Step = 100
        End If
        ' Row 1 keeps its S.No of 1; an empty table has no row to touch. Rebinding refreshes the
        ' grid, and an empty table clears the source.
        If invoiceresultdataTable.Rows.Count > 0 Then invoiceresultdataTable.Rows(0).Item(0) = 1
        grdResult.DataSource = invoiceresultdataTable

        If invoiceresultdataTable.Rows.Count = 0 Then
            grdResult.DataSource = Nothing
        End If

    End Sub

#End Region

End Class
