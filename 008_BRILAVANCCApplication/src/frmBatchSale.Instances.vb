' Holds part of the batch sale form: receipt printing, two constructors, shared accessors that
' build or reuse one cached form, and column setup for the transaction lists. A caller goes
' through GetInstance1 or GetInstance2, which create the shared obj only on the first call. Every
' call then resets the form with SetDefault(True), rebuilds the headers, hides the search
' indicators, disables charging and creates a fresh ePayComponent from the stored factory. The
' second constructor stores the managers and payment objects these calls depend on. It also fills
' the user list, binds the transaction types and creates the lookup dictionaries.
#Region "Imports"
Imports BRILAVAN.CommonClasses
Imports System.IO
Imports System.Drawing.Color
Imports BRILAVAN.QuickBooksLayer.DesktopDataWrapper
Imports BRILAVAN.QuickBooksLayer.PaymentData
#End Region

Partial Public Class frmBatchSale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only when isPrint is set. The accumulated printContent HTML goes to
    ''' Reports\BatchprocessReceipt.html beside the running assembly, replacing any earlier receipt,
    ''' and that file is then opened.
    ''' </summary>
    Private Sub btnPrintReceipt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintReceipt.Click
        If isPrint Then
            ' Taking the folder from the assembly's location puts the report next to the program,
            ' not in the current working directory.
            Dim assemblyLocation As String = System.Reflection.Assembly.GetExecutingAssembly().Location
            Dim reportFile As FileInfo = New FileInfo(assemblyLocation)
            Dim appDirectory As String = reportFile.DirectoryName
            reportFile = Nothing
            Dim receiptWriter As StreamWriter
            Dim reportDirectory As DirectoryInfo = New DirectoryInfo(appDirectory & "\Reports")
            ' Creating the folder first keeps the StreamWriter from failing on a missing
            ' directory.
            If Not reportDirectory.Exists Then reportDirectory.Create()
            reportFile = New FileInfo(appDirectory & "\Reports\BatchprocessReceipt.html")
            If reportFile.Exists Then reportFile.Delete()
            receiptWriter = New StreamWriter(appDirectory & "\Reports\BatchprocessReceipt.html")
            receiptWriter.Write(printContent)
            receiptWriter.Close()
            ' The file is launched only if it exists, with "IEXPLORE" passed as the argument
            ' string to Process.Start.
            If File.Exists(appDirectory & "\Reports\BatchprocessReceipt.html") Then Process.Start(appDirectory & "\Reports\BatchprocessReceipt.html", "IEXPLORE")
        End If
    End Sub

#Region "constructors"

    ''' <summary>
    ''' Only builds controls and hooks handlers, so erpDataManager, paymentComponent, paymentFactory
    ''' and service_mgr stay unset.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandlers()
        Me.Activate()
        Me.Focus()
        Me.TopMost = True
        Me.BringToFront()
    End Sub

    Public Sub New(ByVal erpDataMgr As ERPDataManager, ByVal servicemgr As Servicemanager, ByVal paymentComponent As PaymentComponent, ByVal paymentFactory As PaymentFactory)
        InitializeComponent()
        ' These four fields are read later by GetInstance1 and GetInstance2 to create
        ' ePayComponent.
        Me.erpDataManager = erpDataMgr
        Me.paymentComponent = paymentComponent
        Me.paymentFactory = paymentFactory
        Me.service_mgr = servicemgr
        AddHandlers()
        Me.Activate()
        Me.Focus()
        Me.TopMost = True
        Me.BringToFront()

        'Bug #61947
        If paymentComponent.GatewayName = Enumerations.GatewayName.Qualcomm.ToString Then
            ' Group charging is switched off when the gateway name matches this one enum value.
            chkGroupCharge.Enabled = False
        End If
        chkSendEmailReceipt.Visible = True
        chkPurchasecard.Visible = False

        'Bug #36316 Update Batch Process screen design
        txtUser.Text = ValidationProcess.username.ToString()
        pnlTRC.Visible = False
        ' When userselection is False, the user list is shown and filled with the company's users,
        ' each name decrypted from the first column of the first table.
        If ValidationProcess.userselection = False Then
            cmbUserName.Visible = True
            lblPinUserName.Visible = True

            dsuserdetails = service_mgr.FetchallUsers(paymentComponent.CompanyID.ToString)
            _encryption = New Encryption
            Dim i As Integer
            If dsuserdetails IsNot Nothing Then
                If dsuserdetails.Tables.Count > 0 Then
                    ' The placeholder is added before sorting is switched on, so its final
                    ' position is found with IndexOf rather than assumed to be zero.
                    cmbUserName.Items.Add("--Select--")
                    For i = 0 To dsuserdetails.Tables(0).Rows.Count - 1
                        cmbUserName.Items.Add(_encryption.decrypt(dsuserdetails.Tables(0).Rows(i)(0).ToString))
                    Next
                    cmbUserName.Sorted = True
                    cmbUserName.SelectedIndex = cmbUserName.Items.IndexOf("--Select--")
                End If
            End If
        Else
            cmbUserName.Visible = False
            lblPinUserName.Visible = False
        End If

        ' Binds the table returned for "Panel", showing TransactionType and using ID as the
        ' selected value.
        GetECHECKDATAvb1.cmbTransactionTypes.DataSource = BindTransactionDropDown("Panel")
        GetECHECKDATAvb1.cmbTransactionTypes.ValueMember = "ID"
        GetECHECKDATAvb1.cmbTransactionTypes.DisplayMember = "TransactionType"
        'bug #36640 fix
        vTRCCollection = New Dictionary(Of String, String)
        vNewPaymentMethodCollection = New Dictionary(Of String, String)
        vPreferredPaymentMethodCollection = New Dictionary(Of String, String)

        vPreferredPaymentMethodCollection = New Dictionary(Of String, String)
        vCardDataTokenCollection = New Dictionary(Of String, String)
        vTransactionTypeCollection = New Dictionary(Of String, String)
        vCustomerTRCCollection = New Dictionary(Of String, String)
        vTRCAvailableCollection = New Dictionary(Of String, String)

        'Bug # 107040 - TRC
        dtcarddatatokendefault = Nothing
    End Sub

#End Region

    Public Shared Sub GetInstance1()
        ' The form is created only on the first call; later calls reuse the same instance and
        ' reset it instead.
        obj = If(obj Is Nothing, New frmBatchSale(), obj)
        obj.SetDefault(True)

        obj.AddHeaders()
        obj.lblSearchStatus.Visible = False
        obj.pbSearchTransactions.Visible = False
        obj.btnCharge.Enabled = False


        ' ePayComponent is rebuilt on every call, so each reuse gets a component made from the
        ' current paymentComponent.
        obj.ePayComponent = obj.paymentFactory.CreatePaymentComponent(obj.paymentComponent)
    End Sub

    Public Shared Sub GetInstance2(ByVal erpDataMgr As ERPDataManager, ByVal servicemgr As Servicemanager, ByVal paymentComponent As PaymentComponent, ByVal paymentFactory As PaymentFactory)
        ' The arguments are used only when no instance exists yet.
        obj = If(obj Is Nothing, New frmBatchSale(erpDataMgr, servicemgr, paymentComponent, paymentFactory), obj)
        obj.SetDefault(True)
        obj.AddHeaders()
        ' service_mgr is the only argument reapplied to an existing instance; later values of the
        ' other three arguments do not reach it.
        obj.service_mgr = servicemgr
        obj.lblSearchStatus.Visible = False
        obj.pbSearchTransactions.Visible = False
        obj.btnCharge.Enabled = False
        obj.ePayComponent = obj.paymentFactory.CreatePaymentComponent(obj.paymentComponent)
    End Sub

    Private Sub AddHeaders()
        AddColumnHeaders()
    End Sub

    ''' <summary>
    ''' Builds seven sortable headers: type, reference, customer, date, amount, result and error.
    ''' Each header carries a sort kind ("STRING", "DATE" or "DOUBLE") for ListViewSort. Existing
    ''' columns are cleared first, so repeated calls do not stack duplicates.
    ''' </summary>
    Private Sub AddColumnHeaders(ByRef lstView As ListView, ByVal addErrorColumn As Boolean)
        Dim headers As ListViewSort.ColHeader() = _
         New ListViewSort.ColHeader() {New ListViewSort.ColHeader(TRANS_TYPE, 100, HorizontalAlignment.Center, True, "STRING"), _
                                        New ListViewSort.ColHeader(REF_NUMBER, 120, HorizontalAlignment.Center, True, "STRING"), New ListViewSort.ColHeader(CUSTOMER, 160, HorizontalAlignment.Center, True, "STRING"), New ListViewSort.ColHeader(TRANSACTION_DATE, 100, HorizontalAlignment.Center, True, "DATE"), _
                                        New ListViewSort.ColHeader(AMOUNT, 100, HorizontalAlignment.Right, True, "DOUBLE"), New ListViewSort.ColHeader(CHARGE_RESULT, 140, HorizontalAlignment.Center, True, "STRING"), _
                                        New ListViewSort.ColHeader(ERROR_INFO, 100, HorizontalAlignment.Center, True, "STRING")}
        lstView.Columns.Clear()

        Dim endCount As Integer
        ' Both branches set endCount to 7 - 1 = 6, so all seven columns are added whatever
        ' addErrorColumn is.
        Select Case addErrorColumn
            Case False
                endCount = headers.Length - 1
            Case True
                endCount = headers.Length - 1
        End Select

        For i As Integer = 0 To endCount
            lstView.Columns.Add(headers(i))
        Next
    End Sub

End Class
