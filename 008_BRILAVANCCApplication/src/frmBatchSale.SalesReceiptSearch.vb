' Loads pending, positive-total QuickBooks sales receipts into the form's shared result table and
' grid, then charges the selected rows in customer groups. The search fills
' invoiceresultdataTable. The charge routine later reads its Select, customer, TRCValue,
' ARAccount, transaction type and TxnID columns back. btnCharge_Click charges nothing itself: it
' prunes the selection and opens the PIN panel. ChargeForAllRecurringInvoices groups the selected
' rows and picks one payment source per group: the card stored in QuickBooks, a stored TRC token,
' or a payment-details dialog. It then passes the group's invoices to ChargingForTransactions or
' ChargingForGroupOfTransactions. Failures are written back to the grid through
' UpdateListViewTRCError, and both stages share the progress bar.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports BRILAVAN.CommonClasses
Imports BRILAVAN.QBLayer
Imports System.Collections.Generic
Imports MTSCRANET.SCRAClass

Partial Public Class frmBatchSale
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"

#End Region

#Region "Search Transactions"

    ''' <summary>
    ''' Searches the transactions and load it to Invoice Listview for
    ''' which Charge result has not been populated.
    ''' </summary>
    ' ReSharper disable once UnusedMember.Local
    Private Sub SearchAndLoadSalesReceiptTrans(customerName As String, isReadAll As Boolean)

        'Reset values
        declinedTransactions = Nothing
        ' These are form-level fields. pendingPostTransactions is tested for Nothing inside the
        ' receipt loop below, so its value at that point decides whether the pending-post lookup
        ' runs.
        pendingPostTransactions = Nothing
        distinctCustomerList = Nothing


        'Fetch sales receipt from QuickBooks if any one is checked

        updateStatus(FETCHING_SALES_RECEIPTS, Color.Green, True)

        ' The two range boxes choose the overload. Both checked passes the number and date bounds,
        ' date only passes the dates, and number only passes the bounds. The number bounds go in
        ' as raw text box strings, and .Date drops the time part of each picker value.
        If chkDateRange.Checked And chkNumberRange.Checked Then
            ' Get transactions as per date range and invoice range
            salesReceiptList = erpDataManager.GetOpenSalesReceipts(txtFromNumber.Text, txtToNumber.Text, dtpFromDate.Value.Date, dtpToDate.Value.Date, customerName)
        Else
            If chkDateRange.Checked And chkNumberRange.Checked = False Then
                salesReceiptList = erpDataManager.GetOpenSalesReceipts(dtpFromDate.Value.Date, dtpToDate.Value.Date, customerName)
            End If
            If chkDateRange.Checked = False And chkNumberRange.Checked Then
                salesReceiptList = erpDataManager.GetOpenSalesReceipts(txtFromNumber.Text, txtToNumber.Text, customerName)
            End If
        End If


        updateStatus(FETCHING_DECLINED_SALES_RECEIPTS, Color.Green, True)

        updateStatus(FETCHING_PENDING_SALES_RECEIPTS, Color.Green, True)

        updateStatus("Fetching the sales receipts....", Color.Green, True)

        ' The result table is emptied before rows are added, so each search replaces the grid's
        ' contents instead of appending, and the serial number written for each row restarts at 1.
        distinctCustomerList = New List(Of String)()
        invoiceresultdataTable.Rows.Clear()

        Dim listViewItem As ListViewItem
        Dim dataRows As DataRow()

        Dim alreadyPendingPostSelected As Boolean
        Dim addedInGrid As Boolean


        If salesReceiptList IsNot Nothing Then
            pbSearchTransactions.Visible = True
            ' The count is held as a Double, so 100 divided by it is fractional before it is
            ' assigned to the integer Step property. For example, 3 receipts give 33.33, stored as
            ' 33.
            Dim totalReceiptCount As Double = salesReceiptList.Count
            If totalReceiptCount > 0 Then
                pbSearchTransactions.Step = 100 / totalReceiptCount
            Else
                pbSearchTransactions.Step = 0
            End If

            ' Lowered by one because the For bound below is inclusive. With no receipts the bound
            ' becomes -1 and the loop body never runs.
            totalReceiptCount = totalReceiptCount - 1


            For saleReceiptCount As Integer = 0 To totalReceiptCount
                'Get the ListViewItem Object
                If salesReceiptList.GetAt(saleReceiptCount).TotalAmount IsNot Nothing Then
                    ' Only receipts with a present, positive total go on. A receipt whose
                    ' TotalAmount is missing or zero is skipped, but it still advances the
                    ' progress bar at the end of the pass.
                    If salesReceiptList.GetAt(saleReceiptCount).TotalAmount.GetValue() > 0 Then
                        Dim salesReceipt As Interop.QBFC8.ISalesReceiptRet = salesReceiptList.GetAt(saleReceiptCount)

                        ' Only receipts flagged as pending are staged; all others produce no table
                        ' row.
                        If salesReceipt.IsPending.GetValue() Then

                            ' The ListViewItem only stages values here. Its text is the name of
                            ' TransactionTypes value 1, followed by the ref number, customer,
                            ' date, amount and two blank placeholders. Only the ref number and
                            ' customer subitems are copied into the table row below.
                            listViewItem = New ListViewItem([Enum].GetName(GetType(Enumerations.TransactionTypes), 1))
                            listViewItem.SubItems.Add(salesReceipt.RefNumber.GetValue())
                            listViewItem.SubItems.Add(salesReceipt.CustomerRef.FullName.GetValue())
                            listViewItem.SubItems.Add(salesReceipt.TxnDate.GetValue())
                            listViewItem.SubItems.Add(salesReceipt.TotalAmount.GetValue())
                            listViewItem.SubItems.Add(String.Empty) ' Add blank Authorization Code
                            listViewItem.SubItems.Add(String.Empty) ' Add blank ClearingTransactionID Code


                            If pendingPostTransactions IsNot Nothing Then

                                ' The TxnID is embedded in quotes, so the match is an exact string
                                ' comparison on the TransactionId column.
                                dataRows = pendingPostTransactions.Select("TransactionId='" & salesReceipt.TxnID.GetValue() & "'")

                                If dataRows IsNot Nothing Then
                                    If dataRows.Length > 0 Then

                                        ' Subitems 5 and 6 are the two blank placeholders added
                                        ' above. They take columns 6 and 7 of the pending-post
                                        ' table, and DirectCast throws if those cells do not hold
                                        ' a String.
                                        listViewItem.SubItems(5).Text = DirectCast(dataRows(0).Table.Rows(0)(6), String)
                                        listViewItem.SubItems(6).Text = DirectCast(dataRows(0).Table.Rows(0)(7), String)

                                        ' The receipt's index in salesReceiptList becomes the last
                                        ' subitem. addedInGrid records this, so the fallback below
                                        ' does not append the index a second time.
                                        listViewItem.SubItems.Add(Convert.ToString(saleReceiptCount))

                                        addedInGrid = True

                                    End If
                                End If
                                dataRows = Nothing
                            End If

                            ' Runs when no pending-post row matched, so each staged item ends with
                            ' exactly one index subitem.
                            If Not addedInGrid Then
                                listViewItem.SubItems.Add(Convert.ToString(saleReceiptCount))
                                ' Store ID of SalesReceiptList
                            End If

                            alreadyPendingPostSelected = False

                            ' Reset because the flag is declared outside the loop and would
                            ' otherwise carry over to the next receipt. The row added next holds a
                            ' running serial number, an unchecked Select flag, the ref number, the
                            ' customer, a short date and the amount in N2 format (1234.5 becomes
                            ' 1,234.50 under an English culture). It also holds the TxnID, which
                            ' ChargeForAllRecurringInvoices later uses to fetch each invoice.
                            addedInGrid = False
                            ' The receipt's row goes into the grid's table, in the invoice rows' columns.
                            invoiceresultdataTable.Rows.Add(invoiceresultdataTable.Rows.Count + 1, False, listViewItem.SubItems(1).Text, listViewItem.SubItems(2).Text, salesReceipt.TxnDate.GetValue().ToShortDateString(), salesReceipt.TotalAmount.GetValue().ToString("N2"), "", "", "", "", "", "", "", "", salesReceipt.TxnID.GetValue(), "", "")
                        End If
                        salesReceipt = Nothing
                    End If
                End If

                listViewItem = Nothing
                ' Every pass steps the progress bar, repaints the form and lets pending window
                ' messages run through DoEvents, including passes for skipped receipts. This keeps
                ' the form responsive while a long list is processed.
                pbSearchTransactions.PerformStep()
                Update()
                Application.DoEvents()
            Next
            ' The grid is bound only when a receipt list exists, and only after all rows are in
            ' the table.
            grdResult.DataSource = invoiceresultdataTable
            ' These four columns stay in the table for the charge routine but are hidden from the
            ' user. Each name must match a grid column for the Visible assignment to work.
            For Each hidden As String In {"Expirationstatus", "TRCValue", "ARAccount", "TxnID"} : grdResult.Columns(hidden).Visible = False : Next
        End If
    End Sub

#End Region


#Region "Charge Customer"

    'charge Customer 
    Private Sub btnCharge_Click(sender As Object, e As EventArgs) Handles btnCharge.Click

        Dim objFunctions As New QBFunctions

        ' The combo box text is mapped through QBFunctions.GetPaymentMethod, and then spaces and
        ' hyphens are removed, so a result such as "E-Check" becomes "ECheck".
        strPaymentType = objFunctions.GetPaymentMethod(GetccdatAvb1.cmbPayMethod.Text)

        strPaymentType = strPaymentType.Replace(" ", "").Replace("-", "")

        ' When the mapping gives an empty string, the raw combo text is used instead, and in that
        ' case spaces and hyphens are not stripped.
        If String.IsNullOrEmpty(strPaymentType) Then
            strPaymentType = GetccdatAvb1.cmbPayMethod.Text
        End If

        ' With token processing on, any selected row whose PayGuard cell is empty is unchecked,
        ' since it has no token to charge with. Column index 1 is the Select checkbox.
        If chkProcessByTRC.Checked Then
            For i As Integer = 0 To grdResult.Rows.Count - 1
                If grdResult.Rows(i).Cells(1).Value = True Then
                    If grdResult.Rows(i).Cells("PayGuard").Value = String.Empty Then
                        grdResult.Rows(i).Cells(1).Value = False
                    End If
                End If
            Next
        End If

        ' Select-all is cleared if any row is now unchecked, including rows the token filter just
        ' unchecked, so the box matches the grid.
        If chkSelectAll.Checked Then
            For k As Integer = 0 To grdResult.Rows.Count - 1
                If grdResult.Rows(k).Cells(1).Value = False Then
                    chkSelectAll.Checked = False
                End If
            Next
        End If
        removeSucessItems()

        ' The handler ends by setting count to 1 and opening the PIN panel with an empty, focused
        ' entry box, with lblTransHelp sent behind it.
        count = 1
        txtPinNumber.Text = String.Empty
        pnlUserPin.Visible = True
        lblTransHelp.SendToBack()
        txtPinNumber.Focus()

    End Sub

    ''' <summary>
    ''' Charges the customer for all selected "Recurring Transactions
    ''' which Charge result has not been populated.
    ''' </summary>
    Private Sub ChargeForAllRecurringInvoices(Optional ByVal cardInfo As CreditCardInformation = Nothing, Optional ByVal echeckInfo As ECheckInformation = Nothing)


        Dim listViewItem As ListViewItem
        Dim HashTableValues As New Hashtable


        Dim ArrCustomerGroups As New ArrayList()
        Dim InvoiceIDList As List(Of Interop.QBFC8.IInvoiceRet)

        Dim customerName As String = String.Empty
        Dim paymentMode As String = String.Empty
        Dim trcValue As String = String.Empty
        Dim arAccount As String = String.Empty
        Dim TotalChargeAmount As Integer = 0
        ' The bar is set to 5 before grouping and to 16 once grouping ends; after that it advances
        ' one step per group.
        pbSearchTransactions.Value = 5
        HashTableValues = New Hashtable

        InvoiceIDList = New List(Of Interop.QBFC8.IInvoiceRet)

        ' This local list shadows the form field of the same name, so grouping here leaves the
        ' list built by the search untouched.
        Dim distinctCustomerList As New List(Of String)()
        Dim distinctTransactionTypeList As New List(Of String)()
        Dim aRgeIdsGroup As New ArrayList()
        Dim argGroups As New ArrayList()

        Dim invoiceId As String
        Dim invoiceRet As Interop.QBFC8.IInvoiceRetList
        Dim invoices As Interop.QBFC8.IInvoiceRet = Nothing

        ' First pass: build one group for each distinct combination of customer, TRC value, AR
        ' account and transaction type among the selected rows.
        For rowIndex As Integer = 0 To (invoiceresultdataTable.Rows.Count - 1)
            ' TransactionType is a form-level value reset for every row. It is filled from the row
            ' only when the Payguard cell contains "E"; for other rows it stays empty in both the
            ' group key and the filter.
            TransactionType = String.Empty
            If invoiceresultdataTable.Rows(rowIndex)("Select") = True Then
                customerName = invoiceresultdataTable.Rows(rowIndex)(CUSTOMER)
                trcValue = invoiceresultdataTable.Rows(rowIndex)("TRCValue")
                arAccount = invoiceresultdataTable.Rows(rowIndex)("ARAccount")
                paymentMode = invoiceresultdataTable.Rows(rowIndex)("Payguard")

                If paymentMode.Contains("E") Then
                    TransactionType = invoiceresultdataTable.Rows(rowIndex)(TRANS_TYPE)
                    ' Each entry is the payment mode, one space and the transaction type, which is
                    ' the format GetTransactionType splits on later. Duplicate entries are
                    ' skipped.
                    If Not distinctTransactionTypeList.Contains(paymentMode & " " & TransactionType) Then
                        distinctTransactionTypeList.Add(paymentMode & " " & TransactionType)

                    End If
                End If

                ' The key is the four values joined with no separator. A key already seen means
                ' the row was gathered when its group was first built, so it is not processed
                ' again.
                If Not distinctCustomerList.Contains(customerName & trcValue & arAccount & TransactionType) Then
                    ' Added ARAccount
                    distinctCustomerList.Add(customerName & trcValue & arAccount & TransactionType)

                    ' Re-reads the whole table for rows sharing the four values, each passed
                    ' through ValidationProcess.FormatText before being quoted. Unselected rows in
                    ' the result are dropped by the check below.
                    Dim invoiceSelected As DataRow() = invoiceresultdataTable.Select((String.Format("Customer='{0}' and TRCValue='{1}' and ARAccount='{2}' and [Transaction Type]='{3}'", BRILAVAN.CommonClasses.ValidationProcess.FormatText(customerName), ValidationProcess.FormatText(trcValue), ValidationProcess.FormatText(arAccount), ValidationProcess.FormatText(TransactionType))))
                    InvoiceIDList = New List(Of Interop.QBFC8.IInvoiceRet)

                    For counter As Integer = 0 To invoiceSelected.Length - 1 Step 1
                        If invoiceSelected(counter)("Select") = True Then

                            invoiceId = invoiceSelected(counter)("TxnID")
                            ' Each selected row's TxnID is resolved to an invoice with its own
                            ' call, so a group of n rows makes n lookups.
                            invoices = erpDataManager.GetINvoiceForGivenTxnID(invoiceId)
                            InvoiceIDList.Add(invoices)
                        End If
                    Next

                    ' A group is an ArrayList read back by position in the second pass: customer
                    ' name at 0, TRC value at 1 and the invoice list at 2. The AR account and
                    ' transaction type are not kept.
                    aRgeIdsGroup = New ArrayList()

                    aRgeIdsGroup.Add(customerName)
                    aRgeIdsGroup.Add(trcValue)
                    aRgeIdsGroup.Add(InvoiceIDList)
                    argGroups.Add(aRgeIdsGroup)
                End If
            End If
        Next


        pbSearchTransactions.Value = 16

        If argGroups.Count > 0 Then
            ' For example, 4 groups give a step of 25.
            pbSearchTransactions.Step = 100 / argGroups.Count
        Else
            pbSearchTransactions.Step = 0
        End If

        ' Second pass: for each group, choose a payment source, then charge the group or record an
        ' error.
        For ChargeGroupCount As Integer = 0 To argGroups.Count - 1

            aRgeIdsGroup = argGroups(ChargeGroupCount)

            ' Declared inside the loop so that no card, e-check, token or error state leaks from
            ' one group into the next.
            Dim chargeCardInfo As CreditCardInformation = Nothing
            Dim chargeECheckInfo As ECheckInformation = Nothing
            Dim trcresult As String = String.Empty
            Dim trcSuffix As String = String.Empty
            Dim processByTRC As Boolean = False
            Dim errorcondition As Boolean = False
            Dim enuPaymentMode As Enumerations.PaymentMode

            'Get all the input values from customer group
            Dim chargeTransactionID As String = String.Empty
            Dim authorizationCode As String = String.Empty
            Dim avsResult As String = String.Empty



            InvoiceIDList = aRgeIdsGroup(2)
            customerName = aRgeIdsGroup(0)

            updateStatus("Charging for '" & customerName & "'", Color.Green, True)

            ' The card or e-check passed into the method is the default and may be replaced below.
            ' If none of the existing-card, token or dialog conditions applies, the group is
            ' charged with these passed-in details and enuPaymentMode is not set.
            If (cardInfo IsNot Nothing) Then
                chargeCardInfo = cardInfo
            End If

            If (echeckInfo IsNot Nothing) Then
                chargeECheckInfo = echeckInfo
            End If

            ' processMessage builds up a text log across all groups, with a header here and a
            ' separator line once the group is done.
            processMessage += "Charging for '" & customerName & "'" & vbNewLine
            processMessage += "---------------------------------------------------------" & vbNewLine

            ' Precedence: the customer's card stored in QuickBooks comes first, then the stored
            ' TRC token, then the payment-details dialog.
            If (Me.chkExistingCC.Checked = True) Then
                chargeCardInfo = GetCreditCardInfoFromQB(customerName)
                ApplicationLog.WriteToLog(Enumerations.LogType.Information, "Charging for customer " & customerName)
                ' A missing card marks every selected grid row of this customer as an error, and
                ' the group is not charged.
                If (chargeCardInfo Is Nothing) Then

                    Me.UpdateListViewTRCError(customerName, Enumerations.ChargeResult.CheckErrorResult.ToString(), "No Credit Card information exist in QB")
                    processMessage += "No Credit Card information exist in QB" & vbNewLine
                    errorcondition = True
                Else
                    enuPaymentMode = Enumerations.PaymentMode.CreditCard
                End If
            Else
                If (Me.chkProcessByTRC.Checked = True) Then

                    trcresult = aRgeIdsGroup(1)
                    Me.oldTRCValue = trcresult


                    ' The value is split on spaces to choose the positions requested from
                    ' GetParsedTRCValue. With more than two words, position 0 is the prefix, 1 the
                    ' token and 2 the suffix. With two or fewer, there is no prefix, 0 is the
                    ' token and 1 is the suffix.
                    If trcresult.Split(" ").Length > 2 Then
                        PrefixTRCValue = ValidationProcess.GetParsedTRCValue(trcresult, paymentComponent.GatewayName, 0)
                        trcSuffix = ValidationProcess.GetParsedTRCValue(trcresult, paymentComponent.GatewayName, 2)
                        trcresult = ValidationProcess.GetParsedTRCValue(trcresult, paymentComponent.GatewayName, 1)
                    Else
                        PrefixTRCValue = String.Empty
                        trcSuffix = ValidationProcess.GetParsedTRCValue(trcresult, paymentComponent.GatewayName, 1)
                        trcresult = ValidationProcess.GetParsedTRCValue(trcresult, paymentComponent.GatewayName, 0)
                    End If



                    ' The group is rejected only when both the token and the suffix are empty; if
                    ' either one is present, the group still proceeds.
                    If trcresult = String.Empty And trcSuffix = String.Empty Then
                        UpdateListViewTRCError(customerName, Enumerations.ChargeResult.CheckErrorResult.ToString(), "No TRC value found for this customer")

                        processMessage += "No TRC Value for this customer" & vbNewLine
                        errorcondition = True
                    Else
                        processByTRC = True
                        enuPaymentMode = Enumerations.PaymentMode.PayGuardToken
                    End If
                Else
                    ' The dialog is shown only when all customers were read or the customer-name
                    ' filter is off.
                    If (Me.chkReallAll.Checked = True Or chkCustomerName.Checked = False) Then
                        Dim frmPaymentMode As frmGetPaymentDetails
                        frmPaymentMode = New frmGetPaymentDetails(service_mgr, ePayComponent)
                        frmPaymentMode.selectedCustomer = customerName
                        frmPaymentMode.erpDataMgr = erpDataManager
                        frmPaymentMode.paymentComponent = paymentComponent
                        frmPaymentMode.LoadPaymentMethod(erpDataManager)
                        Select Case frmPaymentMode.ShowDialog()
                            Case DialogResult.Abort
                                ' Abort ends the whole batch by throwing out of the loop. Groups
                                ' already handled are not revisited, and later groups are never
                                ' attempted.
                                Throw New Exception("Batch charge process is cancelled.")
                            Case DialogResult.Cancel
                                ' Cancel marks as not charged each grid row whose ref number cell
                                ' (index 2) matches an invoice's RefNumber. Matching is by ref
                                ' number, not by TxnID.
                                For invoice As Integer = 0 To InvoiceIDList.Count - 1
                                    For gridIndex As Integer = 0 To grdResult.Rows.Count - 1
                                        invoiceId = InvoiceIDList.Item(invoice).RefNumber.GetValue()
                                        If invoiceId = grdResult.Rows(gridIndex).Cells(2).Value.ToString Then
                                            grdResult.Rows(gridIndex).Cells(CHARGE_RESULT).Value = "Not Charged"
                                            grdResult.Rows(gridIndex).Cells("Error Result").Value = "No payment details entered"
                                            grdResult.Rows(gridIndex).DefaultCellStyle.BackColor = Color.LightSalmon
                                            grdResult.Rows(gridIndex).Cells("Expirationstatus").Value = "5"
                                            grdResult.Rows(gridIndex).Cells("AVS Result").Value = String.Empty

                                        End If
                                    Next
                                Next
                                errorcondition = True
                            Case DialogResult.OK
                                Select Case frmPaymentMode.selectedPaymentMethod
                                    Case Enumerations.PaymentMode.CreditCard
                                        chargeCardInfo = frmPaymentMode.ccinfo
                                        If (chargeCardInfo Is Nothing) Then
                                            Me.UpdateListViewTRCError(customerName, Enumerations.ChargeResult.CheckErrorResult.ToString(), "No Credit Card information entered")


                                            errorcondition = True
                                        Else
                                            enuPaymentMode = Enumerations.PaymentMode.CreditCard
                                        End If
                                    Case Enumerations.PaymentMode.Echeck
                                        chargeECheckInfo = frmPaymentMode.echeck
                                        If (chargeECheckInfo Is Nothing) Then
                                            Me.UpdateListViewTRCError(customerName, Enumerations.ChargeResult.CheckErrorResult.ToString(), "No E-Check Details entered.")

                                            errorcondition = True
                                        Else
                                            enuPaymentMode = Enumerations.PaymentMode.Echeck
                                            TransactionType = chargeECheckInfo.TransType
                                        End If

                                    Case Enumerations.PaymentMode.PayGuardToken
                                        ' accessstate and TRCforCustomer are read through the
                                        ' frmGetPaymentDetails class name, not the dialog
                                        ' instance. When set, the full string gives the prefix
                                        ' from position 0, the token from 1 and the suffix from 2;
                                        ' otherwise the dialog's own fields are used as they are.
                                        If (frmGetPaymentDetails.accessstate = True) Then
                                            trcresult = frmGetPaymentDetails.TRCforCustomer.ToString()
                                            PrefixTRCValue = ValidationProcess.GetParsedTRCValue(trcresult, paymentComponent.GatewayName, 0)
                                            trcSuffix = ValidationProcess.GetParsedTRCValue(trcresult, paymentComponent.GatewayName, 2)
                                            trcresult = ValidationProcess.GetParsedTRCValue(trcresult, paymentComponent.GatewayName, 1)
                                        Else
                                            PrefixTRCValue = frmPaymentMode.prefixvalue
                                            trcresult = frmPaymentMode.TRCValue
                                            trcSuffix = frmPaymentMode.TRCSuffix
                                        End If
                                        ' On this path only an empty token rejects the group;
                                        ' unlike the stored-token path, the suffix is not checked.
                                        If trcresult = String.Empty Then
                                            UpdateListViewTRCError(customerName, Enumerations.ChargeResult.CheckErrorResult.ToString(), "No TRC value found for this customer")
                                            errorcondition = True
                                        Else
                                            processByTRC = True
                                            enuPaymentMode = Enumerations.PaymentMode.PayGuardToken
                                        End If
                                End Select
                                ' Disposal and clearing of the dialog happen in the OK branch, and
                                ' any exception they raise is ignored.
                                Try
                                    frmPaymentMode.Dispose()
                                    frmPaymentMode = Nothing
                                Catch
                                End Try
                        End Select
                    End If
                End If
            End If

            ' Both branches call the same pair of methods. They differ only in what goes to
            ' GetTransactionType: e-check groups look up by the TRC token, and other modes by the
            ' TRC suffix. Single charges are tagged Invoicing and group charges Sale.
            If errorcondition = False Then
                If (enuPaymentMode = Enumerations.PaymentMode.Echeck) Then
                    If (Me.chkGroupCharge.Checked = False) Then
                        ChargingForTransactions(InvoiceIDList, processByTRC, enuPaymentMode, Enumerations.TransactionTypes.Invoicing, chargeCardInfo, chargeECheckInfo, trcresult, "", Me.chkReallAll.Checked, trcSuffix, customerName)
                    Else
                        If Me.chkGroupCharge.Checked = True Then
                            ChargingForGroupOfTransactions(InvoiceIDList, processByTRC, enuPaymentMode, Enumerations.TransactionTypes.Sale, chargeCardInfo, chargeECheckInfo, trcresult, "", Me.chkReallAll.Checked, trcSuffix, customerName, GetTransactionType(distinctTransactionTypeList, trcresult))
                        End If
                    End If
                Else
                    If (Me.chkGroupCharge.Checked = False) Then
                        ChargingForTransactions(InvoiceIDList, processByTRC, enuPaymentMode, Enumerations.TransactionTypes.Invoicing, chargeCardInfo, chargeECheckInfo, trcresult, "", Me.chkReallAll.Checked, trcSuffix, customerName)
                    Else
                        If Me.chkGroupCharge.Checked = True Then
                            ChargingForGroupOfTransactions(InvoiceIDList, processByTRC, enuPaymentMode, Enumerations.TransactionTypes.Sale, chargeCardInfo, chargeECheckInfo, trcresult, "", Me.chkReallAll.Checked, trcSuffix, customerName, GetTransactionType(distinctTransactionTypeList, trcSuffix))
                        End If
                    End If

                End If

            End If

            processMessage += "---------------------------------------------------------" & vbNewLine
            updateStatus("Charging for '" & customerName & "' is completed", Color.Green, True)
            ' The bar steps once per group, whether the group was charged or errored, and DoEvents
            ' lets the form repaint between groups.
            pbSearchTransactions.PerformStep()
            Update()
            Application.DoEvents()
            customerName = Nothing
        Next

    End Sub

    ''' <summary>
    ''' Returns the transaction type paired with PayguardCode in entries made of a code, a space and
    ''' a type. The first entry whose text before the first space equals the code gives the text up
    ''' to the next space. For example, with "E1 Checking" and "E2 Savings", code "E2" returns
    ''' "Savings". A multi-word type yields only its first word. No match, an empty list or any
    ''' exception yields an empty string.
    ''' </summary>
    Private Function GetTransactionType(ByVal lstPayguardCollection As List(Of String), ByVal PayguardCode As String)
        Try
            If lstPayguardCollection.Count > 0 Then
                For itemIndex As Integer = 0 To lstPayguardCollection.Count - 1
                    If lstPayguardCollection(itemIndex).Contains(" ") Then
                        If lstPayguardCollection(itemIndex).Split(" "c)(0) = PayguardCode Then
                            Return lstPayguardCollection(itemIndex).Split(" "c)(1)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Marks every selected grid row whose customer cell (index 3) equals the name, across all of
    ''' that customer's groups. Each such row gets the given result and message, a salmon background
    ''' and Expirationstatus "5", the same marker the dialog's Cancel path writes. Unselected rows
    ''' are left alone.
    ''' </summary>
    Private Sub UpdateListViewTRCError(ByVal customerName As String, ByVal ChargeResult As String, ByVal errorMessage As String)
        For index As Integer = 0 To grdResult.Rows.Count - 1
            If grdResult.Rows(index).Cells(1).Value = True Then
                If grdResult.Rows(index).Cells(3).Value = customerName Then
                    grdResult.Rows(index).Cells(CHARGE_RESULT).Value = ChargeResult
                    grdResult.Rows(index).Cells("Error Result").Value = errorMessage
                    grdResult.Rows(index).DefaultCellStyle.BackColor = Color.LightSalmon
                    grdResult.Rows(index).Cells("Expirationstatus").Value = "5"
                End If
            End If
        Next
    End Sub


#End Region
    ''' <summary>
    ''' Builds card details from the QuickBooks customer record. It returns Nothing when no customer
    ''' is found or the customer has no card info. It also returns Nothing when an exception occurs,
    ''' because the error is only logged and the function ends without a Return. Each field is
    ''' copied only when QuickBooks supplies it.
    ''' </summary>
    Public Function GetCreditCardInfoFromQB(ByVal customerName As String) As CreditCardInformation
        Try
            Dim ret As CreditCardInformation = Nothing
            Dim cust As Interop.QBFC8.ICustomerRet = Nothing
            ' get customer info from QB
            Dim ccinfo As CreditCardInformation = Nothing
            cust = erpDataManager.GetCustomerGivenCustomerName(customerName)
            If (cust IsNot Nothing) Then
                If (cust.CreditCardInfo IsNot Nothing) Then
                    ccinfo = New CreditCardInformation()
                    If (cust.Email IsNot Nothing) Then
                        ccinfo.CustomerEmailID = cust.Email.GetValue()
                    End If

                    With cust.CreditCardInfo
                        If (.CreditCardNumber IsNot Nothing) Then
                            ccinfo.CreditCardNo = (.CreditCardNumber.GetValue())
                        End If
                        If (.ExpirationMonth IsNot Nothing) Then
                            ' Single-digit months are zero-padded, so 7 becomes "07" while 11
                            ' stays "11".
                            ccinfo.ExpMonth = IIf((.ExpirationMonth.GetValue.ToString.Length >= 2), .ExpirationMonth.GetValue.ToString, "0" + .ExpirationMonth.GetValue.ToString)
                        End If

                        If (.ExpirationYear IsNot Nothing) Then
                            ccinfo.ExpYear = (.ExpirationYear.GetValue().ToString)
                        End If
                        If (.NameOnCard IsNot Nothing) Then
                            ccinfo.CardHolderName = (.NameOnCard.GetValue())
                        End If
                        If (cust.PreferredPaymentMethodRef IsNot Nothing) Then
                            ' The card type comes from the customer's preferred payment method
                            ' name, not from the card record itself.
                            ccinfo.CardType = (cust.PreferredPaymentMethodRef.FullName.GetValue())
                        End If
                        If (.CreditCardAddress IsNot Nothing) Then
                            ccinfo.CustAddress = (.CreditCardAddress.GetValue())
                        End If
                        If (.CreditCardPostalCode IsNot Nothing) Then
                            ccinfo.CustZipCode = (.CreditCardPostalCode.GetValue())
                        End If
                    End With
                    ret = ccinfo
                Else
                    ret = Nothing
                End If
            Else
                ret = Nothing
            End If
            Return ret
        Catch ex As Exception
            ' The log entry joins the message and the stack trace with no separator.
            ApplicationLog.WriteToLog(Enumerations.LogType.Exception, ex.Message + ex.StackTrace)
        End Try
    End Function


End Class
