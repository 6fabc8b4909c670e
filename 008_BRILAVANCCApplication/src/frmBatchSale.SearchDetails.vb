' Runs the batch-sale search on this form: it checks the date and reference-number filters, loads
' invoices or sales receipts into the results grid, reports progress and the outcome on the status
' line, and sizes a grid column to suit the columns that are shown. After a successful search it
' loads the chosen customer's stored card tokens through FetchCardDataTokenDefault.
' CheckIfTRCAvailable reads that same shared token table and keeps a per-customer dictionary cache
' to decide whether a default token matches one on file. InsertDefaultPayguardtoDB picks one token
' value from a token table row and sends it to the service manager, and smaller routines supply
' transaction-type choices and show or hide the help panel.
Imports BRILAVAN.CommonClasses

Partial Public Class frmBatchSale
    Inherits System.Windows.Forms.Form

#Region "Private Class for creating the objects "

    Private Class SelectedCustomerInvoiceClass
        ''' <summary>
        ''' Holds the list view row shown for one selected invoice.
        ''' </summary>
        Public invliceListItem As System.Windows.Forms.ListViewItem
    End Class

    Private Class SelectedCustomerSalesReceiptClass
        Public salesReceiptListItem As System.Windows.Forms.ListViewItem
        ''' <summary>
        ''' Pairs the list view row with the QBFC sales-receipt record it was built from, so both
        ''' can be reached from one selection.
        ''' </summary>
        Public salesReceiptItem As Interop.QBFC8.ISalesReceiptRet
    End Class

    Private Class CustomerTRCDetail
        Public customerName As String
        Public TRC As String
    End Class

    ''' <summary>
    ''' Column indexes into grdResult; SearchInvoiceDetails reads PMTMETHOD and TOTVAL through them
    ''' to decide the width of column 3, which is TRANSDATE.
    ''' </summary>
    Private Enum BatchPrintFields
        APPNAME = 0
        AUTHCODE = 1
        REFNO = 2
        TRANSDATE = 3
        AMT = 4
        STATUS = 5
        CUSTDET = 6
        TOTVAL = 7
        PMTMETHOD = 8
    End Enum

    Private Delegate Sub CheckAndGetTRCForCustomerDelegate(ByRef customerTable As Hashtable, ByVal customerName As String)
    Private Delegate Sub ListItemAddDelegate(ByVal lstViewItem As System.Windows.Forms.ListViewItem, ByRef lstView As System.Windows.Forms.ListView, ByVal customerName As String, ByVal selectedPaymentMethod As String)
    Private Delegate Sub LoadCustomerValDelegate(ByVal _iCustomerRetList As Interop.QBFC8.ICustomerRetList)
    Private Delegate Sub SearchAndLoadInvoiceTransDelegate()
    Private Delegate Sub SearchAndLoadSalesReceiptTransDelegate()
    Private Delegate Sub SelectDeselectLVItemsDelegate(ByRef listView As System.Windows.Forms.ListView, ByVal isSelect As Boolean)
    Private Delegate Sub SetDefaultDelegate(ByVal isInvoiceOptionDisable As Boolean)

#End Region

#Region "Variables declarations"


#End Region

#Region "Form Events"

#Region "Button click events"

    Private Sub SearchInvoiceDetails()
        ''updated on 20110308

        Dim strError As String = System.String.Empty
        Dim Iserror As Boolean = False
        ' Unticks select-all so rows from the previous search are not carried into the new one as
        ' selected.
        chkSelectAll.Checked = False

        Try
            Dim customername As String

            ' An empty customer name means the search is not limited to one customer.
            If chkCustomerName.Checked = True Then
                customername = cmbCustomerJob.SelectedItem
            Else
                customername = String.Empty
            End If

            SetVisibilityToUCs(False, False, False, False)
            lnkSwipeCCReader.Text = SWIPECCDATA_IN
            lnkSwipeECheck.Text = SWIPEECHECK_IN
            ' Lets the form repaint the hidden controls and reset link texts before the long
            ' search blocks the UI thread.
            Application.DoEvents()

            Me.Cursor = Cursors.WaitCursor
            tpResults.Text = TABPAGE_HEADER_SEARCH_RESULTS
            btnCharge.Text = BTN_NAME_CHARGE

            ' Drops the previous results, so the sales-receipt count read after the search
            ' reflects only this run.
            invoiceList = Nothing
            salesReceiptList = Nothing
            distinctCustomerList = Nothing

            updateStatus(SEARCHING_PROCESS_GOING, Color.Green, True)

            obj.btnCharge.Enabled = False

            Application.DoEvents()
            updateStatus("Searching and Loading transactions....", Color.Green, True)

            If (chkDateRange.Checked) Then

                ' A From date later than the To date throws, and the Catch below turns the message
                ' into a red status line.
                If Date.Compare(dtpFromDate.Value.Date, dtpToDate.Value.Date) > 0 Then
                    Throw New Exception(CHECK_DATE_RANGE)
                End If
            End If

            updateStatus("Searching and Loading transactions......", Color.Green, True)

            Dim frNumber As String, toNumber As String
            If chkNumberRange.Checked Then
                frNumber = txtFromNumber.Text
                toNumber = txtToNumber.Text

                ' CType throws on text that is not a whole number, and that conversion error is
                ' also shown in red through the general Catch. For example, From 50 and To 20
                ' raises CHECK_REFNO_RANGE.
                If (CType(frNumber, Integer) > CType(toNumber, Integer)) Then
                    Throw New Exception(CHECK_REFNO_RANGE)
                End If
            End If

            updateStatus("Searching and Loading transactions......", Color.Green, True)
            Dim iFlagAddRequest As Integer = 0

            If (rbInvoice.Checked) Then

                SearchAndLoadInvoiceTrans(customername, chkReallAll.Checked)

                ' For invoices the count comes from the grid rows, while for sales receipts it
                ' comes from salesReceiptList.
                If (grdResult.RowCount > 0) Then
                    iFlagAddRequest = grdResult.RowCount
                Else
                    iFlagAddRequest = 0
                End If

            ElseIf (rbSalesReceipt.Checked) Then

                SearchAndLoadSalesReceiptTrans(customername, chkReallAll.Checked)

                If (Not salesReceiptList Is Nothing) Then
                    iFlagAddRequest = salesReceiptList.Count()
                Else
                    iFlagAddRequest = 0
                End If

            End If

            If iFlagAddRequest > 0 Then
                strError = "Searching process completed." & vbCrLf
            Else
                ' A count of zero is treated as an error, so the no-match message is shown in red
                ' and the token fetch below is skipped.
                Throw New Exception(NO_MATCHING_TRANSACTION_FOUND)
            End If

            ' Bind Card data Token Values
            FetchCardDataTokenDefault(customername)

            grdResult.Update()
            Application.DoEvents()

            'Dynamic Colum Width change
            If grdResult.Columns(BatchPrintFields.PMTMETHOD).Visible = False And grdResult.Columns(BatchPrintFields.TOTVAL).Visible = False Then
                ' The width is picked from which of the two optional columns are shown: 305 when
                ' both are hidden, 235 when only payment method is hidden, 240 when only total is
                ' hidden, and 140 when both are shown.
                grdResult.Columns(3).Width = 305
            ElseIf grdResult.Columns(BatchPrintFields.PMTMETHOD).Visible = False Then
                grdResult.Columns(3).Width = 235
            ElseIf grdResult.Columns(BatchPrintFields.TOTVAL).Visible = False Then
                grdResult.Columns(3).Width = 240
            ElseIf grdResult.Columns(BatchPrintFields.PMTMETHOD).Visible = True And grdResult.Columns(BatchPrintFields.TOTVAL).Visible = True Then
                grdResult.Columns(3).Width = 140
            Else
                grdResult.Columns(3).Width = 240
            End If

        Catch COMExp As Runtime.InteropServices.COMException
            ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.EXCEPTION_LOG, COMExp.Message + COMExp.StackTrace)
            strError = ERROR_CODE & COMExp.ErrorCode & vbCrLf & COMExp.Message()
            Iserror = True

        Catch ex As Exception
            ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.EXCEPTION_LOG, ex.Message + ex.StackTrace)
            strError = ex.Message()
            Iserror = True

        Finally
            ' Runs on success and on failure alike, so the cursor, progress bar and Charge button
            ' are always restored, even after an exception.
            Me.Cursor = Cursors.Default
            If Iserror Then
                updateStatus(strError, Color.Red, True)
            Else
                updateStatus(strError, Color.Green, True)
            End If

            pbSearchTransactions.Visible = False
            pbSearchTransactions.Value = 0 'Setting the progress value to Zero

            btnCharge.Enabled = True
            Iserror = False
        End Try

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        ' Disables the button for the whole search, because the DoEvents calls inside it would
        ' otherwise let a second click start a nested search.
        btnSearch.Enabled = False
        SearchInvoiceDetails()
        btnSearch.Enabled = True

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        btnRefresh.Enabled = False
        SearchInvoiceDetails()
        btnRefresh.Enabled = True

    End Sub


    ' Method to bind Transaction type values to the drop down list for stage two
    Private Function BindTransactionDropDown(param As String) As DataTable

        Try

            Dim dt As DataTable = New DataTable
            dt.Columns.Add("ID")
            dt.Columns.Add("TransactionType")
            ' A caller passing "Grid" gets only the nine codes; any other value also gets a
            ' "--Select--" row with ID 0 at the top. All IDs are stored as strings.
            If Not (param = "Grid") Then
                dt.Rows.Add("0", "--Select--")
            End If

            dt.Rows.Add("1", "ARC")

            dt.Rows.Add("2", "BOC")

            dt.Rows.Add("3", "CCD")

            dt.Rows.Add("4", "POP")

            dt.Rows.Add("5", "PPD")

            dt.Rows.Add("6", "RCK")

            dt.Rows.Add("7", "TEL")

            dt.Rows.Add("8", "WEB")

            dt.Rows.Add("9", "ICL")

            Return dt

        Catch ex As Exception
            ' On any failure the caller receives Nothing instead of a table.
            Return Nothing

        End Try

    End Function

    Private Sub lblTransHelp_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles lblTransHelp.MouseEnter
        pnlTransactionTypesHelp.Visible = True
        ' Giving the panel focus brings it forward as soon as the pointer enters the help label.
        pnlTransactionTypesHelp.Focus()
    End Sub

    ''' <summary>
    ''' Closes the help panel from the top link's mouse click; the handler below closes it from the
    ''' other link's LinkClicked event.
    ''' </summary>
    Private Sub lnkCloseHelp_LinkClicked_1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lnkCloseHelpTop.MouseClick
        pnlTransactionTypesHelp.Visible = False
    End Sub

    Private Sub lnkCloseHelp_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCloseHelp.LinkClicked
        pnlTransactionTypesHelp.Visible = False
    End Sub

#End Region

#Region "Methods"

    Private Function InsertDefaultPayguardtoDB(dtPayGaurd As DataTable, Customername As String) As String
        Dim ValETRC As String = String.Empty
        Dim intrcdate As String
        Dim createddate As String
        Dim _VALTRCETRC As String = string.empty
        Dim _TRC_PROMO As String

        If dtPayGaurd IsNot Nothing Then
            If dtPayGaurd.Rows.Count > 0 Then

                ' Only row 0 is read, and the first and last columns are skipped; for example,
                ' with 6 columns the loop visits indexes 1 to 4.
                For iColIndex As Integer = 1 To dtPayGaurd.Columns.Count - 2 Step +1
                    If (Not String.IsNullOrEmpty(dtPayGaurd.Rows(0)(iColIndex).ToString())) Then
                        If (Not String.IsNullOrEmpty(dtPayGaurd.Rows(0)(iColIndex).ToString())) Then
                            ' A value of three space-separated parts is used only when its
                            ' characters 3 to 4 sort above the last two digits of the current
                            ' year, compared as text. If the year ends in 24, for instance, 27
                            ' passes and 19 does not. Only the first such value is kept.
                            If (dtPayGaurd.Rows(0)(iColIndex).ToString().Split(" ").Length = 3) Then
                                ValETRC = ValidationProcess.GetParsedTRCValue(dtPayGaurd.Rows(0)(iColIndex).ToString(), paymentComponent.GatewayName, 0)
                                If (ValETRC IsNot Nothing) Then
                                    intrcdate = ValETRC.Substring(0, 1).ToString() + ValETRC.Substring(2, 1).ToString()
                                    createddate = ValETRC.Substring(3, 2).ToString()
                                    If createddate > Date.Now.Year.ToString().Substring(2, 2) Then
                                        If (String.IsNullOrEmpty(_VALTRCETRC)) Then
                                            _TRC_PROMO = ValidationProcess.GetParsedTRCValue(dtPayGaurd.Rows(0)(iColIndex).ToString(), paymentComponent.GatewayName, 2)
                                            _VALTRCETRC = dtPayGaurd.Rows(0)(iColIndex).ToString()
                                        End If
                                    End If
                                End If
                            Else
                                ' A two-part value that parses replaces any value chosen before
                                ' it, so the last one in column order wins over earlier two-part
                                ' or three-part picks.
                                If (dtPayGaurd.Rows(0)(iColIndex).ToString().Split(" ").Length = 2) Then
                                    ValETRC = ValidationProcess.GetParsedTRCValue(dtPayGaurd.Rows(0)(iColIndex).ToString(), paymentComponent.GatewayName, 0)
                                    If (ValETRC IsNot Nothing) Then
                                        _TRC_PROMO = ValidationProcess.GetParsedTRCValue(dtPayGaurd.Rows(0)(iColIndex).ToString(), paymentComponent.GatewayName, 2)
                                        _VALTRCETRC = dtPayGaurd.Rows(0)(iColIndex).ToString()
                                    End If

                                End If
                            End If

                        End If
                    End If
                Next
            End If
        End If

        ' Nothing is sent unless a parsed value was obtained. UpdateTRC and UpdateTRCETRC are both
        ' called, and the label passed is "ETRC" when the parsed value contains E and "TRC"
        ' otherwise.
        If (Not String.IsNullOrEmpty(_TRC_PROMO)) Then
            If (_TRC_PROMO.Contains("E")) Then
                Dim updateCardsToProcess As String = service_mgr.UpdateTRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), Customername, _VALTRCETRC)
                Dim updateCardsToProcess1 As String = service_mgr.UpdateTRCETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), Customername, _VALTRCETRC, "ETRC")
            Else
                Dim updateCardsToProcess As String = service_mgr.UpdateTRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), Customername, _VALTRCETRC)
                Dim updateCardsToProcess1 As String = service_mgr.UpdateTRCETRC(paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), Customername, _VALTRCETRC, "TRC")
            End If
        End If
        ' Returns the raw cell text that was chosen, or an empty string when no column qualified.
        Return _VALTRCETRC

    End Function

#End Region

#End Region

#Region "Checking Available TRC for a customer"

    ''' <summary>
    ''' Returns a default pair, with Nothing as both key and value, when the key is absent or the
    ''' lookup throws. A null dictionary, for example, is logged here rather than raised. Callers
    ''' detect a miss by comparing against New KeyValuePair.
    ''' </summary>
    Private Function GetItemFromCollection(pDictionary As Dictionary(Of String, String), pKeyName As String) As KeyValuePair(Of String, String)

        Dim returnedItem As KeyValuePair(Of String, String)
        returnedItem = New KeyValuePair(Of String, String)

        Try
            If (pDictionary.ContainsKey(pKeyName)) Then
                returnedItem = pDictionary.FirstOrDefault(Function(item) item.Key = pKeyName)
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.EXCEPTION_LOG, ex.Message + ex.StackTrace)
        End Try

        Return returnedItem
    End Function

    ''' <summary>
    ''' Keeps the first value stored for a key: a duplicate key is left unchanged and gives False. A
    ''' null key or dictionary is logged and also gives False.
    ''' </summary>
    Private Function AddItemToCollection(pDictionary As Dictionary(Of String, String), pKeyName As String, pValue As String) As Boolean
        Dim isAdded As Boolean

        isAdded = False

        Try
            If Not (pDictionary.ContainsKey(pKeyName)) Then
                pDictionary.Add(pKeyName, pValue)
                isAdded = True
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.EXCEPTION_LOG, ex.Message + ex.StackTrace)
        End Try

        Return isAdded

    End Function

    ''' <summary>
    ''' Answers from the per-customer cache when it can. Otherwise it compares pDefaultTRC with each
    ''' stored token of that customer and caches the outcome, so later calls for the same name skip
    ''' the fetch even if the tokens change.
    ''' </summary>
    Private Function CheckIfTRCAvailable(pCustomerName As String, pIsCreditCard As Boolean, pIsECheck As Boolean, pDefaultTRC As String) As Boolean

        Const ECHECK_INDEX_IN_CARDCOLUMN_ARRAY As Integer = 1
        Const CREDIT_CARD_INDEX_IN_CARDCOLUMN_ARRAY As Integer = 2

        Dim isTrcAvailable = False

        Try
            Dim i As Integer
            Dim cardcolval As String

            Dim returnedItem As KeyValuePair(Of String, String)

            returnedItem = GetItemFromCollection(vTRCAvailableCollection, pCustomerName)
            If (Not returnedItem.Equals(New KeyValuePair(Of String, String)())) Then
                ' The cached value is a string ("True" or "False") that is converted back to
                ' Boolean here.
                isTrcAvailable = returnedItem.Value
            Else
                ' The table is shared, so it is filled here with this customer's tokens even when
                ' an earlier search left another customer's loaded.
                FetchCardDataTokenDefault(pCustomerName)

                If (dtcarddatatokendefault IsNot Nothing AndAlso dtcarddatatokendefault.Rows.Count > 0) Then
                    ' As in InsertDefaultPayguardtoDB, only row 0 is read, and the first and last
                    ' columns are skipped.
                    For i = 1 To dtcarddatatokendefault.Columns.Count() - 2 Step +1
                        'getting all the values from the card col val
                        If (dtcarddatatokendefault.Rows(0)(i).ToString() Is String.Empty) Then

                        Else
                            cardcolval = dtcarddatatokendefault.Rows(0)(i).ToString()

                            ' Values of three or more parts are matched on part 2 only for credit
                            ' cards, while shorter ones are matched on part 1 only for eChecks.
                            ' For example, a stored "a b c" and a default "x y c" match for a card
                            ' because part 2 is "c" in both.
                            If (cardcolval.Split(" ").Length > 2) Then
                                If (pIsCreditCard) Then
                                    If (pDefaultTRC.Split(" ").Length > 2) Then
                                        If (cardcolval.Split(" ")(CREDIT_CARD_INDEX_IN_CARDCOLUMN_ARRAY) = pDefaultTRC.Split(" ")(CREDIT_CARD_INDEX_IN_CARDCOLUMN_ARRAY)) Then
                                            isTrcAvailable = True
                                        End If
                                    End If
                                End If
                            Else
                                If (pIsECheck) Then
                                    If (pDefaultTRC.Split(" ").Length > 1) Then
                                        If (cardcolval.Split(" ")(ECHECK_INDEX_IN_CARDCOLUMN_ARRAY) = pDefaultTRC.Split(" ")(ECHECK_INDEX_IN_CARDCOLUMN_ARRAY)) Then
                                            isTrcAvailable = True
                                        End If
                                    End If
                                End If
                            End If
                        End If

                    Next
                End If

                ' Clears the shared table so a later caller does not reuse this customer's tokens.
                dtcarddatatokendefault = Nothing
                AddItemToCollection(vTRCAvailableCollection, pCustomerName, isTrcAvailable)
            End If
            Return isTrcAvailable
        Catch ex As Exception
            ' Any exception, including indexing part 1 of a one-word token, is logged. The
            ' function then ends without a Return, so it gives False and nothing is cached for the
            ' customer.
            ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.EXCEPTION_LOG, ex.Message + ex.StackTrace)
        End Try

    End Function

#End Region

End Class
