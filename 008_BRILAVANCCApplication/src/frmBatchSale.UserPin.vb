' Runs the PIN-confirmed charging step of the batch sale form and the results-grid work that
' follows it. Picking a user in cmbUserName decrypts that user's PIN into ValidationProcess.
' ContinuePaymentTransaction compares the typed PIN, charges the checked grid rows through a
' payment component from paymentFactory, then splits invoiceresultdataTable into approved and
' declined tables for btnPrint_Click to print. ReassignTrcValue and grdResult_Sorted keep column 7
' a transaction-type combo box only on rows whose column 6 contains "E". Form fields such as
' count, printContent, BatchTotal and customerFieldValue carry state between these calls.
Imports BRILAVAN.CommonClasses
Imports BRILAVAN.CommonClasses.PaymentComponent
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports System.Net
Imports System.Net.Mail
Imports System.Math
Imports System.Runtime.InteropServices

Partial Public Class frmBatchSale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the chosen TRC value into the bound table and grid row, then splits it into prefix,
    ''' main value and suffix. Column 6 of that row gets the suffix, which decides whether column 7
    ''' offers a transaction-type combo box. Both columns are made writable first, because assigning
    ''' into a read-only DataColumn throws.
    ''' </summary>
    Function ReassignTrcValue(ByVal selectedTRCvalue As String, ByVal rowindex As Integer)
        customerFieldValue = selectedTRCvalue
        ' oldTRCValue keeps the full, unsplit string, while customerFieldValue is overwritten with
        ' one part of it further down.
        oldTRCValue = customerFieldValue
        invoiceresultdataTable.Columns("TRCValue").ReadOnly = False
        invoiceresultdataTable.Rows(rowindex)("TRCValue") = selectedTRCvalue
        invoiceresultdataTable.Columns("PayGuard").ReadOnly = False
        Try
            ' The token count picks the layout. Three or more space-separated tokens, as in "A B
            ' C", read part 0 as the prefix, part 2 as the suffix and part 1 as the value. One or
            ' two tokens, as in "A B", leave the prefix empty and read part 1 as the suffix and
            ' part 0 as the value.
            If customerFieldValue.Split(New Char() {" "c}).Length > 2 Then

                PrefixTRCValue = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 0)
                TRCValueSuffix = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 2)
                customerFieldValue = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 1)

                ' MULTIPLEPAYGUARD ends up True on both branches, so the token count never changes
                ' this flag.
                MULTIPLEPAYGUARD = True
            Else
                PrefixTRCValue = String.Empty
                TRCValueSuffix = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 1)
                customerFieldValue = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 0)

                MULTIPLEPAYGUARD = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
        ' Column 6 now shows only the suffix, and the "E" test below runs on that text rather than
        ' on the full value.
        grdResult.Rows(rowindex).Cells(6).Value = TRCValueSuffix

        If grdResult.Rows(rowindex).Cells(6).Value.ToString.Contains("E") Then
            Dim cmbCell As New DataGridViewComboBoxCell
            Dim row = grdResult.Rows(rowindex)
            ' The combo lists the rows from BindTransactionDropDown("Grid"), stores their "ID" as
            ' the cell value and displays "TransactionType".
            cmbCell.DataSource = BindTransactionDropDown("Grid")
            cmbCell.ValueMember = "ID"
            cmbCell.DisplayMember = "TransactionType"

            Me.grdResult.Rows(rowindex).Cells(7) = cmbCell
            grdResult.Columns(7).Visible = True
            grdResult.Rows(rowindex).Cells(7).ReadOnly = False
        Else
            '----- By removing the combobox, then transtype combobox to invisible-----'
            Dim row = grdResult.Rows(rowindex)
            ' Replacing the combo with a clone of the plain column 6 cell turns column 7 back into
            ' an ordinary text cell for this row.
            Dim cell As DataGridViewCell = CType(row.Cells(6).Clone(), DataGridViewCell)

            cell.Style.BackColor = Color.White


            row.Cells(7) = cell
            '-----------------------END------------------------------------------'
            grdResult.Rows(rowindex).Cells(7).Value = ""
            grdResult.Rows(rowindex).Cells(7).ReadOnly = True
        End If

        ' Every row is scanned, not only the edited one, so the column and its help label stay
        ' visible while any row still needs a transaction type.
        Dim transFlag As Boolean = False
        For index As Integer = 0 To grdResult.Rows.Count - 1

            If grdResult.Rows(index).Cells(6).Value.ToString.Contains("E") Then
                transFlag = True
            End If
        Next

        If transFlag = True Then
            grdResult.Columns(7).Visible = True
            lblTransHelp.Visible = True
            lblTransHelp.Location = New Point(526, 211)
        Else
            grdResult.Columns(7).Visible = False
            lblTransHelp.Visible = False
        End If
    End Function

    ''' <summary>
    ''' Sends an HTML receipt mail built from the MAIL_CONTENT template and the company's stored
    ''' SMTP settings. The return value reports success; any failure, including a settings table
    ''' with no rows, is logged and gives False.
    ''' </summary>
    Private Function SendMail(_toAddress As String, Inv_Date As String, InvNo As String, InvAmt As String, CustName As String, Cardnumber As String) As Boolean
        Dim ReceiptAttachment As Attachment = Nothing
        Try
            Dim dtEmailServerSettings As DataTable = service_mgr.FetchEmailserverSettings(CallBack.companyid.ToString())
            Dim _fromAddress As String
            ' Settings row 0 is read by position: column 0 is the host, column 1 the port, column
            ' 2 both the sender address and the login name, and column 3 the password. A DBNull
            ' cell leaves that setting at its default.
            If Not dtEmailServerSettings.Rows(0)(2).[GetType]() Is GetType(System.DBNull) Then
                _fromAddress = CStr(dtEmailServerSettings.Rows(0)(2))
            End If
            Dim _Host As String = String.Empty
            If Not dtEmailServerSettings.Rows(0)(0).[GetType]() Is GetType(System.DBNull) Then
                _Host = CStr(dtEmailServerSettings.Rows(0)(0))
            End If
            Dim _port As Integer = 0
            If Not dtEmailServerSettings.Rows(0)(1).[GetType]() Is GetType(System.DBNull) Then
                _port = CInt(dtEmailServerSettings.Rows(0)(1))
            End If

            Dim _Username As String = String.Empty
            If Not dtEmailServerSettings.Rows(0)(2).[GetType]() Is GetType(System.DBNull) Then
                _Username = CStr(dtEmailServerSettings.Rows(0)(2))
            End If
            Dim _Password As String = String.Empty
            If Not dtEmailServerSettings.Rows(0)(3).[GetType]() Is GetType(System.DBNull) Then
                _Password = CStr(dtEmailServerSettings.Rows(0)(3))
            End If
            Dim strMailContent As String = MAIL_CONTENT
            ' Each placeholder constant in the template is replaced by its value. An argument that
            ' is Nothing makes String.Replace remove that placeholder.
            strMailContent = strMailContent.Replace(FROMADDRESS, _fromAddress)
            strMailContent = strMailContent.Replace(TOADDRESS, _toAddress)
            strMailContent = strMailContent.Replace(INVDATE, Inv_Date)
            strMailContent = strMailContent.Replace(INV_NO, InvNo)
            strMailContent = strMailContent.Replace(INVAMOUNT, InvAmt)
            strMailContent = strMailContent.Replace(INVCUSTNAME, CustName)
            strMailContent = strMailContent.Replace(INVCARDNUMBER, Cardnumber)
            Dim ccEmail As String = String.Empty

            '' this portions deals with sending Email
            Dim mcredentials As New NetworkCredential()

            Dim MessageObj As New MailMessage(_fromAddress, _toAddress)
            Dim Client As New Mail.SmtpClient()
            mcredentials.UserName = _Username
            mcredentials.Password = _Password
            MessageObj.IsBodyHtml = True
            MessageObj.Body = strMailContent
            MessageObj.Priority = MailPriority.Normal
            '' Add the attachment to the mail
            If Not ReceiptAttachment Is Nothing Then
                MessageObj.Attachments.Add(ReceiptAttachment)
            End If
            Client.DeliveryMethod = SmtpDeliveryMethod.Network
            Client.Host = _Host
            Client.Port = _port

            Client.Credentials = mcredentials
            ' SSL is always turned on, so the configured host and port must accept an encrypted
            ' SMTP connection.
            Client.EnableSsl = True
            Client.Send(MessageObj)
            Client = Nothing
            MessageObj.Dispose()
            Return True
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Err_Log, ex.Message & ex.StackTrace)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The from address is checked first, so when both addresses are empty ErrorMsg reports only
    ''' the from address.
    ''' </summary>
    Private Function validateEmailAddresss(fromAddr As String, toAddr As String, ByRef ErrorMsg As String) As Boolean
        If fromAddr = String.Empty Then
            ErrorMsg = "From E-Mail address is empty"
            Return False
        ElseIf toAddr = String.Empty Then
            ErrorMsg = "To E-Mail address is empty"
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Returns True only when a real user is selected. No selection and the "--Select--"
    ''' placeholder both count as not configured.
    ''' </summary>
    Private Function isUserConfigDone() As Boolean
        If cmbUserName.SelectedItem IsNot Nothing Then
            If cmbUserName.SelectedItem.ToString() = "--Select--" Then
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Checks the PIN, charges the checked rows and builds the batch print content and the
    ''' approved/declined tables. A wrong PIN adds one to count, and once count exceeds 3 each call
    ''' tries to lock the account instead of checking the PIN. Every path inside the Try, including
    ''' Exit Sub and thrown errors, runs the Finally block, which hides the progress bar and
    ''' unchecks every row.
    ''' </summary>
    Private Sub ContinuePaymentTransaction()
        Dim e As Boolean = True
        ' The username selection is checked only while no user has been picked successfully;
        ' cmbUserName_SelectedIndexChanged sets this flag.
        If ValidationProcess.userselection = False Then
            If isUserConfigDone() = False Then
                ValidationProcess.ShowInfoMsg("Please select username from the list of users")
                Exit Sub
            End If
        End If
        ' Example: after four wrong PINs count is 4, so this and later calls go to
        ' Updateuserstatus and never reach the PIN comparison.
        If count > 3 Then
            Dim lockstatus As Boolean = service_mgr.Updateuserstatus(ValidationProcess.username.ToString)
            If lockstatus = True Then
                ValidationProcess.ShowInfoMsg("Your user Account has been locked")
            End If
        Else
            Try

                If String.IsNullOrEmpty(txtPinNumber.Text.Trim()) Then
                    updateStatus("Please enter PIN value to continue charging process", Color.Red, True)
                Else
                    ' ChragingPassword holds the PIN decrypted when the user was selected, and the
                    ' typed text is trimmed before the comparison.
                    If ValidationProcess.ChragingPassword = txtPinNumber.Text.Trim() Then
                        pnlUserPin.Visible = False
                        lblTransHelp.BringToFront()
                        ' Print content and the running total are reset for each batch, so a new
                        ' run never appends to the previous receipt text.
                        printContent = String.Empty
                        BatchTotal = 0.0
                        HeaderTemplate1 = HeaderTemplate1.Replace("(" & BatchPrintFields.APPNAME.ToString() & ")", "Brightline Merchant Edition SP".ToString())
                        printContent += HeaderTemplate1
                        Dim progCount As Integer = 0
                        pbSearchTransactions.Visible = True
                        pbSearchTransactions.Value = 0
                        updateStatus(CHARGING_PROCESS_STARTED, Color.Green, True)
                        SetVisibilityToUCs(False, False, False, False)

                        If rbInvoice.Checked Then
                            transType = INVOICE
                        ElseIf rbSalesReceipt.Checked Then
                            transType = SALESRECEIPT
                        End If
                        If chkPurchasecard.Checked Then
                            PaymentComponent.Purchase_Card = True
                        End If
                        Dim isRowSelected As Integer = 0
                        ' Column 1 holds each row's check box state as text. CBool turns
                        ' "True"/"False" into the count of checked rows.
                        If grdResult.Rows.Count >= 0 Then
                            For i As Integer = 0 To grdResult.Rows.Count - 1
                                If CBool(grdResult.Rows(i).Cells(1).Value.ToString()) Then
                                    isRowSelected += 1
                                End If
                            Next
                        End If

                        If isRowSelected = 0 Then
                            updateStatus("Please check atleast one item..", Color.Red, True)
                            ' The thrown message is caught by the outer Catch and shown in the
                            ' status line. The Finally block still resets the grid.
                            Throw New Exception(PLEASE_CHECK_ONE_ITEM)
                        End If

                        ''---- cursor change-------
                        Cursor = Cursors.WaitCursor
                        SetVisibilityToUCs(False, False, False, False)
                        Me.Update()
                        ''' progress bar value increased to 5 %
                        pbSearchTransactions.Value = 5
                        Me.Update()

                        processMessage = String.Empty
                        updateStatus(CREATING_PAYMENT_COMPONENT & DOUBLE_DOTS, Color.Green, True)
                        ' The payment component has to exist before any charging call below,
                        ' because those calls use the gateway through ePayComponent.
                        ePayComponent = paymentFactory.CreatePaymentComponent(paymentComponent)

                        ''' progress bar value increased to 10 %
                        pbSearchTransactions.Value = 10
                        ' Only the first results tab charges anything. Tabs 1 and 2 fall through
                        ' to the result split with no charges made.
                        Select Case tcSearchResults.SelectedIndex
                            Case 0 ' Search result is by Invoice # or Custmer Name ....
                                If (grdResult.RowCount <= 0) Then
                                    Throw New Exception(NO_TRANSACTION_FOUND_FOR_CHARGING)
                                End If
                                Dim irowcount As Integer
                                irowcount = invoiceresultdataTable.Rows.Count
                                Dim lstItem As List(Of GridItem) = New List(Of GridItem)()
                                Dim items As New ListViewItem()
                                ' With "read all" checked, or without the customer-name filter,
                                ' every recurring invoice in the grid is charged with no card or
                                ' eCheck details passed in.
                                If (chkReallAll.Checked Or chkCustomerName.Checked = False) Then
                                    ' Charging for all Invoices in grid...
                                    pbSearchTransactions.Value = 15
                                    Me.Update()
                                    ChargeForAllRecurringInvoices(Nothing, Nothing)
                                    Dim footer As String = FooterTemplate.Replace("(" & BatchPrintFields.TOTVAL.ToString & ")", BatchTotal.ToString("N2")) ' a copy: the template keeps its placeholder for the next batch
                                    printContent += footer
                                Else
                                    Dim paymentMethod As Enumerations.PaymentMode = CType(cmbPaymentMethod.SelectedIndex, Enumerations.PaymentMode)
                                    Dim ccInfo As CreditCardInformation
                                    Dim eCheckInfo As ECheckInformation
                                    'If valid customer is selected then get customer details according to payment-method.
                                    If chkProcessByTRC.Checked = False Then

                                        Select Case paymentMethod
                                            Case Enumerations.PaymentMode.CreditCard
                                                ccInfo = GetCCInfo()

                                                If ccInfo Is Nothing Then
                                                    ' Exit Sub still passes through the Finally block,
                                                    ' so the grid and progress bar are reset even when
                                                    ' card details are missing.
                                                    Exit Sub
                                                End If
                                                If ccInfo.CardVerificationCode <> String.Empty Then
                                                    If ccInfo.CardVerificationCode IsNot Nothing Then
                                                        ' The CVC length rule applies only when the card
                                                        ' type matches AMERICANEXPRESS after spaces are
                                                        ' removed and the text is upper-cased. "123" stops
                                                        ' with a message, while "1234" passes. An empty CVC
                                                        ' skips the rule.
                                                        If ccInfo.CardType.Replace(" ", "").ToString().ToUpper = AMERICANEXPRESS Then
                                                            If ccInfo.CardVerificationCode.ToString().Length > 3 Then
                                                            Else
                                                                lblSearchStatus.Text = "CVC for American Express should be 4 Characters"
                                                                Exit Sub
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                                Exit Select
                                            Case Enumerations.PaymentMode.ECheck
                                                eCheckInfo = GetECheckInfo()
                                                If (eCheckInfo Is Nothing) Then
                                                    Exit Sub
                                                End If
                                                Exit Select
                                            Case Else
                                                Exit Select
                                        End Select
                                    Else
                                    End If
                                    Dim pay_Guard As String = String.Empty
                                    ' The selected customer/job text is passed to the charging
                                    ' call as the pay-guard value. This throws if nothing is
                                    ' selected, and the outer Catch shows the message.
                                    pay_Guard = cmbCustomerJob.SelectedItem.ToString
                                    ' Charging for selected Invoices in grid.
                                    Select Case chkGroupCharge.Checked
                                        Case Is = False
                                            ' Sigular Charge.
                                            Select Case transType
                                                Case INVOICE 'Invoice
                                                    ChargingForTransactions(progCount, chkProcessByTRC.Checked, cmbPaymentMethod.SelectedIndex, Enumerations.TransactionTypes.Invoice, ccInfo, eCheckInfo, customerFieldValue, "", chkReallAll.Checked, TRCValueSuffix, pay_Guard)
                                                    Dim footer As String = FooterTemplate.Replace("(" & BatchPrintFields.TOTVAL.ToString & ")", BatchTotal.ToString("N2")) ' a copy: the template keeps its placeholder for the next batch
                                                    printContent += footer

                                            End Select
                                        Case True
                                            Select Case transType
                                                Case INVOICE 'Invoice 
                                                    ' Group charging by TRC passes no card or eCheck
                                                    ' details. Otherwise the details gathered above are
                                                    ' forwarded.
                                                    If chkProcessByTRC.Checked Then
                                                        ChargeForAllRecurringInvoices(Nothing, Nothing)
                                                    Else
                                                        ChargeForAllRecurringInvoices(ccInfo, eCheckInfo)
                                                    End If
                                                    Dim footer As String = FooterTemplate.Replace("(" & BatchPrintFields.TOTVAL.ToString & ")", BatchTotal.ToString("N2")) ' a copy: the template keeps its placeholder for the next batch
                                                    printContent += footer
                                            End Select

                                            Exit Select
                                    End Select
                                End If
                                lstItem = Nothing

                                Exit Select
                            Case 1
                                ' Search result is by Batch ID 
                            Case 2
                                ' Search result is by Customer ID
                        End Select
                        dtApproved = New DataTable()
                        dtDeclined = New DataTable()
                        Dim iApproved As Integer = 0
                        Dim iDeclined As Integer = 0
                        Try

                            Dim recApprovedNew As DataRow
                            Dim recApproved As Array
                            ' Clone copies only the schema, so both result tables start empty with
                            ' the same columns as the grid's table.
                            dtDeclined = invoiceresultdataTable.Clone
                            dtApproved = invoiceresultdataTable.Clone
                            Dim i As Integer
                            For i = 0 To invoiceresultdataTable.Rows.Count - 1
                                If (DirectCast(invoiceresultdataTable.Rows(i)(CHARGE_RESULT).ToString(), String) Is "Approved") Then
                                    iApproved = iApproved + 1
                                    recApprovedNew = dtApproved.NewRow()
                                    recApproved = invoiceresultdataTable.Rows(i).ItemArray
                                    ' Column 0 is renumbered within each result table, so approved
                                    ' rows read 1, 2, 3… regardless of their position in the full
                                    ' grid.
                                    recApproved(0) = iApproved
                                    recApprovedNew.ItemArray = recApproved
                                    dtApproved.Rows.Add(recApprovedNew)
                                ElseIf (DirectCast(invoiceresultdataTable.Rows(i)(CHARGE_RESULT).ToString(), String) Is "Declined") Then
                                    iDeclined = iDeclined + 1
                                    Dim recdeclinedNew = dtDeclined.NewRow()
                                    Dim recDeclined As Array = invoiceresultdataTable.Rows(i).ItemArray
                                    recDeclined(0) = iDeclined
                                    recdeclinedNew.ItemArray = recDeclined
                                    dtDeclined.Rows.Add(recdeclinedNew)
                                End If
                            Next
                        Catch ex As Exception
                            Throw ex
                        End Try

                        ' Printing is enabled only after the result tables have been rebuilt for
                        ' this batch.
                        btnPrint.Enabled = True

                    Else
                        ' Each wrong PIN counts toward the lock check at the top of this method.
                        count += 1
                        updateStatus("Please enter valid PIN number", Color.Red, True)
                    End If
                End If
            Catch ex As COMException
                ApplicationLog.WriteToLog(Enumerations.LogType.Err_Log, ex.Message & ex.StackTrace)
                updateStatus(ERROR_CODE + ex.Message, Color.Red, True)
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.Err_Log, ex.Message & ex.StackTrace)
                updateStatus(ex.Message, Color.Red, True)
            Finally
                ' Everything in this Finally block runs whether charging finished, stopped early
                ' or failed.
                grdResult.Columns(CHARGE_RESULT).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                pbSearchTransactions.Visible = False
                pbSearchTransactions.Value = 0
                Cursor = Cursors.Default
                If isPrint Then
                    btnPrintReceipt.Enabled = True
                    ' The designer hides the receipt button; a batch with a receipt shows it.
                    btnPrintReceipt.Visible = True
                Else
                    btnPrintReceipt.Enabled = False
                End If
                For index As Integer = 0 To grdResult.RowCount - 1
                    ' The loop runs over the grid's row count but indexes the bound table, so it
                    ' relies on both having the same number of rows.
                    If invoiceresultdataTable.Rows(index)("Select") = "True" Then
                        invoiceresultdataTable.Rows(index)("select") = "False"
                    End If
                Next
                ' Row 1 keeps its S.No of 1; an empty table has no row to touch.
                If invoiceresultdataTable.Rows.Count > 0 Then invoiceresultdataTable.Rows(0)(0) = 1
                grdResult.DataSource = invoiceresultdataTable
                grdResult.Refresh()
                chkSelectAll.Checked = False
                chkSendEmailReceipt.Checked = False
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Loads the card data tokens for a customer of the current database and company into
    ''' dtcarddatatoken. Errors are rethrown to the caller.
    ''' </summary>
    Private Sub FetchCardDataToken(ByVal customerName As String)
        Try
            dtcarddatatoken = service_mgr.Fetchcarddatatoken(customerName, paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString())

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Makes the same service call as FetchCardDataToken but keeps the result in
    ''' dtcarddatatokendefault, so the two lookups do not overwrite each other.
    ''' </summary>
    Private Sub FetchCardDataTokenDefault(ByVal customerName As String)
        Try
            dtcarddatatokendefault = service_mgr.Fetchcarddatatoken(customerName, paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString())

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Closing the PIN panel clears the typed PIN, so reopening it never shows the last entry.
    ''' </summary>
    Private Sub btnUserPinClose_Click(sender As Object, e As EventArgs) Handles btnUserPinClose.Click
        pnlUserPin.Visible = False
        txtPinNumber.Text = String.Empty
        lblTransHelp.BringToFront()
    End Sub

    ''' <summary>
    ''' Loads the selected user's charging PIN. The name is encrypted to match the stored UserID
    ''' column, and column 1 of the matching row is decrypted into
    ''' ValidationProcess.ChragingPassword. If no row matches, userdetails(0) throws, and the Catch
    ''' marks the selection as not made.
    ''' </summary>
    Private Sub cmbUserName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUserName.SelectedIndexChanged
        Try
            Dim filterstring As String = "UserID='{0}'"
            filterstring = String.Format(filterstring, _encryption.encrypt(cmbUserName.SelectedItem.ToString))
            ' The charging username is set before the lookup, so it changes even when the lookup
            ' then fails.
            paymentComponent.ChargingUsername = cmbUserName.SelectedItem.ToString()
            Dim userdetails() As DataRow = dsuserdetails.Tables(0).Select(filterstring)
            ValidationProcess.ChragingPassword = _encryption.decrypt(userdetails(0).ItemArray(1).ToString())
            ValidationProcess.userselection = True
            ValidationProcess.username = cmbUserName.SelectedItem.ToString
            txtUser.Text = cmbUserName.SelectedItem.ToString
            txtPinNumber.Focus()
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Err_Log, ex.Message & ex.StackTrace)
            ValidationProcess.userselection = False
        End Try

    End Sub


    Private Sub blndPanelHeader_Click(sender As Object, e As EventArgs) Handles blndPanelHeader.Click

    End Sub

    Private Sub txtPinNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPinNumber.KeyPress

        ' Enter starts charging only while isCharged is False. The flag is set back to False
        ' afterwards, so each later Enter can start a new run.
        If e.KeyChar.Equals(ChrW(Keys.Enter)) = True And (isCharged = False) Then
            ContinuePaymentTransaction()
            isCharged = False
        End If
    End Sub
    Private Sub btnPinContinue_Click(sender As Object, e As EventArgs) Handles btnPinContinue.Click
        ' The button stays disabled while ContinuePaymentTransaction runs, so a second click
        ' cannot start the same batch twice. AllignData is called only after the run returns.
        btnPinContinue.Enabled = False

        ContinuePaymentTransaction()
        btnPinContinue.Enabled = True
        AllignData()
    End Sub

    Private Sub chkApproved_CheckedChanged(sender As Object, e As EventArgs) Handles chkApproved.CheckedChanged
        ' The print button is shown while at least one of the approved and declined boxes is
        ' checked. chkDeclined_CheckedChanged applies the same rule.
        If chkApproved.Checked = False And chkDeclined.Checked = False Then
            btnPrint.Visible = False
        ElseIf chkApproved.Checked = True Or chkDeclined.Checked = True Then
            btnPrint.Visible = True
        Else
            btnPrint.Visible = False
        End If
    End Sub

    Private Sub chkDeclined_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeclined.CheckedChanged

        If chkApproved.Checked = False And chkDeclined.Checked = False Then
            btnPrint.Visible = False
        ElseIf chkApproved.Checked = True Or chkDeclined.Checked = True Then
            btnPrint.Visible = True
        Else
            btnPrint.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Prints the approved table, the declined table, or both, each through dgvPrintTxns with fixed
    ''' column widths. Params is the list of columns passed to PrintDGV for printing. An empty table
    ''' gives an information message instead of a printout.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Try
            Dim printObj As New PrintDGV
            Dim Params As List(Of String) = New List(Of String)

            If chkApproved.Checked = True Then
                If (Me.dtApproved.Rows.Count > 0) Then
                    Me.dgvPrintTxns.DataSource = Nothing
                    Me.dgvPrintTxns.DataSource = Me.dtApproved
                    ' The column names must exist in the cloned result tables, or setting the
                    ' width throws and the Catch shows the message in the status line.
                    Me.dgvPrintTxns.Columns("S.No").Width = 50
                    Me.dgvPrintTxns.Columns("Invoice Number").Width = 80
                    Me.dgvPrintTxns.Columns(CUSTOMER).Width = 200
                    Me.dgvPrintTxns.Columns(TRANSACTION_DATE).Width = 80
                    Me.dgvPrintTxns.Columns(AMOUNT).Width = 80
                    Me.dgvPrintTxns.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                    Me.dgvPrintTxns.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.[True]
                    Params.Add("S.No")
                    Params.Add("Invoice Number")
                    Params.Add(CUSTOMER)
                    Params.Add(TRANSACTION_DATE)
                    Params.Add(AMOUNT)
                    PrintDGV.Print_DataGridView(Me.dgvPrintTxns, Params, String.Concat("Brightline Merchant Edition SP", " - Approved Transactions"))

                Else
                    ValidationProcess.ShowInfoMsg("Ther is no approved transactions")
                End If
            End If

            If chkDeclined.Checked = True Then

                If (Me.dtDeclined.Rows.Count > 0) Then
                    Me.dgvPrintTxns.DataSource = Nothing
                    Me.dgvPrintTxns.DataSource = Me.dtDeclined
                    Me.dgvPrintTxns.Columns("S.No").Width = 50
                    Me.dgvPrintTxns.Columns("Invoice Number").Width = 65
                    Me.dgvPrintTxns.Columns(CUSTOMER).Width = 150
                    Me.dgvPrintTxns.Columns(TRANSACTION_DATE).Width = 65
                    Me.dgvPrintTxns.Columns(AMOUNT).Width = 60
                    ' Only the declined printout has the "Error Result" column, given the widest
                    ' width.
                    Me.dgvPrintTxns.Columns("Error Result").Width = 230
                    Me.dgvPrintTxns.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                    Me.dgvPrintTxns.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.[True]
                    Params.Add("S.No")
                    Params.Add("Invoice Number")
                    Params.Add(CUSTOMER)
                    Params.Add(TRANSACTION_DATE)
                    Params.Add(AMOUNT)
                    Params.Add("Error Result")
                    PrintDGV.Print_DataGridView(Me.dgvPrintTxns, Params, String.Concat("Brightline Merchant Edition SP", " - Declined Transactions"))

                Else
                    ValidationProcess.ShowInfoMsg("Ther is no declined transactions")
                End If
            End If

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Err_Log, ex.Message & ex.StackTrace)
            updateStatus(ex.Message, Color.Red, True)
        End Try

    End Sub

    ''' <summary>
    ''' After a sort, reapplies the per-row formatting on every row: the column 7 combo box where
    ''' column 6 contains "E", the row colour from the charge result, and the column 6 colour from
    ''' Expirationstatus.
    ''' </summary>
    Private Sub grdResult_Sorted(sender As Object, e As EventArgs) Handles grdResult.Sorted
        Dim transFlag As Boolean = False
        For index As Integer = 0 To grdResult.Rows.Count - 1

            If grdResult.Rows(index).Cells(6).Value.ToString.Contains("E") Then
                '--------------- Adding the combobox and then transtype combobox to visible-----'
                Dim cmbCell As New DataGridViewComboBoxCell
                Dim row = grdResult.Rows(index)
                cmbCell.DataSource = BindTransactionDropDown("Grid")
                cmbCell.ValueMember = "ID"
                cmbCell.DisplayMember = "TransactionType"
                row.Cells(7) = cmbCell

                grdResult.Columns(7).Visible = True
                transFlag = True
            Else
                grdResult.Rows(index).Cells(7).ReadOnly = True
            End If

            ' Approved rows turn light green and declined rows light salmon. Any other result
            ' keeps the current colour.
            If grdResult.Rows(index).Cells(CHARGE_RESULT).Value.ToString() = "Approved" Then
                grdResult.Rows(index).DefaultCellStyle.BackColor = Color.LightGreen
                grdResult.Refresh()
            ElseIf grdResult.Rows(index).Cells(CHARGE_RESULT).Value.ToString() = "Declined" Then
                grdResult.Rows(index).DefaultCellStyle.BackColor = Color.LightSalmon
                grdResult.Refresh()
            End If

            ' Expirationstatus "0" colours column 6 light salmon, "1" yellow, "2" light green, and
            ' any other value white.
            Select Case grdResult.Rows(index).Cells("Expirationstatus").Value.ToString

                Case "0"
                    grdResult.Rows(index).Cells(6).Style.BackColor = Color.LightSalmon

                Case "1"
                    grdResult.Rows(index).Cells(6).Style.BackColor = Color.Yellow

                Case "2"
                    grdResult.Rows(index).Cells(6).Style.BackColor = Color.LightGreen
                Case Else
                    grdResult.Rows(index).Cells(6).Style.BackColor = Color.White
            End Select
        Next
        If transFlag Then
            grdResult.Columns(7).Visible = True
            lblTransHelp.Visible = True
            ' The help label is placed at x 625 here but at x 526 in ReassignTrcValue, so its
            ' position depends on which method ran last.
            lblTransHelp.Location = New Point(625, 211)
        Else
            grdResult.Columns(7).Visible = False
            lblTransHelp.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Works out the payment type for a charge and returns True when that type is in
    ''' lstNotExistPaymentMethods. When an exception occurs it is logged and the function ends
    ''' without a Return, so it gives the Boolean default False.
    ''' </summary>
    Private Function IsPaymentMethodNotExixt(ByVal ccInfo As CreditCardInformation, ByVal payGuard As String, ByRef paymentType As String) As Boolean
        Try
            If ccInfo Is Nothing Then
                If payGuard IsNot Nothing Then
                    If payGuard.Length > 0 Then
                        ' Without card details, the type comes from the pay-guard text. "X " is
                        ' put in front so the parser's part 2 lines up: "A B" becomes "X A B".
                        paymentType = ValidationProcess.parseAndGetReceivePmtMethod("X " & payGuard, 2)
                    End If
                End If
            Else
                If ccInfo.CardType IsNot Nothing Then
                    paymentType = ccInfo.CardType.ToString()
                End If
            End If

            ' Spacing and case are normalized, so "Other Credit Card" and "OTHERCREDITCARD" both
            ' become "Other credit card" before the list lookup.
            If paymentType.Replace(" ", "").ToUpper = "OTHERCREDITCARD" Then
                paymentType = "Other credit card"
            End If

            Return lstNotExistPaymentMethods.Contains(paymentType)

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Err_Log, ex.Message & ex.StackTrace)
        End Try
    End Function
End Class
