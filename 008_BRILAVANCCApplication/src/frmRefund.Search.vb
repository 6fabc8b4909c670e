' Drives the search side of the refund form, where the Search button sends tab 0 to a credit memo
' search and tab 1 to a void search. The credit memo search validates its filters, fetches memos
' from erpDataManager, and hands the list to LoadCreditMemoRetList on a thread-pool thread. That
' worker turns each memo into a string row and marshals batches of five to DisplayResults on the
' UI thread through Invoke, pausing on the mWait event between batches. The void search runs on
' the UI thread, matching the open batch against a decrypted table of processed transactions and
' adding rows through LoadVoidData. The shared flags mCancel, mRunning and flag tie the worker,
' the Clear button and the select-all logic together.
#Region "Imports"
Imports System.Net
Imports Interop.QBFC8
Imports BRILAVAN.CommonClasses
#End Region

Partial Public Class frmRefund
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Controls"
#End Region

#Region "Methods"
#Region "Credit Memo Search"
    ''' <summary>
    ''' Lets CreditMemoSearch start LoadCreditMemoRetList on a thread-pool thread through the
    ''' delegate's BeginInvoke.
    ''' </summary>
    Private Delegate Sub LoadCreditMemoRetListDelegate(ByVal _iCreditMemoRetList As ICreditMemoRetList)
    ''' <summary>
    ''' Used by the worker thread to pass a batch of rows to DisplayResults on the UI thread through
    ''' Me.Invoke.
    ''' </summary>
    Private Delegate Sub Display(ByVal list As List(Of String()))


    ' Populating CreditMemo Search Result
    Private Sub LoadCreditMemoRetList(ByVal _iCreditMemoRetList As ICreditMemoRetList)


        ' Holds the current batch of up to five rows and is reused across batches, being cleared
        ' after each one is displayed.
        Dim CreditMemoList As New List(Of String())
        Dim lvArr As String()
        Dim i As Integer

        'Delegate initiation for passing each record as vals list(of String())
        Dim mDisDelegate As New Display(AddressOf DisplayResults)

        '' Delegate initiation control property modifier
        Dim mDisProgressStatus As New DisPrgStatusDeg(AddressOf DisplayPrgStatus)

        ' Lock the return list for sync data retrieval
        SyncLock _iCreditMemoRetList

            ' Progress status is invoked once per record, including records that are then skipped
            ' for having no remaining credit.
            For i = 0 To _iCreditMemoRetList.Count - 1

                ' The Try sits inside the loop, so a record that throws is logged and reported
                ' while the loop moves on to the next record.
                Try
                    ' Display progress status
                    Me.Invoke(mDisProgressStatus, True)

                    ' Skip the deposited transaction
                    If Not _iCreditMemoRetList.GetAt(i).CreditRemaining.GetValue > 0 Then Continue For

                    ' A record gets here only when CreditRemaining is above zero. String(9) gives
                    ' ten slots, 0 to 9: 0 is ref number, 1 ship date, 2 total, 3 template, 4 to 6
                    ' blank, 7 TxnID, 8 AR account, and 9 is left Nothing.
                    lvArr = New String(9) {}
                    If Not _iCreditMemoRetList.GetAt(i).RefNumber Is Nothing Then
                        lvArr(0) = _iCreditMemoRetList.GetAt(i).RefNumber.GetValue
                    Else
                        lvArr(0) = String.Empty
                    End If

                    If Not _iCreditMemoRetList.GetAt(i).ShipDate Is Nothing Then
                        ' Month abbreviation, two-digit day, comma and four-digit year, with no
                        ' space after the comma.
                        lvArr(1) = _iCreditMemoRetList.GetAt(i).ShipDate.GetValue.ToString("MMM dd,yyyy")
                    Else
                        lvArr(1) = String.Empty
                    End If

                    If Not _iCreditMemoRetList.GetAt(i).TotalAmount Is Nothing Then
                        ' N2 adds group separators and two decimals, so 1234.5 becomes "1,234.50"
                        ' under a culture that uses a comma separator.
                        lvArr(2) = CDec(_iCreditMemoRetList.GetAt(i).TotalAmount.GetValue).ToString("N2")
                    Else
                        lvArr(2) = String.Empty
                    End If


                    If Not _iCreditMemoRetList.GetAt(i).TemplateRef Is Nothing Then
                        lvArr(3) = _iCreditMemoRetList.GetAt(i).TemplateRef.FullName.GetValue
                    Else
                        lvArr(3) = String.Empty
                    End If

                    lvArr(4) = String.Empty
                    lvArr(5) = String.Empty
                    lvArr(6) = String.Empty
                    If Not _iCreditMemoRetList.GetAt(i).TxnID Is Nothing Then
                        lvArr(7) = _iCreditMemoRetList.GetAt(i).TxnID.GetValue
                    Else
                        lvArr(7) = String.Empty
                    End If
                    If Not _iCreditMemoRetList.GetAt(i).ARAccountRef Is Nothing Then
                        lvArr(8) = _iCreditMemoRetList.GetAt(i).ARAccountRef.FullName.GetValue
                    Else
                        lvArr(8) = String.Empty
                    End If

                    ' Lock the credit memo list for accumulating the first 5 credit memos
                    SyncLock CreditMemoList
                        ' Takes the same lock object that DisplayResults takes when it reads the
                        ' batch.
                        CreditMemoList.Add(lvArr)
                    End SyncLock

                    ' The array now belongs to the batch list, and the next record allocates a new
                    ' one.
                    lvArr = Nothing

                    ' mCancel is set by btnClear_Click. On cancel the partial batch is shown and
                    ' the worker returns at once, leaving the lock through Exit Sub and skipping
                    ' the progress hide and the completion message below.
                    If mCancel Then
                        Me.Invoke(mDisDelegate, CreditMemoList)
                        mRunning = False
                        Exit Sub
                    End If

                    'Delegate should be invoked before the list is overflown
                    If CreditMemoList.Count > 4 Then
                        ' Five rows in the batch trigger a display. Invoke blocks until
                        ' DisplayResults has copied the rows into ListViewItems, so clearing the
                        ' list afterwards does not affect shown rows. For example, 12 memos with
                        ' credit give batches of 5 and 5, and the remaining 2 are flushed after
                        ' the loop.
                        Me.Invoke(mDisDelegate, CreditMemoList)

                        ' DisplayResults sets mWait as its first step, so WaitOne returns once the
                        ' UI call has run. Reset re-arms the event for the next batch.
                        mWait.WaitOne()
                        mWait.Reset()
                        ' Emptying the credit memo list to accumulate new records
                        CreditMemoList.Clear()
                    End If

                Catch ex As Exception
                    ' The message goes to the log, and UpdateStats is then run on the UI thread to
                    ' show it in red.
                    ApplicationLog.WriteToLog(Enumerations.LogType.QBVBEX, ex.Message + ex.StackTrace)
                    Me.Invoke(New SearchStatusDelegate(AddressOf UpdateStats), ex.Message, Color.Red, True)
                End Try

            Next

            ' Flushes the last batch of fewer than five rows.
            If CreditMemoList.Count > 0 Then
                Me.Invoke(mDisDelegate, CreditMemoList)
            End If
            Me.Invoke(mDisProgressStatus, False)

        End SyncLock
        ' Cleared after the lock is released, once all batches have been handed to the UI.
        mRunning = False
        If lvRefundResult.Items.Count <= 0 Then
            ' BeginInvoke posts the status change without waiting, so the worker thread can
            ' finish.
            Me.BeginInvoke(New SearchStatusDelegate(AddressOf ShowSearchStatus), "No Transactions Found, Try Search again?", Color.Red, True)
        Else
            Me.BeginInvoke(New SearchCompletedDelegate(AddressOf ShowSearchCompleted))

        End If

    End Sub


    ''' <summary>
    ''' Its signature matches both ShowSearchStatus and UpdateStats, so either can be marshalled to
    ''' the UI thread.
    ''' </summary>
    Private Delegate Sub SearchStatusDelegate(msg As String, clr As Color, visibility As Boolean)
    Private Delegate Sub SearchCompletedDelegate()
    ''' <summary>
    ''' Enables Refund when either result list has rows. When only void rows exist it reports no
    ''' match, and otherwise it blanks column 6 of the credit memo rows.
    ''' </summary>
    Private Sub ShowSearchCompleted()
        If lvRefundResult.Items.Count > 0 Or lvVoidResult.Items.Count > 0 Then
            btnRefund.Enabled = True
            If Not lvRefundResult.Items.Count > 0 Then
                UpdateStats("No matching transactions found, Try search again?", Color.Red, True)
            Else
                lblStatus.Text = "Searching process completed."
                If lvRefundResult.Items.Count = 1 Then
                    ' With a single row, only index 0 has its column 6 blanked.
                    For index As Integer = 0 To lvRefundResult.Items.Count
                        If index = 0 Then
                            lvRefundResult.Items(index).SubItems(6).Text = ""
                        End If
                    Next
                Else
                    For index As Integer = 0 To lvRefundResult.Items.Count - 1
                        lvRefundResult.Items(index).SubItems(6).Text = ""
                    Next
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike UpdateStats, the visibility argument is not used: the label's visibility follows the
    ''' form's own Visible. DoEvents pumps messages so the label repaints.
    ''' </summary>
    Private Sub ShowSearchStatus(ByVal msg As String, ByVal clr As Color, ByVal visibility As Boolean)
        lblStatus.ForeColor = clr
        lblStatus.Text = msg
        lblStatus.Visible = Me.Visible
        Application.DoEvents()
    End Sub

    'Display Results after each delegate invocation of 5 or less than 5 items
    Private Sub DisplayResults(ByVal list As List(Of String()))
        ' Set before the rows are added, which releases the worker's WaitOne as soon as this
        ' Invoke returns.
        mWait.Set()
        Dim creditMemoItem As ListViewItem
        Dim i As Integer
        SyncLock list
            ' BeginUpdate and EndUpdate suspend repainting while the batch of up to five rows is
            ' added.
            lvRefundResult.BeginUpdate()
            For i = 0 To list.Count - 1
                ' The first array element becomes the item text, here the ref number, and the
                ' remaining elements become subitems in order.
                creditMemoItem = New ListViewItem(list.Item(i))
                lvRefundResult.Items.Add(creditMemoItem)
                creditMemoItem = Nothing
            Next
            lvRefundResult.EndUpdate()
        End SyncLock
    End Sub

#End Region

#Region "Credit Memo UnDeposited Search ---Event handler for button"

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' Refund stays disabled until a search shows results.
        btnRefund.Enabled = False

        ' And evaluates both sides. The check blocks only when the customer list is empty and the
        ' credit memo tab, or no tab, is selected, so the void tab can search without customers.
        If cmbCustomerJob.Items.Count <= 0 And tbRefund.SelectedIndex <= 0 Then
            UpdateStats("Customer and job list is empty.", Color.Red, True)
            Exit Sub
        End If
        Try
            SetVisibilityToUCs(False, False, False)
            lblStatus.Visible = True
            tCustCancel = True
            Me.lnkSwipeCCReader.Text = SWIPECCDATA_IN
            Me.lnkSwipeECheck.Text = SWIPEECHECK_IN

            UpdateStats("Searching transactions..", Color.Green, True)

            ' Index 0 is the credit memo tab and index 1 the void tab. Any other index only shows
            ' the status message.
            Select Case tbRefund.SelectedIndex
                Case 0
                    UpdateStats("Searching process started..", Color.Green, True)
                    lvRefundResult.Items.Clear()
                    ' CreditMemoSearch returns once the background load has started, so the
                    ' Finally below runs before the rows arrive.
                    CreditMemoSearch()
                Case 1  ' Void Transaction Search
                    UpdateStats("Searching process started..", Color.Green, True)
                    VoidCurrentTransaction()
            End Select

        Catch ex As Exception
            ' Also receives the "no transactions" exceptions thrown by both searches, showing them
            ' as a red status.
            ApplicationLog.WriteToLog(Enumerations.LogType.QBVBEX, ex.Message + ex.StackTrace)
            UpdateStats(ex.Message, Color.Red, True)
        Finally
            Me.pgBarResult.Visible = False
            Me.pgBarResult.Value = 0
        End Try

    End Sub

    ' Initiates Credit Memo Search
    Private Sub CreditMemoSearch()

        ' A failed validation returns before the Search button is disabled.
        If Not validationSearchCriteria() Then Exit Sub
        ' In this file, Search is re-enabled only by btnClear_Click on tab 0 or by the null-result
        ' branch below.
        btnSearch.Enabled = False
        pgBarResult.Visible = True
        pgBarResult.Value = 0
        chkSelectAll.Checked = False
        chkSelectAll.Enabled = False
        ' Resets the cancel flag, so an earlier Clear does not stop the new worker.
        mCancel = False
        mRunning = False
        UpdateStats("Retrieving credit memo transactions..", Color.Green, True)
        Dim _iCreditMemoRetList As ICreditMemoRetList
        ' Retrieving transactions based on date range and ref# range
        If chkDateRange.Checked And chkNumberRange.Checked Then
            ' There are four filter combinations: both, date only, number only, or neither.
            ' Date.MinValue and String.Empty are passed in place of the filter that is not
            ' checked.
            _iCreditMemoRetList = erpDataManager.GetCreditMemoGivenCustomer(cmbCustomerJob.Text, dtpFromDate.Value.Date, dtpToDate.Value.Date, txtFromNumber.Text, txtToNumber.Text)
        ElseIf Not chkNumberRange.Checked And chkDateRange.Checked Then
            _iCreditMemoRetList = erpDataManager.GetCreditMemoGivenCustomer(cmbCustomerJob.Text, dtpFromDate.Value.Date, dtpToDate.Value.Date, String.Empty, String.Empty)
        ElseIf Not chkDateRange.Checked And chkNumberRange.Checked Then
            _iCreditMemoRetList = erpDataManager.GetCreditMemoGivenCustomer(cmbCustomerJob.Text, Date.MinValue, Date.MinValue, txtFromNumber.Text, txtToNumber.Text)
        Else
            _iCreditMemoRetList = erpDataManager.GetCreditMemoGivenCustomer(cmbCustomerJob.Text, Date.MinValue, Date.MinValue, String.Empty, String.Empty)
        End If

        If Not _iCreditMemoRetList Is Nothing Then

            ' The step is Maximum divided by the record count. With Maximum 100 and 8 memos, 12.5
            ' rounds to even and gives 12. A count of zero throws DivideByZeroException, which
            ' btnSearch_Click reports.
            Dim iProgress As Decimal = Decimal.Divide(pgBarResult.Maximum, _iCreditMemoRetList.Count)
            pgBarResult.Step = Convert.ToInt32(iProgress)
            mRunning = True
            'multi-threading
            'Delegate for loading CreditMemo List
            Dim creditMemoDelegate As New LoadCreditMemoRetListDelegate(AddressOf LoadCreditMemoRetList)

            'Invoke the Thread 
            creditMemoDelegate.BeginInvoke(_iCreditMemoRetList, Nothing, Nothing)
            ' Runs after the worker starts, but before any of its rows can appear, because the
            ' worker's Invoke calls cannot run until this UI-thread handler returns.
            lvRefundResult.Items.Clear()

        Else
            btnSearch.Enabled = True
            pgBarResult.Visible = False
            ' The controls are restored before throwing, because btnSearch_Click only logs the
            ' exception and shows its message.
            Throw New Exception("No Transactions Found, Try Search again?")
        End If

    End Sub

    ' Validating the mandated fields depending upon the filtering criteria
    Private Function validationSearchCriteria() As Boolean

        If chkDateRange.Checked Then
            ' A positive Compare means From is later than To. Equal dates pass.
            If Date.Compare(dtpFromDate.Value.Date, dtpToDate.Value.Date) > 0 Then

                UpdateStats("From date should be less than To date.", Drawing.Color.Red, True)
                Return False
            End If
        End If

        If chkNumberRange.Checked Then
            ' Equal numbers pass. Non-numeric text makes CInt throw, and btnSearch_Click reports
            ' that exception.
            If CInt(txtFromNumber.Text.Trim) > CInt(txtToNumber.Text.Trim) Then

                UpdateStats("From Ref number should be less than To number.", Drawing.Color.Red, True)
                Return False
            End If
        End If

        Return True
    End Function

#End Region

#Region "Void Transaction Search"

    ''' <summary>
    ''' Runs entirely on the UI thread. It fetches the open batch for the chosen mode and looks up
    ''' each batch transaction in the decrypted processed-transaction table. It then loads the
    ''' matching sales receipt or received payment from the ERP and adds a void row for each one
    ''' that qualifies.
    ''' </summary>
    Private Sub VoidCurrentTransaction()

        lvVoidResult.Items.Clear()
        Me.Cursor = Cursors.WaitCursor
        Dim _IReceivePaymentToDepositRet As IReceivePaymentToDepositRet
        Dim _IReceivePaymentToDepositRetList As IReceivePaymentToDepositRetList
        Dim _ISalesReceiptRet As ISalesReceiptRet
        Dim _IReceivePaymentRet As IReceivePaymentRet
        'Getting the current batch transactionID
        Dim voidDR As DataRow()
        Dim strTxnID As String
        Dim strCustID As String
        Dim strVoidNo As String
        Dim strAmount As String
        Dim decAmount As Decimal
        Dim _strTransactionMode As String
        Dim i As Integer

        ' Retrieving the current open batch list holding transactionID's and recurring group name
        Try
            Me.pgBarResult.Value = 10

            UpdateStats("Retrieving transactions from the current batch..", Color.Green, True)

            ' The ACH or credit card radio button decides which batch is fetched.
            If rbtACH.Checked Then
                _strTransactionMode = ValidationProcess.AchTxnMode.ToString
            ElseIf rbtCC.Checked Then
                _strTransactionMode = ValidationProcess.CCTxnMode.ToString
            End If
            ' Passing Transaction Mode to get current open batch Datatable 
            paymentRequest.TxnMode = _strTransactionMode
            ' Configure security protocol
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

            ' ServicePointManager.SecurityProtocol is process-wide, so the TLS settings on the
            ' line above also apply to later web requests.
            voidTransactionDT = _iPayment.GetCurrentOpenBatchDT(_strTransactionMode)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.QBVBEX, ex.Message + ex.StackTrace)
            UpdateStats(ex.Message, Color.Red, True)
            ' Exit Sub inside a Try still runs the Finally, which resets the cursor again.
            Me.Cursor = Cursors.Default
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

        Me.pgBarResult.Value = 20
        ' A missing or empty batch ends the search with an exception that btnSearch_Click shows as
        ' the status.
        If voidTransactionDT Is Nothing Then Throw New Exception("No transactions found in current batch.")
        Me.pgBarResult.Value = 30

        If Not voidTransactionDT.Rows.Count > 0 Then
            Throw New Exception("No transactions found in current batch.")
        End If

        Me.Cursor = Cursors.WaitCursor
        lblStatus.ForeColor = Color.Green
        lblStatus.Text = "Searching transactions.."
        pgBarResult.Visible = True
        pgBarResult.Value = 40
        Me.Update()

        Dim lvVoidTxn As DataTable = New DataTable()
        Dim dtOriginaltxn As DataTable = New DataTable()
        Dim DTStockitems As DataTable = New DataTable()
        Dim dsPaymentTransactions As DataSet = New DataSet()
        Dim dtVoidtxn As DataTable = New DataTable()

        Dim voidTransactionItems As DataTable = New DataTable()

        Dim objTransDetails As DataColumn = New DataColumn()
        Dim objTransactionDatas As DataColumn = New DataColumn()
        Dim col1 As DataColumn = New DataColumn()
        Dim col2 As DataColumn = New DataColumn()
        DTStockitems.Columns.Add(objTransDetails)
        DTStockitems.Columns.Add(objTransactionDatas)
        DTStockitems.Columns.Add(col1)
        DTStockitems.Columns.Add(col2)

        Dim objService As Servicemanager = New Servicemanager()
        'creating datatable  
        lvVoidTxn.Columns.Add("TransId")
        lvVoidTxn.Columns.Add("Result")

        If voidTransactionDT.Rows.Count > 0 Then


            ' One specific gateway gets its processed transactions by merging the shared
            ' Servicemanager.txndata table. Every other gateway fetches them through the service
            ' for the company, database, gateway and mode.
            If Not paymentComponent.GatewayName = "IPCommerce" Then


                dsPaymentTransactions = objService.FetchsalesDetail(paymentComponent.CompanyID, paymentComponent.Databasename, paymentComponent.GatewayName, _strTransactionMode)

                ' Only the first table is used. With no dataset or no tables, the empty table
                ' stays and nothing matches below.
                If Not ((dsPaymentTransactions Is Nothing) OrElse (dsPaymentTransactions.Tables.Count < 1)) Then
                    dtOriginaltxn = dsPaymentTransactions.Tables(0)
                End If

            Else

                dtOriginaltxn.Merge(Servicemanager.txndata)

            End If
            Dim dsprocesstxn As DataTable
            dsprocesstxn = New DataTable()
            ' The decrypted table must have a processtxnid column for the Select below. Item 1 of
            ' a matching row is read as the ERP transaction ID and item 2 as the transaction type
            ' name.
            dsprocesstxn = encrypt.decryptDatatable(dtOriginaltxn)

            For i = 0 To voidTransactionDT.Rows.Count - 1
                ' Column 0 of each batch row is the gateway transaction ID that is matched against
                ' processtxnid.
                strVoidNo = voidTransactionDT.Rows(i).Item(0).ToString

                Dim sa As DataRow() = dsprocesstxn.Select(String.Concat("processtxnid='", strVoidNo, "'"))

                If sa.Length > 0 Then
                    Dim strQBTxnID As String = sa(0).ItemArray(1).ToString()
                    Dim strTransactionType As String = sa(0).ItemArray(2).ToString()

                    ' Types are compared with enum member names through ToString, so the stored
                    ' type text must match a member name exactly.
                    Select Case strTransactionType
                        Case Enumerations.TransactionType.SalesReceipt.ToString
                            _ISalesReceiptRet = erpDataManager.GetSalesReceiptGivenTxnID(strQBTxnID)
                            ' A sales receipt is listed for voiding only if it exists, has a
                            ' positive total, and has a memo.
                            If _ISalesReceiptRet Is Nothing Then Continue For
                            If (_ISalesReceiptRet.TotalAmount Is Nothing) Then Continue For
                            If _ISalesReceiptRet.TotalAmount.GetValue <= 0 Then Continue For
                            If _ISalesReceiptRet.Memo Is Nothing Then Continue For
                            Dim _StrPaymentMode As String = String.Empty
                            If Not _ISalesReceiptRet.Memo Is Nothing Then
                                _StrPaymentMode = BRILAVAN.CommonClasses.ValidationProcess.parseAndGetReceivePmtMethod(_ISalesReceiptRet.Memo.GetValue, 0)
                            End If

                            strTxnID = strVoidNo

                            voidDR = voidTransactionDT.Select(String.Concat("TransactionID='", strVoidNo, "'"))

                            ' Sales receipt rows carry the Sales type and the receipt's ERP total
                            ' as the amount.
                            Call LoadVoidData(voidDR, strTxnID, _ISalesReceiptRet.CustomerRef.FullName.GetValue, Enumerations.TransactionTypes.Sales.ToString, strQBTxnID, _ISalesReceiptRet.TotalAmount.GetValue)
                        Case Enumerations.TransactionType.ReceviedPayment.ToString
                            ' A received payment is listed only if it exists, has a RefNumber, and
                            ' has at least one batch row with the same TransactionID.
                            _IReceivePaymentRet = erpDataManager.GetReceivedPaymentsGivenTransactionID(strQBTxnID, String.Empty, False)
                            If _IReceivePaymentRet Is Nothing Then Continue For
                            If Not _IReceivePaymentRet Is Nothing Then
                                Dim _StrPaymentMode As String = String.Empty
                                If Not _IReceivePaymentRet.RefNumber Is Nothing Then
                                    _StrPaymentMode = BRILAVAN.CommonClasses.ValidationProcess.parseAndGetReceivePmtMethod(_IReceivePaymentRet.RefNumber.GetValue, 0)
                                    strTxnID = strVoidNo
                                    voidDR = voidTransactionDT.Select(String.Concat("TransactionID='", strVoidNo, "'"))
                                Else
                                    Continue For
                                End If
                                If Not voidDR Is Nothing Then
                                    If voidDR.Length = 0 Then Continue For
                                End If


                            Else
                                Continue For
                            End If

                            ' Received payments are typed as RecurringBilling, and the payment's
                            ' own ERP TxnID goes into the hidden column 6.
                            Call LoadVoidData(voidDR, strTxnID, _IReceivePaymentRet.CustomerRef.FullName.GetValue, Enumerations.TransactionTypes.RecurringBilling.ToString, _IReceivePaymentRet.TxnID.GetValue.ToString, _IReceivePaymentRet.TotalAmount.GetValue)

                    End Select

                End If
            Next

        End If


        UpdateStats("Matching the transactions..", Color.Green, True)
        Me.pgBarResult.Value = 1
        Me.Cursor = Cursors.Default
        lblStatus.ForeColor = Color.Green
        Me.pgBarResult.Value = 0
        pgBarResult.Visible = False
        ' The void search shows its completion status here, directly, rather than through
        ' ShowSearchCompleted.
        If lvVoidResult.Items.Count <= 0 Then
            UpdateStats("No matching transactions found, Try search again?", Color.Red, True)

        Else
            lblStatus.Text = "Searching process completed."

        End If

        ' Or enables Refund when either tab's list has rows.
        If lvRefundResult.Items.Count > 0 Or lvVoidResult.Items.Count > 0 Then
            btnRefund.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Builds one void row from the first matching batch row. Column 0 is the gateway ID, 1 the
    ''' batch row's item 4, 2 the date from item 1, 3 the passed amount, 4 the type, 5 blank status
    ''' and 6 the ERP TxnID.
    ''' </summary>
    Private Sub LoadVoidData(ByVal voidDR() As DataRow, ByVal TransactionID As String, ByVal CustomerID As String, ByVal TransactionType As String, ByVal txnID As String, ByVal amount As Double)

        If voidDR Is Nothing Then Exit Sub
        If Not voidDR.Length > 0 Then
            Exit Sub
        End If

        Try
            lvVoidResult.BeginUpdate()
            Dim _LstvwnavItem As ListViewItem
            ' vstr(8) gives nine slots, 0 to 8. Slots 7 and 8 stay Nothing.
            Dim vstr(8) As String

            ' Passing Transaction ID
            vstr(0) = TransactionID

            ' Passing Customer ID
            If voidDR.GetValue(0).item(4).ToString <> String.Empty Then
                vstr(1) = voidDR.GetValue(0).item(4).ToString
            Else
                vstr(1) = String.Empty
            End If

            ' Passing Void Date
            If voidDR.GetValue(0).Item(1).ToString() <> String.Empty Then
                ' The date text is parsed by CDate, and text it cannot parse throws into the Catch
                ' below.
                vstr(2) = CDate(voidDR.GetValue(0).Item(1).ToString()).ToString("MMM dd,yyyy")
            Else
                vstr(2) = String.Empty
            End If

            ' Passing Amount
            If voidDR.GetValue(0).item(3).ToString() <> String.Empty Then
                ' Item 3 only decides whether an amount is shown, and the value itself comes from
                ' the amount parameter. 1234.5 formats to "1,234.50", CDec parses that back to
                ' 1234.50, and the implicit conversion to String stores "1234.50".
                vstr(3) = CDec(amount.ToString("N2"))

            Else
                vstr(3) = String.Empty
            End If

            ' Passing Transaction Type
            vstr(4) = TransactionType

            ' Passing Void Status
            vstr(5) = String.Empty

            ' Passing Void txn
            vstr(6) = txnID

            _LstvwnavItem = New ListViewItem(vstr)
            lvVoidResult.Items.Add(_LstvwnavItem)
            _LstvwnavItem = Nothing
            vstr = Nothing
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.QBVBEX, ex.Message + ex.StackTrace)
            lblStatus.ForeColor = Color.Red
            lblStatus.Text = ex.Message
        Finally
            ' EndUpdate is in Finally so repainting resumes even when building the row fails.
            lvVoidResult.EndUpdate()
        End Try
    End Sub

#End Region

#Region "Credit List Clear"
    ''' <summary>
    ''' On tab 0, setting mCancel makes a running credit memo worker display its current batch and
    ''' stop at its next record.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Secondary screen clear button
        Call SetVisibilityToUCs(False, False, False)
        tCustCancel = True
        Me.txtFromNumber.Enabled = False
        Me.txtFromNumber.Text = String.Empty
        Me.txtToNumber.Enabled = False
        Me.txtToNumber.Text = String.Empty
        Me.dtpFromDate.Enabled = False
        ' The date and ref number filters are disabled and reset to today and to empty.
        Me.dtpFromDate.Value = Date.Now.Date
        Me.dtpToDate.Enabled = False
        Me.dtpToDate.Value = Date.Now.Date

        Me.lnkSwipeCCReader.Text = SWIPECCDATA_IN
        Me.lnkSwipeECheck.Text = SWIPEECHECK_IN
        Application.DoEvents()

        Select Case tbRefund.SelectedIndex
            Case 0

                lvRefundResult.Items.Clear()
                pgBarResult.Value = 0
                pgBarResult.Visible = False
                mCancel = True
                btnSearch.Enabled = True
                btnRefund.Enabled = False
                chkSelectAll.Checked = False

            Case 1

                lvVoidResult.Items.Clear()
                btnRefund.Enabled = False
        End Select
    End Sub
#End Region

#Region "Select All"

    ''' <summary>
    ''' flag stops re-entry: while the items' Checked values are set here, the ItemCheck handler
    ''' skips recomputing the select-all box. flag is restored to True at the end.
    ''' </summary>
    Private Sub chkSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.Click

        ' With no rows, the select-all box is forced back to unchecked.
        If lvRefundResult.Items.Count <= 0 Then chkSelectAll.Checked = False
        If flag Then
            flag = False
            If Me.lvRefundResult.Items.Count > 0 Then
                Dim i As Integer
                For i = 0 To lvRefundResult.Items.Count - 1
                    lvRefundResult.Items(i).Checked = chkSelectAll.Checked
                Next

            End If
        End If

        flag = True
    End Sub

#End Region

#Region "List view Item Selection for Credit Memo Results"
    ''' <summary>
    ''' ItemCheck fires before the new state is applied, so the checked collection misses the change
    ''' and shtCount adds +1 or -1. With four rows and three checked, checking the fourth gives
    ''' 3+1=4 and ticks select-all. Unchecking one of four gives 4-1=3 and clears it.
    ''' </summary>
    Private Sub lvRefundResult_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvRefundResult.ItemCheck
        Dim shtCount As Short = 0
        If flag Then
            lvRefundResult.Update()
            Dim fullySelected As New ListView.CheckedListViewItemCollection(lvRefundResult)
            shtCount = IIf(e.NewValue = CheckState.Checked, 1, -1)
            chkSelectAll.Checked = IIf(fullySelected.Count + shtCount = lvRefundResult.Items.Count, True, False)
        End If
    End Sub
#End Region

#Region ""
#End Region

#Region "Perform Refund Transaction"

    ''' <summary>
    ''' Does not refund directly: it resets the counter, records the check-box choice, and opens the
    ''' PIN panel for the user to confirm.
    ''' </summary>
    Private Sub btnRefund_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefund.Click
        count = 1
        If chkPayGuard.Checked Then
            isProcessByTRC = chkPayGuard.Checked
        End If
        ' Return If the Customer-Job list is empty
        If cmbCustomerJob.Items.Count <= 0 And tbRefund.SelectedIndex <= 0 Then
            UpdateStats("Customer and job list is empty.", Color.Red, True)
            Exit Sub
        End If
        txtPinNumber.Text = String.Empty
        pnlUserPin.Visible = True
        pnlUserPin.BringToFront()
        txtPinNumber.Focus()

    End Sub

#End Region

#Region "eCheck reader call"
    ''' <summary>
    ''' Returns Nothing after showing a message at the first missing field, so callers must test for
    ''' Nothing. Routing and account numbers are always required. Only the gateway named in the
    ''' check also needs a check number, plus either an SSN or a license number and state.
    ''' </summary>
    Public Function GetECheckInfo() As ECheckInformation

        Dim _eCheckInfo As New ECheckInformation

        If GetECHECKDATAvb1.txtBankRouteNo.Text.Length = 0 Then

            UpdateStats("Please enter bank routing number.", Drawing.Color.Red, True)
            Return Nothing
        End If

        _eCheckInfo.BankRoutingNo = GetECHECKDATAvb1.txtBankRouteNo.Text

        ' Setting Acctount Number
        If GetECHECKDATAvb1.txtAccountNo.Text.Length = 0 Then

            UpdateStats("Please enter account number.", Drawing.Color.Red, True)
            Return Nothing
        End If
        _eCheckInfo.AccountNumber = GetECHECKDATAvb1.txtAccountNo.Text

        ' Setting Check Number
        If paymentComponent.GatewayName.ToString = Enumerations.GatewayName.TSYS.ToString Then
            If GetECHECKDATAvb1.txtCheckNo.Text.Length = 0 Then

                UpdateStats("Please enter check number.", Drawing.Color.Red, True)
                GetECHECKDATAvb1.txtCheckNo.Focus()
                Return Nothing
            End If

            _eCheckInfo.CheckNumber = GetECHECKDATAvb1.txtCheckNo.Text

            ' Setting Social security Number

            If GetECHECKDATAvb1.txtSocialSecurityNo.Text.Length = 0 And
                 GetECHECKDATAvb1.txtLicenseNo.Text.Length = 0 Then

                UpdateStats("Please enter social security number. or License number.", Drawing.Color.Red, True)
                Return Nothing
            End If

            ' The SSN is copied even when empty, in which case the license fields below are
            ' required.
            _eCheckInfo.SocialSecurityNo = GetECHECKDATAvb1.txtSocialSecurityNo.Text

            ' Setting License Number and State
            If Not GetECHECKDATAvb1.txtSocialSecurityNo.Text.Length > 0 Then
                ' This combined message appears only when both license fields are empty. For
                ' example, a license number with no state passes here and is caught by the state
                ' check below.
                If GetECHECKDATAvb1.txtLicenseNo.Text.Length = 0 And
                    GetECHECKDATAvb1.txtLicenseState.Text.Length = 0 Then


                    UpdateStats("Please enter License number and state.", Drawing.Color.Red, True)

                    Return Nothing
                Else
                    _eCheckInfo.LicenseNumber = GetECHECKDATAvb1.txtLicenseNo.Text
                    _eCheckInfo.LicenseState = GetECHECKDATAvb1.txtLicenseState.Text
                End If
                If GetECHECKDATAvb1.txtLicenseNo.Text.Length = 0 Then

                    UpdateStats("Please enter License number.", Drawing.Color.Red, True)

                    Return Nothing
                End If
                _eCheckInfo.LicenseNumber = GetECHECKDATAvb1.txtLicenseNo.Text


                If GetECHECKDATAvb1.txtLicenseState.Text.Length = 0 Then

                    UpdateStats("please enter license State.", Drawing.Color.Red, True)

                    Return Nothing
                End If
                _eCheckInfo.LicenseState = GetECHECKDATAvb1.txtLicenseState.Text
            End If
        End If

        Return _eCheckInfo

    End Function
#End Region

#Region "Status"
    ''' <summary>
    ''' Unlike ShowSearchStatus, this applies the visible argument. DoEvents lets the label repaint
    ''' during long UI-thread work such as the void search.
    ''' </summary>
    Private Sub UpdateStats(ByVal msg As String, ByVal clr As Color, ByVal visible As Boolean)
        lblStatus.ForeColor = clr
        lblStatus.Text = msg
        lblStatus.Visible = visible
        Application.DoEvents()
    End Sub
#End Region

#End Region


End Class
