<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownloadInvoices
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDownloadInvoices))
        Me.lblHeader2 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.blndPanelHeader = New VbPowerPack.BlendPanel
        Me.lblBatchSale = New System.Windows.Forms.Label
        Me.BlendPanel1 = New VbPowerPack.BlendPanel
        Me.btnDownload = New System.Windows.Forms.Button
        Me.tcSearchResults = New System.Windows.Forms.TabControl
        Me.tpAutomatic = New System.Windows.Forms.TabPage
        Me.BlendPanel4 = New VbPowerPack.BlendPanel
        Me.lblStatusAutomatic = New System.Windows.Forms.Label
        Me.btnPostAutomatic = New System.Windows.Forms.Button
        Me.lvMatchedInvoices = New System.Windows.Forms.ListView
        Me.clmCheckBox = New System.Windows.Forms.ColumnHeader
        Me.clmQBTxnId = New System.Windows.Forms.ColumnHeader
        Me.clmQBRefNo = New System.Windows.Forms.ColumnHeader
        Me.clmTotalAmount = New System.Windows.Forms.ColumnHeader
        Me.clmCustomer = New System.Windows.Forms.ColumnHeader
        Me.clmQBTxnDate = New System.Windows.Forms.ColumnHeader
        Me.clmDivider = New System.Windows.Forms.ColumnHeader
        Me.clmPmtTxnDate = New System.Windows.Forms.ColumnHeader
        Me.clmGatewayRefNo = New System.Windows.Forms.ColumnHeader
        Me.clmAuthCode = New System.Windows.Forms.ColumnHeader
        Me.clmChargeAmount = New System.Windows.Forms.ColumnHeader
        Me.clmPaymentMethod = New System.Windows.Forms.ColumnHeader
        Me.clmChargeStatus = New System.Windows.Forms.ColumnHeader
        Me.clmPmtTxnRef = New System.Windows.Forms.ColumnHeader
        Me.clmStatus = New System.Windows.Forms.ColumnHeader
        Me.BlendPanel2 = New VbPowerPack.BlendPanel
        Me.chkSelectAll = New System.Windows.Forms.CheckBox
        Me.tpManualMatch = New System.Windows.Forms.TabPage
        Me.Qbopeninvoices1 = New CCApplication.QBOPENINVOICES
        Me.BlendPanel5 = New VbPowerPack.BlendPanel
        Me.lblStatusManual = New System.Windows.Forms.Label
        Me.btnPostManual = New System.Windows.Forms.Button
        Me.lvManualMatchInvoices = New System.Windows.Forms.ListView
        Me.clmSelectitem = New System.Windows.Forms.ColumnHeader
        Me.clmQBTxnId2 = New System.Windows.Forms.ColumnHeader
        Me.clmQBInvoiceNo2 = New System.Windows.Forms.ColumnHeader
        Me.clmTotalAmount2 = New System.Windows.Forms.ColumnHeader
        Me.clmCustomerName2 = New System.Windows.Forms.ColumnHeader
        Me.clmTxnDate2 = New System.Windows.Forms.ColumnHeader
        Me.clmDivider2 = New System.Windows.Forms.ColumnHeader
        Me.clmPaymentDate2 = New System.Windows.Forms.ColumnHeader
        Me.clmGatewayRefNo2 = New System.Windows.Forms.ColumnHeader
        Me.clmAuthCode2 = New System.Windows.Forms.ColumnHeader
        Me.clmChargeAmount2 = New System.Windows.Forms.ColumnHeader
        Me.clmPaymentMethod2 = New System.Windows.Forms.ColumnHeader
        Me.clmChargeSatus2 = New System.Windows.Forms.ColumnHeader
        Me.clmPmtTxnRef2 = New System.Windows.Forms.ColumnHeader
        Me.clmStauts2 = New System.Windows.Forms.ColumnHeader
        Me.BlendPanel3 = New VbPowerPack.BlendPanel
        Me.btnDownloadAllInvoices = New System.Windows.Forms.Button
        Me.chkSelectAllDownloadedInvoices = New System.Windows.Forms.CheckBox
        Me.pbDownloadMatchTransactions = New System.Windows.Forms.ProgressBar
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lnkIntregratedPayroll = New System.Windows.Forms.LinkLabel
        Me.lnkQBLiveTraining = New System.Windows.Forms.LinkLabel
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.blndPanelHeader.SuspendLayout()
        Me.BlendPanel1.SuspendLayout()
        Me.tcSearchResults.SuspendLayout()
        Me.tpAutomatic.SuspendLayout()
        Me.BlendPanel4.SuspendLayout()
        Me.BlendPanel2.SuspendLayout()
        Me.tpManualMatch.SuspendLayout()
        Me.BlendPanel5.SuspendLayout()
        Me.BlendPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHeader2
        '
        Me.lblHeader2.BackColor = System.Drawing.Color.SlateGray
        Me.lblHeader2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHeader2.Location = New System.Drawing.Point(0, 77)
        Me.lblHeader2.Name = "lblHeader2"
        Me.lblHeader2.Size = New System.Drawing.Size(995, 4)
        Me.lblHeader2.TabIndex = 161
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.ErrorImage = Nothing
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(116, 79)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 154
        Me.PictureBox1.TabStop = False
        '
        'blndPanelHeader
        '
        Me.blndPanelHeader.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Horizontal, System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.blndPanelHeader.Controls.Add(Me.PictureBox1)
        Me.blndPanelHeader.Controls.Add(Me.lblBatchSale)
        Me.blndPanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.blndPanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.blndPanelHeader.Name = "blndPanelHeader"
        Me.blndPanelHeader.Size = New System.Drawing.Size(995, 77)
        Me.blndPanelHeader.TabIndex = 162
        '
        'lblBatchSale
        '
        Me.lblBatchSale.AutoSize = True
        Me.lblBatchSale.BackColor = System.Drawing.Color.Transparent
        Me.lblBatchSale.Font = New System.Drawing.Font("Arial Narrow", 16.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchSale.Location = New System.Drawing.Point(694, 32)
        Me.lblBatchSale.Name = "lblBatchSale"
        Me.lblBatchSale.Size = New System.Drawing.Size(256, 26)
        Me.lblBatchSale.TabIndex = 130
        Me.lblBatchSale.Text = "Download and Post Invoices"
        Me.lblBatchSale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BlendPanel1
        '
        Me.BlendPanel1.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.BackwardDiagonal, System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.BlendPanel1.Controls.Add(Me.btnDelete)
        Me.BlendPanel1.Controls.Add(Me.btnDownload)
        Me.BlendPanel1.Controls.Add(Me.tcSearchResults)
        Me.BlendPanel1.Controls.Add(Me.pbDownloadMatchTransactions)
        Me.BlendPanel1.Controls.Add(Me.btnCancel)
        Me.BlendPanel1.Controls.Add(Me.lnkIntregratedPayroll)
        Me.BlendPanel1.Controls.Add(Me.lnkQBLiveTraining)
        Me.BlendPanel1.Controls.Add(Me.Label8)
        Me.BlendPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlendPanel1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BlendPanel1.Location = New System.Drawing.Point(0, 81)
        Me.BlendPanel1.Name = "BlendPanel1"
        Me.BlendPanel1.Size = New System.Drawing.Size(995, 587)
        Me.BlendPanel1.TabIndex = 163
        '
        'btnDownload
        '
        Me.btnDownload.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnDownload.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnDownload.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDownload.Location = New System.Drawing.Point(747, 24)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(220, 23)
        Me.btnDownload.TabIndex = 14
        Me.btnDownload.Text = "&Download and Match Invoices"
        Me.btnDownload.UseVisualStyleBackColor = True
        '
        'tcSearchResults
        '
        Me.tcSearchResults.Controls.Add(Me.tpAutomatic)
        Me.tcSearchResults.Controls.Add(Me.tpManualMatch)
        Me.tcSearchResults.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcSearchResults.Location = New System.Drawing.Point(0, 53)
        Me.tcSearchResults.Name = "tcSearchResults"
        Me.tcSearchResults.SelectedIndex = 0
        Me.tcSearchResults.Size = New System.Drawing.Size(995, 455)
        Me.tcSearchResults.TabIndex = 2
        '
        'tpAutomatic
        '
        Me.tpAutomatic.Controls.Add(Me.BlendPanel4)
        Me.tpAutomatic.Controls.Add(Me.lvMatchedInvoices)
        Me.tpAutomatic.Controls.Add(Me.BlendPanel2)
        Me.tpAutomatic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tpAutomatic.Location = New System.Drawing.Point(4, 24)
        Me.tpAutomatic.Name = "tpAutomatic"
        Me.tpAutomatic.Size = New System.Drawing.Size(987, 427)
        Me.tpAutomatic.TabIndex = 0
        Me.tpAutomatic.Text = " Matched"
        Me.tpAutomatic.UseVisualStyleBackColor = True
        '
        'BlendPanel4
        '
        Me.BlendPanel4.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Vertical, System.Drawing.SystemColors.InactiveCaption, System.Drawing.SystemColors.InactiveBorder)
        Me.BlendPanel4.Controls.Add(Me.lblStatusAutomatic)
        Me.BlendPanel4.Controls.Add(Me.btnPostAutomatic)
        Me.BlendPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlendPanel4.Location = New System.Drawing.Point(0, 388)
        Me.BlendPanel4.Name = "BlendPanel4"
        Me.BlendPanel4.Size = New System.Drawing.Size(987, 39)
        Me.BlendPanel4.TabIndex = 10
        '
        'lblStatusAutomatic
        '
        Me.lblStatusAutomatic.BackColor = System.Drawing.Color.Transparent
        Me.lblStatusAutomatic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusAutomatic.ForeColor = System.Drawing.Color.Green
        Me.lblStatusAutomatic.Location = New System.Drawing.Point(8, 5)
        Me.lblStatusAutomatic.Name = "lblStatusAutomatic"
        Me.lblStatusAutomatic.Size = New System.Drawing.Size(654, 21)
        Me.lblStatusAutomatic.TabIndex = 224
        Me.lblStatusAutomatic.Text = "Searching and Loading transactions... "
        Me.lblStatusAutomatic.Visible = False
        '
        'btnPostAutomatic
        '
        Me.btnPostAutomatic.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnPostAutomatic.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnPostAutomatic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPostAutomatic.Location = New System.Drawing.Point(704, 6)
        Me.btnPostAutomatic.Name = "btnPostAutomatic"
        Me.btnPostAutomatic.Size = New System.Drawing.Size(220, 23)
        Me.btnPostAutomatic.TabIndex = 3
        Me.btnPostAutomatic.Text = "&Post Invoices To QB"
        Me.btnPostAutomatic.UseVisualStyleBackColor = True
        '
        'lvMatchedInvoices
        '
        Me.lvMatchedInvoices.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lvMatchedInvoices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvMatchedInvoices.CheckBoxes = True
        Me.lvMatchedInvoices.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmCheckBox, Me.clmQBTxnId, Me.clmQBRefNo, Me.clmTotalAmount, Me.clmCustomer, Me.clmQBTxnDate, Me.clmDivider, Me.clmPmtTxnDate, Me.clmGatewayRefNo, Me.clmAuthCode, Me.clmChargeAmount, Me.clmPaymentMethod, Me.clmChargeStatus, Me.clmPmtTxnRef, Me.clmStatus})
        Me.lvMatchedInvoices.Dock = System.Windows.Forms.DockStyle.Top
        Me.lvMatchedInvoices.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvMatchedInvoices.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lvMatchedInvoices.FullRowSelect = True
        Me.lvMatchedInvoices.GridLines = True
        Me.lvMatchedInvoices.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvMatchedInvoices.Location = New System.Drawing.Point(0, 44)
        Me.lvMatchedInvoices.Name = "lvMatchedInvoices"
        Me.lvMatchedInvoices.Size = New System.Drawing.Size(987, 344)
        Me.lvMatchedInvoices.TabIndex = 0
        Me.lvMatchedInvoices.UseCompatibleStateImageBehavior = False
        Me.lvMatchedInvoices.View = System.Windows.Forms.View.Details
        '
        'clmCheckBox
        '
        Me.clmCheckBox.Text = "Select"
        Me.clmCheckBox.Width = 50
        '
        'clmQBTxnId
        '
        Me.clmQBTxnId.Text = "QB Txn. ID"
        Me.clmQBTxnId.Width = 1
        '
        'clmQBRefNo
        '
        Me.clmQBRefNo.Text = "QB Invoice No"
        Me.clmQBRefNo.Width = 90
        '
        'clmTotalAmount
        '
        Me.clmTotalAmount.Text = "Amount($)"
        Me.clmTotalAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clmTotalAmount.Width = 80
        '
        'clmCustomer
        '
        Me.clmCustomer.Text = "Customer Name"
        Me.clmCustomer.Width = 120
        '
        'clmQBTxnDate
        '
        Me.clmQBTxnDate.Text = "Txn. Date"
        Me.clmQBTxnDate.Width = 90
        '
        'clmDivider
        '
        Me.clmDivider.Text = ""
        Me.clmDivider.Width = 5
        '
        'clmPmtTxnDate
        '
        Me.clmPmtTxnDate.Text = "Payment Date"
        Me.clmPmtTxnDate.Width = 90
        '
        'clmGatewayRefNo
        '
        Me.clmGatewayRefNo.Text = "GatewayRefNo"
        Me.clmGatewayRefNo.Width = 90
        '
        'clmAuthCode
        '
        Me.clmAuthCode.Text = "AuthCode"
        Me.clmAuthCode.Width = 70
        '
        'clmChargeAmount
        '
        Me.clmChargeAmount.Text = "Charge Amount($)"
        Me.clmChargeAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'clmPaymentMethod
        '
        Me.clmPaymentMethod.Text = "Payment Method"
        Me.clmPaymentMethod.Width = 105
        '
        'clmChargeStatus
        '
        Me.clmChargeStatus.Text = "Charge Status"
        Me.clmChargeStatus.Width = 1
        '
        'clmPmtTxnRef
        '
        Me.clmPmtTxnRef.Text = "Payment Txn. Ref."
        Me.clmPmtTxnRef.Width = 0
        '
        'clmStatus
        '
        Me.clmStatus.Text = "Post Status Msg."
        Me.clmStatus.Width = 123
        '
        'BlendPanel2
        '
        Me.BlendPanel2.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Vertical, System.Drawing.SystemColors.InactiveBorder, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.BlendPanel2.Controls.Add(Me.chkSelectAll)
        Me.BlendPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.BlendPanel2.Location = New System.Drawing.Point(0, 0)
        Me.BlendPanel2.Name = "BlendPanel2"
        Me.BlendPanel2.Size = New System.Drawing.Size(987, 44)
        Me.BlendPanel2.TabIndex = 9
        '
        'chkSelectAll
        '
        Me.chkSelectAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkSelectAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelectAll.Location = New System.Drawing.Point(0, 0)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(69, 44)
        Me.chkSelectAll.TabIndex = 13
        Me.chkSelectAll.Text = "Select all"
        Me.chkSelectAll.UseVisualStyleBackColor = False
        '
        'tpManualMatch
        '
        Me.tpManualMatch.Controls.Add(Me.Qbopeninvoices1)
        Me.tpManualMatch.Controls.Add(Me.BlendPanel5)
        Me.tpManualMatch.Controls.Add(Me.lvManualMatchInvoices)
        Me.tpManualMatch.Controls.Add(Me.BlendPanel3)
        Me.tpManualMatch.Location = New System.Drawing.Point(4, 24)
        Me.tpManualMatch.Name = "tpManualMatch"
        Me.tpManualMatch.Size = New System.Drawing.Size(987, 427)
        Me.tpManualMatch.TabIndex = 1
        Me.tpManualMatch.Text = "Unmatched"
        Me.tpManualMatch.UseVisualStyleBackColor = True
        '
        'Qbopeninvoices1
        '
        Me.Qbopeninvoices1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Qbopeninvoices1.InvoiceAmount = 0
        Me.Qbopeninvoices1.Location = New System.Drawing.Point(194, 86)
        Me.Qbopeninvoices1.Name = "Qbopeninvoices1"
        Me.Qbopeninvoices1.Size = New System.Drawing.Size(599, 272)
        Me.Qbopeninvoices1.TabIndex = 13
        Me.Qbopeninvoices1.Visible = False
        '
        'BlendPanel5
        '
        Me.BlendPanel5.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Vertical, System.Drawing.SystemColors.InactiveCaption, System.Drawing.SystemColors.InactiveBorder)
        Me.BlendPanel5.Controls.Add(Me.lblStatusManual)
        Me.BlendPanel5.Controls.Add(Me.btnPostManual)
        Me.BlendPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlendPanel5.Location = New System.Drawing.Point(0, 391)
        Me.BlendPanel5.Name = "BlendPanel5"
        Me.BlendPanel5.Size = New System.Drawing.Size(987, 36)
        Me.BlendPanel5.TabIndex = 12
        '
        'lblStatusManual
        '
        Me.lblStatusManual.BackColor = System.Drawing.Color.Transparent
        Me.lblStatusManual.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusManual.ForeColor = System.Drawing.Color.Green
        Me.lblStatusManual.Location = New System.Drawing.Point(8, 3)
        Me.lblStatusManual.Name = "lblStatusManual"
        Me.lblStatusManual.Size = New System.Drawing.Size(654, 22)
        Me.lblStatusManual.TabIndex = 224
        Me.lblStatusManual.Text = "Searching and Loading transactions... "
        Me.lblStatusManual.Visible = False
        '
        'btnPostManual
        '
        Me.btnPostManual.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnPostManual.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnPostManual.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnPostManual.Location = New System.Drawing.Point(699, 6)
        Me.btnPostManual.Name = "btnPostManual"
        Me.btnPostManual.Size = New System.Drawing.Size(220, 23)
        Me.btnPostManual.TabIndex = 3
        Me.btnPostManual.Text = "&Post Invoices To QB"
        Me.btnPostManual.UseVisualStyleBackColor = True
        '
        'lvManualMatchInvoices
        '
        Me.lvManualMatchInvoices.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lvManualMatchInvoices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvManualMatchInvoices.CheckBoxes = True
        Me.lvManualMatchInvoices.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmSelectitem, Me.clmQBTxnId2, Me.clmQBInvoiceNo2, Me.clmTotalAmount2, Me.clmCustomerName2, Me.clmTxnDate2, Me.clmDivider2, Me.clmPaymentDate2, Me.clmGatewayRefNo2, Me.clmAuthCode2, Me.clmChargeAmount2, Me.clmPaymentMethod2, Me.clmChargeSatus2, Me.clmPmtTxnRef2, Me.clmStauts2})
        Me.lvManualMatchInvoices.Dock = System.Windows.Forms.DockStyle.Top
        Me.lvManualMatchInvoices.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvManualMatchInvoices.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lvManualMatchInvoices.FullRowSelect = True
        Me.lvManualMatchInvoices.GridLines = True
        Me.lvManualMatchInvoices.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvManualMatchInvoices.Location = New System.Drawing.Point(0, 44)
        Me.lvManualMatchInvoices.Name = "lvManualMatchInvoices"
        Me.lvManualMatchInvoices.Size = New System.Drawing.Size(987, 347)
        Me.lvManualMatchInvoices.TabIndex = 11
        Me.lvManualMatchInvoices.UseCompatibleStateImageBehavior = False
        Me.lvManualMatchInvoices.View = System.Windows.Forms.View.Details
        '
        'clmSelectitem
        '
        Me.clmSelectitem.Text = "Select"
        Me.clmSelectitem.Width = 50
        '
        'clmQBTxnId2
        '
        Me.clmQBTxnId2.Text = "QB Txn. ID"
        Me.clmQBTxnId2.Width = 1
        '
        'clmQBInvoiceNo2
        '
        Me.clmQBInvoiceNo2.Text = "QB Invoice No"
        Me.clmQBInvoiceNo2.Width = 85
        '
        'clmTotalAmount2
        '
        Me.clmTotalAmount2.Text = "Amount($)"
        Me.clmTotalAmount2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clmTotalAmount2.Width = 80
        '
        'clmCustomerName2
        '
        Me.clmCustomerName2.Text = "Customer Name"
        Me.clmCustomerName2.Width = 120
        '
        'clmTxnDate2
        '
        Me.clmTxnDate2.Text = "Txn. Date"
        Me.clmTxnDate2.Width = 80
        '
        'clmDivider2
        '
        Me.clmDivider2.Text = ""
        Me.clmDivider2.Width = 3
        '
        'clmPaymentDate2
        '
        Me.clmPaymentDate2.Text = "Payment Date"
        Me.clmPaymentDate2.Width = 90
        '
        'clmGatewayRefNo2
        '
        Me.clmGatewayRefNo2.Text = "GatewayRefNo"
        Me.clmGatewayRefNo2.Width = 90
        '
        'clmAuthCode2
        '
        Me.clmAuthCode2.Text = "AuthCode"
        Me.clmAuthCode2.Width = 80
        '
        'clmChargeAmount2
        '
        Me.clmChargeAmount2.Text = "Charge Amount($)"
        Me.clmChargeAmount2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clmChargeAmount2.Width = 70
        '
        'clmPaymentMethod2
        '
        Me.clmPaymentMethod2.Text = "Payment Method"
        Me.clmPaymentMethod2.Width = 90
        '
        'clmChargeSatus2
        '
        Me.clmChargeSatus2.Text = "Charge Status"
        Me.clmChargeSatus2.Width = 1
        '
        'clmPmtTxnRef2
        '
        Me.clmPmtTxnRef2.Text = "Payment Txn. Ref."
        Me.clmPmtTxnRef2.Width = 1
        '
        'clmStauts2
        '
        Me.clmStauts2.Text = "Post Status Msg."
        Me.clmStauts2.Width = 120
        '
        'BlendPanel3
        '
        Me.BlendPanel3.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Vertical, System.Drawing.SystemColors.InactiveCaption, System.Drawing.SystemColors.InactiveBorder)
        Me.BlendPanel3.Controls.Add(Me.btnDownloadAllInvoices)
        Me.BlendPanel3.Controls.Add(Me.chkSelectAllDownloadedInvoices)
        Me.BlendPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.BlendPanel3.Location = New System.Drawing.Point(0, 0)
        Me.BlendPanel3.Name = "BlendPanel3"
        Me.BlendPanel3.Size = New System.Drawing.Size(987, 44)
        Me.BlendPanel3.TabIndex = 10
        '
        'btnDownloadAllInvoices
        '
        Me.btnDownloadAllInvoices.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnDownloadAllInvoices.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnDownloadAllInvoices.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDownloadAllInvoices.Location = New System.Drawing.Point(699, 10)
        Me.btnDownloadAllInvoices.Name = "btnDownloadAllInvoices"
        Me.btnDownloadAllInvoices.Size = New System.Drawing.Size(220, 23)
        Me.btnDownloadAllInvoices.TabIndex = 14
        Me.btnDownloadAllInvoices.Text = "Download Invoices"
        Me.btnDownloadAllInvoices.UseVisualStyleBackColor = True
        '
        'chkSelectAllDownloadedInvoices
        '
        Me.chkSelectAllDownloadedInvoices.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkSelectAllDownloadedInvoices.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelectAllDownloadedInvoices.Location = New System.Drawing.Point(0, 0)
        Me.chkSelectAllDownloadedInvoices.Name = "chkSelectAllDownloadedInvoices"
        Me.chkSelectAllDownloadedInvoices.Size = New System.Drawing.Size(72, 44)
        Me.chkSelectAllDownloadedInvoices.TabIndex = 13
        Me.chkSelectAllDownloadedInvoices.Text = "Select all"
        Me.chkSelectAllDownloadedInvoices.UseVisualStyleBackColor = False
        '
        'pbDownloadMatchTransactions
        '
        Me.pbDownloadMatchTransactions.Location = New System.Drawing.Point(348, 514)
        Me.pbDownloadMatchTransactions.Name = "pbDownloadMatchTransactions"
        Me.pbDownloadMatchTransactions.Size = New System.Drawing.Size(230, 15)
        Me.pbDownloadMatchTransactions.TabIndex = 200
        Me.pbDownloadMatchTransactions.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnCancel.Location = New System.Drawing.Point(888, 514)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(79, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "C&lose"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lnkIntregratedPayroll
        '
        Me.lnkIntregratedPayroll.AutoSize = True
        Me.lnkIntregratedPayroll.BackColor = System.Drawing.Color.Transparent
        Me.lnkIntregratedPayroll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkIntregratedPayroll.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkIntregratedPayroll.Location = New System.Drawing.Point(163, 511)
        Me.lnkIntregratedPayroll.Name = "lnkIntregratedPayroll"
        Me.lnkIntregratedPayroll.Size = New System.Drawing.Size(137, 14)
        Me.lnkIntregratedPayroll.TabIndex = 6
        Me.lnkIntregratedPayroll.TabStop = True
        Me.lnkIntregratedPayroll.Text = "Integrated Payroll Solutions"
        '
        'lnkQBLiveTraining
        '
        Me.lnkQBLiveTraining.AutoSize = True
        Me.lnkQBLiveTraining.BackColor = System.Drawing.Color.Transparent
        Me.lnkQBLiveTraining.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkQBLiveTraining.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkQBLiveTraining.Location = New System.Drawing.Point(12, 511)
        Me.lnkQBLiveTraining.Name = "lnkQBLiveTraining"
        Me.lnkQBLiveTraining.Size = New System.Drawing.Size(136, 14)
        Me.lnkQBLiveTraining.TabIndex = 5
        Me.lnkQBLiveTraining.TabStop = True
        Me.lnkQBLiveTraining.Text = "Live QuickBooks® Training"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.SlateGray
        Me.Label8.Location = New System.Drawing.Point(0, 497)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(1003, 3)
        Me.Label8.TabIndex = 176
        '
        'btnDelete
        '
        Me.btnDelete.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnDelete.Location = New System.Drawing.Point(803, 514)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(79, 23)
        Me.btnDelete.TabIndex = 201
        Me.btnDelete.Text = "D&elete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'frmDownloadInvoices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(995, 668)
        Me.Controls.Add(Me.BlendPanel1)
        Me.Controls.Add(Me.lblHeader2)
        Me.Controls.Add(Me.blndPanelHeader)
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDownloadInvoices"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Download Email Invoices and Post to QB"
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.blndPanelHeader.ResumeLayout(False)
        Me.blndPanelHeader.PerformLayout()
        Me.BlendPanel1.ResumeLayout(False)
        Me.BlendPanel1.PerformLayout()
        Me.tcSearchResults.ResumeLayout(False)
        Me.tpAutomatic.ResumeLayout(False)
        Me.BlendPanel4.ResumeLayout(False)
        Me.BlendPanel2.ResumeLayout(False)
        Me.tpManualMatch.ResumeLayout(False)
        Me.BlendPanel5.ResumeLayout(False)
        Me.BlendPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHeader2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents blndPanelHeader As VbPowerPack.BlendPanel
    Friend WithEvents lblBatchSale As System.Windows.Forms.Label
    Friend WithEvents BlendPanel1 As VbPowerPack.BlendPanel
    Friend WithEvents pbDownloadMatchTransactions As System.Windows.Forms.ProgressBar
    Friend WithEvents btnPostAutomatic As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lnkIntregratedPayroll As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkQBLiveTraining As System.Windows.Forms.LinkLabel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tcSearchResults As System.Windows.Forms.TabControl
    Friend WithEvents lvMatchedInvoices As System.Windows.Forms.ListView
    Friend WithEvents BlendPanel2 As VbPowerPack.BlendPanel
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents lblStatusAutomatic As System.Windows.Forms.Label
    Private WithEvents tpAutomatic As System.Windows.Forms.TabPage
    Friend WithEvents clmQBRefNo As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmTotalAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmCustomer As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmPmtTxnDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmGatewayRefNo As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmAuthCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmPaymentMethod As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmDivider As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmChargeStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmQBTxnId As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmCheckBox As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmPmtTxnRef As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmQBTxnDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents tpManualMatch As System.Windows.Forms.TabPage
    Friend WithEvents lvManualMatchInvoices As System.Windows.Forms.ListView
    Friend WithEvents clmSelectitem As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmQBTxnId2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmQBInvoiceNo2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmTotalAmount2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmCustomerName2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmTxnDate2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmDivider2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmPaymentDate2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmGatewayRefNo2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmAuthCode2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmPaymentMethod2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmChargeSatus2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmPmtTxnRef2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmStauts2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BlendPanel3 As VbPowerPack.BlendPanel
    Friend WithEvents btnDownloadAllInvoices As System.Windows.Forms.Button
    Friend WithEvents chkSelectAllDownloadedInvoices As System.Windows.Forms.CheckBox
    Friend WithEvents clmChargeAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmChargeAmount2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents BlendPanel4 As VbPowerPack.BlendPanel
    Friend WithEvents BlendPanel5 As VbPowerPack.BlendPanel
    Friend WithEvents lblStatusManual As System.Windows.Forms.Label
    Friend WithEvents btnPostManual As System.Windows.Forms.Button
    Friend WithEvents Qbopeninvoices1 As CCApplication.QBOPENINVOICES
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
End Class
