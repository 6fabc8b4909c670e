' Charges the invoice or sales-receipt rows checked in a batch-sale table through a payment
' component, then posts each approved charge back to the accounting system through QBFC. Rows come
' from the form's invoiceresultdataTable, and results are written to grdResult by matching the
' invoice number in grid column 2. Form-level state builds up across calls: printContent gets a
' header, one item per approved charge and a footer; processMessage gets a text log with totals;
' and the BatchTotal field sums the whole batch. The shared ePayComponent is set up again for each
' row before its Sale call. After an approved charge and a successful posting, a payment token
' built from the response is stored through service_mgr so that later token-mode charges can use
' it.
Imports Interop.QBFC8
Imports BRILAVAN.CommonClasses
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports BRILAVAN.CCApplication.AdminService
Imports BRILAVAN.CommonClasses.Enumerations
Imports BRILAVAN.CCApplication.frmPrintPreview
Imports System.Net

Partial Public Class frmBatchSale
    Inherits System.Windows.Forms.Form

#Region "Functions"

#Region "Charge Validations"

    ''' <summary>
    ''' checkedItems sizes the progress step. isProcessByTRC chooses stored tokens over the ccinfo
    ''' or echeck details. cName names the customer for the print header, the customer lookup and
    ''' the gateway payer id. The caller's customerPaymentRef is replaced in the card and eCheck
    ''' cases. The caller's TRCSuffix is replaced for each row only in token mode; with entered
    ''' details it is sent as the request suffix as given.
    ''' </summary>
    Private Sub ChargingForTransactions(ByVal checkedItems As Integer, _
    ByVal isProcessByTRC As Boolean, _
    ByVal paymentMethod As Enumerations.PaymentMode, _
    ByVal transType As Enumerations.TransactionTypes, _
    ByVal ccinfo As CommonClasses.CreditCardInformation, _
    ByVal echeck As CommonClasses.ECheckInformation, _
    ByVal customFieldValue As String, _
    ByVal customerPaymentRef As String, _
    ByVal isAllRecurringInvoices As Boolean, _
    ByVal TRCSuffix As String, _
    Optional ByVal cName As String = "")

        ' Starts true and is replaced by the posting call of each row's transaction type; the
        ' success test after posting reads the value that call left.
        Dim receivePmtSuccessful As Boolean = True

        Dim selectedTransactions As Integer


        ' Created once for the whole call. Each posted invoice appends the company id and database
        ' name to it before the posting call reads it.
        Dim gatewayTransRefList As New List(Of String)

        ' One request object serves every row. Only the fields set in the branch taken are
        ' refreshed, so any field a branch does not set keeps its value from an earlier row.
        Dim payRequest As PaymentRequest
        Dim paymentresponse As PaymentResponse

        ' Grid-based count; it is replaced by checkedItems before any use.
        selectedTransactions = grdResult.Rows.Count - 1


        Dim ccNumberLastThreeChars As String = String.Empty

        ' With a customer name, the print header template gets this customer's header and the
        ' status line names the customer. A template failure is only logged, so charging still
        ' goes ahead without a header.
        If cName.Length > 0 Then
            Try
                If (cName.Length > 0) Then
                    Dim strheadercontent As String = HeaderTemplate2
                    ' Enum ToString gives the member name, so the text searched for is the literal
                    ' "(CUSTDET)". For example, cName "Main Street Cafe" fills "(CUSTDET)", and
                    ' paymentMethod CreditCard fills "(PMTMETHOD)" with "CreditCard".
                    strheadercontent = strheadercontent.Replace("(" & BatchPrintFields.CUSTDET.ToString() & ")", cName)
                    strheadercontent = strheadercontent.Replace("(" & BatchPrintFields.PMTMETHOD.ToString() & ")", paymentMethod.ToString())
                    printContent += strheadercontent
                End If
            Catch ex As Exception
                ApplicationLog.WriteToLog(LogType.ERROR_LOG, ex.Message + ex.StackTrace)
            End Try
            updateStatus(CHARGING + CHARGE_FOR + cName + DOUBLE_DOTS, Color.Green, True)
        Else
            updateStatus(CHARGING + DOUBLE_DOTS, Color.Green, True)
        End If

        Dim objCust As ICustomerRet
        objCust = Nothing

        Dim customerEmail As String = String.Empty

        Try
            ' The customer record is read once for cName. It feeds both the gateway payer fields
            ' and the receipt email address. Any failure in this block is rethrown to the caller
            ' before any row is charged.
            objCust = erpDataManager.GetCustomerGivenCustomerName(cName)
            ' Only for the GatewayName.Payguard gateway must every payer field below exist on the
            ' customer record. The first missing field sets the search status text and returns
            ' before the process log heading is written or any row is charged, but the print
            ' header already added stays in printContent. A customer that is not found skips these
            ' checks.
            If paymentComponent.GatewayName.ToString = GatewayName.Payguard.ToString Then
                If Not objCust Is Nothing Then
                    If Not objCust.FirstName Is Nothing Then
                        ePayComponent.PayerFirstName = objCust.FirstName.GetValue.ToString
                    Else
                        lblSearchStatus.Text = "Please Ensure in CustomerDetail First Name is provided"
                        Exit Sub
                    End If
                    If Not objCust.LastName Is Nothing Then
                        ePayComponent.PayerLastName = objCust.LastName.GetValue.ToString
                    Else
                        lblSearchStatus.Text = "Please Ensure in CustomerDetail Last Name is provided"
                        Exit Sub
                    End If
                    If Not objCust.MiddleName Is Nothing Then
                        ePayComponent.Payermiddlename = objCust.MiddleName.GetValue.ToString
                    Else
                        lblSearchStatus.Text = "Please Ensure in CustomerDetail Middle Name is provided"
                        Exit Sub
                    End If
                    If Not objCust.BillAddress Is Nothing Then
                        If Not objCust.BillAddress.Addr1 Is Nothing Then
                            ePayComponent.addr1 = objCust.BillAddress.Addr1.GetValue.ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in CustomerDetail Bill Address is provided"
                            Exit Sub
                        End If
                        If Not objCust.BillAddress.Addr2 Is Nothing Then
                            ePayComponent.addr2 = objCust.BillAddress.Addr2.GetValue.ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in CustomerDetail Bill Address is provided"
                            Exit Sub
                        End If

                        If Not objCust.BillAddress.City Is Nothing Then
                            ePayComponent.city = objCust.BillAddress.City.GetValue.ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in Bill Address city is provided"
                            Exit Sub
                        End If

                        If Not objCust.BillAddress.Country Is Nothing Then
                            ePayComponent.country = objCust.BillAddress.Country.GetValue.ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in Bill Address country is provided"
                            Exit Sub
                        End If
                        If Not objCust.BillAddress.PostalCode Is Nothing Then
                            ePayComponent.PayerPostalCode = objCust.BillAddress.PostalCode.GetValue.ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in BillAddress PostalCode is provided"
                            Exit Sub
                        End If
                        If Not objCust.BillAddress.State Is Nothing Then
                            ePayComponent.PayerState = objCust.BillAddress.State.GetValue.ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in BillAddress State is provided"
                            Exit Sub
                        End If
                        If Not objCust.Phone Is Nothing Then
                            ePayComponent.PayerPhone = objCust.Phone.GetValue.ToString
                        Else
                            lblSearchStatus.Text = "Please Ensure in BillAddress Phone is provided"
                            Exit Sub
                        End If
                    End If

                End If
            End If
            ' The email address is read only when the receipt box is checked. Otherwise it stays
            ' empty, and the per-row email settings below treat empty as no receipt.
            If chkSendEmailReceipt.Checked Then
                If Not objCust Is Nothing AndAlso Not objCust.Email Is Nothing Then
                    customerEmail = objCust.Email.GetValue
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

        ' The bar starts at 15 and advances by Step for each row sent to the charge step.
        ' PerformStep stops at Maximum, so rounding in Step cannot push Value past it.
        pbSearchTransactions.Value = 15
        Update()

        ' Adding to Results Log 
        processMessage += "Charge Process History" & vbCrLf
        processMessage += "---------------------------------" & vbCrLf

        ' Counters for the closing summary. canceledCount counts charges whose invoice or sales
        ' receipt was found, updatedCount counts successful postings, declinedCount counts sales
        ' that returned no transaction id, notPostedCount counts rows not posted for any reason,
        ' and totalCount counts rows sent to the charge step.
        Dim updatedCount As Integer = 0
        Dim canceledCount As Integer = 0
        Dim notPostedCount As Integer = 0
        Dim declinedCount As Integer = 0
        Dim totalCount As Integer = 0

        ' Returns without any charge, footer or summary when there is no payment component; the
        ' process log heading written just above remains.
        If ePayComponent Is Nothing Then Exit Sub
        ' The caller's checked count replaces the grid count, so the step matches the rows the
        ' loop is expected to charge.
        selectedTransactions = checkedItems
        ' PaymentMode.CreditCard is the card path. For entered details, missing card or eCheck
        ' data ends the method. The card type, or "ECheck", becomes the payment method text
        ' recorded in the accounting system; in token mode it is left empty. A TRC token is charged
        ' through the card path.
        Select Case paymentMethod
            Case PaymentMode.CreditCard
                If Not isProcessByTRC Then
                    If ccinfo Is Nothing Then Exit Sub
                    customerPaymentRef = ccinfo.CardType
                Else
                    customerPaymentRef = String.Empty
                End If

            Case PaymentMode.eCheck
                If Not isProcessByTRC Then
                    If echeck Is Nothing Then Exit Sub
                    customerPaymentRef = "ECheck"
                Else
                    customerPaymentRef = String.Empty
                End If
            Case PaymentMode.TRC

                paymentMethod = PaymentMode.CreditCard
        End Select
        ' Step is an integer property, so the Double quotient is rounded: 4 rows give 25, and 3
        ' rows give 33 (100 / 3 = 33.33). The zero case is guarded because 100 / 0 is an infinite
        ' Double that cannot convert to Integer.
        If selectedTransactions > 0 Then
            pbSearchTransactions.Step = 100 / selectedTransactions
        Else
            pbSearchTransactions.Step = 0
        End If

        ' Only amounts of rows whose print item was built are added, so declined and failed rows
        ' are left out of this customer's footer total.
        Dim BatchTotal As Double = 0
            ' Walks the data table, not the grid. Rows whose "Select" value is true are processed
            ' in table order, and each result goes to every grid row whose column 2 matches that
            ' invoice number.
            For counter = 0 To invoiceresultdataTable.Rows.Count - 1
                Dim IsSelected As Object = invoiceresultdataTable.Rows(counter).Item("Select")
                If (IsSelected = True) Then
                    Dim invNumber As String = invoiceresultdataTable.Rows(counter).Item("Invoice Number").ToString
                    Dim txnID As String = invoiceresultdataTable.Rows(counter).Item("TxnID").ToString
                    ' The AMOUNT column is converted from its string form to Double under the
                    ' current culture.
                    Dim invoiceAmount As Double = invoiceresultdataTable.Rows(counter).Item(AMOUNT).ToString
                    Dim Description As String = invoiceresultdataTable.Rows(counter).Item("Description").ToString
                    Dim TRCvalue As Object = invoiceresultdataTable.Rows(counter).Item("TRCValue")
                    Dim PayGuard As Object = invoiceresultdataTable.Rows(counter).Item("PayGuard")
                    Dim MissingPayMethod As String = String.Empty
                    ' A row whose payment method is not set up in the accounting system is never
                    ' sent to the gateway. The grid shows MissingPayMethod in the error text, the
                    ' row counts as not posted, and it is left out of totalCount and the progress
                    ' step.
                    If IsPaymentMethodNotExixt(ccinfo, PayGuard, MissingPayMethod) Then
                        For m = 0 To grdResult.RowCount - 1
                            ' Every grid row with a matching invoice number is marked, and
                            ' notPostedCount grows once for each such grid row.
                            If invNumber = grdResult.Rows(m).Cells(2).Value.ToString Then
                                grdResult.Rows(m).Cells(CHARGE_RESULT).Value = "Not Charged"
                                grdResult.Rows(m).Cells("Error Result").Value = "Payment method ' " & MissingPayMethod & " ' does not exist in your QuickBooks"
                                grdResult.Rows(m).DefaultCellStyle.BackColor = Color.LightSalmon
                                grdResult.Rows(m).Cells("Expirationstatus").Value = "5"
                                processMessage += "Invoice:" & invNumber & "Not Charged" & vbCrLf
                                processMessage += "Reason:Payment method ' " & MissingPayMethod & " ' does not exist in your QuickBooks" & vbCrLf
                                notPostedCount += 1
                            End If
                        Next
                    Else

                        ' In token mode, each row's stored token decides the mode: three or more
                        ' space-separated parts mean a card token, and fewer mean an eCheck token.
                        ' This matches how tokens are written after an approved charge below: a
                        ' card token is expiry text, transaction id and suffix, and an eCheck
                        ' token is transaction id and suffix.
                        If isProcessByTRC Then
                            If TRCvalue.Split(" ").Length > 2 Then
                                paymentMethod = PaymentMode.CreditCard
                            Else
                                paymentMethod = PaymentMode.eCheck
                            End If
                        End If

                        totalCount += 1

                        Dim lastCcNumThreeChar As String = String.Empty

                        updateStatus("Charging for invoice :" & invNumber, Color.Green, True)
                        Select Case paymentMethod

                            Case PaymentMode.CreditCard
                                ' ePayComponent is shared by all rows, so each field this row
                                ' needs is assigned again. Any field this row does not set keeps
                                ' its value from an earlier row.
                                ePayComponent.PaymentMode = PaymentMode.CreditCard
                                Select Case isProcessByTRC

                                    Case False
                                        ' Keeps the last three digits for the posted payment
                                        ' record; a number ending 1234 gives "234". A number of
                                        ' three digits or fewer leaves it empty.
                                        If ccinfo.CreditCardNo.Length > 3 Then
                                            lastCcNumThreeChar = ccinfo.CreditCardNo.Substring(ccinfo.CreditCardNo.Length - 3, 3)
                                        End If
                                        ePayComponent.CreditCardNumber = ccinfo.CreditCardNo
                                        ePayComponent.PayerID = cName
                                        ePayComponent.CardHolderName = ccinfo.CardHolderName.ToString.Trim
                                        ePayComponent.ExpMonth = ccinfo.ExpMonth.ToString
                                        ePayComponent.ExpYear = ccinfo.ExpYear.ToString
                                        ePayComponent.CreditCardVerificationNumber = ccinfo.CardVerificationCode.ToString
                                        ePayComponent.PayerPostalCode = ccinfo.CustZipCode.ToString
                                        ePayComponent.PayerStreet1 = ccinfo.CustAddress.ToString

                                        ' The card type text from ccinfo is mapped to the
                                        ' gateway's own code. One named gateway uses getcardtype
                                        ' with its own key, and all others use cardtype.
                                        If paymentComponent.GatewayName = "IPCommerce" Then
                                            ePayComponent.IPcommerceCardType = getcardtype(ccinfo.CardType.ToString, "IPCOMMERCE")
                                        Else
                                            ePayComponent.CreditCardType = cardtype(ccinfo.CardType.ToString)
                                        End If

                                        ' When the reader control holds swiped track data, it is
                                        ' sent with the card and the sale is marked card-present.
                                        ' Keyed entries do not touch either property.
                                        If Not GetccdatAvb1.GetSwipeData = String.Empty Then

                                            ePayComponent.SwipedData = GetccdatAvb1.GetSwipeData
                                            ePayComponent.CardPresent = True
                                        End If


                                        payRequest.Currency = Enumerations.CurrencyCodeTypes.USD
                                    Case True
                                        If isProcessByTRC Then
                                            Dim CustomerForGivenTxn As String
                                            TRCvalue = invoiceresultdataTable.Rows(counter).Item("TRCValue")
                                            CustomerForGivenTxn = invoiceresultdataTable.Rows(counter).Item("customer").ToString
                                            ' The stored token is checked against this row's
                                            ' customer only when default token data exists.
                                            ' FetchCardDataToken runs for the row's customer
                                            ' first, and then
                                            ' IsValidPayGuardForCustomerInBatchSale compares the
                                            ' token with dtcarddatatoken and
                                            ' dtcarddatatokendefault. A failed check returns from
                                            ' the whole method: rows already charged keep their
                                            ' results, and no footer or summary is written.
                                            If dtcarddatatokendefault.Rows.Count > 0 Then
                                                FetchCardDataToken(CustomerForGivenTxn)
                                                If ValidationProcess.IsValidPayGuardForCustomerInBatchSale(dtcarddatatoken, TRCvalue, dtcarddatatokendefault) = False Then
                                                    updateStatus("Please check the payguard. Wrong payguard for this customer...", Color.Red, True)
                                                    Exit Sub
                                                End If
                                            End If
                                            ' For a three-part card token, part 0 becomes
                                            ' PrefixTRCValue, part 1 becomes the token sent to the
                                            ' gateway, and part 2 becomes TRCSuffix. For a
                                            ' two-part token there is no prefix: part 0 is the
                                            ' token and part 1 the suffix. TRCvalue is overwritten
                                            ' last because both other parts are read from it
                                            ' first.
                                            If TRCvalue.Split(" ").Length > 2 Then
                                                PrefixTRCValue = ValidationProcess.GetParsedTRCValue(TRCvalue, paymentComponent.GatewayName, 0)
                                                TRCSuffix = ValidationProcess.GetParsedTRCValue(TRCvalue, paymentComponent.GatewayName, 2)
                                                TRCvalue = ValidationProcess.GetParsedTRCValue(TRCvalue, paymentComponent.GatewayName, 1)
                                            Else
                                                PrefixTRCValue = String.Empty
                                                TRCSuffix = ValidationProcess.GetParsedTRCValue(TRCvalue, paymentComponent.GatewayName, 1)
                                                TRCvalue = ValidationProcess.GetParsedTRCValue(TRCvalue, paymentComponent.GatewayName, 0)
                                            End If
                                            ' Flags a token charge on the component; the receipt
                                            ' email below reads this flag to send the token suffix
                                            ' instead of masked digits.
                                            ePayComponent.TRCValue = isProcessByTRC
                                            ePayComponent.TRC = TRCvalue
                                            ' The token suffix takes the place of the last card
                                            ' digits in the posted payment record.
                                            lastCcNumThreeChar = TRCSuffix
                                        End If
                                End Select
                                ' Receipt email is requested only when the box is checked and an
                                ' address was found. Both fields are reset otherwise, because
                                ' ePayComponent would keep them from the previous row.
                                If chkSendEmailReceipt.Checked Then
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

                                ePayComponent.InvoiceNumber = invNumber
                                ePayComponent.Description = Description

                                payRequest.Amount = invoiceAmount
                                payRequest.SaleTaxAmount = "1.00"
                                Dim dtTransactionID As New DataTable
                                ' Builds a short reference for payRequest.TransactionId from two
                                ' characters each of the company name, customer name, cardholder
                                ' name and card number, followed by "CD". For example, companyname
                                ' "Acme", cName "Main Street Cafe", cardholder "ABCDEF" and a card
                                ' ending 1234 give "Ac" + "Ma" + "DE" + "23" + "CD" =
                                ' "AcMaDE23CD".
                                Dim conactTransID As String
                                If CompanyName IsNot Nothing Then
                                    conactTransID = CallBack.companyname.Substring(0, 2).ToString()
                                End If
                                If cName IsNot Nothing Then
                                    conactTransID += cName.Substring(0, Math.Min(2, cName.Length)).ToString()
                                End If
                                If Not isProcessByTRC Then
                                    If ccinfo.CardHolderName IsNot Nothing Then
                                        ' Takes the two characters before the last one: for
                                        ' "ABCDEF", Substring(3, 2) is "DE". A name of exactly two
                                        ' characters contributes its first character.
                                        If ccinfo.CardHolderName.Length > 2 Then
                                            conactTransID += ccinfo.CardHolderName.Substring(ccinfo.CardHolderName.Length - 3, 2).ToString()
                                        Else
                                            conactTransID += ccinfo.CardHolderName.Substring(ccinfo.CardHolderName.Length - 2, 1).ToString()
                                        End If
                                    End If
                                    If ccinfo.CreditCardNo IsNot Nothing Then
                                        conactTransID += ccinfo.CreditCardNo.Substring(ccinfo.CreditCardNo.Length - 3, 2).ToString()
                                    End If

                                    If conactTransID IsNot Nothing Then
                                        conactTransID += "CD"

                                    End If
                                Else
                                    ' In token mode the reference comes from customFieldValue
                                    ' instead: the two characters starting five from the end, then
                                    ' "CD". For "XY12345" that is Substring(2, 2) = "12", giving
                                    ' "12CD".
                                    If customFieldValue IsNot Nothing AndAlso customFieldValue IsNot Nothing Then
                                        conactTransID = customFieldValue.Substring(customFieldValue.Length - 5, 2).ToString()
                                        conactTransID += "CD"
                                    End If
                                End If
                                ' For one named gateway that has a running sequence number, the
                                ' number is appended: "12CD" and "0007" give "12CD0007". Other
                                ' gateways get the reference alone.
                                If paymentComponent.GatewayName = "IPCommerce" And String.IsNullOrEmpty(paymentComponent.RunningSequenceNumber) = False Then
                                    payRequest.TransactionId = conactTransID + paymentComponent.RunningSequenceNumber.ToString()
                                Else
                                    payRequest.TransactionId = conactTransID
                                End If
                                ' The company id, database name and customer name go with every
                                ' card request. Prefix and suffix are sent as empty text rather
                                ' than Nothing.
                                payRequest.companyid = CallBack.companyid.ToString()
                                payRequest.dbName = CallBack.databasename.ToString()
                                payRequest.customername = cName
                                If PrefixTRCValue IsNot Nothing Then
                                    payRequest.prefix = PrefixTRCValue
                                Else
                                    payRequest.prefix = String.Empty
                                End If
                                If TRCSuffix IsNot Nothing Then
                                    payRequest.suffix = TRCSuffix
                                Else
                                    payRequest.suffix = String.Empty
                                End If
                                ' TRCindex is passed only when it is set; otherwise
                                ' TRCUpdationindex keeps whatever payRequest already held.
                                If TRCindex IsNot Nothing Then
                                    payRequest.TRCUpdationindex = TRCindex
                                End If
                                ' Sale receives the request together with erpDataManager. A
                                ' failure is logged, and the empty TransactionId sends this row to
                                ' the declined branch below, so one failed sale does not stop the
                                ' batch.
                                Try
                                    ApplicationLog.WriteToLog("Payment sale started (Creditcard - Individual - 3184)")
                                    paymentresponse = ePayComponent.Sale(payRequest, erpDataManager)
                                    ApplicationLog.WriteToLog("Payment sale completed (Creditcard - Individual - 3186)")
                                Catch wex As Net.WebException
                                    ApplicationLog.WriteToLog("Web Exception on payment sale (Creditcard - Individual - 3208)")
                                    ApplicationLog.WriteToLog(LogType.ERROR_LOG, wex.Message & wex.StackTrace)
                                    paymentresponse.TransactionId = String.Empty
                                    Me.Cursor = Cursors.Default
                                Catch ex As Exception
                                    ApplicationLog.WriteToLog("Exception on payment sale (Creditcard - Individual - 3212)")
                                    ApplicationLog.WriteToLog(LogType.ERROR_LOG, ex.Message & ex.StackTrace)
                                    paymentresponse.TransactionId = String.Empty
                                    Me.Cursor = Cursors.Default
                                End Try

                            Case PaymentMode.eCheck
                                ePayComponent.PaymentMode = PaymentMode.eCheck
                                ePayComponent.InvoiceNumber = invNumber
                                ' eCheck sales always carry this fixed description, not the row's
                                ' Description column.
                                ePayComponent.Description = "Batch process transaction."

                                'Updating Payer ID in Screen.
                                ePayComponent.PayerID = cName

                                Select Case isProcessByTRC
                                    Case False
                                        ' Routing and account numbers are trimmed before sending.
                                        ' The account's last three digits are kept for the posted
                                        ' payment; "000123456" gives "456".
                                        ePayComponent.BARoutingNumber = echeck.BankRoutingNo.Trim
                                        ePayComponent.BankAccountNumber = echeck.AccountNumber.Trim
                                        If ePayComponent.BankAccountNumber.Length > 3 Then
                                            lastCcNumThreeChar = ePayComponent.BankAccountNumber.Substring(ePayComponent.BankAccountNumber.Length - 3, 3)
                                        End If
                                        ' RecordType comes from echeck.TransType, which is also
                                        ' passed to UpdatePayguardTransaction after an approved
                                        ' charge.
                                        ePayComponent.RecordType = echeck.TransType
                                        ePayComponent.SSN = echeck.SocialSecurityNo.Trim
                                        ePayComponent.DLNumber = echeck.LicenseNumber.Trim
                                        ePayComponent.DLState = echeck.LicenseState.Trim
                                        If echeck.CheckNumber IsNot Nothing Then
                                            ePayComponent.CheckNumber = echeck.CheckNumber.Trim
                                        End If

                                    Case True
                                        If isProcessByTRC Then
                                            Dim CustomerForGivenTxn As String
                                            TRCvalue = invoiceresultdataTable.Rows(counter).Item("TRCValue")
                                            CustomerForGivenTxn = invoiceresultdataTable.Rows(counter).Item("customer").ToString
                                            If dtcarddatatokendefault.Rows.Count > 0 Then
                                                FetchCardDataToken(CustomerForGivenTxn)
                                                If ValidationProcess.IsValidPayGuardForCustomerInBatchSale(dtcarddatatoken, TRCvalue, dtcarddatatokendefault) = False Then
                                                    updateStatus("Please check the payguard. Wrong payguard for this customer...", Color.Red, True)
                                                    Exit Sub
                                                End If
                                            End If
                                            ' eCheck tokens have no prefix: part 0 is the token
                                            ' and part 1 the suffix, and both are read before
                                            ' TRCvalue is overwritten.
                                            PrefixTRCValue = String.Empty
                                            TRCSuffix = ValidationProcess.GetParsedTRCValue(TRCvalue, paymentComponent.GatewayName, 1)
                                            TRCvalue = ValidationProcess.GetParsedTRCValue(TRCvalue, paymentComponent.GatewayName, 0)
                                            ePayComponent.TRCValue = isProcessByTRC
                                            ePayComponent.TRC = TRCvalue
                                            lastCcNumThreeChar = TRCSuffix
                                        End If


                                End Select

                                If chkSendEmailReceipt.Checked Then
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
                                payRequest.Amount = invoiceAmount
                                payRequest.Currency = Enumerations.CurrencyCodeTypes.USD

                                ' Same pattern as the card reference, using routing and account
                                ' digits. Companyname "Acme", cName "Main Street Cafe", routing
                                ' "123456789" and account "000123456" give "Ac" + "Ma" + "78" +
                                ' "45" + "CD" = "AcMa7845CD".
                                Dim contactCDID As String
                                If CompanyName IsNot Nothing Then
                                    contactCDID = CallBack.companyname.Substring(0, 2).ToString()
                                End If


                                If cName IsNot Nothing Then
                                    contactCDID += cName.Substring(0, Math.Min(2, cName.Length)).ToString()
                                End If


                                If Not isProcessByTRC Then
                                    If echeck.BankRoutingNo IsNot Nothing Then
                                        If echeck.BankRoutingNo.Length > 2 Then
                                            contactCDID += echeck.BankRoutingNo.Substring(echeck.BankRoutingNo.Length - 3, 2).ToString()
                                        Else
                                            contactCDID += echeck.BankRoutingNo.Substring(echeck.BankRoutingNo.Length - 2, 1).ToString()
                                        End If
                                    End If

                                    If echeck.AccountNumber IsNot Nothing Then
                                        contactCDID += echeck.AccountNumber.Substring(echeck.AccountNumber.Length - 3, 2).ToString()
                                    End If
                                    If contactCDID IsNot Nothing Then
                                        contactCDID += "CD"
                                    End If
                                Else
                                    ' Token mode takes two characters from customFieldValue, as in
                                    ' the card path; "CD" is appended whether or not
                                    ' customFieldValue is set.
                                    If customFieldValue IsNot Nothing Then
                                        contactCDID = customFieldValue.Substring(customFieldValue.Length - 5, 2).ToString()
                                    End If
                                    contactCDID += "CD"
                                End If

                                If paymentComponent.GatewayName = "IPCommerce" And String.IsNullOrEmpty(paymentComponent.RunningSequenceNumber) = False Then
                                    payRequest.TransactionId = contactCDID + paymentComponent.RunningSequenceNumber.ToString()
                                Else
                                    payRequest.TransactionId = contactCDID
                                End If
                                payRequest.companyid = CallBack.companyid.ToString()
                                payRequest.dbName = CallBack.databasename.ToString()
                                payRequest.customername = cName

                                If PrefixTRCValue IsNot Nothing Then
                                    payRequest.prefix = PrefixTRCValue
                                Else
                                    payRequest.prefix = String.Empty
                                End If
                                If TRCSuffix IsNot Nothing Then
                                    payRequest.suffix = TRCSuffix
                                Else
                                    payRequest.suffix = String.Empty
                                End If
                                If TRCindex IsNot Nothing Then
                                    payRequest.TRCUpdationindex = TRCindex
                                End If
                                Try
                                    ApplicationLog.WriteToLog("Payment sale started (ECheck - Individual - 3360)")
                                    paymentresponse = ePayComponent.Sale(payRequest, erpDataManager)
                                    ApplicationLog.WriteToLog("Payment sale completed (ECheck - Individual - 3362)")
                                    ' Only the eCheck path checks for a Declined result right
                                    ' after Sale. Matching rows are marked Not Charged with the
                                    ' gateway's error message and AVS result, and the row then
                                    ' still goes through the transaction id test below.
                                    If paymentresponse.ChargeResult = Enumerations.ChargeResult.Declined Then
                                        For m = 0 To grdResult.RowCount - 1
                                            If invNumber = grdResult.Rows(m).Cells(2).Value.ToString Then
                                                grdResult.Rows(m).Cells(CHARGE_RESULT).Value = "Not Charged"
                                                grdResult.Rows(m).Cells("Error Result").Value = paymentresponse.ErrorMsg
                                                grdResult.Rows(m).DefaultCellStyle.BackColor = Color.LightSalmon
                                                grdResult.Rows(m).Cells("Expirationstatus").Value = "5"
                                                grdResult.Rows(m).Cells("AVS Result").Value = paymentresponse.AVSResult
                                                processMessage += "Invoice:" & invNumber & "Not Charged" & vbCrLf
                                                processMessage += "Reason:" & paymentresponse.ErrorMsg & vbCrLf
                                                notPostedCount += 1
                                            End If
                                        Next
                                    End If

                                Catch wex As Net.WebException
                                    ApplicationLog.WriteToLog("Web Exception on payment sale (ECheck - Individual - 3386)")
                                    ApplicationLog.WriteToLog(LogType.ERROR_LOG, wex.Message & wex.StackTrace)
                                    paymentresponse.TransactionId = String.Empty
                                    ' Unlike the card path, eCheck failures also show the
                                    ' exception message in the status line.
                                    updateStatus(wex.Message, Color.Red, True)
                                    Me.Cursor = Cursors.Default
                                Catch ex As Exception
                                    ApplicationLog.WriteToLog("Exception on payment sale (ECheck - Individual - 3392)")
                                    ApplicationLog.WriteToLog(LogType.ERROR_LOG, ex.Message & ex.StackTrace)
                                    paymentresponse.TransactionId = String.Empty
                                    updateStatus(ex.Message, Color.Red, True)
                                    Me.Cursor = Cursors.Default
                                End Try
                        End Select

                        Dim receiptDetails As String = String.Empty

                        ' A non-empty transaction id is the only test for an approved sale. An
                        ' empty one, including one set by the exception handlers above, leads to
                        ' the declined branch.
                        If paymentresponse.TransactionId.Length > 0 Then

                            Dim rowCountCC = 0
                            Dim receiptRefNo As String = String.Empty

                            Dim paymentModeText As String = String.Empty
                            Dim custName As String = String.Empty

                            ' Card rows post the card type text (empty in token mode); all other
                            ' rows post "ECheck".
                            If paymentMethod = PaymentMode.CreditCard Then
                                paymentModeText = customerPaymentRef
                            Else
                                paymentModeText = "ECheck"
                            End If

                            ' Invoices and sales receipts post differently: an invoice gets a
                            ' receive-payment record linked to it, and a sales receipt is updated
                            ' in place. Any other transaction type posts nothing and is judged by
                            ' receivePmtSuccessful as it already stands.
                            Select Case transType
                                Case TransactionTypes.Invoice

                                    ' The invoice is read again by its TxnID, so the receipt and
                                    ' the posting use the record as stored. If it is not found,
                                    ' this row sends no email, posts nothing and updates no grid
                                    ' cell.
                                    Dim invoiceRet As IInvoiceRet = erpDataManager.GetINvoiceForGivenTxnID(txnID)
                                    If Not invoiceRet Is Nothing Then

                                        If chkSendEmailReceipt.Checked = True Then
                                            If Not String.IsNullOrEmpty(customerEmail) Then

                                                Dim emaildetails As New List(Of String)
                                                ' SendPaymentReceipt reads these ten entries by
                                                ' position. Card numbers are masked to the last four
                                                ' digits and left-padded with "x" to 16 characters,
                                                ' e.g. "xxxxxxxxxxxx1234"; account numbers are
                                                ' padded to 12. A token charge sends the token
                                                ' suffix and the TRC label instead. entries(9)
                                                ' stays Nothing when there is no authorization code.
                                                Dim entries(9) As String
                                                ' entries(2) is the balance before this payment is
                                                ' posted, formatted with "N2"; 1234.5 becomes
                                                ' "1,234.50" under an English culture.
                                                entries(0) = invoiceRet.CustomerRef.FullName.GetValue().ToString()
                                                entries(1) = invoiceRet.RefNumber.GetValue().ToString()
                                                entries(2) = invoiceRet.BalanceRemaining.GetValue().ToString("N2")
                                                entries(3) = customerEmail
                                                entries(4) = CallBack.companyname
                                                If ePayComponent.TRCValue = True Then
                                                    entries(5) = payRequest.suffix
                                                    entries(6) = PaymentMode.TRC.ToString
                                                Else
                                                    If ePayComponent.PaymentMode = Enumerations.PaymentMode.CreditCard Then
                                                        entries(5) = ccinfo.CreditCardNo.Substring(ccinfo.CreditCardNo.Length - 4, 4).PadLeft(16, "x")

                                                        entries(6) = PaymentMode.CreditCard.ToString
                                                    Else
                                                        entries(5) = echeck.AccountNumber.Substring(echeck.AccountNumber.Length - 4, 4).PadLeft(12, "x")
                                                        entries(6) = ePayComponent.PaymentMode.ToString

                                                    End If
                                                End If
                                                entries(7) = Enumerations.TransactionTypes.Payment.ToString
                                                entries(8) = Description
                                                If paymentresponse.AuthorizationCode Is Nothing Then
                                                Else
                                                    entries(9) = paymentresponse.AuthorizationCode
                                                End If
                                                ' The receipt is sent before the payment is posted,
                                                ' so it goes out even if posting then fails.
                                                service_mgr.SendPaymentReceipt(entries)
                                            End If
                                        End If


                                        ' The customer name from the invoice replaces cName in
                                        ' payRequest. The token updates below are stored under
                                        ' this name.
                                        custName = invoiceRet.CustomerRef.FullName.GetValue()
                                        payRequest.customername = custName
                                        receiptDetails = "Invoice:" + invoiceRet.RefNumber.GetValue() + " Status :" + "Approved"
                                        ' Counted as charged here, before posting, so "Total
                                        ' Charged" includes charges that later fail to post.
                                        canceledCount += 1

                                        ' The receivables account name is optional and passed as
                                        ' empty text when the invoice has none.
                                        Dim arAccRef As String = String.Empty
                                        If Not invoiceRet.ARAccountRef Is Nothing Then
                                            If Not invoiceRet.ARAccountRef.FullName Is Nothing Then
                                                arAccRef = invoiceRet.ARAccountRef.FullName.GetValue()
                                            End If
                                        End If
                                        ' With ccinfo, its card type is passed as is. Without
                                        ' ccinfo, the type is taken from
                                        ' parseAndGetReceivePmtMethod on "X " plus the saved
                                        ' digits or suffix, with argument 2; a suffix "V123" is
                                        ' parsed as "X V123". No saved digits leaves the type
                                        ' empty.
                                        Dim ccType As String = String.Empty
                                        If ccinfo Is Nothing Then
                                            If Not lastCcNumThreeChar Is Nothing Then
                                                If lastCcNumThreeChar.Length > 0 Then
                                                    ccType = ValidationProcess.parseAndGetReceivePmtMethod("X " & lastCcNumThreeChar, 2)
                                                End If
                                            End If

                                        Else
                                            If Not ccinfo.CardType Is Nothing Then
                                                ccType = ccinfo.CardType.ToString
                                            End If

                                        End If
                                        gatewayTransRefList.Add(CallBack.companyid.ToString())
                                        gatewayTransRefList.Add(CallBack.databasename.ToString())

                                        ' The posting call gets the gateway name's first letter,
                                        ' the gateway transaction id, the last digits or token
                                        ' suffix, the receivables account, the card type and the
                                        ' token-mode flag. Its Boolean result decides the grid
                                        ' colours, log text and counters below.
                                        receivePmtSuccessful = erpDataManager.CreateReceivePaymentForTransaction(invoiceRet, gatewayTransRefList, paymentModeText, paymentComponent.GatewayName.Substring(0, 1).ToString, _
                                                                      paymentresponse.TransactionId, _
                                                                          receiptRefNo, lastCcNumThreeChar, arAccRef, ccType, _
                                                                          isProcessByTRC)

                                        ' Every grid row matching the invoice's reference number
                                        ' turns Approved and green. rowCountCC keeps the index of
                                        ' the last match for the print item below.
                                        If receivePmtSuccessful Then
                                            Dim refNumber = invoiceRet.RefNumber.GetValue()
                                            Dim ii = grdResult.RowCount - 1
                                            For l = 0 To ii
                                                If refNumber = grdResult.Rows(l).Cells(2).Value.ToString Then
                                                    grdResult.Rows(l).Cells(CHARGE_RESULT).Value = "Approved"
                                                    grdResult.Rows(l).Cells("Error Result").Value = String.Empty
                                                    grdResult.Rows(l).Cells("AVS Result").Value = paymentresponse.AVSResult
                                                    rowCountCC = l

                                                    If grdResult.Rows(l).Cells(CHARGE_RESULT).Value.ToString = "Approved" Then
                                                        grdResult.Rows(l).DefaultCellStyle.BackColor = Color.LightGreen
                                                        grdResult.Rows(l).Cells(7).Style.BackColor = Color.LightGreen
                                                    End If
                                                    grdResult.Refresh()
                                                End If
                                            Next

                                            ApplicationLog.WriteToLog(LogType.INFO_LOG, "Receive payment updated for invoice # " + refNumber)

                                        Else
                                            ' On a posting failure, matching rows show Not Charged
                                            ' in salmon, with the gateway error and AVS result,
                                            ' and receiptRefNo is logged as the reason.
                                            Dim ii = grdResult.Rows.Count - 1
                                            For l = 0 To ii

                                                If invoiceRet.RefNumber.GetValue() = grdResult.Rows(l).Cells(2).Value.ToString Then
                                                    grdResult.Rows(l).Cells(CHARGE_RESULT).Value = "Not Charged"
                                                    grdResult.Rows(l).Cells("Error Result").Value = paymentresponse.ErrorMsg
                                                    grdResult.Rows(l).Cells("AVS Result").Value = paymentresponse.AVSResult
                                                    grdResult.Rows(l).Cells("Expirationstatus").Value = "5"

                                                    grdResult.Rows(l).DefaultCellStyle.BackColor = Color.LightSalmon
                                                    grdResult.Rows(l).Cells(7).Style.BackColor = Color.LightSalmon
                                                    processMessage += "Invoice:" & invoiceRet.RefNumber.GetValue() & "Not Charged" & vbCrLf
                                                    processMessage += "Reason:" & receiptRefNo & vbCrLf
                                                End If
                                            Next

                                            Dim receivePmtFailDetails = "Invoice: " + invoiceRet.RefNumber.GetValue().ToString() + ". Status: Not Charged." + _
                                                " Reason: " + receiptRefNo
                                            ApplicationLog.WriteToLog(LogType.INFO_LOG, receivePmtFailDetails)
                                        End If

                                        ' The transaction id and authorization code are written to
                                        ' the invoice memo whether or not posting succeeded.
                                        UpdateAuthCodetoInvoiceMemoField(invoiceRet, paymentresponse.TransactionId, paymentresponse.AuthorizationCode)
                                    End If
                                ' Sales receipts are fetched by TxnID and posted in place. This
                                ' path sends no receipt email and does not recolour the grid.
                                Case TransactionTypes.SalesReceipt
                                    Dim salesReceiptRet As ISalesReceiptRet

                                    salesReceiptRet = erpDataManager.GetSalesReceiptGivenTxnID(txnID)
                                    custName = salesReceiptRet.CustomerRef.FullName.GetValue()
                                    receiptDetails = "Sales Receipt: " + salesReceiptRet.RefNumber.GetValue() + " Status :" + "Approved"
                                    canceledCount += 1

                                    receivePmtSuccessful = erpDataManager.PostAndUpdateSalesReceipt(salesReceiptRet, paymentComponent.GatewayName.Substring(0, 1).ToString, _
                                          paymentresponse.TransactionId, paymentModeText, String.Empty, _
                                          receiptRefNo, lastCcNumThreeChar, gatewayTransRefList, isProcessByTRC)

                            End Select


                            ' A posting failure adds to notPostedCount and logs receiptRefNo as
                            ' the reason. A success adds to updatedCount and then stores a payment
                            ' token for later charges.
                            If Not receivePmtSuccessful Then
                                notPostedCount += 1
                                processMessage = processMessage & receiptDetails + vbCrLf + "Not Posted to QB. (Reason:" + receiptRefNo + ")"
                            Else
                                updatedCount += 1
                                processMessage = processMessage & receiptDetails + vbCrLf + "Posted successfully to QB."
                                Update()
                                ' Token storage failures are only logged; the row stays counted as
                                ' posted.
                                Try
                                    Dim trcText As String = String.Empty
                                    Dim trcForDisplayingInQB As String = String.Empty
                                    Dim ccnumOrECNum As String = String.Empty
                                    Dim payGuardLetter As String = String.Empty
                                    Dim FullExpirtyDate As String
                                    ' With entered details a new token is composed here. In token
                                    ' mode the parts parsed from the stored token are reused:
                                    ' FullExpirtyDate holds the prefix and trcText the suffix.
                                    If Not isProcessByTRC Then
                                        Select Case paymentMethod
                                            Case PaymentMode.CreditCard
                                                'get the expiration date for credit card
                                                If Not ccinfo Is Nothing Then
                                                    Dim expiryYear As String
                                                    Dim expiryMonth As String
                                                    Dim lengthofExpyear As String
                                                    Dim RandomString As String
                                                    Dim MonthYear As String
                                                    Dim finalMonthYear As String
                                                    Dim ExpireDate As String
                                                    ' The expiry is stored as the first month digit, one
                                                    ' character from ValidationProcess.RandomString, the
                                                    ' second month digit, then a two-digit year. Month 3
                                                    ' and year 2027 give "03" and "27", so the result is
                                                    ' "0R327" for a random character R.
                                                    lengthofExpyear = ccinfo.ExpYear.ToString().Length
                                                    expiryYear = ccinfo.ExpYear.ToString.Substring(lengthofExpyear - 2, 2).ToString
                                                    RandomString = ValidationProcess.RandomString(1, True)
                                                    ExpireDate = ccinfo.ExpMonth.ToString()
                                                    If ExpireDate.Length < 2 Then
                                                        ExpireDate = "0" & ExpireDate
                                                    End If
                                                    expiryMonth = ExpireDate

                                                    If CDbl(expiryMonth) > 0 Then
                                                        MonthYear = expiryMonth.Substring(0, 1).ToString() & RandomString & expiryMonth.Substring(1, 1).ToString()
                                                    End If

                                                    FullExpirtyDate = MonthYear + expiryYear
                                                    ' trcText is the letter GetPaymentTypeLetter returns
                                                    ' for the card type text, followed by the last three
                                                    ' card digits; letter L and a card ending 1234 give
                                                    ' "L234".
                                                    payGuardLetter = ValidationProcess.GetPaymentTypeLetter(paymentModeText)
                                                    Dim creditCardNumber As String = ccinfo.CreditCardNo.Trim()
                                                    If creditCardNumber.Length > 3 Then
                                                        ccnumOrECNum = creditCardNumber.Substring(creditCardNumber.Length - 3, 3)
                                                    End If

                                                    trcText = payGuardLetter & ccnumOrECNum
                                                Else
                                                    ccnumOrECNum = echeck.CheckNumber.Trim()
                                                    FullExpirtyDate = "00000"
                                                End If
                                            ' eCheck tokens have no expiry part. trcText is "E"
                                            ' plus the last three account digits, for example
                                            ' "E456".
                                            Case PaymentMode.eCheck
                                                FullExpirtyDate = String.Empty
                                                trcText = "E" & lastCcNumThreeChar
                                        End Select
                                    Else
                                        FullExpirtyDate = PrefixTRCValue
                                        trcText = TRCSuffix
                                    End If
                                    ' The gateway name's first character is appended to the
                                    ' transaction id before it is stored: id "ABC" with a gateway
                                    ' name starting "P" becomes "ABCP". The posting calls above
                                    ' received the id without it.
                                    If paymentComponent.GatewayName.Length > 0 Then
                                        paymentresponse.TransactionId += paymentComponent.GatewayName.Chars(0)
                                    End If
                                    ' eCheck and ACH payments store an ETRC token; all others
                                    ' store a TRC token. New tokens are written only when the
                                    ' form's process-by-token box is unchecked, so a charge made
                                    ' with a stored token writes no new token.
                                    ' Both stores get the token with its suffix (trcText), as the other routines write it.
                                    If (paymentMethod = PaymentMode.eCheck) Or (paymentMethod = PaymentMode.ACH) Then
                                        If chkProcessByTRC.Checked = False Then
                                            ' The stored eCheck token is the transaction id, a
                                            ' space and trcText, for example "ABCP E456". It has
                                            ' two parts, so the Split test at the top of the loop
                                            ' reads it as an eCheck token.
                                            Dim updateResult As String = service_mgr.UpdateETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), custName, paymentresponse.TransactionId & " " & trcText)
                                            updateResult = service_mgr.UpdateTRCETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), custName, paymentresponse.TransactionId & " " & trcText, "ETRC")
                                        End If
                                        ' Runs for every posted eCheck or ACH row, in token mode
                                        ' too, and its result replaces receivePmtSuccessful.
                                        receivePmtSuccessful = service_mgr.UpdatePayguardTransaction(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), custName, trcText, echeck.TransType)

                                    Else
                                        If chkProcessByTRC.Checked = False Then
                                            ' The stored card token is expiry text, transaction id
                                            ' and trcText separated by spaces, for example "0R327
                                            ' ABCP L234". It has three parts, so the Split test
                                            ' reads it as a card token, and parts 0, 1 and 2
                                            ' become prefix, token and suffix.
                                            Dim updateResult As String = service_mgr.UpdateTRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), custName, FullExpirtyDate & " " & paymentresponse.TransactionId & " " & trcText)
                                            updateResult = service_mgr.UpdateTRCETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), custName, FullExpirtyDate & " " & paymentresponse.TransactionId & " " & trcText, "TRC")
                                        End If
                                    End If

                                Catch ex As Exception
                                    ApplicationLog.WriteToLog(LogType.ERROR_LOG, ex.Message & ex.StackTrace)
                                End Try

                            End If

                            ' The summary line is built from grid columns 2, 4, 5 and the charge result of row
                            ' rowCountCC. A missing authorization code or cell makes this throw;
                            ' the error is logged and the row is left out of the summary.
                            Try

                                ' Each placeholder, such as "(AUTHCODE)", is replaced with this
                                ' row's value. The amount cell is parsed with CDbl and reformatted
                                ' with "N2", so "1500" prints as "1,500.00" under an English
                                ' culture. isPrint is set once any item has been added.
                                Dim ItemContent As String = ItemTemplate
                                ItemContent = ItemContent.Replace("(" & BatchPrintFields.AUTHCODE.ToString() & ")", paymentresponse.AuthorizationCode.ToString())
                                ItemContent = ItemContent.Replace("(" & BatchPrintFields.REFNO.ToString() & ")", grdResult.Rows(rowCountCC).Cells(2).Value.ToString())
                                ItemContent = ItemContent.Replace("(" & BatchPrintFields.TRANSDATE.ToString() & ")", grdResult.Rows(rowCountCC).Cells(4).Value.ToString())
                                ItemContent = ItemContent.Replace("(" & BatchPrintFields.AMT.ToString().ToString() & ")", CDbl(grdResult.Rows(rowCountCC).Cells(5).Value.ToString()).ToString("N2"))
                                ItemContent = ItemContent.Replace("(" & BatchPrintFields.STATUS.ToString() & ")", grdResult.Rows(rowCountCC).Cells(CHARGE_RESULT).Value.ToString())
                                printContent += ItemContent
                                ' The local total is this customer's footer; the field is the whole batch's.
                                BatchTotal = BatchTotal + invoiceAmount
                                Me.BatchTotal += invoiceAmount
                                isPrint = True
                            Catch ex As Exception
                                ApplicationLog.WriteToLog(LogType.ERROR_LOG, ex.Message & ex.StackTrace)
                            End Try

                        Else
                            ' An empty transaction id counts as declined, and also as not posted
                            ' once per matching grid row. The row is coloured salmon, but its
                            ' Expirationstatus cell is not changed here.
                            declinedCount += 1

                            For i = 0 To grdResult.Rows.Count - 1
                                If invNumber = grdResult.Rows(i).Cells(2).Value.ToString Then
                                    grdResult.Rows(i).Cells(CHARGE_RESULT).Value = "Declined"
                                    grdResult.Rows(i).Cells("Error Result").Value = paymentresponse.ErrorMsg

                                    grdResult.Rows(i).Cells("AVS Result").Value = paymentresponse.AVSResult

                                    grdResult.Rows(i).DefaultCellStyle.BackColor = Color.LightSalmon
                                    processMessage += "Invoice:" & invNumber & "Not Charged" & vbCrLf
                                    processMessage += "Reason:" & paymentresponse.ErrorMsg & vbCrLf
                                    notPostedCount += 1
                                End If
                            Next
                            Update()
                        End If
                        processMessage += vbCrLf

                        ' The progress bar advances once for each row that reached the charge
                        ' step, whatever its outcome.
                        pbSearchTransactions.PerformStep()

                        ' Adding to Results Log 
                        processMessage += "---------------------------------" & vbCrLf
                    End If
                End If
            Next
        ' The footer closes this call's print section with TOTVAL set to the local BatchTotal;
        ' approved amounts 100 and 250.5 print as "350.50".
        Dim footercontent As String = String.Empty
        footercontent = FooterTemplate2
        footercontent = footercontent.Replace("(" & BatchPrintFields.TOTVAL.ToString() & ")", BatchTotal.ToString("N2"))
        printContent += footercontent

        ' The summary is appended after every row has been handled. For one approved and posted
        ' card invoice and one declined one, it reads Total Transactions 2, Charged 1, Posted 1,
        ' Declined 1 and Not Posted 1.
        processMessage += "---------------------------------" & vbCrLf
        processMessage += "Total Transactions:" & totalCount & vbCrLf
        processMessage += "Total Charged: " & canceledCount & vbCrLf
        processMessage += "Total Posted: " & updatedCount & vbCrLf
        processMessage += "Total Declined: " & declinedCount & vbCrLf
        processMessage += "Total Not Posted: " & notPostedCount & vbCrLf
        processMessage += "---------------------------------" & vbCrLf
        updateStatus("Charging process completed.", Color.Green, True)

        ' Row 1 keeps its S.No of 1; an empty table has no row to touch.
        If invoiceresultdataTable.Rows.Count > 0 Then invoiceresultdataTable.Rows(0)(0) = 1
        ' Rebinding shows the table's current rows; with no rows left, the grid is unbound
        ' instead.
        grdResult.DataSource = invoiceresultdataTable

        If invoiceresultdataTable.Rows.Count = 0 Then
            grdResult.DataSource = Nothing
        End If

    End Sub

#End Region


#End Region

End Class
