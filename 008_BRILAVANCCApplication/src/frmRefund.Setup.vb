' Sets up and drives the refund form. The full constructor resets the form's state, builds the
' payment object from the factory and subscribes to its status events, opens the card reader port
' and, when needed, fills a user picker. GetInstance keeps one shared form in myFrmRefund and adds
' column headers and sort handlers to both result lists on every call. Customer names load on a
' background delegate and reach the combo box through Invoke in batches of five. While that load
' runs, mRunning is true and closing the form is refused.
#Region "Imports"

Imports System.ComponentModel

Imports BRILAVAN.CommonClasses
Imports BRILAVAN.QBLayer.QBCommonUtilities
Imports BRILAVAN.QBWrapper.UserFunctions

Imports Interop.QBFC8

Imports System.Threading
Imports System.Runtime.InteropServices

Imports System.Net

Imports System.Timers
Imports BRILAVAN.CommonClasses.ListViewSort
Imports System.Data
Imports System.Environment


#End Region

Partial Public Class frmRefund
    Inherits System.Windows.Forms.Form

#Region "Public Instance Methods and Properties"

    ''' <summary>
    ''' Gives every field the same starting values as the full constructor, but assigns no services,
    ''' payment object, status handler or card reader state.
    ''' </summary>
    Public Sub New()
        isError = False
        refNumber = String.Empty
        flag = True
        flagVoid = True
        mWait = New ManualResetEvent(False)
        mCancel = False
        tCustCancel = False
        mRunning = False
        checkSelection = Nothing
        creditMemoRef = String.Empty
        voidTranID = String.Empty
        creditCardInfo = Nothing
        echeck = Nothing
        creditCardNoValue = String.Empty
        encrypt = New Encryption
        isProcessByTRC = False
        defaultTRCValue = String.Empty
        TRCPRefixValue = String.Empty
        MULTIPLEPAYGUARD = False
        count = 0
        ' ClearProcessHistry puts back exactly this header text.
        ProcessHistry = "Process Histry:" & vbNewLine
        dsuserdetails = New DataSet
        lstNotExistPaymentMethods = New List(Of String)
        strPaymentType = String.Empty
        strPaymentTypeRefName = String.Empty
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Stores the injected managers before LoadPaymentMethod runs. The wait cursor set here is
    ''' reset to the default in frmRefund_Load.
    ''' </summary>
    Public Sub New(ByVal erpDataMgr As ERPDataManager, ByVal servicemgr As ServiceManager, ByVal paymentComponent As PaymentComponent, ByVal paymentfactory As PaymentFactory)

        isError = False
        refNumber = String.Empty
        flag = True
        flagVoid = True
        mWait = New ManualResetEvent(False)
        mCancel = False
        tCustCancel = False
        mRunning = False
        checkSelection = Nothing
        creditMemoRef = String.Empty
        voidTranID = String.Empty
        creditCardInfo = Nothing
        echeck = Nothing
        creditCardNoValue = String.Empty
        encrypt = New Encryption
        isProcessByTRC = False
        defaultTRCValue = String.Empty
        TRCPRefixValue = String.Empty
        MULTIPLEPAYGUARD = False
        count = 0
        ProcessHistry = "Process Histry:" & vbNewLine
        dsuserdetails = New DataSet
        lstNotExistPaymentMethods = New List(Of String)
        strPaymentType = String.Empty
        strPaymentTypeRefName = String.Empty

        InitializeComponent()

        lblPayguard.Text = String.Empty
        customerFieldValue = String.Empty
        Me.Cursor = Cursors.WaitCursor
        Me.erpDataManager = erpDataMgr
        Me.paymentComponent = paymentComponent
        _servicemanager = servicemgr
        LoadPaymentMethod()

        ' Set the default Security protocol to TLs1.2
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

        ' _iPayment has to exist before AddHandler below, because the status event is attached to
        ' this instance.
        _iPayment = paymentfactory.CreatePaymentComponent(paymentComponent)

        ' KeyName wins over iipfSocketid. If both are empty, txtSourceKey keeps its designer text.
        If Not String.IsNullOrEmpty(paymentComponent.KeyName) Then
            txtSourceKey.Text = paymentComponent.KeyName.ToString
        ElseIf Not String.IsNullOrEmpty(paymentComponent.iipfSocketid) Then
            txtSourceKey.Text = paymentComponent.iipfSocketid.ToString
        End If

        AddHandler _iPayment.EpayStatusEvent, AddressOf EpayStatusDelegates

        ' Asks the control to open the port, then reads the property back. If the open failed, it
        ' still reads False, and CardReader_Status records that result for the payment component.
        GetccdatAvb1.AxUSBHID1.PortOpen = True
        If GetccdatAvb1.AxUSBHID1.PortOpen = False Then
            paymentComponent.CardReader_Status = False
        Else
            paymentComponent.CardReader_Status = True
        End If

        rbtCC.Visible = False
        rbtACH.Visible = False

        GrpTxnMode.Visible = False

        txtUserName.Text = ValidationProcess.username.ToString



        ' When userselection is False, the picker lists each user from column 0 of the first
        ' table, decrypted, with the "--Select--" entry chosen at index 0 after sorting. If the
        ' dataset is Nothing or has no tables, the picker is shown but left empty.
        If Not ValidationProcess.userselection Then

            cmbUserName.Visible = True

            lblPinUserName.Visible = True

            dsuserdetails = _servicemanager.FetchallUsers(paymentComponent.CompanyID.ToString)
            encrypt = New Encryption
            If Not dsuserdetails Is Nothing Then
                If dsuserdetails.Tables.Count > 0 Then

                    cmbUserName.Items.Add("--Select--")
                    For i As Integer = 0 To dsuserdetails.Tables(0).Rows.Count - 1
                        cmbUserName.Items.Add(encrypt.decrypt(dsuserdetails.Tables(0).Rows(i).Item(0).ToString))
                    Next
                    cmbUserName.Sorted = True
                    cmbUserName.SelectedIndex = 0
                End If
            End If

        Else
            cmbUserName.Visible = False
            lblPinUserName.Visible = False

        End If

    End Sub


    ''' <summary>
    ''' Creates the form only when no shared instance exists, but the header and handler setup below
    ''' runs on every call, including for an existing instance.
    ''' </summary>
    Public Shared Sub GetInstance(ByVal erpDataMgr As ERPDataManager, ByVal servicemgr As ServiceManager, ByVal paymentComponent As PaymentComponent, ByVal paymentfactory As PaymentFactory)

        If myFrmRefund Is Nothing Then myFrmRefund = New frmRefund(erpDataMgr, servicemgr, paymentComponent, paymentfactory)

        myFrmRefund.AddColumnHeaders(myFrmRefund.lvRefundResult, 1)
        myFrmRefund.AddColumnHeaders(myFrmRefund.lvVoidResult, 2)
        myFrmRefund.AddHandlers()

    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Index 1 builds the seven refund-tab columns and index 2 the six void-tab columns.
    ''' GetInstance passes only these two values.
    ''' </summary>
    Private Sub AddColumnHeaders(ByRef lvRefundResult As ListView, ByVal tabPageIndex As Integer)

        Dim cH() As ColHeader

        Select Case tabPageIndex

            Case 1
                cH = {
                    New ColHeader(ref_number, 80, HorizontalAlignment.Center, True, "STRING"), New ColHeader("Transaction Date", 100, HorizontalAlignment.Center, True, "STRING"),
                    New ColHeader(Amount, 70, HorizontalAlignment.Right, True, "STRING"), New ColHeader("Transaction Type", 127, HorizontalAlignment.Center, True, "STRING"),
                    New ColHeader("Status", 99, HorizontalAlignment.Right, True, "STRING"),
                    New ColHeader(AVS_Result, 99, HorizontalAlignment.Right, True, "STRING"), New ColHeader(Description, 99, HorizontalAlignment.Right, True, "STRING")}
            Case 2
                cH = {New ColHeader(Transcation_no, 127, HorizontalAlignment.Center, True, "STRING"), New ColHeader(CardHolder, 129, HorizontalAlignment.Center, True, "STRING"),
                    New ColHeader("Transaction Date", 97, HorizontalAlignment.Center, True, "STRING"), New ColHeader(Trans_Amount, 129, HorizontalAlignment.Right, True, "STRING"),
                    New ColHeader("Transaction Type", 129, HorizontalAlignment.Center, True, "STRING"), New ColHeader("Status", 99, HorizontalAlignment.Center, True, "STRING")}

        End Select
        ' Clearing first means a repeated call replaces the headers instead of appending a second
        ' set.
        lvRefundResult.Columns.Clear()

        'NOTE : The coulmnIndex starts from based 0 here
        For colIndex As Integer = 0 To cH.Length - 1
            lvRefundResult.Columns.Add(cH(colIndex))
        Next

    End Sub

    Public Sub AddHandlers()


        ' Both result lists share one sort handler, which tells them apart through the sender.
        AddHandler lvRefundResult.ColumnClick, AddressOf ValidationProcess.SortColumnClick

        AddHandler lvVoidResult.ColumnClick, AddressOf ValidationProcess.SortColumnClick

    End Sub

    ''' <summary>
    ''' Sets Checked on every row, so passing True selects all rows and False clears them all.
    ''' </summary>
    Private Sub SelectDeselectLVItems(ByRef listView As ListView, ByVal isSelect As Boolean)
        For i As Integer = 0 To listView.Items.Count - 1
            listView.Items(i).Checked = isSelect
        Next
    End Sub

    Private Sub frmRefund_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblStatus.Visible = False

        ' Picks the first payment method so the combo box does not start blank. An empty list is
        ' left unselected.
        If cmbPaymentMethod.Items.Count > 0 Then
            cmbPaymentMethod.SelectedIndex = 0
        End If

        ' Payment methods reported by the data manager are kept in this field.
        lstNotExistPaymentMethods = erpDataManager.CheckPaymentMethodExist()

        Me.Cursor = Cursors.Default

        ' Activating and setting TopMost raises the form above other windows when it first shows.
        Activate()
        Focus()
        TopMost = True
        BringToFront()

    End Sub

    Private Sub frmRefund_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' mRunning is true while LoadCustomerValue runs on its worker, so closing is refused until
        ' the load finishes or is cancelled.
        If mRunning Then
            ValidationProcess.ShowInfoMsg("Please wait for current process to complete.")
            e.Cancel = True
        Else

            Select Case MessageBox.Show(CLOSE_CONFIRMATION, "BrilaVan Merchant Edition SP", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes

                    tmrCCTimer.Enabled = False
                    tmrCCTimer.Interval = 1
                    ' Clearing the shared reference makes the next GetInstance call build a new
                    ' form instead of reusing this disposed one.
                    myFrmRefund = Nothing
                    Try
                        MyBase.Dispose()
                    Catch ex As Exception
                        ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, ex.Message & ex.StackTrace)
                    End Try

                Case Windows.Forms.DialogResult.No
                    ' Answering No cancels the close, so the form stays open with its state
                    ' unchanged.
                    e.Cancel = True
            End Select
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Close raises FormClosing, so this exit still goes through the running check and the
        ' Yes/No confirmation.
        SetVisibilityToUCs(False, False, False) ' Setting False For All UCs

        Close()

    End Sub

    Private Sub ClearProcessHistry()

        ProcessHistry = "Process Histry:" & vbNewLine

    End Sub

    Private Sub txtFromNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFromNumber.KeyPress

        ' Setting Handled to True suppresses the key, so IsAcceptableCharacter returns True for
        ' characters to reject.
        e.Handled = ValidationProcess.IsAcceptableCharacter(e)

    End Sub

    Private Sub txtToNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtToNumber.KeyPress

        e.Handled = ValidationProcess.IsAcceptableCharacter(e)

    End Sub

    Private Sub EpayStatusDelegates(ByVal done As Boolean, ByVal status As String)

        lblStatus.Text = status

        ' Tab 0 shows the credit memo reference. Tab 1 shows the void transaction ID only once one
        ' has been set. A done report clears the label whatever the tab.
        If tbRefund.SelectedIndex = 0 Then
            lblCreditMemoRef.Text = "Processing CreditMemo Ref No.:" + creditMemoRef
        ElseIf tbRefund.SelectedIndex = 1 Then '*** DO NOT CONVERT THE ORDER LIKE ABOVE VOID COMES FIRST IN CC TYPE PAYMENT

            If voidTranID <> String.Empty Then
                lblCreditMemoRef.Text = "Processing Void TranID.:" + voidTranID
            End If
        End If

        If done Then
            lblCreditMemoRef.Text = String.Empty
        End If

        ' Forces an immediate repaint so each status message is drawn before this handler returns.
        Me.Update()

    End Sub

    ''' <summary>
    ''' The customer list is fetched on the calling thread, and only the name extraction is handed
    ''' to a thread-pool delegate. If the list is Nothing, no load starts and mRunning is left
    ''' unchanged.
    ''' </summary>
    Private Sub LoadCustomer()

        _iCustomerRetList = erpDataManager.GetCustomerData()

        If Not _iCustomerRetList Is Nothing Then

            mRunning = True

            Dim dsLoadCustomerVal As New LoadCustomerValDelegate(AddressOf LoadCustomerValue)
            dsLoadCustomerVal.BeginInvoke(_iCustomerRetList, Nothing, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Runs off the UI thread. It gathers full names and hands them to LoadCustomerDatas through
    ''' Invoke. For example, with 12 customers it flushes batches after the 5th and 10th names and
    ''' sends the remaining 2 after the loop.
    ''' </summary>
    Private Sub LoadCustomerValue(ByVal _iCustomerRetList As ICustomerRetList)

        Dim DisDelegate As DisplayCustomer = AddressOf LoadCustomerDatas
        Dim list As New List(Of String)

        ' Resetting here stops a cancel from an earlier run from ending this one at its first
        ' name.
        tCustCancel = False

        For i As Integer = 0 To _iCustomerRetList.Count - 1

            list.Add(_iCustomerRetList.GetAt(i).FullName.GetValue)

            ' On cancel, the names gathered so far are still pushed to the UI, and mRunning is
            ' released before the worker exits.
            If tCustCancel Then

                ' for firing the event
                Me.Invoke(DisDelegate, New Object() {list})

                mRunning = False
                Exit Sub

            End If

            If list.Count > 4 Then

                'for firing the event
                Me.Invoke(DisDelegate, New Object() {list})

                ' Clearing after Invoke returns works because Invoke blocks until
                ' LoadCustomerDatas has copied the names into the combo box.
                list.Clear()

            End If

        Next

        If list.Count > 0 Then
            Me.Invoke(DisDelegate, New Object() {list})
        End If

        mRunning = False
        tCustCancel = False

    End Sub

    ''' <summary>
    ''' Appends each batch, so the combo box grows across calls. It reselects index 0 after every
    ''' batch.
    ''' </summary>
    Private Sub LoadCustomerDatas(ByVal list As List(Of String))

        For i As Integer = 0 To list.Count - 1

            cmbCustomerJob.Items.Add(list(i))

        Next
        cmbCustomerJob.Update()

        If cmbCustomerJob.Items.Count > 0 Then
            cmbCustomerJob.SelectedIndex = 0
        End If

    End Sub

    Private Sub chkDateRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDateRange.Click

        ' Make all UCs visible to false
        SetVisibilityToUCs(False, False, False)

        ' With no customers loaded, the checkbox only reports the empty list, and only when one of
        ' the two range boxes is ticked. The date pickers stay as they were.
        If cmbCustomerJob.Items.Count <= 0 Then

            If chkDateRange.Checked = False And chkNumberRange.Checked = False Then
                UpdateStats("", Color.Green, False) 'MODIFIED ON 28/11/2008
            Else
                UpdateStats("Customer & job list is empty.", Color.Red, True)
            End If

        Else

            ' Both pickers follow the checkbox and are reset to today on every click, so an
            ' earlier range is lost.
            dtpFromDate.Enabled = chkDateRange.Checked
            dtpFromDate.Value = Date.Now

            dtpToDate.Enabled = chkDateRange.Checked
            dtpToDate.Value = Date.Now

            UpdateStats("", Color.Green, False) 'MODIFIED ON 28/11/2008

        End If

    End Sub

    Private Sub chkNumberRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNumberRange.Click

        ' Make all UCs visible to false
        SetVisibilityToUCs(False, False, False)

        If cmbCustomerJob.Items.Count <= 0 Then

            If chkDateRange.Checked = False And chkNumberRange.Checked = False Then
                UpdateStats("", Color.Green, False) 'MODIFIED ON 28/11/2008
            Else
                UpdateStats("Customer & job list is empty.", Color.Red, True)
            End If

        Else

            ' Both number boxes follow the checkbox and are emptied on every click, mirroring the
            ' date range handler.
            txtFromNumber.Enabled = chkNumberRange.Checked
            txtFromNumber.Text = String.Empty

            txtToNumber.Enabled = chkNumberRange.Checked
            txtToNumber.Text = String.Empty

            UpdateStats("", Color.Green, False) 'MODIFIED ON 28/11/2008

        End If

    End Sub

#End Region


End Class
