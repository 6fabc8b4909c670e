' Declares the controls and shared state of the refund form's partial class: Windows Forms
' controls marked Friend WithEvents so that Handles clauses in the class can attach to their
' events, plus fields for payment, customer, refund and card-reader objects and the constant texts
' used for labels and captions.
Imports BRILAVAN.CommonClasses
Imports Interop.QBFC8

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRefund
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from any code in the same assembly, not only from
    ''' inside the form.
    ''' </summary>
    Friend WithEvents rbtCC As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents chkPayGuard As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk As System.Windows.Forms.CheckBox
    Friend WithEvents chkP As System.Windows.Forms.CheckBox
    Friend WithEvents btnMultiplePayguard As System.Windows.Forms.Button
    Friend WithEvents lblPayguard As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As Label
    Friend WithEvents pnlUserPin As System.Windows.Forms.Panel
    Friend WithEvents btnUserPinClose As System.Windows.Forms.Button
    Friend WithEvents cmbUserName As System.Windows.Forms.ComboBox
    Friend WithEvents lblPinUserName As System.Windows.Forms.Label
    Friend WithEvents btnPinContinue As System.Windows.Forms.Button
    Friend WithEvents txtPinNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblUserPin As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTRCHelp As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlTRC As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lvRefundResult As SMK_EditListView
    Friend WithEvents cmbTransactionTypes As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

    'Common Objects
    Private erpDataManager As ERPDataManager
    Private paymentComponent As PaymentComponent
    Private isError As Boolean
    Private refNumber As String
    Private paymentRequest As PaymentRequest
    Private paymentReponse As PaymentResponse
    Private _iPayment As IPayment
    ' Objects
    Private _iCustomerRetList As ICustomerRetList
    Private flag As Boolean
    Private flagVoid As Boolean
    ''' <summary>
    ''' Being Shared, this single frmRefund reference belongs to the class rather than to any
    ''' instance, so every form instance reads and overwrites the same field.
    ''' </summary>
    Public Shared myFrmRefund As frmRefund
    ''' <summary>
    ''' Dim at class level makes these fields Private; a ManualResetEvent stays signaled after Set
    ''' until Reset is called, so it releases every thread that waits on it, not just one.
    ''' </summary>
    Dim mWait As System.Threading.ManualResetEvent
    Dim mCancel As Boolean
    Dim tCustCancel As Boolean
    Dim mRunning As Boolean
    ''' <summary>
    ''' A CheckedListViewItemCollection reflects the owning ListView's checked items as they change,
    ''' rather than holding a fixed copy of them.
    ''' </summary>
    Private checkSelection As ListView.CheckedListViewItemCollection
    'Refund Objects
    Private creditMemoRef As String
    Private voidTranID As String
    Private creditCardInfo As CreditCardInformation
    Private echeck As ECheckInformation

    ' Constants
    Private Const CLOSE_CONFIRMATION As String = "Are you sure you want to close?"
    Private creditCardNoValue As String
    Private frmgetpayguard As frmMuliplePayGuard
    ''' <summary>
    ''' The prefixes come in pairs for card and e-check data: each _OUT text ends in "=&gt;" and
    ''' each _IN text ends in "&lt;=", so a logged line shows which way the data went.
    ''' </summary>
    Private Const SWIPECCDATA_OUT As String = "CC Transaction Data => "
    Private Const SWIPECCDATA_IN As String = "CC Transaction Data <= "
    Private Const SWIPEECHECK_OUT As String = "E-Check Transaction Data => "
    Private Const SWIPEECHECK_IN As String = "E-Check Transaction Data <= "
    ''' <summary>
    ''' Some caption constants share text: Trans_Date matches Transaction_Date, Trans_type matches
    ''' Transaction_Type and trans_Status matches Status, while Trans_Amount is Amount without the
    ''' "($)" suffix, so either name of a pair gives the same caption.
    ''' </summary>
    Private Const ref_number As String = "Ref Number"
    Private Const Transaction_Date As String = "Transaction Date"
    Private Const Amount As String = "Amount($)"
    Private Const Transaction_Type As String = "Transaction Type"
    Private Const Status As String = "Status"
    Private Const AVS_Result As String = "AVS Result"
    Private Const Description As String = "Description"
    Private Const Transcation_no As String = "Transaction No"
    Private Const CardHolder As String = "Card Holder"
    Private Const Trans_Date As String = "Transaction Date"
    Private Const Trans_Amount As String = "Amount"
    Private Const Trans_type As String = "Transaction Type"
    Private Const trans_Status As String = "Status"

    Private CardReader As AxctlUSBHID.AxUSBHID
    Private _servicemanager As CommonClasses.Servicemanager
    Private voidTransactionDT As DataTable
    Private encrypt As Encryption
    Private isProcessByTRC As Boolean
    Private defaultTRCValue As String
    Private TRCPRefixValue As String
    Public oldTRCValue As String
    Public TRCindex As String
    Private MULTIPLEPAYGUARD As Boolean
    Private count As Integer
    Private ProcessHistry As String
    ''' <summary>
    ''' Dim at class level makes this array Private, and it stays Nothing until something assigns
    ''' it.
    ''' </summary>
    Dim portNames() As String
    ''' <summary>
    ''' Public, so code outside the form can read or replace this DataSet directly.
    ''' </summary>
    Public dsuserdetails As DataSet
    Private lstNotExistPaymentMethods As List(Of String)

    Private strPaymentType As String
    Private strPaymentTypeRefName As String

End Class
