' Charges a batch of selected invoices or sales receipts for one customer through the form's
' payment component, posts each approved charge back to the accounting data manager, and records
' every outcome. A single pass first checks and loads customer details, then loops over the
' selection. For each item the loop fills ePayComponent and a shared PaymentRequest from card,
' bank or stored-token data, calls Sale, and then either posts and updates the stored TRC/ETRC
' strings or marks the grid row as declined. Results build up in form-level state: grdResult
' cells, processMessage history text, printContent report text, BatchTotal, isPrint and
' TransactionType. The caller must have filled invoiceresultdataTable and grdResult with rows for
' the selected items and configured ePayComponent and paymentComponent.
Imports System.ComponentModel
Imports BRILAVAN.CommonClasses
Imports Interop.QBFC8
Imports Interop.MTDevice
Imports System.Drawing.Printing
Imports System.Net
Imports Interop.MTSCRA
Imports System.Net.Mail
Imports System.Threading
Imports System.Threading.Thread
Imports BRILAVAN.SharedLayer

Partial Public Class frmBatchSale
    Inherits Form

#Region "Methods"
    ''' <summary>
    ''' Charges every item in selectedList with either the card in ccinfo, the bank account in
    ''' echeck, or, when isProcessByTRC is True, the stored token reference in customFieldValue and
    ''' TRCSuffix. cName is the customer whose record, email and grid rows are used.
    ''' customerPaymentRef is overwritten below from the payment method, so the value passed in
    ''' counts only for TRC credit-card runs, where it is reset to empty. The method returns
    ''' nothing; all results go to the grid, processMessage, printContent and the status label.
    ''' </summary>
    Private Sub ChargingForTransactions(ByVal selectedList As List(Of IInvoiceRet), ByVal isProcessByTRC As Boolean, ByVal paymentMethod As CommonClasses.Enumerations.PaymentMode, ByVal transType As CommonClasses.Enumerations.TransactionTypes, ByVal ccinfo As CommonClasses.CreditCardInformation, ByVal echeck As CommonClasses.ECheckInformation, ByVal customFieldValue As String, ByVal customerPaymentRef As String, ByVal isAllRecurringInvoices As Boolean, ByVal TRCSuffix As String, Optional ByVal cName As String = "")
        Dim debug As Boolean = True

        ' Starts True and is reassigned only by the posting calls, so it keeps the previous item's
        ' result when transType is neither Invoicing nor SalesReceipt.
        Dim createReceivePayment As Boolean = True
        ' Each posted invoice appends the company id and database name again, so after n invoices
        ' the list holds 2n entries. Both posting calls receive it.
        Dim colTransId As New List(Of String)
        Dim TotalRowCount As Integer = grdResult.Rows.Count() - 1
        Dim CustomerExp As String = String.Empty
        Dim MyItem As ListViewItem = Nothing
        ' One request object is reused for every item. Each field is overwritten per item, except
        ' TRCUpdationindex, which is assigned only when TRCindex is not Nothing.
        Dim sale As New PaymentRequest
        ' Assigned only by ePayComponent.Sale. After the payment switch, its TransactionId decides
        ' between the approved path and the declined path.
        Dim chargeResponse As PaymentResponse

        ' Len returns 0 for Nothing as well as for an empty string, so the header print line and
        ' the named status message appear only when a customer name is given.
        If Len(cName) > 0 Then
            Try
                If cName.Length > 0 Then
                    ' Template placeholders are enum names wrapped in parentheses. For example,
                    ' the token "(CUSTDET)" in HeaderTemplate2 becomes the customer name and
                    ' "(PMTMETHOD)" becomes the payment mode name.
                    Dim PrintBatchRend As String = HeaderTemplate2
                    PrintBatchRend = PrintBatchRend.Replace("(" & BatchPrintFields.CUSTDET.ToString & ")", cName)
                    PrintBatchRend = PrintBatchRend.Replace("(" & BatchPrintFields.PMTMETHOD.ToString & ")", paymentMethod.ToString)
                    ' printContent builds up header, item lines and footer across the run. Any
                    ' error while rendering the header is swallowed, so the report can start
                    ' without it.
                    printContent += PrintBatchRend
                End If
            Catch ex As Exception
            End Try

            updateStatus(CHARGING & CHARGE_FOR & cName & DOUBLE_DOTS, Color.Green, True)
        Else
            updateStatus(CHARGING & DOUBLE_DOTS, Color.Green, True)
        End If
        Dim objCust As ICustomerRet = Nothing
        Dim customerEmail As String = String.Empty

        ' The email address is looked up only when receipts are requested. A lookup failure is
        ' logged and leaves customerEmail empty, which later turns the receipt flag off.
        If chkSendEmailReceipt.Checked Then
            Try

                objCust = erpDataManager.GetCustomerGivenCustomerName(cName)
                If objCust IsNot Nothing Then
                    If objCust.Email IsNot Nothing Then
                        customerEmail = objCust.Email.GetValue()
                    End If
                End If
            Catch ex As Exception
                ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.Desktop_Log, ex.Message & ex.StackTrace)
            End Try
        End If
        Try
            ' This lookup runs every time, and its result feeds the gateway-specific checks below.
            ' Any exception inside this Try goes back to the caller before any item is charged.
            objCust = erpDataManager.GetCustomerGivenCustomerName(cName)

            ' Gateway names are compared as strings. Only this gateway needs the payer's name,
            ' address and phone, and any missing field stops the whole method with a message in
            ' lblSearchStatus, so none of the customer's items is charged.
            If paymentComponent.GatewayName.ToString = CommonClasses.Enumerations.GatewayName.ePay.ToString Then
                ' When no customer record is found, or it has no bill address, these checks are
                ' skipped and charging goes on without the payer fields being set.
                If objCust IsNot Nothing Then
                    If (objCust.FirstName IsNot Nothing) Then
                        ePayComponent.PayerFirstName = objCust.FirstName.GetValue.ToString

                    Else
                        lblSearchStatus.Text = "Please Ensure in CustomerDetail First Name is provided"
                        Exit Sub
                    End If

                    If (objCust.LastName IsNot Nothing) Then
                        ePayComponent.PayerLastName = objCust.LastName.GetValue.ToString
                    Else
                        lblSearchStatus.Text = "Please Ensure in CustomerDetail Last Name is provided"
                        Exit Sub
                    End If

                    ' A middle name is required here just like first and last name, so a customer
                    ' record without one blocks the whole batch on this gateway.
                    If (objCust.MiddleName IsNot Nothing) Then
                        ePayComponent.Payermiddlename = objCust.MiddleName.GetValue.ToString
                    Else
                        lblSearchStatus.Text = "Please Ensure in CustomerDetail Middle Name is provided"
                        Exit Sub
                    End If

                    If objCust.BillAddress IsNot Nothing Then


                        If objCust.BillAddress.Addr1 IsNot Nothing Then
                            ePayComponent.addr1 = objCust.BillAddress.Addr1.GetValue.ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in CustomerDetail Bill Address is provided"
                            Exit Sub
                        End If

                        If objCust.BillAddress.Addr2 IsNot Nothing Then
                            ePayComponent.addr2 = objCust.BillAddress.Addr2.GetValue.ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in CustomerDetail Bill Address is provided"
                            Exit Sub
                        End If


                        If objCust.BillAddress.City IsNot Nothing Then
                            ePayComponent.city = objCust.BillAddress.City.GetValue.ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in Bill Address city is provided"
                            Exit Sub
                        End If
                        If objCust.BillAddress.Country IsNot Nothing Then
                            ePayComponent.country = objCust.BillAddress.Country.GetValue.ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in Bill Address country is provided"
                            Exit Sub
                        End If

                        If objCust.BillAddress.PostalCode IsNot Nothing Then
                            ePayComponent.PayerPostalCode = objCust.BillAddress.PostalCode.GetValue.ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in BillAddress PostalCode is provided"
                            Exit Sub
                        End If

                        If objCust.BillAddress.State IsNot Nothing Then
                            ePayComponent.PayerState = objCust.BillAddress.State.GetValue.ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in BillAddress State is provided"
                            Exit Sub
                        End If

                        ' The phone is checked only inside the bill-address block, so a customer
                        ' with no bill address is not asked for one.
                        If objCust.Phone IsNot Nothing Then
                            ePayComponent.PayerPhone = objCust.Phone.GetValue.ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in BillAddress Phone is provided"
                            Exit Sub
                        End If
                    End If
                End If
                ' For this gateway the address is read again from the second lookup. For other
                ' gateways customerEmail keeps the value from the first lookup.
                If chkSendEmailReceipt.Checked Then

                    If objCust IsNot Nothing AndAlso objCust.Email IsNot Nothing Then
                        customerEmail = objCust.Email.GetValue()
                    End If
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
        ' The progress bar starts at 15 before any item is processed. Each charged or declined
        ' item then adds Step.
        pbSearchTransactions.Value = 15
        Me.Update()

        ' processMessage is form-level history text. This method appends a header, one block per
        ' item and a totals summary.
        processMessage = processMessage & "Charge Process History" & vbCrLf
        processMessage = processMessage & "---------------------------------" & vbCrLf

        ' Invoicecharged counts gateway approvals, Invoiceposted and Invoicenotposted split those
        ' approvals by posting outcome, and Declinedtransaction counts rejections.
        Dim Invoicecharged As Integer = 0
        Dim Invoiceposted As Integer = 0
        Dim totalRowsChecked As Integer = 0
        Dim Invoicenotposted As Integer = 0
        Dim Declinedtransaction As Integer = 0

        ' With no payment component the method returns quietly. By then the header may already
        ' have been added to printContent.
        If ePayComponent Is Nothing Then
            Return
        End If

        ' Sets the payment reference text once for the whole batch, before the loop.
        Select Case paymentMethod

            Case CommonClasses.Enumerations.PaymentMode.CreditCard
                If isProcessByTRC = False Then
                    If ccinfo Is Nothing Then
                        Return
                    End If
                    ' Without TRC the card type becomes the reference. A missing ccinfo ends the
                    ' method before any charge.
                    customerPaymentRef = ccinfo.CardType
                Else
                    customerPaymentRef = String.Empty
                End If
                ' Spaces and case are ignored, so "Other Credit Card" and "othercreditcard" both
                ' become "Other credit card".
                If customerPaymentRef.Replace(" ", "").ToUpper = "OTHERCREDITCARD" Then
                    customerPaymentRef = "Other credit card"
                End If
            Case CommonClasses.Enumerations.PaymentMode.ECheck
                If echeck Is Nothing Then
                    Return
                End If
                customerPaymentRef = "E-Check"
            ' A TRC run starts as credit card. Inside the loop the first letter of TRCSuffix
            ' chooses the actual mode for each item.
            Case CommonClasses.Enumerations.PaymentMode.TRC
                paymentMethod = CommonClasses.Enumerations.PaymentMode.CreditCard
        End Select

        ' ''Process the list of selected transactions
        totalRowsChecked = selectedList.Count

        Dim RecordCount As Integer = selectedList.Count()

        If RecordCount > 0 Then
            ' VB's "/" gives a Double, which is rounded to the Integer Step. Three items give
            ' 33.33, stored as 33, and seven give 14. PerformStep never goes past the bar's
            ' Maximum.
            pbSearchTransactions.Step = 100 / CInt(RecordCount)
        Else
            pbSearchTransactions.Step = 0
        End If

        ' totalVal is this call's sum for the footer. BatchTotal, updated beside it, is form-level
        ' and carries across calls.
        Dim totalVal As Double = 0

        Dim invoiceToChargeNo As String = String.Empty
        Dim invoiceBalance As Double = 0
        Dim invoicedesc As String = String.Empty
        Dim paygd As String = String.Empty

        ' Each selected item is charged in turn. Failures mark the grid and move on to the next
        ' item, except the payguard check, which exits the method.
        For i As Integer = 0 To selectedList.Count() - 1   'Select transactions to be charged

            ' The reference number is what matches an item to its grid rows through the invoice
            ' column, Cells(2).
            invoiceToChargeNo = selectedList(i).RefNumber.GetValue.ToString

            Dim invoiceBalanceRem As Double = selectedList(i).BalanceRemaining.GetValue
            ' invoiceBalance is what gets charged, so a partly paid invoice is charged only for
            ' its remaining balance.
            invoiceBalance = invoiceBalanceRem.ToString()

            'getting description from select invoice

            Dim RegProrow() As DataRow
            ' Finds this item's row in the form's result table by TxnID. With no match,
            ' invoicedesc keeps the previous item's value and the later print line fails and is
            ' skipped.
            RegProrow = invoiceresultdataTable.Select("TxnID = '" + selectedList(i).TxnID.GetValue.ToString + "'   ")
            If RegProrow.Length > 0 Then
                invoicedesc = RegProrow(0)("description").ToString
                ' TransactionType is a form field filled only while it is empty, so the first
                ' matched row sets it. It is used later for the payguard transaction update.
                If TransactionType = String.Empty Then
                    TransactionType = RegProrow(0)(TRANS_TYPE).ToString
                End If
                paygd = RegProrow(0)("Payguard").ToString
            End If

            Dim paymentMethodNotExist As String = String.Empty
            ' Checks whether the payment method named by the card data or the suffix exists in the
            ' accounting data. If it doesn't, the item is not charged, and the failing method's
            ' name is returned in paymentMethodNotExist.
            If IsPaymentMethodNotExixt(ccinfo, TRCSuffix, paymentMethodNotExist) Then
                ' Every grid row with this invoice number is marked, and Declinedtransaction goes
                ' up once per matching row. This path does not step the progress bar.
                For frmBatchSalerow As Integer = 0 To grdResult.RowCount - 1
                    If invoiceToChargeNo = grdResult.Rows(frmBatchSalerow).Cells(2).Value.ToString Then
                        grdResult.Rows(frmBatchSalerow).Cells(CHARGE_RESULT).Value = "Not Charged"
                        grdResult.Rows(frmBatchSalerow).Cells("Error Result").Value = "Payment method ' " & paymentMethodNotExist & " ' does not exist in your QuickBooks"
                        grdResult.Rows(frmBatchSalerow).DefaultCellStyle.BackColor = Color.LightSalmon
                        grdResult.Rows(frmBatchSalerow).Cells("Expirationstatus").Value = "5"
                        processMessage = processMessage & "Invoice:" & invoiceToChargeNo & "Not Charged" & vbCrLf
                        processMessage = processMessage & "Reason:Payment method ' " & paymentMethodNotExist & " ' does not exist in your QuickBooks" & vbCrLf
                        Declinedtransaction = Declinedtransaction + 1
                    End If
                Next
            Else
                If isProcessByTRC = True Then
                    ' In TRC mode the suffix decides per item. "E123" selects ECheck and any other
                    ' first letter selects CreditCard. TRCSuffix must have at least one character
                    ' here.
                    If TRCSuffix.Substring(0, 1).ToString.Equals("E") Then
                        paymentMethod = CommonClasses.Enumerations.PaymentMode.ECheck
                    Else
                        paymentMethod = CommonClasses.Enumerations.PaymentMode.CreditCard
                    End If
                End If

                updateStatus("Charging for '" & invoiceToChargeNo & "'", Color.Green, True)
                ' CustomerExp is reset for each item. It then holds the last three card or account
                ' digits, or TRCSuffix, and is passed to posting and to the ETRC string.
                CustomerExp = String.Empty

                updateStatus("charging for " & transType.ToString & ":" & invoiceToChargeNo & DOUBLE_DOTS, Color.Green, True)
                Select Case paymentMethod
                    Case CommonClasses.Enumerations.PaymentMode.CreditCard

                        ePayComponent.PaymentMode = CommonClasses.Enumerations.PaymentMode.CreditCard

                        Select Case isProcessByTRC
                            Case False

                                ' For a card number ending in "1234", this keeps "234". Numbers of
                                ' three characters or fewer leave CustomerExp empty.
                                If ccinfo.CreditCardNo.Length > 3 Then
                                    CustomerExp = ccinfo.CreditCardNo.Substring(ccinfo.CreditCardNo.Length - 3, 3)
                                End If
                                'set the epay components with credit card information
                                ePayComponent.CreditCardNumber = ccinfo.CreditCardNo
                                ePayComponent.PayerID = cName
                                ePayComponent.CardHolderName = ccinfo.CardHolderName.ToString.Trim()
                                ePayComponent.ExpMonth = ccinfo.ExpMonth.ToString()
                                ePayComponent.ExpYear = ccinfo.ExpYear.ToString()

                                ePayComponent.CreditCardVerificationNumber = ccinfo.CardVerificationCode.ToString()
                                ePayComponent.PayerPostalCode = ccinfo.CustZipCode.ToString()
                                ePayComponent.PayerStreet1 = ccinfo.CustAddress.ToString()
                                ' If the card reader control holds swipe data, that data is sent
                                ' and the sale is flagged as card-present.
                                If Not GetccdatAvb1.GetSwipeData = String.Empty Then
                                    ePayComponent.SwipedData = GetccdatAvb1.GetSwipeData
                                    ePayComponent.CardPresent = True
                                End If
                                sale.Currency = CommonClasses.Enumerations.CurrencyCodeTypes.USDOLLAR
                                ' The gateway named by this literal takes its card type from
                                ' getcardtype with a gateway key. All other gateways use cardtype.
                                If paymentComponent.GatewayName = "IPCommerce" Then
                                    ePayComponent.IPcommerceCardType = getcardtype(ccinfo.CardType.ToString(), "IPCOMMERCE")

                                Else
                                    ePayComponent.CreditCardType = CStr(cardtype(ccinfo.CardType.ToString()))
                                End If

                            Case True
                                ' With default token rows loaded, the customer's tokens are
                                ' fetched and the payguard validated. A failure exits the whole
                                ' method, so the rest of the items are not charged and no footer
                                ' or totals are written.
                                If (dtcarddatatokendefault.Rows.Count > 0) Then
                                    'Perform for customer profile
                                    FetchCardDataToken(cName)
                                    Dim validPaygdInBatch = ValidationProcess.IsValidPayGuardForCustomerInBatchSale(dtcarddatatoken, oldTRCValue, dtcarddatatokendefault)

                                    If validPaygdInBatch = False Then
                                        updateStatus("Please check the payguard. Wrong payguard for this customer...", Color.Red, True)
                                        Exit Sub
                                    End If
                                End If
                                ' In TRC mode no card data is set. The gateway gets the stored
                                ' reference in customFieldValue, and CustomerExp takes the suffix.
                                ePayComponent.TRCValue = isProcessByTRC
                                ePayComponent.TRC = customFieldValue
                                CustomerExp = TRCSuffix
                        End Select

                        ' A receipt is requested from the gateway only when the box is checked and
                        ' an address was found. Otherwise both email fields are cleared, so no
                        ' value is left over from an earlier item.
                        If chkSendEmailReceipt.Checked = True Then
                            If customerEmail.Length > 0 Then
                                ePayComponent.IsPayerEMailRequired = True
                                ePayComponent.PayerEMail = customerEmail
                            Else
                                ePayComponent.IsPayerEMailRequired = False
                                ePayComponent.PayerEMail = String.Empty
                            End If
                        Else
                            ePayComponent.IsPayerEMailRequired = False
                            ePayComponent.PayerEMail = String.Empty
                        End If


                        ePayComponent.InvoiceNumber = invoiceToChargeNo
                        ePayComponent.Description = invoicedesc

                        sale.Amount = CType(invoiceBalance, Double)


                        Dim dtcname As New DataTable
                        Dim cSubstr As String
                        ' The transaction id prefix is built from pieces of names and numbers. For
                        ' example, company "Harbor" gives "Ha", customer "Pine Co" gives "Pi",
                        ' card holder "Lee Dunn" gives "un", and a 16-digit card ending "5678"
                        ' gives "67", for "HaPiun67CD".
                        Dim cpname As String = erpDataManager.GetCurrentCompany
                        If cpname IsNot Nothing Then
                            cSubstr = cpname.Substring(0, 2).ToString
                        End If
                        If cName IsNot Nothing Then
                            If cName.Length > 2 Then
                                cSubstr = cSubstr + cName.Substring(0, 2).ToString
                            Else
                                cSubstr = cSubstr + cName.ToString
                            End If
                        End If
                        If isProcessByTRC = False Then
                            If ccinfo.CardHolderName IsNot Nothing Then
                                ' Names longer than two characters give the two characters before
                                ' the last one. A two-character name such as "ab" gives only "a".
                                If ccinfo.CardHolderName.Length > 2 Then
                                    cSubstr = cSubstr + ccinfo.CardHolderName.Substring(ccinfo.CardHolderName.Length - 3, 2).ToString
                                Else
                                    cSubstr = cSubstr + ccinfo.CardHolderName.Substring(ccinfo.CardHolderName.Length - 2, 1).ToString
                                End If
                            End If
                            If ccinfo.CreditCardNo IsNot Nothing Then
                                cSubstr = cSubstr + ccinfo.CreditCardNo.Substring(ccinfo.CreditCardNo.Length - 3, 2).ToString
                            End If
                            If cSubstr IsNot Nothing Then
                                cSubstr = cSubstr + "CD"
                            End If
                        Else
                            ' In TRC mode the id is rebuilt from just two characters of
                            ' customFieldValue, starting five from its end, plus "CD". "XY12345"
                            ' gives "12CD", and the company and customer parts are dropped.
                            If customFieldValue IsNot Nothing Then
                                cSubstr = customFieldValue.Substring(customFieldValue.Length - 5, 2).ToString
                                cSubstr = cSubstr + "CD"
                            End If
                        End If

                        ' Only this gateway appends the running sequence number. For example,
                        ' "HaPiun67CD" with sequence "12" becomes "HaPiun67CD12".
                        If paymentComponent.GatewayName = "IPCommerce" Then
                            sale.TransactionId = cSubstr + paymentComponent.RunningSequenceNumber.ToString
                        Else
                            sale.TransactionId = cSubstr
                        End If

                        ' The company id, database, customer and TRC prefix and suffix travel with
                        ' the request. Empty strings stand in for missing prefix or suffix.
                        sale.companyid = CallBack.companyid.ToString
                        sale.dbName = CallBack.databasename.ToString
                        sale.customername = cName
                        If PrefixTRCValue IsNot Nothing Then
                            sale.prefix = PrefixTRCValue
                        Else
                            sale.prefix = String.Empty
                        End If
                        If TRCSuffix IsNot Nothing Then
                            sale.suffix = TRCSuffix
                        Else
                            sale.suffix = String.Empty
                        End If
                        If TRCindex IsNot Nothing Then
                            sale.TRCUpdationindex = TRCindex
                        End If

                        ' Sale also receives erpDataManager. Its response supplies the transaction
                        ' id, auth code, AVS result and error text used below.
                        Try
                            'Call the Sale WebMethod to charge the invoice by credit card
                            ApplicationLog.WriteToLog("Payment sale started (Creditcard - Individual Selected - 4267)")
                            ' Gateway failures are logged and clear the transaction id, so the
                            ' invoice is counted as declined. The cursor is reset here.
                            chargeResponse = ePayComponent.Sale(sale, erpDataManager)
                            ApplicationLog.WriteToLog("Payment sale completed (Creditcard - Individual Selected - 4269)")
                        Catch wbe As WebException
                            ApplicationLog.WriteToLog("Web Exception on payment sale (Creditcard - Individual Selected - 4296)")
                            ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.Desktop_Log, wbe.Message & wbe.StackTrace)
                            chargeResponse.TransactionId = String.Empty
                            Me.Cursor = Cursors.Default
                        Catch ex As Exception
                            ApplicationLog.WriteToLog("Web Exception on payment sale (Creditcard - Individual Selected - 4300)")
                            ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.Desktop_Log, ex.Message & ex.StackTrace)
                            chargeResponse.TransactionId = String.Empty

                            Me.Cursor = Cursors.Default
                        End Try

                    ' The ECheck path mirrors the card path, but it uses a fixed description
                    ' instead of the invoice's, and it handles declines inside its own Try.
                    Case CommonClasses.Enumerations.PaymentMode.ECheck

                        ePayComponent.PaymentMode = CommonClasses.Enumerations.PaymentMode.ECheck
                        ePayComponent.InvoiceNumber = invoiceToChargeNo
                        ePayComponent.Description = "Batch process transaction."
                        ePayComponent.PayerID = cName

                        Select Case isProcessByTRC
                            Case False


                                ' Routing and account numbers are trimmed. The last three account
                                ' digits become CustomerExp, so an account ending "4321" gives
                                ' "321".
                                ePayComponent.BARoutingNumber = echeck.BankRoutingNo.Trim()
                                ePayComponent.BankAccountNumber = echeck.AccountNumber.Trim()
                                If ePayComponent.BankAccountNumber.Length > 3 Then
                                    CustomerExp = ePayComponent.BankAccountNumber.Substring(ePayComponent.BankAccountNumber.Length - 3, 3)
                                End If

                                ePayComponent.RecordType = echeck.TransType
                                ePayComponent.CheckNumber = echeck.CheckNumber.Trim()
                                ePayComponent.SSN = echeck.SocialSecurityNo.Trim()
                                ePayComponent.DLNumber = echeck.LicenseNumber.Trim()
                                ePayComponent.DLState = echeck.LicenseState.Trim()
                            Case True
                                ' This is the same payguard check as the card path. A wrong
                                ' payguard stops the entire batch.
                                If dtcarddatatokendefault.Rows.Count > 0 Then
                                    FetchCardDataToken(cName)
                                    Dim validPaygdInBatch = ValidationProcess.IsValidPayGuardForCustomerInBatchSale(dtcarddatatoken, oldTRCValue, dtcarddatatokendefault)
                                    If validPaygdInBatch = False Then
                                        updateStatus("Please check the payguard. Wrong payguard for this customer...", Color.Red, True)
                                        Exit Sub
                                    End If
                                End If
                                ePayComponent.TRCValue = isProcessByTRC
                                ePayComponent.TRC = customFieldValue
                                CustomerExp = TRCSuffix
                        End Select

                        If chkSendEmailReceipt.Checked = True Then
                            If customerEmail.Length > 0 Then
                                ePayComponent.IsPayerEMailRequired = True
                                ePayComponent.PayerEMail = customerEmail
                            Else
                                ePayComponent.IsPayerEMailRequired = False
                                ePayComponent.PayerEMail = String.Empty
                            End If
                        Else
                            ePayComponent.IsPayerEMailRequired = False
                            ePayComponent.PayerEMail = String.Empty
                        End If

                        sale.Amount = CType(invoiceBalance, Double)
                        sale.Currency = CommonClasses.Enumerations.CurrencyCodeTypes.USDOLLAR

                        Dim s As String

                        ' Unlike the card path, the company part is taken from
                        ' CallBack.companyname, but only when the form's CompanyName is set.
                        If Me.CompanyName IsNot Nothing Then
                            s = CallBack.companyname.Substring(0, 2).ToString
                        End If

                        If cName IsNot Nothing Then
                            ' Math.Min keeps short names safe. "Al" and "A" are used whole, and
                            ' "Pine Co" gives "Pi".
                            s = s + cName.Substring(0, Math.Min(2, cName.Length)).ToString
                        End If
                        If isProcessByTRC = False Then
                            If echeck.BankRoutingNo IsNot Nothing Then
                                ' The routing number adds the two characters before its last one,
                                ' and the account number adds two more. For example, routing
                                ' ending "021" gives "02" and account ending "4321" gives "32".
                                If echeck.BankRoutingNo.Length > 2 Then
                                    s = s + echeck.BankRoutingNo.Substring(echeck.BankRoutingNo.Length - 3, 2).ToString
                                Else
                                    s = s + echeck.BankRoutingNo.Substring(echeck.BankRoutingNo.Length - 2, 1).ToString
                                End If
                            End If
                            If echeck.AccountNumber IsNot Nothing Then
                                s = s + echeck.AccountNumber.Substring(echeck.AccountNumber.Length - 3, 2).ToString
                            End If
                            If s IsNot Nothing Then
                                s = s + "CD"
                            End If
                        Else
                            ' In TRC mode "CD" is added even when customFieldValue is Nothing. In
                            ' that case the id is just "CD" plus anything left in s.
                            If customFieldValue IsNot Nothing Then
                                s = customFieldValue.Substring(customFieldValue.Length - 5, 2).ToString
                            End If
                            s = s + "CD"
                        End If

                        ' Here the sequence number is appended only when it is non-empty, unlike
                        ' the card path.
                        If paymentComponent.GatewayName = "IPCommerce" And Not String.IsNullOrEmpty(paymentComponent.RunningSequenceNumber) Then
                            sale.TransactionId = s + paymentComponent.RunningSequenceNumber.ToString
                        Else
                            sale.TransactionId = s
                        End If

                        sale.companyid = CallBack.companyid.ToString
                        sale.dbName = CallBack.databasename.ToString
                        sale.customername = cName
                        If PrefixTRCValue IsNot Nothing Then
                            sale.prefix = PrefixTRCValue
                        Else
                            sale.prefix = String.Empty
                        End If
                        If TRCSuffix IsNot Nothing Then
                            sale.suffix = TRCSuffix
                        Else
                            sale.suffix = String.Empty
                        End If
                        If TRCindex IsNot Nothing Then
                            sale.TRCUpdationindex = TRCindex
                        End If
                        Try
                            ApplicationLog.WriteToLog("Payment sale started (ECheck - Individual Selected - 4464)")
                            chargeResponse = ePayComponent.Sale(sale, erpDataManager)
                            ApplicationLog.WriteToLog("Payment sale completed (ECheck - Individual Selected - 4466)")

                            ' ECheck declines mark every matching grid row here, with the gateway
                            ' error and AVS result, before the shared decline handling below runs.
                            If chargeResponse.ChargeResult = CommonClasses.Enumerations.ChargeResult.Declined Then
                                For frmBatchSalerow As Integer = 0 To grdResult.Rows.Count - 1
                                    If grdResult.Rows(frmBatchSalerow).Cells(2).Value.ToString = invoiceToChargeNo Then  'Invoice Column
                                        grdResult.Rows(frmBatchSalerow).Cells(CHARGE_RESULT).Value = "Not Charged"
                                        grdResult.Rows(frmBatchSalerow).Cells("Error Result").Value = chargeResponse.ErrorMsg
                                        grdResult.Rows(frmBatchSalerow).Cells("AVS Result").Value = chargeResponse.AVSResult
                                        grdResult.Rows(frmBatchSalerow).DefaultCellStyle.BackColor = Color.LightSalmon
                                        grdResult.Rows(frmBatchSalerow).Cells("Expirationstatus").Value = "5"
                                        grdResult.Refresh()
                                        Declinedtransaction += 1
                                    End If
                                Next
                            End If
                        Catch wbe As WebException
                            ApplicationLog.WriteToLog("Web Exception on payment sale (ECheck - Individual Selected - 4493)")
                            ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.Desktop_Log, wbe.Message & wbe.StackTrace)
                            chargeResponse.TransactionId = String.Empty
                            ' ECheck failures also show the exception text in the status bar. The
                            ' card path only logs them.
                            updateStatus(wbe.Message, Color.Red, True)
                            Me.Cursor = Cursors.Default
                        Catch ex As Exception
                            ApplicationLog.WriteToLog("Exception on payment sale (ECheck - Individual Selected - 4499)")
                            ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.Desktop_Log, ex.Message & ex.StackTrace)
                            'generate and display the error message
                            chargeResponse.TransactionId = String.Empty
                            updateStatus(ex.Message, Color.Red, True)
                            Me.Cursor = Cursors.Default
                        End Try
                End Select

                Dim trnsresult As String = String.Empty

                ' Approval is judged only by a non-empty transaction id. Everything else goes to
                ' the decline branch.
                If chargeResponse.TransactionId.Length > 0 Then
                    Dim strErrorMessage As String = String.Empty
                    Dim customerPaymentMethod As String = String.Empty
                    Dim customerName As String = String.Empty
                    ' customerPaymentMethod is the card reference for card charges and the fixed
                    ' text "ECheck" otherwise. It selects the payment type in posting and in the
                    ' TRC letter.
                    If paymentMethod = CommonClasses.Enumerations.PaymentMode.CreditCard Then
                        customerPaymentMethod = customerPaymentRef
                    Else
                        customerPaymentMethod = "ECheck"
                    End If

                    'posting the transactions
                    Select Case transType
                        Case CommonClasses.Enumerations.TransactionTypes.Invoicing
                            customerName = selectedList(i).CustomerRef.FullName.GetValue
                            trnsresult = "Invoice:" & selectedList(i).RefNumber.GetValue & " Status :Approved"
                            ' The receipt needs both the checkbox and a known address. The ten
                            ' fields are: customer, reference, balance, email, company, masked
                            ' number or suffix, mode, transaction type, description and auth code.
                            If chkSendEmailReceipt.Checked = True Then
                                Dim system_to As New List(Of String)
                                If Not String.IsNullOrEmpty(customerEmail) Then
                                    Dim senderdetails(9) As String
                                    senderdetails(0) = selectedList(i).CustomerRef.FullName.GetValue.ToString()
                                    senderdetails(1) = selectedList(i).RefNumber.GetValue.ToString()
                                    ' The balance is formatted with two decimals and group
                                    ' separators, so 1234.5 becomes "1,234.50" in a culture that
                                    ' uses commas.
                                    senderdetails(2) = selectedList(i).BalanceRemaining.GetValue.ToString("N2")
                                    senderdetails(3) = customerEmail
                                    senderdetails(4) = CallBack.companyname
                                    If ePayComponent.TRCValue Then
                                        senderdetails(5) = sale.suffix
                                        senderdetails(6) = CommonClasses.Enumerations.PaymentMode.TRC.ToString
                                    Else
                                        If ePayComponent.PaymentMode = CommonClasses.Enumerations.PaymentMode.CreditCard Then
                                            ' The last four card digits are padded with x to 16
                                            ' characters, so a card ending "5678" shows as
                                            ' "xxxxxxxxxxxx5678". Account numbers pad to 12
                                            ' instead.
                                            senderdetails(5) = ccinfo.CreditCardNo.Substring(ccinfo.CreditCardNo.Length - 4, 4).PadLeft(16, "x"c)
                                            senderdetails(6) = CommonClasses.Enumerations.PaymentMode.CreditCard.ToString
                                        Else
                                            senderdetails(5) = echeck.AccountNumber.Substring(echeck.AccountNumber.Length - 4, 4).PadLeft(12, "x"c)
                                            senderdetails(6) = ePayComponent.PaymentMode.ToString
                                        End If
                                    End If

                                    senderdetails(7) = CommonClasses.Enumerations.TransactionTypes.Invoicing.ToString
                                    senderdetails(8) = invoicedesc
                                    senderdetails(9) = chargeResponse.AuthorizationCode
                                    service_mgr.SendPaymentReceipt(senderdetails)
                                End If

                            End If
                            ' The charged count rises before posting is tried, so an item can be
                            ' counted as both charged and not posted.
                            Invoicecharged = Invoicecharged + 1

                            Dim arAccountName As String = String.Empty
                            If selectedList(i).ARAccountRef IsNot Nothing Then
                                If selectedList(i).ARAccountRef.FullName IsNot Nothing Then
                                    arAccountName = selectedList(i).ARAccountRef.FullName.GetValue
                                End If
                            End If

                            ' With a card, its type is sent as the payment method. Without one,
                            ' the method is parsed from "X " plus CustomerExp, for example "X
                            ' 234".
                            Dim paymentMethodForQbSystem As String = String.Empty
                            If ccinfo Is Nothing Then
                                If CustomerExp IsNot Nothing Then
                                    If CustomerExp.Length > 0 Then
                                        paymentMethodForQbSystem = ValidationProcess.parseAndGetReceivePmtMethod("X " & CustomerExp, 2)
                                    End If
                                End If
                            Else
                                If ccinfo.CardType IsNot Nothing Then
                                    paymentMethodForQbSystem = ccinfo.CardType.ToString
                                End If
                            End If
                            Dim invoiceTnxID As String = selectedList(i).TxnID.GetValue
                            colTransId.Add(CallBack.companyid.ToString)
                            colTransId.Add(CallBack.databasename.ToString)
                            ' Posting gets the first letter of the gateway name with the
                            ' transaction id. On failure, strErrorMessage supplies the reason
                            ' shown in the grid and history.
                            createReceivePayment = erpDataManager.CreateReceivePaymentForTransaction(selectedList(i), colTransId, customerPaymentMethod, paymentComponent.GatewayName.Substring(0, 1), chargeResponse.TransactionId, strErrorMessage, CustomerExp, arAccountName, paymentMethodForQbSystem, isProcessByTRC)

                            ' After posting succeeds, matching grid rows are marked Approved and
                            ' coloured green, with column 7 styled separately.
                            If createReceivePayment Then
                                Dim postedinvoiceno As String = selectedList(i).RefNumber.GetValue

                                Dim invoiceTotalRecordsNo As Integer = invoiceresultdataTable.Rows.Count() - 1
                                For invoice As Integer = 0 To grdResult.RowCount() - 1
                                    If postedinvoiceno = grdResult.Rows(invoice).Cells(2).Value.ToString Then  'Invoice Column

                                        grdResult.Rows(invoice).Cells(CHARGE_RESULT).Value = "Approved"
                                        grdResult.Rows(invoice).Cells("Error Result").Value = String.Empty
                                        grdResult.Rows(invoice).Cells("AVS Result").Value = chargeResponse.AVSResult
                                        If grdResult.Rows(invoice).Cells(CHARGE_RESULT).Value.ToString = "Approved" Then

                                            grdResult.Rows(invoice).DefaultCellStyle.BackColor = Color.LightGreen
                                            grdResult.Rows(invoice).Cells(7).Style.BackColor = Color.LightGreen
                                            grdResult.Refresh()
                                        End If


                                    End If
                                Next
                                ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.QB_Log, "Receive payment updated for invoice # " & postedinvoiceno)

                            Else

                                'Update receive payment could have failed either because Quickbooks is busy or someother process has the
                                'transaction locked.  If the process can't get the lock before the timeout expires, the receive payment
                                'update (or creation in the case of a new transaction) will fail.
                                'Make a note of the error message in the result grid


                                Dim invoicenochece As String = selectedList(i).RefNumber.GetValue

                                ' The gateway approved the charge and only posting failed. The
                                ' grid rows still read "Not Charged", with the posting error and
                                ' the gateway's AVS result.
                                For invoice As Integer = 0 To grdResult.RowCount() - 1
                                    If invoicenochece = grdResult.Rows(invoice).Cells(2).Value.ToString Then  'Invoice Column

                                        grdResult.Rows(invoice).Cells(CHARGE_RESULT).Value = "Not Charged"
                                        grdResult.Rows(invoice).Cells("Error Result").Value = strErrorMessage
                                        grdResult.Rows(invoice).Cells("AVS Result").Value = chargeResponse.AVSResult
                                        grdResult.Rows(invoice).DefaultCellStyle.BackColor = Color.LightSalmon
                                        grdResult.Rows(invoice).Cells(7).Style.BackColor = Color.LightSalmon
                                        grdResult.Rows(invoice).Cells("Expirationstatus").Value = "5"


                                    End If
                                Next
                                ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.QB_Log, "Invoice: " & invoicenochece & ". Status: Not Charged. Reason: " & strErrorMessage)

                            End If
                            ' Whether or not posting succeeded, the transaction id and auth code
                            ' are written to the invoice memo, before the gateway letter is
                            ' appended below.
                            UpdateAuthCodetoInvoiceMemoField(selectedList(i), chargeResponse.TransactionId, chargeResponse.AuthorizationCode)
                        ' Sales receipts are fetched by TxnID and posted in a single call. No
                        ' receipt email is sent and no grid row is updated here.
                        Case CommonClasses.Enumerations.TransactionTypes.SalesReceipt

                            Dim salereceipt As ISalesReceiptRet = erpDataManager.GetSalesReceiptGivenTxnID(selectedList(i).TxnID.GetValue)
                            customerName = salereceipt.CustomerRef.FullName.GetValue
                            trnsresult = "Sales Receipt: " & salereceipt.RefNumber.GetValue() & " Status :Approved"
                            Invoicecharged = Invoicecharged + 1
                            createReceivePayment = erpDataManager.PostAndUpdateSalesReceipt(salereceipt, paymentComponent.GatewayName.Substring(0, 1), chargeResponse.TransactionId, customerPaymentMethod, String.Empty, strErrorMessage, CustomerExp, colTransId, isProcessByTRC)


                    End Select

                    ' The posting outcome chooses the counter and the history line. trnsresult
                    ' stays empty when transType matched neither case.
                    If createReceivePayment = False Then
                        Invoicenotposted = Invoicenotposted + 1
                        processMessage = processMessage & trnsresult & vbCrLf
                        processMessage = processMessage & "Not Posted to QB. (Reason:" & strErrorMessage & ")" & vbCrLf

                    Else
                        Invoiceposted = Invoiceposted + 1
                        processMessage = processMessage & trnsresult & vbCrLf
                        processMessage = processMessage & "Posted successfully to QB." & vbCrLf
                        Me.Update()
                        ' Updating the stored token strings is best effort. Errors are logged and
                        ' change no counters or grid state.
                        Try
                            Dim TRC As String = String.Empty
                            Dim FwdETRC As String = String.Empty
                            Dim PaymentTypeLetter As String = String.Empty
                            Dim fourDigTRC As String = String.Empty
                            ' Builds TRC and FwdETRC from the card or bank data only when no
                            ' stored token was used. In TRC mode the stored prefix and suffix are
                            ' reused.
                            If isProcessByTRC = False Then
                                Select Case paymentMethod
                                    Case CommonClasses.Enumerations.PaymentMode.CreditCard
                                        If Not ccinfo Is Nothing Then
                                            ' Get only two digit year from string
                                            Dim getlenstr = ccinfo.ExpYear.ToString.Length
                                            ' Takes the last two characters of the expiry year.
                                            ' ExpYear must have at least two characters.
                                            Dim FinalYear = ccinfo.ExpYear.ToString.Substring(getlenstr - 2, 2).ToString

                                            ' Create a random character
                                            Dim RandomAlphabet As String = ValidationProcess.RandomString(1, True)
                                            Dim ExpMonth As String = ccinfo.ExpMonth.ToString()

                                            ' pad the month value to two digits
                                            If ExpMonth.Length < 2 Then
                                                ExpMonth = "0" & ExpMonth
                                            End If
                                            ' A month of zero leaves fourDigTRC empty, so TRC
                                            ' holds only the two year digits.
                                            If ExpMonth > 0 Then
                                                ' A random letter is placed between the month's
                                                ' digits. Month 7 gives "07", a letter K gives
                                                ' "0K7", and appending the year's last two digits
                                                ' makes a five-character TRC.
                                                fourDigTRC = ExpMonth.Substring(0, 1).ToString() + RandomAlphabet + ExpMonth.Substring(1, 1).ToString()
                                            End If
                                            ' Create the final value 
                                            TRC = fourDigTRC & FinalYear
                                            ' FwdETRC is a payment-type letter plus the card's
                                            ' last three digits. For a card ending "5678" that
                                            ' gives the letter followed by "678".
                                            PaymentTypeLetter = ValidationProcess.GetPaymentTypeLetter(customerPaymentMethod)
                                            Dim CardOrAcctNmbr As String = ccinfo.CreditCardNo.Trim()
                                            Dim str3DigCardNmbr As String = String.Empty
                                            If CardOrAcctNmbr.Length > 3 Then
                                                'Get only the last three digis of the card number

                                                str3DigCardNmbr = CardOrAcctNmbr.Substring(CardOrAcctNmbr.Length - 3, 3)
                                            End If
                                            FwdETRC = PaymentTypeLetter & str3DigCardNmbr
                                        Else
                                            Dim CardOrAcctNmbr As String = echeck.CheckNumber.Trim()
                                            ' With no card data in card mode, TRC is the fixed
                                            ' "00000" and FwdETRC stays empty.
                                            TRC = "00000"

                                        End If
                                    Case CommonClasses.Enumerations.PaymentMode.ECheck
                                        TRC = String.Empty
                                        ' For ECheck, no TRC is built, and FwdETRC is "E" plus the
                                        ' last three account digits, for example "E321".
                                        FwdETRC = "E" & CustomerExp


                                End Select
                            Else
                                TRC = PrefixTRCValue
                                FwdETRC = TRCSuffix
                            End If
                            If paymentComponent.GatewayName.Length > 0 Then
                                ' The gateway's first letter is appended to the transaction id.
                                ' For example, id "ABC123" with a gateway name starting "e"
                                ' becomes "ABC123e".
                                chargeResponse.TransactionId &= paymentComponent.GatewayName.Chars(0)
                            End If

                            ' Numeric paymentMethod values 1 and 3 send the two-part ETRC string.
                            ' Every other value sends the three-part TRC string.
                            If paymentMethod = 1 Or paymentMethod = 3 Then


                                ' The ETRC text is "transaction id, space, FwdETRC". The same text
                                ' goes to UpdateTRCETRC tagged "ETRC", and the payguard record is
                                ' updated only when TransactionType is known.
                                Dim updatedBy As String = service_mgr.UpdateETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), customerName, chargeResponse.TransactionId + " " + FwdETRC)
                                updatedBy = service_mgr.UpdateTRCETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), customerName, chargeResponse.TransactionId + " " + FwdETRC, "ETRC")

                                If TransactionType <> String.Empty Then
                                    updatedBy = service_mgr.UpdatePayguardTransaction(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), customerName, FwdETRC, TransactionType)
                                End If
                            Else
                                ' The TRC text has three parts, for example "0K729 ABC123e L678".
                                ' It is sent to UpdateTRC and to UpdateTRCETRC tagged "TRC".
                                Dim updatedBy As String = service_mgr.UpdateTRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), customerName, TRC + " " + chargeResponse.TransactionId + " " + FwdETRC)
                                updatedBy = service_mgr.UpdateTRCETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), customerName, TRC + " " + chargeResponse.TransactionId + " " + FwdETRC, "TRC")

                            End If
                        Catch ex As Exception
                            ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.Desktop_Log, ex.Message & ex.StackTrace)
                        End Try
                    End If
                    ' The print line is this invoice's row of the result table. Errors in it are
                    ' ignored, so totalVal and BatchTotal include only lines that rendered.
                    Try
                        Dim PrintBatchRend As String
                        ' One item line is rendered for each approved item, with its fields taken
                        ' by position from the matched result-table row. Declined items never
                        ' reach this block, so they add nothing to the report or totals.
                        PrintBatchRend = ItemTemplate

                        PrintBatchRend = PrintBatchRend.Replace("(" & BatchPrintFields.AUTHCODE.ToString & ")", chargeResponse.AuthorizationCode.ToString())

                        PrintBatchRend = PrintBatchRend.Replace("(" & BatchPrintFields.REFNO.ToString & ")", RegProrow(0)(2).ToString)
                        PrintBatchRend = PrintBatchRend.Replace("(" & BatchPrintFields.TRANSDATE.ToString & ")", RegProrow(0)(4).ToString)
                        ' Amounts are parsed from the table text and formatted with two decimals,
                        ' so "250" prints as "250.00".
                        PrintBatchRend = PrintBatchRend.Replace("(" & BatchPrintFields.AMT.ToString & ")", CDbl(RegProrow(0)(5).ToString).ToString("N2"))
                        PrintBatchRend = PrintBatchRend.Replace("(" & BatchPrintFields.STATUS.ToString & ")", RegProrow(0)(CHARGE_RESULT).ToString)
                        printContent += PrintBatchRend
                        totalVal += CDbl(RegProrow(0)(5).ToString)
                        BatchTotal += CDbl(RegProrow(0)(5).ToString)
                        ' isPrint tells the form that at least one item line was rendered.
                        isPrint = True
                    Catch ex As Exception
                    End Try
                Else
                    ' Every failed charge counts once here. This includes ECheck declines already
                    ' marked above.
                    Declinedtransaction = Declinedtransaction + 1


                    ' A decline marks the current invoice's grid row, when column 1 is set, and
                    ' adds its message. Column 3 holds the customer name and column 2 the invoice
                    ' number.
                    For DeclinedtransResult As Integer = 0 To grdResult.Rows.Count() - 1
                        If cName = grdResult.Rows(DeclinedtransResult).Cells(3).Value.ToString Then
                            If grdResult.Rows(DeclinedtransResult).Cells(1).Value.ToString Then
                                If selectedList(i).RefNumber.GetValue = grdResult.Rows(DeclinedtransResult).Cells(2).Value.ToString Then
                                    grdResult.Rows(DeclinedtransResult).Cells(CHARGE_RESULT).Value = "Declined"
                                    grdResult.Rows(DeclinedtransResult).Cells("Error Result").Value = chargeResponse.ErrorMsg
                                    grdResult.Rows(DeclinedtransResult).Cells("AVS Result").Value = chargeResponse.AVSResult
                                    grdResult.Rows(DeclinedtransResult).Cells("Expirationstatus").Value = "5"
                                    grdResult.Rows(DeclinedtransResult).DefaultCellStyle.BackColor = Color.LightSalmon
                                    processMessage = processMessage & "Invoice:" & selectedList(i).RefNumber.GetValue().ToString & " Status :Declined" & vbCrLf
                                    processMessage = processMessage & "Reason:" & chargeResponse.ErrorMsg & vbCrLf
                                End If
                            End If
                        End If
                    Next
                    ' Repaints the form so the declined rows show before the next item is charged.
                    Me.Update()
                End If

                ' Increment the process bar
                processMessage = processMessage & vbCrLf
                ' The progress bar steps only for items that reached the gateway. Items skipped
                ' for a missing payment method do not advance it.
                pbSearchTransactions.PerformStep()
                processMessage = processMessage & "---------------------------------" & vbCrLf
            End If
        Next
        Dim strFooter As String = String.Empty

        strFooter = FooterTemplate2
        ' The footer total covers only item lines that rendered. For example, lines of 1000 and
        ' 500 print as "1,500.00".
        strFooter = strFooter.Replace("(" & BatchPrintFields.TOTVAL.ToString & ")", totalVal.ToString("N2"))
        printContent += strFooter
        processMessage = processMessage & "---------------------------------" & vbCrLf
        ' Total Transactions is the size of the selection, including items skipped before
        ' charging.
        processMessage = processMessage & "Total Transactions:" & CStr(RecordCount) & vbCrLf

        processMessage = processMessage & "Total Charged: " & CStr(Invoicecharged) & vbCrLf
        processMessage = processMessage & "Total Posted: " & CInt(Invoiceposted) & vbCrLf
        processMessage = processMessage & "Total Declined: " & CInt(Declinedtransaction) & vbCrLf
        processMessage = processMessage & "Total Not Posted: " & CInt(Invoicenotposted) & vbCrLf
        processMessage = processMessage & "---------------------------------" & vbCrLf
        updateStatus("Charging process completed.", Color.Green, True)

        ' Row 1 keeps its S.No of 1; an empty table has no row to touch.
        If invoiceresultdataTable.Rows.Count > 0 Then invoiceresultdataTable.Rows(0)(0) = 1
        ' The grid is rebound to the result table, and an empty table leaves the grid with no data
        ' source.
        grdResult.DataSource = invoiceresultdataTable
        If invoiceresultdataTable.Rows.Count = 0 Then
            grdResult.DataSource = Nothing
        End If
    End Sub

#End Region


End Class
