' Downloads approved charge invoices from an online charging web service, pairs each one with a
' QuickBooks invoice read through QBFC, and posts the payments back to QuickBooks. A download
' fills two lists. Rows whose QuickBooks invoice, found by ref number, has a balance equal to the
' downloaded amount go to lvMatchedInvoices; the rest go to lvManualMatchInvoices, where
' activating a row opens the embedded open-invoice popup so the user can pair it by equal amount.
' Both lists use fixed subitem positions (QuickBooks fields at 1 to 5, downloaded fields at 7 to
' 13, status at 14), and MatchAmount, RevokeLvITem and the two post handlers read them by index.
' Posting creates a received payment, marks the online record as posted, writes invoice history,
' then removes the rows that succeeded; delete sends the checked invoices to the web service and
' runs the download again. One form instance is kept in the shared obj field, and the close
' handler clears it.
#Region "Imports"
Option Explicit On
Imports System.Windows.Forms
Imports Interop.QBFC8
Imports vb = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports BRILAVAN.CommonClasses
Imports System.Data.SqlClient
Imports System.Data.Common
#End Region


Public Class frmDownloadInvoices

#Region "Objects Declaration"

    ''' <summary>
    ''' Holds the single form that GetInstance1 and GetInstance2 hand out. The close handler sets it
    ''' back to Nothing when the user confirms, so the next GetInstance call builds a new form.
    ''' </summary>
    Public Shared obj As frmDownloadInvoices
    ''' <summary>
    ''' Source of every QuickBooks read and write here: company name, open invoices, invoice
    ''' lookups, payments and history. When it is Nothing, GetCompany returns empty, so both
    ''' download handlers stop at the company check and the post handlers skip their posting loop.
    ''' </summary>
    Private erpDataManager As ERPDataManager
    ''' <summary>
    ''' Created only in the two-argument constructor and called only by the download-all handler;
    ''' btnDownload_Click goes through CallBack.service_manager instead.
    ''' </summary>
    Private emailDownloadService As CommonClasses.fisoftonlinepayment.ChargingService
    ''' <summary>
    ''' Result of the last GetCompany call. Both download handlers refresh it first and put it into
    ''' the no-invoices status text.
    ''' </summary>
    Private CompName As String = String.Empty
    ''' <summary>
    ''' Shared across instances: the last downloaded data set and its first table. Each download
    ''' sets both to Nothing before it starts, so an empty or failed download cannot hand rows from
    ''' an earlier run to the loops below.
    ''' </summary>
    Private Shared DownloadedInvoicesDateset As DataSet
    Private Shared DownloadedInvoicesDataTable As DataTable
    Private Shared QBEmailInvoices As IInvoiceRetList

#End Region
#Region "Constants Declaration"

    Private Const CLOSE_CONFIRMATION As String = "Are you sure you want to close?"
    ''' <summary>
    ''' Popup status template. lvManualMatchInvoices_ItemActivate replaces &lt;A&gt; with the
    ''' downloaded ref number and &lt;B&gt; with the charge amount in N2 format.
    ''' </summary>
    Private Const INVOICE_DETAIL As String = "Choose Matched Invoice from QuickBooks Open Invoices for Email Invoice No:<A> with Total Amount <B>"

#End Region

#Region "Variable Declaration"


    Dim authcode As String
    ''' <summary>
    ''' Created anew on each press of delete and used only by btnDelete_Click for the lookups and
    ''' the delete call.
    ''' </summary>
    Dim _servicemanger As Servicemanager
#End Region

#Region "Functions and Methods"

#Region "New Instance Creation"
    ''' <summary>
    ''' Builds the form without an ERP manager, popup event wiring or download service. A form made
    ''' this way gets an empty company from GetCompany, so each download stops at the company check.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call MakeFormActivate()
    End Sub


    ''' <summary>
    ''' Keeps erpDataMgr for all QuickBooks work. The embedded popup's OK button and item activation
    ''' are routed to MatchAmount, and its Cancel and Close buttons to btnPopupCancel_Click. These
    ''' handlers are attached only in this constructor.
    ''' </summary>
    Public Sub New(ByVal erpDataMgr As ERPDataManager, ByVal servicemgr As Servicemanager)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        erpDataManager = erpDataMgr
        If (emailDownloadService Is Nothing) Then

            emailDownloadService = New CommonClasses.fisoftonlinepayment.ChargingService()
        End If

        AddHandler Qbopeninvoices1.btnOk.Click, AddressOf btnOk_Click
        AddHandler Qbopeninvoices1.lvQBOpenInvoices.ItemActivate, AddressOf lvQBOpenInvoices_ItemActivate
        AddHandler Qbopeninvoices1.btnCancel.Click, AddressOf btnPopupCancel_Click
        AddHandler Qbopeninvoices1.btnClose.Click, AddressOf btnPopupCancel_Click
        Call MakeFormActivate()
    End Sub

    ''' <summary>
    ''' Returns nothing; callers read the shared obj afterwards. An existing form is reused as is,
    ''' including one built by the other overload.
    ''' </summary>
    Public Shared Sub GetInstance1()

        If obj Is Nothing Then

            obj = New frmDownloadInvoices()

        Else

            obj = obj

        End If

    End Sub

    ''' <summary>
    ''' Follows the same reuse rule as GetInstance1, so erpDataMgr and servicemgr take effect only
    ''' when no form exists yet. A later call with another manager keeps the form and the manager
    ''' already in place.
    ''' </summary>
    Public Shared Sub GetInstance2(ByVal erpDataMgr As ERPDataManager, ByVal servicemgr As Servicemanager)

        If obj Is Nothing Then

            obj = New frmDownloadInvoices(erpDataMgr, servicemgr)

        Else

            obj = obj

        End If

    End Sub
#End Region

    ''' <summary>
    ''' Raises the form and sets TopMost so it stays above other windows, including the one that
    ''' opened it.
    ''' </summary>
    Private Sub MakeFormActivate()
        Me.Activate()
        Me.Focus()
        Me.TopMost = True
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Returns String.Empty both when no ERP manager is set and when the lookup throws (the
    ''' exception is logged), so callers need only one empty test. It also stores the result in
    ''' CompName.
    ''' </summary>
    Private Function GetCompany() As String
        Try

            If (erpDataManager IsNot Nothing) Then

                CompName = erpDataManager.GetCurrentCompany()

            Else
                CompName = String.Empty

            End If
            Return CompName
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Single status entry point for the long handlers, which all run on the UI thread. Me.Update
    ''' repaints at once, so the label and bar change before the next blocking call. Tab index 1
    ''' writes the manual tab's label; any other index, including the default 0, writes the
    ''' automatic one. A progressBarValue outside the bar's Minimum to Maximum makes the Value
    ''' setter throw. That exception is logged, and the visibility and repaint lines after it are
    ''' skipped.
    ''' </summary>
    Public Sub UpdateStatus(ByVal statusMsg As String, ByVal isStatusVisible As Boolean, ByVal progressBarValue As Integer, ByVal isProgressVisible As Boolean, Optional ByVal selectedTabIndex As Integer = 0)
        Try


            If (selectedTabIndex = 1) Then ' manual
                lblStatusManual.Text = statusMsg
                lblStatusManual.Visible = isStatusVisible
            Else ' auto or 0 tab
                lblStatusAutomatic.Text = statusMsg
                lblStatusAutomatic.Visible = isStatusVisible
            End If

            pbDownloadMatchTransactions.Value = progressBarValue
            pbDownloadMatchTransactions.Visible = isProgressVisible
            Me.Update()
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
        End Try
    End Sub

#Region "btnDownload_Click"

    ''' <summary>
    ''' Downloads the approved invoices through CallBack.service_manager and sorts them. A row whose
    ''' ref number (column 1) finds a QuickBooks invoice with a BalanceRemaining exactly equal to
    ''' its column 4 amount goes to lvMatchedInvoices. Every other row goes to lvManualMatchInvoices
    ''' with blank QuickBooks columns. The open invoices are loaded into the popup along the way,
    ''' ready for manual matching. btnDelete_Click also calls this handler to refresh both lists.
    ''' </summary>
    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Try
            DownloadedInvoicesDateset = Nothing
            DownloadedInvoicesDataTable = Nothing
            Dim lvitem As ListViewItem
            ' Both lists are cleared before the company check, so any early exit below leaves them
            ' empty.
            lvMatchedInvoices.Items.Clear()
            lvManualMatchInvoices.Items.Clear()
            Me.Update()

            UpdateStatus("Retrieving Company Name..", True, 5, True, Me.tcSearchResults.SelectedIndex)
            CompName = GetCompany()
            ' In VB, = treats Nothing as equal to String.Empty, so the first test alone already
            ' catches a Nothing company.
            If CompName = String.Empty Or CompName Is Nothing Then

                UpdateStatus("Company is not Exist.", True, 0, False, Me.tcSearchResults.SelectedIndex)
                Exit Sub
            End If
            UpdateStatus("Downloading Approved Invoices from BrilaVan Online Charging Website..", True, 15, True, Me.tcSearchResults.SelectedIndex)
            ' Without the shared service manager, the data set stays Nothing and the run ends on
            ' the no-invoices message below.
            If CallBack.service_manager IsNot Nothing Then

                DownloadedInvoicesDateset = CallBack.service_manager.Downlodinvoices(CallBack.companyid.ToString(), CallBack.databasename.ToString(), CompName)

            End If
            ' Three exits share one message: no data set, no table, or an empty first table. Only
            ' Tables(0) is ever read.
            If DownloadedInvoicesDateset IsNot Nothing Then

                If (DownloadedInvoicesDateset.Tables.Count > 0) Then

                    DownloadedInvoicesDataTable = DownloadedInvoicesDateset.Tables(0)

                    If (DownloadedInvoicesDataTable.Rows.Count <= 0) Then

                        UpdateStatus("No Invoices found in BrilaVan Email charging website for " + CompName, True, 0, False, Me.tcSearchResults.SelectedIndex)
                        Exit Sub

                    End If
                Else
                    UpdateStatus("No Invoices found in BrilaVan Email charging website for " + CompName, True, 0, False, Me.tcSearchResults.SelectedIndex)
                    Exit Sub
                End If

            Else
                UpdateStatus("No Invoices found in BrilaVan Email charging website for " + CompName, True, 0, False, Me.tcSearchResults.SelectedIndex)
                Exit Sub


            End If
            UpdateStatus("Retrieving open invoices from QB....", True, 10, True, Me.tcSearchResults.SelectedIndex)
            ' Loaded before matching so the popup already holds the open invoices when the user
            ' activates a manual row. A Nothing list leaves the popup with whatever it held from
            ' an earlier run.
            If erpDataManager IsNot Nothing Then
                Dim open_invoices As IInvoiceRetList = erpDataManager.GetOpenInvoices()
                If (open_invoices IsNot Nothing) Then

                    Call updateOpenInvoicesToPopupWindow(open_invoices)

                End If

            End If
            UpdateStatus("Matching the Invoices..", True, 0, True, Me.tcSearchResults.SelectedIndex)
            ' Step is an Integer, so 100 divided by the row count is rounded. 3 rows give a step
            ' of 33; 8 rows give 12.5, which rounds to the even 12; from 200 rows on the step
            ' rounds to 0. PerformStep never goes past the bar's Maximum.
            Dim noOfRows As Integer = DownloadedInvoicesDataTable.Rows.Count - 1
            pbDownloadMatchTransactions.Step = (100 / (noOfRows + 1))

            Dim qbIsoftInvoiceEmail As IInvoiceRet
            Dim invoiceRows() As DataRow
            ' New Boolean starts as False. The flag is reset at the bottom of every pass, so one
            ' row's match cannot carry over to the next.
            Dim isInvoiceExist As New Boolean
            For index As Integer = 0 To noOfRows

                pbDownloadMatchTransactions.PerformStep()
                Dim invoiceRefNo As String

                ' A null field arrives as DBNull and is treated as an empty ref no.
                If Not DownloadedInvoicesDataTable.Rows.Item(index).Item(1) Is Nothing AndAlso Not IsDBNull(DownloadedInvoicesDataTable.Rows.Item(index).Item(1)) Then

                    invoiceRefNo = CType(DownloadedInvoicesDataTable.Rows.Item(index).Item(1), String)
                Else
                    invoiceRefNo = String.Empty
                End If

                UpdateStatus("Matching the Invoice " + invoiceRefNo + "..", True, 0, True, Me.tcSearchResults.SelectedIndex)
                ' Unlike the open-invoice load above, this call has no Nothing test on
                ' erpDataManager, so a missing manager ends the whole run in the outer Catch. An
                ' empty ref number is passed as is.
                qbIsoftInvoiceEmail = erpDataManager.GetEmailInvoiceForGivenRefNo(invoiceRefNo)

                If qbIsoftInvoiceEmail IsNot Nothing Then

                    Try

                        ' Compares the QuickBooks balance and column 4 as Doubles with exact
                        ' equality. Example: a balance of 125.50 and an amount of 125.5 match; a
                        ' partly paid balance of 100 does not. A DBNull or non-numeric amount
                        ' throws, is logged, and leaves the row unmatched.
                        If qbIsoftInvoiceEmail.BalanceRemaining.GetValue() = CType(DownloadedInvoicesDataTable.Rows.Item(index).Item(4), Double) Then

                            isInvoiceExist = True

                        End If

                    Catch ex As Exception

                        ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
                        isInvoiceExist = False
                    End Try

                End If

                ' Unmatched rows get 17 subitems: empty item text at 0, five blank QuickBooks
                ' columns at 1 to 5, a blank at 6, the downloaded fields at 7 to 13, a blank
                ' status at 14, the downloaded ref number at 15 and this row's index at 16.
                ' MatchAmount later fills 1 to 5, prefixes 16 and appends 17.
                If isInvoiceExist = False Then

                    Call pbDownloadMatchTransactions.PerformStep()
                    lvitem = New ListViewItem()

                    'Add QB Invoice to List view
                    Call AddQBInvoiceAttributes(Nothing, lvitem)
                    lvitem.SubItems.Add(String.Empty)

                    'fill values to Manual and auto mapped invoice list view
                    Call AddBrilaVanInvoiceAttributes(DownloadedInvoicesDataTable.Rows.Item(index), lvitem)
                    lvitem.SubItems.Add(String.Empty)

                    If Not DownloadedInvoicesDataTable.Rows.Item(index) Is Nothing Then

                        Try

                            ' Column 1 again, the downloaded ref number, stored as subitem 15.
                            ' btnPostManual_Click sends it to QuickBooks and to the online status
                            ' update, and lvManualMatchInvoices_ItemActivate shows it in the
                            ' popup.
                            lvitem.SubItems.Add(DownloadedInvoicesDataTable.Rows.Item(index).Item(1))
                        Catch ex As Exception
                            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
                        End Try

                    Else
                        lvitem.SubItems.Add(String.Empty)
                    End If
                    ' The row's position in the downloaded table, as text. MatchAmount marks a
                    ' paired row by prefixing it with M, and RevokeLvITem strips the M again.
                    lvitem.SubItems.Add(CType(index, String))
                    lvManualMatchInvoices.Items.Add(lvitem)
                    lvMatchedInvoices.Update()
                    Me.Update()

                    invoiceRefNo = String.Empty
                    invoiceRows = Nothing
                    qbIsoftInvoiceEmail = Nothing

                    ' Runs once per unmatched row, so during the loop the label shows the download
                    ' result. The status after the loop then replaces it with the matching result.
                    If (lvManualMatchInvoices.Items.Count > 0) Then

                        UpdateStatus("Downlaod Process Completed.", True, 0, False, Me.tcSearchResults.SelectedIndex)

                    Else

                        UpdateStatus("No invoices found in BrilaVan Email charging website.", True, 0, False, Me.tcSearchResults.SelectedIndex)

                    End If

                Else

                    ' Matched rows follow the unmatched layout up to subitem 13. After that, 14 is
                    ' a blank status, 15 the row index and 16 the invoice's A/R account name,
                    ' which is added only when QuickBooks returns one. btnPost_Click reads subitem
                    ' 16 as the account, so it relies on that name being present.
                    If (isInvoiceExist = True) Then

                        lvitem = New ListViewItem()
                        Call AddQBInvoiceAttributes(qbIsoftInvoiceEmail, lvitem)
                        lvitem.SubItems.Add(String.Empty)

                        Call AddBrilaVanInvoiceAttributes(DownloadedInvoicesDataTable.Rows.Item(index), lvitem)
                        lvitem.SubItems.Add(String.Empty)
                        lvitem.SubItems.Add(CType(index, String))
                        If qbIsoftInvoiceEmail IsNot Nothing Then

                            If qbIsoftInvoiceEmail.ARAccountRef IsNot Nothing Then

                                If qbIsoftInvoiceEmail.ARAccountRef.FullName IsNot Nothing Then

                                    lvitem.SubItems.Add(qbIsoftInvoiceEmail.ARAccountRef.FullName.GetValue)

                                End If
                            End If
                        End If

                        lvMatchedInvoices.Items.Add(lvitem)
                        lvMatchedInvoices.Update()
                        Me.Update()

                    End If

                End If

                ' Per-row values are reset so nothing from this row reaches the next lookup.
                invoiceRefNo = String.Empty
                isInvoiceExist = False
                invoiceRows = Nothing
                qbIsoftInvoiceEmail = Nothing

            Next
            ' The final status depends only on the matched list. A run in which every row went to
            ' the manual tab ends on the no-matching message even though that tab is filled.
            If (lvMatchedInvoices.Items.Count > 0) Then

                UpdateStatus("Matching Process Completed.", True, 0, False, Me.tcSearchResults.SelectedIndex)

            Else

                UpdateStatus("No matching invoices found", True, 0, False, Me.tcSearchResults.SelectedIndex)

            End If
        Catch ex As COMException
            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
            UpdateStatus(ex.Message, True, 0, False)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
            UpdateStatus(ex.Message, True, 0, False)
        End Try
    End Sub
#End Region


#Region "AddQBInvoiceAttributes"

    ''' <summary>
    ''' Appends exactly five subitems in a fixed order: TxnID, ref number, balance in N2, customer
    ''' full name and short date. When invoiceItem is Nothing it appends five blanks instead, so the
    ''' downloaded columns that follow always start at index 7. A missing field keeps its place with
    ''' a blank, or with 0.00 for a missing balance or date. An exception is logged and leaves the
    ''' item short.
    ''' </summary>
    Private Sub AddQBInvoiceAttributes(ByRef invoiceItem As IInvoiceRet, ByRef lvInvoice As ListViewItem)
        Try

            If (invoiceItem IsNot Nothing) Then

                If invoiceItem.TxnID IsNot Nothing Then
                    lvInvoice.SubItems.Add(invoiceItem.TxnID.GetValue)
                Else
                    lvInvoice.SubItems.Add(String.Empty)
                End If

                If (invoiceItem.RefNumber IsNot Nothing) Then

                    lvInvoice.SubItems.Add(invoiceItem.RefNumber.GetValue)
                Else
                    lvInvoice.SubItems.Add(String.Empty)
                End If

                If invoiceItem.BalanceRemaining IsNot Nothing Then

                    lvInvoice.SubItems.Add(invoiceItem.BalanceRemaining.GetValue.ToString("N2"))

                Else

                    lvInvoice.SubItems.Add("0.00")

                End If

                If invoiceItem.CustomerRef IsNot Nothing Then

                    If invoiceItem.CustomerRef.FullName IsNot Nothing Then

                        lvInvoice.SubItems.Add(invoiceItem.CustomerRef.FullName.GetValue)

                    Else
                        lvInvoice.SubItems.Add(String.Empty)
                    End If

                Else

                    lvInvoice.SubItems.Add(String.Empty)

                End If

                If invoiceItem.TxnDate IsNot Nothing Then

                    lvInvoice.SubItems.Add(invoiceItem.TxnDate.GetValue.ToShortDateString)

                Else

                    lvInvoice.SubItems.Add("0.00")

                End If

            Else

                lvInvoice.SubItems.Add(String.Empty)
                lvInvoice.SubItems.Add(String.Empty)
                lvInvoice.SubItems.Add(String.Empty)
                lvInvoice.SubItems.Add(String.Empty)
                lvInvoice.SubItems.Add(String.Empty)

            End If

        Catch ex As Exception

            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
        End Try


    End Sub

#End Region

#Region "AddBrilaVanInvoiceAttributes"

    ''' <summary>
    ''' This adds seven subitems, 7 to 13, when invoiceRow is given. A field that cannot convert to
    ''' text throws (DBNull shows blank); the Catch then leaves the item short, and later fixed indexes
    ''' point at other data.
    ''' </summary>
    Private Sub AddBrilaVanInvoiceAttributes(ByRef invoiceRow As DataRow, ByRef lvInvoice As ListViewItem)
        Try

            If (invoiceRow IsNot Nothing) Then

                ' Column 13 goes first, as subitem 7.
                If invoiceRow.Item(13) IsNot Nothing AndAlso Not IsDBNull(invoiceRow.Item(13)) Then

                    lvInvoice.SubItems.Add(invoiceRow.Item(13))

                Else
                    lvInvoice.SubItems.Add(String.Empty)

                End If
                ' Columns 2 and 3 become subitems 8 and 9. The post handlers pass subitem 9 to the
                ' invoice history as the card name.
                If invoiceRow.Item(2) IsNot Nothing AndAlso Not IsDBNull(invoiceRow.Item(2)) Then

                    lvInvoice.SubItems.Add(invoiceRow.Item(2))

                Else

                    lvInvoice.SubItems.Add(String.Empty)

                End If
                If invoiceRow.Item(3) IsNot Nothing AndAlso Not IsDBNull(invoiceRow.Item(3)) Then

                    lvInvoice.SubItems.Add(invoiceRow.Item(3))

                Else
                    lvInvoice.SubItems.Add(String.Empty)

                End If
                ' Column 4 is the charge amount, shown in the current culture's N2 format; for
                ' example 1234.5 shows as 1,234.50 with US settings. The manual-match and revoke
                ' code parse it back from subitem 10. A DBNull fails the conversion and shows
                ' 0.00.
                If invoiceRow.Item(4) IsNot Nothing Then
                    Try
                        lvInvoice.SubItems.Add(CType(invoiceRow.Item(4), Double).ToString("N2"))

                    Catch ex As Exception

                        lvInvoice.SubItems.Add("0.00")

                    End Try

                Else

                    lvInvoice.SubItems.Add("0.00")

                End If
                ' Subitem 11 takes column 7, or column 6 when column 7 is DBNull or empty
                ' (Convert.ToString turns DBNull into an empty string). The post handlers send
                ' subitem 11 as the payment gateway reference.
                If Not String.IsNullOrEmpty(Convert.ToString(invoiceRow.Item(7))) Then

                    lvInvoice.SubItems.Add(Convert.ToString(invoiceRow.Item(7)))

                Else

                    lvInvoice.SubItems.Add(Convert.ToString(invoiceRow.Item(6)))

                End If

                ' Column 9 becomes subitem 12 and column 8 becomes subitem 13. The post handlers
                ' read subitem 13 as the payment method.
                If invoiceRow.Item(9) IsNot Nothing AndAlso Not IsDBNull(invoiceRow.Item(9)) Then

                    lvInvoice.SubItems.Add(invoiceRow.Item(9))

                Else

                    lvInvoice.SubItems.Add(String.Empty)

                End If
                If invoiceRow.Item(8) IsNot Nothing AndAlso Not IsDBNull(invoiceRow.Item(8)) Then

                    lvInvoice.SubItems.Add(invoiceRow.Item(8))


                Else

                    lvInvoice.SubItems.Add(String.Empty)

                End If

            End If

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
        End Try
    End Sub

#End Region


#Region "lnkIntregratedPayroll_LinkClicked"

    ''' <summary>
    ''' Both link handlers open the same web address through ValidationProcess.ExeculteURL.
    ''' </summary>
    Private Sub lnkIntregratedPayroll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkIntregratedPayroll.LinkClicked
        ValidationProcess.ExeculteURL("http://www.brilaVan.com")
    End Sub
#End Region

#Region "lnkQBLiveTraining_LinkClicked"

    Private Sub lnkQBLiveTraining_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQBLiveTraining.LinkClicked
        ValidationProcess.ExeculteURL("http://www.brilaVan.com")
    End Sub
#End Region

#Region "Form_Closing"
    ''' <summary>
    ''' Every close asks first, including the one started by btnCancel_Click. Yes clears the shared
    ''' obj, so the next GetInstance call builds a new form, then disposes this one; No cancels the
    ''' close.
    ''' </summary>
    Private Sub frmDownloadInvoices_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case MessageBox.Show(CLOSE_CONFIRMATION, "BrilaVan Merchant Edition SP", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Case Windows.Forms.DialogResult.Yes
                obj = Nothing
                Me.Dispose()

            Case Windows.Forms.DialogResult.No
                e.Cancel = True
        End Select
    End Sub
#End Region

#Region "btnCancel_Click"

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region

#Region "chkSelectAll_CheckedChanged"

    ''' <summary>
    ''' Sets every matched row's Checked state to the box's state, so unchecking the box also clears
    ''' checks the user set one by one.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Dim itemCount As Integer = lvMatchedInvoices.Items.Count - 1
        For index As Integer = 0 To itemCount
            lvMatchedInvoices.Items(index).Checked = chkSelectAll.Checked
        Next

    End Sub

#End Region
#Region "chkSelectAllDownloadedInvoices_CheckedChanged"

    ''' <summary>
    ''' Does the same for the manual list.
    ''' </summary>
    Private Sub chkSelectAllDownloadedInvoices_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAllDownloadedInvoices.CheckedChanged
        Dim itemCount As Integer = lvManualMatchInvoices.Items.Count - 1
        For index As Integer = 0 To itemCount
            lvManualMatchInvoices.Items(index).Checked = chkSelectAllDownloadedInvoices.Checked
        Next

    End Sub

#End Region

#Region "btnPostCancel_Click"

    ''' <summary>
    ''' Shared by the popup's Cancel and Close buttons. It restores white on the manual row that
    ''' ItemActivate turned green, then hides the popup. RevokeLvITem already undid any earlier
    ''' match on that row when the popup opened, so cancelling leaves the row unmatched.
    ''' </summary>
    Private Sub btnPopupCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If lvManualMatchInvoices.SelectedIndices.Count > 0 Then

            lvManualMatchInvoices.Items(lvManualMatchInvoices.SelectedIndices(0)).BackColor = Color.White

        End If
        Qbopeninvoices1.Visible = False

    End Sub
#End Region

#Region "btnOk_Click"

    ''' <summary>
    ''' The popup's OK button and a double-click in its list both end in MatchAmount.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Call MatchAmount()

    End Sub
#End Region

#Region "MatchAmount"

    ''' <summary>
    ''' Pairs the popup's selected open invoice with the selected manual row, but only when the
    ''' popup row's balance (subitem 2, parsed from its N2 text) equals
    ''' Qbopeninvoices1.InvoiceAmount, the charge amount set on activation. Example: a charge of
    ''' 125.5 matches a balance shown as 125.50, while 125.49 gets the mismatch message and the
    ''' popup stays open. On a match, columns 1 to 5 are copied from the popup row, the row is
    ''' removed from the popup so no other charge can take it, and the popup closes.
    ''' </summary>
    Private Sub MatchAmount()

        If Qbopeninvoices1.lvQBOpenInvoices.SelectedIndices.Count <= 0 Then

            ValidationProcess.ShowInfoMsg("Please choose at least one item from the list.")

        Else

            Try

                Dim itemAL As ListViewItem = Nothing

                If Qbopeninvoices1.lvQBOpenInvoices.SelectedIndices.Count > 0 Then

                    Dim itemPOPUP As ListViewItem = Qbopeninvoices1.lvQBOpenInvoices.Items(Qbopeninvoices1.lvQBOpenInvoices.SelectedIndices(0))

                    If lvManualMatchInvoices.SelectedIndices.Count > 0 Then

                        itemAL = lvManualMatchInvoices.Items(lvManualMatchInvoices.SelectedIndices(0))

                    End If

                    itemPOPUP.BackColor = Color.LightGreen

                    Dim openInvoiceAmount As Double

                    Try
                        ' A blank or unparsable balance counts as 0, so it can only match a charge
                        ' of 0.
                        openInvoiceAmount = CType(itemPOPUP.SubItems(2).Text, Double)
                    Catch ex As Exception
                        openInvoiceAmount = 0

                    End Try

                    If openInvoiceAmount = Qbopeninvoices1.InvoiceAmount Then

                        ' With no manual row selected the amounts can still agree; the popup then
                        ' closes with nothing copied.
                        If itemAL IsNot Nothing Then

                            ' Assigns the popup's subitem objects rather than their text. The
                            ' popup row is removed just below, and RevokeLvITem later builds a
                            ' fresh popup row from the text.
                            itemAL.SubItems(1) = itemPOPUP.SubItems(0) 'invoice Txn number
                            itemAL.SubItems(2) = itemPOPUP.SubItems(1) 'invoice ref number
                            itemAL.SubItems(3) = itemPOPUP.SubItems(2) 'invoice amount
                            itemAL.SubItems(4) = itemPOPUP.SubItems(3) 'customer 
                            itemAL.SubItems(5) = itemPOPUP.SubItems(4) 'Tx date

                            ' The M prefix on the row index in subitem 16 marks the row as
                            ' matched; for example, index 3 becomes M3. RevokeLvITem checks for it
                            ' before returning the invoice to the popup.
                            itemAL.SubItems(16).Text = "M" + itemAL.SubItems(16).Text

                            ' This becomes subitem 17, the A/R account name that btnPostManual
                            ' passes on. Some popup rows have no subitem 5: those without an A/R
                            ' account. For them an empty account name is added.
                            itemAL.SubItems.Add(If(itemPOPUP.SubItems.Count > 5, itemPOPUP.SubItems(5).Text, String.Empty)) 'A/R account
                            Qbopeninvoices1.lvQBOpenInvoices.Items.Remove(itemPOPUP)

                            itemAL.BackColor = Color.White

                            lvManualMatchInvoices.Update()

                        End If

                        itemPOPUP.BackColor = Color.White
                        Qbopeninvoices1.Visible = False

                    Else

                        ' The popup stays visible so the user can choose another invoice, and the
                        ' manual row is left unchanged.
                        ValidationProcess.ShowInfoMsg("Mismatch amount, please try to match another.")
                        itemPOPUP.BackColor = Color.White
                        Exit Sub

                    End If

                End If

            Catch ex As Exception

                ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
            End Try

        End If

    End Sub
#End Region

#Region "lvQBOpenInvoices_ItemActivate"

    Private Sub lvQBOpenInvoices_ItemActivate(ByVal sender As Object, ByVal e As EventArgs)
        Call MatchAmount()
    End Sub
#End Region

#Region "btnPost_Click"

    ''' <summary>
    ''' Posts every checked row of the matched list to QuickBooks as a received payment. The checked
    ''' rows are copied to a list first, because a failure unchecks its row, which drops it from
    ''' CheckedItems and would shift indexes in a live loop. A failed row turns salmon with the
    ''' error in subitem 14. A successful row turns green, its online record is marked as posted and
    ''' invoice history is written. A final pass removes the green rows.
    ''' </summary>
    Private Sub btnPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostAutomatic.Click

        Try

            If (lvMatchedInvoices.CheckedItems.Count <= 0) Then

                UpdateStatus("Please check at least one invoice from the list.", True, 0, False, Me.tcSearchResults.SelectedIndex)
                Exit Sub

            End If


            UpdateStatus("Posting process started.", True, 2, True, Me.tcSearchResults.SelectedIndex)

            Dim postedCheckedItemCollection As New List(Of ListViewItem)
            Dim noOfRefCheckedItems As Integer = lvMatchedInvoices.CheckedItems.Count - 1

            UpdateStatus("Collecing checked invoices from the list.", True, 5, True, Me.tcSearchResults.SelectedIndex)

            For index As Integer = 0 To noOfRefCheckedItems
                postedCheckedItemCollection.Add(lvMatchedInvoices.CheckedItems(index))
            Next

            Dim lvIsoftInvoicePost As ListViewItem
            Dim invoiceTxnRefNo As String
            Dim customerName As String
            Dim paymentAmount As Double

            Dim paymentDueDate As String
            Dim paymentMethod As String
            Dim isReceivedPostedSuccessfully As Boolean
            Dim errorMessageOPQbot As String = String.Empty
            Dim paymentGatewayRefNo As String
            Dim authCode As String

            noOfRefCheckedItems = postedCheckedItemCollection.Count - 1

            Dim pmtTxnRefNo As String = String.Empty
            UpdateStatus("Posting checked invoices to QuickBooks..", True, 15, True, Me.tcSearchResults.SelectedIndex)
            If (noOfRefCheckedItems + 1 > 0) Then

                pbDownloadMatchTransactions.Step = (100 / (noOfRefCheckedItems + 1))

            Else

                pbDownloadMatchTransactions.Step = 1

            End If

            If erpDataManager Is Nothing Then

            Else

                For index As Integer = 0 To noOfRefCheckedItems

                    lvIsoftInvoicePost = postedCheckedItemCollection(index)

                    ' Read by position from the matched-row layout: 1 TxnID; 2 ref number, so
                    ' customerName holds the invoice number; 3 balance; 4 the customer column,
                    ' sent as paymentDueDate; 11 gateway reference. The balance text is N2, such
                    ' as 1,234.50, which CType parses back to 1234.5.
                    invoiceTxnRefNo = lvIsoftInvoicePost.SubItems(1).Text
                    customerName = lvIsoftInvoicePost.SubItems(2).Text
                    paymentAmount = CType(lvIsoftInvoicePost.SubItems(3).Text, Double)
                    paymentDueDate = lvIsoftInvoicePost.SubItems(4).Text

                    ' With three or more space-separated words, the method is rebuilt from the
                    ' second word, the first letter of PaymentComponent.gatewayNameVal, a space
                    ' and the third word; any later words are dropped. Example: A B C with gateway
                    ' name Xy gives BX C. Shorter text is passed unchanged. An empty gateway name
                    ' makes Substring throw, and the outer Catch then stops all remaining rows.
                    If lvIsoftInvoicePost.SubItems(13).Text.Split(" ").Length > 2 Then

                        paymentMethod = lvIsoftInvoicePost.SubItems(13).Text.Split(" ")(1).ToString() + PaymentComponent.gatewayNameVal.Substring(0, 1).ToString() + " " + lvIsoftInvoicePost.SubItems(13).Text.Split(" ")(2).ToString()

                    Else

                        paymentMethod = lvIsoftInvoicePost.SubItems(13).Text

                    End If

                    paymentGatewayRefNo = lvIsoftInvoicePost.SubItems(11).Text

                    UpdateStatus("Posting the invoices " + customerName + "..", True, pbDownloadMatchTransactions.Value, True, Me.tcSearchResults.SelectedIndex)
                    ' The A/R account name comes from subitem 16 here; the manual handler passes
                    ' subitem 17 in the same position.
                    isReceivedPostedSuccessfully = erpDataManager.CreateReceivePaymentForEmailInvoice(invoiceTxnRefNo, customerName, paymentAmount, paymentDueDate, paymentMethod, errorMessageOPQbot, lvIsoftInvoicePost.SubItems(16).Text, paymentGatewayRefNo)

                    ' A failed row is unchecked, so pressing Post again skips it until the user
                    ' checks it again. DoEvents lets the list repaint between rows.
                    If isReceivedPostedSuccessfully = False Then


                        lvIsoftInvoicePost.BackColor = Color.LightSalmon
                        lvIsoftInvoicePost.SubItems(14).Text = errorMessageOPQbot
                        lvIsoftInvoicePost.EnsureVisible()
                        lvIsoftInvoicePost.Checked = False
                        Application.DoEvents()

                        Me.Update()

                    ElseIf isReceivedPostedSuccessfully = True Then


                        lvIsoftInvoicePost.BackColor = Color.LightGreen
                        lvIsoftInvoicePost.SubItems(14).Text = "Posted Sucessfully."
                        lvIsoftInvoicePost.Focused = True
                        lvIsoftInvoicePost.EnsureVisible()
                        Application.DoEvents()
                        UpdateStatus("Update the invoice posted status in BrilaVanEmail charging website " + customerName + "..", True, pbDownloadMatchTransactions.Value, True, Me.tcSearchResults.SelectedIndex)

                        ' The value passed is the invoice number held in customerName. A failed
                        ' report leaves the posting in place and is shown to the user.
                        If Not UpdateInvoiceInFisoftwebsite((customerName)) Then
                            ValidationProcess.ShowInfoMsg("Payment posted to QuickBooks, but the posted status of invoice " + customerName + " could not be updated in BrilaVanEmail charging website.")
                        End If

                        ' History is written only after a successful post. A QBFC modify request
                        ' needs the invoice's current EditSequence, so the invoice is read again
                        ' by TxnID; if none comes back, qbEditSeq stays Nothing and is passed on
                        ' as is. Errors here are logged and do not undo the posted payment.
                        Try
                            Dim strCreditcardName As String = lvIsoftInvoicePost.SubItems(9).Text
                            Dim txninvoice As IInvoiceRet = erpDataManager.GetInvoiceGivenTxnId(lvIsoftInvoicePost.SubItems(1).Text)
                            Dim qbEditSeq As String
                            If txninvoice IsNot Nothing Then

                                qbEditSeq = txninvoice.EditSequence.GetValue
                            End If
                            erpDataManager.UpdateHistoryToInvoice(invoiceTxnRefNo, paymentDueDate, qbEditSeq, True, "", strCreditcardName)
                        Catch ex As Exception
                            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
                        End Try

                        Me.Update()

                    End If

                    pbDownloadMatchTransactions.PerformStep()

                Next
            End If

            UpdateStatus("Removing success invoice items from the list..", True, 15, True, Me.tcSearchResults.SelectedIndex)
            pbDownloadMatchTransactions.Step = (100 / (noOfRefCheckedItems + 1))

            ' The removal pass uses the same per-row step. Each green row is scrolled into view
            ' and kept for 1.5 seconds before removal, which blocks the UI; 4 posted rows take 6
            ' seconds. Salmon rows stay so the user can read the error in subitem 14.
            For index As Integer = 0 To noOfRefCheckedItems
                lvIsoftInvoicePost = postedCheckedItemCollection(index)

                ' Select Case compares the whole Color value, which equals the Color.LightGreen
                ' assigned above.
                Select Case lvIsoftInvoicePost.BackColor

                    Case Color.LightGreen

                        lvIsoftInvoicePost.Focused = True
                        lvIsoftInvoicePost.EnsureVisible()
                        System.Threading.Thread.Sleep(1500)
                        lvMatchedInvoices.Items.Remove(lvIsoftInvoicePost)
                        Me.Update()

                End Select
                pbDownloadMatchTransactions.PerformStep()
            Next

            UpdateStatus("Posting process has completed.", True, 0, False, Me.tcSearchResults.SelectedIndex)

        Catch ex As Exception

            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
            UpdateStatus(ex.Message, True, 0, False, Me.tcSearchResults.SelectedIndex)


        End Try
    End Sub
#End Region

#Region "UpdateInvoiceInFisoftwebsite"

    ''' <summary>
    ''' Returns True only when CallBack.service_manager exists and UpdatePostedInvoices returns
    ''' True. A missing manager or a thrown exception, which is logged, gives False.
    ''' </summary>
    Private Function UpdateInvoiceInFisoftwebsite(ByVal refno As String) As Boolean

        Try

            If CallBack.service_manager IsNot Nothing Then

                Dim invupdate As Boolean = CallBack.service_manager.UpdatePostedInvoices(CallBack.companyid.ToString(), CallBack.databasename.ToString(), refno, True)

                If invupdate = False Then

                    Return False

                ElseIf invupdate = True Then

                    Return True

                End If

            Else
                Return False


            End If

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
            Return False

        End Try

    End Function
#End Region
#Region "btnDownloadAllInvoices_Click"

    ''' <summary>
    ''' Loads every downloaded invoice into the manual list without any QuickBooks lookup, using the
    ''' same 17-subitem layout as the unmatched rows of btnDownload_Click, so manual matching and
    ''' posting work the same way. It loads the open invoices before the download and fetches the
    ''' invoices from emailDownloadService by company name alone. Only the manual list is cleared.
    ''' The Load handler hides this button.
    ''' </summary>
    Private Sub btnDownloadAllInvoices_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadAllInvoices.Click
        Try
            DownloadedInvoicesDateset = Nothing
            DownloadedInvoicesDataTable = Nothing
            Dim lvitem As ListViewItem
            Dim qbIsoftInvoiceEmail As IInvoiceRet

            lvManualMatchInvoices.Items.Clear()
            Me.Update()

            UpdateStatus("Retrieving Company Name..", True, 5, True, Me.tcSearchResults.SelectedIndex)
            CompName = GetCompany()
            If CompName = String.Empty Or CompName Is Nothing Then

                UpdateStatus("Company is not Exist.", True, 0, False, Me.tcSearchResults.SelectedIndex)
                Exit Sub
            End If
            UpdateStatus("Retrieving open invoices from QB....", True, 10, True, Me.tcSearchResults.SelectedIndex)
            If erpDataManager IsNot Nothing Then
                Dim open_invoices As IInvoiceRetList = erpDataManager.GetOpenInvoices()
                If (open_invoices IsNot Nothing) Then

                    Call updateOpenInvoicesToPopupWindow(open_invoices)

                End If

            End If


            UpdateStatus("Downloading Approved Invoices from BrilaVan Online Charging Website..", True, 15, True, Me.tcSearchResults.SelectedIndex)
            If emailDownloadService IsNot Nothing Then

                ' Only the two-argument constructor creates this service. Without it the data set
                ' stays Nothing and the run ends on the no-invoices message.
                DownloadedInvoicesDateset = emailDownloadService.DownloadInvoices(CompName)

            End If
            If DownloadedInvoicesDateset IsNot Nothing Then

                If (DownloadedInvoicesDateset.Tables.Count > 0) Then

                    DownloadedInvoicesDataTable = DownloadedInvoicesDateset.Tables(0)

                    If (DownloadedInvoicesDataTable.Rows.Count <= 0) Then

                        UpdateStatus("No Invoices found in BrilaVan Email charging website for " + CompName, True, 0, False, Me.tcSearchResults.SelectedIndex)
                        Exit Sub

                    End If
                Else
                    UpdateStatus("No Invoices found in BrilaVan Email charging website for " + CompName, True, 0, False, Me.tcSearchResults.SelectedIndex)
                    Exit Sub
                End If

            Else
                UpdateStatus("No Invoices found in BrilaVan Email charging website for " + CompName, True, 0, False, Me.tcSearchResults.SelectedIndex)
                Exit Sub


            End If

            UpdateStatus("Load the Invoices..", True, 0, True, Me.tcSearchResults.SelectedIndex)
            Dim noOfRows As Integer = DownloadedInvoicesDataTable.Rows.Count - 1
            pbDownloadMatchTransactions.Step = (100 / (noOfRows + 1))

            Dim invoiceRows() As DataRow
            Dim invoiceRefNo As String
            For index As Integer = 0 To noOfRows

                pbDownloadMatchTransactions.PerformStep()
                lvitem = New ListViewItem()

                Call AddQBInvoiceAttributes(Nothing, lvitem)

                lvitem.SubItems.Add(String.Empty)

                Call AddBrilaVanInvoiceAttributes(DownloadedInvoicesDataTable.Rows.Item(index), lvitem)
                lvitem.SubItems.Add(String.Empty)

                If Not DownloadedInvoicesDataTable.Rows.Item(index) Is Nothing Then

                    Try

                        lvitem.SubItems.Add(DownloadedInvoicesDataTable.Rows.Item(index).Item(1))
                    Catch ex As Exception

                    End Try

                Else
                    lvitem.SubItems.Add(String.Empty)
                End If
                lvitem.SubItems.Add(CType(index, String))
                lvManualMatchInvoices.Items.Add(lvitem)
                lvMatchedInvoices.Update()
                Me.Update()

                invoiceRefNo = String.Empty
                invoiceRows = Nothing
                qbIsoftInvoiceEmail = Nothing

            Next
            If (lvManualMatchInvoices.Items.Count > 0) Then

                UpdateStatus("Downlaod Process Completed.", True, 0, False, Me.tcSearchResults.SelectedIndex)

            Else

                UpdateStatus("No invoices found in BrilaVan Email charging website.", True, 0, False, Me.tcSearchResults.SelectedIndex)

            End If

        Catch ex As COMException
            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
            UpdateStatus(ex.Message, True, 0, False, Me.tcSearchResults.SelectedIndex)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
            UpdateStatus(ex.Message, True, 0, False, Me.tcSearchResults.SelectedIndex)

        End Try
    End Sub

#End Region


#Region "updateOpenInvoicesToPopupWindow"

    ''' <summary>
    ''' Rebuilds the popup list from the QuickBooks open invoices, with the TxnID as the item text
    ''' at subitem 0 and the other fields after it. An exception on any invoice is logged and ends
    ''' the loop, so the popup then holds only the invoices read before it.
    ''' </summary>
    Private Sub updateOpenInvoicesToPopupWindow(ByVal invoiceList As IInvoiceRetList)
        Try

            Qbopeninvoices1.lvQBOpenInvoices.Items.Clear()
            Qbopeninvoices1.lvQBOpenInvoices.Update()

            Dim invoice As IInvoiceRet

            ' The list is read with GetAt from 0 to Count - 1. An empty list leaves the popup
            ' empty after the Clear above.
            For index As Integer = 0 To invoiceList.Count - 1

                invoice = invoiceList.GetAt(index)
                If invoice IsNot Nothing Then

                    Dim item As New ListViewItem(invoice.TxnID.GetValue)


                    ' Missing fields are added blank, so later values keep their place.
                    ' MatchAmount and RevokeLvITem expect 0 TxnID, 1 ref no, 2 balance, 3
                    ' customer, 4 date and 5 A/R account.
                    If invoice.RefNumber IsNot Nothing Then

                        item.SubItems.Add(invoice.RefNumber.GetValue)

                    Else
                        item.SubItems.Add(String.Empty)
                    End If
                    If invoice.BalanceRemaining IsNot Nothing Then

                        item.SubItems.Add(invoice.BalanceRemaining.GetValue.ToString("N2"))

                    Else
                        item.SubItems.Add(String.Empty)
                    End If
                    If invoice.CustomerRef IsNot Nothing Then

                        item.SubItems.Add(invoice.CustomerRef.FullName.GetValue)

                    Else
                        item.SubItems.Add(String.Empty)
                    End If
                    If invoice.TxnDate IsNot Nothing Then

                        ' The date is turned into text by VB's default Date conversion rather than
                        ' by ToShortDateString as in AddQBInvoiceAttributes. MatchAmount copies
                        ' this text into the manual row's date column.
                        item.SubItems.Add(invoice.TxnDate.GetValue)

                    Else
                        item.SubItems.Add(String.Empty)
                    End If
                    If invoice.ARAccountRef IsNot Nothing Then

                        If invoice.ARAccountRef.FullName IsNot Nothing Then

                            item.SubItems.Add(invoice.ARAccountRef.FullName.GetValue)

                        End If
                    End If


                    Qbopeninvoices1.lvQBOpenInvoices.Items.Add(item)
                    Qbopeninvoices1.Update()

                    item = Nothing
                End If
            Next
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
        End Try
    End Sub
#End Region
#Region "ValidateEmailInvoice"

    ''' <summary>
    ''' Returns True only when the invoice carries exactly one data extension, named EMailInvoice in
    ''' any letter case, whose value is YES in any letter case. No extension, two or more, another
    ''' name, another value or any exception (logged) returns False.
    ''' </summary>
    Private Function ValidateEmailInvoice(ByVal invoiceRet As IInvoiceRet) As Boolean


        Try

            Dim dataExtRetList As IDataExtRetList

            Dim fieldName As String = String.Empty
            Dim fieldValue As String = String.Empty

            If (invoiceRet.DataExtRetList IsNot Nothing) Then

                dataExtRetList = invoiceRet.DataExtRetList


                If (dataExtRetList.Count = 1) Then

                    If dataExtRetList.GetAt(0) IsNot Nothing Then

                        If (dataExtRetList.GetAt(0).DataExtName IsNot Nothing) Then

                            fieldName = dataExtRetList.GetAt(0).DataExtName.GetValue()

                        End If

                        If dataExtRetList.GetAt(0).DataExtValue IsNot Nothing Then

                            fieldValue = dataExtRetList.GetAt(0).DataExtValue.GetValue()

                        End If

                    End If

                    Dim compareFieldName As String
                    compareFieldName = fieldName.ToUpper()

                    If compareFieldName = "EMailInvoice".ToUpper() Then

                        If fieldValue.ToUpper() = "YES" Then

                            Return True

                        End If

                    Else

                        Return False

                    End If

                Else
                    Return False
                End If
            Else
                Return False
            End If


            Return False

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)

            Return False
        End Try
    End Function

#End Region

#Region "lvManualMatchInvoices_ItemActivate"
    ''' <summary>
    ''' Opens the popup for the activated manual row. The row is unchecked and shown green. Its ref
    ''' number (subitem 15) and charge amount (subitem 10, parsed from N2, or 0 when unparsable)
    ''' fill the popup's label and InvoiceAmount, which MatchAmount compares against. RevokeLvITem
    ''' runs first, so activating a matched row again returns its QuickBooks invoice to the popup
    ''' before a new choice. Example: ref 1042 and amount 125.5 give a label ending in No:1042 with
    ''' Total Amount 125.50.
    ''' </summary>
    Private Sub lvManualMatchInvoices_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvManualMatchInvoices.ItemActivate
        Try


            Dim refinvoiceNo As String = String.Empty
            Dim invoiceTotalAmount As Double

            If lvManualMatchInvoices.SelectedIndices.Count > 0 Then

                Dim item As ListViewItem = lvManualMatchInvoices.Items(lvManualMatchInvoices.SelectedIndices(0))
                item.Checked = False
                item.BackColor = Color.LightGreen

                If Not (item Is Nothing) Then
                    ' Rows built by either download carry 17 subitems or more, so both reads below
                    ' find their columns. A row with fewer than 15 subitems keeps the empty ref
                    ' number and the amount 0.
                    If item.SubItems.Count >= 15 Then
                        If Not item.SubItems(15) Is Nothing Then
                            refinvoiceNo = item.SubItems(15).Text

                        End If

                        If Not item.SubItems(10) Is Nothing Then
                            Try
                                invoiceTotalAmount = CType(item.SubItems(10).Text, Double)
                            Catch ex As Exception
                                invoiceTotalAmount = 0

                            End Try

                        End If

                    End If

                End If


                Call RevokeLvITem(item)

                Dim status As String = INVOICE_DETAIL.Replace("<A>", refinvoiceNo)
                status = status.Replace("<B>", invoiceTotalAmount.ToString("N2"))
                Qbopeninvoices1.InvoiceAmount = invoiceTotalAmount
                Qbopeninvoices1.lblStatus.Text = status
                Qbopeninvoices1.Visible = True
                Me.Update()
            End If

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
            UpdateStatus(ex.Message, True, 0, False, Me.tcSearchResults.SelectedIndex)


        End Try
    End Sub

#End Region

#Region "RevokeLvITem"

    ''' <summary>
    ''' Undoes a manual match. It first clears the QuickBooks columns 1 to 5, whether or not the row
    ''' is matched. When subitem 16 starts with M, it strips the M and rebuilds a popup row in the
    ''' popup's layout: TxnID as the text, then ref number, amount, customer, date and, when
    ''' present, the A/R account from subitem 17, which is removed from this row. It then adds that
    ''' row back to the popup list.
    ''' </summary>
    Private Function RevokeLvITem(ByRef lvItem As ListViewItem)
        Try


            Dim tmpInvoiceName As String = lvItem.SubItems(1).Text
            lvItem.SubItems(1).Text = String.Empty
            Dim tmpInvoiceRefNo As String = lvItem.SubItems(2).Text
            lvItem.SubItems(2).Text = String.Empty
            ' This reads the charge amount in subitem 10, not the cleared balance in subitem 3. A
            ' manual match required the two to be equal, so the restored popup row carries the
            ' same figure. The restored row takes back the A/R account from subitem 17 when present.
            Dim tmpInvoiceAmount As Double = CType(lvItem.SubItems(10).Text, Double)
            lvItem.SubItems(3).Text = String.Empty
            Dim tmpInvoiceCustomerName As String = lvItem.SubItems(4).Text
            lvItem.SubItems(4).Text = String.Empty
            Dim tmpInvoiceDate As String = lvItem.SubItems(5).Text
            lvItem.SubItems(5).Text = String.Empty

            If lvItem.SubItems.Count > 16 Then
                If lvItem.SubItems(16).Text.StartsWith("M") Then
                    ' Replace removes every M. What remains is the digits of the row index, so M3
                    ' becomes 3.
                    lvItem.SubItems(16).Text = lvItem.SubItems(16).Text.Replace("M", String.Empty)
                    Dim tmpItem As New ListViewItem(tmpInvoiceName)
                    tmpItem.SubItems.Add(tmpInvoiceRefNo)
                    tmpItem.SubItems.Add(tmpInvoiceAmount.ToString("N2"))
                    tmpItem.SubItems.Add(tmpInvoiceCustomerName)
                    tmpItem.SubItems.Add(tmpInvoiceDate)
                    If lvItem.SubItems.Count > 17 Then
                        tmpItem.SubItems.Add(lvItem.SubItems(17).Text)
                        lvItem.SubItems.RemoveAt(17)
                    End If

                    ' The invoice goes to the end of the popup list, not back to its old position.
                    Qbopeninvoices1.lvQBOpenInvoices.Items.Add(tmpItem)
                End If
            End If

        Catch ex As Exception

            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
        End Try
    End Function
#End Region

#Region "btnPostManual_Click"

    ''' <summary>
    ''' Posts the checked manual rows that have been matched, in list order. A row counts as matched
    ''' when subitem 1, the TxnID copied by MatchAmount, is not blank; checked rows that are not
    ''' matched are just unchecked. The green or salmon marking, history update and removal pass
    ''' then follow as in btnPost_Click, but with the manual layout: subitem 15 as the ref number
    ''' and 17 as the A/R account.
    ''' </summary>
    Private Sub btnPostManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostManual.Click

        Try

            If (lvManualMatchInvoices.CheckedItems.Count <= 0) Then

                UpdateStatus("Please check at least one invoice from the list.", True, 0, False, Me.tcSearchResults.SelectedIndex)
                Exit Sub

            End If

            UpdateStatus("Posting process started.", True, 2, True, Me.tcSearchResults.SelectedIndex)

            Dim postedCheckedItemCollection As New List(Of ListViewItem)
            Dim noOfRefCheckedItems As Integer = lvManualMatchInvoices.CheckedItems.Count - 1
            UpdateStatus("Collecing checked invoices from the list.", True, 5, True, Me.tcSearchResults.SelectedIndex)


            ' Walks CheckedItems from the end. Unchecking a row drops it from that collection, and
            ' walking backwards keeps the lower indexes still to be visited valid. Insert(0)
            ' restores the on-screen order. Example: with A, B and C checked and B unmatched, C is
            ' inserted, B is unchecked, then A is inserted before C, giving A, C.
            For index As Integer = noOfRefCheckedItems To 0 Step -1

                If (lvManualMatchInvoices.CheckedItems(index).SubItems(1).Text.Trim.Length <= 0) Then

                    lvManualMatchInvoices.CheckedItems.Item(index).Checked = False

                Else

                    postedCheckedItemCollection.Insert(0, lvManualMatchInvoices.CheckedItems(index))

                End If

            Next

            Dim lvIsoftInvoicePost As ListViewItem
            Dim invoiceTxnRefNo As String
            Dim customerName As String
            Dim paymentAmount As Double

            Dim paymentDueDate As String
            Dim paymentMethod As String
            Dim creditCradName As String
            Dim isReceivedPostedSuccessfully As Boolean
            Dim errorMessageOPQbot As String = String.Empty
            Dim paymentGatewayRefNo As String
            Dim authCode As String

            noOfRefCheckedItems = postedCheckedItemCollection.Count - 1


            ' Reached when none of the checked rows was matched. All of them are now unchecked,
            ' and nothing is posted.
            If (noOfRefCheckedItems < 0) Then

                ' This call writes to the selected tab's label and hides the progress bar.
                UpdateStatus("Please match at least one item from the list.", True, 0, False, Me.tcSearchResults.SelectedIndex)
                Me.Update()
                Exit Sub

            End If
            Dim pmtTxnRefNo As String = String.Empty
            UpdateStatus("Posting checked invoices to QuickBooks..", True, 15, True, Me.tcSearchResults.SelectedIndex)
            If (noOfRefCheckedItems + 1 > 0) Then

                pbDownloadMatchTransactions.Step = (100 / (noOfRefCheckedItems + 1))

            Else

                pbDownloadMatchTransactions.Step = 1

            End If

            If erpDataManager Is Nothing Then

            Else

                For index As Integer = 0 To noOfRefCheckedItems
                    pmtTxnRefNo = String.Empty

                    lvIsoftInvoicePost = postedCheckedItemCollection(index)

                    invoiceTxnRefNo = lvIsoftInvoicePost.SubItems(1).Text
                    ' The downloaded ref number in subitem 15 is sent as customerName. The payment
                    ' method is sent unchanged, without the gateway-letter rebuild used in
                    ' btnPost_Click.
                    customerName = lvIsoftInvoicePost.SubItems(15).Text
                    paymentAmount = CType(lvIsoftInvoicePost.SubItems(3).Text, Double)
                    paymentDueDate = lvIsoftInvoicePost.SubItems(4).Text
                    paymentMethod = lvIsoftInvoicePost.SubItems(13).Text
                    paymentGatewayRefNo = lvIsoftInvoicePost.SubItems(11).Text

                    ' A row paired by MatchAmount carries subitem 17. pmtTxnRefNo is reset at the
                    ' top of each pass, so a row without it sends an empty account.
                    If lvIsoftInvoicePost.SubItems.Count > 17 Then

                        pmtTxnRefNo = lvIsoftInvoicePost.SubItems(17).Text

                    End If


                    UpdateStatus("Posting the invoices " + customerName + "..", True, pbDownloadMatchTransactions.Value, True, Me.tcSearchResults.SelectedIndex)

                    isReceivedPostedSuccessfully = erpDataManager.CreateReceivePaymentForEmailInvoice(invoiceTxnRefNo, customerName, paymentAmount, paymentDueDate, paymentMethod, errorMessageOPQbot, pmtTxnRefNo, paymentGatewayRefNo)

                    If isReceivedPostedSuccessfully = False Then


                        lvIsoftInvoicePost.BackColor = Color.LightSalmon
                        lvIsoftInvoicePost.SubItems(14).Text = errorMessageOPQbot
                        lvIsoftInvoicePost.EnsureVisible()
                        lvIsoftInvoicePost.Checked = False
                        Application.DoEvents()

                        Me.Update()

                    ElseIf isReceivedPostedSuccessfully = True Then

                        lvIsoftInvoicePost.BackColor = Color.LightGreen
                        lvIsoftInvoicePost.SubItems(14).Text = "Posted Sucessfully."
                        lvIsoftInvoicePost.Focused = True
                        lvIsoftInvoicePost.EnsureVisible()
                        Application.DoEvents()
                        UpdateStatus("Update the invoice posted status in BrilaVanEmail charging website " + customerName + "..", True, pbDownloadMatchTransactions.Value, True, Me.tcSearchResults.SelectedIndex)

                        ' The Boolean result is discarded here. A failed online update reaches the
                        ' log only when the call throws.
                        UpdateInvoiceInFisoftwebsite((customerName))

                        Try
                            Dim strCreditcardName As String = lvIsoftInvoicePost.SubItems(9).Text
                            Dim txninvoice As IInvoiceRet = erpDataManager.GetInvoiceGivenTxnId(lvIsoftInvoicePost.SubItems(1).Text)
                            Dim qbEditSeq As String
                            If txninvoice IsNot Nothing Then

                                qbEditSeq = txninvoice.EditSequence.GetValue
                            End If
                            erpDataManager.UpdateHistoryToInvoice(invoiceTxnRefNo, paymentDueDate, qbEditSeq, True, "", strCreditcardName)
                        Catch ex As Exception
                            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
                        End Try

                        Me.Update()

                    End If

                    pbDownloadMatchTransactions.PerformStep()

                Next
            End If

            UpdateStatus("Removing success invoice items from the list..", True, 15, True, Me.tcSearchResults.SelectedIndex)
            pbDownloadMatchTransactions.Step = (100 / (noOfRefCheckedItems + 1))

            ' Same removal pass as the automatic handler: each green row is held in view for 1.5
            ' seconds, then removed.
            For index As Integer = 0 To noOfRefCheckedItems
                lvIsoftInvoicePost = postedCheckedItemCollection(index)

                Select Case lvIsoftInvoicePost.BackColor

                    Case Color.LightGreen
                        lvIsoftInvoicePost.Focused = True
                        lvIsoftInvoicePost.EnsureVisible()
                        System.Threading.Thread.Sleep(1500)
                        lvManualMatchInvoices.Items.Remove(lvIsoftInvoicePost)
                        Me.Update()

                End Select
                pbDownloadMatchTransactions.PerformStep()
            Next

            UpdateStatus("Posting process has completed.", True, 0, False, Me.tcSearchResults.SelectedIndex)

        Catch ex As Exception

            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
            UpdateStatus(ex.Message, True, 0, False, Me.tcSearchResults.SelectedIndex)


        End Try
    End Sub
#End Region
#Region "lvManualMatchInvoices_MouseClick"

    Private Sub lvManualMatchInvoices_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvManualMatchInvoices.MouseClick
        Try


            Select Case e.Button

                Case Windows.Forms.MouseButtons.Right


            End Select
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
        End Try

    End Sub
#End Region
    ''' <summary>
    ''' Repeats MakeFormActivate's steps once the form has loaded, and hides the download-all
    ''' button, which leaves btnDownload as the visible download path.
    ''' </summary>
    Private Sub frmDownloadInvoices_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Activate()
        Me.Focus()
        Me.TopMost = True
        Me.BringToFront()
        btnDownloadAllInvoices.Visible = False
    End Sub
#Region "RevokeLvITemCount"

    ''' <summary>
    ''' Counts the checked items in lv by walking every item. btnDelete_Click only tests whether the
    ''' count is above zero.
    ''' </summary>
    Private Function RevokeLvITemCount(ByRef lv As ListView) As Integer


        Dim index As Integer = 0

        For Each item As ListViewItem In lv.Items

            If (item.Checked) Then


                index = index + 1

            End If

        Next


        Return index


    End Function
#End Region


#Region "btnDelete_Click"

    ''' <summary>
    ''' Deletes the checked invoices of both lists from the online service. Each checked row is
    ''' looked up with FtechInvoice_by_QBRef, and the first result's fields are copied as text into
    ''' a row of the local table (Convert.ToString turns DBNull into an empty string). The table is
    ''' sent inside a data set to DeleteInvoice. The download then runs again to refresh both lists
    ''' before the result message appears, so the message reports DeleteInvoice, not the refresh.
    ''' Any exception, such as a lookup returning Nothing, is only logged and no message is shown.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If (RevokeLvITemCount(lvMatchedInvoices) > 0) Or (RevokeLvITemCount(lvManualMatchInvoices) > 0) Then

            'Creating new dataset
            Dim dsInvoice As New DataSet
            'Creating new Local dataset
            Dim dtLocalInvoice As DataTable = ValidationProcess.GetInvoiceTransactionTableStructure()
            Dim dtBrilavanInvoice As DataTable
            Dim ErrorMsg() As String
            Dim isdeleted As Boolean
            _servicemanger = New Servicemanager
            Try

                Dim drInvoice As DataRow


                ' Matched rows are looked up first, then manual ones. When no lookup finds a
                ' record, the empty table is still sent to DeleteInvoice.
                If lvMatchedInvoices.Items.Count > 0 Then

                    For Each item As ListViewItem In Me.lvMatchedInvoices.Items
                        If item.Checked Then
                            drInvoice = dtLocalInvoice.NewRow()

                            ' The online record is looked up by its QuickBooks ref number: the
                            ' matched invoice's here (subitem 2), the downloaded one on the
                            ' Unmatched tab (subitem 15). Rows with no record are left out of the
                            ' request without notice.
                            dtBrilavanInvoice = _servicemanger.FtechInvoice_by_QBRef(CallBack.companyid.ToString(), CallBack.databasename.ToString(), item.SubItems(2).Text)

                            If dtBrilavanInvoice.Rows.Count > 0 Then

                                drInvoice("QBTxnID") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("QBTxnID"))
                                drInvoice("QBRefNumber") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("QBRefNumber"))
                                drInvoice("GatewayRefNo") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("GatewayRefNo"))
                                drInvoice("AuthCode") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("AuthCode"))
                                drInvoice("TotalAmount") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("TotalAmount"))
                                drInvoice("Description") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("Description"))
                                drInvoice("PaymentMethod") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("PaymentMethod"))
                                drInvoice("CreditCardName") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("CreditCardName"))
                                drInvoice("CardHolder") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("CardHolder"))
                                drInvoice("CCReference") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("CCReference"))
                                drInvoice("ChargeStatus") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("ChargeStatus"))
                                drInvoice("StatusMsg") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("StatusMsg"))
                                drInvoice("Customer") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("Customer"))
                                drInvoice("CompanyName") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("CompanyName"))
                                drInvoice("TxnDate") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("TxnDate"))

                                dtLocalInvoice.Rows.Add(drInvoice)
                            End If
                        End If
                    Next
                End If

                'If Invoice Manual mapped Invoice
                If lvManualMatchInvoices.Items.Count > 0 Then
                    For Each item As ListViewItem In Me.lvManualMatchInvoices.Items
                        If item.Checked Then
                            drInvoice = dtLocalInvoice.NewRow()

                            dtBrilavanInvoice = _servicemanger.FtechInvoice_by_QBRef(CallBack.companyid.ToString(), CallBack.databasename.ToString(), item.SubItems(15).Text)

                            If dtBrilavanInvoice.Rows.Count > 0 Then

                                drInvoice("QBTxnID") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("QBTxnID"))
                                drInvoice("QBRefNumber") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("QBRefNumber"))
                                drInvoice("GatewayRefNo") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("GatewayRefNo"))
                                drInvoice("AuthCode") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("AuthCode"))
                                drInvoice("TotalAmount") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("TotalAmount"))
                                drInvoice("Description") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("Description"))
                                drInvoice("PaymentMethod") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("PaymentMethod"))
                                drInvoice("CreditCardName") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("CreditCardName"))
                                drInvoice("CardHolder") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("CardHolder"))
                                drInvoice("CCReference") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("CCReference"))
                                drInvoice("ChargeStatus") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("ChargeStatus"))
                                drInvoice("StatusMsg") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("StatusMsg"))
                                drInvoice("Customer") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("Customer"))
                                drInvoice("CompanyName") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("CompanyName"))
                                drInvoice("TxnDate") = Convert.ToString(dtBrilavanInvoice.Rows(0).Item("TxnDate"))

                                dtLocalInvoice.Rows.Add(drInvoice)
                            End If
                        End If
                    Next

                End If
                ' ReDim with 4 gives ErrorMsg five slots, 0 to 4, before it is passed to
                ' DeleteInvoice.
                ReDim ErrorMsg(4)
                'To add datatable in dataset
                dsInvoice.Tables.Add(dtLocalInvoice)
                'To call the webmethod for deletion of invoice
                isdeleted = _servicemanger.DeleteInvoice(CallBack.companyid.ToString(), CallBack.databasename.ToString(), dsInvoice, ErrorMsg)
                'To download the invoices again and refresh
                btnDownload_Click(Nothing, Nothing)

                ' The result goes to the automatic tab's label whichever tab is showing, after the
                ' refresh has written its own status messages.
                If isdeleted Then
                    Me.lblStatusAutomatic.Text = "Selected invoices deleted successfully"
                    MessageBox.Show("Selected invoices deleted successfully", "BrilaVan Merchant Edition SP")
                Else
                    Me.lblStatusAutomatic.Text = "Selected invoices not deleted"
                    MessageBox.Show("Selected invoices not deleted", "BrilaVan Merchant Edition SP")

                End If
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.EventLog, ex.Message & ex.StackTrace)
            End Try
        Else
            Me.lblStatusAutomatic.Text = "Please select invoice(s)"
            MessageBox.Show("Please select invoice(s)", "BrilaVan Merchant Edition SP")
        End If
    End Sub

#End Region
#End Region

End Class
