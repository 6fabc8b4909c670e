' Loads open invoices from the ERP data manager into a grid for batch payment, filtered by
' customer and, when their checkboxes are ticked, by date and number range. Each invoice must have
' a positive balance and, when chkReallAll is ticked, must pass ValidateRecurringInvoices. For
' each invoice that passes, the search loop resolves a stored payment value through a chain of
' per-customer cache collections, falling back to service calls when a lookup misses. From that
' value it derives an expiration status and a transaction type, then fills invoiceresultdataTable.
' The table is bound to grdResult, which is styled cell by cell, and AllignData then sizes the
' columns from the visibility flags chosen just before it.
Imports BRILAVAN.CommonClasses
Imports Interop

Partial Public Class frmBatchSale
    Inherits System.Windows.Forms.Form

#Region "Member Variables"

#End Region

#Region " Search And Load Select Invoice Transaction "


    ''' <summary>
    ''' Runs in a fixed order: fetch, then build the rows, then bind and scan the grid, then set
    ''' column visibility and alignment. customerName goes to every GetOpenInvoices overload. The
    ''' cache collections are read before any service call and filled after it, and this method
    ''' never clears them, so entries from one search are found on the next.
    ''' </summary>
    Private Sub SearchAndLoadInvoiceTrans(ByVal customerName As String, ByVal isReadAll As Boolean)
        Dim newTrc1 As String
        Dim countValue As Double
        Dim lists As System.Windows.Forms.ListViewItem
        Dim count As Integer = 0
        Dim count1 As Integer = 0

        ' Reset before fetching so transaction sets from a previous search are not matched against
        ' the new invoices.
        declinedTransactions = Nothing
        pendingPostTransactions = Nothing

        ' Column 7 and its help label stay hidden until the grid scan finds a row that needs a
        ' transaction-type combo box. The column-count check covers a grid that has no columns
        ' yet.
        If grdResult.Columns.Count > 7 Then
            grdResult.Columns(7).Visible = False
            lblTransHelp.Visible = False
        End If

        ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Fetching the Invoices - Start")
        updateStatus(FETCHING_TRANSACTIONS, Color.Green, True)

        ' The two checkboxes choose one of four overloads. Both ticked gives a number and date
        ' range, one ticked gives only that range, and neither gives all open invoices for the
        ' customer.
        If chkDateRange.Checked = True And chkNumberRange.Checked = True Then
            invoiceList = erpDataManager.GetOpenInvoices(txtFromNumber.Text, txtToNumber.Text, dtpFromDate.Value.Date, dtpToDate.Value.Date, customerName)
        ElseIf chkDateRange.Checked = True And chkNumberRange.Checked = False Then
            invoiceList = erpDataManager.GetOpenInvoices(dtpFromDate.Value.Date, dtpToDate.Value.Date, customerName)
        ElseIf chkDateRange.Checked = False And chkNumberRange.Checked = True Then
            invoiceList = erpDataManager.GetOpenInvoices(txtFromNumber.Text, txtToNumber.Text, customerName)
        Else
            invoiceList = erpDataManager.GetOpenInvoicesforgivencustomer(customerName)
        End If

        ' The null-conditional lets the log line be written even when no list came back.
        ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Fetching the Invoices - End. Count - " & invoiceList?.Count)

        updateStatus(FETCHING_DECLINED_TRANS, Color.Green, True)


        updateStatus(FETCHING_DECLINED_TRANS, Color.Green, True)

        updateStatus(FETCHING_OPEN_INVOICES, Color.Green, True)

        pbSearchTransactions.Value = 0

        ' Only the rows are cleared; the table's columns are kept and the rows are rebuilt on
        ' every search.
        invoiceresultdataTable.Rows.Clear()

        Dim randphone As Boolean = False
        ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Processing the Invoices - Start")

        ' When the fetch returns Nothing, all row building and grid work below is skipped.
        If Not invoiceList Is Nothing Then
            pbSearchTransactions.Visible = True

            countValue = invoiceList.Count

            If (countValue > 0) Then
                ' For 4 invoices the step is 25, so the bar is full after the last PerformStep.
                ' Step is an Integer, so fractional quotients are rounded up.
                pbSearchTransactions.Step = CInt(Math.Ceiling(100 / (countValue)))
            Else
                ' With zero invoices the step is 0, and the loop below runs no times because
                ' countValue becomes -1.
                pbSearchTransactions.Step = 0
            End If

            ' Turns the count into the last zero-based index for GetAt; 4 invoices give i = 0 to
            ' 3.
            countValue -= 1

            For i As Integer = 0 To countValue
                Dim QbInvoiceList As QBFC8.IInvoiceRet
                Dim Validateninvoices As Boolean
                Dim newpayterm As String = String.Empty
                Dim newpayterm1 As String = String.Empty
                QbInvoiceList = invoiceList.GetAt(i)

                Dim IsSatifyRecurringInvoices As QBFC8.IInvoiceRet = invoiceList.GetAt(i)

                ' With chkReallAll ticked, newpayterm receives the payment method chosen by
                ' ValidateRecurringInvoices. "E-Check" maps to "ETRC". "Check" rejects the invoice
                ' and leaves newpayterm1 empty. Any other value maps to "TRC".
                If Me.chkReallAll.Checked = True Then

                    Validateninvoices = ValidateRecurringInvoices(IsSatifyRecurringInvoices, "Batch Process", newpayterm)

                    If newpayterm = "E-Check" Then
                        newpayterm1 = "ETRC"
                    ElseIf newpayterm = "Check" Then
                        newpayterm1 = ""
                        Validateninvoices = False
                    Else
                        newpayterm1 = "TRC"
                    End If
                Else
                    ' With chkReallAll unticked, every invoice passes this stage and only the
                    ' balance test below can drop it.
                    Validateninvoices = True
                End If

                ' A zero or negative balance drops the invoice whatever the checkbox says. A
                ' missing balance does not drop it.
                If Not IsSatifyRecurringInvoices.BalanceRemaining Is Nothing Then
                    If IsSatifyRecurringInvoices.BalanceRemaining.GetValue() <= 0 Then
                        Validateninvoices = False
                    End If
                End If
                If Validateninvoices = True Then
                    Dim strTRCValue As String
                    Dim strTranType As String
                    Dim array As String()

                    Dim strExpirationDate As String
                    Dim resultExpire As String
                    Dim resultExpire1 As Integer

                    resultExpire = String.Empty
                    strTranType = String.Empty
                    resultExpire1 = 0
                    Dim customer As String
                    Dim newTrc As KeyValuePair(Of String, String)
                    Dim trc1 As String
                    ' The customer's full name is the key into every per-customer cache collection
                    ' used below.
                    customer = QbInvoiceList.CustomerRef.FullName.GetValue()
                    newTrc = GetItemFromCollection(vTRCCollection, customer)

                    ' A result equal to the default pair (Nothing key and value) counts as a cache
                    ' miss.
                    If Not newTrc.Equals(New KeyValuePair(Of String, String)()) Then

                        strTRCValue = newTrc.Value
                    Else

                        If newpayterm.Trim = String.Empty Then
                            strTRCValue = service_mgr.FetchTRC(customer, paymentComponent.CompanyID.ToString(), paymentComponent.Databasename.ToString())
                        Else
                            If newpayterm1 = "ETRC" Then
                                strTRCValue = service_mgr.FetchTRC(customer, paymentComponent.CompanyID.ToString(), paymentComponent.Databasename.ToString())
                            Else
                                strTRCValue = service_mgr.FetchTRC(customer, paymentComponent.CompanyID.ToString(), paymentComponent.Databasename.ToString())
                            End If
                        End If

                        ' Stored even when empty. A later invoice for the same customer then takes
                        ' the hit branch above and skips the customer-level fallback, going on to
                        ' the card-token step.
                        AddItemToCollection(vTRCCollection, customer, strTRCValue)
                        ' Second source: a customer-level value from the ERP data manager, cached
                        ' separately in vCustomerTRCCollection.
                        If strTRCValue Is Nothing Or strTRCValue?.Trim() = String.Empty Then
                            Dim newtrcfromcustomer As KeyValuePair(Of String, String)
                            newtrcfromcustomer = GetItemFromCollection(vCustomerTRCCollection, customer)
                            If Not newtrcfromcustomer.Equals(New KeyValuePair(Of String, String)()) Then
                                strTRCValue = newtrcfromcustomer.Value
                            Else
                                strTRCValue = CommonClasses.ERPDataManager.obj.GetTRCValueForGivenCustomer(customer, "TRC")
                                AddItemToCollection(vCustomerTRCCollection, customer, strTRCValue)
                            End If
                        End If
                    End If
                    ' Last source: the default card-data token. FetchCardDataTokenDefault must run
                    ' first because it fills dtcarddatatokendefault, which
                    ' InsertDefaultPayguardtoDB reads. The field is then set to Nothing so the
                    ' next customer starts without it.
                    If String.IsNullOrEmpty(strTRCValue) Then
                        Dim CardDatatokendefault As KeyValuePair(Of String, String)
                        CardDatatokendefault = GetItemFromCollection(vCardDataTokenCollection, customer)
                        If Not CardDatatokendefault.Equals(New KeyValuePair(Of String, String)()) Then
                            strTRCValue = CardDatatokendefault.Value
                            ApplicationLog.WriteToLog(Enumerations.LogType.Info, "PAYGUARD (Collection) Code is " & strTRCValue?.ToString())
                        Else
                            FetchCardDataTokenDefault(customer)
                            strTRCValue = InsertDefaultPayguardtoDB(dtcarddatatokendefault, customer)
                            ApplicationLog.WriteToLog(Enumerations.LogType.Info, "PAYGUARD (Default) Code is " & strTRCValue?.ToString())
                            AddItemToCollection(vCardDataTokenCollection, customer, strTRCValue)
                            dtcarddatatokendefault = Nothing
                        End If
                    End If
                    If Not String.IsNullOrEmpty(strTRCValue) Then
                        ' count1 is local and starts at 0 on each call, so CreatePayguardTable
                        ' runs at most once per search, on the first invoice that has a value.
                        If count1 = 0 Then
                            service_mgr.CreatePayguardTable(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString())
                            count1 = 1
                        End If
                        ' Splitting on single spaces decides the format. More than two parts, such
                        ' as "a b c", means the second part (array(1)) is passed on to look up the
                        ' transaction type.
                        array = strTRCValue.Split(New Char() {" "c})
                        If array.Length > 2 Then
                            Dim trantypes As KeyValuePair(Of String, String)
                            Dim newtype As String
                            trantypes = GetItemFromCollection(vTransactionTypeCollection, customer)
                            If Not trantypes.Equals(New KeyValuePair(Of String, String)()) Then
                                newtype = trantypes.Value
                            Else
                                newtype = service_mgr.FetchPayguardTransaction(customer, paymentComponent.CompanyID.ToString(), paymentComponent.Databasename.ToString(), array(1))
                                AddItemToCollection(vTransactionTypeCollection, customer, newtype)
                            End If
                            ' In Visual Basic, comparing a string with Nothing treats Nothing as
                            ' "", so both Nothing and "" fail here. The Trim test then also
                            ' rejects whitespace-only types.
                            If newtype <> Nothing Then
                                If newtype.Trim <> String.Empty Then
                                    strTranType = newtype
                                End If
                            End If
                        End If
                    End If
                    ' array is assigned only when strTRCValue is non-empty, and this test is the
                    ' same, so array is always set inside this branch.
                    If Not String.IsNullOrEmpty(strTRCValue) Then
                        If array.Length > 2 Then
                            ' Values with three or more parts read field index 2. A bare "E" is
                            ' cleared so the grid scan, which looks for "E" in column 6, does not
                            ' add a combo box for it.
                            resultExpire = ValidationProcess.GetParsedTRCValue(strTRCValue, paymentComponent.GatewayName, 2)
                            If resultExpire = "E" Then
                                resultExpire = String.Empty
                            End If

                            Dim Expiremonth, sixdigit, expireyear As String

                            strExpirationDate = ValidationProcess.GetParsedTRCValue(strTRCValue, paymentComponent.GatewayName, 0)

                            updateStatus(CHECKING_EXPIRATIONDATE, Color.Green, True)

                            If Not String.IsNullOrEmpty(strExpirationDate) Then
                                ' The month takes the characters at positions 0 and 2, skipping
                                ' position 1. The year takes positions 3 and 4, so the string must
                                ' be at least five characters long or Substring throws.
                                Expiremonth = strExpirationDate.Substring(0, 1).ToString & strExpirationDate.Substring(2, 1).ToString()
                                expireyear = strExpirationDate.Substring(3, 2).ToString()
                                ' The years compare as two-digit strings against the last two
                                ' digits of the current year. A later year gives status 2, and an
                                ' earlier year gives 0.
                                If expireyear > DateTime.Now.Year.ToString().Substring(2, 2) Then
                                    newTrc1 = 2
                                ElseIf expireyear < DateTime.Now.Year.ToString().Substring(2, 2) Then
                                    newTrc1 = 0
                                ElseIf expireyear = DateTime.Now.Year.ToString().Substring(2, 2) Then
                                    Dim CNDate As Integer
                                    ' Expiremonth is converted implicitly to a number. In May,
                                    ' expiry month 6 gives 1 and status 1, month 9 gives 4 and
                                    ' status 2, and month 3 gives -2 and status 0.
                                    CNDate = Expiremonth - DateTime.Now.Month
                                    If CNDate < 0 Then
                                        newTrc1 = 0
                                    ElseIf CNDate <= 1 Then
                                        newTrc1 = 1
                                    Else
                                        newTrc1 = 2
                                    End If
                                End If
                            End If
                        Else
                            ' Values with two or fewer parts read field index 1 and have no date,
                            ' so they always get status 2.
                            resultExpire = ValidationProcess.GetParsedTRCValue(strTRCValue, paymentComponent.GatewayName, 1)
                            If resultExpire = "E" Then
                                resultExpire = String.Empty
                            End If
                            newTrc1 = 2
                        End If
                    Else
                        ' No value from any source: the stored value becomes empty and the status
                        ' becomes 3, which the colour switch treats as Case Else.
                        strTRCValue = String.Empty
                        newTrc1 = 3
                    End If
                    ' Column layout: 0 sequence number, 2 reference number, 3 customer, 4 date, 5
                    ' balance, 6 parsed field, 7 transaction type, 8 fixed link text, 11 status,
                    ' 12 stored value, 13 AR account, 14 TxnID. Column 1 is not set here.
                    Dim row As DataRow = invoiceresultdataTable.NewRow

                    ' Counts only invoices that were kept, so the numbers run 1 to n without gaps.
                    count += 1
                    row(0) = count

                    If Not QbInvoiceList.RefNumber Is Nothing Then
                        row(2) = QbInvoiceList.RefNumber.GetValue()
                    Else
                        row(2) = String.Empty
                    End If

                    If Not QbInvoiceList.CustomerRef Is Nothing Then
                        row(3) = customer
                    Else
                        row(3) = String.Empty
                    End If

                    If Not QbInvoiceList.TxnDate Is Nothing Then
                        row(4) = QbInvoiceList.TxnDate.GetValue().ToShortDateString()
                    Else
                        row(4) = String.Empty
                    End If

                    If Not QbInvoiceList.BalanceRemaining Is Nothing Then
                        ' "N2" adds group separators and two decimals under the current culture;
                        ' 1234.5 becomes "1,234.50" in en-US.
                        row(5) = (QbInvoiceList.BalanceRemaining.GetValue()).ToString("N2")
                    Else
                        row(5) = String.Empty
                    End If

                    If Not strTRCValue Is Nothing Then
                        If strTRCValue.Trim <> String.Empty Then
                            Dim grp As Object
                            ' The result is stored on frmMuliplePayGuard.TRCAvailable and read
                            ' just below. When strTRCValue is Nothing or empty the flag is not
                            ' refreshed, but resultExpire is also empty then, so the flag is not
                            ' read.
                            grp = CheckIfTRCAvailable(customer, True, True, strTRCValue)
                            frmMuliplePayGuard.TRCAvailable = grp
                        End If
                    End If

                    If Not String.IsNullOrEmpty(resultExpire) Then
                        If frmMuliplePayGuard.TRCAvailable Then
                            row(6) = resultExpire.ToString()
                        Else
                            row(6) = String.Empty
                        End If
                    Else
                        row(6) = String.Empty
                    End If

                    If Not String.IsNullOrEmpty(strTranType) Then
                        row(7) = strTranType.ToString()
                    Else
                        row(7) = String.Empty
                    End If

                    row(8) = "Multiple PayGuard"
                    row(9) = String.Empty
                    row(10) = String.Empty
                    row(11) = newTrc1
                    row(12) = strTRCValue
                    row(13) = IsSatifyRecurringInvoices.ARAccountRef.FullName.GetValue()
                    row(14) = IsSatifyRecurringInvoices.TxnID.GetValue()
                    row(15) = String.Empty

                    invoiceresultdataTable.Rows.Add(row)

                    ' Looks up the invoice's TxnID in the pending-post table and, on a match,
                    ' copies columns 6 and 8 from row 0 of that table.
                    If Not pendingPostTransactions Is Nothing Then
                        Dim rows As DataRow()
                        rows = pendingPostTransactions.Select("TransactionId='" & QbInvoiceList.TxnID.GetValue() & "'")
                        If Not rows Is Nothing Then
                            If rows.Length > 0 Then
                                row(6) = rows(0).Table.Rows(0)(6)
                                row(8) = rows(0).Table.Rows(0)(7)

                                invoiceresultdataTable.Rows.Add(row)

                                randphone = True
                            End If
                        End If
                        rows = Nothing
                    End If

                    randphone = False
                    randphone = False
                End If
                QbInvoiceList = Nothing
                lists = Nothing
                ' One step per invoice, whether kept or dropped. DoEvents handles pending window
                ' messages so the progress bar and status text repaint during the loop.
                pbSearchTransactions.PerformStep()
                Update()
                Application.DoEvents()
            Next

            If Not invoiceList Is Nothing Then
                grdResult.DataSource = invoiceresultdataTable

                ' These columns stay in the data for every row but are hidden from the user.
                grdResult.Columns("Expirationstatus").Visible = False
                grdResult.Columns("TRCValue").Visible = False
                grdResult.Columns("ARAccount").Visible = False
                grdResult.Columns("TxnID").Visible = False
                grdResult.Columns("Description").ReadOnly = False

                Dim visibleComboBox As Boolean = False

                For i = 0 To grdResult.Rows.Count - 1
                    ' Any row whose column-6 text contains "E" gets its column-7 cell replaced by
                    ' a combo box of transaction types. The combo stores "ID" and shows
                    ' "TransactionType". Rows without "E" get a read-only column-7 cell instead.
                    If grdResult.Rows(i).Cells(6).Value.ToString().Contains("E") Then
                        Dim cbo As New DataGridViewComboBoxCell
                        Dim row As DataGridViewRow = grdResult.Rows(i)

                        cbo.DataSource = BindTransactionDropDown("Grid")
                        cbo.ValueMember = "ID"
                        cbo.DisplayMember = "TransactionType"
                        row.Cells(7) = cbo
                        grdResult.Columns(7).Visible = True
                        lblTransHelp.Visible = True

                        ' The help label moves left when both columns 7 and 8 are showing, so it
                        ' stays above the right column.
                        If grdResult.Columns(8).Visible = True And grdResult.Columns(7).Visible = True Then
                            lblTransHelp.Location = New Point(526, 211)
                        Else
                            lblTransHelp.Location = New Point(625, 211)
                        End If
                        visibleComboBox = True
                    Else
                        grdResult.Rows(i).Cells(7).ReadOnly = True
                    End If
                    ' Colours column 6 by the status worked out above: 0 salmon, 1 yellow, 2
                    ' green, anything else white. Empty cells are left uncoloured.
                    Select Case grdResult.Rows(i).Cells("Expirationstatus").Value.ToString
                        Case "0"
                            If Not grdResult.Rows(i).Cells(6).Value = String.Empty Then
                                grdResult.Rows(i).Cells(6).Style.BackColor = Color.LightSalmon
                            End If
                        Case "1"
                            If Not grdResult.Rows(i).Cells(6).Value = String.Empty Then
                                grdResult.Rows(i).Cells(6).Style.BackColor = Color.Yellow
                            End If
                        Case "2"
                            If Not grdResult.Rows(i).Cells(6).Value = String.Empty Then
                                grdResult.Rows(i).Cells(6).Style.BackColor = Color.LightGreen
                            End If
                        Case Else
                            If Not grdResult.Rows(i).Cells(6).Value = String.Empty Then
                                grdResult.Rows(i).Cells(6).Style.BackColor = Color.White
                            End If
                    End Select
                Next

                ' Applied once more after the scan: one combo row is enough to show column 7, and
                ' with none it stays hidden.
                If visibleComboBox = True Then
                    grdResult.Columns(7).Visible = True
                    lblTransHelp.Visible = True

                    If grdResult.Columns(8).Visible = True And grdResult.Columns(7).Visible = True Then
                        lblTransHelp.Location = New Point(526, 211)
                    Else
                        lblTransHelp.Location = New Point(625, 211)
                    End If
                Else
                    grdResult.Columns(7).Visible = False
                    lblTransHelp.Visible = False
                End If

                ' Must run after the visibility choices above, because the width of column 3
                ' depends on them.
                AllignData()
                Dim intCount As Integer = grdResult.Rows.Count
            Else
                grdResult.DataSource = Nothing
            End If
            ' Column 8 follows chkProcessByTRC. The label position and AllignData are run again
            ' because changing this column changes both.
            If chkProcessByTRC.Checked = True Then

                grdResult.Columns(8).Visible = True
            Else
                grdResult.Columns(8).Visible = False
            End If
            If grdResult.Columns(8).Visible = True And grdResult.Columns(7).Visible = True Then
                lblTransHelp.Location = New Point(526, 211)
            Else
                lblTransHelp.Location = New Point(625, 211)
            End If
            AllignData()
            Update()
            Application.DoEvents()
        End If
        ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Processing the Invoices - End")
    End Sub

    ''' <summary>
    ''' Sets fixed alignment and widths for columns 0 to 11, so the grid must have at least 12
    ''' columns. Column 3 absorbs the width left over by the optional columns 7 and 8.
    ''' </summary>
    Private Sub AllignData()
        grdResult.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(0).Width = 36

        grdResult.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(1).Width = 45
        grdResult.Columns(1).CellTemplate.Style.ForeColor = Color.Aqua

        grdResult.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(2).Width = 55
        grdResult.Columns(2).DefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Underline, GraphicsUnit.Pixel)
        grdResult.Columns(2).DefaultCellStyle.ForeColor = Color.Blue

        grdResult.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' Column 3 width: with neither column showing it is 305, with only 7 it is 295, with only
        ' 8 it is 240, and with both it is 150.
        If grdResult.Columns(8).Visible = False And grdResult.Columns(7).Visible = False Then
            grdResult.Columns(3).Width = 305
        ElseIf grdResult.Columns(8).Visible = False Then
            grdResult.Columns(3).Width = 295
        ElseIf grdResult.Columns(7).Visible = False Then

            grdResult.Columns(3).Width = 240

        ElseIf grdResult.Columns(8).Visible = True And grdResult.Columns(7).Visible = True Then
            grdResult.Columns(3).Width = 150
        Else
            grdResult.Columns(3).Width = 240
        End If

        grdResult.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(4).Width = 70

        grdResult.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        grdResult.Columns(5).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        grdResult.Columns(5).Width = 69

        grdResult.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(6).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(6).Width = 66

        grdResult.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(7).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(7).Width = 70

        grdResult.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(8).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(8).Width = 94
        grdResult.Columns(8).DefaultCellStyle.Font = New Font("Arial", 8.25, FontStyle.Underline, GraphicsUnit.Pixel)
        grdResult.Columns(8).DefaultCellStyle.ForeColor = Color.Blue

        grdResult.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(9).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(9).Width = 94

        grdResult.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(10).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(10).Width = 109
        grdResult.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(11).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdResult.Columns(11).Width = 109


    End Sub


#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Returns True without reading anything when chkReallAll is unticked or invoiceRet is Nothing;
    ''' in those cases PaymentMethod is left as it came in. Otherwise it looks up the customer's
    ''' preferred payment method and maps it through GetPaymentMethodNew. It then normalises the
    ''' result and accepts only the card and e-check names in Enumerations.CreditCardTypes. On
    ''' rejection PaymentMethod is cleared.
    ''' </summary>
    Private Function ValidateRecurringInvoices(ByVal invoiceRet As QBFC8.IInvoiceRet, ByVal customFieldName As String, ByRef PaymentMethod As String) As Boolean
        If Me.chkReallAll.Checked = True Then
            Dim newPayMethod As String = "2"
            Dim value As String = String.Empty

            If invoiceRet IsNot Nothing Then
                objQBFunctions = New QBLayer.QBFunctions
                objQBFunctionsPayment = New QBLayer.QBFunctionsPaymentMethod
                Dim customer = invoiceRet.CustomerRef.FullName.GetValue()
                Dim trc As KeyValuePair(Of String, String)
                ' Both lookups go through caches: the preferred method is keyed by customer, and
                ' the mapped name is keyed by the raw method name.
                trc = GetItemFromCollection(vPreferredPaymentMethodCollection, customer)
                If Not trc.Equals(New KeyValuePair(Of String, String)()) Then
                    PaymentMethod = trc.Value
                Else
                    PaymentMethod = objQBFunctions.GetPreferredPaymentMethod(customer)
                    AddItemToCollection(vPreferredPaymentMethodCollection, customer, PaymentMethod)
                End If

                value = PaymentMethod

                ' An empty preferred method skips the mapping, and the empty-method test at the
                ' end then returns False.
                If PaymentMethod.Trim <> String.Empty Then
                    Dim trc1 As KeyValuePair(Of String, String)
                    trc1 = GetItemFromCollection(vNewPaymentMethodCollection, PaymentMethod)
                    If Not trc1.Equals(New KeyValuePair(Of String, String)()) Then
                        PaymentMethod = trc1.Value
                    Else
                        PaymentMethod = objQBFunctionsPayment.GetPaymentMethodNew(PaymentMethod)
                        ' value still holds the raw name here, so it is the same key that was
                        ' looked up just above.
                        AddItemToCollection(vNewPaymentMethodCollection, value, PaymentMethod)
                    End If
                    ' A raw "check" that maps to "echeck" is forced back to "Check". Normalised to
                    ' "CHECK", it matches no enumeration name, so the invoice is rejected instead
                    ' of passing as ECHECK.
                    If value.ToLower = "check" And PaymentMethod.ToLower() = "echeck" Then
                        PaymentMethod = "Check"
                    End If

                    If Not PaymentMethod Is Nothing Then
                        ' Removing spaces and hyphens and upper-casing lets spelling variants
                        ' match the enumeration member names. For example, "e-Check" becomes
                        ' "ECHECK" and is accepted.
                        PaymentMethod = PaymentMethod.Replace(" ", String.Empty)
                        PaymentMethod = PaymentMethod.Replace("-", String.Empty)
                        PaymentMethod = PaymentMethod.ToUpper()
                        If PaymentMethod = Enumerations.CreditCardTypes.VISA.ToString().ToUpper() Then
                            newPayMethod = "1"
                            PaymentMethod = Enumerations.CreditCardTypes.VISA.ToString.ToUpper()
                        ElseIf PaymentMethod = Enumerations.CreditCardTypes.DISCOVER.ToString.ToUpper Then
                            newPayMethod = "1"
                            PaymentMethod = Enumerations.CreditCardTypes.DISCOVER.ToString.ToUpper()
                        ElseIf PaymentMethod = Enumerations.CreditCardTypes.MASTERCARD.ToString.ToUpper() Then
                            newPayMethod = "1"
                            PaymentMethod = Enumerations.CreditCardTypes.MASTERCARD.ToString().ToUpper()
                        ElseIf PaymentMethod = Enumerations.CreditCardTypes.AMERICANEXPRESS.ToString.ToUpper() Then
                            newPayMethod = "1"
                            PaymentMethod = Enumerations.CreditCardTypes.AMERICANEXPRESS.ToString.ToUpper()
                        ElseIf PaymentMethod = Enumerations.CreditCardTypes.DebitcardJCBCardBlanche.ToString().ToUpper Then
                            newPayMethod = "1"
                            PaymentMethod = Enumerations.CreditCardTypes.DebitcardJCBCardBlanche.ToString.ToUpper()
                        ElseIf PaymentMethod = Enumerations.CreditCardTypes.ECHECK.ToString.ToUpper() Then
                            newPayMethod = "1"
                            PaymentMethod = Enumerations.CreditCardTypes.ECHECK.ToString.ToUpper()
                        Else
                            newPayMethod = "2"
                            PaymentMethod = String.Empty
                        End If
                    End If
                End If

                ' Reached after normalisation: an empty method, or one that matched nothing and
                ' left newPayMethod at "2", is rejected.
                If PaymentMethod.Trim = String.Empty Or newPayMethod.Trim = "2" Then
                    Return False
                End If

                Return True
            End If
        End If

        Return True
    End Function
#End Region


End Class
