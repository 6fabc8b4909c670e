Partial Class frmRefund
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRefund))
        Me.blndPanelWorkSpace = New VbPowerPack.BlendPanel()
        Me.GetccdatAvb1 = New BRILAVAN.CCApplication.GETCCDATAvb()
        Me.cmbTransactionTypes = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblTRCHelp = New System.Windows.Forms.Label()
        Me.pnlUserPin = New System.Windows.Forms.Panel()
        Me.cmbUserName = New System.Windows.Forms.ComboBox()
        Me.lblPinUserName = New System.Windows.Forms.Label()
        Me.btnPinContinue = New System.Windows.Forms.Button()
        Me.txtPinNumber = New System.Windows.Forms.TextBox()
        Me.lblUserPin = New System.Windows.Forms.Label()
        Me.btnUserPinClose = New System.Windows.Forms.Button()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.lblPayguard = New System.Windows.Forms.Label()
        Me.chkPayGuard = New System.Windows.Forms.CheckBox()
        Me.GrpTxnMode = New System.Windows.Forms.GroupBox()
        Me.rbtACH = New System.Windows.Forms.RadioButton()
        Me.rbtCC = New System.Windows.Forms.RadioButton()
        Me.GetECHECKDATAvb1 = New BRILAVAN.CCApplication.GetECHECKDATAvb()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Loadcustomer1 = New BRILAVAN.CCApplication.LOADCUSTOMER()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblCreditMemoRef = New System.Windows.Forms.Label()
        Me.pgBarResult = New System.Windows.Forms.ProgressBar()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtSourceKey = New System.Windows.Forms.TextBox()
        Me.lnkIntregratedPayroll = New System.Windows.Forms.LinkLabel()
        Me.lnkQBLiveTraining = New System.Windows.Forms.LinkLabel()
        Me.lblKeyName = New System.Windows.Forms.Label()
        Me.btnRefund = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblSearchHeader = New System.Windows.Forms.Label()
        Me.tbRefund = New System.Windows.Forms.TabControl()
        Me.tpRefundList = New System.Windows.Forms.TabPage()
        Me.pnlTRC = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lvRefundResult = New BRILAVAN.CCApplication.SMK_EditListView()
        Me.BlendPanel2 = New VbPowerPack.BlendPanel()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.chkSendEmailReceipt = New System.Windows.Forms.CheckBox()
        Me.tpVoidList = New System.Windows.Forms.TabPage()
        Me.lvVoidResult = New System.Windows.Forms.ListView()
        Me.lvcTranID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvcCustID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvcTranDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvcVoidAmount = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvcTranType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvcVoidStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.BlendPanel1 = New VbPowerPack.BlendPanel()
        Me.chkVoidChkAll = New System.Windows.Forms.CheckBox()
        Me.gbCustomerJob = New System.Windows.Forms.GroupBox()
        Me.lnkSwipeECheck = New System.Windows.Forms.LinkLabel()
        Me.picLoadCustomer = New System.Windows.Forms.PictureBox()
        Me.lnkSwipeCCReader = New System.Windows.Forms.LinkLabel()
        Me.cmbPaymentMethod = New System.Windows.Forms.ComboBox()
        Me.lblPaymentMethod = New System.Windows.Forms.Label()
        Me.cmbCustomerJob = New System.Windows.Forms.ComboBox()
        Me.lblCustomerJob = New System.Windows.Forms.Label()
        Me.gbNumberRange = New System.Windows.Forms.GroupBox()
        Me.txtToNumber = New System.Windows.Forms.TextBox()
        Me.txtFromNumber = New System.Windows.Forms.TextBox()
        Me.lblToNumber = New System.Windows.Forms.Label()
        Me.lblFromNumber = New System.Windows.Forms.Label()
        Me.chkNumberRange = New System.Windows.Forms.CheckBox()
        Me.gbDateRange = New System.Windows.Forms.GroupBox()
        Me.chkDateRange = New System.Windows.Forms.CheckBox()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.lblFooter = New System.Windows.Forms.Label()
        Me.btnMultiplePayguard = New System.Windows.Forms.Button()
        Me.lblHeader2 = New System.Windows.Forms.Label()
        Me.blndPanelHeader = New VbPowerPack.BlendPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblPaymentMethodHeader = New System.Windows.Forms.Label()
        Me.tmrCCTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TRCToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrForCheckReader = New System.Windows.Forms.Timer(Me.components)
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.chk = New System.Windows.Forms.CheckBox()
        Me.chkP = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.blndPanelWorkSpace.SuspendLayout()
        Me.pnlUserPin.SuspendLayout()
        Me.GrpTxnMode.SuspendLayout()
        Me.tbRefund.SuspendLayout()
        Me.tpRefundList.SuspendLayout()
        Me.pnlTRC.SuspendLayout()
        Me.BlendPanel2.SuspendLayout()
        Me.tpVoidList.SuspendLayout()
        Me.BlendPanel1.SuspendLayout()
        Me.gbCustomerJob.SuspendLayout()
        CType(Me.picLoadCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbNumberRange.SuspendLayout()
        Me.gbDateRange.SuspendLayout()
        Me.blndPanelHeader.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'blndPanelWorkSpace
        Me.blndPanelWorkSpace.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Vertical, System.Drawing.SystemColors.InactiveCaption, System.Drawing.SystemColors.Window)
        Me.blndPanelWorkSpace.Controls.Add(Me.GetccdatAvb1)
        Me.blndPanelWorkSpace.Controls.Add(Me.cmbTransactionTypes)
        Me.blndPanelWorkSpace.Controls.Add(Me.Label7)
        Me.blndPanelWorkSpace.Controls.Add(Me.lblTRCHelp)
        Me.blndPanelWorkSpace.Controls.Add(Me.pnlUserPin)
        Me.blndPanelWorkSpace.Controls.Add(Me.txtUserName)
        Me.blndPanelWorkSpace.Controls.Add(Me.lblUserName)
        Me.blndPanelWorkSpace.Controls.Add(Me.lblPayguard)
        Me.blndPanelWorkSpace.Controls.Add(Me.chkPayGuard)
        Me.blndPanelWorkSpace.Controls.Add(Me.GrpTxnMode)
        Me.blndPanelWorkSpace.Controls.Add(Me.GetECHECKDATAvb1)
        Me.blndPanelWorkSpace.Controls.Add(Me.Label1)
        Me.blndPanelWorkSpace.Controls.Add(Me.Loadcustomer1)
        Me.blndPanelWorkSpace.Controls.Add(Me.lblStatus)
        Me.blndPanelWorkSpace.Controls.Add(Me.lblCreditMemoRef)
        Me.blndPanelWorkSpace.Controls.Add(Me.pgBarResult)
        Me.blndPanelWorkSpace.Controls.Add(Me.btnClear)
        Me.blndPanelWorkSpace.Controls.Add(Me.btnSearch)
        Me.blndPanelWorkSpace.Controls.Add(Me.txtSourceKey)
        Me.blndPanelWorkSpace.Controls.Add(Me.lnkIntregratedPayroll)
        Me.blndPanelWorkSpace.Controls.Add(Me.lnkQBLiveTraining)
        Me.blndPanelWorkSpace.Controls.Add(Me.lblKeyName)
        Me.blndPanelWorkSpace.Controls.Add(Me.btnRefund)
        Me.blndPanelWorkSpace.Controls.Add(Me.btnCancel)
        Me.blndPanelWorkSpace.Controls.Add(Me.lblSearchHeader)
        Me.blndPanelWorkSpace.Controls.Add(Me.tbRefund)
        Me.blndPanelWorkSpace.Controls.Add(Me.gbCustomerJob)
        Me.blndPanelWorkSpace.Controls.Add(Me.gbNumberRange)
        Me.blndPanelWorkSpace.Controls.Add(Me.gbDateRange)
        Me.blndPanelWorkSpace.Controls.Add(Me.lblFooter)
        Me.blndPanelWorkSpace.Controls.Add(Me.btnMultiplePayguard)
        Me.blndPanelWorkSpace.Location = New System.Drawing.Point(0, 85)
        Me.blndPanelWorkSpace.Name = "blndPanelWorkSpace"
        Me.blndPanelWorkSpace.Size = New System.Drawing.Size(734, 537)
        Me.blndPanelWorkSpace.TabIndex = 161
        'GetccdatAvb1
        Me.GetccdatAvb1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GetccdatAvb1.Location = New System.Drawing.Point(95, 145)
        Me.GetccdatAvb1.Name = "GetccdatAvb1"
        Me.GetccdatAvb1.Size = New System.Drawing.Size(259, 177)
        Me.GetccdatAvb1.TabIndex = 222
        'cmbTransactionTypes
        Me.cmbTransactionTypes.FormattingEnabled = True
        Me.cmbTransactionTypes.Location = New System.Drawing.Point(102, 214)
        Me.cmbTransactionTypes.Name = "cmbTransactionTypes"
        Me.cmbTransactionTypes.Size = New System.Drawing.Size(165, 21)
        Me.cmbTransactionTypes.TabIndex = 267
        Me.cmbTransactionTypes.Text = "---------------Select---------------"
        Me.cmbTransactionTypes.Visible = False
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(6, 216)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 13)
        Me.Label7.TabIndex = 266
        Me.Label7.Text = "Transaction Type."
        Me.Label7.Visible = False
        'lblTRCHelp
        Me.lblTRCHelp.BackColor = System.Drawing.Color.Transparent
        Me.lblTRCHelp.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblTRCHelp.Image = My.Resources.MyResources.HelpLogo
        Me.lblTRCHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTRCHelp.Location = New System.Drawing.Point(153, 192)
        Me.lblTRCHelp.Name = "lblTRCHelp"
        Me.lblTRCHelp.Size = New System.Drawing.Size(24, 14)
        Me.lblTRCHelp.TabIndex = 265
        Me.lblTRCHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'pnlUserPin
        Me.pnlUserPin.BackColor = System.Drawing.Color.Transparent
        Me.pnlUserPin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlUserPin.Controls.Add(Me.cmbUserName)
        Me.pnlUserPin.Controls.Add(Me.lblPinUserName)
        Me.pnlUserPin.Controls.Add(Me.btnPinContinue)
        Me.pnlUserPin.Controls.Add(Me.txtPinNumber)
        Me.pnlUserPin.Controls.Add(Me.lblUserPin)
        Me.pnlUserPin.Controls.Add(Me.btnUserPinClose)
        Me.pnlUserPin.Location = New System.Drawing.Point(273, 185)
        Me.pnlUserPin.Name = "pnlUserPin"
        Me.pnlUserPin.Size = New System.Drawing.Size(317, 94)
        Me.pnlUserPin.TabIndex = 262
        Me.pnlUserPin.Visible = False
        'cmbUserName
        Me.cmbUserName.FormattingEnabled = True
        Me.cmbUserName.Location = New System.Drawing.Point(123, 10)
        Me.cmbUserName.Name = "cmbUserName"
        Me.cmbUserName.Size = New System.Drawing.Size(165, 21)
        Me.cmbUserName.TabIndex = 190
        Me.cmbUserName.Text = "---------------Select---------------"
        'lblPinUserName
        Me.lblPinUserName.AutoSize = True
        Me.lblPinUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblPinUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPinUserName.Location = New System.Drawing.Point(45, 13)
        Me.lblPinUserName.Name = "lblPinUserName"
        Me.lblPinUserName.Size = New System.Drawing.Size(69, 13)
        Me.lblPinUserName.TabIndex = 189
        Me.lblPinUserName.Text = "User Name"
        'btnPinContinue
        Me.btnPinContinue.Location = New System.Drawing.Point(229, 62)
        Me.btnPinContinue.Name = "btnPinContinue"
        Me.btnPinContinue.Size = New System.Drawing.Size(59, 23)
        Me.btnPinContinue.TabIndex = 188
        Me.btnPinContinue.Text = "&Continue"
        Me.btnPinContinue.UseVisualStyleBackColor = True
        'txtPinNumber
        Me.txtPinNumber.Location = New System.Drawing.Point(123, 36)
        Me.txtPinNumber.MaxLength = 20
        Me.txtPinNumber.Name = "txtPinNumber"
        Me.txtPinNumber.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPinNumber.Size = New System.Drawing.Size(165, 20)
        Me.txtPinNumber.TabIndex = 187
        'lblUserPin
        Me.lblUserPin.AutoSize = True
        Me.lblUserPin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserPin.Location = New System.Drawing.Point(11, 39)
        Me.lblUserPin.Name = "lblUserPin"
        Me.lblUserPin.Size = New System.Drawing.Size(106, 13)
        Me.lblUserPin.TabIndex = 186
        Me.lblUserPin.Text = "Enter Pin Number"
        'btnUserPinClose
        Me.btnUserPinClose.BackgroundImage = CType(resources.GetObject("btnUserPinClose.BackgroundImage"), System.Drawing.Image)
        Me.btnUserPinClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnUserPinClose.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnUserPinClose.Location = New System.Drawing.Point(295, -3)
        Me.btnUserPinClose.Name = "btnUserPinClose"
        Me.btnUserPinClose.Size = New System.Drawing.Size(22, 22)
        Me.btnUserPinClose.TabIndex = 3
        Me.btnUserPinClose.UseVisualStyleBackColor = True
        'txtUserName
        Me.txtUserName.Location = New System.Drawing.Point(297, 7)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.ReadOnly = True
        Me.txtUserName.Size = New System.Drawing.Size(147, 20)
        Me.txtUserName.TabIndex = 264
        'lblUserName
        Me.lblUserName.AutoSize = True
        Me.lblUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblUserName.Location = New System.Drawing.Point(225, 10)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(60, 13)
        Me.lblUserName.TabIndex = 263
        Me.lblUserName.Text = "User Name"
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'lblPayguard
        Me.lblPayguard.AutoSize = True
        Me.lblPayguard.BackColor = System.Drawing.Color.White
        Me.lblPayguard.Location = New System.Drawing.Point(179, 192)
        Me.lblPayguard.Name = "lblPayguard"
        Me.lblPayguard.Size = New System.Drawing.Size(0, 13)
        Me.lblPayguard.TabIndex = 227
        'chkPayGuard
        Me.chkPayGuard.BackColor = System.Drawing.Color.Transparent
        Me.chkPayGuard.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.chkPayGuard.Location = New System.Drawing.Point(8, 191)
        Me.chkPayGuard.Name = "chkPayGuard"
        Me.chkPayGuard.Size = New System.Drawing.Size(145, 17)
        Me.chkPayGuard.TabIndex = 164
        Me.chkPayGuard.Text = "Process with PayGuard™"
        Me.chkPayGuard.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkPayGuard.UseVisualStyleBackColor = False
        'GrpTxnMode
        Me.GrpTxnMode.BackColor = System.Drawing.Color.Transparent
        Me.GrpTxnMode.Controls.Add(Me.rbtACH)
        Me.GrpTxnMode.Controls.Add(Me.rbtCC)
        Me.GrpTxnMode.Location = New System.Drawing.Point(552, 193)
        Me.GrpTxnMode.Name = "GrpTxnMode"
        Me.GrpTxnMode.Size = New System.Drawing.Size(168, 37)
        Me.GrpTxnMode.TabIndex = 197
        Me.GrpTxnMode.TabStop = False
        Me.GrpTxnMode.Text = "Transaction Mode"
        Me.GrpTxnMode.Visible = False
        'rbtACH
        Me.rbtACH.AutoSize = True
        Me.rbtACH.Location = New System.Drawing.Point(113, 14)
        Me.rbtACH.Name = "rbtACH"
        Me.rbtACH.Size = New System.Drawing.Size(47, 17)
        Me.rbtACH.TabIndex = 1
        Me.rbtACH.TabStop = True
        Me.rbtACH.Text = "ACH"
        Me.rbtACH.UseVisualStyleBackColor = True
        'rbtCC
        Me.rbtCC.AutoSize = True
        Me.rbtCC.Location = New System.Drawing.Point(21, 14)
        Me.rbtCC.Name = "rbtCC"
        Me.rbtCC.Size = New System.Drawing.Size(77, 17)
        Me.rbtCC.TabIndex = 0
        Me.rbtCC.TabStop = True
        Me.rbtCC.Text = "Credit Card"
        Me.rbtCC.UseVisualStyleBackColor = True
        'GetECHECKDATAvb1
        Me.GetECHECKDATAvb1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GetECHECKDATAvb1.Location = New System.Drawing.Point(289, 145)
        Me.GetECHECKDATAvb1.Name = "GetECHECKDATAvb1"
        Me.GetECHECKDATAvb1.Size = New System.Drawing.Size(275, 169)
        Me.GetECHECKDATAvb1.TabIndex = 225
        Me.GetECHECKDATAvb1.Visible = False
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(25, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 224
        Me.Label1.Text = "Status :"
        'Loadcustomer1
        Me.Loadcustomer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Loadcustomer1.Location = New System.Drawing.Point(285, 86)
        Me.Loadcustomer1.Name = "Loadcustomer1"
        Me.Loadcustomer1.Size = New System.Drawing.Size(221, 104)
        Me.Loadcustomer1.TabIndex = 223
        Me.Loadcustomer1.Visible = False
        'lblStatus
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Green
        Me.lblStatus.Location = New System.Drawing.Point(76, 160)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(51, 13)
        Me.lblStatus.TabIndex = 214
        Me.lblStatus.Text = "Status :"
        'lblCreditMemoRef
        Me.lblCreditMemoRef.AutoSize = True
        Me.lblCreditMemoRef.BackColor = System.Drawing.Color.Transparent
        Me.lblCreditMemoRef.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreditMemoRef.ForeColor = System.Drawing.Color.Green
        Me.lblCreditMemoRef.Location = New System.Drawing.Point(76, 175)
        Me.lblCreditMemoRef.Name = "lblCreditMemoRef"
        Me.lblCreditMemoRef.Size = New System.Drawing.Size(0, 13)
        Me.lblCreditMemoRef.TabIndex = 196
        'pgBarResult
        Me.pgBarResult.Location = New System.Drawing.Point(321, 511)
        Me.pgBarResult.Name = "pgBarResult"
        Me.pgBarResult.Size = New System.Drawing.Size(185, 15)
        Me.pgBarResult.Step = 1
        Me.pgBarResult.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pgBarResult.TabIndex = 213
        Me.pgBarResult.Visible = False
        'btnClear
        Me.btnClear.Location = New System.Drawing.Point(629, 167)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 212
        Me.btnClear.Text = "&Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        'btnSearch
        Me.btnSearch.Location = New System.Drawing.Point(531, 167)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnSearch.TabIndex = 211
        Me.btnSearch.Text = "&Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        'txtSourceKey
        Me.txtSourceKey.Location = New System.Drawing.Point(512, 7)
        Me.txtSourceKey.Name = "txtSourceKey"
        Me.txtSourceKey.ReadOnly = True
        Me.txtSourceKey.Size = New System.Drawing.Size(208, 20)
        Me.txtSourceKey.TabIndex = 204
        'lnkIntregratedPayroll
        Me.lnkIntregratedPayroll.AutoSize = True
        Me.lnkIntregratedPayroll.BackColor = System.Drawing.Color.Transparent
        Me.lnkIntregratedPayroll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkIntregratedPayroll.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkIntregratedPayroll.Location = New System.Drawing.Point(151, 500)
        Me.lnkIntregratedPayroll.Name = "lnkIntregratedPayroll"
        Me.lnkIntregratedPayroll.Size = New System.Drawing.Size(137, 14)
        Me.lnkIntregratedPayroll.TabIndex = 202
        Me.lnkIntregratedPayroll.TabStop = True
        Me.lnkIntregratedPayroll.Text = "Integrated Payroll Solutions"
        'lnkQBLiveTraining
        Me.lnkQBLiveTraining.AutoSize = True
        Me.lnkQBLiveTraining.BackColor = System.Drawing.Color.Transparent
        Me.lnkQBLiveTraining.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkQBLiveTraining.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkQBLiveTraining.Location = New System.Drawing.Point(9, 500)
        Me.lnkQBLiveTraining.Name = "lnkQBLiveTraining"
        Me.lnkQBLiveTraining.Size = New System.Drawing.Size(136, 14)
        Me.lnkQBLiveTraining.TabIndex = 201
        Me.lnkQBLiveTraining.TabStop = True
        Me.lnkQBLiveTraining.Text = "Live QuickBooks® Training"
        'lblKeyName
        Me.lblKeyName.AutoSize = True
        Me.lblKeyName.BackColor = System.Drawing.Color.Transparent
        Me.lblKeyName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblKeyName.Location = New System.Drawing.Point(450, 10)
        Me.lblKeyName.Name = "lblKeyName"
        Me.lblKeyName.Size = New System.Drawing.Size(56, 14)
        Me.lblKeyName.TabIndex = 199
        Me.lblKeyName.Text = "Key Name"
        'btnRefund
        Me.btnRefund.Enabled = False
        Me.btnRefund.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnRefund.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnRefund.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnRefund.Location = New System.Drawing.Point(531, 508)
        Me.btnRefund.Name = "btnRefund"
        Me.btnRefund.Size = New System.Drawing.Size(75, 23)
        Me.btnRefund.TabIndex = 11
        Me.btnRefund.Text = "&Refund"
        Me.btnRefund.UseVisualStyleBackColor = True
        'btnCancel
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnCancel.Location = New System.Drawing.Point(624, 508)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "C&lose"
        Me.btnCancel.UseVisualStyleBackColor = True
        'lblSearchHeader
        Me.lblSearchHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchHeader.Location = New System.Drawing.Point(19, 11)
        Me.lblSearchHeader.Name = "lblSearchHeader"
        Me.lblSearchHeader.Size = New System.Drawing.Size(100, 23)
        Me.lblSearchHeader.TabIndex = 194
        Me.lblSearchHeader.Text = "Search Criteria"
        'tbRefund
        Me.tbRefund.Controls.Add(Me.tpRefundList)
        Me.tbRefund.Controls.Add(Me.tpVoidList)
        Me.tbRefund.Location = New System.Drawing.Point(6, 244)
        Me.tbRefund.Name = "tbRefund"
        Me.tbRefund.SelectedIndex = 0
        Me.tbRefund.Size = New System.Drawing.Size(714, 247)
        Me.tbRefund.TabIndex = 10
        'tpRefundList
        Me.tpRefundList.Controls.Add(Me.pnlTRC)
        Me.tpRefundList.Controls.Add(Me.lvRefundResult)
        Me.tpRefundList.Controls.Add(Me.BlendPanel2)
        Me.tpRefundList.Location = New System.Drawing.Point(4, 22)
        Me.tpRefundList.Name = "tpRefundList"
        Me.tpRefundList.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRefundList.Size = New System.Drawing.Size(706, 221)
        Me.tpRefundList.TabIndex = 0
        Me.tpRefundList.Text = "Refund"
        Me.tpRefundList.UseVisualStyleBackColor = True
        'pnlTRC
        Me.pnlTRC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTRC.Controls.Add(Me.Label4)
        Me.pnlTRC.Controls.Add(Me.Label5)
        Me.pnlTRC.Controls.Add(Me.Label6)
        Me.pnlTRC.Location = New System.Drawing.Point(172, 39)
        Me.pnlTRC.Name = "pnlTRC"
        Me.pnlTRC.Size = New System.Drawing.Size(472, 218)
        Me.pnlTRC.TabIndex = 266
        Me.pnlTRC.Visible = False
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Image = My.Resources.Resources.payGaurd_small
        Me.Label4.Location = New System.Drawing.Point(7, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "      "
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(422, 169)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = resources.GetString("Label5.Text")
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Help !"
        'lvRefundResult
        Me.lvRefundResult.CheckBoxes = True
        Me.lvRefundResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvRefundResult.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvRefundResult.FullRowSelect = True
        Me.lvRefundResult.GridLines = True
        Me.lvRefundResult.Location = New System.Drawing.Point(3, 26)
        Me.lvRefundResult.MultiSelect = False
        Me.lvRefundResult.Name = "lvRefundResult"
        Me.lvRefundResult.Size = New System.Drawing.Size(700, 192)
        Me.lvRefundResult.TabIndex = 195
        Me.lvRefundResult.UseCompatibleStateImageBehavior = False
        Me.lvRefundResult.View = System.Windows.Forms.View.Details
        'BlendPanel2
        Me.BlendPanel2.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Vertical, System.Drawing.SystemColors.InactiveCaption, System.Drawing.SystemColors.Window)
        Me.BlendPanel2.Controls.Add(Me.chkSelectAll)
        Me.BlendPanel2.Controls.Add(Me.chkSendEmailReceipt)
        Me.BlendPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.BlendPanel2.Location = New System.Drawing.Point(3, 3)
        Me.BlendPanel2.Name = "BlendPanel2"
        Me.BlendPanel2.Size = New System.Drawing.Size(700, 23)
        Me.BlendPanel2.TabIndex = 194
        'chkSelectAll
        Me.chkSelectAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelectAll.Location = New System.Drawing.Point(7, 4)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(112, 16)
        Me.chkSelectAll.TabIndex = 13
        Me.chkSelectAll.Text = "Select all "
        'chkSendEmailReceipt
        Me.chkSendEmailReceipt.AutoSize = True
        Me.chkSendEmailReceipt.BackColor = System.Drawing.Color.Transparent
        Me.chkSendEmailReceipt.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSendEmailReceipt.Location = New System.Drawing.Point(571, 3)
        Me.chkSendEmailReceipt.Name = "chkSendEmailReceipt"
        Me.chkSendEmailReceipt.Size = New System.Drawing.Size(118, 17)
        Me.chkSendEmailReceipt.TabIndex = 226
        Me.chkSendEmailReceipt.Text = "Send E-Mail receipt"
        Me.chkSendEmailReceipt.UseVisualStyleBackColor = False
        'tpVoidList
        Me.tpVoidList.Controls.Add(Me.lvVoidResult)
        Me.tpVoidList.Controls.Add(Me.BlendPanel1)
        Me.tpVoidList.Location = New System.Drawing.Point(4, 22)
        Me.tpVoidList.Name = "tpVoidList"
        Me.tpVoidList.Padding = New System.Windows.Forms.Padding(3)
        Me.tpVoidList.Size = New System.Drawing.Size(706, 221)
        Me.tpVoidList.TabIndex = 1
        Me.tpVoidList.Text = "Void"
        Me.tpVoidList.UseVisualStyleBackColor = True
        'lvVoidResult
        Me.lvVoidResult.CheckBoxes = True
        Me.lvVoidResult.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvcTranID, Me.lvcCustID, Me.lvcTranDate, Me.lvcVoidAmount, Me.lvcTranType, Me.lvcVoidStatus})
        Me.lvVoidResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvVoidResult.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvVoidResult.FullRowSelect = True
        Me.lvVoidResult.GridLines = True
        Me.lvVoidResult.Location = New System.Drawing.Point(3, 26)
        Me.lvVoidResult.MultiSelect = False
        Me.lvVoidResult.Name = "lvVoidResult"
        Me.lvVoidResult.Size = New System.Drawing.Size(700, 192)
        Me.lvVoidResult.TabIndex = 196
        Me.lvVoidResult.UseCompatibleStateImageBehavior = False
        Me.lvVoidResult.View = System.Windows.Forms.View.Details
        'lvcTranID
        Me.lvcTranID.Text = "Transaction No."
        Me.lvcTranID.Width = 103
        'lvcCustID
        Me.lvcCustID.Text = CardHolder
        Me.lvcCustID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lvcCustID.Width = 130
        'lvcTranDate
        Me.lvcTranDate.Text = "Transaction Date"
        Me.lvcTranDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lvcTranDate.Width = 110
        'lvcVoidAmount
        Me.lvcVoidAmount.Text = Trans_Amount
        Me.lvcVoidAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lvcVoidAmount.Width = 100
        'lvcTranType
        Me.lvcTranType.Text = "Transaction Type"
        Me.lvcTranType.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lvcTranType.Width = 101
        'lvcVoidStatus
        Me.lvcVoidStatus.Text = "Status"
        Me.lvcVoidStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lvcVoidStatus.Width = 130
        'BlendPanel1
        Me.BlendPanel1.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Vertical, System.Drawing.SystemColors.InactiveCaption, System.Drawing.SystemColors.Window)
        Me.BlendPanel1.Controls.Add(Me.chkVoidChkAll)
        Me.BlendPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.BlendPanel1.Location = New System.Drawing.Point(3, 3)
        Me.BlendPanel1.Name = "BlendPanel1"
        Me.BlendPanel1.Size = New System.Drawing.Size(700, 23)
        Me.BlendPanel1.TabIndex = 195
        'chkVoidChkAll
        Me.chkVoidChkAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVoidChkAll.Location = New System.Drawing.Point(7, 4)
        Me.chkVoidChkAll.Name = "chkVoidChkAll"
        Me.chkVoidChkAll.Size = New System.Drawing.Size(112, 16)
        Me.chkVoidChkAll.TabIndex = 215
        Me.chkVoidChkAll.Text = "Select all "
        'gbCustomerJob
        Me.gbCustomerJob.BackColor = System.Drawing.Color.Transparent
        Me.gbCustomerJob.Controls.Add(Me.lnkSwipeECheck)
        Me.gbCustomerJob.Controls.Add(Me.picLoadCustomer)
        Me.gbCustomerJob.Controls.Add(Me.lnkSwipeCCReader)
        Me.gbCustomerJob.Controls.Add(Me.cmbPaymentMethod)
        Me.gbCustomerJob.Controls.Add(Me.lblPaymentMethod)
        Me.gbCustomerJob.Controls.Add(Me.cmbCustomerJob)
        Me.gbCustomerJob.Controls.Add(Me.lblCustomerJob)
        Me.gbCustomerJob.Location = New System.Drawing.Point(19, 34)
        Me.gbCustomerJob.Name = "gbCustomerJob"
        Me.gbCustomerJob.Size = New System.Drawing.Size(274, 123)
        Me.gbCustomerJob.TabIndex = 189
        Me.gbCustomerJob.TabStop = False
        Me.gbCustomerJob.Text = "Customer && Job"
        'lnkSwipeECheck
        Me.lnkSwipeECheck.AutoSize = True
        Me.lnkSwipeECheck.Enabled = False
        Me.lnkSwipeECheck.Location = New System.Drawing.Point(122, 95)
        Me.lnkSwipeECheck.Name = "lnkSwipeECheck"
        Me.lnkSwipeECheck.Size = New System.Drawing.Size(148, 13)
        Me.lnkSwipeECheck.TabIndex = 7
        Me.lnkSwipeECheck.TabStop = True
        Me.lnkSwipeECheck.Text = "E-Check Transaction Data <="
        Me.lnkSwipeECheck.Visible = False
        'picLoadCustomer
        Me.picLoadCustomer.Image = My.Resources.MyResources.customer
        Me.picLoadCustomer.Location = New System.Drawing.Point(237, 32)
        Me.picLoadCustomer.Name = "picLoadCustomer"
        Me.picLoadCustomer.Size = New System.Drawing.Size(29, 24)
        Me.picLoadCustomer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picLoadCustomer.TabIndex = 6
        Me.picLoadCustomer.TabStop = False
        Me.TRCToolTip.SetToolTip(Me.picLoadCustomer, "Define search")
        'lnkSwipeCCReader
        Me.lnkSwipeCCReader.AutoSize = True
        Me.lnkSwipeCCReader.Enabled = False
        Me.lnkSwipeCCReader.Location = New System.Drawing.Point(6, 95)
        Me.lnkSwipeCCReader.Name = "lnkSwipeCCReader"
        Me.lnkSwipeCCReader.Size = New System.Drawing.Size(121, 13)
        Me.lnkSwipeCCReader.TabIndex = 3
        Me.lnkSwipeCCReader.TabStop = True
        Me.lnkSwipeCCReader.Text = "CC Transaction Data =>"
        Me.lnkSwipeCCReader.Visible = False
        'cmbPaymentMethod
        Me.cmbPaymentMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaymentMethod.Items.AddRange(New Object() {"Credit Card", "E-Check"})
        Me.cmbPaymentMethod.Location = New System.Drawing.Point(95, 69)
        Me.cmbPaymentMethod.Name = "cmbPaymentMethod"
        Me.cmbPaymentMethod.Size = New System.Drawing.Size(174, 21)
        Me.cmbPaymentMethod.TabIndex = 2
        'lblPaymentMethod
        Me.lblPaymentMethod.Location = New System.Drawing.Point(4, 69)
        Me.lblPaymentMethod.Name = "lblPaymentMethod"
        Me.lblPaymentMethod.Size = New System.Drawing.Size(96, 23)
        Me.lblPaymentMethod.TabIndex = 1
        Me.lblPaymentMethod.Text = "Payment Method"
        'cmbCustomerJob
        Me.cmbCustomerJob.DropDownHeight = 150
        Me.cmbCustomerJob.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCustomerJob.DropDownWidth = 250
        Me.cmbCustomerJob.IntegralHeight = False
        Me.cmbCustomerJob.Location = New System.Drawing.Point(95, 33)
        Me.cmbCustomerJob.Name = "cmbCustomerJob"
        Me.cmbCustomerJob.Size = New System.Drawing.Size(135, 21)
        Me.cmbCustomerJob.TabIndex = 0
        'lblCustomerJob
        Me.lblCustomerJob.Location = New System.Drawing.Point(5, 33)
        Me.lblCustomerJob.Name = "lblCustomerJob"
        Me.lblCustomerJob.Size = New System.Drawing.Size(96, 23)
        Me.lblCustomerJob.TabIndex = 0
        Me.lblCustomerJob.Text = "Customer && Job"
        'gbNumberRange
        Me.gbNumberRange.BackColor = System.Drawing.Color.Transparent
        Me.gbNumberRange.Controls.Add(Me.txtToNumber)
        Me.gbNumberRange.Controls.Add(Me.txtFromNumber)
        Me.gbNumberRange.Controls.Add(Me.lblToNumber)
        Me.gbNumberRange.Controls.Add(Me.lblFromNumber)
        Me.gbNumberRange.Controls.Add(Me.chkNumberRange)
        Me.gbNumberRange.Location = New System.Drawing.Point(512, 37)
        Me.gbNumberRange.Name = "gbNumberRange"
        Me.gbNumberRange.Size = New System.Drawing.Size(208, 120)
        Me.gbNumberRange.TabIndex = 188
        Me.gbNumberRange.TabStop = False
        Me.gbNumberRange.Text = "Credit Memo Number"
        'txtToNumber
        Me.txtToNumber.Enabled = False
        Me.txtToNumber.Location = New System.Drawing.Point(61, 81)
        Me.txtToNumber.MaxLength = 8
        Me.txtToNumber.Name = "txtToNumber"
        Me.txtToNumber.Size = New System.Drawing.Size(105, 20)
        Me.txtToNumber.TabIndex = 7
        'txtFromNumber
        Me.txtFromNumber.Enabled = False
        Me.txtFromNumber.Location = New System.Drawing.Point(61, 49)
        Me.txtFromNumber.MaxLength = 8
        Me.txtFromNumber.Name = "txtFromNumber"
        Me.txtFromNumber.Size = New System.Drawing.Size(105, 20)
        Me.txtFromNumber.TabIndex = 6
        'lblToNumber
        Me.lblToNumber.Location = New System.Drawing.Point(13, 81)
        Me.lblToNumber.Name = "lblToNumber"
        Me.lblToNumber.Size = New System.Drawing.Size(40, 23)
        Me.lblToNumber.TabIndex = 6
        Me.lblToNumber.Text = "To"
        'lblFromNumber
        Me.lblFromNumber.Location = New System.Drawing.Point(13, 49)
        Me.lblFromNumber.Name = "lblFromNumber"
        Me.lblFromNumber.Size = New System.Drawing.Size(40, 23)
        Me.lblFromNumber.TabIndex = 5
        Me.lblFromNumber.Text = "From"
        'chkNumberRange
        Me.chkNumberRange.Location = New System.Drawing.Point(14, 19)
        Me.chkNumberRange.Name = "chkNumberRange"
        Me.chkNumberRange.Size = New System.Drawing.Size(161, 24)
        Me.chkNumberRange.TabIndex = 5
        Me.chkNumberRange.Text = "Use Credit Memo Number"
        'gbDateRange
        Me.gbDateRange.BackColor = System.Drawing.Color.Transparent
        Me.gbDateRange.Controls.Add(Me.chkDateRange)
        Me.gbDateRange.Controls.Add(Me.lblToDate)
        Me.gbDateRange.Controls.Add(Me.lblFromDate)
        Me.gbDateRange.Controls.Add(Me.dtpFromDate)
        Me.gbDateRange.Controls.Add(Me.dtpToDate)
        Me.gbDateRange.Location = New System.Drawing.Point(317, 37)
        Me.gbDateRange.Name = "gbDateRange"
        Me.gbDateRange.Size = New System.Drawing.Size(168, 120)
        Me.gbDateRange.TabIndex = 187
        Me.gbDateRange.TabStop = False
        Me.gbDateRange.Text = "Credit Memo Date"
        'chkDateRange
        Me.chkDateRange.Location = New System.Drawing.Point(16, 24)
        Me.chkDateRange.Name = "chkDateRange"
        Me.chkDateRange.Size = New System.Drawing.Size(136, 24)
        Me.chkDateRange.TabIndex = 2
        Me.chkDateRange.Text = "Credit Memo Date"
        'lblToDate
        Me.lblToDate.Location = New System.Drawing.Point(16, 88)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(32, 23)
        Me.lblToDate.TabIndex = 3
        Me.lblToDate.Text = "To"
        'lblFromDate
        Me.lblFromDate.Location = New System.Drawing.Point(16, 56)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(32, 23)
        Me.lblFromDate.TabIndex = 2
        Me.lblFromDate.Text = "From"
        'dtpFromDate
        Me.dtpFromDate.CustomFormat = ""
        Me.dtpFromDate.Enabled = False
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFromDate.Location = New System.Drawing.Point(56, 56)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(96, 20)
        Me.dtpFromDate.TabIndex = 3
        'dtpToDate
        Me.dtpToDate.CustomFormat = ""
        Me.dtpToDate.Enabled = False
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpToDate.Location = New System.Drawing.Point(56, 88)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(96, 20)
        Me.dtpToDate.TabIndex = 4
        'lblFooter
        Me.lblFooter.BackColor = System.Drawing.Color.SlateGray
        Me.lblFooter.Location = New System.Drawing.Point(0, 495)
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.Size = New System.Drawing.Size(734, 3)
        Me.lblFooter.TabIndex = 184
        'btnMultiplePayguard
        Me.btnMultiplePayguard.BackgroundImage = My.Resources.Resources.payGaurd
        Me.btnMultiplePayguard.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMultiplePayguard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMultiplePayguard.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMultiplePayguard.Location = New System.Drawing.Point(216, 183)
        Me.btnMultiplePayguard.Name = "btnMultiplePayguard"
        Me.btnMultiplePayguard.Size = New System.Drawing.Size(40, 25)
        Me.btnMultiplePayguard.TabIndex = 226
        Me.btnMultiplePayguard.UseVisualStyleBackColor = True
        'lblHeader2
        Me.lblHeader2.BackColor = System.Drawing.Color.SlateGray
        Me.lblHeader2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHeader2.Location = New System.Drawing.Point(0, 79)
        Me.lblHeader2.Name = "lblHeader2"
        Me.lblHeader2.Size = New System.Drawing.Size(737, 6)
        Me.lblHeader2.TabIndex = 162
        'blndPanelHeader
        Me.blndPanelHeader.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Horizontal, System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.blndPanelHeader.Controls.Add(Me.PictureBox1)
        Me.blndPanelHeader.Controls.Add(Me.lblPaymentMethodHeader)
        Me.blndPanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.blndPanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.blndPanelHeader.Name = "blndPanelHeader"
        Me.blndPanelHeader.Size = New System.Drawing.Size(737, 79)
        Me.blndPanelHeader.TabIndex = 163
        'PictureBox1
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.ErrorImage = Nothing
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(116, 79)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 154
        Me.PictureBox1.TabStop = False
        'lblPaymentMethodHeader
        Me.lblPaymentMethodHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblPaymentMethodHeader.Font = New System.Drawing.Font("Arial Narrow", 16.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPaymentMethodHeader.Location = New System.Drawing.Point(512, 38)
        Me.lblPaymentMethodHeader.Name = "lblPaymentMethodHeader"
        Me.lblPaymentMethodHeader.Size = New System.Drawing.Size(197, 23)
        Me.lblPaymentMethodHeader.TabIndex = 130
        Me.lblPaymentMethodHeader.Text = "Refund "
        Me.lblPaymentMethodHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'tmrCCTimer
        Me.tmrCCTimer.Interval = 1000
        'TRCToolTip
        Me.TRCToolTip.AutomaticDelay = 10
        Me.TRCToolTip.AutoPopDelay = 6000
        Me.TRCToolTip.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.TRCToolTip.InitialDelay = 10
        Me.TRCToolTip.ReshowDelay = 10
        Me.TRCToolTip.ShowAlways = True
        Me.TRCToolTip.StripAmpersands = True
        Me.TRCToolTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.TRCToolTip.ToolTipTitle = "Help"
        'tmrForCheckReader
        Me.tmrForCheckReader.Interval = 1000
        'RadioButton1
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(6, 0)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(90, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "RadioButton1"
        Me.RadioButton1.UseVisualStyleBackColor = True
        'RadioButton2
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(88, 14)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(47, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "ACH"
        Me.RadioButton2.UseVisualStyleBackColor = True
        'CheckBox1
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(6, 188)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(81, 17)
        Me.CheckBox1.TabIndex = 164
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        'chk
        Me.chk.AutoSize = True
        Me.chk.Location = New System.Drawing.Point(6, 188)
        Me.chk.Name = "chk"
        Me.chk.Size = New System.Drawing.Size(81, 17)
        Me.chk.TabIndex = 164
        Me.chk.Text = "CheckBox1"
        Me.chk.UseVisualStyleBackColor = True
        'chkP
        Me.chkP.AutoSize = True
        Me.chkP.Location = New System.Drawing.Point(6, 188)
        Me.chkP.Name = "chkP"
        Me.chkP.Size = New System.Drawing.Size(81, 17)
        Me.chkP.TabIndex = 164
        Me.chkP.Text = "CheckBox1"
        Me.chkP.UseVisualStyleBackColor = True
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(377, 182)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = resources.GetString("Label2.Text")
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Help !"
        'frmRefund
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(737, 624)
        Me.Controls.Add(Me.lblHeader2)
        Me.Controls.Add(Me.blndPanelHeader)
        Me.Controls.Add(Me.blndPanelWorkSpace)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmRefund"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Refund"
        Me.TopMost = True
        Me.blndPanelWorkSpace.ResumeLayout(False)
        Me.blndPanelWorkSpace.PerformLayout()
        Me.pnlUserPin.ResumeLayout(False)
        Me.pnlUserPin.PerformLayout()
        Me.GrpTxnMode.ResumeLayout(False)
        Me.GrpTxnMode.PerformLayout()
        Me.tbRefund.ResumeLayout(False)
        Me.tpRefundList.ResumeLayout(False)
        Me.pnlTRC.ResumeLayout(False)
        Me.pnlTRC.PerformLayout()
        Me.BlendPanel2.ResumeLayout(False)
        Me.BlendPanel2.PerformLayout()
        Me.tpVoidList.ResumeLayout(False)
        Me.BlendPanel1.ResumeLayout(False)
        Me.gbCustomerJob.ResumeLayout(False)
        Me.gbCustomerJob.PerformLayout()
        CType(Me.picLoadCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbNumberRange.ResumeLayout(False)
        Me.gbNumberRange.PerformLayout()
        Me.gbDateRange.ResumeLayout(False)
        Me.blndPanelHeader.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
