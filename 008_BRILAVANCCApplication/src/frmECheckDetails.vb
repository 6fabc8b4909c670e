Imports Interop.QBFC8
Imports BRILAVAN.QBLayer
Imports System.Runtime.InteropServices
Imports System.IO.Ports
Imports BRILAVAN.CommonClasses
Imports BRILAVAN.CommonClasses.Enumerations

''' <summary>
''' Windows form that charges an e-check for one sales receipt or receive payment in the accounting
''' data, using either typed bank details or the customer's stored PayGuard value. The constructor
''' fills the fields from the transaction, and Load checks whether the customer has stored PayGuard
''' values. Charge validates the fields and shows the PIN panel, then ContinuePaymentTransaction
''' runs the sale, emails a receipt if asked, posts the payment back and saves the new PayGuard
''' value. A one-second timer polls the serial ports for a check reader, which fills in the check
''' number.
''' </summary>
Public Class frmECheckDetails
#Region " Variable Declarations "
    Private erpDataManager As ERPDataManager
    Private paymentComponent As PaymentComponent
    Private paymentFactory As PaymentFactory
    ''' <summary>
    ''' Shared by the constructor, which decrypts user names, and cmbUserName_SelectedIndexChanged,
    ''' which encrypts the chosen name to find its row and decrypts that row's password.
    ''' </summary>
    Dim encrypt As New Encryption
    ''' <summary>
    ''' Transaction ID of the receipt or payment this form was opened for; it is used only when
    ''' deleting that transaction in FormClosing and btnDeleteReceivePayment_Click.
    ''' </summary>
    Private txtID As String
    ''' <summary>
    ''' Set True when Sale throws, when posting throws, or when Sale returns no transaction ID; set
    ''' back to False after a successful charge.
    ''' </summary>
    Private isError As Boolean = False
    ''' <summary>
    ''' Reference number read only from a sales receipt and sent as the payment's InvoiceNumber, so
    ''' it stays empty for a receive payment.
    ''' </summary>
    Dim refNumber As String = String.Empty
    ''' <summary>
    ''' ContinuePaymentTransaction fills this with the PayGuard prefix and suffix, the amount, tax
    ''' and currency, and a built transaction ID before calling Sale.
    ''' </summary>
    Private paymentRequest As PaymentRequest
    ''' <summary>
    ''' Response from the last Sale; a non-empty TransactionId is the success test, and
    ''' btnPrintReceipt_Click reads it, which is why Print is enabled only after a successful
    ''' charge.
    ''' </summary>
    Private paymentReponse As PaymentResponse
    ''' <summary>
    ''' Payment component built by the factory in the constructor; its EpayStatusEvent writes
    ''' progress into lblStatus through EpayStatusDelegates.
    ''' </summary>
    Private _iPayment As IPayment
    ''' <summary>
    ''' Only the field that matches FrmSelections is set by SetCustomerDetails; the other stays
    ''' Nothing.
    ''' </summary>
    Private _iSalesReceiptRet As ISalesReceiptRet
    Private _iReceivePaymentRet As IReceivePaymentRet
    ''' <summary>
    ''' Shared, so every instance of this form sees the transaction type most recently set through
    ''' FrmSelections by any instance.
    ''' </summary>
    Shared selectedTrantype As TransactionType
    ''' <summary>
    ''' Filled by GetPortName; CheckDevice uses the second entry as the check reader port.
    ''' </summary>
    Private portNames As String()
    ''' <summary>
    ''' Customer record reloaded on each Charge click; ContinuePaymentTransaction reads its name,
    ''' billing address and phone for the BillTrust gateway.
    ''' </summary>
    Private customerRet As ICustomerRet = Nothing
#End Region
    ''' <summary>
    ''' Wrong PIN entries made in this form; once the count is above 3, the next attempt locks the
    ''' user instead of checking the PIN.
    ''' </summary>
    Dim count As Integer = 0
    ''' <summary>
    ''' for user Details
    ''' </summary>
    ''' <remarks></remarks>
    Public dsuserdetails As New DataSet
    Dim _servicemanager As Servicemanager
    ''' <summary>
    ''' Becomes True once ReassignTrcValue applies a value picked in the multiple PayGuard dialog,
    ''' so chkProcessByTRC_Click stops reloading the stored value and keeps the picked one.
    ''' </summary>
    Private MULTIPLEPAYGUARD As Boolean = False
    ''' <summary>
    ''' Working PayGuard value: SetCustomerDetails sets it to the full stored string, and
    ''' chkProcessByTRC_Click or ReassignTrcValue later cut it down to its token part, which is sent
    ''' as the payment's TRC.
    ''' </summary>
    Private customerFieldValue As String = String.Empty
    ''' <summary>
    ''' Full stored value as loaded in SetCustomerDetails; IsValidPayGuardForCustomer compares it
    ''' with oldtrcvalue before a PayGuard charge.
    ''' </summary>
    Private defaultTRCValue As String = String.Empty
    ''' <summary>
    ''' Last space-separated part of the PayGuard value, shown in lblPayGuard. A letter "E" in it
    ''' selects an e-check PayGuard, and its characters 1 to 3 become the pin digits passed to
    ''' posting.
    ''' </summary>
    Private TRCValueSuffix As String = String.Empty
    ''' <summary>
    ''' First part of a three-part PayGuard value; it stays empty for two-part values.
    ''' </summary>
    Private TRCPRefixValue As String = String.Empty
    Private TRCPaymentMethod As String = String.Empty
    ''' <summary>
    ''' The PayGuard value last loaded or picked, kept whole for the customer check in
    ''' ContinuePaymentTransaction.
    ''' </summary>
    Dim oldtrcvalue As String
    ''' <summary>
    ''' Index of the PayGuard row picked in the multiple PayGuard dialog, kept as text.
    ''' </summary>
    Public TRCindex As String
    ''' <summary>
    ''' Shared; it is set True after a successful delete so that the Me.Close which follows skips
    ''' FormClosing's confirmation and delete prompts.
    ''' </summary>
    Private Shared isDelete As Boolean = False

    ''' <summary>
    ''' Values held in FrmSelections; they decide which accounting object is filled, posted, emailed
    ''' and deleted.
    ''' </summary>
    Public Enum TransactionType As Integer
        SalesReceipt = 0
        ReceviedPayment = 1
    End Enum

#Region "Constructors"

    ''' <summary>
    ''' Designer constructor: it only starts the reader timer and fills the transaction type list,
    ''' leaving the payment members unset; the charging path is built by the constructor below.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        tmrForCheckReader.Enabled = True
        ' One-second polling of the serial ports through tmrForCheckReader_Tick.
        tmrForCheckReader.Interval = 1000
        BindTransactionDropDown()
    End Sub

    ''' <summary>
    ''' Stores the collaborators, builds the payment component, fills the customer fields from the
    ''' transaction, and loads the company's users into cmbUserName when no charging user has been
    ''' chosen yet. Print stays disabled until a charge succeeds.
    ''' </summary>
    Public Sub New(ByVal erpDataMgr As ERPDataManager, _servicemgr As Servicemanager, ByVal paymentComponent As PaymentComponent, ByVal txtID As String, ByVal transactionType As TransactionType, ByVal salesReceipt As ISalesReceiptRet, ByVal receivePayment As IReceivePaymentRet, ByVal paymentFactory As PaymentFactory)
        ' This call is required by the Windows Form Designer.

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.erpDataManager = erpDataMgr
        Me.paymentComponent = paymentComponent
        Me._servicemanager = _servicemgr
        Me.txtID = txtID
        Me.paymentFactory = paymentFactory


        Me._iPayment = paymentFactory.CreatePaymentComponent(paymentComponent)
        ' Subscribing before any Sale call lets the component's status messages reach lblStatus
        ' while the charge runs.
        AddHandler Me._iPayment.EpayStatusEvent, AddressOf EpayStatusDelegates

        ' Must come after erpDataManager, _servicemanager and paymentComponent are assigned,
        ' because it looks up the customer and PayGuard data through them.
        SetCustomerDetails(salesReceipt, receivePayment, transactionType)
        btnDeleteReceivePayment.Visible = False
        btnPrintReceipt.Enabled = False
        tmrForCheckReader.Enabled = True
        tmrForCheckReader.Interval = 1000
        txtUserName.Text = ValidationProcess.username.ToString()

        ' userselection False means no charging user is chosen yet, so the user list and its label
        ' are shown; picking a user sets the password that the PIN is compared with.
        If ValidationProcess.userselection = False Then
            cmbUserName.Visible = True
            lblPinUserName.Visible = True

            dsuserdetails = _servicemanager.FetchallUsers(paymentComponent.CompanyID.ToString)
            encrypt = New Encryption
            If Not dsuserdetails Is Nothing Then
                If dsuserdetails.Tables.Count > 0 Then
                    ' Placeholder at index 0; isUserConfigDone treats it as no selection.
                    cmbUserName.Items.Add("--Select--")


                    For i As Integer = 0 To dsuserdetails.Tables(0).Rows.Count - 1

                        ' Names arrive encrypted and are decrypted for display;
                        ' cmbUserName_SelectedIndexChanged encrypts them again to find the
                        ' matching row.
                        cmbUserName.Items.Add(encrypt.decrypt(dsuserdetails.Tables(0).Rows(i).Item(0).ToString()))
                    Next
                    ' Selecting index 0 raises SelectedIndexChanged for the placeholder; if no row
                    ' matches it, that handler's catch sets userselection back to False.
                    cmbUserName.SelectedIndex = 0
                End If
            End If

        Else
            cmbUserName.Visible = False
            lblPinUserName.Visible = False
        End If
        ' Runs after SetCustomerDetails, so customerFieldValue is already known and a two-part
        ' PayGuard value can preselect its last transaction type.
        BindTransactionDropDown()

    End Sub

#End Region

    Private Sub frmECheckDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Shows the key name, or the socket ID when KeyName is empty.
        If paymentComponent.KeyName <> "" Then
            txtKeyName.Text = paymentComponent.KeyName.ToString
        Else
            If paymentComponent.iipfSocketid <> String.Empty Then
                txtKeyName.Text = paymentComponent.iipfSocketid.ToString
            End If

        End If
        ' Reads the port names once at load; the timer refreshes them on every tick.
        GetPortName()

        Me.Activate()
        Me.Focus()
        TopMost = True
        Me.BringToFront()

        ' Clears the shared selection before the dialog object is created, so only a value picked
        ' during this session is applied later.
        frmMuliplePayGuard.Multiple_Payguard = String.Empty
        ' The dialog is created but not shown here; only its shared TRCEXISTS and TRCAvailable
        ' flags are read afterwards to decide about the PayGuard option.
        Dim obj As New frmMuliplePayGuard(txtCustomerID.Text, _servicemanager, paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), False, True, lblPayGuard.Text, defaultTRCValue)
        If frmMuliplePayGuard.TRCEXISTS Then
            chkProcessByTRC.Enabled = True
        Else
            ' With no stored PayGuard rows, the label, the tick and the check box are all cleared,
            ' so the charge must use typed bank details.
            lblPayGuard.Text = String.Empty
            chkProcessByTRC.Checked = False
            chkProcessByTRC.Enabled = False
        End If

        ' Even when rows exist, the label is blanked when TRCAvailable is False, hiding the suffix
        ' that SetCustomerDetails placed there.
        If frmMuliplePayGuard.TRCAvailable = False Then
            lblPayGuard.Text = String.Empty
        End If
        ApplicationLog.WriteToLog(Enumerations.LogType.Information, "Loaded 'E-Check details' screen @ " + Now.ToString)
    End Sub

#Region " Checkreader Functionality "

    Private Sub GetPortName()
        Try
            ' Errors are logged and swallowed, and portNames then keeps its previous value.
            portNames = System.IO.Ports.SerialPort.GetPortNames

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Close the MSCOmm1 Connection
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CloseConnection()
        Try
            ' Exceptions here are logged, not raised, so CheckDevice can call this from its own
            ' catch and still rethrow the original error.
            If AxMSComm1.PortOpen Then
                AxMSComm1.PortOpen = False

            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message + ex.StackTrace)

        End Try
    End Sub

    ''' <summary>
    ''' Method to check the check reader device is connected or not
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CheckDevice()

        ' Runs on every timer tick. With one port the reader counts as absent. With two or more,
        ' the second name, for example "COM3", gives its trailing digits 3 through the regex, and
        ' the MSComm control is reopened on that port. Closing first lets the port number and
        ' settings be applied again on every tick.
        GetPortName()
        If Not portNames Is Nothing Then

            If portNames.Length > 0 Then
                If portNames.Length = 1 Then
                    picDeviceStatus.Image = My.Resources.MyResources.Copy_of_CheckReaderFail
                Else

                    Dim deviceComPort As String = portNames(1).ToString()

                    picDeviceStatus.Image = My.Resources.MyResources.CheckReaderPass
                    ' A name without trailing digits gives an empty match, which Convert.ToInt16
                    ' rejects; that exception reaches the catch in the tick handler.
                    Dim iPortNumber As Int16 = Convert.ToInt16(System.Text.RegularExpressions.Regex.Match(deviceComPort, "\d+$").Value)

                    'Attach em to the MSComm Component
                    Try
                        If AxMSComm1.PortOpen Then
                            AxMSComm1.PortOpen = False
                        End If
                        AxMSComm1.CommPort = iPortNumber
                        ' 9600 baud, even parity, 7 data bits, 1 stop bit.
                        AxMSComm1.Settings = "9600,E,7,1"
                        ' An RThreshold of 1 makes the control raise OnComm once any received
                        ' character is waiting, which feeds AxMSComm1_OnComm.
                        AxMSComm1.RThreshold = 1
                        AxMSComm1.PortOpen = True
                    Catch cex As COMException
                        ' On a COM error the port is closed before rethrowing, so the next tick
                        ' starts from a closed port; the tick handler inspects the error code.
                        CloseConnection()
                        Throw cex

                    Catch ex As Exception
                        Throw ex
                    End Try

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Assign reader value to txtCheckNo text box.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AxMSComm1_OnComm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxMSComm1.OnComm
        Try
            Dim input As String = String.Empty
            ' CommEvent 2 is the receive event; every other event is ignored.
            Select Case AxMSComm1.CommEvent
                Case 2 ' receive event
                    input = AxMSComm1.Input.ToString()

                    If input Is String.Empty Then
                        Return
                    End If
                    ' Input containing "?" is dropped whole and the check number is left as it
                    ' was.
                    If input.Contains("?") Then
                        Return
                    Else
                        input = input.Replace("U", "")
                    End If
                    ' Example: "U0012345T1" first loses its "U" characters to give "0012345T1",
                    ' then everything from the first "T" is cut, so txtCheckNo shows "0012345".
                    ' Input without a "T" is used as it is.
                    txtCheckNo.Text = If(input.Contains("T"), input.Substring(0, input.IndexOf("T")), input)
                Case Else
                    Exit Sub
            End Select
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message + ex.StackTrace)

        End Try
    End Sub

    Private Sub tmrForCheckReader_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrForCheckReader.Tick
        Try
            ' Each tick probes the device again, so the status picture follows the reader being
            ' plugged in or removed.
            CheckDevice()

        Catch cex As COMException
            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, cex.Message + cex.StackTrace)
            ' Only this one COM error code shows the disconnected message; other COM errors are
            ' only logged.
            If cex.ErrorCode.ToString() = "-2146820276" Then
                ValidationProcess.ShowErrMsg("Device is disconnected.")
            Else

            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message + ex.StackTrace)
        End Try

        ' Pumps pending window messages so the form keeps responding between ticks.
        System.Windows.Forms.Application.DoEvents()
    End Sub
#End Region ' End of Check Reader Functionality 

    Private Sub frmECheckDetails_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim errMsg As String = String.Empty

        ' Closing without a prior delete asks for confirmation. On Yes, if the cancel button still
        ' reads "&Cancel" and the transaction is a receive payment, it offers to delete that
        ' payment, then stops the timer and disposes the form. No cancels the close.
        If Not isDelete Then

            Select Case MessageBox.Show("Are you sure you want to close?", "BrilaVan Merchant Edition SP", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    ' The button text acts as the state flag: a successful charge sets it to
                    ' "&Close", and a failed one sets it back to "&Cancel".
                    If btnCancel.Text = "&Cancel" Then
                        If FrmSelections = TransactionType.ReceviedPayment Then

                            Select Case MessageBox.Show("Are you sure you want to delete the Receive payment?", "BrilaVan Merchant Edition SP", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                                Case Windows.Forms.DialogResult.Yes
                                    ' Uses the transaction ID passed to the constructor.
                                    erpDataManager.DeleteTransactionForGivenTxnID(txtID, ENTxnDelType.tdtReceivePayment, errMsg)
                                Case Windows.Forms.DialogResult.No

                            End Select

                        End If
                    End If
                    ' Stopping the timer before disposing prevents further CheckDevice calls on a
                    ' disposed form.
                    tmrForCheckReader.Enabled = False
                    tmrForCheckReader.Interval = 1
                    MyBase.Dispose()
                Case Windows.Forms.DialogResult.No
                    e.Cancel = True
            End Select
        End If

    End Sub

#Region "Link Events"

    Private Sub lnkQBLiveTraining_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQBLiveTraining.LinkClicked
        ValidationProcess.ExeculteURL("http://www.brilaVan.example")
    End Sub

    Private Sub lnkIntregratedPayroll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkIntregratedPayroll.LinkClicked
        ValidationProcess.ExeculteURL("http://www.brilaVan.example")
    End Sub

#End Region

#Region " Sub Public Members Declarations"


    ''' <summary>
    ''' Shared, so it holds the type of whichever instance last ran SetCustomerDetails; FormClosing,
    ''' the delete button, the email step and the posting step all branch on it.
    ''' </summary>
    Public Shared Property FrmSelections() As TransactionType
        Get
            Return selectedTrantype
        End Get
        Set(ByVal value As TransactionType)
            selectedTrantype = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Fills the customer, amount and tax fields from the transaction that transactionType selects,
    ''' then loads phone and email from the customer record. It also loads the customer's stored
    ''' e-check PayGuard value and splits it into a suffix, plus a prefix for longer values, showing
    ''' the suffix in lblPayGuard on a green background.
    ''' </summary>
    Private Sub SetCustomerDetails(ByVal salesReceipt As ISalesReceiptRet, ByVal receivePayment As IReceivePaymentRet, ByVal transactionType As TransactionType)

        Select Case transactionType
            Case TransactionType.SalesReceipt
                FrmSelections = TransactionType.SalesReceipt
                Me._iSalesReceiptRet = salesReceipt
                ' Fields are filled only when the customer name is present; with an empty name the
                ' amount and tax boxes stay blank.
                If Not _iSalesReceiptRet.CustomerRef.FullName.IsEmpty() Then
                    If _iSalesReceiptRet.CustomerRef.FullName IsNot Nothing Then
                        txtCustomerID.Text = _iSalesReceiptRet.CustomerRef.FullName.GetValue().ToString()
                    End If

                    If _iSalesReceiptRet.RefNumber IsNot Nothing Then
                        refNumber = _iSalesReceiptRet.RefNumber.GetValue()
                    End If

                    If _iSalesReceiptRet.TotalAmount IsNot Nothing Then
                        Dim strTotalAmount As Decimal = _iSalesReceiptRet.TotalAmount.GetValue()
                        txtCheckAmount.Text = strTotalAmount.ToString("N2")
                    End If

                    If _iSalesReceiptRet.SalesTaxTotal IsNot Nothing Then
                        Dim _saleTaxTotal As Decimal = _iSalesReceiptRet.SalesTaxTotal.GetValue()

                        txtSalesTax.Text = _saleTaxTotal.ToString("N2")
                    End If

                End If
            ' This branch sets no sales tax, so txtSalesTax keeps whatever text it already holds.
            Case TransactionType.ReceviedPayment
                Me._iReceivePaymentRet = receivePayment
                FrmSelections = TransactionType.ReceviedPayment
                If Not _iReceivePaymentRet.CustomerRef.FullName.IsEmpty() Then
                    If _iReceivePaymentRet.CustomerRef.FullName IsNot Nothing Then
                        txtCustomerID.Text = _iReceivePaymentRet.CustomerRef.FullName.GetValue().ToString()
                    End If

                    If _iReceivePaymentRet.TotalAmount IsNot Nothing Then
                        Dim totalAmount As Decimal = _iReceivePaymentRet.TotalAmount.GetValue()

                        txtCheckAmount.Text = totalAmount.ToString("N2")
                    End If
                End If
        End Select
        Dim customerRetNo As ICustomerRet = Nothing



        ' With no customer name no lookup is made, so phone and email stay empty.
        If txtCustomerID.Text.Length > 0 Then
            customerRetNo = erpDataManager.GetCustomerGivenCustomerName(txtCustomerID.Text)
        End If
        If customerRetNo IsNot Nothing Then

            If customerRetNo.Phone IsNot Nothing Then
                txtPhoneNo.Text = customerRetNo.Phone.GetValue().ToString()
            End If

            If customerRetNo.Email IsNot Nothing Then
                txtEmailAddress.Text = customerRetNo.Email.GetValue().ToString()
            End If

        End If


        ' The service's copy is used first, and a Nothing or blank result falls back to the value
        ' read from the accounting data.
        customerFieldValue = _servicemanager.FetchTRCETRC(txtCustomerID.Text, paymentComponent.CompanyID.ToString(), paymentComponent.Databasename.ToString(), "ETRC")
        If customerFieldValue Is Nothing Then
            customerFieldValue = ERPDataManager.obj.GetTRCValueForGivenCustomer(txtCustomerID.Text, "ETRC")
        ElseIf customerFieldValue.Trim() = String.Empty Then
            customerFieldValue = ERPDataManager.obj.GetTRCValueForGivenCustomer(txtCustomerID.Text, "ETRC")
        End If


        If Not String.IsNullOrEmpty(customerFieldValue) Then
            ' Example: "A B" has two parts, so the suffix comes from part 1; "A B C" gives prefix
            ' "A" (part 0) and suffix "C" (part 2).
            If customerFieldValue.Split(" "c).Length = 2 Then
                TRCValueSuffix = ValidationProcess.GetParsedEcheckTRCValue(customerFieldValue, paymentComponent.GatewayName, 1)
            Else
                TRCPRefixValue = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 0)
                TRCValueSuffix = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 2)
            End If

            defaultTRCValue = customerFieldValue
            ' Only a non-Nothing suffix is shown and marked green.
            If TRCValueSuffix IsNot Nothing Then
                lblPayGuard.Text = TRCValueSuffix
                lblPayGuard.BackColor = Color.LightGreen
            End If

        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing goes through FormClosing, so Cancel gets the same confirmation and delete offer.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handler for the payment component's status event; Update repaints at once because the sale
    ''' runs synchronously on the UI thread inside ContinuePaymentTransaction.
    ''' </summary>
    Private Sub EpayStatusDelegates(ByVal done As Boolean, ByVal status As String)
        lblStatus.Text = "Status : " + status.ToString()
        Me.Update()
    End Sub

    ''' <summary>
    ''' First step of charging: it loads the customer record for ContinuePaymentTransaction, checks
    ''' the fields and, if they pass, shows the PIN panel. The sale runs only after the PIN is
    ''' confirmed through btnContinue or Enter.
    ''' </summary>
    Private Sub btnCharge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCharge.Click


        Dim userId As String = String.Empty
        Dim customerEmail As String = String.Empty
        Dim Lineid As New List(Of String)
        If txtCustomerID.Text.Length > 0 Then
            customerRet = erpDataManager.GetCustomerGivenCustomerName(txtCustomerID.Text)

            If customerRet IsNot Nothing Then
                If customerRet.Email IsNot Nothing Then
                    customerEmail = customerRet.Email.GetValue()
                End If
            End If
        End If

        Me.Cursor = Cursors.WaitCursor
        chkSendEmailReceipt.Enabled = True
        lblStatus.Visible = True
        lblResult.Text = String.Empty
        ' Fields are checked before the PIN panel appears, so typing errors show up without using
        ' a PIN attempt.
        If ValidaitonFields() Then
            txtUserPin.Text = String.Empty
            PnlUserPin.Visible = True
            ' In front of the boxes it covers (see frmRefund.SetVisibilityToUCs).
            PnlUserPin.BringToFront()
            txtUserPin.Focus()

        End If
        Me.Cursor = Cursors.Default
        ' The print signature option is cleared on every Charge click, so it must be ticked again
        ' before printing.
        chkPrintSignatue.Checked = False
    End Sub

    Private Sub txtSalesTax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSalesTax.KeyPress

        ' A "." is rejected when the text already has one after its first character; all other
        ' keys are filtered by IsAcceptableCharacter.
        If e.KeyChar = "." Then
            If txtSalesTax.Text.IndexOf(".") > 0 Then
                e.Handled = True
            Else

            End If
        Else
            e.Handled = ValidationProcess.IsAcceptableCharacter(e)

        End If
    End Sub

    Private Sub txtCheckNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCheckNo.KeyPress
        e.Handled = ValidationProcess.IsAcceptableCharacter(e)
    End Sub

    ''' <summary>
    ''' The checks apply only to typed bank details; with PayGuard ticked it returns True at once,
    ''' and ContinuePaymentTransaction does its own transaction type check. The order is transaction
    ''' type, routing number, account number, then for BillTrust an ID: an SSN alone is enough,
    ''' otherwise license number and state are both needed.
    ''' </summary>
    Private Function ValidaitonFields() As Boolean
        If Not chkProcessByTRC.Checked Then ' If not Process by TRC Then
            ' "0" is the ID of the "--Select--" row added by BindTransactionDropDown.
            If cmbTransactionTypes.SelectedValue = "0" Then
                ValidationProcess.ShowErrMsg("Please select transaction type")
                cmbTransactionTypes.Focus()
                Return False
            End If

            If txtBankRouteNo.Text.Length = 0 Then
                ValidationProcess.ShowErrMsg("Bank routing number is mandatory")
                txtBankRouteNo.Focus()
                Return False
            End If

            If txtAccountNo.Text.Length = 0 Then
                ValidationProcess.ShowErrMsg("Account number is mandatory")
                txtAccountNo.Focus()
                Return False
            End If

            If paymentComponent.GatewayName.ToString() = GatewayName.BillTrust.ToString() Then


                ' Example for BillTrust: with an SSN filled it passes; with no SSN, license "D123"
                ' and an empty state it stops with "LicenseState is mandatory".
                If txtSocialSecurityNo.Text.Length = 0 And txtLicenseNo.Text.Length = 0 Then
                    ValidationProcess.ShowErrMsg("Social Security # or License # is mandatory")
                    txtSocialSecurityNo.Focus()
                    Return False
                Else
                    If txtSocialSecurityNo.Text.Length > 0 Then

                    Else
                        If txtLicenseNo.Text.Length = 0 And txtLicenseState.Text.Length = 0 Then

                            ValidationProcess.ShowErrMsg("License # and LicenseState is mandatory")
                            txtLicenseNo.Focus()
                            Return False
                        ElseIf txtLicenseNo.Text.Length = 0 Then

                            ValidationProcess.ShowErrMsg("License # is mandatory")
                            txtLicenseNo.Focus()
                            Return False
                        ElseIf txtLicenseState.Text.Length = 0 Then

                            ValidationProcess.ShowErrMsg("LicenseState is mandatory")
                            txtLicenseState.Focus()
                            Return False
                        End If
                    End If
                End If

            End If

        End If
        Return True
    End Function

    ''' <summary>
    ''' Handler for the receipt control's PrintStatusEvent.
    ''' </summary>
    Public Sub PrintStatus(ByVal str As String)
        lblStatus.Visible = True
        lblStatus.Text = str
    End Sub

    Private Sub btnPrintReceipt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintReceipt.Click
        Dim isSignatureOptional As Boolean = True
        ' Stops the reader timer before printing.
        tmrForCheckReader.Enabled = False
        tmrForCheckReader.Interval = 1


        Dim errorMsg As String = String.Empty
        Try

            If Not paymentReponse.TransactionId Is Nothing Then
                If paymentReponse.TransactionId.Length > 0 Then
                    Dim mySingleECheckSale As New PRINTRECEIPTCTRL.SingleECheckSale

                    AddHandler Printreceiptctrl1.PrintStatusEvent, AddressOf PrintStatus
                    Printreceiptctrl1.selectedReceiptType = PRINTRECEIPTCTRL.ReceiptType.SingleeCheck

                    ' A ticked print signature makes the signature line required; unticked leaves
                    ' it optional.
                    Select Case chkPrintSignatue.Checked
                        Case False
                            mySingleECheckSale.isSingnatureOptional = True
                        Case True
                            mySingleECheckSale.isSingnatureOptional = False
                    End Select
                    mySingleECheckSale.Title = "BrilaVan Merchant Edition SP"

                    mySingleECheckSale.TransactionDate = DateTime.Now
                    mySingleECheckSale.AccountNo = txtAccountNo.Text
                    mySingleECheckSale.CheckNo = txtCheckNo.Text
                    mySingleECheckSale.TransactionID = paymentReponse.TransactionId
                    mySingleECheckSale.AuthCode = paymentReponse.AuthorizationCode
                    mySingleECheckSale.ReferenceNo = _iPayment.InvoiceNumber
                    mySingleECheckSale.Description = txtDescription.Text
                    ' The net amount is the total minus the tax, for example 107.50 − 7.50 =
                    ' 100.00, and TotalAmount below adds the tax back to 107.50; both come from
                    ' the text boxes, not from the response.
                    mySingleECheckSale.Amount = Convert.ToDouble(txtCheckAmount.Text) - Convert.ToDouble(txtSalesTax.Text)
                    mySingleECheckSale.SalesTax = txtSalesTax.Text

                    mySingleECheckSale.TotalAmount = mySingleECheckSale.Amount + mySingleECheckSale.SalesTax

                    mySingleECheckSale.CustomerName = txtCustomerID.Text

                    Printreceiptctrl1.mySingleECheckSale = mySingleECheckSale


                    Printreceiptctrl1.PrintReceipt(errorMsg)


                End If

            End If

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message + ex.StackTrace)
            ValidationProcess.ShowErrMsg(ex.Message)

        Finally
            lblStatus.Visible = False
        End Try
    End Sub

    Private Sub txtLicenseState_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLicenseState.KeyPress
        Dim keyChar As String = e.KeyChar

        ' Lets only letters, the null character and backspace through.
        If Char.IsLetter(keyChar) = True Or keyChar.Equals(vbNullChar) Or keyChar.Equals(vbBack) Then
            e.Handled = False
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Returns False when nothing or the "--Select--" placeholder is selected.
    ''' </summary>
    Private Function isUserConfigDone() As Boolean

        If cmbUserName.SelectedItem IsNot Nothing Then

            If cmbUserName.SelectedItem.ToString() = "--Select--" Then
                Return False
            End If

            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Charging core, run from btnContinue or from Enter in the PIN box. It checks the user and the
    ''' PIN and fills the payment from typed details or from the PayGuard value, then calls Sale.
    ''' When a transaction ID comes back, it emails a receipt if asked, posts the payment to the
    ''' accounting data and saves the new PayGuard value.
    ''' </summary>
    Private Sub ContinuePaymentTransaction()

        If ValidationProcess.userselection = False Then
            If isUserConfigDone() = False Then
                ValidationProcess.ShowInfoMsg("Please select username from the list of users")
                Exit Sub
            End If
        End If

        ' After four wrong PINs the count is 4, so the fifth attempt calls Updateuserstatus
        ' instead of checking; the count is not reset in this form.
        If count > 3 Then

            Dim status As Boolean = _servicemanager.Updateuserstatus(ValidationProcess.username.ToString())
            If status = True Then
                ValidationProcess.ShowInfoMsg("Your user Account has been locked")
            End If

        Else

            Dim userId As String = String.Empty
            Dim pin As String = String.Empty
            Dim errMsg As String = String.Empty
            Dim Lineid As New List(Of String)

            If String.IsNullOrEmpty(txtUserPin.Text.Trim()) Then
                lblStatus.Text = "Please enter PIN value to continue charging process"
            Else
                ' Compared with the password set when a user was picked in
                ' cmbUserName_SelectedIndexChanged.
                If ValidationProcess.ChragingPassword = txtUserPin.Text.Trim() Then
                    PnlUserPin.Visible = False
                    'option to charge via payguard or manually
                    If chkProcessByTRC.Checked Then
                        ' A suffix containing "E" is charged as an e-check and any other PayGuard
                        ' suffix as a credit card; without PayGuard the payment is always an
                        ' e-check.
                        If lblPayGuard.Text.Contains("E") Then
                            _iPayment.PaymentMode = PaymentMode.eCheck
                        Else
                            _iPayment.PaymentMode = PaymentMode.CreditCard
                        End If
                    Else
                        _iPayment.PaymentMode = PaymentMode.eCheck
                    End If


                    ' Empty for receive payments, since refNumber is set only from a sales
                    ' receipt.
                    _iPayment.InvoiceNumber = refNumber.ToString()


                    _iPayment.Description = txtDescription.Text.Trim()

                    If Not chkProcessByTRC.Checked Then ' If not Process by TRC Then
                        _iPayment.BARoutingNumber = txtBankRouteNo.Text.Trim()
                        _iPayment.BankAccountNumber = txtAccountNo.Text.Trim()
                        ' pin keeps the last three account digits, for example "000123456" gives
                        ' "456"; an account of three or fewer characters leaves it empty. pin is
                        ' passed to the posting calls.
                        If _iPayment.BankAccountNumber.Length > 3 Then
                            pin = _iPayment.BankAccountNumber.Substring(_iPayment.BankAccountNumber.Length - 3, 3)
                        End If
                        _iPayment.PayerID = txtCustomerID.Text.Trim()
                        _iPayment.PayerPhone = txtPhoneNo.Text.Trim()
                        _iPayment.CheckNumber = txtCheckNo.Text.Trim()
                        _iPayment.RecordType = cmbTransactionTypes.SelectedValue
                        _iPayment.SSN = txtSocialSecurityNo.Text.Trim()
                        _iPayment.DLNumber = txtLicenseNo.Text.Trim()
                        _iPayment.DLState = txtLicenseState.Text.Trim()
                        ' No PayGuard parts, as frmCCDetail sends them for a typed card.
                        paymentRequest.prefix = String.Empty
                        paymentRequest.suffix = String.Empty


                        ' The payer email is set on the payment only in this typed-details branch.
                        If chkSendEmailReceipt.Checked = True Then
                            If Not txtEmailAddress.Text.Length = 0 Then


                                _iPayment.IsPayerEMailRequired = True
                                _iPayment.PayerEMail = txtEmailAddress.Text
                            End If

                        End If
                    ElseIf chkProcessByTRC.Checked Then ' if Process by TRC Then
                        If lblPayGuard.Text.Contains("E") Then
                            ' An e-check PayGuard still needs a transaction type, because
                            ' ValidaitonFields skipped its checks when PayGuard was ticked.
                            If Me.cmbTransactionTypes.SelectedValue = "0" Then
                                lblStatus.Text = "Please select transaction type"
                                Me.cmbTransactionTypes.Focus()
                                Return

                            End If
                        End If
                        ' Stops before Sale when the chosen card token does not belong to the
                        ' customer's stored value.
                        If Not ValidationProcess.IsValidPayGuardForCustomer(frmMuliplePayGuard.dtcarddatatoken, oldtrcvalue, defaultTRCValue) Then

                            Me.lblStatus.Text = "Please check the payguard. Wrong payguard for this customer."
                            Return
                        End If
                        ' TRCValue receives the Boolean tick state, and TRC receives the token
                        ' part.
                        _iPayment.TRCValue = chkProcessByTRC.Checked
                        _iPayment.TRC = customerFieldValue

                        paymentRequest.suffix = TRCValueSuffix
                        If TRCPRefixValue <> Nothing Then
                            paymentRequest.prefix = TRCPRefixValue
                        End If

                        If TRCValueSuffix <> String.Empty Then
                            ' Characters 1 to 3 of the suffix, for example "E456" gives "456".
                            pin = TRCValueSuffix.Substring(1, 3)
                        End If
                    End If
                    lblStatus.Text = "Retrieving Charging Details"
                    Application.DoEvents()
                    ' Parses the "N2" text back, for example "1,234.50" gives 1234.5 under the
                    ' current culture.
                    paymentRequest.Amount = Convert.ToDouble(txtCheckAmount.Text.Trim())

                    paymentRequest.SaleTaxAmount = Convert.ToDouble(txtSalesTax.Text.Trim())
                    paymentRequest.Currency = CurrencyCodeTypes.USD

                    ' Builds a client transaction ID from the first 2 characters of
                    ' CallBack.companyname, up to 2 characters of the customer, and 2 characters
                    ' of the routing number and of the account number, each ending one before the
                    ' last, followed by "CD". For example "Acme", "Jones", "123456789" and
                    ' "000123456" give "AcJo7845CD".
                    Dim inputString As String = Nothing
                    If CompanyName IsNot Nothing Then
                        inputString = CallBack.companyname.Substring(0, 2).ToString()
                    End If
                    If Not String.IsNullOrEmpty(txtCustomerID.Text) Then
                        inputString = inputString & txtCustomerID.Text.Substring(0, Math.Min(2, txtCustomerID.Text.Length)).ToString()
                    End If
                    If Not String.IsNullOrEmpty(txtBankRouteNo.Text) Then
                        If txtBankRouteNo.Text.Length > 2 Then

                            inputString = inputString & txtBankRouteNo.Text.Substring(txtBankRouteNo.Text.Length - 3, 2).ToString()
                        Else
                            ' A routing number of one or two characters contributes one character
                            ' taken at Length − 2, for example "12" gives "1".
                            inputString = inputString & txtBankRouteNo.Text.Substring(txtBankRouteNo.Text.Length - 2, 1).ToString()

                        End If
                    End If

                    If Not String.IsNullOrEmpty(txtAccountNo.Text) Then
                        inputString = inputString & txtAccountNo.Text.Substring(txtAccountNo.Text.Length - 3, 2).ToString()
                    End If

                    If inputString IsNot Nothing Then
                        inputString = inputString & "CD"
                    End If
                    ' For IPCommerce with a running sequence such as "17", the sequence is
                    ' appended, giving "AcJo7845CD17".
                    If paymentComponent.GatewayName = "IPCommerce" And Not String.IsNullOrEmpty(paymentComponent.RunningSequenceNumber) Then
                        paymentRequest.TransactionId = inputString & paymentComponent.RunningSequenceNumber.ToString()
                    Else
                        paymentRequest.TransactionId = inputString
                    End If

                    paymentRequest.companyid = CallBack.companyid.ToString()
                    paymentRequest.dbName = CallBack.databasename.ToString()
                    paymentRequest.customername = txtCustomerID.Text.ToString()
                    ' For BillTrust the payer's name, billing address and phone are copied from
                    ' the customer record; a missing part shows a status message and stops before
                    ' Sale, after the PIN was already accepted.
                    If paymentComponent.GatewayName.ToString() = GatewayName.BillTrust.ToString() AndAlso customerRet IsNot Nothing Then
                        If customerRet.FirstName IsNot Nothing Then
                            _iPayment.PayerFirstName = customerRet.FirstName.GetValue().ToString()
                        Else
                            lblStatus.Text = "Please Ensure in CustomerDetail First Name is provided"
                            Exit Sub
                        End If
                        If customerRet.LastName IsNot Nothing Then
                            _iPayment.PayerLastName = customerRet.LastName.GetValue().ToString()
                        Else
                            lblStatus.Text = "Please Ensure in CustomerDetail Last Name is provided"
                            Exit Sub
                        End If
                        If customerRet.LastName IsNot Nothing Then
                            _iPayment.Payermiddlename = If(customerRet.MiddleName Is Nothing, String.Empty, customerRet.MiddleName.GetValue().ToString())
                        Else
                            lblStatus.Text = "Please Ensure in CustomerDetail Middle Name is provided"
                            Exit Sub
                        End If

                        If customerRet.BillAddress IsNot Nothing Then

                            If customerRet.BillAddress.Addr1 IsNot Nothing Then
                                _iPayment.addr1 = customerRet.BillAddress.Addr1.GetValue().ToString()
                            Else
                                lblStatus.Text = "Please Ensure in CustomerDetail Bill Address is provided"
                                Exit Sub
                            End If
                            If customerRet.BillAddress.Addr2 IsNot Nothing Then
                                _iPayment.addr2 = customerRet.BillAddress.Addr2.GetValue().ToString()
                            Else
                                lblStatus.Text = "Please Ensure in CustomerDetail Bill Address is provided"
                                Exit Sub
                            End If
                            If customerRet.BillAddress.City IsNot Nothing Then
                                _iPayment.city = customerRet.BillAddress.City.GetValue().ToString()
                            Else
                                lblStatus.Text = "Please Ensure in Bill Address city is provided"

                                Exit Sub
                            End If
                            If customerRet.BillAddress.Country IsNot Nothing Then
                                _iPayment.country = customerRet.BillAddress.Country.GetValue().ToString()
                            Else
                                lblStatus.Text = "Please Ensure in Bill Address country is provided"
                                Exit Sub
                            End If

                            If customerRet.BillAddress.PostalCode IsNot Nothing Then
                                _iPayment.PayerPostalCode = customerRet.BillAddress.PostalCode.GetValue().ToString()
                            Else
                                lblStatus.Text = "Please Ensure in BillAddress PostalCode is provided"
                                Exit Sub
                            End If
                            If customerRet.BillAddress.State IsNot Nothing Then
                                _iPayment.PayerState = customerRet.BillAddress.State.GetValue().ToString()
                            Else
                                lblStatus.Text = "Please Ensure in BillAddress State is provided"
                                Exit Sub
                            End If
                            If customerRet.Phone IsNot Nothing Then
                                _iPayment.PayerPhone = customerRet.Phone.GetValue().ToString()
                            Else
                                lblStatus.Text = "Please Ensure in BillAddress Phone is provided"
                                Exit Sub
                            End If
                        End If
                    End If
                    Try
                        ' Both network errors and other errors log, show the message and leave the
                        ' form ready to retry with "&Cancel"; nothing is posted.
                        lblStatus.Text = "attempt to make sale to gateway"
                        paymentReponse = _iPayment.Sale(paymentRequest, erpDataManager)

                    Catch ex As Net.WebException

                        ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message & ex.StackTrace)
                        lblStatus.Text = "Status:" & ex.Message
                        isError = True
                        btnCancel.Text = "&Cancel"
                        Me.Cursor = Cursors.Default


                        Exit Sub
                    Catch ex As Exception

                        ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message & ex.StackTrace)
                        lblStatus.Text = "Status:" & ex.Message
                        isError = True
                        btnCancel.Text = "&Cancel"
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End Try
                    ' Company ID and database name are passed to the posting calls as Lineid.
                    Lineid.Add(paymentComponent.CompanyID.ToString()) 'done for users to know all possible payguards
                    Lineid.Add(paymentComponent.Databasename.ToString())

                    lblStatus.Text = "Charging in process.  Please wait..."
                    ' A non-empty transaction ID is the only success test; the error branch shows
                    ' ErrorMsg, shows the delete button and keeps Charge enabled.
                    If paymentReponse.TransactionId <> String.Empty Then

                        Try
                            btnPrintReceipt.Enabled = True
                            If chkSendEmailReceipt.Checked = True Then
                                If Not String.IsNullOrEmpty(txtEmailAddress.Text) Then
                                    ' The receipt goes out as a 10-element array: customer,
                                    ' reference or references, total, email, company, masked
                                    ' account or PayGuard suffix, payment mode, "Sale",
                                    ' description and auth code.
                                    Select Case FrmSelections
                                        Case TransactionType.SalesReceipt
                                            Dim salesReceiptTotalAmount As String = "0.00"
                                            Dim salesReceiptTxnDate As String
                                            Dim salesReceiptRefNum As String = String.Empty
                                            If _iSalesReceiptRet.TotalAmount IsNot Nothing Then
                                                salesReceiptTotalAmount = _iSalesReceiptRet.TotalAmount.GetValue().ToString("N2")
                                            End If

                                            If _iSalesReceiptRet.TxnDate IsNot Nothing Then
                                                salesReceiptTxnDate = _iSalesReceiptRet.TxnDate.GetValue().ToString()
                                            End If

                                            If _iSalesReceiptRet.RefNumber IsNot Nothing Then
                                                salesReceiptRefNum = _iSalesReceiptRet.RefNumber.GetValue().ToString()
                                            End If
                                            Dim customerField(9) As String
                                            customerField(0) = txtCustomerID.Text.Trim()
                                            customerField(1) = salesReceiptRefNum
                                            customerField(2) = salesReceiptTotalAmount
                                            customerField(3) = txtEmailAddress.Text.Trim()
                                            customerField(4) = CallBack.companyname

                                            If chkProcessByTRC.Checked Then
                                                customerField(5) = paymentRequest.suffix
                                                customerField(6) = PaymentMode.PayGuard.ToString()
                                            Else

                                                ' Masked account: the last four digits padded with
                                                ' "x" to 12 characters, for example "000123456"
                                                ' gives "xxxxxxxx3456".
                                                customerField(5) = txtAccountNo.Text.Substring(txtAccountNo.Text.Length - 4, 4).PadLeft(12, "x"c)
                                                customerField(6) = PaymentMode.eCheck.ToString()

                                            End If


                                            customerField(7) = TransactionTypes.Sale.ToString()
                                            customerField(8) = txtDescription.Text.Trim()
                                            customerField(9) = paymentReponse.AuthorizationCode

                                            _servicemanager.SendPaymentReceipt(customerField)
                                        Case TransactionType.ReceviedPayment
                                            Dim _receivePayTotalAmount As String
                                            Dim _receivePayTxnDate As String
                                            Dim _receivePayRefNum As String
                                            If _iReceivePaymentRet.TotalAmount IsNot Nothing Then
                                                _receivePayTotalAmount = _iReceivePaymentRet.TotalAmount.GetValue().ToString("N2")
                                            End If

                                            If _iReceivePaymentRet.TxnDate IsNot Nothing Then
                                                _receivePayTxnDate = _iReceivePaymentRet.TxnDate.GetValue().ToString()
                                            End If

                                            If _iReceivePaymentRet.RefNumber IsNot Nothing Then
                                                _receivePayRefNum = _iReceivePaymentRet.RefNumber.GetValue().ToString()
                                            End If
                                            ' Each applied-to reference is appended with ", " and
                                            ' the final two characters are removed, for example
                                            ' refs "101" and "102" with no own ref give "101, 102,
                                            ' " and then "101, 102".
                                            For i As Integer = 0 To _iReceivePaymentRet.AppliedToTxnRetList.Count - 1
                                                Dim _iAppliedToTxnRet As IAppliedToTxnRet = _iReceivePaymentRet.AppliedToTxnRetList.GetAt(i)
                                                _receivePayRefNum = _receivePayRefNum & _iAppliedToTxnRet.RefNumber.GetValue().ToString() & ", "

                                            Next
                                            Dim LastIndex = _receivePayRefNum.Length - 2
                                            _receivePayRefNum = _receivePayRefNum.Remove(LastIndex, 2)
                                            Dim customerField(9) As String
                                            customerField(0) = txtCustomerID.Text.Trim()
                                            customerField(1) = _receivePayRefNum
                                            customerField(2) = _receivePayTotalAmount
                                            customerField(3) = txtEmailAddress.Text.Trim()
                                            customerField(4) = CallBack.companyname
                                            If chkProcessByTRC.Checked Then
                                                customerField(5) = paymentRequest.suffix
                                                customerField(6) = PaymentMode.PayGuard.ToString()
                                            Else
                                                customerField(5) = txtAccountNo.Text.Substring(txtAccountNo.Text.Length - 4, 4).PadLeft(12, "x"c)
                                                customerField(6) = PaymentMode.eCheck.ToString()
                                            End If
                                            customerField(7) = TransactionTypes.Sale.ToString()
                                            customerField(8) = txtDescription.Text.Trim()
                                            customerField(9) = paymentReponse.AuthorizationCode
                                            _servicemanager.SendPaymentReceipt(customerField)
                                    End Select

                                End If
                            End If

                            ' Posts the charge back with the gateway initial, transaction ID,
                            ' ECheck type, pin and Lineid. The returned string is read as a
                            ' Boolean, and False means the charge went through but posting failed,
                            ' so the user is told.
                            Select Case FrmSelections
                                Case TransactionType.SalesReceipt
                                    Dim PaymentTypeCharacter As String = ERPDataManager.obj.PostAndUpdateSalesReceipt(_iSalesReceiptRet, paymentComponent.GatewayName.Substring(0, 1), paymentReponse.TransactionId, CreditCardTypes.ECheck.ToString(), String.Empty, _iSalesReceiptRet.CustomerRef.FullName.GetValue().ToString(), pin, Lineid, False)
                                    If Not CBool(PaymentTypeCharacter) Then
                                        ValidationProcess.ShowErrMsg("The check was charged, but QuickBooks did not record the payment.")
                                    End If
                                Case TransactionType.ReceviedPayment
                                    Dim customerName As String = ERPDataManager.obj.PostAndUpdateReceivePayment(_iReceivePaymentRet, paymentComponent.GatewayName.Substring(0, 1), paymentReponse.TransactionId, CreditCardTypes.ECheck.ToString, String.Empty, pin, Lineid, False)
                                    If Not CBool(customerName) Then
                                        ValidationProcess.ShowErrMsg("The check was charged, but QuickBooks did not record the payment.")
                                    End If

                            End Select
                        Catch ex As Exception
                            ' A posting exception is logged and shown but does not undo the
                            ' charge; the PayGuard update below still runs.
                            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message & ex.StackTrace)
                            Me.Cursor = Cursors.Default

                            isError = True
                            ValidationProcess.ShowErrMsg(ex.Message)

                        End Try
                        lblStatus.Text = "charge process completed"
                        ' Saving the new PayGuard value runs in its own Try, so a failure is only
                        ' logged and the result below is still shown.
                        Try
                            Dim payguardvalue As String
                            Dim msg As String = String.Empty
                            ' New PayGuard suffix: a manual charge uses the e-check letter plus
                            ' the last three account digits, and a PayGuard charge keeps
                            ' TRCValueSuffix.
                            If Not chkProcessByTRC.Checked Then 'Manual Payment

                                Dim paymentTypeLetter As String = String.Empty
                                Dim paymentTypeLast3Digits As String = String.Empty
                                Dim paymentTypeInformation As String = String.Empty

                                paymentTypeLetter = ValidationProcess.GetPaymentTypeLetter(CreditCardTypes.ECheck.ToString())
                                If txtAccountNo.Text <> String.Empty Then
                                    paymentTypeInformation = txtAccountNo.Text.Trim()
                                Else
                                    paymentTypeInformation = String.Empty
                                End If

                                If paymentTypeInformation.Length > 3 Then
                                    paymentTypeLast3Digits = paymentTypeInformation.Substring(paymentTypeInformation.Length - 3, 3)
                                End If


                                payguardvalue = paymentTypeLetter & paymentTypeLast3Digits

                            Else
                                payguardvalue = TRCValueSuffix
                            End If
                            If paymentComponent.GatewayName.Length > 0 Then
                                ' Appends the gateway's first letter, for example "98765" with
                                ' "IPCommerce" gives "98765I"; the saved value and lblResult both
                                ' use this form.
                                paymentReponse.TransactionId = paymentReponse.TransactionId + paymentComponent.GatewayName(0)
                            End If
                            'Option to charge PayGuard either through TRC or manually
                            If chkProcessByTRC.Checked Then 'if Process by TRC Then

                                ' An e-check value is saved as "txnid suffix" under ETRC, and a
                                ' card value as "prefix txnid suffix" under TRC; both UpdateETRC
                                ' and UpdateTRCETRC are called in each case.
                                If lblPayGuard.Text.Contains("E") Then
                                    msg = _servicemanager.UpdateETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), txtCustomerID.Text, paymentReponse.TransactionId & " " & payguardvalue)


                                    Dim msg1 As String = _servicemanager.UpdateTRCETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), txtCustomerID.Text, paymentReponse.TransactionId & " " & payguardvalue, "ETRC")

                                Else
                                    msg = _servicemanager.UpdateETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), txtCustomerID.Text, TRCPRefixValue & " " & paymentReponse.TransactionId & " " & payguardvalue)

                                    Dim msg1 As String = _servicemanager.UpdateTRCETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), txtCustomerID.Text, TRCPRefixValue & " " & paymentReponse.TransactionId & " " & payguardvalue, "TRC")

                                End If

                            Else 'Process by ETRC

                                msg = _servicemanager.UpdateETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), txtCustomerID.Text, paymentReponse.TransactionId & " " & payguardvalue)
                                Dim msg1 As String = _servicemanager.UpdateTRCETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), txtCustomerID.Text, paymentReponse.TransactionId & " " & payguardvalue, "ETRC")

                            End If

                            ' The update result is logged, then the last transaction type for this
                            ' PayGuard value is recorded from cmbTransactionTypes.
                            ApplicationLog.WriteToLog(Enumerations.LogType.Information, msg)

                            'Update LastCreditCardTransaction column in payguard table
                            msg = _servicemanager.UpdatePayguardTransaction(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), txtCustomerID.Text, payguardvalue, cmbTransactionTypes.SelectedValue)


                            ApplicationLog.WriteToLog(Enumerations.LogType.Information, msg)
                        Catch ex As Exception
                            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message & ex.StackTrace)
                        End Try


                        btnDeleteReceivePayment.Visible = False
                        ' Charge is disabled after success, so the same form cannot send a second
                        ' sale.
                        btnCharge.Enabled = False

                        lblStatus.Visible = False

                        isError = False
                        btnCancel.Text = "&Close"
                        lblResult.ForeColor = Color.DarkGreen
                        lblResult.Text = " Result :  " + "TransactionID : " + paymentReponse.TransactionId + " ,      " + "AuthCode : " + paymentReponse.AuthorizationCode + " ,      " + "Charge Result : " + paymentReponse.ChargeResult.ToString()

                    Else
                        btnDeleteReceivePayment.Visible = True
                        isError = True
                        btnCancel.Text = "&Cancel"
                        lblStatus.Visible = False
                        lblResult.ForeColor = Color.Red
                        lblResult.Text = "Result : " + " Error Message : " + paymentReponse.ErrorMsg.ToString() + " ,     " + "Charge Result : " + paymentReponse.ChargeResult.ToString()
                        btnCharge.Enabled = True
                    End If


                    Me.Cursor = Cursors.Default


                    chkPrintSignatue.Checked = False

                Else
                    count = count + 1
                    lblStatus.Text = "Please enter valid PIN number"

                End If
            End If
        End If

    End Sub

    Private Sub cmbUserName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUserName.SelectedIndexChanged

        ' Looks up the picked user's row by the encrypted name and decrypts column 1 as the
        ' charging password, then marks a user as chosen. Any failure, including the placeholder
        ' matching no row, is logged and resets userselection.
        Try

            Dim selectFilter As String = "UserID='{0}'"

            selectFilter = String.Format(selectFilter, encrypt.encrypt(cmbUserName.SelectedItem.ToString()))
            paymentComponent.ChargingUsername = cmbUserName.SelectedItem.ToString()
            Dim drarray() As DataRow = Me.dsuserdetails.Tables(0).Select(selectFilter)
            ValidationProcess.ChragingPassword = encrypt.decrypt(drarray(0).ItemArray(1).ToString())
            ValidationProcess.userselection = True
            ValidationProcess.username = cmbUserName.SelectedItem.ToString()
            txtUserName.Text = cmbUserName.SelectedItem.ToString()

            txtUserPin.Focus()


        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message + ex.StackTrace)
            ValidationProcess.userselection = False
        End Try
    End Sub

    Private Sub btnUserPinClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserPinClose.Click

        ' Hides the panel and clears the PIN; Charge must be clicked again to retry.
        PnlUserPin.Visible = False
        txtUserPin.Text = String.Empty

    End Sub

    ''' <summary>
    ''' Locks the typed bank fields while PayGuard is ticked.
    ''' </summary>
    Private Sub EnableDisableFields(ByVal value As Boolean)
        txtAccountNo.Enabled = value
        txtBankRouteNo.Enabled = value
        txtCheckNo.Enabled = value
        txtSocialSecurityNo.Enabled = value
        txtLicenseNo.Enabled = value
        txtLicenseState.Enabled = value

    End Sub
    ''' <summary>
    ''' Handles toggling PayGuard. Until a value is picked from the dialog, it reloads the stored
    ''' value and splits defaultTRCValue: three parts give the suffix from part 2 and the token from
    ''' part 1, two parts give them from parts 1 and 0. Ticking with no value at all unticks and
    ''' asks for account details. The transaction type list stays enabled for an e-check PayGuard or
    ''' when unticked.
    ''' </summary>
    Private Sub chkProcessByTRC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProcessByTRC.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If MULTIPLEPAYGUARD = False Then

                Dim customerRet As ICustomerRet
                customerRet = erpDataManager.GetCustomerGivenCustomerName(txtCustomerID.Text)
                ' This fetched value is replaced by the parsed token whenever defaultTRCValue is
                ' set.
                customerFieldValue = _iPayment.FetchTRCvalue(customerRet, "ETRC", paymentComponent.CompanyID.ToString(), paymentComponent.Databasename.ToString())
                If Not String.IsNullOrEmpty(defaultTRCValue) Then
                    oldtrcvalue = defaultTRCValue
                    If defaultTRCValue.Split(" "c).Length > 2 Then
                        TRCValueSuffix = ValidationProcess.GetParsedTRCValue(defaultTRCValue, paymentComponent.GatewayName, 2)
                        customerFieldValue = ValidationProcess.GetParsedTRCValue(defaultTRCValue, paymentComponent.GatewayName, 1)
                    Else
                        TRCValueSuffix = ValidationProcess.GetParsedTRCValue(defaultTRCValue, paymentComponent.GatewayName, 1)
                        customerFieldValue = ValidationProcess.GetParsedTRCValue(defaultTRCValue, paymentComponent.GatewayName, 0)
                    End If
                End If


                If chkProcessByTRC.Checked Then
                    If customerFieldValue <> String.Empty Or Not defaultTRCValue Is String.Empty Then
                        chkProcessByTRC.Checked = True
                    Else
                        chkProcessByTRC.Checked = False

                        ValidationProcess.ShowInfoMsg("Customer has not been setup for PayGuard™.  Please enter payment account information.")
                    End If
                Else
                    cmbTransactionTypes.Enabled = True
                End If
                Me.Cursor = Cursors.Default

            End If
            If lblPayGuard.Text.Contains("E") Then
                cmbTransactionTypes.Enabled = True
            Else
                If chkProcessByTRC.Checked Then
                    cmbTransactionTypes.Enabled = False
                Else
                    cmbTransactionTypes.Enabled = True
                End If
            End If
            EnableDisableFields(Not chkProcessByTRC.Checked)

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message & ex.StackTrace)
            lblStatus.Text = ex.Message.ToString()
            Me.Cursor = Cursors.Default
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lblTRCHelp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTRCHelp.MouseEnter
        pnlTRC.Visible = True
    End Sub

    Private Sub lblTRCHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTRCHelp.MouseLeave
        pnlTRC.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the multiple PayGuard dialog when the customer has stored values and applies the
    ''' picked value. The label background follows Expirationcheck: 0 salmon, 1 yellow, 2 green,
    ''' anything else white.
    ''' </summary>
    Private Sub btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn.Click
        Dim txtEnvelope As String
        Try

            If txtCustomerID.Text IsNot Nothing Then

                frmMuliplePayGuard.Multiple_Payguard = String.Empty
                Dim obj As New frmMuliplePayGuard(txtCustomerID.Text, _servicemanager, paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), False, True, lblPayGuard.Text, defaultTRCValue)
                If frmMuliplePayGuard.TRCEXISTS Then
                    Me.SendToBack()
                    obj.Activate()
                    obj.ShowDialog()
                    obj.BringToFront()
                    obj.TopMost = True

                    ' The dialog reports its choice through the shared Multiple_Payguard, which
                    ' was cleared just before the dialog was created.
                    If frmMuliplePayGuard.Multiple_Payguard <> String.Empty Then
                        txtEnvelope = frmMuliplePayGuard.Multiple_Payguard.ToString()

                        ReassignTrcValue(txtEnvelope)
                        TRCindex = frmMuliplePayGuard.selectedpayguardindex.ToString()
                        If frmMuliplePayGuard.Expirationcheck.ToString() = 0 Then
                            lblPayGuard.BackColor = System.Drawing.Color.LightSalmon
                        ElseIf frmMuliplePayGuard.Expirationcheck.ToString() = 1 Then
                            lblPayGuard.BackColor = System.Drawing.Color.Yellow
                        ElseIf frmMuliplePayGuard.Expirationcheck.ToString() = 2 Then
                            lblPayGuard.BackColor = System.Drawing.Color.LightGreen
                        Else
                            lblPayGuard.BackColor = System.Drawing.Color.White
                        End If
                    End If
                Else
                    txtEnvelope = String.Empty
                    lblStatus.Text = "No PayGuard value for this customer"
                End If

            End If

        Catch ex As Exception

            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Applies a picked PayGuard value. It keeps the whole value in oldtrcvalue for the customer
    ''' check and rebinds the transaction list. It then splits the value into prefix, token and
    ''' suffix the same way chkProcessByTRC_Click does, sets MULTIPLEPAYGUARD and shows the suffix.
    ''' The function returns nothing.
    ''' </summary>
    Public Function ReassignTrcValue(ByVal selectedTRCvalue As String) As Object


        customerFieldValue = selectedTRCvalue
        oldtrcvalue = customerFieldValue
        ' Runs while customerFieldValue still holds the whole picked value, so a two-part value
        ' can preselect its last transaction type.
        BindTransactionDropDown()
        Try
            If customerFieldValue.Split(" "c).Length > 2 Then
                TRCPRefixValue = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 0)
                TRCValueSuffix = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 2)
                customerFieldValue = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 1)
                MULTIPLEPAYGUARD = True
                chkProcessByTRC.Enabled = True
            Else
                TRCPRefixValue = String.Empty
                TRCValueSuffix = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 1)
                customerFieldValue = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 0)
                MULTIPLEPAYGUARD = True
                chkProcessByTRC.Enabled = True
            End If
        Catch ex As Exception

            Throw ex
        End Try
        lblPayGuard.Text = TRCValueSuffix
        If lblPayGuard.Text.Contains("E") Then
            cmbTransactionTypes.Enabled = True
        Else
            If chkProcessByTRC.Checked Then
                cmbTransactionTypes.Enabled = False
            Else
                cmbTransactionTypes.Enabled = True
            End If
        End If
    End Function

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        ' Continue and Enter in the PIN box both run the same charging path.
        ContinuePaymentTransaction()

    End Sub

    Private Sub txtUserPin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserPin.KeyPress
        ' Enter in the PIN box works like Continue.
        If e.KeyChar.Equals(ControlChars.Cr) Then
            ContinuePaymentTransaction()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the transaction this form was opened for, after confirmation; on success isDelete
    ''' lets Me.Close skip the closing prompts. Failures show errMsg, and exceptions are only
    ''' logged.
    ''' </summary>
    Private Sub btnDeleteReceivePayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteReceivePayment.Click
        Dim errMsg As String = String.Empty


        Try

            If FrmSelections = TransactionType.ReceviedPayment Then

                Dim result As Windows.Forms.DialogResult
                result = MessageBox.Show("Are you sure you want to delete the receive payment in QB?", "BrilaVan Merchant Edition SP", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = Windows.Forms.DialogResult.Yes Then


                    If erpDataManager.DeleteTransactionForGivenTxnID(txtID, ENTxnDelType.tdtReceivePayment, errMsg) Then
                        ValidationProcess.ShowInfoMsg("your receive payment has been deleted.")
                        isDelete = True
                        Me.Close()
                    Else
                        ValidationProcess.ShowInfoMsg("Deletion failed: " & errMsg)
                    End If
                Else

                End If
            Else

                Dim result As Windows.Forms.DialogResult
                result = MessageBox.Show("Are you sure you want to delete the sales receipt in QB?", "BrilaVan Merchant Edition SP", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = Windows.Forms.DialogResult.Yes Then

                    If erpDataManager.DeleteTransactionForGivenTxnID(txtID, ENTxnDelType.tdtSalesReceipt, errMsg) Then
                        ValidationProcess.ShowInfoMsg("your sales receipt has been deleted.")
                        isDelete = True
                        Me.Close()
                    Else
                        ValidationProcess.ShowInfoMsg("Deletion failed: " & errMsg)
                    End If
                Else

                End If

            End If


        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message + ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the transaction type list with "--Select--" as "0" and codes 1 to 9. For a two-part
    ''' PayGuard value it asks the service for the last type used with the value's second part and
    ''' preselects it when that result is not blank. Errors are logged.
    ''' </summary>
    Private Function BindTransactionDropDown() As Object
        Try
            Dim dtTypes As New DataTable
            dtTypes.Columns.Add("ID")
            dtTypes.Columns.Add("TransactionType")
            dtTypes.Rows.Add(New Object() {"0", "--Select--"})
            dtTypes.Rows.Add(New Object() {"1", "ARC"})
            dtTypes.Rows.Add(New Object() {"2", "BOC"})
            dtTypes.Rows.Add(New Object() {"3", "CCD"})
            dtTypes.Rows.Add(New Object() {"4", "POP"})
            dtTypes.Rows.Add(New Object() {"5", "PPD"})
            dtTypes.Rows.Add(New Object() {"6", "RCK"})
            dtTypes.Rows.Add(New Object() {"7", "TEL"})
            dtTypes.Rows.Add(New Object() {"8", "WEB"})
            dtTypes.Rows.Add(New Object() {"9", "ICL"})
            cmbTransactionTypes.DataSource = dtTypes
            cmbTransactionTypes.ValueMember = "ID"
            cmbTransactionTypes.DisplayMember = "TransactionType"

            If Not String.IsNullOrEmpty(customerFieldValue) Then
                If customerFieldValue.Split(" "c).Length = 2 Then
                    Dim transacType As String = _servicemanager.FetchPayguardTransaction(txtCustomerID.Text, paymentComponent.CompanyID.ToString(), paymentComponent.Databasename.ToString(), customerFieldValue.Split(" "c)(1))
                    If transacType <> Nothing Then
                        If transacType.Trim() <> String.Empty Then
                            ' The selection changes only when the returned text matches one of the
                            ' IDs "0" to "9".
                            cmbTransactionTypes.SelectedValue = transacType
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message + ex.StackTrace)
        End Try
    End Function

    Private Sub lblTransactionTypeHelp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTransactionTypeHelp.MouseEnter
        ' MouseLeave does nothing, so the help panel stays visible until one of the close links
        ' hides it.
        pnlTransactionTypesHelp.Visible = True
        pnlTransactionTypesHelp.Focus()
    End Sub

    Private Sub lblTransactionTypeHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTransactionTypeHelp.MouseLeave
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        pnlTransactionTypesHelp.Visible = False
    End Sub

    Private Sub lnkCloseHelpTop_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCloseHelpTop.LinkClicked
        pnlTransactionTypesHelp.Visible = False
    End Sub

    Private Sub lblEcheckProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblEcheckProcess.Click

    End Sub
End Class
