' Handles the charging side of the batch sale form. It groups checked invoice or sales receipt
' rows per customer before charging, records failed rows in a second list view, and gathers card
' or e-check details from the form's entry controls. Card details come from the customer's stored
' QBFC record, found by the customer combo's index, or from swiped reader data merged with that
' record's address, zip and preferred payment method. The swipe link toggles the card control and
' its timer and, for one gateway, reloads the payment method combo through LoadPaymentMethod.
' Validation methods report problems by message box or status line and return Nothing, so callers
' must treat Nothing as a signal to stop.
Imports BRILAVAN.CommonClasses
Imports BRILAVAN.CommonClasses.Enumerations
Imports BRILAVAN.QBLayer
Imports System.ComponentModel

Partial Public Class frmBatchSale
    Inherits System.Windows.Forms.Form

    Private Sub ChargingForSalesReceipts(ByVal isProcessByTRC As Boolean, ByVal paymentMethod As PaymentMode)
    End Sub

    Private Sub ChargingForGroupOfSalesReceipts(ByVal isProcessByTRC As Boolean, ByVal paymentMethod As PaymentMode)
    End Sub

    Private Function PostSalesReceipts()
    End Function

    Private Function CreateReceivePaymentForInvoices(ByVal groupedInvoiceList As List(Of SelectedCustomerInvoiceClass), ByVal customerName As String, ByVal chargeResponse As PaymentResponse)
    End Function

    'This method used for posting the pending transactions which are saved in XML.
    Private Sub PostingPendingTransactions()
    End Sub

    ''' <summary>
    ''' Charges the checked search results. With group charging on, it first buckets the checked
    ''' rows by customer and then walks the buckets one customer at a time. isProcessByTRC is only
    ''' passed on to the per-customer charging call.
    ''' </summary>
    Private Sub ChargingForSearchResultTransactions(ByVal isProcessByTRC As Boolean)

        Dim i As Integer
        Dim checkedIndices As ListView.CheckedIndexCollection
        Dim invoiceRet As Interop.QBFC8.IInvoiceRet
        Dim salesReceiptRet As Interop.QBFC8.ISalesReceiptRet
        Dim groupedInvoices As Hashtable
        Dim groupedSalesReceipts As Hashtable
        Dim chargeResponse As PaymentResponse
        Dim selectedInvoices As List(Of SelectedCustomerInvoiceClass) = Nothing
        Dim selectedSalesReceipts As List(Of SelectedCustomerSalesReceiptClass) = Nothing
        Dim selectedInvoice As SelectedCustomerInvoiceClass
        Dim selectedSalesReceipt As SelectedCustomerSalesReceiptClass
        Dim creditCardDetails As CustomerCreditCardDetails

        Dim checkDetails As CustomerCheckDetails
        Dim paymentMethod As PaymentMode
        Dim customerName As String = String.Empty
        Dim index As Integer

        Dim lstChecked As ListViewItem
        Dim lstSalesReceiptViewItem As ListViewItem

        ' Select Case on the Boolean checkbox state: True takes the grouped path and False takes
        ' the per-row path.
        Select Case chkGroupCharge.Checked
            Case True
                Dim dEnumerator As IDictionaryEnumerator
                If rbInvoice.Checked = True Then
                    Dim invoiceData As DictionaryEntry
                    ' The Hashtable maps each customer full name to a List of the selected rows
                    ' for that customer, so every customer is charged once for all of their rows.
                    groupedInvoices = New Hashtable
                    selectedInvoices = New List(Of SelectedCustomerInvoiceClass)
                    checkedIndices = Nothing
                    For index = 0 To checkedIndices.Count - 1
                        invoiceRet = invoiceList.GetAt(checkedIndices(index))

                        ' The key is the QBFC customer full name. Rows whose customers share a
                        ' full name land in the same list; for example, checked rows for customers
                        ' A, B, A give two keys, and A's list holds two entries.
                        If groupedInvoices.ContainsKey(invoiceRet.CustomerRef.FullName.GetValue) Then
                            selectedInvoices = CType(groupedInvoices.Item(invoiceRet.CustomerRef.FullName.GetValue), List(Of SelectedCustomerInvoiceClass))
                        Else
                            selectedInvoices = New List(Of SelectedCustomerInvoiceClass)
                            groupedInvoices.Item(invoiceRet.CustomerRef.FullName.GetValue) = selectedInvoices
                        End If
                        selectedInvoice = New SelectedCustomerInvoiceClass
                        selectedInvoice.invliceListItem = lstChecked
                        selectedInvoices.Add(selectedInvoice)
                        invoiceRet = Nothing : lstChecked = Nothing
                    Next
                    ' Hashtable enumeration order is unspecified, so customers are not processed
                    ' in list-view order.
                    dEnumerator = groupedInvoices.GetEnumerator

                    While dEnumerator.MoveNext()
                        invoiceData = dEnumerator.Current
                        selectedInvoices = Nothing
                        invoiceRet = Nothing
                        ' The entry's Value is the list built above, cast back from Object; its
                        ' Key is the customer full name.
                        selectedInvoices = CType(invoiceData.Value, List(Of SelectedCustomerInvoiceClass))
                        customerName = invoiceData.Key.ToString
                        customerName = String.Empty
                        chargeResponse = Nothing
                        creditCardDetails = Nothing
                        checkDetails = Nothing
                    End While
                ElseIf rbSalesReceipt.Checked = True Then
                    ' Same grouping as the invoice branch, but over sales receipts. Each entry
                    ' keeps both the QBFC sales receipt and its list-view row.
                    groupedSalesReceipts = New Hashtable
                    selectedSalesReceipts = New List(Of SelectedCustomerSalesReceiptClass)
                    i = 0
                    checkedIndices = Nothing
                    For index = 0 To checkedIndices.Count - 1
                        salesReceiptRet = salesReceiptList.GetAt(checkedIndices(index))
                        If groupedSalesReceipts.ContainsKey(salesReceiptRet.CustomerRef.FullName.GetValue) Then
                            selectedSalesReceipts = CType(groupedSalesReceipts.Item(salesReceiptRet.CustomerRef.FullName.GetValue), List(Of SelectedCustomerSalesReceiptClass))
                        Else
                            selectedSalesReceipts = New List(Of SelectedCustomerSalesReceiptClass)
                            groupedSalesReceipts(salesReceiptRet.CustomerRef.FullName.GetValue) = selectedSalesReceipts
                        End If
                        selectedSalesReceipt = New SelectedCustomerSalesReceiptClass
                        ' Keeping the QBFC object with the row lets the charging step read amounts
                        ' and references without another lookup by index.
                        selectedSalesReceipt.salesReceiptItem = salesReceiptRet
                        selectedSalesReceipt.salesReceiptListItem = lstSalesReceiptViewItem
                        selectedSalesReceipts.Add(selectedSalesReceipt)
                        salesReceiptRet = Nothing : lstSalesReceiptViewItem = Nothing
                    Next
                    ' For each customer bucket, customerName and selectedSalesReceipts are set
                    ' before GroupByCustomerChargingForSalesReceipt runs, then reset so nothing
                    ' carries over to the next customer.
                    Dim dEnumerator1 As IDictionaryEnumerator = groupedSalesReceipts.GetEnumerator
                    While dEnumerator1.MoveNext()
                        Dim sreceiptData1 As DictionaryEntry = dEnumerator1.Current
                        selectedInvoices = Nothing : invoiceRet = Nothing
                        selectedSalesReceipts = CType(sreceiptData1.Value, List(Of SelectedCustomerSalesReceiptClass))
                        customerName = sreceiptData1.Key.ToString
                        GroupByCustomerChargingForSalesReceipt(isProcessByTRC)
                        customerName = String.Empty
                        chargeResponse = Nothing
                    End While
                End If
            Case False



        End Select
    End Sub

    'This method is used to display the error message in Failed ListView
    Public Sub AddFailedListItem(ByRef lstView As ListView, ByVal lstViewItem As ListViewItem, ByVal message As String, ByVal chargeResult As ChargeResult)
        ' Rebuilds the row's trailing sub-items as FAILED, the message, and then the original last
        ' sub-item. It then adds a copy to the failed list view. The caller's item itself is
        ' changed as well.
        Dim lastItem As ListViewItem.ListViewSubItem
        Dim failedListItem As ListViewItem
        Dim subItemsCount As Integer = lstViewItem.SubItems.Count
        ' The last sub-item is saved so it can be put back after the status and message. For
        ' example, sub-items [a, b, status, tail] become [a, b, FAILED, message, tail].
        lastItem = lstViewItem.SubItems(subItemsCount - 1)
        ' The last index is removed first, so that subItemsCount - 2 is still a valid index on the
        ' next call. The item must have at least two sub-items or RemoveAt throws.
        lstViewItem.SubItems.RemoveAt(subItemsCount - 1)
        lstViewItem.SubItems.RemoveAt(subItemsCount - 2)
        lstViewItem.SubItems.Add(Enumerations.ChargeResult.FAILED.ToString)
        lstViewItem.SubItems.Add(message)
        lstViewItem.SubItems.Add(lastItem)
        ' A ListViewItem can belong to only one ListView, so a clone is added instead of the
        ' original. It is unchecked so a failed row is not picked up by a later charge run.
        failedListItem = CType(lstViewItem.Clone, ListViewItem)
        failedListItem.Checked = False
        lstView.Items.Add(failedListItem)
    End Sub

    Private Function GroupByCustomerChargingForSalesReceipt(ByVal isProcessByTRC As Boolean)
    End Function

    Private Sub lnkSwipeCCReader_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkSwipeCCReader.LinkClicked
        ' The card entry control is only useful once customers are loaded, because its details
        ' come from the selected customer.
        If cmbCustomerJob.Items.Count <= 0 Then
            updateStatus("Customer & job list is empty. Please load the customer list.", Color.Red, True)
        Else
            ' The link toggles the card entry control: if it is hidden, the control is shown and
            ' the poll timer starts at 1000 ms; otherwise all controls are hidden and the timer
            ' stops.
            If GetccdatAvb1.Visible = False Then
                tmrCCTimer.Enabled = True
                tmrCCTimer.Interval = 1000
                SetVisibilityToUCs(False, True, False, False)
                If GetccdatAvb1.cmbPayMethod.Text.Length <= 0 Then GetccdatAvb1.cmbPayMethod.SelectedIndex = 0
                ' For this gateway, the payment method combo is rebuilt from the company's payment
                ' methods instead of keeping its current items.
                If paymentComponent.GatewayName = "IPCOMMERCE" Then
                    GetccdatAvb1.cmbPayMethod.Items.Clear()
                    LoadPaymentMethod()
                End If

                lnkSwipeCCReader.Text = SWIPECCDATA_OUT
                ' The typed card number is captured before the box is cleared. If one existed,
                ' focus goes to the CVC field; otherwise it stays on the card number.
                Dim ccno As String = GetccdatAvb1.txtCreditCardNumber.Text
                GetccdatAvb1.txtCreditCardNumber.Focus()
                GetccdatAvb1.txtCreditCardNumber.Text = String.Empty
                If ccno.Length > 0 Then
                    GetccdatAvb1.txtCVCCode.Focus()
                Else
                    GetccdatAvb1.txtCreditCardNumber.Focus()
                End If

            Else
                SetVisibilityToUCs(False, False, False, False)
                tmrCCTimer.Enabled = False
                tmrCCTimer.Interval = 1
                lnkSwipeCCReader.Text = SWIPECCDATA_IN
            End If
            ' Pumps pending window messages so the visibility and link text changes are painted
            ' before the handler returns.
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Fills the card control's payment method combo. It binds a two-column DataTable whose Text
    ''' and Value are both the payment method name, or adds fixed card-type entries when no list is
    ''' returned.
    ''' </summary>
    Private Sub LoadPaymentMethod()
        Dim qbf As New QBFunctions
        Dim GatewayPaymentMethod As String

        Dim dt As New DataTable
        dt.Columns.Add("Text", GetType(String))
        dt.Columns.Add("Value", GetType(String))
        GetccdatAvb1.cmbPayMethod.Items.Clear()
        ' erpDataManager returns Nothing when there are no payment methods; that case takes the
        ' Else branch with the fixed card list.
        Dim paymentList As Interop.QBFC8.IPaymentMethodRetList = erpDataManager.GetPaymentMethods
        If paymentList IsNot Nothing Then
            Dim paymentMethod As Interop.QBFC8.IPaymentMethodRet
            For i As Integer = 0 To paymentList.Count - 1
                paymentMethod = paymentList.GetAt(i)
                ' Names are compared in upper case, so "visa" and "VISA" are both skipped. Card,
                ' e-check, gift and debit names never become rows.
                Select Case paymentMethod.Name.GetValue.ToUpper
                    Case CreditCardTypes.Visa.ToString.ToUpper
                        Continue For
                    Case CreditCardTypes.MasterCard.ToString.ToUpper
                        Continue For
                    Case CreditCardTypes.AmericanExpress.ToString.ToUpper
                        Continue For
                    Case "E-CHECK"
                        Continue For
                    Case "ECHECK"
                        Continue For
                    Case "GIFT CARD"
                        Continue For
                    Case "DEBIT CARD"
                        Continue For
                    Case Else
                        qbf = New QBFunctions()
                        ' Other names are mapped through QBFunctions.GetPaymentMethod, and the
                        ' mapped value is screened against the same names. A name whose mapping is
                        ' Nothing is left out, and rows are added only in the innermost Case Else.
                        GatewayPaymentMethod = qbf.GetPaymentMethod(paymentMethod.Name.GetValue)

                        If GatewayPaymentMethod IsNot Nothing Then
                            Select Case GatewayPaymentMethod.ToUpper
                                Case CreditCardTypes.Visa.ToString.ToUpper()
                                Case CreditCardTypes.MasterCard.ToString.ToUpper()
                                    Continue For
                                Case CreditCardTypes.AmericanExpress.ToString.ToUpper()
                                    Continue For
                                Case "E-CHECK"
                                    Continue For
                                Case "ECHECK"
                                    Continue For
                                Case "GIFT CARD"
                                    Continue For
                                Case "DEBIT CARD"
                                    Continue For
                                Case Else
                                    dt.Rows.Add(paymentMethod.Name.GetValue.ToString, paymentMethod.Name.GetValue.ToString)
                            End Select
                        End If
                End Select
            Next
            ' The combo is bound only when at least one row survived, so an all-filtered list
            ' leaves the combo empty.
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                GetccdatAvb1.cmbPayMethod.DataSource = dt
                GetccdatAvb1.cmbPayMethod.DisplayMember = "Text"
                GetccdatAvb1.cmbPayMethod.ValueMember = "Value"
            End If
        Else
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceAmericanExpress.ToString)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceDiscover)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceMasterCard)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceVisa)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceBMW)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceCarteBlanche)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceDeltaOrVisaElectron)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceDinersClubInternational)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceGoldCarte)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.JCB)
        End If
        ' Selects the first entry when there is one, so the combo never starts blank while items
        ' exist.
        If GetccdatAvb1.cmbPayMethod.Items.Count > 0 Then GetccdatAvb1.cmbPayMethod.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Copies the selected customer's stored card data into the card entry control, or resets the
    ''' control when there is none. It returns no value.
    ''' </summary>
    Private Function AssignCustomerCreditCardInfo()
        Dim customerRet As Interop.QBFC8.ICustomerRet = Nothing
        Dim ccInfo As CreditCardInformation
        If cmbCustomerJob.Items.Count > 0 Then
            ' ccInfo stays Nothing when the customer list is empty, because VB initializes
            ' reference locals to Nothing; that sends control to the reset branch.
            ccInfo = GetCreditCardInfoFromList(cmbCustomerJob.SelectedIndex)
        End If
        If ccInfo IsNot Nothing Then
            GetccdatAvb1.txtCreditCardNumber.Focus()
            If ccInfo.CreditCardNo.Length >= 13 Then
                GetccdatAvb1.txtCreditCardNumber.Text = String.Empty
                ' The stored number goes into the control's CCNO property, while the visible
                ' number box is left empty.
                GetccdatAvb1.CCNO = ccInfo.CreditCardNo
            Else
                GetccdatAvb1.txtCreditCardNumber.Text = String.Empty
                GetccdatAvb1.CCNO = ccInfo.CreditCardNo
            End If
            GetccdatAvb1.txtCreditCardNumber.Text = String.Empty
            GetccdatAvb1.txtCardHolderName.Text = ccInfo.CardHolderName
            GetccdatAvb1.txtAddress.Text = ccInfo.CustAddress
            GetccdatAvb1.txtZip.Text = ccInfo.CustZipCode
            GetccdatAvb1.nudExpMonth.Text = ccInfo.ExpMonth
            GetccdatAvb1.nudExpYear.Text = ccInfo.ExpYear
            GetccdatAvb1.cmbPayMethod.Text = ccInfo.CardType
            GetccdatAvb1.txtCVCCode.Focus()
        Else
            GetccdatAvb1.txtCreditCardNumber.Text = String.Empty
            GetccdatAvb1.txtCardHolderName.Text = String.Empty
            GetccdatAvb1.txtAddress.Text = String.Empty
            GetccdatAvb1.txtZip.Text = String.Empty
            ' With no stored card, the expiry fields default to the current month and year and the
            ' first payment method is selected.
            GetccdatAvb1.nudExpMonth.Text = System.DateTime.Now.Month
            GetccdatAvb1.nudExpYear.Text = System.DateTime.Now.Year
            If GetccdatAvb1.cmbPayMethod.Items.Count > 0 Then GetccdatAvb1.cmbPayMethod.SelectedIndex = 0
            GetccdatAvb1.txtCVCCode.Text = String.Empty
            GetccdatAvb1.txtCVCCode.Focus()
        End If
    End Function

    ''' <summary>
    ''' Returns the card details to charge, or Nothing after showing a message. Without swipe data
    ''' it uses the customer's stored card; with swipe data it parses the swipe and takes type,
    ''' address and zip from the stored record.
    ''' </summary>
    Private Function GetCreditInformation() As CreditCardInformation
        Dim creditCardInfo As CreditCardInformation = Nothing
        Dim creditCardInfoFrmList As CreditCardInformation
        Try
            ' The stored record is always needed, even when a card was swiped, because address,
            ' zip and card type are copied from it below.
            creditCardInfoFrmList = GetCreditCardInfoFromList(cmbCustomerJob.SelectedIndex)
            If creditCardInfoFrmList Is Nothing Then
                ValidationProcess.ShowInfoMsg("No credit card information found for this customer " & cmbCustomerJob.Text)
                Return Nothing
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.EXCEPTION, ex.Message & ex.StackTrace)
            ValidationProcess.ShowErrMsg(ex.Message)
            Return Nothing
        End Try
        If GetccdatAvb1.GetSwipeData = String.Empty Then
            creditCardInfo = creditCardInfoFrmList
            If creditCardInfo Is Nothing Then
                ValidationProcess.ShowInfoMsg("No credit card information found for this customer " & cmbCustomerJob.Text)
                Return Nothing
            ElseIf creditCardInfo.CardType Is Nothing Then
                ValidationProcess.ShowInfoMsg("No credit card type information found for this customer" & cmbCustomerJob.Text)
                Return Nothing
            ElseIf creditCardInfo.CardType = String.Empty Then
                ValidationProcess.ShowInfoMsg("Credit card type information is empty for this customer" & cmbCustomerJob.Text)
                Return Nothing
            ElseIf Not (creditCardInfo.CardType = "American Express" Or
                        creditCardInfo.CardType = "Discover" Or
                        creditCardInfo.CardType = "Master Card" Or
                        creditCardInfo.CardType = "VISA") Then
                ValidationProcess.ShowInfoMsg("The payment method must be of credit card type")
                Return Nothing
            Else
                creditCardInfo.CardType = ValidateAndGetCreditCardType(creditCardInfoFrmList.CardType)
                Return creditCardInfo
            End If
        Else
            Try
                ' A parse exception is only logged. creditCardInfo stays Nothing, and the user
                ' then sees the "no information" message below.
                creditCardInfo = ValidationProcess.ParseCreditCardData(GetccdatAvb1.GetSwipeData.ToString)
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.EXCEPTION, ex.Message & ex.StackTrace)
            End Try
            If creditCardInfo Is Nothing Then
                ValidationProcess.ShowInfoMsg("No credit card information found for this customer " & cmbCustomerJob.Text)
                Return Nothing
            Else
                creditCardInfo.CardType = ValidateAndGetCreditCardType(creditCardInfoFrmList.CardType)
                creditCardInfo.CustAddress = creditCardInfoFrmList.CustAddress
                creditCardInfo.CustZipCode = creditCardInfoFrmList.CustZipCode
                Return creditCardInfo
            End If

        End If
    End Function

    ''' <summary>
    ''' Builds a CreditCardInformation from the QBFC customer at the given index in the cached
    ''' customer list. It returns Nothing when the customer has no card info or cannot be found.
    ''' </summary>
    Public Function GetCreditCardInfoFromList(ByVal customerListIndex As Integer) As CommonClasses.CreditCardInformation
        Dim customerRet As Interop.QBFC8.ICustomerRet = Nothing
        Dim ccInfo As CreditCardInformation = Nothing
        Try
            ' Any failure here, such as an index of -1 when nothing is selected, falls back to a
            ' lookup by the combo's text.
            customerRet = _iCustomerRetList.GetAt(customerListIndex)
        Catch ex As Exception
            customerRet = erpDataManager.GetCustomerGivenCustomerName(cmbCustomerJob.Text)
        End Try

        If customerRet IsNot Nothing Then
            If customerRet.CreditCardInfo IsNot Nothing Then
                ccInfo = New CreditCardInformation
                With customerRet.CreditCardInfo
                    ' Each QBFC field is optional and read only when present, so absent fields
                    ' keep CreditCardInformation's defaults.
                    If .CreditCardNumber IsNot Nothing Then ccInfo.CreditCardNo = .CreditCardNumber.GetValue
                    If .ExpirationMonth IsNot Nothing Then ccInfo.ExpMonth = .ExpirationMonth.GetValue.ToString
                    If .ExpirationYear IsNot Nothing Then ccInfo.ExpYear = .ExpirationYear.GetValue.ToString
                    If .NameOnCard IsNot Nothing Then ccInfo.CardHolderName = .NameOnCard.GetValue
                    ' The card type comes from the customer's preferred payment method, not from
                    ' the card record.
                    If customerRet.PreferredPaymentMethodRef IsNot Nothing Then ccInfo.CardType = customerRet.PreferredPaymentMethodRef.FullName.GetValue
                    If .CreditCardAddress IsNot Nothing Then ccInfo.CustAddress = .CreditCardAddress.GetValue
                    If .CreditCardPostalCode IsNot Nothing Then ccInfo.CustZipCode = .CreditCardPostalCode.GetValue
                End With
            Else
                Return Nothing
            End If
        End If
        Return ccInfo
    End Function

    ''' <summary>
    ''' Reads the e-check control in a fixed order. The first missing field shows a message and
    ''' returns Nothing, so the user fixes one field at a time.
    ''' </summary>
    Public Function GetECheckInfo() As ECheckInformation
        Dim eCheckInfo As New ECheckInformation
        ' A selected value of "0" is taken to mean that no transaction type was picked.
        If GetECHECKDATAvb1.cmbTransactionTypes.SelectedValue = "0" Then
            ValidationProcess.ShowErrMsg("Please select transaction type")
            GetECHECKDATAvb1.cmbTransactionTypes.Focus()
            Return Nothing
        Else
            eCheckInfo.TransType = GetECHECKDATAvb1.cmbTransactionTypes.SelectedValue
        End If
        If GetECHECKDATAvb1.txtBankRouteNo.Text.Length = 0 Then
            updateStatus("Please enter bank routing number.", Color.Red, True)
            Return Nothing
        Else
            eCheckInfo.BankRoutingNo = GetECHECKDATAvb1.txtBankRouteNo.Text
        End If
        If GetECHECKDATAvb1.txtAccountNo.Text.Length = 0 Then
            updateStatus("Please enter account number.", Color.Red, True)
            Return Nothing
        Else
            eCheckInfo.AccountNumber = GetECHECKDATAvb1.txtAccountNo.Text
        End If
        ' Only this gateway gets the identity checks below; other gateways copy check number, SSN
        ' and license fields as entered, even if they are empty.
        If paymentComponent.GatewayName.ToString = GatewayName.IPCOMMERCE.ToString Then
            If GetECHECKDATAvb1.txtCheckNo.Text.Length() = 0 Then
                ' An empty check number is sent as 0 for this gateway.
                eCheckInfo.CheckNumber = 0
            Else
                eCheckInfo.CheckNumber = GetECHECKDATAvb1.txtCheckNo.Text
            End If
            ' Either SSN or license number satisfies this first check. With no SSN, the block
            ' below also needs the license state.
            If GetECHECKDATAvb1.txtSocialSecurityNo.Text.Length = 0 And GetECHECKDATAvb1.txtLicenseNo.Text.Length = 0 Then
                updateStatus("Please enter social security number. or License number.", Color.Red, True)
                Return Nothing
            Else
                eCheckInfo.SocialSecurityNo = GetECHECKDATAvb1.txtSocialSecurityNo.Text
            End If
            If GetECHECKDATAvb1.txtSocialSecurityNo.Text.Length <= 0 Then
                ' For example, SSN empty, license "123" and state empty passes here because And
                ' needs both to be empty, but it then fails at the state check with "please enter
                ' license State."
                If GetECHECKDATAvb1.txtLicenseNo.Text.Length = 0 And GetECHECKDATAvb1.txtLicenseState.Text.Length = 0 Then
                    updateStatus("Please enter License number and state.", Color.Red, True)
                    Return Nothing
                Else
                    eCheckInfo.LicenseNumber = GetECHECKDATAvb1.txtLicenseNo.Text
                    eCheckInfo.LicenseState = GetECHECKDATAvb1.txtLicenseState.Text
                End If
                If GetECHECKDATAvb1.txtLicenseNo.Text.Length = 0 Then
                    updateStatus("Please enter License number.", Color.Red, True)
                    Return Nothing
                Else
                    eCheckInfo.LicenseNumber = GetECHECKDATAvb1.txtLicenseNo.Text
                End If
                If GetECHECKDATAvb1.txtLicenseState.Text.Length = 0 Then
                    updateStatus("please enter license State.", Color.Red, True)
                    Return Nothing
                Else
                    eCheckInfo.LicenseState = GetECHECKDATAvb1.txtLicenseState.Text
                End If
            End If
        Else
            eCheckInfo.CheckNumber = GetECHECKDATAvb1.txtCheckNo.Text
            eCheckInfo.SocialSecurityNo = GetECHECKDATAvb1.txtSocialSecurityNo.Text
            eCheckInfo.LicenseNumber = GetECHECKDATAvb1.txtLicenseNo.Text
            eCheckInfo.LicenseState = GetECHECKDATAvb1.txtLicenseState.Text
        End If
        Return eCheckInfo
    End Function
End Class
