' Reconciles settled card transactions from a payment gateway against payments waiting for deposit
' in the ERP, then deposits the ones the user checks. A search gets gateway rows either from the
' gateway, for a date and record range, or from a chosen CSV or text file. For each row it looks
' up the service's stored record by processor transaction ID to find the ERP sales receipt or
' received payment behind it. Matched pairs go to the Settled list, ERP deposit candidates with no
' gateway row go to Pending, and non-void gateway rows not shown in Settled go to Unmatched. The
' deposit step reads the ERP transaction ID kept as the last cell of each checked Settled row and
' passes those records to the ERP data manager after the deposit dialog.
Imports System.Data
Imports System.Collections.Generic
Imports System.Net
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.ComponentModel
Imports BRILAVAN.CommonClasses
Imports BRILAVAN.CommonClasses.Enumerations
Imports BRILAVAN.CommonClasses.ListViewSort

''' <summary>
''' Shown as one shared instance held in obj. The search handler fills the three list views, and the
''' deposit handler consumes the checked rows of lvResult.
''' </summary>
Public Class frmReconciliation

#Region "Private declerations"

    ''' <summary>
    ''' Source of ERP deposit candidates, sales receipts, received payments, accounts and the final
    ''' deposit call.
    ''' </summary>
    Private erpDataManager As ERPDataManager
    ''' <summary>
    ''' Holds the company, database and gateway names used for the service lookup. Its KeyName or
    ''' iipfSocketid is shown in txtSourceKey. The first letter of GatewayName is stripped from
    ''' parsed reference text before matching.
    ''' </summary>
    Private paymentComponent As PaymentComponent
    Private paymentFactory As PaymentFactory
    ''' <summary>
    ''' Gateway component built by paymentFactory in GetInstance1 and GetInstance2. It supplies
    ''' settled transactions in automatic mode and raises the status events shown in the label.
    ''' </summary>
    Private ePayComponent As IPayment

    'Create object for encrypt decrypt class
    Private encrypt As New Encryption
    ''' <summary>
    ''' ERP payments still waiting for deposit. Set at the start of each search and cleared by
    ''' Clear; a search goes on to matching only when this list has at least one entry.
    ''' </summary>
    Private receivedPayments As Interop.QBFC8.IReceivePaymentToDepositRetList
    ''' <summary>
    ''' Gateway rows from an automatic search. Set to Nothing in the search's Finally block, so the
    ''' table only lives for one search.
    ''' </summary>
    Private automaticTransTable As DataTable
    ''' <summary>
    ''' Gateway rows parsed from the chosen file in manual mode. Like the automatic table, it is
    ''' dropped after each search.
    ''' </summary>
    Private manualTransTable As DataTable
    Private Const TRANS_TYPE As String = "Transaction Type"
    Private Const TRANS_ID As String = "Transaction ID"
    Private Const AUTH_CODE As String = "Auth Code"
    Private Const CUSTOMER As String = "Customer"
    Private Const CARD_HOLDER As String = "Card Holder"
    Private Const TRANSACTION_DATE As String = "Transaction Date"
    Private Const AMOUNT As String = "Amount($)"
    ''' <summary>
    ''' Empty header for the narrow column that visually splits the gateway half of the Settled list
    ''' from the ERP half.
    ''' </summary>
    Private Const SPLITER As String = ""
    Private Const REFERENCENO As String = "Reference No."
    Private Const PAYMENT_TYPE As String = "Payment Type"
    Private Const CLOSE_CONFIRMATION As String = "Are you sure you want to close?"
    Private Const CHOOSE_FILE As String = "Please select choose file."
    ''' <summary>
    ''' Used only to fetch the stored sales details that link gateway transaction IDs to ERP
    ''' transaction IDs.
    ''' </summary>
    Dim _servicemanager As Servicemanager

#End Region

    ''' <summary>
    ''' This constructor leaves erpDataManager, paymentComponent and paymentFactory as Nothing.
    ''' Columns are built here and again by GetInstance; that is harmless because AddColumnHeaders
    ''' clears the columns first.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHeaders()
        Me.Activate()
        Me.Focus()

    End Sub


    ''' <summary>
    ''' Stores the collaborators and fills the source key box. KeyName wins when it is non-empty;
    ''' otherwise the socket id is shown. If both are empty the box keeps its designer text.
    ''' </summary>
    Public Sub New(ByVal erpDataMgr As ERPDataManager, ByVal servicemgr As Servicemanager, ByVal paymentComponent As PaymentComponent, ByVal paymentFactory As PaymentFactory)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.erpDataManager = erpDataMgr
        Me.paymentComponent = paymentComponent
        Me.paymentFactory = paymentFactory
        ' Lets pending window messages run before the form is activated and focused.
        System.Windows.Forms.Application.DoEvents()
        Me.Activate()
        Me.Focus()
        _servicemanager = servicemgr
        'Set keyname or socket id
        If Me.paymentComponent IsNot Nothing Then
            If Not String.IsNullOrEmpty(Me.paymentComponent.KeyName) Then
                txtSourceKey.Text = Me.paymentComponent.KeyName.ToString
            ElseIf Not String.IsNullOrEmpty(paymentComponent.iipfSocketid) Then
                txtSourceKey.Text = Me.paymentComponent.iipfSocketid.ToString
            End If
        End If

    End Sub


#Region "Public Declarations"

    ''' <summary>
    ''' Result of matching one gateway row. Matched sends the row to lvResult and Pending sends it
    ''' to lvPending. The Unmatched list is built in a separate pass over the gateway table.
    ''' </summary>
    Public Enum SearStatus
        Pending
        Matched
        Unmatched
    End Enum

    ''' <summary>
    ''' Refers to single instance of this form.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared obj As frmReconciliation

#End Region

#Region "Public method Implementation"

    ''' <summary>
    ''' Reuses obj when it exists and otherwise builds it with the parameterless constructor. It
    ''' then resets the lists and rebuilds the gateway component. obj.paymentFactory must already be
    ''' set, and only the four-argument constructor sets it. Unlike GetInstance2, this one does not
    ''' subscribe to EpayStatusEvent.
    ''' </summary>
    Public Shared Sub GetInstance1()
        obj = If(obj Is Nothing, New frmReconciliation, obj)
        obj.SetDefault()
        obj.AddHeaders()
        obj.AddHandlers()
        obj.lblSearchStatus.Visible = False
        obj.pbSearchTransactions.Visible = False
        obj.btnDeposit.Enabled = False
        obj.ePayComponent = obj.paymentFactory.CreatePaymentComponent(obj.paymentComponent)
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The arguments are used only when no instance exists yet; a reused obj keeps the
    ''' collaborators it was built with. Each call creates a fresh gateway component and subscribes
    ''' to its status event. AddHandlers also runs each time, so a reused instance gets one more
    ''' subscription to the select-all and column-click events per call.
    ''' </summary>
    Public Shared Sub GetInstance2(ByVal erpDataMgr As ERPDataManager, ByVal servicemgr As Servicemanager, ByVal paymentComponent As PaymentComponent, ByVal paymentFactory As PaymentFactory)
        obj = If(obj Is Nothing, New frmReconciliation(erpDataMgr, servicemgr, paymentComponent, paymentFactory), obj)
        obj.SetDefault()
        obj.AddHeaders()
        obj.AddHandlers()
        obj.lblSearchStatus.Visible = False
        obj.pbSearchTransactions.Visible = False
        obj.btnDeposit.Enabled = False
        obj.ePayComponent = obj.paymentFactory.CreatePaymentComponent(obj.paymentComponent)
        ' Gateway progress messages are routed to the status label through EpayStatusDelegates.
        AddHandler obj.ePayComponent.EpayStatusEvent, AddressOf obj.EpayStatusDelegates
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Refresh the listview columns
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddHeaders()

        ' The second argument picks the column layout: 1 for Settled, 2 for Pending and 3 for
        ' Unmatched.
        AddColumnHeaders(lvResult, 1)
        AddColumnHeaders(lvPending, 2)
        AddColumnHeaders(lvUnmatched, 3)

    End Sub

#End Region


#Region "Private Methods"

    'Set default values
    Private Sub SetDefault()
        ' Unchecking select-all here raises its CheckedChanged event if it was checked. That posts
        ' a deselect over lvResult, which is empty after the next line anyway.
        chkSelectAll.Checked = False
        lvResult.Items.Clear()
        lvPending.Items.Clear()
        lvUnmatched.Items.Clear()
        lblSearchStatus.Visible = False
        pbSearchTransactions.Visible = False
        btnDeposit.Enabled = False
    End Sub

    ''' <summary>
    ''' Refreshes the columns header of listview
    ''' </summary>
    ''' <param name="lstView"></param>
    ''' <param name="tabPageIndex"></param>
    ''' <remarks></remarks>
    Private Sub AddColumnHeaders(ByRef lstView As ListView, ByVal tabPageIndex As Integer)

        ' Only indexes 1 to 3 assign this array; every caller in this class passes one of those.
        Dim colHeaders As ListViewSort.ColHeader()

        Select Case tabPageIndex

            ' Thirteen columns: seven gateway-side columns, the splitter, then five ERP-side
            ' columns. A Settled row can carry one more cell than this, the ERP transaction ID,
            ' which has no header and so is not shown, but btnDeposit reads it.
            Case 1 'Results
                colHeaders = New ListViewSort.ColHeader() _
                                                    {New ColHeader(TRANS_TYPE, 100, HorizontalAlignment.Center, True, "STRING"),
                                                    New ColHeader(TRANS_ID, 110, HorizontalAlignment.Center, True, "STRING"),
                                                    New ColHeader(AUTH_CODE, 110, HorizontalAlignment.Center, True, "STRING"),
                                                    New ColHeader(CARD_HOLDER, 130, HorizontalAlignment.Center, True, "STRING"),
                                                    New ColHeader(PAYMENT_TYPE, 110, HorizontalAlignment.Center, True, "STRING"),
                                                    New ColHeader(TRANSACTION_DATE, 110, HorizontalAlignment.Center, True, "DATE"),
                                                    New ColHeader(AMOUNT, 120, HorizontalAlignment.Right, True, "DOUBLE"),
                                                    New ColHeader(SPLITER, 5, HorizontalAlignment.Left, True, "STRING"),
                                                    New ColHeader(REFERENCENO, 100, HorizontalAlignment.Center, True, "STRING"),
                                                    New ColHeader(CUSTOMER, 100, HorizontalAlignment.Center, True, "STRING"),
                                                    New ColHeader(TRANSACTION_DATE, 100, HorizontalAlignment.Center, True, "DATE"),
                                                    New ColHeader(PAYMENT_TYPE, 110, HorizontalAlignment.Center, True, "STRING"),
                                                    New ColHeader(AMOUNT, 120, HorizontalAlignment.Right, True, "DOUBLE")}

            ' Pending rows come only from the ERP side: type, parsed reference, customer, date,
            ' payment method and amount.
            Case 2 'Pending 
                colHeaders = New ListViewSort.ColHeader() _
                                                    {New ColHeader(TRANS_TYPE, 100, HorizontalAlignment.Center, True, "STRING"),
                                                     New ColHeader(TRANS_ID, 110, HorizontalAlignment.Center, True, "STRING"),
                                                    New ColHeader(CUSTOMER, 130, HorizontalAlignment.Center, True, "STRING"),
                                                     New ColHeader(TRANSACTION_DATE, 110, HorizontalAlignment.Center, True, "DATE"),
                                                    New ColHeader(PAYMENT_TYPE, 110, HorizontalAlignment.Center, True, "String"),
                                                    New ColHeader(AMOUNT, 120, HorizontalAlignment.Right, True, "DOUBLE")}
            ' Unmatched rows come only from the gateway table. The date column here sorts as
            ' STRING, unlike the DATE columns in the other two lists.
            Case 3 'Unmatched
                colHeaders = New ListViewSort.ColHeader() _
                                                    {New ColHeader(TRANS_ID, 100, HorizontalAlignment.Center, True, "STRING"),
                                                     New ColHeader(AUTH_CODE, 110, HorizontalAlignment.Center, True, "STRING"),
                                                     New ColHeader(CUSTOMER, 110, HorizontalAlignment.Center, True, "STRING"),
                                                     New ColHeader(TRANSACTION_DATE, 130, HorizontalAlignment.Center, True, "STRING"),
                                                     New ColHeader(AMOUNT, 110, HorizontalAlignment.Right, True, "DOUBLE")}

        End Select

        ' Clearing first lets this run repeatedly, from the constructor and from every GetInstance
        ' call, without duplicating columns.
        lstView.Columns.Clear()

        For index As Integer = 0 To colHeaders.Length - 1
            lstView.Columns.Add(colHeaders(index))
        Next

    End Sub

    ''' <summary>
    ''' Epay progress status
    ''' </summary>
    ''' <param name="done"></param>
    ''' <param name="status"></param>
    ''' <remarks></remarks>
    Private Sub EpayStatusDelegates(ByVal done As Boolean, ByVal status As String)
        ' Runs on every gateway status event. It shows the text in green and hides the progress
        ' bar; the done flag is not read.
        UpdateProgress(0, "Status: " + status.ToString(), Color.Green, True, False)
        Me.Update()
    End Sub

#Region " Control Event Handlers "
    ''' <summary>
    ''' Automatic mode enables the date and record-range inputs and disables file browsing.
    ''' rbManual_CheckedChanged mirrors this, so whichever button fires last leaves the groups
    ''' consistent.
    ''' </summary>
    Private Sub rbAutomatic_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAutomatic.CheckedChanged
        gbBrowse.Enabled = Not rbAutomatic.Checked
        gbDateRange.Enabled = rbAutomatic.Checked
        gbRecordsRange.Enabled = rbAutomatic.Checked
        btnSearch.Text = "&Search"
    End Sub

    Private Sub rbManual_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbManual.CheckedChanged
        gbBrowse.Enabled = rbManual.Checked
        gbDateRange.Enabled = Not rbManual.Checked
        gbRecordsRange.Enabled = Not rbManual.Checked
        ' The button caption only changes the label; btnSearch_Click_1 picks the source from
        ' rbAutomatic and rbManual.
        btnSearch.Text = "&Load"
    End Sub

    '''Attching event hanlders to controlls
    Public Sub AddHandlers()
        ' Attached at run time instead of with Handles, so every AddHandlers call adds another
        ' subscription.
        AddHandler chkSelectAll.CheckedChanged, AddressOf SelectAllLstItems
        AddHandler lvResult.ColumnClick, AddressOf ValidationProcess.SortColumnClick
    End Sub

    'Select all listview each transaction item based on check
    Private Sub SelectAllLstItems(ByVal sender As Object, ByVal e As EventArgs)
        ' BeginInvoke posts the change to the message queue, so checking the rows runs after this
        ' CheckedChanged handler returns. Only lvResult is affected.
        BeginInvoke(New SelectDeselectLVItemsDelegate(AddressOf SelectDeselectLVItems), lvResult, chkSelectAll.Checked)
    End Sub

    ''' <summary>
    ''' Resets the view and drops all cached search data. The next search or deposit starts from
    ''' nothing.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        'Reset the progress bar properties
        Me.lblSearchStatus.Visible = False
        Me.pbSearchTransactions.Visible = False
        Me.btnDeposit.Enabled = False
        Me.lvResult.Items.Clear()
        Me.lvPending.Items.Clear()
        Me.lvUnmatched.Items.Clear()
        Me.Update()
        receivedPayments = Nothing
        automaticTransTable = Nothing
        manualTransTable = Nothing
        txtFilePath.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Yes clears the shared obj, so the next GetInstance call builds a new form, and then disposes
    ''' this one. No cancels the close and keeps the current lists.
    ''' </summary>
    Private Sub frmReconciliation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Select Case MessageBox.Show(CLOSE_CONFIRMATION, "Contoso Merchant Edition SP", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Case DialogResult.Yes
                obj = Nothing
                Dispose()
            Case DialogResult.No
                e.Cancel = True
        End Select
    End Sub

    ''' <summary>
    ''' This only looks at KeyName. If KeyName is an empty string but not Nothing, it replaces the
    ''' socket id the constructor put in the box. For example, KeyName "" and socket id "S1" first
    ''' show "S1", then an empty box.
    ''' </summary>
    Private Sub frmReconciliation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        If paymentComponent IsNot Nothing Then
            If paymentComponent.KeyName IsNot Nothing Then
                txtSourceKey.Text = paymentComponent.KeyName.ToString
            End If
        End If

        System.Windows.Forms.Application.DoEvents()
        Me.Activate()
        Me.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The filter lists CSV first. Either file type is parsed the same way, splitting on commas and
    ''' tabs.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim openBrowse As New OpenFileDialog

        'Initialize and set the browse box properties.
        openBrowse.InitialDirectory = "c:\Program Files\"
        openBrowse.Filter = "CSV files(*.csv)|*.csv|Text File(*.txt)|*.txt"
        openBrowse.FilterIndex = 0
        openBrowse.RestoreDirectory = True

        If openBrowse.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtFilePath.Text = openBrowse.FileName
        End If
    End Sub

    ''' <summary>
    ''' Setting Handled to True drops the key, so any character for which IsAcceptableCharacter
    ''' returns True never reaches the box.
    ''' </summary>
    Private Sub nudStartIndex_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStartIndex.KeyPress
        e.Handled = ValidationProcess.IsAcceptableCharacter(e)
    End Sub

    Private Sub nudEndIndex_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEndIndex.KeyPress
        e.Handled = ValidationProcess.IsAcceptableCharacter(e)
    End Sub

    ''' <summary>
    ''' Depositing is offered only while the first tab, the Settled list, is selected.
    ''' </summary>
    Private Sub tabCtrlResults_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabCtrlResults.SelectedIndexChanged
        Select Case tabCtrlResults.SelectedIndex
            Case 0
                btnDeposit.Enabled = True
            Case 1
                btnDeposit.Enabled = False
            Case 2
                btnDeposit.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Both link labels open the same fixed address through ValidationProcess.
    ''' </summary>
    Private Sub lnkQBLiveTraining_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQBLiveTraining.LinkClicked
        'Executes navigates on chilk QB portal url
        ValidationProcess.ExeculteURL("http://www.contoso.example")
    End Sub

    Private Sub lnkIntregratedPayroll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkIntregratedPayroll.LinkClicked
        'Executes navigates on chilk QB portal url
        ValidationProcess.ExeculteURL("http://www.contoso.example")
    End Sub

    ''' <summary>
    ''' Matches the signature SelectDeselectLVItems needs so the call can be queued through
    ''' BeginInvoke.
    ''' </summary>
    Private Delegate Sub SelectDeselectLVItemsDelegate(ByRef listView As ListView, ByVal isSelect As Boolean)

    ''' <summary>
    ''' Enable the QB txns settledListView checkbox. Based on checked all check box
    ''' </summary>
    ''' <param name="listView"></param>
    ''' <param name="isSelect"></param>
    ''' <remarks></remarks>
    Private Sub SelectDeselectLVItems(ByRef listView As ListView, ByVal isSelect As Boolean)
        ' Sets every row's check box to the same state, whether it was checked before or not.
        For intCntr As Integer = 0 To listView.Items.Count - 1
            listView.Items(intCntr).Checked = isSelect
        Next
    End Sub

    ''' <summary>
    ''' Validates the inputs, fetches ERP deposit candidates, loads gateway rows from the gateway or
    ''' a file, then runs SearchAndLoadTransactions. Any exception is logged and ends the search
    ''' with a red message. The Finally block decides the final text and whether Deposit is enabled.
    ''' </summary>
    Private Sub btnSearch_Click_1(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim success As Boolean = True
        Dim err As String = String.Empty
        Dim IsExceptionDuringProcess As Boolean = False

        Try

            'Set cursor as a wait cursor until the click event complete.
            Me.Cursor = Cursors.WaitCursor

            ' Progress values in this handler rise through 5, 15 and 20 before matching resets the
            ' bar itself.
            UpdateProgress(5, "Searching and Loading transactions..", Color.Green, True, True)
            btnDeposit.Enabled = False

            'Clearing the all listview object 
            Me.lvResult.Items.Clear()
            Me.lvPending.Items.Clear()
            lvUnmatched.Items.Clear()
            Me.Update()

            ' Clearing cached data before validation means a failed search leaves nothing from the
            ' previous one.
            receivedPayments = Nothing
            automaticTransTable = Nothing
            manualTransTable = Nothing

            ' These checks run in both modes. A manual file load still needs a valid date order
            ' and both record indexes, even though those groups are disabled.
            If dtpFromDate.Value > dtpToDate.Value Then
                Throw New Exception("From date must be less than to date.")
            End If

            If txtStartIndex.Text.Length < 1 Then
                Throw New Exception("Please enter starting record index.")
            End If

            ' The key filter limits what can be typed, but a value too large for Integer still
            ' throws here and is reported as an error.
            Dim startIndex As Integer = CInt(txtStartIndex.Text)

            If txtEndIndex.Text.Length < 1 Then
                Throw New Exception("Please enter ending record index.")
            End If

            Dim endIndex As Integer = CInt(txtEndIndex.Text)

            ' Equal indexes pass, so a single-record range such as 5 to 5 is allowed.
            If startIndex > endIndex Then
                Throw New Exception("Start index must be less than end index")
            End If

            'Get received payments to deposit from QB
            receivedPayments = erpDataManager.GetReceivedPaymentsToDepositList

            UpdateProgress(15, "Searching and Loading transactions..", Color.Green, True, True)

            ' If the ERP returns Nothing, no exception is raised. The Finally block then shows the
            ' no-matching message because lvResult stays empty.
            If receivedPayments IsNot Nothing Then

                If receivedPayments.Count > 0 Then

                    If rbAutomatic.Checked = True Then

                        Try

                            ' Get settled transactions of the selected date and index range from the payment gateway
                            UpdateProgress(20, "Retrieving settled transactions from payment gateway..", Color.Green, True, True)
                            ' The indexes are passed as strings; the dates come straight from the
                            ' pickers.
                            automaticTransTable = ePayComponent.GetSettledTransactionsDataTable(dtpFromDate.Value, dtpToDate.Value, CStr(startIndex), CStr(endIndex))

                        Catch webEx As WebException
                            ' Each catch rethrows, so the outer handlers do the logging and choose
                            ' the message prefix.
                            Throw webEx
                        Catch cExp As COMException
                            Throw cExp
                        Catch ex As Exception
                            Throw ex
                        End Try

                        ' A Nothing table skips matching without an error; an empty table raises
                        ' the no-transactions error.
                        If automaticTransTable IsNot Nothing Then
                            If automaticTransTable.Rows.Count > 0 Then
                                SearchAndLoadTransactions(automaticTransTable, receivedPayments)
                            Else
                                Throw New Exception("No Transactions Found, Try Search again?")
                            End If
                        End If

                    ElseIf rbManual.Checked = True Then
                        ' The chosen file: a header line naming the gateway's columns (TransactionID
                        ' first), then one settled transaction a line, separated by commas or tabs.
                        If txtFilePath.Text = String.Empty Then Throw New Exception(CHOOSE_FILE)
                        ' The first line of the file becomes the column names, each trimmed. Later
                        ' non-blank lines become rows. A line with more fields than there are
                        ' columns makes Rows.Add throw; a line with fewer leaves the remaining
                        ' cells empty. Values are not trimmed, and fields are split at every comma
                        ' or tab, including inside quotes.
                        manualTransTable = New DataTable()
                        For Each line As String In IO.File.ReadAllLines(txtFilePath.Text)
                            If manualTransTable.Columns.Count = 0 Then
                                manualTransTable.Columns.AddRange(line.Split(","c, ControlChars.Tab).Select(Function(column) New DataColumn(column.Trim())).ToArray())
                            ElseIf line.Trim() <> String.Empty Then
                                manualTransTable.Rows.Add(CType(line.Split(","c, ControlChars.Tab), Object()))
                            End If
                        Next

                        If manualTransTable IsNot Nothing Then
                            If manualTransTable.Rows.Count > 0 Then
                                SearchAndLoadTransactions(manualTransTable, receivedPayments)
                            Else
                                Throw New Exception("No Transactions Found, Try Search again?")
                            End If
                        End If
                    End If

                Else
                    Throw New Exception("No Transactions Found, Try Search again?")
                End If

            End If

        Catch ex As WebException
            ' Gateway web errors are logged with their stack trace and reported with the same
            ' prefix as COM errors.
            ApplicationLog.WriteToLog(LogType.ErrorLog, ex.Message + ex.StackTrace)
            err = "COM Error:" + ex.Message
            IsExceptionDuringProcess = True
        Catch ex As COMException
            ApplicationLog.WriteToLog(LogType.ErrorLog, ex.Message + ex.StackTrace)
            err = "COM Error:" + ex.Message
            IsExceptionDuringProcess = True
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ErrorLog, ex.Message + ex.StackTrace)
            err = "Error:" + ex.Message
            IsExceptionDuringProcess = True

        Finally
            ' success is never changed from True, so the ElseIf branch is simply the exception
            ' case. With no exception, err is still empty and the label goes blank in green.
            If Not IsExceptionDuringProcess Then
                UpdateProgress(0, err, Color.Green, True, False)

            ElseIf IsExceptionDuringProcess = success Then
                UpdateProgress(0, err, Color.Red, True, False)
            End If

            ' When the Settled list is empty after a search without an error, this message replaces
            ' the text the branch above just set.
            If lvResult.Items.Count > 0 Then
                ' Deposit becomes available only when at least one Settled row was produced,
                ' whatever tab is showing.
                btnDeposit.Enabled = True
            ElseIf Not IsExceptionDuringProcess Then
                UpdateProgress(0, "No matching transactions found. Please try Search again?", Color.Red, True, False)
            End If
            ' The gateway tables are dropped here, but receivedPayments is kept until the next
            ' search or Clear.
            automaticTransTable = Nothing
            manualTransTable = Nothing
            Me.Cursor = Cursors.Default
            err = String.Empty
        End Try
    End Sub
    ''' <summary>
    ''' For each gateway row, finds the service record whose processtxnid equals the row's first
    ''' column. It then loads the ERP sales receipt or received payment named there and its deposit
    ''' candidate, and rebuilds the reference text that should equal a gateway TransactionID. A
    ''' second pass lists gateway rows that did not reach lvResult. The table needs TransactionID,
    ''' AuthCode, TranDate and Amount columns; CardHolder is optional.
    ''' </summary>
    Private Sub SearchAndLoadTransactions(ByRef autoTransTable As DataTable, ByRef receivedPaymentslist As Interop.QBFC8.IReceivePaymentToDepositRetList)
        Dim transType As TransactionTypes
        Dim salesReceipt As Interop.QBFC8.ISalesReceiptRet
        Dim qbTransactions As Interop.QBFC8.IReceivePaymentToDepositRet
        Dim paymentTxn As Interop.QBFC8.IReceivePaymentRet
        Dim sourceTransID As String
        Dim transDetailDelegate As Interop.QBFC8.ITransactionRet = Nothing
        Dim TotalItemsToProcess As Integer
        Dim stepVal As Integer = 0
        Dim txnSummary As String = String.Empty
        Dim EpayresultRows As DataRow()
        Dim epayRows As DataRow()
        Dim autoTransTableRows As DataRow
        Dim lvItem As ListViewItem
        Dim amountValue As Double
        Dim searchStatus As SearStatus
        Dim memoText As String
        Dim dtEpayResult As New DataTable
        Dim dtEpay As New DataTable
        Dim cuName As DataColumn = New DataColumn()
        dtEpayResult.Columns.Add(cuName)
        Dim autho As DataColumn = New DataColumn()
        dtEpayResult.Columns.Add(autho)
        Dim trandate As DataColumn = New DataColumn()
        dtEpayResult.Columns.Add(trandate)
        Dim tranamount As DataColumn = New DataColumn()
        dtEpayResult.Columns.Add(tranamount)
        Dim refNo As String
        Dim dsEpay As New DataSet
        Dim paymentMethod As String
        Dim key As String
        'Hide the progress bar
        pbSearchTransactions.Visible = False

        ' Set the value of the progress bar to zero.
        pbSearchTransactions.Value = 0
        ' Lets the hidden, reset progress bar repaint before the loop starts.
        Application.DoEvents()

        'Check again QB txns found or not, if found lv not empty
        If receivedPaymentslist IsNot Nothing Then
            'Get the total number of items to loop.
            TotalItemsToProcess = receivedPayments.Count

            ' Calculate the value to increment the progress bar.
            If TotalItemsToProcess > 0 Then
                ' stepVal comes from the number of ERP deposit candidates, while the loop below
                ' steps once per gateway row. For example, 3 candidates give 100 / 3 = 33.33,
                ' stored as 33; 6 candidates give 16.67, rounded to 17. ProgressBar stops at its
                ' maximum when steps overshoot.
                stepVal = 100 / TotalItemsToProcess
            Else
                stepVal = 0
            End If

            ' Subtract 1 to make it zero-based.
            TotalItemsToProcess = TotalItemsToProcess - 1

            ' Set the size of the steps in which to increment the progress bar.
            pbSearchTransactions.Step = stepVal

            Dim dtEpaySelect As New DataTable

            ' The stored sales details hold, by position, the gateway transaction ID, the source
            ' ERP transaction ID in column 1 and a status in column 2.
            dsEpay = _servicemanager.FetchsalesDetail(Me.paymentComponent.CompanyID.ToString, Me.paymentComponent.Databasename.ToString, Me.paymentComponent.GatewayName.ToString, String.Empty)
            ' IPCommerce's transaction details are the second table (Servicemanager.txndata), as
            ' frmRefund reads them; its first table is the open batch.
            dtEpay = dsEpay.Tables(If(paymentComponent.GatewayName = "IPCommerce", 1, 0))
            ' Decrypt datatable
            dtEpaySelect = encrypt.decryptDatatable(dtEpay)
            ' Values reset at the top of every pass, so a row that finds no service record,
            ' receipt or deposit candidate leaves EpayresultRows as Nothing and is skipped below.
            For indx As Integer = 0 To autoTransTable.Rows.Count - 1
                refNo = String.Empty
                paymentMethod = String.Empty
                paymentTxn = Nothing
                salesReceipt = Nothing
                EpayresultRows = Nothing
                txnSummary = String.Empty
                lvItem = Nothing
                memoText = String.Empty
                'get epay result rows based on txnid 
                key = autoTransTable.Rows(indx).Item(0).ToString
                ' Single quotes are doubled for the DataTable filter syntax, so an ID such as ab'c
                ' becomes ab''c inside the filter.
                epayRows = dtEpaySelect.Select(String.Format("processtxnid='{0}'", key.Replace("'", "''")))
                If epayRows.Length <> 0 Then
                    ' Only the first matching service record is used. Its columns are read by
                    ' position, so changing the column order of that table changes what is read.
                    Dim status As String = epayRows(0).ItemArray(2).ToString
                    Dim sourceID As String = epayRows(0).ItemArray(1).ToString
                    ' Statuses are matched against enum member names, so renaming Sale or Void in
                    ' TransactionType stops rows from matching. Posting records SalesReceipt or
                    ' ReceviedPayment (ERPDataManager.PostAndUpdateSalesReceipt/ReceivePayment).
                    Select Case status

                        ' Sale and SalesReceipt statuses come from sales receipts, so the source
                        ' ID is looked up as a sales receipt.
                        Case TransactionType.Sale.ToString(), TransactionType.SalesReceipt.ToString()
                            transType = TransactionTypes.SalesReceipt
                            sourceTransID = sourceID
                            salesReceipt = Me.erpDataManager.GetSalesReceiptGivenTxnID(sourceTransID)
                            If salesReceipt IsNot Nothing Then

                                'set reference Noif it is not blank
                                If salesReceipt.RefNumber IsNot Nothing Then
                                    refNo = salesReceipt.RefNumber.GetValue
                                End If

                                'set payment method if it is not blank
                                If salesReceipt.PaymentMethodRef IsNot Nothing Then
                                    paymentMethod = salesReceipt.PaymentMethodRef.FullName.GetValue
                                End If
                                ' This transaction's memo, when its amount is above zero, supplies
                                ' the payment method and the reference compared with gateway
                                ' TransactionIDs. Otherwise txnSummary stays empty and only a
                                ' gateway row with an empty TransactionID can match.
                                transDetailDelegate = erpDataManager.GetTransaction(sourceTransID)
                                'Get the matching payment to deposit
                                qbTransactions = erpDataManager.ReceivedPaymentsToDepositList(salesReceipt.TxnID.GetValue.ToString())

                                If qbTransactions IsNot Nothing Then

                                    If transDetailDelegate IsNot Nothing Then
                                        If transDetailDelegate.Amount.GetValue > 0 Then
                                            If transDetailDelegate.Memo IsNot Nothing Then
                                                memoText = transDetailDelegate.Memo.GetValue
                                                'Payment method are parsed from QB memo
                                                Dim receivePaymentMethod As String = ValidationProcess.parseAndGetReceivePmtMethod(memoText, 1)
                                                Dim receiveCardNumber As String = ValidationProcess.parseAndGetReceivePmtMethod(memoText, 0)
                                                If receivePaymentMethod <> String.Empty Then
                                                    paymentMethod = receivePaymentMethod
                                                End If
                                                ' Replace removes every occurrence of the gateway
                                                ' name's first character, not just a leading one,
                                                ' and is case-sensitive. For example, with a gateway
                                                ' name starting with X, the parsed part X1204
                                                ' becomes 1204.
                                                txnSummary = receiveCardNumber.Replace(paymentComponent.GatewayName.Substring(0, 1), String.Empty)
                                            End If
                                        End If
                                    End If
                                    ' Any gateway row with an equal TransactionID makes the pair
                                    ' Matched. No such row leaves it Pending, as long as a deposit
                                    ' candidate was found.
                                    EpayresultRows = autoTransTable.Select("TransactionID='" + txnSummary.Replace("'", "''") + "'")

                                    'If there an transaction with matched conditions condition
                                    If EpayresultRows IsNot Nothing Then
                                        If EpayresultRows.Length > 0 Then
                                            searchStatus = SearStatus.Matched
                                        Else
                                            searchStatus = SearStatus.Pending
                                        End If
                                    End If
                                End If
                            End If

                        ' Void and ReceviedPayment statuses are looked up as received payments.
                        ' Here the reference number, not a memo, carries the method and
                        ' transaction reference.
                        Case TransactionType.Void.ToString(), TransactionType.ReceviedPayment.ToString()
                            transType = TransactionTypes.ReceivePayment
                            paymentTxn = erpDataManager.GetReceivedPaymentsGivenTransactionID(sourceID, String.Empty, False)
                            If paymentTxn IsNot Nothing Then
                                'Get the payment to deposit for the received payment
                                qbTransactions = erpDataManager.ReceivedPaymentsToDepositList(paymentTxn.TxnID.GetValue.ToString())
                                ' A payment without a payment method, or without a reference
                                ' number, never sets EpayresultRows, so it lands in neither list.
                                If qbTransactions IsNot Nothing AndAlso paymentTxn.PaymentMethodRef IsNot Nothing Then
                                    paymentMethod = paymentTxn.PaymentMethodRef.FullName.GetValue

                                    If paymentTxn.RefNumber IsNot Nothing Then

                                        refNo = paymentTxn.RefNumber.GetValue
                                        Dim receivePmtMethod As String = ValidationProcess.parseAndGetReceivePmtMethod(refNo, 1)
                                        refNo = ValidationProcess.parseAndGetReceivePmtMethod(refNo, 0)
                                        If receivePmtMethod <> String.Empty Then
                                            paymentMethod = receivePmtMethod
                                        End If
                                        txnSummary = refNo.Replace(paymentComponent.GatewayName.Substring(0, 1), String.Empty)
                                        ' The displayed reference is the stripped value, the same
                                        ' text used for matching.
                                        refNo = txnSummary


                                        EpayresultRows = autoTransTable.Select("TransactionID='" + txnSummary.Replace("'", "''") + "'")
                                        If EpayresultRows IsNot Nothing Then
                                            If EpayresultRows.Length > 0 Then
                                                'set matched status
                                                searchStatus = SearStatus.Matched
                                            Else
                                                'set pending status
                                                searchStatus = SearStatus.Pending
                                            End If
                                        End If
                                    End If
                                End If

                            End If
                    End Select
                End If
                If Not EpayresultRows Is Nothing Then

                    Select Case searchStatus
                        Case SearStatus.Matched
                            pbSearchTransactions.Visible = True
                            ' Ignore the void for sales receipts
                            If EpayresultRows(0).Item("AuthCode").ToString.ToUpper() <> "VOID" Then
                                lvItem = New ListViewItem(transType.ToString())
                                lvItem.SubItems.Add(EpayresultRows(0).Item("TransactionID").ToString)
                                lvItem.SubItems.Add(EpayresultRows(0).Item("AuthCode").ToString)
                                Try
                                    ' Any failure reading or adding the card holder, such as a
                                    ' missing CardHolder column, puts an empty cell in its place.
                                    lvItem.SubItems.Add(EpayresultRows(0)!CardHolder)
                                Catch
                                    lvItem.SubItems.Add("")
                                End Try
                                lvItem.SubItems.Add(paymentMethod)
                                lvItem.SubItems.Add(EpayresultRows(0).Item("TranDate").ToString)
                                Try
                                    amountValue = 0
                                    ' Amounts that fail to convert show as 0.00. A valid value
                                    ' such as 1234.5 shows with two decimals and the current
                                    ' culture's grouping, for example 1,234.50.
                                    amountValue = CDbl(EpayresultRows(0).Item("Amount"))
                                Catch
                                    amountValue = 0
                                End Try
                                lvItem.SubItems.Add(amountValue.ToString("N2"))
                                'Add separater
                                lvItem.SubItems.Add(String.Empty)
                                lvItem.SubItems.Add(refNo)
                                ' Customer name and date are added only when the customer
                                ' reference and name exist. Without them the later cells shift two
                                ' columns left, but the ERP transaction ID still ends up last.
                                If qbTransactions IsNot Nothing Then
                                    If qbTransactions.CustomerRef IsNot Nothing Then
                                        If qbTransactions.CustomerRef.FullName IsNot Nothing Then
                                            lvItem.SubItems.Add(qbTransactions.CustomerRef.FullName.GetValue)
                                            lvItem.SubItems.Add(CStr(qbTransactions.TxnDate.GetValue()))
                                        End If
                                    End If
                                End If

                                lvItem.SubItems.Add(paymentMethod)

                                If qbTransactions IsNot Nothing Then
                                    lvItem.SubItems.Add(qbTransactions.Amount.GetValue.ToString("N2"))
                                    ' The ERP transaction ID is always the last cell. btnDeposit
                                    ' uses it to fetch the deposit candidate again.
                                    lvItem.SubItems.Add(qbTransactions.TxnID.GetValue.ToString)
                                End If

                                ' Exactly ten cells occur when qbTransactions is Nothing and no
                                ' customer cells were added. Such a row has no ERP transaction ID
                                ' and is not listed.
                                If Not lvItem.SubItems.Count = 10 Then
                                    lvResult.Items.Add(lvItem)
                                End If
                            End If

                        ' Pending rows read the customer name, date and amount of the deposit
                        ' candidate found for this pass. The date uses a fixed month/day/year
                        ' format.
                        Case SearStatus.Pending
                            pbSearchTransactions.Visible = True
                            lvItem = New ListViewItem(transType.ToString())
                            lvItem.SubItems.Add(txnSummary)
                            lvItem.SubItems.Add(qbTransactions.CustomerRef.FullName.GetValue.ToString)
                            lvItem.SubItems.Add(qbTransactions.TxnDate.GetValue.ToString("MM/dd/yyyy"))
                            lvItem.SubItems.Add(paymentMethod)
                            lvItem.SubItems.Add(qbTransactions.Amount.GetValue.ToString("N2"))

                            lvPending.Items.Add(lvItem)
                    End Select
                End If

                ' Steps once per gateway row, whether or not the row was listed.
                pbSearchTransactions.PerformStep()
                Me.Update()
                System.Windows.Forms.Application.DoEvents()
            Next

        End If

        '''' Unmatched Transactions
        Dim totalItemsUnmatchedTransactions As Integer = autoTransTable.Rows.Count
        stepVal = 0
        pbSearchTransactions.Value = 0

        ' Calculate the value to increment the progress bar.
        If totalItemsUnmatchedTransactions > 0 Then
            stepVal = 100 / totalItemsUnmatchedTransactions
        Else
            stepVal = 0
        End If

        ' TotalItemsToProcess will be used in the loop below. Subtract 1 to make it zero-based.
        totalItemsUnmatchedTransactions = totalItemsUnmatchedTransactions - 1

        ' Set the size of the steps in which to increment the progress bar.
        pbSearchTransactions.Step = stepVal

        ' Every non-void gateway row that no Settled row shows is listed here.
        For indx As Integer = 0 To totalItemsUnmatchedTransactions

            autoTransTableRows = autoTransTable.Rows(indx)
            ' A gateway row counts as unmatched when its AuthCode is not VOID and no Settled row
            ' shows its TransactionID in cell 1. The check compares text exactly.
            If autoTransTableRows("AuthCode").ToString.ToUpper() <> "VOID" AndAlso Not lvResult.Items.Cast(Of ListViewItem)().Any(Function(row) row.SubItems(1).Text = autoTransTableRows("TransactionID").ToString) Then
                lvItem = New ListViewItem(autoTransTableRows("TransactionID").ToString)
                lvItem.SubItems.Add(autoTransTableRows("AuthCode").ToString)
                Try
                    ' As in Settled, a missing card holder column gives an empty cell.
                    lvItem.SubItems.Add(autoTransTableRows!CardHolder)
                Catch
                    lvItem.SubItems.Add(String.Empty)
                End Try
                lvItem.SubItems.Add(autoTransTableRows("TranDate").ToString)

                Dim amto As Double
                Try
                    ' Unconvertible amounts are listed as 0.00 instead of stopping the pass.
                    amto = CDbl(autoTransTableRows("Amount"))
                Catch
                    amto = 0
                End Try

                lvItem.SubItems.Add(amto.ToString("N2"))
                Me.lvUnmatched.Items.Add(lvItem)
            End If
            pbSearchTransactions.PerformStep()
            System.Windows.Forms.Application.DoEvents()
            Me.Update()
        Next


    End Sub

    ''' <summary>
    ''' Collects the checked Settled rows, fetches each row's ERP deposit candidate by the ID in its
    ''' last cell, and sums their amounts. It then fills the deposit dialog with ERP accounts and,
    ''' on OK, posts one deposit for all of them. Checked rows are removed only when MakeDeposit
    ''' returns True.
    ''' </summary>
    Private Sub btnDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeposit.Click
        Dim i As Integer
        Dim total As Integer
        Dim mainitemcnt As Integer
        Dim LstItem As ListViewItem = Nothing
        Dim checkedItemsCount As Integer
        Dim accnt As Interop.QBFC8.IAccountRetList = Nothing
        Try

            ' The two early exits leave the progress bar as it was, but the Finally block still
            ' hides and resets it.
            If lvResult.Items.Count <= 0 Then
                UpdateProgress(0, "No items found.", Color.Green, True, False)
                Exit Sub
            End If

            If lvResult.CheckedItems.Count <= 0 Then
                UpdateProgress(0, "Please check at least one item.", Color.Green, True, False)
                Exit Sub
            End If

            Dim amountTotal As Double = 0
            Dim invoiceAmt As Double = Nothing

            UpdateProgress(0, "Deposit process started..", Color.Green, True, False)
            ' Zero-based upper bound for both loops over the checked rows; for example, 3 checked
            ' rows give 2.
            mainitemcnt = lvResult.CheckedIndices.Count - 1
            Dim receivePaymentToDepositAddList As New List(Of Interop.QBFC8.IReceivePaymentToDepositRet)

            UpdateProgress(5, "Collecting checked items..", Color.Green, True, True)
            For i = 0 To mainitemcnt
                LstItem = lvResult.CheckedItems(i)
                ' The last cell must be the ERP transaction ID written by
                ' SearchAndLoadTransactions. A Settled row built another way would pass the wrong
                ' value here.
                Dim itemID As String = LstItem.SubItems(LstItem.SubItems.Count - 1).Text
                Dim receivePaymentsDeposit As Interop.QBFC8.IReceivePaymentToDepositRet = erpDataManager.ReceivedPaymentsToDepositList(itemID)
                receivePaymentToDepositAddList.Add(receivePaymentsDeposit)

                'Add amount
                amountTotal += receivePaymentsDeposit.Amount.GetValue
                LstItem = Nothing
            Next
            UpdateProgress(15, "Loading account details..", Color.Green, True, True)
            Dim frmDeposit As New frmDeposit

            accnt = erpDataManager.GetAccountsAll
            UpdateProgress(25, "Loading account details..", Color.Green, True, True)
            If accnt IsNot Nothing Then
                ' Every ERP account name is offered, and the first one is preselected when the
                ' list is not empty.
                total = accnt.Count - 1

                For i = 0 To total
                    frmDeposit.cmbAccount.Items.Add(accnt.GetAt(i).FullName.GetValue)
                Next

                If frmDeposit.cmbAccount.Items.Count > 0 Then
                    'Set the first account comboitem as default selection
                    frmDeposit.cmbAccount.SelectedIndex = 0
                End If
            End If

            invoiceAmt = 0
            Try
                invoiceAmt = amountTotal
            Catch
                invoiceAmt = 0
            End Try

            frmDeposit.lblAmountValue.Text = invoiceAmt.ToString("N2")
            ' GetAccountType is read before the dialog opens, so this message shows whatever the
            ' dialog reports before the user picks an account.
            UpdateProgress(40, "Selecting deposit account.." + frmDeposit.GetAccountType + " account..", Color.Green, True, True)
            Select Case frmDeposit.ShowDialog
                Case DialogResult.OK
                    UpdateProgress(75, "Depositing to " + frmDeposit.GetAccountType + " account..", Color.Green, True, True)
                    If erpDataManager.MakeDeposit(receivePaymentToDepositAddList, frmDeposit.GetAccountType, frmDeposit.GetDepositDate, frmDeposit.GetMemoDetails) Then
                        UpdateProgress(100, "Deposit process completed.", Color.Green, True, True)
                        Dim itemID As String
                        ' Each pass removes the current first checked row. CheckedItems shrinks
                        ' after every removal, so index 0 always points to the next one. The loop
                        ' runs once per row collected above.
                        For i = 0 To mainitemcnt
                            LstItem = lvResult.CheckedItems(0)
                            itemID = LstItem.SubItems(LstItem.SubItems.Count - 1).Text
                            lvResult.Items.Remove(LstItem)

                            Me.Update()
                            LstItem = Nothing
                        Next
                    End If
                ' Closing the dialog any other way than OK or Cancel leaves the last progress
                ' message in place.
                Case DialogResult.Cancel
                    UpdateProgress(0, "Deposit process cancelled.", Color.Green, True, False)
            End Select

        Catch cexp As COMException
            ' Any failure, including a deposit candidate not found for a row ID, ends here.
            ' Checked rows stay in the list.
            ApplicationLog.WriteToLog(LogType.ErrorLog, cexp.Message + cexp.StackTrace)
            UpdateProgress(0, "Deposit process failed.", Color.Red, True, False)

        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ErrorLog, ex.Message + ex.StackTrace)
            UpdateProgress(0, "Deposit process failed.", Color.Red, True, False)

        Finally
            pbSearchTransactions.Visible = False
            pbSearchTransactions.Value = 0
            Me.Cursor = Cursors.Default
            ' Unchecking select-all raises its handler, which queues an uncheck of all remaining
            ' Settled rows.
            chkSelectAll.Checked = False
        End Try


    End Sub

    ''' <summary>
    ''' Central status update used by searching, matching and depositing. pbVal must lie within the
    ''' bar's Minimum to Maximum range, or setting Value throws. The handlers pass only 0 to 100.
    ''' Update repaints at once, so messages show during long synchronous work.
    ''' </summary>
    Private Sub UpdateProgress(ByVal pbVal As Integer, ByVal msg As String, ByVal clr As System.Drawing.Color, ByVal statusVisible As Boolean, ByVal pBarVisible As Boolean)
        lblSearchStatus.ForeColor = clr
        lblSearchStatus.Text = msg
        lblSearchStatus.Visible = statusVisible
        pbSearchTransactions.Visible = pBarVisible
        pbSearchTransactions.Value = pbVal
        Me.Update()
    End Sub

#End Region

#End Region


End Class
