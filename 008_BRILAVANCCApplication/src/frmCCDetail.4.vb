Imports BRILAVAN.CommonClasses
Imports Interop.QBFC8

' The half of frmCCDetail that is missing (its designer's Dispose, components and control fields,
' and the fields and helpers the other pieces use), written after frmECheckDetails.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCCDetail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private count As Integer = 0
    Private creditCardNoValue As String = String.Empty
    Private _iPayment As IPayment
    Private paymentRequest As PaymentRequest
    Private paymentReponse As PaymentResponse
    Private refNumber As String = String.Empty
    Private customerRet As ICustomerRet = Nothing
    Public TRCindex As String
    Private isError As Boolean = False
    Private Shared isCharged As Boolean = False
    Private encrypt As New Encryption
    Public dsuserdetails As New DataSet
    Private _iSalesReceiptRet As ISalesReceiptRet
    Private _iReceivePaymentRet As IReceivePaymentRet
    Private strPoNum As String = String.Empty
    Private paymentMethodHashtable As Hashtable

    ''' <summary>
    ''' The form of a charge by card of one QuickBooks sales receipt or received payment, as
    ''' frmECheckDetails is for an e-check.
    ''' </summary>
    Public Sub New(ByVal erpDataMgr As ERPDataManager, ByVal servicemgr As Servicemanager, ByVal paymentComponent As PaymentComponent, ByVal txtID As String, ByVal transactionType As Enumerations.TransactionType, ByVal salesReceipt As ISalesReceiptRet, ByVal receivePayment As IReceivePaymentRet, ByVal paymentFactory As PaymentFactory)
        InitializeComponent()
        Me.eRPDataManager = erpDataMgr
        Me.paymentComponent = paymentComponent
        Me.service_mgr = servicemgr
        Me._servicemanager = servicemgr
        Me.txtID = txtID
        FrmSelections = transactionType
        Me._iSalesReceiptRet = salesReceipt
        Me._iReceivePaymentRet = receivePayment
        Me._iPayment = paymentFactory.CreatePaymentComponent(paymentComponent)
    End Sub

    Private Sub SetErrorValue(ByVal ex As Exception)
        Me.lblStatus.Text = "Status:" & ex.Message
    End Sub

    Private Function getcardtype(ByVal cardtype As String, ByVal gatewayName As String) As String
        Return frmBatchSale.getcardtype(cardtype, gatewayName)
    End Function

    Private Function cardtype(ByVal _cardtype As String) As Enumerations.CreditCardTypes
        Return frmBatchSale.cardtype(_cardtype)
    End Function

    ''' <summary>
    ''' Starts a chip card transaction; the chip reader's code (MTLIB) is missing, so nothing starts.
    ''' </summary>
    Private Sub startTransaction()
    End Sub

    Friend WithEvents lblHeader2 As System.Windows.Forms.Label
    Friend WithEvents blndPanelHeader As VbPowerPack.BlendPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblPaymentMethodHeader As System.Windows.Forms.Label
    Friend WithEvents PnlUserPin As System.Windows.Forms.Panel
    Friend WithEvents lblPinUserName As System.Windows.Forms.Label
    Friend WithEvents btnUserPinClose As System.Windows.Forms.Button
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents txtUserPin As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BlendPanel1 As VbPowerPack.BlendPanel
    Friend WithEvents grpCreditCardDetails As System.Windows.Forms.GroupBox
    Friend WithEvents chkChipCardReader As System.Windows.Forms.CheckBox
    Friend WithEvents pnlTRC As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnlCVC As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btn As System.Windows.Forms.Button
    Friend WithEvents chkpurchasecard As System.Windows.Forms.CheckBox
    Friend WithEvents AxUSBHID1 As AxctlUSBHID.AxUSBHID
    Friend WithEvents txtCustomerZip As System.Windows.Forms.TextBox
    Friend WithEvents lblCustZip As System.Windows.Forms.Label
    Friend WithEvents txtCustomerAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblCustAddress As System.Windows.Forms.Label
    Friend WithEvents txtKeyName As System.Windows.Forms.TextBox
    Friend WithEvents lblCVCHelp As System.Windows.Forms.Label
    Friend WithEvents lblTRCHelp As System.Windows.Forms.Label
    Friend WithEvents lblKeyName As System.Windows.Forms.Label
    Friend WithEvents txtSalesTax As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomerID As System.Windows.Forms.Label
    Friend WithEvents lblSalesTax As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtChargeAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblChargeAmt As System.Windows.Forms.Label
    Friend WithEvents lblCCType As System.Windows.Forms.Label
    Friend WithEvents txtCVCCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCardHolderName As System.Windows.Forms.TextBox
    Friend WithEvents txtCreditCardNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblCVC As System.Windows.Forms.Label
    Friend WithEvents nudExpYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudExpMonth As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCardHolder As System.Windows.Forms.Label
    Friend WithEvents lblExpDateDelimiter As System.Windows.Forms.Label
    Friend WithEvents lblExpDate As System.Windows.Forms.Label
    Friend WithEvents lblCCNumber As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblAVSResult As System.Windows.Forms.Label
    Friend WithEvents btnDeleteReceivePayment As System.Windows.Forms.Button
    Friend WithEvents chkEmailReceipt As System.Windows.Forms.CheckBox
    Friend WithEvents btnPrintReceipt As System.Windows.Forms.Button
    Friend WithEvents lblReader As System.Windows.Forms.Label
    Friend WithEvents picDeviceStatus As System.Windows.Forms.PictureBox
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lnkIntregratedPayroll As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkQBLiveTraining As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCharge As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblFooterLine As System.Windows.Forms.Label
    Friend WithEvents Printreceiptctrl1 As PRINTRECEIPTCTRL
    Friend WithEvents tmrCCTimer As System.Windows.Forms.Timer
    Friend WithEvents tmrExpiry As System.Windows.Forms.Timer

End Class
