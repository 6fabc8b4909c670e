' Declares the fields of a batch charging form: its designer-managed controls, the ERP, payment
' and service objects it uses, the QBFC8 invoice and sales receipt result lists, and the text it
' shows or fills in. Several members are Shared. The fetched invoice and receipt lists, the
' customer list, the TRC hashtable and the card data token tables therefore belong to the class
' rather than to one open form. A second instance would see and replace the same data. The
' constants cover grid column captions, status and validation messages, log prefixes for card and
' e-check data, and HTML templates with placeholders for an emailed receipt and a printed batch
' receipt.
Imports BRILAVAN.CommonClasses
Imports System.Data
Imports BRILAVAN.QBLayer
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBatchSale
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkSendEmailReceipt As System.Windows.Forms.CheckBox
    Friend WithEvents grdResult As System.Windows.Forms.DataGridView
    Friend WithEvents chkPurchasecard As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' These three are custom controls from the BRILAVAN.CCApplication namespace, not standard
    ''' Windows Forms controls, so their behaviour comes from their own classes.
    ''' </summary>
    Friend WithEvents Viewlog1 As BRILAVAN.CCApplication.VIEWLOG
    Friend WithEvents GetccdatAvb1 As BRILAVAN.CCApplication.GETCCDATAvb
    Friend WithEvents GetECHECKDATAvb1 As BRILAVAN.CCApplication.GetECHECKDATAvb
    Friend WithEvents chkCustomerName As System.Windows.Forms.CheckBox
    Friend WithEvents lblTRCHelp As System.Windows.Forms.Label
    ''' <summary>
    ''' pnlUserPin is the container for the PIN entry controls declared after it: the user name
    ''' combo and text box, the PIN text box, and the continue and close buttons.
    ''' </summary>
    Friend WithEvents pnlUserPin As System.Windows.Forms.Panel
    Friend WithEvents lblUserPin As System.Windows.Forms.Label
    Friend WithEvents btnPinContinue As System.Windows.Forms.Button
    Friend WithEvents txtPinNumber As System.Windows.Forms.TextBox
    Friend WithEvents btnUserPinClose As System.Windows.Forms.Button
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents cmbUserName As System.Windows.Forms.ComboBox
    Friend WithEvents lblPinUserName As System.Windows.Forms.Label
    Friend WithEvents pnlTRC As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDeclined As System.Windows.Forms.CheckBox
    Friend WithEvents chkApproved As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents dgvPrintTxns As System.Windows.Forms.DataGridView
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents lblTransHelp As System.Windows.Forms.Label
    Friend WithEvents pnlTransactionTypesHelp As System.Windows.Forms.Panel
    Friend WithEvents lnkCloseHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCloseHelpTop As System.Windows.Forms.LinkLabel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label

    ''' <summary>
    ''' Public and Shared, so one form reference is reachable from anywhere as frmBatchSale.obj
    ''' rather than through a particular instance.
    ''' </summary>
    Public Shared obj As frmBatchSale
#Region "Member variables"
    Private erpDataManager As ERPDataManager
    Private paymentComponent As PaymentComponent
    Private paymentFactory As PaymentFactory
    Private ePayComponent As IPayment
    Private service_mgr As Servicemanager
    Public _encryption As Encryption

    Private transType As String
    Private TransactionType As String
    ''' <summary>
    ''' Being Shared, these QBFC8 lists keep the last fetched invoices and sales receipts even after
    ''' the form that fetched them closes.
    ''' </summary>
    Private Shared invoiceList As Interop.QBFC8.IInvoiceRetList
    Private Shared salesReceiptList As Interop.QBFC8.ISalesReceiptRetList
    Private Shared distinctCustomerList As List(Of String)
    Private Shared customerTRCList As Hashtable 'contains TRC list of the customer
    Private declinedTransactions As DataTable
    Private pendingPostTransactions As DataTable
    ''' <summary>
    ''' This is the only DataTable field created at declaration, so it is never Nothing before first
    ''' use; the other tables here start as Nothing.
    ''' </summary>
    Private invoiceresultdataTable As New DataTable
    ''' <summary>
    ''' It has no initializer, so it stays Nothing until it is assigned.
    ''' </summary>
    Private syncLockObject As Object
    Private Shared dtcarddatatoken As DataTable
    Private Shared dtcarddatatokendefault As DataTable
    Private objQBFunctions As QBFunctions
    Private objQBFunctionsPayment As QBFunctionsPaymentMethod
#End Region

#Region "Constants"
    'Grid columns
    Private Const TRANS_TYPE As String = "Transaction Type"
    ''' <summary>
    ''' These are the header captions of the result grid columns, one constant per column.
    ''' </summary>
    Private Const REF_NUMBER As String = "Ref Number"
    Private Const CUSTOMER As String = "Customer"
    Private Const TRANSACTION_DATE As String = "Transaction Date"
    Private Const AMOUNT As String = "Amount($)"
    Private Const CHARGE_RESULT As String = "Charge Result"

    Private Const ERROR_INFO As String = "Error Detail"

#End Region

#Region "Variables"

    Private Const CLOSE_CONFIRMATION As String = "Are you sure you want to close?"
    Private _iCustomerRetList As Interop.QBFC8.ICustomerRetList

    'single charge variables
    Private Shared creditCardNoValue As String

    Dim portNames() As String

    'To store log information of CC/E-Check
    Private Const SWIPECCDATA_OUT As String = "CC Transaction Data => "
    ''' <summary>
    ''' These are log entry prefixes in pairs. The arrow gives the direction: =&gt; for data sent
    ''' and &lt;= for data received, with card and e-check kept apart.
    ''' </summary>
    Private Const SWIPECCDATA_IN As String = "CC Transaction Data <= "
    Private Const SWIPEECHECK_OUT As String = "E-Check Transaction Data => "
    Private Const SWIPEECHECK_IN As String = "E-Check Transaction Data <= "

    Private Const AMERICANEXPRESS As String = "AmericanExpress"
    Private Const CUSTOMER_LIST_EMPTY As String = "Customer & job list is empty."
    ''' <summary>
    ''' In Windows Forms the ampersand makes the following letter the keyboard access key, so Alt+C
    ''' or Alt+P triggers the button while that caption is set.
    ''' </summary>
    Private Const BTN_NAME_CHARGE As String = "&Charge"
    Private Const BTN_NAME_POST2QB As String = "&Post to QB"

    Private Const LOAD_CUSTOMER_LIST As String = "Please load the customer list."
    Private frmgetpayguard As frmMuliplePayGuard
#End Region

#Region "Varibales"
    Private Const TABPAGE_HEADER_SEARCH_RESULTS As String = "Search Results"
    Private Const TABPAGE_HEADER_DECLINED_RESULTS As String = "Declined Charges"
    Private Const TABPAGE_HEADER_POST_RESULTS As String = "Pending QB post"

    Private Const SEARCHING_PROCESS_GOING As String = "Searching and Loading transactions.."
    Private Const DOUBLE_DOTS As String = ".."

    ''' <summary>
    ''' Both messages state an inclusive rule: the lower bound may equal the upper bound. A search
    ''' from 5 to 5 is valid, but one from 6 to 5 is not.
    ''' </summary>
    Private Const CHECK_DATE_RANGE As String = "Please check the date range. " & vbCrLf & "[Note. 'From date' must be less than or equal to 'To Date']."
    Private Const CHECK_REFNO_RANGE As String = "Please check the reference numbers." & vbCrLf & "[Note. 'From Ref. No.' must be less than or equal to 'To Ref. No.']"

    Private Const SEARCHING_COMPLETED As String = "Searching process completed."
    Private Const NO_MATCHING_TRANSACTION_FOUND As String = "No matching transactions found, please try search again?"
    Private Const ERROR_CODE As String = "Error Code:"

    Private Const FETCHING_TRANSACTIONS As String = "Retrieving invoices..."
    Private Const FETCHING_DECLINED_TRANS As String = "Fetching the declined invoices.."
    Private Const FETCHING_PENDING_INVOICE As String = "Fetching the pending to post invoices.."

    Private Const FETCHING_OPEN_INVOICES As String = "Retrieving invoices...."
    Private Const FETCHING_SALES_RECEIPTS As String = "Fetching the sales receipts.."
    Private Const FETCHING_DECLINED_SALES_RECEIPTS As String = "Fetching the declined sales receipts.."
    Private Const FETCHING_PENDING_SALES_RECEIPTS As String = "Fetching the pending to post sales receipts.."

    Private Const TRANS_ID As String = "TransactionId="
    Private Const SINGLE_QUOTE As String = "'"

    Private Const NO_TRANSACTION_FOUND_FOR_CHARGING As String = "No transactions found for charging. Please try search again"

    Private Const PLEASE_CHECK_ONE_ITEM As String = "Please check at least one item."
    Private Const INVOICE As String = "Invoice"
    Private Const SALESRECEIPT As String = "Sales Receipt"
    Private processMessage As String

    ''' <summary>
    ''' This is a status text for the PayGuard expiration check and sits beside the other progress
    ''' messages.
    ''' </summary>
    Private Const CHECKING_EXPIRATIONDATE As String = "Checking PayGuard expiration date"

#End Region

    Private MULTIPLEPAYGUARD As Boolean
    Public oldTRCValue As String
    Public TRCindex As String

    ''' <summary>
    ''' These three String fields are declared on one line, and each starts as Nothing.
    ''' </summary>
    Private chargedinvoicenumber, chargedamount, chargedcustomer As String
    Public dsuserdetails As DataSet

    ''' <summary>
    ''' These are the placeholder tokens in MAIL_CONTENT. Each token appears exactly once in that
    ''' template, so one Replace per token fills in the whole receipt.
    ''' </summary>
    Private Const FROMADDRESS As String = "<FROMADDRESS>"
    Private Const TOADDRESS As String = "<TOADDRESS>"
    Private Const INVDATE As String = "<INVDATE>"
    Private Const INV_NO As String = "<INVNO>"
    Private Const INVAMOUNT As String = "<INVAMT>"
    Private Const INVCUSTNAME As String = "<CUST>"
    Private Const INVCARDNUMBER As String = "<CARDNUMBER>"
    Private Const MAIL_CONTENT As String = "<body><h3>Customer Receipt</h4><h4>From:<FROMADDRESS></h4><h4>To:<TOADDRESS></h4><h4>Date:<INVDATE></h4><br><h4>Your card has been charged. Below is your receipt of payment.</h4><br><h3>Transaction Details<br>===============</h3><br>Type: CreditCardSaleInvoiceNo#:<INVNO><br>Amount=<INVAMT><br>Card Holder=<CUST>Card Number=<CARDNUMBER></Body>"

    ''' <summary>
    ''' None of these fields is created here, so every DataTable, List and Dictionary below is
    ''' Nothing until it is assigned.
    ''' </summary>
    Private count As Integer
    Private dtApproved As DataTable
    Private dtDeclined As DataTable
    Private lstNotExistPaymentMethods As List(Of String)
    Private strPaymentType As String
    Private vPreferredPaymentMethodCollection As Dictionary(Of String, String)
    Private vNewPaymentMethodCollection As Dictionary(Of String, String)
    Private vTRCCollection As Dictionary(Of String, String)
    Private vCardDataTokenCollection As Dictionary(Of String, String)
    Private vTransactionTypeCollection As Dictionary(Of String, String)
    Private vCustomerTRCCollection As Dictionary(Of String, String)
    Private vTRCAvailableCollection As Dictionary(Of String, String)
    Private printContent As String
    Private BatchTotal As Double
    ''' <summary>
    ''' The print templates nest. HeaderTemplate1 opens the html and body, HeaderTemplate2 opens a
    ''' table with five columns under a customer and payment method heading, and each ItemTemplate
    ''' row supplies five cells in the same order. FooterTemplate2 closes that table with its total,
    ''' and FooterTemplate closes the document with the batch total.
    ''' </summary>
    Private HeaderTemplate1 As String = "<html><body><h2>(APPNAME) - Batch Sale Receipt</h2>"
    Private HeaderTemplate2 As String = "<h3>(CUSTDET) - (PMTMETHOD)</h3><table border=""1""><tr><th>Ref No</th><th>Date</th><th>Amount</th><th>Auth Code</th><th>Status</th></tr>"
    ''' <summary>
    ''' The placeholder names here follow the same parenthesised form as the header ones, so the
    ''' same replacement step can handle every template.
    ''' </summary>
    Private ItemTemplate As String = "<tr><td>(REFNO)</td><td>(TRANSDATE)</td><td>(AMT)</td><td>(AUTHCODE)</td><td>(STATUS)</td></tr>"
    Private FooterTemplate As String = "<h3>Batch total: (TOTVAL)</h3></body></html>"
    Private FooterTemplate2 As String = "</table><p>Total: (TOTVAL)</p>"
    ''' <summary>
    ''' Unlike the message constants above, these are fields: the receipt templates above (their
    ''' placeholders are the BatchPrintFields names in parentheses) and these status texts.
    ''' </summary>
    Private CHARGING_PROCESS_STARTED As String = "Charging process started.."
    Private CREATING_PAYMENT_COMPONENT As String = "Creating payment component"
    Private CHARGING As String = "Charging"
    ''' <summary>
    ''' CHARGE_FOR has a space on each side so it can sit between two values. For example, CHARGING
    ''' &amp; CHARGE_FOR &amp; "Smith" gives "Charging for Smith".
    ''' </summary>
    Private CHARGE_FOR As String = " for "
End Class
