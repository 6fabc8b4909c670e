' Implements the refund form's void workflow and the helpers that load a customer's stored card or
' swiped card data. ChargeVoid works through the checked rows of the void list and sends each one
' to the payment component. It records each result in the row and in ProcessHistry, and removes
' approved sales receipts or received payments through erpDataManager. A deferred call to
' RemoveVoidSuccess then removes approved rows from the list and enables btnRefund again.
' GetCreditInformation combines GetCreditCardInfoFromList and ValidateAndGetCreditCardType to
' return the card details, or Nothing after showing a message.
Imports BRILAVAN.QBLayer
Imports BRILAVAN.CommonClasses
Imports BRILAVAN.PropertyAccess
Imports BRILAVAN.QBWrapper
Imports Interop

Partial Public Class frmRefund
    Inherits System.Windows.Forms.Form

#Region ""

#Region " Private Variables"

#End Region

#End Region

    ''' <summary>
    ''' Sub method invokes the PaymentComponent.VoidTransaction() and Update the selected transactions into database as void.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ChargeVoid()

        ' The wait cursor is reset to Default on every exit path, including the early returns and
        ' the exception handler.
        Cursor = Cursors.WaitCursor

        Dim ApprovedCount As Integer = 0
        Dim declineCount As Integer = 0
        Dim res As PaymentResponse

        Dim rowCollection As DataRow()

        ' The history is cleared first so the summary written below covers only this run.
        ClearProcessHistry()

        'Get all items in listview
        If (lvVoidResult.Items.Count <= 0) Then

            ValidationProcess.ShowInfoMsg("No transactions found.")
            Cursor = Cursors.Default
            Return
        End If
        Dim checkVoidSelection As ListView.CheckedListViewItemCollection

        'To check the items selected in void list
        checkVoidSelection = New ListView.CheckedListViewItemCollection(Me.lvVoidResult)
        ' Constructing the collection with New never gives Nothing, so in practice the Count check
        ' decides whether anything is selected.
        If (checkVoidSelection Is Nothing) Then

            ValidationProcess.ShowInfoMsg("Please select at least one transaction in void list.")
            Cursor = Cursors.Default
            Return
        ElseIf (checkVoidSelection.Count <= 0) Then

            ValidationProcess.ShowInfoMsg("Please select at least one transaction in void list.")
            Cursor = Cursors.Default
            Return
        End If

        ' The total counts every checked row, including rows already shown light green that the
        ' loop skips.
        ProcessHistry += "Total Selected Transactions:" & checkVoidSelection.Count & vbCrLf

        ' The loop only reads the checked collection and never removes items from it, so indexing
        ' by position stays valid while rows are recoloured.
        For selectedIndex As Integer = 0 To checkVoidSelection.Count - 1
            'Check the current selected item is already void or not. If Backgroundcolor of that
            'item is light green means it is already void.So it will simply continue to the next item
            If checkVoidSelection(selectedIndex).BackColor = Color.LightGreen Then
                ' A light green row was voided earlier in this session, so checking it again does
                ' not send a second void.
                Continue For
            End If
            'otherwise set the PaymentRequest.TransactionId and void the item
            voidTranID = checkVoidSelection(selectedIndex).Text.ToString()
            ' voidTranID and paymentRequest are form-level state shared with the rest of the form;
            ' voidTranID is cleared once the loop finishes.
            paymentRequest.TransactionId = checkVoidSelection(selectedIndex).Text.ToString()
            'Compare current tranid with voidTransactionDT's TransactionID value, if found send the transaction object
            'for voiding transaction. if response.TransactionID is not empty change background color of that row in
            'listview to light green else the backgorundcolor to Light Salmon
            rowCollection = voidTransactionDT.Select(String.Format("Transactionid='{0}'", voidTranID.Replace("'", "''")))
            ' Single quotes in the id are doubled for the DataTable filter expression. Only the
            ' first matching row is used, and an id with no row in voidTransactionDT is skipped
            ' silently and counted in neither total.
            If rowCollection.Length > 0 Then
                ' The third column of the matched row holds the transaction object that the
                ' payment component needs for the void.
                paymentRequest.transcationobject = rowCollection(0).ItemArray(2).ToString()

                'Void the current selected transaction
                Try
                    'Use this following line of code to initiate TLS communications
                    System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

                    ' The security protocol is set just before each call, so TLS 1.0, 1.1 and 1.2
                    ' are allowed for this request.
                    res = _iPayment.VoidTransaction(paymentRequest)
                    'With void refund request there is no need for adding void transaction id into quickbooks.
                    'So updating quckbooks for voiding need to do according to charge result

                    If (res.TransactionId <> String.Empty Or (res.ChargeResult = Enumerations.ChargeResult.Success)) Then

                        'Change background and foreground color of that row in listview to Light Green color
                        ProcessHistry += voidTranID & ":"
                        ' A void counts as approved when the gateway returns any transaction id or
                        ' a Success result. Every list row whose text equals the id is updated, so
                        ' duplicate rows each add to ApprovedCount.
                        For itemIndex As Integer = 0 To lvVoidResult.Items.Count - 1
                            Dim item As ListViewItem = lvVoidResult.Items(itemIndex)

                            ' Setting sub-item 5 to "Approved" must happen before
                            ' DeleteQBTransaction, which acts only on that exact text, and before
                            ' RemoveVoidSuccess, which removes rows carrying it.
                            If item.Text.ToString() = voidTranID Then

                                '***********************************************************************************'
                                'Note: If the String "Approved" is modified in VoidResult Listview the following
                                '      code has to be modified. Please Check still
                                '***********************************************************************************'
                                item.SubItems(5).Text = "Approved"

                                item.BackColor = Color.LightGreen
                                ' Removing the accounting record may overwrite the status with an
                                ' error and turn the row salmon, but ApprovedCount still counts it
                                ' as approved.
                                Me.DeleteQBTransaction(item)

                                ProcessHistry += " Success" & vbCrLf
                                ApprovedCount = ApprovedCount + 1
                            End If
                        Next
                    Else
                        'Change background and foreground color of that row in listview to Light Salmon color
                        ProcessHistry += voidTranID & ":"
                        For itemIndex As Integer = 0 To lvVoidResult.Items.Count - 1
                            Dim item As ListViewItem = lvVoidResult.Items(itemIndex)
                            If item.Text.ToString() = voidTranID Then

                                ' A missing error message leaves an empty status rather than the
                                ' old text.
                                If Not res.ErrorMsg Is Nothing Then
                                    item.SubItems(5).Text = res.ErrorMsg.ToString()
                                Else
                                    item.SubItems(5).Text = String.Empty
                                End If

                                item.BackColor = Color.LightSalmon
                                ' The status now holds the error text rather than "Approved", so
                                ' this call normally does nothing.
                                Me.DeleteQBTransaction(item)

                                ProcessHistry += " Failed" & vbCrLf
                                declineCount = declineCount + 1
                            End If
                        Next
                    End If
                Catch ex As Exception
                    ' An exception on any row stops the whole loop: the summary line, button
                    ' change and list cleanup below are skipped for this run.
                    ApplicationLog.WriteToLog(Enumerations.LogType.Err, (ex.Message + ex.StackTrace))
                    SetErrorValue(ex)
                    Cursor = Cursors.Default
                    Return
                End Try
            End If
        Next

        'Display success and failed count values in history
        ProcessHistry += "Sucess count: " & ApprovedCount & ", Failiure count: " & declineCount & vbCrLf

        ' The counters are locals, so resetting them has no effect outside this call.
        ApprovedCount = 0
        declineCount = 0
        ' The refund button stays disabled until RemoveVoidSuccess finishes and enables it again.
        btnRefund.Enabled = False
        'Conditionally refresh the list view
        Update()
        ' BeginInvoke queues the cleanup on the UI thread after this handler returns, so the
        ' recoloured rows are painted before approved ones are removed.
        Me.BeginInvoke(New RemoveVoidSuccessDelegate(AddressOf RemoveVoidSuccess), New Object() {lvVoidResult})

        voidTranID = String.Empty

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds a short code from parts of customer and payment data. The parts used depend on
    ''' isProcessByTRC and the payment mode.
    ''' </summary>
    Public Function getTranscationCode(ByVal cName As String) As String

        Dim transcationCode As String
        Dim str1 As String = String.Empty
        Dim str2 As String
        Dim dt As New DataTable
        Dim mergeString As String
        If Me.isProcessByTRC Then

            If Not customerFieldValue Is Nothing Then
                ' Takes the two characters that start five from the end; for "ABCDEFGH" that is
                ' "DE", which gives "DECD". The value needs at least five characters.
                str2 = customerFieldValue.Substring(customerFieldValue.Length - 5, 2).ToString
            End If
            ' In Visual Basic a Nothing string joined with + acts as empty, so a missing field
            ' value still yields "CD".
            str2 = str2 + "CD"

        Else

            Select Case Me._iPayment.PaymentMode
                Case Enumerations.PaymentMode.CreditCard
                    transcationCode = erpDataManager.GetCurrentCompany
                    If Not transcationCode Is Nothing Then
                        ' The company name needs at least two characters.
                        str2 = transcationCode.Substring(0, 2).ToString()
                    End If
                    If Not cName Is Nothing Then
                        If cName.Length > 2 Then

                            str2 = str2 + cName.Substring(0, 2).ToString
                        Else
                            ' A customer name of two characters or fewer replaces the company
                            ' prefix instead of being appended to it.
                            str2 = cName
                        End If

                    End If
                    If Not creditCardInfo.CardHolderName Is Nothing Then
                        If creditCardInfo.CardHolderName.Length > 2 Then

                            ' Takes the two characters before the last one; a name of one or two
                            ' characters gives a single character, and "Al" gives "A".
                            str2 = str2 + creditCardInfo.CardHolderName.Substring(creditCardInfo.CardHolderName.Length - 3, 2).ToString
                        Else
                            str2 = str2 + creditCardInfo.CardHolderName.Substring(creditCardInfo.CardHolderName.Length - 2, 1).ToString
                        End If

                    End If
                    If Not creditCardInfo.CreditCardNo Is Nothing Then
                        ' Takes the two characters before the last digit, so a number ending in
                        ' "1234" adds "23". At least three digits are expected.
                        str2 = str2 + creditCardInfo.CreditCardNo.Substring(creditCardInfo.CreditCardNo.Length - 3, 2).ToString
                    End If

                    If (Not str2 Is Nothing) Then
                        ' "RD" marks card codes, while both other paths end in "CD".
                        str2 = str2 + "RD"
                    End If

                    ' Only the card path appends the component's running sequence number, and only
                    ' when it is not empty.
                    If Not String.IsNullOrEmpty(paymentComponent.RunningSequenceNumber) Then
                        str1 = paymentComponent.RunningSequenceNumber.ToString
                    End If

                    If (Not String.IsNullOrEmpty(str1)) Then
                        mergeString = str2 + str1
                    Else
                        mergeString = str2
                    End If

                Case Enumerations.PaymentMode.ECheck

                    If Not echeck.BankRoutingNo Is Nothing Then
                        If echeck.BankRoutingNo.Length > 2 Then

                            ' The routing number follows the same rule as the holder name: two
                            ' characters before the last, or one character when it is short.
                            str2 = str2 + echeck.BankRoutingNo.Substring(echeck.BankRoutingNo.Length - 3, 2).ToString
                        Else
                            str2 = str2 + echeck.BankRoutingNo.Substring(echeck.BankRoutingNo.Length - 2, 1).ToString
                        End If
                    End If


                    If Not echeck.AccountNumber Is Nothing Then
                        ' The account number follows the same rule as the card number.
                        str2 = str2 + echeck.AccountNumber.Substring(echeck.AccountNumber.Length - 3, 2).ToString
                    End If

                    If (Not str2 Is Nothing) Then
                        str2 = str2 + "CD"
                    End If

            End Select
        End If
        ' Every branch returns str2, the card branch followed by the running sequence number.
        ' Example: company "ACME", customer "Jones", holder "Smith" and
        ' card number ending "1234" give "AC" + "Jo" + "it" + "23" + "RD" = "ACJoit23RD". Payment
        ' modes other than CreditCard and ECheck return Nothing.
        If mergeString Is Nothing Then mergeString = str2
        Return mergeString

    End Function

    ''' <summary>
    ''' Removes the accounting record behind an approved void. The record is found by the id in
    ''' sub-item 6, and the transaction type in sub-item 4 selects a sales receipt void or a
    ''' received-payment delete.
    ''' </summary>
    Private Sub DeleteQBTransaction(ByRef checkVoidSelection As ListViewItem)

        Dim errorMessage As String = String.Empty
        ' Rows whose status is anything but "Approved" are left unchanged.
        If checkVoidSelection.SubItems(5).Text.ToString = "Approved" Then
            ' The type column is compared with the enum names as text, so only Sales and
            ' RecurringBilling rows lead to an accounting change.
            Select Case checkVoidSelection.SubItems(4).Text.ToString

                Case Enumerations.TransactionTypes.Sales.ToString()
                    Try

                        ' A False result marks the row salmon with an error status. errorMessage
                        ' is never filled, so the text is always the fixed message alone.
                        If Not (Me.erpDataManager.VoidSalesReceipt(checkVoidSelection.SubItems(6).Text.ToString(), "")) Then

                            checkVoidSelection.SubItems(5).Text = "Error while deleting SalesReceipt Record." + errorMessage
                            checkVoidSelection.BackColor = Color.LightSalmon
                        End If
                    Catch ex As Exception
                        ApplicationLog.WriteToLog(Enumerations.LogType.Err, (ex.Message + ex.StackTrace))
                        ' On an exception only the status text changes, and the colour stays as it
                        ' was.
                        checkVoidSelection.SubItems(5).Text = ex.Message
                    End Try
                Case Enumerations.TransactionTypes.RecurringBilling.ToString()

                    Try

                        If Not (Me.erpDataManager.DeleteTransactionForGivenTxnID(checkVoidSelection.SubItems(6).Text.ToString(), QBFC8.ENTxnDelType.tdtReceivePayment, "")) Then
                            checkVoidSelection.SubItems(5).Text = "Error while deleting ReceivedPayment Record. " + errorMessage
                            checkVoidSelection.BackColor = Color.LightSalmon
                        End If
                    Catch ex As Exception
                        ApplicationLog.WriteToLog(Enumerations.LogType.Err, (ex.Message + ex.StackTrace))
                        checkVoidSelection.SubItems(5).Text = ex.Message
                    End Try
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Removes every row whose status is "Approved" and unchecks the rest, then enables the refund
    ''' button again.
    ''' </summary>
    Private Sub RemoveVoidSuccess(ByRef lv As ListView)

        Dim count As Integer = 0

        Try
            For index As Integer = 0 To lv.Items.Count - 1
                ' count points at the next unchecked position and only moves past rows that stay.
                ' For rows [Approved, Failed, Approved], the three passes remove index 0, keep and
                ' uncheck the Failed row at 0, then remove the row now at index 1.
                Dim itm As ListViewItem = lv.Items(count)
                If (itm.SubItems(5).Text = "Approved") Then
                    itm.Focused = True
                    itm.EnsureVisible()

                    ' The row is scrolled into view and the UI thread pauses half a second for
                    ' each approved row before it is removed.
                    Threading.Thread.Sleep(500)

                    Me.lvVoidResult.Items.Remove(itm)
                Else
                    ' Rows that stay are unchecked so a later void run starts with nothing
                    ' selected.
                    lv.Items(count).Checked = False
                    count = count + 1
                End If
            Next

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Err, (ex.Message + ex.StackTrace))
            ValidationProcess.ShowErrMsg(ex.Message)
        End Try
        lvVoidResult.Update()
        ' The button is enabled again even when the loop fails part way.
        btnRefund.Enabled = True

    End Sub

    ''' <summary>
    ''' Fills the shared checkSelection field from the refund list and reports whether at least one
    ''' credit memo is checked.
    ''' </summary>
    Private Function ValidationListViewItem() As Boolean

        If (Me.lvRefundResult.Items.Count > 0) Then
            Me.checkSelection = New ListView.CheckedListViewItemCollection(Me.lvRefundResult)
        Else
            ' An empty list returns False without any message.
            Return False
        End If
        If (Me.checkSelection Is Nothing) Then
            Return False


        ElseIf Me.checkSelection.Count <= 0 Then
            ' Unlike the void path, this uses the form's status area rather than a message box.
            UpdateStats("Please select at least one credit memo", Color.Red, True)
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Clears the refund results because they belong to the customer selected before.
    ''' </summary>
    Private Sub cmbCustomerJob_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbCustomerJob.SelectedValueChanged
        lvRefundResult.Items.Clear()
    End Sub

    ''' <summary>
    ''' Returns card details for the selected customer. With no swipe data it uses the stored card;
    ''' with swipe data it parses the swipe and adds the card type, address and ZIP from the stored
    ''' record. On any failure it shows a message and returns Nothing.
    ''' </summary>
    Private Function GetCreditInformation() As CreditCardInformation


        Dim manualCCInfo As CreditCardInformation = Nothing

        Dim qbCCInfo As CreditCardInformation
        Try
            qbCCInfo = GetCreditCardInfoFromList(Me.cmbCustomerJob.SelectedIndex)

            If qbCCInfo Is Nothing Then
                ValidationProcess.ShowInfoMsg("No credit card information found for this customer " & cmbCustomerJob.Text)
                Return Nothing
            End If

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Err, (ex.Message + ex.StackTrace))
            ValidationProcess.ShowErrMsg(ex.Message)
            Return Nothing
        End Try


        ' An empty swipe buffer means the card was not swiped, so the stored customer card is
        ' used.
        If GetccdatAvb1.GetSwipeData = String.Empty Then
            manualCCInfo = qbCCInfo
            If manualCCInfo Is Nothing Then
                ValidationProcess.ShowInfoMsg("No credit card information found for this customer " & cmbCustomerJob.Text)
                Return Nothing
            End If
            If manualCCInfo.CardType Is Nothing Then
                ValidationProcess.ShowInfoMsg("No credit card type information found for this customer" & cmbCustomerJob.Text)
                Return Nothing

            ElseIf manualCCInfo.CardType = String.Empty Then
                ValidationProcess.ShowInfoMsg("Credit card type information is empty for this customer" & cmbCustomerJob.Text)
                Return Nothing
            ElseIf (manualCCInfo.CardType = "American Express" Or manualCCInfo.CardType = "Discover" Or manualCCInfo.CardType = "Master Card" Or manualCCInfo.CardType = "VISA") Then

                ' Only these four type names are accepted. The name then goes through
                ' ValidateAndGetCreditCardType, which may change the customer's preferred payment
                ' method and return a different name or Nothing.
                manualCCInfo.CardType = Me.ValidateAndGetCreditCardType(qbCCInfo.CardType)
                Return manualCCInfo

            End If

            ' Any other stored type, for example a cash or check method, is refused.
            ValidationProcess.ShowInfoMsg("The payment method must be of credit card type")
            Return Nothing

        Else
            'This part is of code is used if the data is get from credit card data pod reader class
            Try
                ' A parse exception is only logged. manualCCInfo stays Nothing and the check below
                ' reports it.
                manualCCInfo = ValidationProcess.ParseCreditCardData(GetccdatAvb1.GetSwipeData.ToString())
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.Err, (ex.Message + ex.StackTrace))
            End Try

            If manualCCInfo Is Nothing Then
                ValidationProcess.ShowInfoMsg("No credit card information found for this customer " & cmbCustomerJob.Text)
                Return Nothing
            End If

            ' Swiped data has no type or address, so these come from the stored customer record.
            manualCCInfo.CardType = Me.ValidateAndGetCreditCardType(qbCCInfo.CardType)
            manualCCInfo.CustAddress = qbCCInfo.CustAddress
            manualCCInfo.CustZipCode = qbCCInfo.CustZipCode

            Return manualCCInfo

        End If

    End Function

    ''' <summary>
    ''' Returns cardType unchanged when it matches strPaymentType. Otherwise, when the pay-method
    ''' combo has entries, it saves strPaymentType as the customer's preferred payment method and
    ''' returns it. Any other path returns Nothing.
    ''' </summary>
    Private Function ValidateAndGetCreditCardType(ByVal cardType As String) As String

        Dim singleCustomer As QBFC8.ICustomerRet = Nothing
        Dim customerPayMeThodString As String = String.Empty

        If (cardType = String.Empty Or cardType <> strPaymentType) Then
            If (GetccdatAvb1.cmbPayMethod.Items.Count > 0) Then

                customerPayMeThodString = strPaymentType

                Try
                    ' When the index is not valid for _iCustomerRetList, the exception leads to a
                    ' lookup by the displayed customer name.
                    singleCustomer = _iCustomerRetList.GetAt(Me.cmbCustomerJob.SelectedIndex)
                Catch ex As Exception
                    singleCustomer = erpDataManager.GetCustomerGivenCustomerName(Me.cmbCustomerJob.Text)

                End Try

                If Not singleCustomer Is Nothing Then
                    ' The EditSequence from the fetched record is passed along with the change. A
                    ' False result returns Nothing.
                    If (Me.erpDataManager.ModifyCustomerPreferedPaymentMethod(singleCustomer.ListID.GetValue, singleCustomer.FullName.GetValue, singleCustomer.EditSequence.GetValue, customerPayMeThodString)) Then

                        Return customerPayMeThodString
                    Else

                    End If
                End If

            End If
        Else

            Return cardType

        End If
    End Function

    ''' <summary>
    ''' Copies the stored card of the customer at the given list index into a new
    ''' CreditCardInformation. The result is Nothing when the customer or their card record is
    ''' missing.
    ''' </summary>
    Public Function GetCreditCardInfoFromList(ByVal customerListIndex As Integer) As CreditCardInformation

        Dim _iCustomerRet As QBFC8.ICustomerRet = Nothing

        Dim creditCardInfo As CreditCardInformation = Nothing


        Try
            _iCustomerRet = Me._iCustomerRetList.GetAt(customerListIndex)
        Catch ex As Exception

            ' When GetAt fails, the customer is looked up by the combo text instead of the index.
            _iCustomerRet = erpDataManager.GetCustomerGivenCustomerName(Me.cmbCustomerJob.Text)

        End Try

        If Not _iCustomerRet Is Nothing Then
            ' Each field is copied only when present, so missing parts stay at their defaults.
            If Not _iCustomerRet.CreditCardInfo Is Nothing Then
                creditCardInfo = New CreditCardInformation()
                With _iCustomerRet.CreditCardInfo
                    If Not .CreditCardNumber Is Nothing Then
                        creditCardInfo.CreditCardNo = .CreditCardNumber.GetValue
                    End If
                    If Not .ExpirationMonth Is Nothing Then
                        creditCardInfo.ExpMonth = .ExpirationMonth.GetValue
                    End If
                    If Not .ExpirationYear Is Nothing Then
                        creditCardInfo.ExpYear = .ExpirationYear.GetValue
                    End If
                    If Not .NameOnCard Is Nothing Then
                        creditCardInfo.CardHolderName = .NameOnCard.GetValue
                    End If
                    If Not _iCustomerRet.PreferredPaymentMethodRef Is Nothing Then
                        creditCardInfo.CardType = _iCustomerRet.PreferredPaymentMethodRef.FullName.GetValue
                    End If

                    If Not _iCustomerRet.PreferredPaymentMethodRef Is Nothing Then
                        ' Also stores the preferred payment method name in strPaymentTypeRefName,
                        ' but only when the customer has card information.
                        Me.strPaymentTypeRefName = _iCustomerRet.PreferredPaymentMethodRef.FullName.GetValue
                    End If
                    If Not .CreditCardAddress Is Nothing Then
                        creditCardInfo.CustAddress = .CreditCardAddress.GetValue
                    End If
                    If Not .CreditCardPostalCode Is Nothing Then
                        creditCardInfo.CustZipCode = .CreditCardPostalCode.GetValue
                    End If
                End With
            End If
        End If
        ' The local creditCardInfo hides the form member of the same name, so the form's own card
        ' data is not changed here.
        Return creditCardInfo
    End Function
End Class
