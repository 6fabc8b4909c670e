' Runs the refund side of the refund form. ChargeCreditAmount sends one refund for each selected
' memo row in checkSelection through _iPayment.Refund and marks each row with its result. It
' records each successful refund through erpDataManager and then queues RemoveSuccessRecord to
' clear the batch. Payer details come from creditCardInfo and echeck, or, when isProcessByTRC is
' set, from customerFieldValue with the TRC prefix and suffix. The other handlers switch the input
' panels, drive the card reader timer, check card fields and keep the tab and check-all controls
' in step. paymentRequest, paymentReponse and checkSelection are form-level state shared across
' these methods.
Imports System.Net
Imports BRILAVAN.CommonClasses
Partial Public Class frmRefund
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refunds every row in checkSelection in order and returns False only when an exception ends
    ''' the batch early. A declined row is marked on screen and does not change the return value.
    ''' </summary>
    Private Function ChargeCreditAmount(ByVal paymentMethod As Enumerations.PaymentMode) As Boolean

        ' Returned on the early exits, before anything is sent: the payment method is missing, or
        ' the TRC option has not been tested. Those exits therefore report True.
        Dim _flag As Boolean = True
        ' Set to False only in the two Catch blocks, which return at once.
        Dim successFlag As Boolean = True
        Dim successCnt As Integer = 0
        Dim _customer As Interop.QBFC8.ICustomerRet
        Dim custEmail As String = String.Empty
        Dim failcnt As Integer = 0



        ' The history is rebuilt for each batch. Every later line appends to it with "&=" or "+=".
        ClearProcessHistry()
        Me.Cursor = Cursors.WaitCursor
        Dim cardverificationcode As String = String.Empty
        Dim suffix As String = String.Empty
        ' The message reads suffix as the check leaves it. Every selected row is marked failed
        ' with "F", and the method returns before any request is sent.
        If (IsPaymentMethodNotExixt(suffix) = True) Then
            For cntr As Integer = 0 To checkSelection.Count() - 1

                checkSelection.Item(cntr).SubItems(4).Text = "Payment method ' " + suffix + " ' does not exist in your QuickBooks"
                checkSelection.Item(cntr).BackColor = Color.LightSalmon
                checkSelection.Item(cntr).SubItems(6).Text = "F"
                failcnt += 1
                ProcessHistry += "Failed" & vbCrLf
                Update()
            Next
            Me.Cursor = Cursors.Default
            Return _flag
        End If

        Try
            ' The customer's email is looked up once, before the loop. If the lookup fails, the
            ' error is only logged and custEmail stays empty, so no receipt goes out for any row.
            If (chkSendEmailReceipt.Checked = True) Then
                _customer = erpDataManager.GetCustomerGivenCustomerName(cmbCustomerJob.Text.ToString())
                If _customer IsNot Nothing Then
                    If _customer.Email IsNot Nothing Then

                        custEmail = _customer.Email.GetValue
                    End If
                End If


            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
        End Try

        ' With TRC, a suffix starting with "E" or a Check payment stops the whole batch with a
        ' message. Any other TRC payment is forced to CreditCard, so the CreditCard branch below
        ' builds the request.
        If isProcessByTRC = True Then
            If Not String.IsNullOrEmpty(TRCValueSuffix) Then
                If TRCValueSuffix.Substring(0, 1).ToString.Equals("E") = True Then
                    ValidationProcess.ShowInfoMsg("This option is not tested with test account. Please contact USAePay. Refer Mail - From: Sam Example [mailto:sam@mail.example], Sent: Saturday, March 06, 2010 12:22 AM")
                    Me.Cursor = Cursors.Default
                    Return _flag
                End If
                If paymentMethod = Enumerations.PaymentMode.Check Then
                    ValidationProcess.ShowInfoMsg("ACH This option is not tested with test account. Please contact USAePay. Refer Mail - From: Sam Example [mailto:sam@mail.example], Sent: Saturday, March 06, 2010 12:22 AM")
                    Me.Cursor = Cursors.Default
                    Return _flag
                End If
                paymentMethod = Enumerations.PaymentMode.CreditCard
            End If

        End If

        ' Only CreditCard and ECheck fill _iPayment here. Check fills nothing and goes on with
        ' whatever _iPayment already holds.
        Select Case paymentMethod

            Case Enumerations.PaymentMode.Check

                Exit Select


            Case Enumerations.PaymentMode.CreditCard
                _iPayment.PaymentMode = Enumerations.PaymentMode.CreditCard

                _iPayment.PayerID = cmbCustomerJob.Text.ToString

                paymentRequest.Currency = Enumerations.CurrencyCodeTypes.USDollar

                Select Case isProcessByTRC
                    ' Case 0 is manual entry, where the payer fields come from creditCardInfo.
                    ' Case 1 or True sends customerFieldValue as the TRC with the prefix and
                    ' suffix on paymentRequest.
                    Case 0
                        _iPayment.TRCValue = isProcessByTRC

                        _iPayment.CardHolderName = creditCardInfo.CardHolderName
                        _iPayment.CreditCardNumber = creditCardInfo.CreditCardNo
                        ' The card type reaches IPCommerce as the sale forms hand it on.
                        If paymentComponent.GatewayName = "IPCommerce" Then _iPayment.IPcommerceCardType = frmBatchSale.getcardtype(creditCardInfo.CardType, "IPCOMMERCE")

                        _iPayment.ExpMonth = creditCardInfo.ExpMonth


                        _iPayment.CreditCardVerificationNumber = creditCardInfo.CardVerificationCode

                        ' A four-digit year is cut to its last two digits, so "2027" becomes "27".
                        ' Any other length is passed unchanged.
                        If creditCardInfo.ExpYear.Length = 4 Then
                            _iPayment.ExpYear = creditCardInfo.ExpYear.Substring(2, 2)
                        Else

                            _iPayment.ExpYear = creditCardInfo.ExpYear
                        End If

                        _iPayment.PayerPostalCode = creditCardInfo.CustZipCode

                        _iPayment.PayerStreet1 = creditCardInfo.CustAddress
                        ' Swipe data from the card panel marks the card as present and travels
                        ' with the typed fields.
                        If Not GetccdatAvb1.GetSwipeData = String.Empty Then

                            _iPayment.SwipedData = GetccdatAvb1.GetSwipeData
                            _iPayment.CardPresent = True
                        End If
                        Exit Select
                    Case 1, True
                        _iPayment.TRCValue = isProcessByTRC
                        _iPayment.TRC = customerFieldValue

                        paymentRequest.prefix = TRCPRefixValue
                        paymentRequest.suffix = TRCValueSuffix
                        cardverificationcode = TRCValueSuffix

                        Exit Select
                End Select

            Case Enumerations.PaymentMode.ECheck
                _iPayment.PaymentMode = Enumerations.PaymentMode.ECheck

                _iPayment.PayerID = cmbCustomerJob.Text

                paymentRequest.Currency = Enumerations.CurrencyCodeTypes.USDollar
                Select Case isProcessByTRC
                    Case 0

                        ' Bank fields are trimmed so stray spaces from the entry panel do not
                        ' reach the request.
                        _iPayment.BARoutingNumber = echeck.BankRoutingNo.Trim
                        _iPayment.BankAccountNumber = echeck.AccountNumber.Trim
                        _iPayment.Description = ""

                        _iPayment.SSN = echeck.SocialSecurityNo.Trim
                        _iPayment.DLNumber = echeck.LicenseNumber.Trim
                        _iPayment.DLState = echeck.LicenseState.Trim
                        Exit Select

                    Case 1, True
                        _iPayment.TRCValue = isProcessByTRC
                        _iPayment.TRC = customerFieldValue
                        paymentRequest.prefix = TRCPRefixValue
                        paymentRequest.suffix = TRCValueSuffix
                        cardverificationcode = TRCValueSuffix
                        Exit Select
                End Select

        End Select

        ProcessHistry &= "Total Selected Transactions : " & checkSelection.Count & vbCrLf

        ' Company, database and customer are the same for every row, so they are set once. Amount,
        ' memo and transaction code are set again on each pass.
        paymentRequest.companyid = CallBack.companyid.ToString()
        paymentRequest.dbName = CallBack.databasename.ToString
        paymentRequest.customername = cmbCustomerJob.Text
        Dim LOGICALLOOPCOUNTER As Integer
        For LOGICALLOOPCOUNTER = 0 To checkSelection.Count - 1

            ' Row columns used here: Text is the memo number, 2 the amount, 4 the result message,
            ' 5 the AVS result, 6 the description and then the P/F status, 7 the memo transaction
            ' ID, and 8 is passed on to RefundCreditCardAdd.
            creditMemoRef = checkSelection.Item(LOGICALLOOPCOUNTER).Text.ToString
            _iPayment.InvoiceNumber = checkSelection.Item(LOGICALLOOPCOUNTER).Text.ToString()

            ' Column 6 is read as the description before the result loop overwrites it with "P" or
            ' "F".
            _iPayment.Description = checkSelection.Item(LOGICALLOOPCOUNTER).SubItems(6).Text


            ' A non-numeric amount throws here, outside the inner Try, and the outer Catch ends
            ' the batch.
            paymentRequest.Amount = Convert.ToDecimal(checkSelection.Item(LOGICALLOOPCOUNTER).SubItems(2).Text)

            ' The void transaction code is looked up from the selected customer item, so nothing
            ' selected makes this throw into the outer Catch.
            paymentRequest.TransactionCodeforvoid = getTranscationCode(cmbCustomerJob.SelectedItem.ToString)
            Try
                ProcessHistry &= checkSelection.Item(LOGICALLOOPCOUNTER).Text.ToString() & ":"
                Try

                    ' This setting is process-wide. It is set again before each call so that TLS
                    ' 1.0, 1.1 and 1.2 are all allowed for the gateway request.
                    System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                    paymentReponse = _iPayment.Refund(paymentRequest, erpDataManager)
                Catch ex As Exception
                    ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
                    SetErrorValue(ex)
                    successFlag = False
                    Me.Cursor = Cursors.Default
                    Return successFlag
                End Try

                ' A non-empty TransactionId is what counts as success. With an empty one, the row
                ' shows ErrorMsg instead.
                If paymentReponse.TransactionId <> String.Empty Then
                    If chkSendEmailReceipt.Checked = True Then
                        If Not String.IsNullOrEmpty(custEmail) Then
                            ' Upper bound 9 gives ten slots, 0 to 9, in the order the receipt
                            ' sender reads them.
                            Dim Receiptdata(9) As String
                            Receiptdata(0) = Me.cmbCustomerJob.Text
                            Receiptdata(1) = checkSelection.Item(LOGICALLOOPCOUNTER).Text.ToString() 'Memo  number
                            Receiptdata(2) = checkSelection.Item(LOGICALLOOPCOUNTER).SubItems(2).Text 'Amount
                            Receiptdata(3) = custEmail 'customer Email
                            Receiptdata(4) = CallBack.companyname
                            ' PayGuard receipts show the suffix. Card receipts keep the last four
                            ' digits padded to 16 with "x", so a number ending 1234 shows as
                            ' xxxxxxxxxxxx1234.
                            If chkPayGuard.Checked = True Then
                                Receiptdata(5) = paymentRequest.suffix
                                Receiptdata(6) = Enumerations.PaymentMode.PayGuard.ToString

                            ElseIf paymentMethod = Enumerations.PaymentMode.CreditCard Then
                                Receiptdata(5) = creditCardInfo.CreditCardNo.Substring(creditCardInfo.CreditCardNo.Length - 4, 4).PadLeft(16, "x") 'Credit Card Number

                                Receiptdata(6) = Enumerations.PaymentMode.CreditCard.ToString
                            Else
                                ' Account numbers keep the last four digits padded to 12, so
                                ' "987654321" shows as "xxxxxxxx4321".
                                Receiptdata(5) = echeck.AccountNumber.Substring(echeck.AccountNumber.Length - 4, 4).PadLeft(12, "x") 'Bank account Number

                                Receiptdata(6) = Enumerations.PaymentMode.ECheck.ToString


                            End If
                            Receiptdata(7) = Enumerations.TransactionTypes.Refund.ToString  'Transactiontype'
                            Receiptdata(8) = checkSelection.Item(LOGICALLOOPCOUNTER).SubItems(6).Text

                            Receiptdata(9) = paymentReponse.AuthorizationCode

                            _servicemanager.SendPaymentReceipt(Receiptdata)


                        End If

                    End If

                    checkSelection(LOGICALLOOPCOUNTER).SubItems(4).Text = paymentReponse.ChargeResult.ToString
                    checkSelection(LOGICALLOOPCOUNTER).BackColor = Color.LightGreen

                    ' RefundCreditCardAdd reads column 7 as the memo's transaction ID; the "P" that
                    ' RemoveSuccessRecord looks for goes into column 6.
                    RefundCreditCardAdd(LOGICALLOOPCOUNTER, paymentReponse.AuthorizationCode)

                    ' "P" here is the marker RemoveSuccessRecord uses to drop the row from the
                    ' list.
                    checkSelection(LOGICALLOOPCOUNTER).SubItems(6).Text = "P"
                    checkSelection(LOGICALLOOPCOUNTER).SubItems(5).Text = paymentReponse.AVSResult
                    successCnt += 1
                    ProcessHistry &= "Success" & vbCrLf
                    Update()

                Else
                    checkSelection(LOGICALLOOPCOUNTER).SubItems(4).Text = paymentReponse.ErrorMsg.ToString
                    checkSelection(LOGICALLOOPCOUNTER).BackColor = Color.LightSalmon
                    checkSelection(LOGICALLOOPCOUNTER).SubItems(6).Text = "F"
                    checkSelection(LOGICALLOOPCOUNTER).SubItems(5).Text = paymentReponse.AVSResult
                    failcnt += 1
                    ProcessHistry &= "Failed" & vbCrLf
                    Update()
                End If
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message() & ex.StackTrace)
                SetErrorValue(ex)
                successFlag = False
                Me.Cursor = Cursors.Default
                Return successFlag
            End Try

        Next

        ' The PayGuard box is cleared and the counters are reset after every finished batch, so
        ' the next batch starts from zero.
        chkPayGuard.Checked = False
        ProcessHistry &= "Success count: " & successCnt & ", Failiure Count: " & failcnt & vbCrLf

        successCnt = 0
        failcnt = 0
        ' The button stays disabled until RemoveSuccessRecord finishes and turns it back on.
        btnRefund.Enabled = False

        Update()


        ' BeginInvoke queues the removal to run after this method returns, so the coloured results
        ' are drawn first.
        BeginInvoke(New RemoveRefundeditemDelegate(AddressOf RemoveSuccessRecord))
        If (lvVoidResult.Items.Count <= 0) Then
            chkVoidChkAll.Checked = False
        End If

        Me.Cursor = Cursors.Default
        Return successFlag

    End Function

    ''' <summary>
    ''' Writes the authorization code onto the credit memo with the given transaction ID. A failure
    ''' is logged and shown in lblStatus but not rethrown, so the refund row stays marked as
    ''' successful.
    ''' </summary>
    Private Sub UpdateAuthorizationCode(ByVal txnID As String, ByVal authcode As String, ByVal customerName As String)
        Try
            erpDataManager.UpdateCreditMemoDetail(txnID, authcode, customerName)

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
            Me.lblStatus.Text = Status & ex.Message
        End Try
    End Sub


    ''' <summary>
    ''' Records a finished refund as a credit card refund on the memo named in column 7. The gateway
    ''' transaction ID gets the gateway name's first letter appended, so "12345" with a gateway name
    ''' starting "X" becomes "12345X". The authorization code is written only if that add succeeds.
    ''' </summary>
    Private Sub RefundCreditCardAdd(ByVal itemIndex As Integer, ByVal authCode As String)
        Dim last4DigitCrdt As String
        Try


            If Not creditCardInfo Is Nothing Then
                If creditCardInfo.CreditCardNo <> String.Empty Then
                    If creditCardInfo.CreditCardNo.Length > 3 Then

                        ' Only the last three digits are kept, so "...1234" gives "234". Numbers
                        ' of three digits or fewer leave last4DigitCrdt unset.
                        last4DigitCrdt = creditCardInfo.CreditCardNo.Substring(creditCardInfo.CreditCardNo.Length - 3, 3)
                    End If
                End If
            End If
            If isProcessByTRC = True Then
                Dim paymentMethod As String = String.Empty
                If TRCValueSuffix IsNot Nothing Then
                    If TRCValueSuffix.Length > 0 Then
                        ' "X " is put in front of the suffix before parsing. The result is used as
                        ' the payment method name, and it stays empty when there is no suffix.
                        paymentMethod = ValidationProcess.parseAndGetReceivePmtMethod("X " & TRCValueSuffix, 2)
                    End If
                End If

                ' The first character of the suffix takes the card type initial's argument, and
                ' characters 1 to 3 take the last-digits argument. A suffix shorter than four
                ' characters throws and ends in the Catch below.
                If (erpDataManager.RefundCreditCardAdd(cmbCustomerJob.Text.ToString, paymentMethod, checkSelection.Item(itemIndex).SubItems(7).Text, paymentReponse.TransactionId + paymentComponent.GatewayName.Substring(0, 1), checkSelection.Item(itemIndex).SubItems(2).Text, TRCValueSuffix.Substring(1, 3), TRCValueSuffix.Substring(0, 1), checkSelection.Item(itemIndex).SubItems(8).Text)) Then
                    UpdateAuthorizationCode(checkSelection.Item(itemIndex).SubItems(7).Text, authCode, cmbCustomerJob.Text.ToString)
                End If

            Else
                ' Without TRC, the card type and its first letter come from creditCardInfo.
                If (erpDataManager.RefundCreditCardAdd(cmbCustomerJob.Text.ToString, creditCardInfo.CardType, checkSelection.Item(itemIndex).SubItems(7).Text, paymentReponse.TransactionId + paymentComponent.GatewayName.Substring(0, 1), checkSelection.Item(itemIndex).SubItems(2).Text, last4DigitCrdt, creditCardInfo.CardType.Substring(0, 1), checkSelection.Item(itemIndex).SubItems(8).Text)) Then
                    UpdateAuthorizationCode(checkSelection.Item(itemIndex).SubItems(7).Text, authCode, cmbCustomerJob.Text.ToString)
                End If

            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
            Me.lblStatus.Text = Status & ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Runs through BeginInvoke after a batch. It waits five seconds so the marked results stay on
    ''' screen, then drops refunded rows and moves the others to the end of lvRefundResult,
    ''' unchecked.
    ''' </summary>
    Private Sub RemoveSuccessRecord()
        System.Threading.Thread.Sleep(5000)
        Try
            ' Each pass reads position 0 rather than the loop index. This works because each pass
            ' takes that row out of the selection, either by removing it or by re-adding it
            ' unchecked.
            For index As Integer = 0 To checkSelection.Count() - 1
                Dim itemObj As ListViewItem
                itemObj = checkSelection(0)
                If itemObj.SubItems(6).Text = "P" Then
                    lvRefundResult.Items.Remove(itemObj)
                Else
                    checkSelection(0).Remove()
                    lvRefundResult.Items.Insert(lvRefundResult.Items.Count(), itemObj)
                    lvRefundResult.Items(lvRefundResult.Items.Count() - 1).Checked = False
                    lvRefundResult.EnsureVisible(lvRefundResult.Items.Count() - 1)


                End If
            Next

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
            ValidationProcess.ShowErrMsg(ex.Message)
        End Try
        lvRefundResult.Update()
        ' The selection is discarded here, so each batch must gather checkSelection again before
        ' ChargeCreditAmount is called.
        checkSelection = Nothing
        btnRefund.Enabled = True
        Update()
    End Sub

    ''' <summary>
    ''' Shows the exception in the status label and clears the memo reference label.
    ''' </summary>
    Private Sub SetErrorValue(ByVal ex As Exception)
        Me.lblStatus.Text = Status & ":" & ex.Message
        Me.lblCreditMemoRef.Text = String.Empty
    End Sub
    ''' <summary>
    ''' True advances the progress bar by one step. False hides the bar and turns the search and
    ''' select-all controls back on.
    ''' </summary>
    Private Sub DisplayPrgStatus(ByVal flag As Boolean)
        If flag Then
            Me.pgBarResult.PerformStep()
        Else
            Me.pgBarResult.Visible = flag
            Me.btnSearch.Enabled = Not flag
            Me.chkSelectAll.Enabled = Not flag
        End If
    End Sub


    Private Sub tbRefund_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbRefund.GotFocus
        SetVisibilityToUCs(False, False, False)

    End Sub
    Private Sub tbRefund_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles tbRefund.Selected
        Dim isEnabled As Boolean = True

        ' Tab 0 is the refund tab, which shows the email and PayGuard options and enables the
        ' filter groups. Tab 1 hides those options and disables the filters.
        Select Case e.TabPageIndex
            Case 0
                chkSendEmailReceipt.Visible = True
                isEnabled = True
                chkPayGuard.Visible = True
                btnMultiplePayguard.Visible = True
                lblTRCHelp.Visible = True
                lblPayguard.Visible = True

            Case 1
                chkSendEmailReceipt.Visible = False
                isEnabled = False
                chkPayGuard.Visible = False
                btnMultiplePayguard.Visible = False
                lblTRCHelp.Visible = False
                lblPayguard.Visible = False

        End Select
        ' The leading "&" makes the first letter of the tab's title the button's access key.
        btnRefund.Text = "&" & e.TabPage.Text
        gbCustomerJob.Enabled = isEnabled
        gbDateRange.Enabled = isEnabled
        gbNumberRange.Enabled = isEnabled
        lblStatus.ForeColor = Drawing.Color.Green
        lblStatus.Visible = False
        lblCreditMemoRef.Text = String.Empty
        Application.DoEvents()


    End Sub

    ''' <summary>
    ''' flagVoid is cleared while every void row is set to the box's state, so
    ''' lvVoidResult_ItemCheck does no work for those bulk changes. It is then set back.
    ''' </summary>
    Private Sub chkVoidChkAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVoidChkAll.Click
        If (lvVoidResult.Items.Count <= 0) Then
            chkVoidChkAll.Checked = False
        End If
        If flagVoid Then
            flagVoid = False
            For idx As Integer = 0 To lvVoidResult.Items.Count - 1
                lvVoidResult.Items(idx).Checked = chkVoidChkAll.Checked
            Next
        End If
        flagVoid = True
    End Sub 'chkVoidChkAll_Click

    Private Sub lvVoidResult_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvVoidResult.ItemCheck
        Dim checkedValues As ListView.CheckedListViewItemCollection
        Dim intChk As Short = 0
        ' Does work only when flagVoid is set, so single clicks by the user are handled and the
        ' bulk changes from chkVoidChkAll_Click are skipped.
        If (flagVoid) Then
            lvVoidResult.Update()
            checkedValues = New ListView.CheckedListViewItemCollection(lvVoidResult)
            intChk = IIf(e.NewValue = CheckState.Checked, 1, -1)
        End If
        checkedValues = Nothing

    End Sub 'lvVoidResult_ItemCheck


    ''' <summary>
    ''' Toggles the card entry panel. Opening it starts the reader timer at one-second ticks, and
    ''' closing it stops the timer and hides every panel.
    ''' </summary>
    Private Sub lnkSwipeCCReader_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSwipeCCReader.LinkClicked
        If Not GetccdatAvb1.Visible Then
            tmrCCTimer.Enabled = True
            tmrCCTimer.Interval = 1000
            lnkSwipeCCReader.Text = SWIPECCDATA_OUT
            SetVisibilityToUCs(False, True, False)
            ' An empty payment type falls back to the first entry in the list.
            If (GetccdatAvb1.cmbPayMethod.Text.Length <= 0) Then
                GetccdatAvb1.cmbPayMethod.SelectedIndex = 0
            End If
            ' The typed number is read before the box is cleared. If there was one, focus moves on
            ' to the CVC box.
            Dim cardnumber As String = GetccdatAvb1.txtCreditCardNumber.Text
            GetccdatAvb1.txtCreditCardNumber.Focus()
            GetccdatAvb1.txtCreditCardNumber.Text = Nothing

            If (cardnumber.Length > 0) Then

                GetccdatAvb1.txtCVCCode.Focus()

            Else
                GetccdatAvb1.txtCreditCardNumber.Focus()

            End If

        Else
            tmrCCTimer.Enabled = False
            tmrCCTimer.Interval = 1
            SetVisibilityToUCs(False, False, False)
            lnkSwipeCCReader.Text = SWIPECCDATA_IN

        End If
        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Fills the card panel from the saved card of the selected customer, or resets it to blanks
    ''' with the current month and year when no card is found.
    ''' </summary>
    Private Function AssignCustomerCreditCardInfo()
        Dim payerBOject As Interop.QBFC8.ICustomerRet = Nothing
        Dim customerCredit As CreditCardInformation = Nothing

        If cmbCustomerJob.Items.Count > 0 Then
            customerCredit = GetCreditCardInfoFromList(cmbCustomerJob.SelectedIndex)

        End If


        If customerCredit IsNot Nothing Then
            Me.GetccdatAvb1.txtCreditCardNumber.Focus()


            If customerCredit.CreditCardNo.Length >= 13 Then
                Me.GetccdatAvb1.txtCreditCardNumber.Text = String.Empty

                ' The saved number goes in through CCNO while the visible text box is cleared.
                Me.GetccdatAvb1.CCNO = customerCredit.CreditCardNo

            Else
                Me.GetccdatAvb1.txtCreditCardNumber.Text = String.Empty


                Me.GetccdatAvb1.CCNO = customerCredit.CreditCardNo
            End If

            Me.GetccdatAvb1.txtCardHolderName.Text = customerCredit.CardHolderName
            Me.GetccdatAvb1.txtAddress.Text = customerCredit.CustAddress
            Me.GetccdatAvb1.txtZip.Text = customerCredit.CustZipCode
            Me.GetccdatAvb1.nudExpMonth.Text = customerCredit.ExpMonth
            Me.GetccdatAvb1.nudExpYear.Text = customerCredit.ExpYear
            Me.GetccdatAvb1.cmbPayMethod.Text = customerCredit.CardType
            Me.GetccdatAvb1.txtCVCCode.Focus()
        Else
            Me.GetccdatAvb1.txtCreditCardNumber.Text = String.Empty
            Me.GetccdatAvb1.txtCardHolderName.Text = String.Empty
            Me.GetccdatAvb1.txtAddress.Text = String.Empty
            Me.GetccdatAvb1.txtZip.Text = String.Empty
            Me.GetccdatAvb1.nudExpMonth.Text = DateTime.Now.Month
            Me.GetccdatAvb1.nudExpYear.Text = DateTime.Now.Year
            Me.GetccdatAvb1.cmbPayMethod.SelectedIndex = 0
            Me.GetccdatAvb1.txtCVCCode.Text = String.Empty
            Me.GetccdatAvb1.txtCVCCode.Focus()
        End If


    End Function

    ''' <summary>
    ''' Sets each entry panel's visibility from its own flag. The callers shown turn on at most one
    ''' panel at a time.
    ''' </summary>
    Private Sub SetVisibilityToUCs(ByVal UCLoadCust As Boolean, ByVal UCGetCCDAta As Boolean, ByVal UCGetCheckDAta As Boolean)
        Me.Loadcustomer1.Visible = UCLoadCust
        Me.GetccdatAvb1.Visible = UCGetCCDAta
        Me.GetECHECKDATAvb1.Visible = UCGetCheckDAta
        ' Mono leaves a panel shown late under later siblings when an empty (zero-width) label
        ' breaks its sibling order; the designer means these panels in front.
        If UCLoadCust Then Loadcustomer1.BringToFront()
        If UCGetCCDAta Then GetccdatAvb1.BringToFront()
        If UCGetCheckDAta Then GetECHECKDATAvb1.BringToFront()

        Update()
    End Sub

    Private Sub cmbPaymentMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPaymentMethod.SelectedIndexChanged
        SetVisibilityToUCs(False, False, False)
        ' Index 0 is credit card and index 1 is eCheck. Each hides both panels and shows only the
        ' matching entry link before BindPayguard runs.
        Select Case cmbPaymentMethod.SelectedIndex

            Case 0 ' CREDIT CARD

                enableORdisableOptions(True)

                Exit Select

            Case 1 ' ECHECK


                enableORdisableOptions(False)
                Exit Select

        End Select
        BindPayguard()
    End Sub
    ''' <summary>
    ''' True shows the card link and hides the eCheck link, and False does the reverse. Both panels
    ''' are hidden either way.
    ''' </summary>
    Private Sub enableORdisableOptions(ByVal flag As Boolean)
        GetccdatAvb1.Visible = False
        GetECHECKDATAvb1.Visible = False
        lnkSwipeCCReader.Visible = flag
        lnkSwipeECheck.Visible = Not flag

    End Sub

    ''' <summary>
    ''' Runs every second while the card panel is open. The status shows what the port reported on
    ''' this tick, and then another open is tried. Errors are only logged, so polling goes on.
    ''' </summary>
    Private Sub tmrCCTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCCTimer.Tick
        Try
            If GetccdatAvb1.AxUSBHID1.PortOpen = False Then

                GetccdatAvb1.lblCCReaderStatus.Text = "Searching Device.."
                GetccdatAvb1.lblCCReaderStatus.ForeColor = Color.Red
                GetccdatAvb1.picDeviceStatus.Image = My.Resources.MyResources.CCReaderFail
                paymentComponent.CardReader_Status = False
            Else
                GetccdatAvb1.lblCCReaderStatus.ForeColor = Color.Green
                GetccdatAvb1.picDeviceStatus.Image = My.Resources.MyResources.CCReaderSuccess
                paymentComponent.CardReader_Status = True

            End If

            ' Opening is tried on every tick, so a reader plugged in later is picked up on the
            ' next tick.
            GetccdatAvb1.AxUSBHID1.PortOpen = True
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Checks the card fields in order and stops at the first problem, showing its message and
    ''' moving focus to the field where it can.
    ''' </summary>
    Private Function ValidationFields() As Boolean
        If GetccdatAvb1.txtCreditCardNumber.Text.Length = 0 Then
            ValidationProcess.ShowErrMsg("Please enter the credit card number.")
            GetccdatAvb1.txtCreditCardNumber.Focus()
            Return False
        End If
        If GetccdatAvb1.txtCreditCardNumber.Text.Length < 13 Then
            ValidationProcess.ShowErrMsg("Credit card number should be between 13-16 digits.")
            GetccdatAvb1.txtCreditCardNumber.Focus()
            Return False
        End If
        If Not GetccdatAvb1.nudExpMonth.Text.Length > 0 Then
            ValidationProcess.ShowErrMsg("Please enter expiry month.")
            GetccdatAvb1.nudExpMonth.Focus()
            Return False
        End If
        If Not GetccdatAvb1.nudExpYear.Text.Length > 0 Then
            ValidationProcess.ShowErrMsg("Please enter expiry year.")
            GetccdatAvb1.nudExpYear.Focus()
            Return False
        End If

        If (GetccdatAvb1.nudExpMonth.Value < 1 Or GetccdatAvb1.nudExpMonth.Value > 12) Then
            ValidationProcess.ShowErrMsg("Credit card expiry month is invalid.")
            GetccdatAvb1.nudExpMonth.Focus()
            Return False
        End If

        ' Years outside 1000 to 3000 are refused before the expiry comparison runs.
        If (GetccdatAvb1.nudExpYear.Value < 1000 Or GetccdatAvb1.nudExpYear.Value > 3000) Then
            ValidationProcess.ShowErrMsg("Credit card expiry year is invalid.")
            GetccdatAvb1.nudExpYear.Focus()
            Return False
        End If

        ' An earlier year is refused. In the current year, a month before the current month is
        ' refused, so month 5 fails when today is in month 6 but passes for next year.
        If (GetccdatAvb1.nudExpYear.Value >= Date.Today.Date.Year) Then
            If GetccdatAvb1.nudExpMonth.Value < Date.Today.Date.Month Then
                If ((GetccdatAvb1.nudExpMonth.Value < Date.Today.Date.Month) And (GetccdatAvb1.nudExpYear.Value = Date.Today.Date.Year)) Then
                    ValidationProcess.ShowErrMsg("Please check the expiry month.")
                    Return False
                End If

            End If

        Else
            ValidationProcess.ShowErrMsg("Please check the expiry year.")
            Return False
        End If

        If Not GetccdatAvb1.nudExpMonth.Text.Length > 0 Then
            ValidationProcess.ShowErrMsg("Credit card expiry month is Empty.")
        End If

        If GetccdatAvb1.txtCardHolderName.Text.Length = 0 Then
            ValidationProcess.ShowErrMsg("Please enter the Card holder name.")
            GetccdatAvb1.txtCardHolderName.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Toggles the customer lookup panel. Before it is shown, the panel is given the data manager,
    ''' the customer combo and the customer list, and its search box is cleared.
    ''' </summary>
    Private Sub picLoadCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLoadCustomer.Click

        If Not Loadcustomer1.Visible Then
            Me.Loadcustomer1.SetMyerpDataManager(erpDataManager)
            Me.Loadcustomer1.SetMyCustomerCombo(cmbCustomerJob)
            Me.Loadcustomer1.SetMyCustomerList(_iCustomerRetList)
            Me.Loadcustomer1.txtValue.Text = String.Empty
            SetVisibilityToUCs(True, False, False)
        Else
            SetVisibilityToUCs(False, False, False)
        End If

    End Sub

End Class
