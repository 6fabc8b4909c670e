' Sets up and drives the batch sale form. It builds the DataTable behind the result grid, resets
' the search filters, and keeps the filter check boxes, payment-method combo, swipe links and
' overlay user controls consistent as the user changes them. Many handlers first hide every
' overlay through SetVisibilityToUCs(False, False, False, False), then call EnableSearchButton or
' updateStatus, so the search button tracks whichever filters are ticked. Customer and
' payment-method data come from erpDataManager and the Loadcustomer1 control.
' CheckAndGetTRCForCustomer fills a caller's customer table under syncLockObject, and two shared
' helpers turn card-type text into enum names or values, matching without regard to case.
Imports BRILAVAN.CommonClasses

Partial Public Class frmBatchSale
    Inherits System.Windows.Forms.Form

    '' <summary>
    '' Used to add Column Headers to the DataGridView
    '' </summary>
    '' <remarks></remarks>
    Private Sub AddColumnHeaders()
        Dim transactionDateCol As DataColumn
        Dim customerCol As DataColumn
        Dim invoiceNumCol As DataColumn
        Dim amountCol As DataColumn
        Dim chargeResCol As DataColumn
        Dim dr As UserControl1
        Dim SelectColumn As DataColumn
        Dim SNoColumn As DataColumn

        Try
            transactionDateCol = New DataColumn
            customerCol = New DataColumn
            invoiceNumCol = New DataColumn
            amountCol = New DataColumn
            chargeResCol = New DataColumn
            dr = New UserControl1
            ' Select is the only Boolean column and defaults to False, so every new row starts
            ' unticked; S.No and the columns added by name alone take the DataColumn default type,
            ' String.
            SelectColumn = New DataColumn("Select")
            SNoColumn = New DataColumn("S.No")

            SelectColumn.DataType = System.Type.GetType("System.Boolean")
            SelectColumn.DefaultValue = False
            ' A form opened again (GetInstance2 reuses it) gets a new table, not its columns twice.
            Me.invoiceresultdataTable = New DataTable
            ' The order of these Add calls fixes the grid's column order once the table is bound:
            ' S.No first, then the Select tick box, then invoice, customer, date and amount.
            Me.invoiceresultdataTable.Columns.Add(SNoColumn)
            Me.invoiceresultdataTable.Columns.Add(SelectColumn)
            Me.invoiceresultdataTable.Columns.Add("Invoice Number")
            ' A ReadOnly column refuses changes to a value once its row is in the table, so the
            ' invoice data can't be edited in the grid; columns left writable, such as Select, the
            ' charge and error results and Description, can still change after rows are added.
            Me.invoiceresultdataTable.Columns("Invoice Number").ReadOnly = True
            Me.invoiceresultdataTable.Columns.Add(CUSTOMER)
            Me.invoiceresultdataTable.Columns(CUSTOMER).ReadOnly = True
            Me.invoiceresultdataTable.Columns.Add(TRANSACTION_DATE)
            Me.invoiceresultdataTable.Columns(TRANSACTION_DATE).ReadOnly = True
            ' Amount is typed Decimal so its values compare and sort as numbers, for example 9.50
            ' before 10.00, rather than as text.
            amountCol = New DataColumn(AMOUNT)
            amountCol.DataType = System.Type.GetType("System.Decimal")
            amountCol.ReadOnly = True
            Me.invoiceresultdataTable.Columns.Add(amountCol)
            Me.invoiceresultdataTable.Columns.Add("PayGuard")
            Me.invoiceresultdataTable.Columns("PayGuard").ReadOnly = True
            Me.invoiceresultdataTable.Columns.Add(TRANS_TYPE)
            Me.invoiceresultdataTable.Columns.Add("Multiple PayGuard")
            Me.invoiceresultdataTable.Columns("Multiple PayGuard").ReadOnly = True
            Me.invoiceresultdataTable.Columns.Add(CHARGE_RESULT)
            Me.invoiceresultdataTable.Columns.Add("Error Result")
            Me.invoiceresultdataTable.Columns.Add("Expirationstatus")
            Me.invoiceresultdataTable.Columns.Add("TRCValue")
            Me.invoiceresultdataTable.Columns("TRCValue").ReadOnly = True

            'Added for post payments
            Me.invoiceresultdataTable.Columns.Add("ARAccount")
            Me.invoiceresultdataTable.Columns("ARAccount").ReadOnly = True
            Me.invoiceresultdataTable.Columns.Add("TxnID")
            Me.invoiceresultdataTable.Columns("TxnID").ReadOnly = True
            Me.invoiceresultdataTable.Columns.Add("AVS Result")
            Me.invoiceresultdataTable.Columns.Add("Description")
            ' Description stays writable, and with EditOnEnter set on load, a click on it starts
            ' editing at once.
            Me.invoiceresultdataTable.Columns("Description").ReadOnly = False
        Catch exc As Exception
            Throw exc

        End Try
    End Sub

    Private Sub AddCreditCardTypes()
        ' Payment methods are fetched from erpDataManager and walked by index, skipping a Nothing
        ' list or entry; names are upper-cased before matching, so "Check" and "cash" both fall
        ' into the first case.
        Dim paymentMethdlst As Interop.QBFC8.IPaymentMethodRetList
        paymentMethdlst = erpDataManager.GetPaymentMethods()
        If Not paymentMethdlst Is Nothing Then
            Dim tempPaymentMethodRet As Interop.QBFC8.IPaymentMethodRet
            For i As Integer = 0 To paymentMethdlst.Count - 1
                tempPaymentMethodRet = paymentMethdlst.GetAt(i)
                If Not tempPaymentMethodRet Is Nothing Then
                    Select Case tempPaymentMethodRet.Name.GetValue.ToUpper()
                        Case "CHECK", "CASH"

                        Case Else

                    End Select

                End If
            Next
        End If

    End Sub

    Public Sub CheckAndGetTRCForCustomer(ByRef customerTable As Hashtable, _
                                        ByVal customerName As String)
        ' The lock serialises callers on syncLockObject so two threads don't update the customer
        ' table at the same time; the indexer assignment adds the card info or replaces an earlier
        ' entry under the same name, and a customer with no card info leaves the table untouched.
        SyncLock syncLockObject
            ' And evaluates both tests; a Nothing table or a Nothing name skips the customer
            ' lookup entirely.
            If Not customerTable Is Nothing And Not customerName Is Nothing Then
                Dim tempCustomer As Interop.QBFC8.ICustomerRet = erpDataManager.GetCustomerGivenCustomerName(customerName)
                If Not tempCustomer.CreditCardInfo Is Nothing Then
                    customerTable(customerName) = tempCustomer.CreditCardInfo
                End If
            End If
        End SyncLock
    End Sub

    '' <summary>
    '' Used to add ListViewItems to the ListView to display 
    '' </summary>
    '' <remarks></remarks>
    Private Sub ListItemAdd(ByVal lstViewItem As ListViewItem, ByRef lstView As ListView, ByVal customerName As String, ByVal selectedPaymentMethod As String)
        ' The item is appended at the end of the list view's items.
        lstView.Items.Add(lstViewItem)
    End Sub

    Private Sub SelectDeselectLVItems(ByRef listView As ListView, ByVal isSelect As Boolean)
        ' Every item is ticked or unticked; with no items, Count - 1 is -1 and the loop body never
        ' runs.
        For i As Integer = 0 To listView.Items.Count - 1
            listView.Items(i).Checked = isSelect
        Next i
    End Sub


    ''<summary>
    ''Method clears all the entries in this form
    ''</summary>
    ''<remarks></remarks>
    Private Sub SetDefault(Optional ByVal isInvoiceOptionDisable As Boolean = True)
        ' The parameter becomes the invoice radio button's state, so SetDefault(True) selects
        ' invoices and SetDefault(False), called when sales receipts are chosen, leaves invoice
        ' unchecked.
        Me.rbInvoice.Checked = isInvoiceOptionDisable
        ' Unchecking the range boxes raises their CheckedChanged handlers whenever the state
        ' actually changes, which also clears their inputs and recomputes the search button.
        Me.chkDateRange.Checked = False
        Me.chkNumberRange.Checked = False
        Me.chkGroupCharge.Checked = False
        Me.chkProcessByTRC.Checked = False
        Me.chkSelectAll.Checked = False
        Me.grdResult.DataSource = Nothing
        Me.grdResult.DataSource = Nothing
        Me.lblSearchStatus.Visible = False
        Me.pbSearchTransactions.Visible = False
        Me.btnCharge.Enabled = False
        ' The cached result lists are dropped so the next search starts from empty results.
        invoiceList = Nothing
        salesReceiptList = Nothing
        declinedTransactions = Nothing
        pendingPostTransactions = Nothing
        ' SelectedIndex is reset only when items exist, since setting 0 on an empty combo throws.
        If (Me.cmbCustomerJob.Items.Count > 0) Then
            Me.cmbCustomerJob.SelectedIndex = 0
        End If
        If (Me.cmbPaymentMethod.Items.Count > 0) Then
            Me.cmbPaymentMethod.SelectedIndex = 0
        End If
        Me.lnkSwipeCCReader.Text = SWIPECCDATA_IN
        Me.lnkSwipeECheck.Text = SWIPEECHECK_IN
        SetVisibilityToUCs(False, False, False, False)
        ' DoEvents lets pending paint messages run so the cleared form is redrawn before control
        ' returns.
        Application.DoEvents()
    End Sub

    Public Sub AddHandlers()

    End Sub


    ''' <summary>
    ''' Each toggle resets both pickers to the current date and time, so an old range never carries
    ''' over; the pickers accept input only while the box is ticked.
    ''' </summary>
    Private Sub chkDateRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDateRange.CheckedChanged
        SetVisibilityToUCs(False, False, False, False)
        Me.dtpFromDate.Enabled = Me.chkDateRange.Checked
        Me.dtpFromDate.Value = Date.Now
        Me.dtpToDate.Enabled = Me.chkDateRange.Checked
        Me.dtpToDate.Value = Date.Now
        EnableSearchButton()
        updateStatus("", Color.Green, False)
    End Sub

    ''' <summary>
    ''' Each toggle empties both number boxes, and they accept input only while the box is ticked.
    ''' </summary>
    Private Sub chkNumberRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNumberRange.CheckedChanged
        SetVisibilityToUCs(False, False, False, False)
        Me.txtFromNumber.Enabled = Me.chkNumberRange.Checked
        Me.txtFromNumber.Text = String.Empty
        Me.txtToNumber.Enabled = Me.chkNumberRange.Checked
        Me.txtToNumber.Text = String.Empty
        EnableSearchButton()
        updateStatus("", Color.Green, False)
    End Sub

    Private Sub EnableSearchButton()
        ' Search is enabled when at least one of customer, date range, number range or read-all is
        ' ticked, and disabled when none is.
        If ((chkCustomerName.Checked Or chkDateRange.Checked) Or (chkNumberRange.Checked Or chkReallAll.Checked)) Then
            btnSearch.Enabled = True
        Else
            btnSearch.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Matching ignores case and returns the enum member's own spelling, for example "visa" becomes
    ''' VSCard only if the input is "VSCARD". Unmatched input, such as the card type the person chose
    ''' ("MasterCard", "VISA"), is returned as given. A Nothing cardtype throws at ToUpper.
    ''' </summary>
    Shared Function getcardtype(ByVal cardtype As String, ByVal gatewayName As String) As String
        Select Case cardtype.ToUpper
            Case Enumerations.IPCommerceCardTypes.AMCard.ToString().ToUpper()
                getcardtype = Enumerations.IPCommerceCardTypes.AMCard.ToString()
            Case Enumerations.IPCommerceCardTypes.CKBlanche.ToString().ToUpper()
                getcardtype = Enumerations.IPCommerceCardTypes.CKBlanche.ToString()
            Case Enumerations.IPCommerceCardTypes.DCCard.ToString().ToUpper()
                getcardtype = Enumerations.IPCommerceCardTypes.DCCard.ToString()
            Case Enumerations.IPCommerceCardTypes.DSCard.ToString().ToUpper()
                getcardtype = Enumerations.IPCommerceCardTypes.DSCard.ToString()
            Case Enumerations.IPCommerceCardTypes.JBCard.ToString().ToUpper()
                getcardtype = Enumerations.IPCommerceCardTypes.JBCard.ToString()
            Case Enumerations.IPCommerceCardTypes.MCCard.ToString().ToUpper()
                getcardtype = Enumerations.IPCommerceCardTypes.MCCard.ToString()
            Case Enumerations.IPCommerceCardTypes.UPCard.ToString().ToUpper()
                getcardtype = Enumerations.IPCommerceCardTypes.UPCard.ToString()
            Case Enumerations.IPCommerceCardTypes.VSCard.ToString().ToUpper()
                getcardtype = Enumerations.IPCommerceCardTypes.VSCard.ToString()
            Case Enumerations.IPCommerceCardTypes.AVP.ToString().ToUpper()
                getcardtype = Enumerations.IPCommerceCardTypes.AVP.ToString()
            Case Enumerations.IPCommerceCardTypes.APAY.ToString().ToUpper()
                getcardtype = Enumerations.IPCommerceCardTypes.APAY.ToString()
            Case Else
                getcardtype = cardtype
        End Select
    End Function

    ''' <summary>
    ''' Maps text to a CreditCardTypes member by comparing it upper-cased with each member's
    ''' upper-cased name, so "visacard" gives VisaCard and "visa" gives VISA. Unmatched text reaches
    ''' the empty Case Else, and the function returns the enum's default (zero) value; Nothing input
    ''' throws at ToUpper.
    ''' </summary>
    Public Shared Function cardtype(ByVal _cardtype As String) As Enumerations.CreditCardTypes
        Select Case _cardtype.ToUpper
            Case Enumerations.CreditCardTypes.AmExCard.ToString().ToUpper()
                cardtype = Enumerations.CreditCardTypes.AmExCard
            Case Enumerations.CreditCardTypes.JCBCard.ToString().ToUpper()
                cardtype = Enumerations.CreditCardTypes.JCBCard
            Case Enumerations.CreditCardTypes.DinersCard.ToString().ToUpper()
                cardtype = Enumerations.CreditCardTypes.DinersCard
            Case Enumerations.CreditCardTypes.DiscoverCard.ToString().ToUpper()
                cardtype = Enumerations.CreditCardTypes.DiscoverCard
            Case Enumerations.CreditCardTypes.Mastercard.ToString().ToUpper()
                cardtype = Enumerations.CreditCardTypes.Mastercard
            Case Enumerations.CreditCardTypes.VisaCard.ToString().ToUpper()
                cardtype = Enumerations.CreditCardTypes.VisaCard

            Case Enumerations.CreditCardTypes.Check.ToString().ToUpper()
                cardtype = Enumerations.CreditCardTypes.Check

            Case Enumerations.CreditCardTypes.AMEX.ToString().ToUpper()
                cardtype = Enumerations.CreditCardTypes.AMEX
            Case Enumerations.CreditCardTypes.APAY.ToString().ToUpper().Replace(" ", "")
                cardtype = Enumerations.CreditCardTypes.APAY

            Case Enumerations.CreditCardTypes.VISA.ToString().ToUpper()
                cardtype = Enumerations.CreditCardTypes.VISA
            Case Enumerations.CreditCardTypes.Others.ToString().ToUpper()
                cardtype = Enumerations.CreditCardTypes.Others
            Case Else

        End Select
    End Function

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' BeginInvoke queues SetDefault(True) on the form's thread to run after the click handler
        ' returns, rather than resetting the form inside the click itself.
        Me.BeginInvoke(New SetDefaultDelegate(AddressOf SetDefault), True)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Overlays are hidden and the form repainted before Close, which raises FormClosing and
        ' its confirmation prompt.
        SetVisibilityToUCs(False, False, False, False)
        Me.Update()
        Me.Close()
    End Sub

    Private Sub tcSearchResults_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Select Case Me.tcSearchResults.SelectedIndex
            Case 0 'Invoices
                Me.btnCharge.Visible = True
                Me.btnCharge.Text = BTN_NAME_CHARGE
            Case 1 'Declined Transactions
                Me.btnCharge.Visible = False
                Me.btnCharge.Text = BTN_NAME_CHARGE
            Case 2 'Pending to Invoice
                Me.btnCharge.Visible = True
                Me.btnCharge.Text = BTN_NAME_POST2QB
        End Select
    End Sub

    Private Sub frmBatchSale_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing always asks first; Yes stops both reader timers and releases obj before the base
        ' Dispose, and No sets Cancel so the form stays open.
        Dim result As Windows.Forms.DialogResult = MessageBox.Show(CLOSE_CONFIRMATION, "BrilaVan Merchant Edition SP", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        Select Case result
            Case System.Windows.Forms.DialogResult.Yes

                ' Both timers are disabled so their Tick handlers stop firing on a form that is
                ' being torn down.
                Me.tmrCCTimer.Interval = 1
                Me.tmrCCTimer.Enabled = False
                Me.tmrForCheckReader.Interval = 1
                Me.tmrForCheckReader.Enabled = False
                obj = Nothing
                MyBase.Dispose()
            Case System.Windows.Forms.DialogResult.No
                e.Cancel = True
                Exit Select
        End Select
    End Sub


    Private Sub frmBatchSale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.lblSearchStatus.ForeColor = Color.Green
        ' The key field shows the payment component's KeyName, falling back to iipfSocketid when
        ' KeyName is the empty string; with no payment component it keeps its designed text.
        If Not paymentComponent Is Nothing Then
            If paymentComponent.KeyName IsNot String.Empty Then
                txtSelectedKey.Text = paymentComponent.KeyName.ToString()
            Else
                If paymentComponent.iipfSocketid IsNot String.Empty Then
                    txtSelectedKey.Text = paymentComponent.iipfSocketid.ToString()
                End If
            End If
        End If
        ' Overlay panels and user controls are moved to fixed positions at each load, whatever the
        ' designer placed.
        Me.pnlTRC.Location = New System.Drawing.Point(180, 184)
        Me.pnlUserPin.Location = New System.Drawing.Point(280, 146)
        Me.Viewlog1.Location = New System.Drawing.Point(311, 170)
        Me.GetccdatAvb1.Location = New System.Drawing.Point(198, 146)
        Me.GetECHECKDATAvb1.Location = New System.Drawing.Point(322, 146)
        Me.Loadcustomer1.Location = New System.Drawing.Point(431, 79)
        ' Missing payment methods are checked before LoadPaymentMethod fills the combo. Setting
        ' SelectedIndex to 0 afterwards needs at least one item, and when it changes the index it
        ' fires cmbPaymentMethod_SelectedIndexChanged, which shows the card swipe link.
        lstNotExistPaymentMethods = erpDataManager.CheckPaymentMethodExist()
        LoadPaymentMethod()
        Me.cmbPaymentMethod.SelectedIndex = 0
        Application.DoEvents()
        GetPortName()
        Application.DoEvents()
        ' Activate, Focus and BringToFront bring the form in front of other windows, and TopMost
        ' keeps it there afterwards.
        Me.Activate()
        Me.rbInvoice.Focus()
        Me.Focus()
        Me.TopMost = True
        Me.BringToFront()
        ' EditOnEnter puts a cell into edit mode as soon as it is selected, so editable cells such
        ' as Select and Description respond on the first click.
        Me.grdResult.EditMode = DataGridViewEditMode.EditOnEnter

        ApplicationLog.WriteToLog(Enumerations.LogType.Information, "Loaded 'Batch Sale' screen @ " & Now.ToString)
    End Sub

    Private Sub lnkQBLiveTraining_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQBLiveTraining.LinkClicked
        ValidationProcess.ExeculteURL("http://www.vendorsite.example")
    End Sub

    Private Sub lnkIntregratedPayroll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkIntregratedPayroll.LinkClicked
        ValidationProcess.ExeculteURL("http://www.vendorsite.example")
    End Sub

    Private Sub cmbPaymentMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPaymentMethod.SelectedIndexChanged

        SetVisibilityToUCs(False, False, False, False)

        ' Index 0 shows the card swipe link; index 1 shows the e-check swipe link and also clears
        ' TRC processing; any other index only hides the overlays.
        Select Case cmbPaymentMethod.SelectedIndex
            Case 0
                enableORdisableOptions(True)
                Exit Select
            Case 1
                enableORdisableOptions(False)
                chkProcessByTRC.Checked = False
                Exit Select
        End Select
    End Sub
    ''' <summary>
    ''' Both data-entry controls are hidden and exactly one swipe link is made visible: the card
    ''' reader link when flag is True, the e-check link when it is False.
    ''' </summary>
    Private Sub enableORdisableOptions(ByVal flag As Boolean)
        Me.GetccdatAvb1.Visible = False
        Me.GetECHECKDATAvb1.Visible = False
        lnkSwipeCCReader.Visible = flag
        lnkSwipeECheck.Visible = Not flag
    End Sub

    '' <summary>
    '' To accept only the valid characters in the given textbox.
    '' </summary>
    '' <remarks></remarks>
    Private Sub txtFromNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFromNumber.KeyPress
        ' Setting Handled to True drops the key, so a character reaches the box only when
        ' IsAcceptableCharacter returns False.
        e.Handled = ValidationProcess.IsAcceptableCharacter(e)
    End Sub

    '' <summary>
    '' To Accept Only the valid characters in the given textbox.
    '' </summary>
    '' <remarks></remarks>
    Private Sub txtToNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtToNumber.KeyPress
        ' The same rule as the from-number box applies, so both ends of the range take identical
        ' input.
        e.Handled = ValidationProcess.IsAcceptableCharacter(e)
    End Sub

    Private Sub cmbCustomerJob_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCustomerJob.SelectedIndexChanged
        SetVisibilityToUCs(False, False, False, False)
        updateStatus("", Color.Green, False)
        ''New code added for getting and setting customer payment methods
        Dim selectedIndex As Integer
        Dim selCustomerPayMethod As String = Nothing
        selectedIndex = Me.cmbCustomerJob.SelectedIndex
        ' The combo's SelectedIndex is used as a position in Loadcustomer1's customer list, so the
        ' combo and the list must hold customers in the same order.
        _iCustomerRetList = Me.Loadcustomer1.myCustomerList

        If Not _iCustomerRetList Is Nothing Then
            Dim _iCustomerRet As Interop.QBFC8.ICustomerRet = Me._iCustomerRetList.GetAt(selectedIndex)
            ' The preferred method's full name is read only when both the reference and its
            ' FullName are present; otherwise selCustomerPayMethod stays Nothing and no method is
            ' preselected.
            If Not _iCustomerRet.PreferredPaymentMethodRef Is Nothing Then
                If Not _iCustomerRet.PreferredPaymentMethodRef.FullName Is Nothing Then
                    selCustomerPayMethod = _iCustomerRet.PreferredPaymentMethodRef.FullName.GetValue()
                End If
            End If
        End If

        AssignCustomerCreditCardInfo()
        ' An empty customer combo disables the payment method combo and both swipe links.
        If cmbCustomerJob.Items.Count > 0 Then
            cmbPaymentMethod.Enabled = True
            lnkSwipeECheck.Enabled = True
            lnkSwipeCCReader.Enabled = True
        Else
            cmbPaymentMethod.Enabled = False
            lnkSwipeECheck.Enabled = False
            lnkSwipeCCReader.Enabled = False
        End If

        If chkProcessByTRC.Checked = True Then chkProcessByTRC.Checked = False

        If selCustomerPayMethod IsNot Nothing Then

            Try
                ' FindStringExact returns -1 for a name not in the list, which clears the
                ' selection; any exception here is swallowed, so a bad preferred method doesn't
                ' stop the customer change.
                GetccdatAvb1.cmbPayMethod.SelectedIndex = GetccdatAvb1.cmbPayMethod.FindStringExact(selCustomerPayMethod)
            Catch

            End Try

        End If
    End Sub

    Private Sub rbSalesReceipt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSalesReceipt.CheckedChanged
        ' Switching to sales receipts resets the form with the invoice option off and clears
        ' read-all and existing-card; gbReadType is then disabled, and it is enabled again only
        ' when invoices are selected.
        If rbSalesReceipt.Checked = True Then
            SetDefault(False)
            Me.chkReallAll.Checked = False
            Me.chkExistingCC.Checked = False
            Me.gbReadType.Enabled = False
        End If
    End Sub

    Private Sub rbInvoice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbInvoice.CheckedChanged
        If (rbInvoice.Checked = True) Then
            SetDefault(True)
            Me.gbReadType.Enabled = True
        End If
    End Sub

    Private Sub tcSearchResults_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcSearchResults.GotFocus
        SetVisibilityToUCs(False, False, False, False)
    End Sub

    ''' <summary>
    ''' Both swipe links are kept in step with the payment combo, so any code that enables or
    ''' disables the combo moves the links too.
    ''' </summary>
    Private Sub cmbPaymentMethod_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPaymentMethod.EnabledChanged
        lnkSwipeECheck.Enabled = cmbPaymentMethod.Enabled
        lnkSwipeCCReader.Enabled = cmbPaymentMethod.Enabled
    End Sub

    Private Sub tcSearchResults_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcSearchResults.SelectedIndexChanged
        ' Tab 0 (invoices) and tab 2 (pending) show the button, with tab 2 relabelled for posting;
        ' tab 1 (declined) hides it; any other index leaves the button unchanged.
        Select Case Me.tcSearchResults.SelectedIndex
            Case 0 'Invoices
                Me.btnCharge.Text = BTN_NAME_CHARGE
                Me.btnCharge.Visible = True
            Case 1 'Declined Transactions
                Me.btnCharge.Text = BTN_NAME_CHARGE
                Me.btnCharge.Visible = False
            Case 2 'Pending to Invoice
                Me.btnCharge.Text = BTN_NAME_POST2QB
                Me.btnCharge.Visible = True
        End Select
    End Sub


    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The link toggles the log viewer. With a non-empty processMessage, it hides the overlays
        ' if Viewlog1 is showing, or otherwise shows the log with its text and focus; an empty log
        ' only brings up a message box.
        If processMessage <> String.Empty Then
            If Viewlog1.Visible Then
                SetVisibilityToUCs(False, False, False, False)
            Else
                SetVisibilityToUCs(False, False, False, True)
                Viewlog1.txtLog.Text = processMessage
                Viewlog1.txtLog.Focus()
            End If
        Else
            MsgBox("Process Log is empty", MsgBoxStyle.Information, "BrilaVan Merchant Edition SP")
        End If
    End Sub

    Private Sub chkReallAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReallAll.CheckedChanged
        ' Read-all disables the payment combo and the swipe links. Unticking it re-enables TRC
        ' processing, enables the combo only when customers are loaded, and makes the links follow
        ' the combo; either way the search button is recomputed.
        If Me.chkReallAll.Checked = True Then
            lnkSwipeCCReader.Enabled = False
            lnkSwipeECheck.Enabled = False
            cmbPaymentMethod.Enabled = False
        Else
            chkProcessByTRC.Enabled = True
            cmbPaymentMethod.Enabled = (cmbCustomerJob.Items.Count > 0)
            lnkSwipeCCReader.Enabled = cmbPaymentMethod.Enabled
            lnkSwipeECheck.Enabled = cmbPaymentMethod.Enabled
        End If
        EnableSearchButton()
    End Sub

    Private Sub chkExistingCC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExistingCC.CheckedChanged
        ' Existing card and TRC processing are kept mutually exclusive, so ticking one unticks the
        ' other. The unticking raises the other handler, but its test fails on an unchecked box,
        ' so the two handlers don't loop.
        If ((chkExistingCC.Checked = True) AndAlso (chkProcessByTRC.Checked = True)) Then
            chkProcessByTRC.Checked = False
        End If
    End Sub

    Private Sub chkProcessByTRC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProcessByTRC.CheckedChanged
        If ((chkProcessByTRC.Checked = True) AndAlso (chkExistingCC.Checked = True)) Then
            chkExistingCC.Checked = False
        End If
    End Sub
End Class
