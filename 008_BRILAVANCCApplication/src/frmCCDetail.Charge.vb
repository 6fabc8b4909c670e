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
        ' The component container is disposed only when disposing is True and it exists, but
        ' MyBase.Dispose runs in every case, so the base form is released even when no components
        ' were ever created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private count As Integer = 0
    ''' <summary>
    ''' Holds the unmasked card number: the number box shows a masked copy after a swipe, and
    ''' TextChanged copies the box back here only when it has no "x" in it.
    ''' </summary>
    Private creditCardNoValue As String = String.Empty
    ''' <summary>
    ''' Built by the factory in the constructor. A keypress in the number box clears its SwipedData,
    ''' and its EpayStatusEvent feeds lblStatus.
    ''' </summary>
    Private _iPayment As IPayment
    Private paymentRequest As PaymentRequest
    ''' <summary>
    ''' Read by btnPrintReceipt_Click, which builds a receipt only when this response's
    ''' TransactionId is non-empty.
    ''' </summary>
    Private paymentReponse As PaymentResponse
    ''' <summary>
    ''' Filled only for a sales receipt that has a RefNumber. For a received payment it stays empty.
    ''' </summary>
    Private refNumber As String = String.Empty
    Private customerRet As ICustomerRet = Nothing
    ''' <summary>
    ''' Set from the chooser's selected index, as text, each time a PayGuard is picked in btn_Click.
    ''' </summary>
    Public TRCindex As String
    Private isError As Boolean = False
    ''' <summary>
    ''' Shared, so its value is common to every open frmCCDetail. btnCharge_Click resets it to False
    ''' before the PIN panel is shown.
    ''' </summary>
    Private Shared isCharged As Boolean = False
    Private encrypt As New Encryption
    ''' <summary>
    ''' Filled only when ValidationProcess.userselection is False. The first column of its first
    ''' table holds the encrypted user names.
    ''' </summary>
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
        ' These fields must be set before SetCustomerDetails runs, because that method reads
        ' eRPDataManager, service_mgr and paymentComponent.
        Me.eRPDataManager = erpDataMgr
        Me.paymentComponent = paymentComponent
        Me.service_mgr = servicemgr
        ' Both service fields hold the same Servicemanager instance.
        Me._servicemanager = servicemgr
        Me.txtID = txtID
        ' FrmSelections is Shared, so this assignment changes the transaction type seen by every
        ' frmCCDetail. It must be set before SetCustomerDetails, FormClosing and the delete button
        ' read it.
        FrmSelections = transactionType
        Me._iSalesReceiptRet = salesReceipt
        Me._iReceivePaymentRet = receivePayment
        ' The payment component has to exist before the next line can subscribe to its status
        ' event.
        Me._iPayment = paymentFactory.CreatePaymentComponent(paymentComponent)
        AddHandler Me._iPayment.EpayStatusEvent, AddressOf EpayStatusDelegates
        ' These handlers are attached here rather than by Handles clauses, so each one is attached
        ' exactly once per form instance.
        AddHandler chkPrintSignatue.CheckedChanged, AddressOf chkPrintSignatue_CheckedChanged
        AddHandler btnDeleteReceivePayment.Click, AddressOf btnDeleteReceivePayment_Click
        AddHandler pnlTRC.Paint, AddressOf pnlTRC_Paint
        AddHandler chkChipCardReader.CheckedChanged, AddressOf chkChipCardReader_CheckedChanged
        AddHandler cmbUserName.SelectedIndexChanged, AddressOf cmbUserName_SelectedIndexChanged
        AddHandler btnUserPinClose.Click, AddressOf btnUserPinClose_Click
        AddHandler nudExpMonth.ValueChanged, AddressOf nudExpMonth_ValueChanged
        AddHandler grpCreditCardDetails.Enter, AddressOf grpCreditCardDetails_Enter
        AddHandler btnContinue.Click, AddressOf btnContinue_Click
        AddHandler txtUserPin.KeyPress, AddressOf txtUserPin_KeyPress

        ' The controls exist after InitializeComponent and the type is known, so the customer
        ' details can be filled from here on.
        SetCustomerDetails()
        btnDeleteReceivePayment.Visible = False
        btnPrintReceipt.Enabled = False
        ' Starts the reader polling in tmrCCTimer_Tick. Printing or a confirmed close turns it off
        ' again.
        tmrCCTimer.Enabled = True
        txtUsername.Text = ValidationProcess.username.ToString()

        ' When no user was chosen earlier, the combo lists the company's users. Names are stored
        ' encrypted and decrypted one by one.
        If ValidationProcess.userselection = False Then
            cmbUserName.Visible = True
            lblPinUserName.Visible = True
            dsuserdetails = service_mgr.FetchallUsers(paymentComponent.CompanyID.ToString)
            ' With no dataset or no tables the combo stays visible but empty.
            If dsuserdetails IsNot Nothing AndAlso dsuserdetails.Tables.Count > 0 Then
                ' The placeholder takes index 0, so row i of the table appears at combo index i +
                ' 1.
                cmbUserName.Items.Add("--Select--")
                For i As Integer = 0 To dsuserdetails.Tables(0).Rows.Count - 1
                    cmbUserName.Items.Add(encrypt.decrypt(dsuserdetails.Tables(0).Rows(i).Item(0).ToString()))
                Next
                ' Moving from -1 to 0 raises SelectedIndexChanged, and its handler was attached
                ' above, so cmbUserName_SelectedIndexChanged runs once with the placeholder
                ' selected.
                cmbUserName.SelectedIndex = 0
            End If
        Else
            cmbUserName.Visible = False
            lblPinUserName.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Fills the customer, reference, amount and tax of the transaction, the customer's e-mail
    ''' from QuickBooks and the customer's card PayGuard from the online service (else the
    ''' QuickBooks custom field "TRC"), as frmECheckDetails does for the e-check.
    ''' </summary>
    Private Sub SetCustomerDetails()
        ' Only SalesReceipt reads the sales receipt. Every other type reads _iReceivePaymentRet.
        If FrmSelections = Enumerations.TransactionType.SalesReceipt Then
            txtCustomerID.Text = _iSalesReceiptRet.CustomerRef.FullName.GetValue().ToString()
            If _iSalesReceiptRet.RefNumber IsNot Nothing Then refNumber = _iSalesReceiptRet.RefNumber.GetValue()
            txtChargeAmount.Text = CDec(_iSalesReceiptRet.TotalAmount.GetValue()).ToString("N2")
            ' With no sales tax, or for a received payment, txtSalesTax keeps its designer text.
            If _iSalesReceiptRet.SalesTaxTotal IsNot Nothing Then txtSalesTax.Text = CDec(_iSalesReceiptRet.SalesTaxTotal.GetValue()).ToString("N2")
        Else
            txtCustomerID.Text = _iReceivePaymentRet.CustomerRef.FullName.GetValue().ToString()
            txtChargeAmount.Text = CDec(_iReceivePaymentRet.TotalAmount.GetValue()).ToString("N2")
        End If

        ' The customer is looked up by the full name just shown. Email is optional, so the box is
        ' filled only when both the customer and its Email exist.
        Dim customer As ICustomerRet = eRPDataManager.GetCustomerGivenCustomerName(txtCustomerID.Text)
        If customer IsNot Nothing AndAlso customer.Email IsNot Nothing Then
            txtEmailAddress.Text = customer.Email.GetValue().ToString()
        End If

        ' The online service is asked first. The "TRC" argument selects the card kind of value.
        Dim token As String = service_mgr.FetchTRCETRC(txtCustomerID.Text, paymentComponent.CompanyID.ToString(), paymentComponent.Databasename.ToString(), "TRC")
        ' An empty token, or one that is only whitespace, falls back to the QuickBooks custom
        ' field.
        If String.IsNullOrEmpty(token) OrElse token.Trim() = String.Empty Then
            token = eRPDataManager.GetTRCValueForGivenCustomer(txtCustomerID.Text, "TRC")
        End If
        ' When both sources are empty, defaultTRCValue stays unset and the label keeps its colour.
        If Not String.IsNullOrEmpty(token) Then
            defaultTRCValue = token
            ReassignTrcValue(token)
            lblPayGuard.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub frmCCDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' VB treats Nothing as equal to "" here, so a Nothing KeyName falls through to the socket
        ' id. KeyName wins whenever both are set.
        If paymentComponent.KeyName <> "" Then
            txtKeyName.Text = paymentComponent.KeyName.ToString
        ElseIf paymentComponent.iipfSocketid <> String.Empty Then
            txtKeyName.Text = paymentComponent.iipfSocketid.ToString
        End If
        ' The list is kept for IsPaymentMethodNotExixt, which checks the chosen card type against
        ' it.
        lstNotExistPaymentMethods = eRPDataManager.CheckPaymentMethodExist()

        Me.Activate()
        ' TopMost keeps the form above other windows after Activate and BringToFront.
        TopMost = True
        Me.BringToFront()

        ' The check builds a chooser form without showing it. The PayGuard box is enabled only
        ' when that form loaded at least one token.
        If PayGaurd_Check_with_Database() Then
            chkProcessByTRC.Enabled = True
        Else
            lblPayGuard.Text = String.Empty
            chkProcessByTRC.Checked = False
            chkProcessByTRC.Enabled = False
        End If
        ' Even when the check passed, a False shared TRCAvailable clears the label.
        If frmMuliplePayGuard.TRCAvailable = False Then
            lblPayGuard.Text = String.Empty
        End If
        ApplicationLog.WriteToLog(Enumerations.LogType.Information, "Loaded 'Credit Card details' screen @ " + Now.ToString)
    End Sub

    Private Sub EpayStatusDelegates(ByVal done As Boolean, ByVal status As String)
        lblStatus.Text = "Status : " + status.ToString()
        ' Update repaints the label at once, so each status shows even if the UI thread does not
        ' return to its message loop before the next status arrives.
        Me.Update()
    End Sub

    ''' <summary>
    ''' Polls the card reader as frmBatchSale does: the icon shows the port state, then the port
    ''' is opened again so a reconnected reader (or a new swipe) is picked up.
    ''' </summary>
    Private Sub tmrCCTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCCTimer.Tick
        Try
            ' The icon shows the port state found before the reopen below, so a reader that was
            ' closed shows as failed for that tick.
            If Not AxUSBHID1.PortOpen Then
                picDeviceStatus.Image = My.Resources.MyResources.CCReaderFail
                paymentComponent.CardReader_Status = False
            Else
                picDeviceStatus.Image = My.Resources.MyResources.CCReaderSuccess
                paymentComponent.CardReader_Status = True
            End If
            ' The port is set open on every tick. Any exception is logged, and polling resumes on
            ' the next tick.
            AxUSBHID1.PortOpen = True
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Errors, ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' A swipe fills the card as GETCCDATAvb does: the number (shown masked), holder and expiry;
    ''' the track data goes to the gateway as the swiped data.
    ''' </summary>
    Private Sub AxUSBHID1_CardDataChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxUSBHID1.CardDataChanged
        Try
            Dim trackData As String = AxUSBHID1.CardData.ToString()
            Dim ccInfo As CreditCardInformation = ValidationProcess.ParseCreditCardData(trackData)
            creditCardNoValue = ccInfo.CreditCardNo
            ' The stored number is set before the box text, so TextChanged sees the "x" and leaves
            ' it alone. For example, 4111111111111111 shows as xxxxxxxxxxxx1111. A number shorter
            ' than 4 characters throws here.
            txtCreditCardNumber.Text = creditCardNoValue.Substring(creditCardNoValue.Length - 4, 4).PadLeft(creditCardNoValue.Length, "x"c)
            txtCardHolderName.Text = ccInfo.CardHolderName
            ' A month or year outside the NumericUpDown range throws. Fields set before the
            ' failing line keep their new values.
            nudExpMonth.Value = CDec(ccInfo.ExpMonth)
            nudExpYear.Value = CDec(ccInfo.ExpYear)
            txtCVCCode.Text = String.Empty
            _iPayment.SwipedData = trackData
            PaymentComponent.Swiped_Data = True
            ' Takes the characters after the first one, up to the first "?". For example,
            ' "%ABC?xyz" gives "ABC". Without a "?", the length comes out negative and Substring
            ' throws into the catch.
            PaymentComponent.Track_Data = trackData.Substring(1, trackData.IndexOf("?") - 1)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.General, ex.Message & ex.StackTrace)
            SetErrorValue(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A keyed number is the card number; keying discards a swipe.
    ''' </summary>
    Private Sub txtCreditCardNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCreditCardNumber.TextChanged
        ' Text that contains an "x" leaves the stored number unchanged, so a masked swipe or a
        ' typed "x" never replaces it.
        If Not txtCreditCardNumber.Text.Contains("x") Then creditCardNoValue = txtCreditCardNumber.Text
    End Sub

    Private Sub txtCreditCardNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCreditCardNumber.KeyPress
        ' Any keypress, even one that is then rejected, drops the swipe, so the gateway gets keyed
        ' data.
        _iPayment.SwipedData = String.Empty
        PaymentComponent.Swiped_Data = False
        ' The result becomes Handled, and a True value drops the typed character.
        e.Handled = ValidationProcess.IsAcceptableCharacter(e)
    End Sub

    ''' <summary>
    ''' The card checks of frmBatchSale's GetCCInfo, plus the card type; a PayGuard needs none.
    ''' </summary>
    Private Function ValidaitonFields() As Boolean
        ' A PayGuard charge skips every card check.
        If chkProcessByTRC.Checked Then Return True
        Dim message As String = String.Empty
        ' The trimmed stored number is measured, not the masked box, and only a length under 13 is
        ' rejected.
        If creditCardNoValue.Trim().Length < 13 Then
            message = "Credit card number should be between 13-16 digits."
        ElseIf nudExpYear.Value < Today.Year OrElse (nudExpYear.Value = Today.Year AndAlso nudExpMonth.Value < Today.Month) Then
            message = "Please check the expiry date."
        ElseIf txtCardHolderName.Text.Trim().Length = 0 Then
            message = "Please enter the Card holder name."
        ElseIf strPaymentType = String.Empty Then
            message = "Please select the card type."
        End If
        If message <> String.Empty Then ValidationProcess.ShowErrMsg(message)
        Return message = String.Empty
    End Function

    Private Sub btnCharge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCharge.Click
        ' The customer is looked up again on every click, using the current name.
        customerRet = eRPDataManager.GetCustomerGivenCustomerName(txtCustomerID.Text)
        strPaymentType = cmbCreditCardType.Text
        chkEmailReceipt.Enabled = True
        lblStatus.Visible = True
        lblResult.Text = String.Empty
        If ValidaitonFields() Then
            txtUserPin.Text = String.Empty
            ' The charge itself continues from the PIN panel, so the flag is cleared before the
            ' panel shows.
            isCharged = False
            PnlUserPin.Visible = True
            ' In front of the boxes it covers (see frmRefund.SetVisibilityToUCs).
            PnlUserPin.BringToFront()
            txtUserPin.Focus()
        End If
        ' Runs whether or not validation passed.
        chkPrintSignatue.Checked = False
    End Sub

    Private Sub chkProcessByTRC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProcessByTRC.Click
        ' Undoes the tick when the customer has no PayGuard field value.
        If chkProcessByTRC.Checked AndAlso String.IsNullOrEmpty(customerFieldValue) Then
            chkProcessByTRC.Checked = False
            ValidationProcess.ShowInfoMsg("Customer has not been setup for PayGuard™.  Please enter payment account information.")
        End If
        ' Each card field is enabled only while the PayGuard box ends up unchecked.
        For Each field As Control In New Control() {txtCreditCardNumber, txtCardHolderName, nudExpMonth, nudExpYear, txtCVCCode, cmbCreditCardType}
            field.Enabled = Not chkProcessByTRC.Checked
        Next
    End Sub

    ''' <summary>
    ''' The PayGuard chooser, as in frmECheckDetails: the chosen card PayGuard becomes the one to
    ''' charge, its label coloured by its expiry.
    ''' </summary>
    Private Sub btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn.Click
        ' The shared selection is cleared before the chooser is built, so an earlier pick cannot
        ' be mistaken for a new one.
        frmMuliplePayGuard.Multiple_Payguard = String.Empty
        Dim chooser As New frmMuliplePayGuard(txtCustomerID.Text, service_mgr, paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), True, False, lblPayGuard.Text, defaultTRCValue)
        ' TRCEXISTS is a shared flag read right after the chooser's constructor. When it is False,
        ' the dialog is never shown.
        If frmMuliplePayGuard.TRCEXISTS Then
            chooser.ShowDialog()
            ' An empty selection means nothing was picked, so the PayGuard and its colour stay as
            ' they were.
            If frmMuliplePayGuard.Multiple_Payguard <> String.Empty Then
                ReassignTrcValue(frmMuliplePayGuard.Multiple_Payguard)
                TRCindex = frmMuliplePayGuard.selectedpayguardindex.ToString()
                chkProcessByTRC.Enabled = True
                ' Any code other than the three listed gives white.
                Select Case frmMuliplePayGuard.Expirationcheck.ToString()
                    Case "0" : lblPayGuard.BackColor = Color.LightSalmon
                    Case "1" : lblPayGuard.BackColor = Color.Yellow
                    Case "2" : lblPayGuard.BackColor = Color.LightGreen
                    Case Else : lblPayGuard.BackColor = Color.White
                End Select
            End If
        Else
            lblStatus.Text = "No PayGuard value for this customer"
        End If
    End Sub

    Private Sub btnPrintReceipt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintReceipt.Click
        ' The timer stops here, and this method does not restart it.
        tmrCCTimer.Enabled = False
        Try
            If Not String.IsNullOrEmpty(paymentReponse.TransactionId) Then
                Dim sale As New PRINTRECEIPTCTRL.SingleCreditCardSale
                sale.isSingnatureOptional = Not chkPrintSignatue.Checked
                sale.Title = "BrilaVan Merchant Edition SP"
                sale.TransactionDate = DateTime.Now
                ' A PayGuard prints the label text. A card prints its last four characters padded
                ' to 16 with "x", whatever the card's length.
                sale.AccountNo = If(chkProcessByTRC.Checked, lblPayGuard.Text, txtCreditCardNumber.Text.Substring(txtCreditCardNumber.Text.Length - 4, 4).PadLeft(16, "x"c))
                sale.CardType = If(chkProcessByTRC.Checked, Enumerations.PaymentMode.TRC.ToString(), strPaymentType)
                sale.TransactionID = paymentReponse.TransactionId
                sale.AuthCode = paymentReponse.AuthorizationCode
                sale.ReferenceNo = _iPayment.InvoiceNumber
                sale.Description = txtDescription.Text
                ' Empty or non-numeric tax text throws here, and the catch logs it and shows the
                ' message.
                sale.SalesTax = Convert.ToDouble(txtSalesTax.Text)
                ' Tax is split out of the charge and then added back. A charge of 107.50 with 7.50
                ' tax gives Amount 100 and TotalAmount 107.5.
                sale.Amount = Convert.ToDouble(txtChargeAmount.Text) - sale.SalesTax
                sale.TotalAmount = sale.Amount + sale.SalesTax
                sale.CustomerName = txtCustomerID.Text
                ' Each print adds another subscription, so after n prints PrintStatus runs n times
                ' per status event.
                AddHandler Printreceiptctrl1.PrintStatusEvent, AddressOf PrintStatus
                Printreceiptctrl1.selectedReceiptType = PRINTRECEIPTCTRL.ReceiptType.SingleCreditCard
                Printreceiptctrl1.mySingleCreditCardSale = sale
                Printreceiptctrl1.PrintReceipt(String.Empty)
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message + ex.StackTrace)
            ValidationProcess.ShowErrMsg(ex.Message)
        End Try
    End Sub

    Public Sub PrintStatus(ByVal str As String)
        lblStatus.Visible = True
        lblStatus.Text = str
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing before a charge went through (the button not yet "Close") offers, for a received
    ''' payment, to delete it from QuickBooks, as frmECheckDetails does.
    ''' </summary>
    Private Sub frmCCDetail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' isDelete is Shared, so once True it skips both prompts for any instance. It also skips
        ' stopping the timer below.
        If isDelete Then Return
        If MessageBox.Show("Are you sure you want to close?", "BrilaVan Merchant Edition SP", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            e.Cancel = True
            Return
        End If
        ' Only a received payment is offered deletion, and only while the cancel button does not
        ' read "&Close".
        If btnCancel.Text <> "&Close" AndAlso FrmSelections = Enumerations.TransactionType.ReceivePayment Then
            If MessageBox.Show("Are you sure you want to delete the Receive payment?", "BrilaVan Merchant Edition SP", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                eRPDataManager.DeleteTransactionForGivenTxnID(txtID, ENTxnDelType.tdtReceivePayment, String.Empty)
            End If
        End If
        ' The timer stops only when the close goes ahead. A cancelled close returns earlier and
        ' leaves it running.
        tmrCCTimer.Enabled = False
    End Sub

    Private Sub lblTRCHelp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTRCHelp.MouseEnter
        pnlTRC.Visible = True
        ' BringToFront puts the help panel above the fields it overlaps.
        pnlTRC.BringToFront()
    End Sub

    Private Sub lblTRCHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTRCHelp.MouseLeave
        pnlTRC.Visible = False
    End Sub

    Private Sub lblCVCHelp_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCVCHelp.MouseEnter
        pnlCVC.Visible = True
    End Sub

    Private Sub lblCVCHelp_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCVCHelp.MouseLeave
        pnlCVC.Visible = False
    End Sub

    ''' <summary>
    ''' One handler serves both link labels.
    ''' </summary>
    Private Sub lnkQBLiveTraining_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQBLiveTraining.LinkClicked, lnkIntregratedPayroll.LinkClicked
        ValidationProcess.ExeculteURL("http://www.brilaVan.example")
    End Sub

    Private Sub SetErrorValue(ByVal ex As Exception)
        ' There is no space after the colon, unlike the "Status : " prefix in EpayStatusDelegates.
        Me.lblStatus.Text = "Status:" & ex.Message
    End Sub

    Private Function getcardtype(ByVal cardtype As String, ByVal gatewayName As String) As String
        ' Both card-type helpers forward to the shared ones in frmBatchSale, so the two forms map
        ' card types the same way.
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
    ''' <summary>
    ''' The PIN panel shown by btnCharge_Click. It is brought to the front because it overlaps the
    ''' card boxes.
    ''' </summary>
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
    ''' <summary>
    ''' The reader control. tmrCCTimer reopens its port on every tick, and each swipe raises
    ''' CardDataChanged.
    ''' </summary>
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
    ''' <summary>
    ''' After a swipe this box holds only the masked number. The real digits are in
    ''' creditCardNoValue.
    ''' </summary>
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
    ''' <summary>
    ''' Starts enabled from the constructor and is stopped by printing or by a confirmed close.
    ''' </summary>
    Friend WithEvents tmrCCTimer As System.Windows.Forms.Timer
    Friend WithEvents tmrExpiry As System.Windows.Forms.Timer

End Class
