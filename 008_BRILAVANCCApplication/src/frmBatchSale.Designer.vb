Partial Class frmBatchSale
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBatchSale))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.BlendPanel1 = New VbPowerPack.BlendPanel
        Me.lblSearchStatus = New System.Windows.Forms.Label
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnPrintReceipt = New System.Windows.Forms.Button
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.pbSearchTransactions = New System.Windows.Forms.ProgressBar
        Me.btnCharge = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lnkIntregratedPayroll = New System.Windows.Forms.LinkLabel
        Me.lnkQBLiveTraining = New System.Windows.Forms.LinkLabel
        Me.Label8 = New System.Windows.Forms.Label
        Me.searchResultPanel = New System.Windows.Forms.Panel
        Me.GetccdatAvb1 = New BRILAVAN.CCApplication.GETCCDATAvb
        Me.lblTransHelp = New System.Windows.Forms.Label
        Me.pnlTransactionTypesHelp = New System.Windows.Forms.Panel
        Me.lnkCloseHelp = New System.Windows.Forms.LinkLabel
        Me.lnkCloseHelpTop = New System.Windows.Forms.LinkLabel
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkDeclined = New System.Windows.Forms.CheckBox
        Me.chkApproved = New System.Windows.Forms.CheckBox
        Me.pnlUserPin = New System.Windows.Forms.Panel
        Me.cmbUserName = New System.Windows.Forms.ComboBox
        Me.lblPinUserName = New System.Windows.Forms.Label
        Me.btnUserPinClose = New System.Windows.Forms.Button
        Me.btnPinContinue = New System.Windows.Forms.Button
        Me.txtPinNumber = New System.Windows.Forms.TextBox
        Me.lblUserPin = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.lblUserName = New System.Windows.Forms.Label
        Me.pnlTRC = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTRCHelp = New System.Windows.Forms.Label
        Me.Viewlog1 = New BRILAVAN.CCApplication.VIEWLOG
        Me.GetECHECKDATAvb1 = New BRILAVAN.CCApplication.GetECHECKDATAvb
        Me.chkPurchasecard = New System.Windows.Forms.CheckBox
        Me.gbReadType = New System.Windows.Forms.GroupBox
        Me.chkExistingCC = New System.Windows.Forms.CheckBox
        Me.chkReallAll = New System.Windows.Forms.CheckBox
        Me.Loadcustomer1 = New BRILAVAN.CCApplication.LOADCUSTOMER
        Me.gbCustomerJob = New System.Windows.Forms.GroupBox
        Me.chkCustomerName = New System.Windows.Forms.CheckBox
        Me.picLoadCustomer = New System.Windows.Forms.PictureBox
        Me.lnkSwipeCCReader = New System.Windows.Forms.LinkLabel
        Me.lnkSwipeECheck = New System.Windows.Forms.LinkLabel
        Me.cmbPaymentMethod = New System.Windows.Forms.ComboBox
        Me.lblPaymentMethod = New System.Windows.Forms.Label
        Me.cmbCustomerJob = New System.Windows.Forms.ComboBox
        Me.lblCustomerJob = New System.Windows.Forms.Label
        Me.txtSelectedKey = New System.Windows.Forms.TextBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.lblKeyName = New System.Windows.Forms.Label
        Me.chkProcessByTRC = New System.Windows.Forms.CheckBox
        Me.grpTransactionNumberRange = New System.Windows.Forms.GroupBox
        Me.txtToNumber = New System.Windows.Forms.TextBox
        Me.txtFromNumber = New System.Windows.Forms.TextBox
        Me.lblToNumber = New System.Windows.Forms.Label
        Me.lblFromNumber = New System.Windows.Forms.Label
        Me.chkNumberRange = New System.Windows.Forms.CheckBox
        Me.grpTransactionDate = New System.Windows.Forms.GroupBox
        Me.chkDateRange = New System.Windows.Forms.CheckBox
        Me.lblToDate = New System.Windows.Forms.Label
        Me.lblFromDate = New System.Windows.Forms.Label
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker
        Me.grpTxnType = New System.Windows.Forms.GroupBox
        Me.rbSalesReceipt = New System.Windows.Forms.RadioButton
        Me.rbInvoice = New System.Windows.Forms.RadioButton
        Me.lblSearchHeader = New System.Windows.Forms.Label
        Me.chkSendEmailReceipt = New System.Windows.Forms.CheckBox
        Me.dgvPrintTxns = New System.Windows.Forms.DataGridView
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.tcSearchResults = New System.Windows.Forms.TabControl
        Me.tpResults = New System.Windows.Forms.TabPage
        Me.grdResult = New System.Windows.Forms.DataGridView
        Me.BlendPanel2 = New VbPowerPack.BlendPanel
        Me.chkGroupCharge = New System.Windows.Forms.CheckBox
        Me.chkSelectAll = New System.Windows.Forms.CheckBox
        Me.lblHeader2 = New System.Windows.Forms.Label
        Me.blndPanelHeader = New VbPowerPack.BlendPanel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblBatchSale = New System.Windows.Forms.Label
        Me.tmrCCTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tmrForCheckReader = New System.Windows.Forms.Timer(Me.components)
        Me.TRCToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BlendPanel1.SuspendLayout()
        Me.searchResultPanel.SuspendLayout()
        Me.pnlTransactionTypesHelp.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlUserPin.SuspendLayout()
        Me.pnlTRC.SuspendLayout()
        Me.gbReadType.SuspendLayout()
        Me.gbCustomerJob.SuspendLayout()
        CType(Me.picLoadCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTransactionNumberRange.SuspendLayout()
        Me.grpTransactionDate.SuspendLayout()
        Me.grpTxnType.SuspendLayout()
        CType(Me.dgvPrintTxns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcSearchResults.SuspendLayout()
        Me.tpResults.SuspendLayout()
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BlendPanel2.SuspendLayout()
        Me.blndPanelHeader.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BlendPanel1
        '
        Me.BlendPanel1.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Vertical, System.Drawing.SystemColors.InactiveCaption, System.Drawing.SystemColors.Window)
        Me.BlendPanel1.Controls.Add(Me.lblSearchStatus)
        Me.BlendPanel1.Controls.Add(Me.btnPrint)
        Me.BlendPanel1.Controls.Add(Me.btnPrintReceipt)
        Me.BlendPanel1.Controls.Add(Me.LinkLabel1)
        Me.BlendPanel1.Controls.Add(Me.pbSearchTransactions)
        Me.BlendPanel1.Controls.Add(Me.btnCharge)
        Me.BlendPanel1.Controls.Add(Me.btnCancel)
        Me.BlendPanel1.Controls.Add(Me.lnkIntregratedPayroll)
        Me.BlendPanel1.Controls.Add(Me.lnkQBLiveTraining)
        Me.BlendPanel1.Controls.Add(Me.Label8)
        Me.BlendPanel1.Controls.Add(Me.searchResultPanel)
        Me.BlendPanel1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BlendPanel1.Location = New System.Drawing.Point(0, 85)
        Me.BlendPanel1.Name = "BlendPanel1"
        Me.BlendPanel1.Size = New System.Drawing.Size(1079, 525)
        Me.BlendPanel1.TabIndex = 157
        '
        'lblSearchStatus
        '
        Me.lblSearchStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchStatus.ForeColor = System.Drawing.Color.Green
        Me.lblSearchStatus.Location = New System.Drawing.Point(5, 453)
        Me.lblSearchStatus.Name = "lblSearchStatus"
        Me.lblSearchStatus.Size = New System.Drawing.Size(791, 18)
        Me.lblSearchStatus.TabIndex = 223
        Me.lblSearchStatus.Text = "Searching and Loading transactions... "
        Me.lblSearchStatus.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.Enabled = False
        Me.btnPrint.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnPrint.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnPrint.Location = New System.Drawing.Point(844, 489)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(65, 23)
        Me.btnPrint.TabIndex = 255
        Me.btnPrint.Text = "&Print"
        Me.TRCToolTip.SetToolTip(Me.btnPrint, "Click to print Approved/Declined Transactions")
        Me.btnPrint.UseVisualStyleBackColor = True
        Me.btnPrint.Visible = False
        '
        'btnPrintReceipt
        '
        Me.btnPrintReceipt.Enabled = False
        Me.btnPrintReceipt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnPrintReceipt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnPrintReceipt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnPrintReceipt.Location = New System.Drawing.Point(765, 489)
        Me.btnPrintReceipt.Name = "btnPrintReceipt"
        Me.btnPrintReceipt.Size = New System.Drawing.Size(65, 23)
        Me.btnPrintReceipt.TabIndex = 254
        Me.btnPrintReceipt.Text = "&Print"
        Me.btnPrintReceipt.UseVisualStyleBackColor = True
        Me.btnPrintReceipt.Visible = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LinkLabel1.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.LinkLabel1.Location = New System.Drawing.Point(325, 498)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(97, 14)
        Me.LinkLabel1.TabIndex = 201
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "View Process Log"
        '
        'pbSearchTransactions
        '
        Me.pbSearchTransactions.Location = New System.Drawing.Point(470, 499)
        Me.pbSearchTransactions.Name = "pbSearchTransactions"
        Me.pbSearchTransactions.Size = New System.Drawing.Size(144, 15)
        Me.pbSearchTransactions.TabIndex = 200
        Me.pbSearchTransactions.Visible = False
        '
        'btnCharge
        '
        Me.btnCharge.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnCharge.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnCharge.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnCharge.Location = New System.Drawing.Point(921, 489)
        Me.btnCharge.Name = "btnCharge"
        Me.btnCharge.Size = New System.Drawing.Size(65, 23)
        Me.btnCharge.TabIndex = 15
        Me.btnCharge.Text = BTN_NAME_CHARGE
        Me.btnCharge.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnCancel.Location = New System.Drawing.Point(995, 489)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(65, 23)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "C&lose"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lnkIntregratedPayroll
        '
        Me.lnkIntregratedPayroll.AutoSize = True
        Me.lnkIntregratedPayroll.BackColor = System.Drawing.Color.Transparent
        Me.lnkIntregratedPayroll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkIntregratedPayroll.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkIntregratedPayroll.Location = New System.Drawing.Point(155, 499)
        Me.lnkIntregratedPayroll.Name = "lnkIntregratedPayroll"
        Me.lnkIntregratedPayroll.Size = New System.Drawing.Size(137, 14)
        Me.lnkIntregratedPayroll.TabIndex = 188
        Me.lnkIntregratedPayroll.TabStop = True
        Me.lnkIntregratedPayroll.Text = "Integrated Payroll Solutions"
        '
        'lnkQBLiveTraining
        '
        Me.lnkQBLiveTraining.AutoSize = True
        Me.lnkQBLiveTraining.BackColor = System.Drawing.Color.Transparent
        Me.lnkQBLiveTraining.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkQBLiveTraining.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkQBLiveTraining.Location = New System.Drawing.Point(3, 498)
        Me.lnkQBLiveTraining.Name = "lnkQBLiveTraining"
        Me.lnkQBLiveTraining.Size = New System.Drawing.Size(136, 14)
        Me.lnkQBLiveTraining.TabIndex = 187
        Me.lnkQBLiveTraining.TabStop = True
        Me.lnkQBLiveTraining.Text = "Live QuickBooks® Training"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.SlateGray
        Me.Label8.Location = New System.Drawing.Point(-3, 471)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(1163, 3)
        Me.Label8.TabIndex = 176
        '
        'searchResultPanel
        '
        Me.searchResultPanel.BackColor = System.Drawing.Color.Transparent
        Me.searchResultPanel.Controls.Add(Me.pnlUserPin)
        Me.searchResultPanel.Controls.Add(Me.GetccdatAvb1)
        Me.searchResultPanel.Controls.Add(Me.lblTransHelp)
        Me.searchResultPanel.Controls.Add(Me.pnlTransactionTypesHelp)
        Me.searchResultPanel.Controls.Add(Me.GroupBox1)
        Me.searchResultPanel.Controls.Add(Me.txtUser)
        Me.searchResultPanel.Controls.Add(Me.lblUserName)
        Me.searchResultPanel.Controls.Add(Me.pnlTRC)
        Me.searchResultPanel.Controls.Add(Me.lblTRCHelp)
        Me.searchResultPanel.Controls.Add(Me.Viewlog1)
        Me.searchResultPanel.Controls.Add(Me.GetECHECKDATAvb1)
        Me.searchResultPanel.Controls.Add(Me.chkPurchasecard)
        Me.searchResultPanel.Controls.Add(Me.gbReadType)
        Me.searchResultPanel.Controls.Add(Me.Loadcustomer1)
        Me.searchResultPanel.Controls.Add(Me.gbCustomerJob)
        Me.searchResultPanel.Controls.Add(Me.txtSelectedKey)
        Me.searchResultPanel.Controls.Add(Me.btnSearch)
        Me.searchResultPanel.Controls.Add(Me.btnClear)
        Me.searchResultPanel.Controls.Add(Me.lblKeyName)
        Me.searchResultPanel.Controls.Add(Me.chkProcessByTRC)
        Me.searchResultPanel.Controls.Add(Me.grpTransactionNumberRange)
        Me.searchResultPanel.Controls.Add(Me.grpTransactionDate)
        Me.searchResultPanel.Controls.Add(Me.grpTxnType)
        Me.searchResultPanel.Controls.Add(Me.lblSearchHeader)
        Me.searchResultPanel.Controls.Add(Me.chkSendEmailReceipt)
        Me.searchResultPanel.Controls.Add(Me.dgvPrintTxns)
        Me.searchResultPanel.Controls.Add(Me.btnRefresh)
        Me.searchResultPanel.Controls.Add(Me.tcSearchResults)
        Me.searchResultPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.searchResultPanel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.searchResultPanel.Location = New System.Drawing.Point(0, 0)
        Me.searchResultPanel.Name = "searchResultPanel"
        Me.searchResultPanel.Size = New System.Drawing.Size(1079, 450)
        Me.searchResultPanel.TabIndex = 3
        '
        'GetccdatAvb1
        '
        Me.GetccdatAvb1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GetccdatAvb1.Location = New System.Drawing.Point(198, 153)
        Me.GetccdatAvb1.Name = "GetccdatAvb1"
        Me.GetccdatAvb1.Size = New System.Drawing.Size(259, 218)
        Me.GetccdatAvb1.TabIndex = 257
        '
        'lblTransHelp
        '
        Me.lblTransHelp.Image = My.Resources.MyResources.HelpLogo
        Me.lblTransHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTransHelp.Location = New System.Drawing.Point(615, 211)
        Me.lblTransHelp.Name = "lblTransHelp"
        Me.lblTransHelp.Size = New System.Drawing.Size(18, 21)
        Me.lblTransHelp.TabIndex = 220
        Me.lblTransHelp.Visible = False
        '
        'pnlTransactionTypesHelp
        '
        Me.pnlTransactionTypesHelp.AutoScroll = True
        Me.pnlTransactionTypesHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTransactionTypesHelp.Controls.Add(Me.lnkCloseHelp)
        Me.pnlTransactionTypesHelp.Controls.Add(Me.lnkCloseHelpTop)
        Me.pnlTransactionTypesHelp.Controls.Add(Me.Label10)
        Me.pnlTransactionTypesHelp.Controls.Add(Me.Label15)
        Me.pnlTransactionTypesHelp.Location = New System.Drawing.Point(447, 235)
        Me.pnlTransactionTypesHelp.Name = "pnlTransactionTypesHelp"
        Me.pnlTransactionTypesHelp.Size = New System.Drawing.Size(300, 168)
        Me.pnlTransactionTypesHelp.TabIndex = 272
        Me.pnlTransactionTypesHelp.Visible = False
        '
        'lnkCloseHelp
        '
        Me.lnkCloseHelp.AutoSize = True
        Me.lnkCloseHelp.Location = New System.Drawing.Point(218, 703)
        Me.lnkCloseHelp.Name = "lnkCloseHelp"
        Me.lnkCloseHelp.Size = New System.Drawing.Size(58, 14)
        Me.lnkCloseHelp.TabIndex = 8
        Me.lnkCloseHelp.TabStop = True
        Me.lnkCloseHelp.Text = "Close Help"
        '
        'lnkCloseHelpTop
        '
        Me.lnkCloseHelpTop.AutoSize = True
        Me.lnkCloseHelpTop.Location = New System.Drawing.Point(210, 3)
        Me.lnkCloseHelpTop.Name = "lnkCloseHelpTop"
        Me.lnkCloseHelpTop.Size = New System.Drawing.Size(58, 14)
        Me.lnkCloseHelpTop.TabIndex = 7
        Me.lnkCloseHelpTop.TabStop = True
        Me.lnkCloseHelpTop.Text = "Close Help"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 7.75!)
        Me.Label10.Location = New System.Drawing.Point(-1, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(285, 713)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = resources.GetString("Label10.Text")
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(-3, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Help !"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkDeclined)
        Me.GroupBox1.Controls.Add(Me.chkApproved)
        Me.GroupBox1.Location = New System.Drawing.Point(826, 156)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(173, 48)
        Me.GroupBox1.TabIndex = 264
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Print Option"
        '
        'chkDeclined
        '
        Me.chkDeclined.AutoSize = True
        Me.chkDeclined.BackColor = System.Drawing.Color.Transparent
        Me.chkDeclined.Location = New System.Drawing.Point(94, 20)
        Me.chkDeclined.Name = "chkDeclined"
        Me.chkDeclined.Size = New System.Drawing.Size(67, 18)
        Me.chkDeclined.TabIndex = 11
        Me.chkDeclined.Text = "Declined"
        Me.chkDeclined.UseVisualStyleBackColor = False
        '
        'chkApproved
        '
        Me.chkApproved.AutoSize = True
        Me.chkApproved.BackColor = System.Drawing.Color.Transparent
        Me.chkApproved.Location = New System.Drawing.Point(13, 20)
        Me.chkApproved.Name = "chkApproved"
        Me.chkApproved.Size = New System.Drawing.Size(74, 18)
        Me.chkApproved.TabIndex = 10
        Me.chkApproved.Text = "Approved"
        Me.chkApproved.UseVisualStyleBackColor = False
        '
        'pnlUserPin
        '
        Me.pnlUserPin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlUserPin.Controls.Add(Me.cmbUserName)
        Me.pnlUserPin.Controls.Add(Me.lblPinUserName)
        Me.pnlUserPin.Controls.Add(Me.btnUserPinClose)
        Me.pnlUserPin.Controls.Add(Me.btnPinContinue)
        Me.pnlUserPin.Controls.Add(Me.txtPinNumber)
        Me.pnlUserPin.Controls.Add(Me.lblUserPin)
        Me.pnlUserPin.Location = New System.Drawing.Point(280, 210)
        Me.pnlUserPin.Name = "pnlUserPin"
        Me.pnlUserPin.Size = New System.Drawing.Size(317, 94)
        Me.pnlUserPin.TabIndex = 261
        Me.pnlUserPin.Visible = False
        '
        'cmbUserName
        '
        Me.cmbUserName.FormattingEnabled = True
        Me.cmbUserName.Location = New System.Drawing.Point(125, 9)
        Me.cmbUserName.Name = "cmbUserName"
        Me.cmbUserName.Size = New System.Drawing.Size(165, 22)
        Me.cmbUserName.TabIndex = 185
        Me.cmbUserName.Text = "---------------Select---------------"
        '
        'lblPinUserName
        '
        Me.lblPinUserName.AutoSize = True
        Me.lblPinUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblPinUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPinUserName.Location = New System.Drawing.Point(47, 12)
        Me.lblPinUserName.Name = "lblPinUserName"
        Me.lblPinUserName.Size = New System.Drawing.Size(69, 13)
        Me.lblPinUserName.TabIndex = 184
        Me.lblPinUserName.Text = "User Name"
        '
        'btnUserPinClose
        '
        Me.btnUserPinClose.BackgroundImage = CType(resources.GetObject("btnUserPinClose.BackgroundImage"), System.Drawing.Image)
        Me.btnUserPinClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnUserPinClose.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnUserPinClose.Location = New System.Drawing.Point(295, -3)
        Me.btnUserPinClose.Name = "btnUserPinClose"
        Me.btnUserPinClose.Size = New System.Drawing.Size(22, 22)
        Me.btnUserPinClose.TabIndex = 3
        Me.btnUserPinClose.UseVisualStyleBackColor = True
        '
        'btnPinContinue
        '
        Me.btnPinContinue.Location = New System.Drawing.Point(231, 61)
        Me.btnPinContinue.Name = "btnPinContinue"
        Me.btnPinContinue.Size = New System.Drawing.Size(59, 23)
        Me.btnPinContinue.TabIndex = 2
        Me.btnPinContinue.Text = "&Continue"
        Me.btnPinContinue.UseVisualStyleBackColor = True
        '
        'txtPinNumber
        '
        Me.txtPinNumber.Location = New System.Drawing.Point(125, 35)
        Me.txtPinNumber.MaxLength = 20
        Me.txtPinNumber.Name = "txtPinNumber"
        Me.txtPinNumber.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPinNumber.Size = New System.Drawing.Size(165, 20)
        Me.txtPinNumber.TabIndex = 1
        '
        'lblUserPin
        '
        Me.lblUserPin.AutoSize = True
        Me.lblUserPin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserPin.Location = New System.Drawing.Point(13, 38)
        Me.lblUserPin.Name = "lblUserPin"
        Me.lblUserPin.Size = New System.Drawing.Size(106, 13)
        Me.lblUserPin.TabIndex = 0
        Me.lblUserPin.Text = "Enter Pin Number"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(910, 5)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.ReadOnly = True
        Me.txtUser.Size = New System.Drawing.Size(141, 20)
        Me.txtUser.TabIndex = 263
        Me.txtUser.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Location = New System.Drawing.Point(846, 8)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(60, 14)
        Me.lblUserName.TabIndex = 262
        Me.lblUserName.Text = "User Name"
        '
        'pnlTRC
        '
        Me.pnlTRC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTRC.Controls.Add(Me.Label3)
        Me.pnlTRC.Controls.Add(Me.Label2)
        Me.pnlTRC.Controls.Add(Me.Label1)
        Me.pnlTRC.Location = New System.Drawing.Point(180, 280)
        Me.pnlTRC.Name = "pnlTRC"
        Me.pnlTRC.Size = New System.Drawing.Size(482, 218)
        Me.pnlTRC.TabIndex = 260
        Me.pnlTRC.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Image = My.Resources.Resources.payGaurd_small
        Me.Label3.Location = New System.Drawing.Point(7, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "      "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(443, 182)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Help !"
        '
        'lblTRCHelp
        '
        Me.lblTRCHelp.BackColor = System.Drawing.Color.Transparent
        Me.lblTRCHelp.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblTRCHelp.Image = My.Resources.MyResources.HelpLogo
        Me.lblTRCHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTRCHelp.Location = New System.Drawing.Point(167, 167)
        Me.lblTRCHelp.Name = "lblTRCHelp"
        Me.lblTRCHelp.Size = New System.Drawing.Size(24, 14)
        Me.lblTRCHelp.TabIndex = 259
        Me.lblTRCHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Viewlog1
        '
        Me.Viewlog1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Viewlog1.Location = New System.Drawing.Point(311, 250)
        Me.Viewlog1.Name = "Viewlog1"
        Me.Viewlog1.Size = New System.Drawing.Size(286, 218)
        Me.Viewlog1.TabIndex = 256
        Me.Viewlog1.Visible = False
        '
        'GetECHECKDATAvb1
        '
        Me.GetECHECKDATAvb1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GetECHECKDATAvb1.Location = New System.Drawing.Point(322, 280)
        Me.GetECHECKDATAvb1.Name = "GetECHECKDATAvb1"
        Me.GetECHECKDATAvb1.Size = New System.Drawing.Size(307, 246)
        Me.GetECHECKDATAvb1.TabIndex = 258
        Me.GetECHECKDATAvb1.Visible = False
        '
        'chkPurchasecard
        '
        Me.chkPurchasecard.AutoSize = True
        Me.chkPurchasecard.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPurchasecard.Location = New System.Drawing.Point(327, 167)
        Me.chkPurchasecard.Name = "chkPurchasecard"
        Me.chkPurchasecard.Size = New System.Drawing.Size(98, 18)
        Me.chkPurchasecard.TabIndex = 255
        Me.chkPurchasecard.Text = "Purchase Card"
        Me.chkPurchasecard.UseVisualStyleBackColor = True
        '
        'gbReadType
        '
        Me.gbReadType.Controls.Add(Me.chkExistingCC)
        Me.gbReadType.Controls.Add(Me.chkReallAll)
        Me.gbReadType.Location = New System.Drawing.Point(8, 77)
        Me.gbReadType.Name = "gbReadType"
        Me.gbReadType.Size = New System.Drawing.Size(176, 74)
        Me.gbReadType.TabIndex = 222
        Me.gbReadType.TabStop = False
        Me.gbReadType.Text = "Invoice Retrival Option"
        '
        'chkExistingCC
        '
        Me.chkExistingCC.AutoSize = True
        Me.chkExistingCC.BackColor = System.Drawing.Color.Transparent
        Me.chkExistingCC.Location = New System.Drawing.Point(6, 46)
        Me.chkExistingCC.Name = "chkExistingCC"
        Me.chkExistingCC.Size = New System.Drawing.Size(148, 18)
        Me.chkExistingCC.TabIndex = 11
        Me.chkExistingCC.Text = "Use existing Credit Card  "
        Me.chkExistingCC.UseVisualStyleBackColor = False
        Me.chkExistingCC.Visible = False
        '
        'chkReallAll
        '
        Me.chkReallAll.AutoSize = True
        Me.chkReallAll.BackColor = System.Drawing.Color.Transparent
        Me.chkReallAll.Checked = True
        Me.chkReallAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkReallAll.Location = New System.Drawing.Point(6, 23)
        Me.chkReallAll.Name = "chkReallAll"
        Me.chkReallAll.Size = New System.Drawing.Size(146, 18)
        Me.chkReallAll.TabIndex = 10
        Me.chkReallAll.Text = "All Recurring Invoice       "
        Me.chkReallAll.UseVisualStyleBackColor = False
        '
        'Loadcustomer1
        '
        Me.Loadcustomer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Loadcustomer1.Location = New System.Drawing.Point(431, 79)
        Me.Loadcustomer1.Name = "Loadcustomer1"
        Me.Loadcustomer1.Size = New System.Drawing.Size(221, 106)
        Me.Loadcustomer1.TabIndex = 221
        Me.Loadcustomer1.Visible = False
        '
        'gbCustomerJob
        '
        Me.gbCustomerJob.BackColor = System.Drawing.Color.Transparent
        Me.gbCustomerJob.Controls.Add(Me.chkCustomerName)
        Me.gbCustomerJob.Controls.Add(Me.picLoadCustomer)
        Me.gbCustomerJob.Controls.Add(Me.lnkSwipeCCReader)
        Me.gbCustomerJob.Controls.Add(Me.lnkSwipeECheck)
        Me.gbCustomerJob.Controls.Add(Me.cmbPaymentMethod)
        Me.gbCustomerJob.Controls.Add(Me.lblPaymentMethod)
        Me.gbCustomerJob.Controls.Add(Me.cmbCustomerJob)
        Me.gbCustomerJob.Controls.Add(Me.lblCustomerJob)
        Me.gbCustomerJob.Location = New System.Drawing.Point(245, 30)
        Me.gbCustomerJob.Name = "gbCustomerJob"
        Me.gbCustomerJob.Size = New System.Drawing.Size(268, 121)
        Me.gbCustomerJob.TabIndex = 199
        Me.gbCustomerJob.TabStop = False
        Me.gbCustomerJob.Text = "Customer && Job"
        '
        'chkCustomerName
        '
        Me.chkCustomerName.AutoSize = True
        Me.chkCustomerName.Location = New System.Drawing.Point(11, 15)
        Me.chkCustomerName.Name = "chkCustomerName"
        Me.chkCustomerName.Size = New System.Drawing.Size(124, 18)
        Me.chkCustomerName.TabIndex = 6
        Me.chkCustomerName.Text = "Use Customer Name"
        Me.chkCustomerName.UseVisualStyleBackColor = True
        '
        'picLoadCustomer
        '
        Me.picLoadCustomer.Enabled = False
        Me.picLoadCustomer.Image = My.Resources.MyResources.customer
        Me.picLoadCustomer.Location = New System.Drawing.Point(234, 38)
        Me.picLoadCustomer.Name = "picLoadCustomer"
        Me.picLoadCustomer.Size = New System.Drawing.Size(20, 20)
        Me.picLoadCustomer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLoadCustomer.TabIndex = 5
        Me.picLoadCustomer.TabStop = False
        Me.TRCToolTip.SetToolTip(Me.picLoadCustomer, "Define search")
        '
        'lnkSwipeCCReader
        '
        Me.lnkSwipeCCReader.AutoSize = True
        Me.lnkSwipeCCReader.Enabled = False
        Me.lnkSwipeCCReader.Location = New System.Drawing.Point(5, 99)
        Me.lnkSwipeCCReader.Name = "lnkSwipeCCReader"
        Me.lnkSwipeCCReader.Size = New System.Drawing.Size(121, 14)
        Me.lnkSwipeCCReader.TabIndex = 3
        Me.lnkSwipeCCReader.TabStop = True
        Me.lnkSwipeCCReader.Text = "CC Transaction Data <="
        Me.lnkSwipeCCReader.Visible = False
        '
        'lnkSwipeECheck
        '
        Me.lnkSwipeECheck.AutoSize = True
        Me.lnkSwipeECheck.Enabled = False
        Me.lnkSwipeECheck.Location = New System.Drawing.Point(123, 99)
        Me.lnkSwipeECheck.Name = "lnkSwipeECheck"
        Me.lnkSwipeECheck.Size = New System.Drawing.Size(147, 14)
        Me.lnkSwipeECheck.TabIndex = 4
        Me.lnkSwipeECheck.TabStop = True
        Me.lnkSwipeECheck.Text = "E-Check Transaction Data <="
        Me.lnkSwipeECheck.Visible = False
        '
        'cmbPaymentMethod
        '
        Me.cmbPaymentMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaymentMethod.DropDownWidth = 200
        Me.cmbPaymentMethod.Enabled = False
        Me.cmbPaymentMethod.Items.AddRange(New Object() {"Credit Card", "E-Check"})
        Me.cmbPaymentMethod.Location = New System.Drawing.Point(95, 72)
        Me.cmbPaymentMethod.Name = "cmbPaymentMethod"
        Me.cmbPaymentMethod.Size = New System.Drawing.Size(135, 22)
        Me.cmbPaymentMethod.TabIndex = 2
        '
        'lblPaymentMethod
        '
        Me.lblPaymentMethod.Location = New System.Drawing.Point(7, 72)
        Me.lblPaymentMethod.Name = "lblPaymentMethod"
        Me.lblPaymentMethod.Size = New System.Drawing.Size(96, 23)
        Me.lblPaymentMethod.TabIndex = 1
        Me.lblPaymentMethod.Text = "Payment Method"
        '
        'cmbCustomerJob
        '
        Me.cmbCustomerJob.DropDownHeight = 150
        Me.cmbCustomerJob.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCustomerJob.DropDownWidth = 250
        Me.cmbCustomerJob.Enabled = False
        Me.cmbCustomerJob.IntegralHeight = False
        Me.cmbCustomerJob.Location = New System.Drawing.Point(95, 35)
        Me.cmbCustomerJob.Name = "cmbCustomerJob"
        Me.cmbCustomerJob.Size = New System.Drawing.Size(135, 22)
        Me.cmbCustomerJob.TabIndex = 0
        '
        'lblCustomerJob
        '
        Me.lblCustomerJob.Location = New System.Drawing.Point(8, 35)
        Me.lblCustomerJob.Name = "lblCustomerJob"
        Me.lblCustomerJob.Size = New System.Drawing.Size(96, 23)
        Me.lblCustomerJob.TabIndex = 0
        Me.lblCustomerJob.Text = "Customer && Job"
        '
        'txtSelectedKey
        '
        Me.txtSelectedKey.Location = New System.Drawing.Point(705, 5)
        Me.txtSelectedKey.Name = "txtSelectedKey"
        Me.txtSelectedKey.ReadOnly = True
        Me.txtSelectedKey.Size = New System.Drawing.Size(132, 20)
        Me.txtSelectedKey.TabIndex = 197
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.Transparent
        Me.btnSearch.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnSearch.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnSearch.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnSearch.Location = New System.Drawing.Point(965, 64)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(86, 23)
        Me.btnSearch.TabIndex = 10
        Me.btnSearch.Text = "&Search"
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.Transparent
        Me.btnClear.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnClear.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnClear.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnClear.Location = New System.Drawing.Point(965, 100)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(86, 23)
        Me.btnClear.TabIndex = 12
        Me.btnClear.Text = "Cl&ear"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'lblKeyName
        '
        Me.lblKeyName.AutoSize = True
        Me.lblKeyName.BackColor = System.Drawing.Color.Transparent
        Me.lblKeyName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblKeyName.Location = New System.Drawing.Point(641, 8)
        Me.lblKeyName.Name = "lblKeyName"
        Me.lblKeyName.Size = New System.Drawing.Size(56, 14)
        Me.lblKeyName.TabIndex = 196
        Me.lblKeyName.Text = "Key Name"
        '
        'chkProcessByTRC
        '
        Me.chkProcessByTRC.AutoSize = True
        Me.chkProcessByTRC.BackColor = System.Drawing.Color.Transparent
        Me.chkProcessByTRC.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkProcessByTRC.Location = New System.Drawing.Point(12, 167)
        Me.chkProcessByTRC.Name = "chkProcessByTRC"
        Me.chkProcessByTRC.Size = New System.Drawing.Size(152, 18)
        Me.chkProcessByTRC.TabIndex = 9
        Me.chkProcessByTRC.Text = "Process with PayGuard™"
        Me.chkProcessByTRC.UseVisualStyleBackColor = False
        '
        'grpTransactionNumberRange
        '
        Me.grpTransactionNumberRange.Controls.Add(Me.txtToNumber)
        Me.grpTransactionNumberRange.Controls.Add(Me.txtFromNumber)
        Me.grpTransactionNumberRange.Controls.Add(Me.lblToNumber)
        Me.grpTransactionNumberRange.Controls.Add(Me.lblFromNumber)
        Me.grpTransactionNumberRange.Controls.Add(Me.chkNumberRange)
        Me.grpTransactionNumberRange.Location = New System.Drawing.Point(773, 31)
        Me.grpTransactionNumberRange.Name = "grpTransactionNumberRange"
        Me.grpTransactionNumberRange.Size = New System.Drawing.Size(170, 120)
        Me.grpTransactionNumberRange.TabIndex = 3
        Me.grpTransactionNumberRange.TabStop = False
        Me.grpTransactionNumberRange.Text = "Reference Number"
        '
        'txtToNumber
        '
        Me.txtToNumber.Enabled = False
        Me.txtToNumber.Location = New System.Drawing.Point(64, 88)
        Me.txtToNumber.Name = "txtToNumber"
        Me.txtToNumber.Size = New System.Drawing.Size(85, 20)
        Me.txtToNumber.TabIndex = 8
        '
        'txtFromNumber
        '
        Me.txtFromNumber.Enabled = False
        Me.txtFromNumber.Location = New System.Drawing.Point(64, 56)
        Me.txtFromNumber.Name = "txtFromNumber"
        Me.txtFromNumber.Size = New System.Drawing.Size(85, 20)
        Me.txtFromNumber.TabIndex = 7
        '
        'lblToNumber
        '
        Me.lblToNumber.Location = New System.Drawing.Point(16, 89)
        Me.lblToNumber.Name = "lblToNumber"
        Me.lblToNumber.Size = New System.Drawing.Size(40, 23)
        Me.lblToNumber.TabIndex = 6
        Me.lblToNumber.Text = "To"
        '
        'lblFromNumber
        '
        Me.lblFromNumber.Location = New System.Drawing.Point(16, 56)
        Me.lblFromNumber.Name = "lblFromNumber"
        Me.lblFromNumber.Size = New System.Drawing.Size(40, 23)
        Me.lblFromNumber.TabIndex = 5
        Me.lblFromNumber.Text = "From"
        '
        'chkNumberRange
        '
        Me.chkNumberRange.Location = New System.Drawing.Point(16, 24)
        Me.chkNumberRange.Name = "chkNumberRange"
        Me.chkNumberRange.Size = New System.Drawing.Size(144, 24)
        Me.chkNumberRange.TabIndex = 6
        Me.chkNumberRange.Text = "Use Ref Number"
        '
        'grpTransactionDate
        '
        Me.grpTransactionDate.Controls.Add(Me.chkDateRange)
        Me.grpTransactionDate.Controls.Add(Me.lblToDate)
        Me.grpTransactionDate.Controls.Add(Me.lblFromDate)
        Me.grpTransactionDate.Controls.Add(Me.dtpFromDate)
        Me.grpTransactionDate.Controls.Add(Me.dtpToDate)
        Me.grpTransactionDate.Location = New System.Drawing.Point(573, 31)
        Me.grpTransactionDate.Name = "grpTransactionDate"
        Me.grpTransactionDate.Size = New System.Drawing.Size(162, 120)
        Me.grpTransactionDate.TabIndex = 2
        Me.grpTransactionDate.TabStop = False
        Me.grpTransactionDate.Text = TRANSACTION_DATE
        '
        'chkDateRange
        '
        Me.chkDateRange.Location = New System.Drawing.Point(9, 24)
        Me.chkDateRange.Name = "chkDateRange"
        Me.chkDateRange.Size = New System.Drawing.Size(136, 24)
        Me.chkDateRange.TabIndex = 3
        Me.chkDateRange.Text = "Use Transaction Date"
        '
        'lblToDate
        '
        Me.lblToDate.Location = New System.Drawing.Point(9, 88)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(32, 23)
        Me.lblToDate.TabIndex = 3
        Me.lblToDate.Text = "To"
        '
        'lblFromDate
        '
        Me.lblFromDate.Location = New System.Drawing.Point(9, 56)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(32, 23)
        Me.lblFromDate.TabIndex = 2
        Me.lblFromDate.Text = "From"
        '
        'dtpFromDate
        '
        Me.dtpFromDate.CustomFormat = ""
        Me.dtpFromDate.Enabled = False
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFromDate.Location = New System.Drawing.Point(49, 56)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(96, 20)
        Me.dtpFromDate.TabIndex = 4
        '
        'dtpToDate
        '
        Me.dtpToDate.CustomFormat = ""
        Me.dtpToDate.Enabled = False
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpToDate.Location = New System.Drawing.Point(49, 88)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(96, 20)
        Me.dtpToDate.TabIndex = 5
        '
        'grpTxnType
        '
        Me.grpTxnType.Controls.Add(Me.rbSalesReceipt)
        Me.grpTxnType.Controls.Add(Me.rbInvoice)
        Me.grpTxnType.Location = New System.Drawing.Point(8, 30)
        Me.grpTxnType.Name = "grpTxnType"
        Me.grpTxnType.Size = New System.Drawing.Size(176, 45)
        Me.grpTxnType.TabIndex = 0
        Me.grpTxnType.TabStop = False
        Me.grpTxnType.Text = TRANS_TYPE
        '
        'rbSalesReceipt
        '
        Me.rbSalesReceipt.Location = New System.Drawing.Point(75, 16)
        Me.rbSalesReceipt.Name = "rbSalesReceipt"
        Me.rbSalesReceipt.Size = New System.Drawing.Size(104, 24)
        Me.rbSalesReceipt.TabIndex = 1
        Me.rbSalesReceipt.Text = "Sales Receipts"
        Me.rbSalesReceipt.Visible = False
        '
        'rbInvoice
        '
        Me.rbInvoice.Checked = True
        Me.rbInvoice.Location = New System.Drawing.Point(11, 15)
        Me.rbInvoice.Name = "rbInvoice"
        Me.rbInvoice.Size = New System.Drawing.Size(72, 24)
        Me.rbInvoice.TabIndex = 0
        Me.rbInvoice.TabStop = True
        Me.rbInvoice.Text = "Invoices"
        '
        'lblSearchHeader
        '
        Me.lblSearchHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchHeader.Location = New System.Drawing.Point(5, 11)
        Me.lblSearchHeader.Name = "lblSearchHeader"
        Me.lblSearchHeader.Size = New System.Drawing.Size(100, 23)
        Me.lblSearchHeader.TabIndex = 5
        Me.lblSearchHeader.Text = "Search Criteria"
        '
        'chkSendEmailReceipt
        '
        Me.chkSendEmailReceipt.AutoSize = True
        Me.chkSendEmailReceipt.BackColor = System.Drawing.Color.Transparent
        Me.chkSendEmailReceipt.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSendEmailReceipt.Location = New System.Drawing.Point(194, 167)
        Me.chkSendEmailReceipt.Name = "chkSendEmailReceipt"
        Me.chkSendEmailReceipt.Size = New System.Drawing.Size(118, 18)
        Me.chkSendEmailReceipt.TabIndex = 224
        Me.chkSendEmailReceipt.Text = "Send E-Mail receipt"
        Me.chkSendEmailReceipt.UseVisualStyleBackColor = False
        '
        'dgvPrintTxns
        '
        Me.dgvPrintTxns.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPrintTxns.Location = New System.Drawing.Point(661, 242)
        Me.dgvPrintTxns.Name = "dgvPrintTxns"
        Me.dgvPrintTxns.Size = New System.Drawing.Size(240, 150)
        Me.dgvPrintTxns.TabIndex = 265
        Me.dgvPrintTxns.Visible = False
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.BackgroundImage = CType(resources.GetObject("btnRefresh.BackgroundImage"), System.Drawing.Image)
        Me.btnRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnRefresh.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(418, 185)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(82, 25)
        Me.btnRefresh.TabIndex = 266
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'tcSearchResults
        '
        Me.tcSearchResults.Controls.Add(Me.tpResults)
        Me.tcSearchResults.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcSearchResults.Location = New System.Drawing.Point(13, 189)
        Me.tcSearchResults.Name = "tcSearchResults"
        Me.tcSearchResults.SelectedIndex = 0
        Me.tcSearchResults.Size = New System.Drawing.Size(1067, 258)
        Me.tcSearchResults.TabIndex = 202
        '
        'tpResults
        '
        Me.tpResults.Controls.Add(Me.grdResult)
        Me.tpResults.Controls.Add(Me.BlendPanel2)
        Me.tpResults.Location = New System.Drawing.Point(4, 23)
        Me.tpResults.Name = "tpResults"
        Me.tpResults.Size = New System.Drawing.Size(1059, 231)
        Me.tpResults.TabIndex = 0
        Me.tpResults.Text = TABPAGE_HEADER_SEARCH_RESULTS
        Me.tpResults.UseVisualStyleBackColor = True
        '
        'grdResult
        '
        Me.grdResult.AllowUserToAddRows = False
        Me.grdResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdResult.Location = New System.Drawing.Point(6, 22)
        Me.grdResult.Name = "grdResult"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdResult.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdResult.RowHeadersVisible = False
        Me.grdResult.Size = New System.Drawing.Size(1056, 209)
        Me.grdResult.TabIndex = 10
        '
        'BlendPanel2
        '
        Me.BlendPanel2.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Vertical, System.Drawing.SystemColors.InactiveCaption, System.Drawing.SystemColors.Window)
        Me.BlendPanel2.Controls.Add(Me.chkGroupCharge)
        Me.BlendPanel2.Controls.Add(Me.chkSelectAll)
        Me.BlendPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.BlendPanel2.Location = New System.Drawing.Point(0, 0)
        Me.BlendPanel2.Name = "BlendPanel2"
        Me.BlendPanel2.Size = New System.Drawing.Size(1059, 23)
        Me.BlendPanel2.TabIndex = 9
        '
        'chkGroupCharge
        '
        Me.chkGroupCharge.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGroupCharge.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkGroupCharge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGroupCharge.Location = New System.Drawing.Point(923, 0)
        Me.chkGroupCharge.Name = "chkGroupCharge"
        Me.chkGroupCharge.Size = New System.Drawing.Size(136, 23)
        Me.chkGroupCharge.TabIndex = 14
        Me.chkGroupCharge.Text = "Group charge option?"
        '
        'chkSelectAll
        '
        Me.chkSelectAll.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSelectAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkSelectAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelectAll.Location = New System.Drawing.Point(0, 0)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(79, 23)
        Me.chkSelectAll.TabIndex = 13
        Me.chkSelectAll.Text = "Select all"
        Me.chkSelectAll.UseVisualStyleBackColor = False
        '
        'lblHeader2
        '
        Me.lblHeader2.BackColor = System.Drawing.Color.SlateGray
        Me.lblHeader2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHeader2.Location = New System.Drawing.Point(0, 79)
        Me.lblHeader2.Name = "lblHeader2"
        Me.lblHeader2.Size = New System.Drawing.Size(1081, 6)
        Me.lblHeader2.TabIndex = 159
        '
        'blndPanelHeader
        '
        Me.blndPanelHeader.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.BackwardDiagonal, System.Drawing.SystemColors.GradientInactiveCaption, System.Drawing.SystemColors.Window)
        Me.blndPanelHeader.Controls.Add(Me.PictureBox1)
        Me.blndPanelHeader.Controls.Add(Me.lblBatchSale)
        Me.blndPanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.blndPanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.blndPanelHeader.Name = "blndPanelHeader"
        Me.blndPanelHeader.Size = New System.Drawing.Size(1081, 79)
        Me.blndPanelHeader.TabIndex = 160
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
        'lblBatchSale
        '
        Me.lblBatchSale.BackColor = System.Drawing.Color.Transparent
        Me.lblBatchSale.Font = New System.Drawing.Font("Arial Narrow", 16.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatchSale.Location = New System.Drawing.Point(812, 39)
        Me.lblBatchSale.Name = "lblBatchSale"
        Me.lblBatchSale.Size = New System.Drawing.Size(197, 23)
        Me.lblBatchSale.TabIndex = 130
        Me.lblBatchSale.Text = "Batch Sale"
        Me.lblBatchSale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tmrCCTimer
        '
        Me.tmrCCTimer.Interval = 1000
        '
        'tmrForCheckReader
        '
        Me.tmrForCheckReader.Interval = 1000
        '
        'TRCToolTip
        '
        Me.TRCToolTip.AutomaticDelay = 10
        Me.TRCToolTip.AutoPopDelay = 6000
        Me.TRCToolTip.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.TRCToolTip.InitialDelay = 10
        Me.TRCToolTip.ReshowDelay = 10
        Me.TRCToolTip.ShowAlways = True
        Me.TRCToolTip.StripAmpersands = True
        Me.TRCToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.TRCToolTip.ToolTipTitle = "Help"
        '
        'frmBatchSale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1081, 609)
        Me.Controls.Add(Me.lblHeader2)
        Me.Controls.Add(Me.blndPanelHeader)
        Me.Controls.Add(Me.BlendPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmBatchSale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Batch Sale "
        Me.TopMost = True
        Me.BlendPanel1.ResumeLayout(False)
        Me.BlendPanel1.PerformLayout()
        Me.searchResultPanel.ResumeLayout(False)
        Me.searchResultPanel.PerformLayout()
        Me.pnlTransactionTypesHelp.ResumeLayout(False)
        Me.pnlTransactionTypesHelp.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlUserPin.ResumeLayout(False)
        Me.pnlUserPin.PerformLayout()
        Me.pnlTRC.ResumeLayout(False)
        Me.pnlTRC.PerformLayout()
        Me.gbReadType.ResumeLayout(False)
        Me.gbReadType.PerformLayout()
        Me.gbCustomerJob.ResumeLayout(False)
        Me.gbCustomerJob.PerformLayout()
        CType(Me.picLoadCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTransactionNumberRange.ResumeLayout(False)
        Me.grpTransactionNumberRange.PerformLayout()
        Me.grpTransactionDate.ResumeLayout(False)
        Me.grpTxnType.ResumeLayout(False)
        CType(Me.dgvPrintTxns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcSearchResults.ResumeLayout(False)
        Me.tpResults.ResumeLayout(False)
        CType(Me.grdResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BlendPanel2.ResumeLayout(False)
        Me.blndPanelHeader.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
