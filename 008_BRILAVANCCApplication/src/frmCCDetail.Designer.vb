Partial Class frmCCDetail
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCCDetail))
        Me.lblHeader2 = New System.Windows.Forms.Label
        Me.blndPanelHeader = New VbPowerPack.BlendPanel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblPaymentMethodHeader = New System.Windows.Forms.Label
        Me.PnlUserPin = New System.Windows.Forms.Panel
        Me.cmbUserName = New System.Windows.Forms.ComboBox
        Me.lblPinUserName = New System.Windows.Forms.Label
        Me.btnUserPinClose = New System.Windows.Forms.Button
        Me.btnContinue = New System.Windows.Forms.Button
        Me.txtUserPin = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.BlendPanel1 = New VbPowerPack.BlendPanel
        Me.grpCreditCardDetails = New System.Windows.Forms.GroupBox
        Me.chkChipCardReader = New System.Windows.Forms.CheckBox
        Me.pnlTRC = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.pnlCVC = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.lblUserName = New System.Windows.Forms.Label
        Me.txtEmailAddress = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btn = New System.Windows.Forms.Button
        Me.lblPayGuard = New System.Windows.Forms.Label
        Me.chkpurchasecard = New System.Windows.Forms.CheckBox
        Me.AxUSBHID1 = New AxctlUSBHID.AxUSBHID
        Me.txtCustomerZip = New System.Windows.Forms.TextBox
        Me.lblCustZip = New System.Windows.Forms.Label
        Me.txtCustomerAddress = New System.Windows.Forms.TextBox
        Me.lblCustAddress = New System.Windows.Forms.Label
        Me.txtKeyName = New System.Windows.Forms.TextBox
        Me.lblCVCHelp = New System.Windows.Forms.Label
        Me.lblTRCHelp = New System.Windows.Forms.Label
        Me.lblKeyName = New System.Windows.Forms.Label
        Me.chkProcessByTRC = New System.Windows.Forms.CheckBox
        Me.txtCustomerID = New System.Windows.Forms.TextBox
        Me.txtSalesTax = New System.Windows.Forms.TextBox
        Me.lblCustomerID = New System.Windows.Forms.Label
        Me.lblSalesTax = New System.Windows.Forms.Label
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtChargeAmount = New System.Windows.Forms.TextBox
        Me.lblChargeAmt = New System.Windows.Forms.Label
        Me.lblCCType = New System.Windows.Forms.Label
        Me.txtCVCCode = New System.Windows.Forms.TextBox
        Me.txtCardHolderName = New System.Windows.Forms.TextBox
        Me.txtCreditCardNumber = New System.Windows.Forms.TextBox
        Me.lblCVC = New System.Windows.Forms.Label
        Me.nudExpYear = New System.Windows.Forms.NumericUpDown
        Me.nudExpMonth = New System.Windows.Forms.NumericUpDown
        Me.lblCardHolder = New System.Windows.Forms.Label
        Me.lblExpDateDelimiter = New System.Windows.Forms.Label
        Me.lblExpDate = New System.Windows.Forms.Label
        Me.lblCCNumber = New System.Windows.Forms.Label
        Me.cmbCreditCardType = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblAVSResult = New System.Windows.Forms.Label
        Me.btnDeleteReceivePayment = New System.Windows.Forms.Button
        Me.chkEmailReceipt = New System.Windows.Forms.CheckBox
        Me.chkPrintSignatue = New System.Windows.Forms.CheckBox
        Me.btnPrintReceipt = New System.Windows.Forms.Button
        Me.lblReader = New System.Windows.Forms.Label
        Me.picDeviceStatus = New System.Windows.Forms.PictureBox
        Me.lblResult = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lnkIntregratedPayroll = New System.Windows.Forms.LinkLabel
        Me.lnkQBLiveTraining = New System.Windows.Forms.LinkLabel
        Me.btnCharge = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblFooterLine = New System.Windows.Forms.Label
        Me.Printreceiptctrl1 = New PRINTRECEIPTCTRL
        Me.tmrCCTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tmrExpiry = New System.Windows.Forms.Timer(Me.components)
        Me.blndPanelHeader.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlUserPin.SuspendLayout()
        Me.BlendPanel1.SuspendLayout()
        Me.grpCreditCardDetails.SuspendLayout()
        Me.pnlTRC.SuspendLayout()
        Me.pnlCVC.SuspendLayout()
        CType(Me.AxUSBHID1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDeviceStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblHeader2
        '
        Me.lblHeader2.BackColor = System.Drawing.Color.SlateGray
        Me.lblHeader2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHeader2.Location = New System.Drawing.Point(0, 79)
        Me.lblHeader2.Name = "lblHeader2"
        Me.lblHeader2.Size = New System.Drawing.Size(657, 6)
        Me.lblHeader2.TabIndex = 159
        '
        'blndPanelHeader
        '
        Me.blndPanelHeader.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Horizontal, System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.blndPanelHeader.Controls.Add(Me.PictureBox1)
        Me.blndPanelHeader.Controls.Add(Me.lblPaymentMethodHeader)
        Me.blndPanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.blndPanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.blndPanelHeader.Name = "blndPanelHeader"
        Me.blndPanelHeader.Size = New System.Drawing.Size(657, 79)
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
        'lblPaymentMethodHeader
        '
        Me.lblPaymentMethodHeader.AutoSize = True
        Me.lblPaymentMethodHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblPaymentMethodHeader.Font = New System.Drawing.Font("Arial Narrow", 16.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPaymentMethodHeader.Location = New System.Drawing.Point(397, 31)
        Me.lblPaymentMethodHeader.Name = "lblPaymentMethodHeader"
        Me.lblPaymentMethodHeader.Size = New System.Drawing.Size(190, 26)
        Me.lblPaymentMethodHeader.TabIndex = 130
        Me.lblPaymentMethodHeader.Text = "Process Credit Card "
        Me.lblPaymentMethodHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PnlUserPin
        '
        Me.PnlUserPin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlUserPin.Controls.Add(Me.cmbUserName)
        Me.PnlUserPin.Controls.Add(Me.lblPinUserName)
        Me.PnlUserPin.Controls.Add(Me.btnUserPinClose)
        Me.PnlUserPin.Controls.Add(Me.btnContinue)
        Me.PnlUserPin.Controls.Add(Me.txtUserPin)
        Me.PnlUserPin.Controls.Add(Me.Label7)
        Me.PnlUserPin.Location = New System.Drawing.Point(204, 242)
        Me.PnlUserPin.Name = "PnlUserPin"
        Me.PnlUserPin.Size = New System.Drawing.Size(326, 83)
        Me.PnlUserPin.TabIndex = 206
        Me.PnlUserPin.Visible = False
        '
        'cmbUserName
        '
        Me.cmbUserName.FormattingEnabled = True
        Me.cmbUserName.Location = New System.Drawing.Point(133, 11)
        Me.cmbUserName.Name = "cmbUserName"
        Me.cmbUserName.Size = New System.Drawing.Size(165, 21)
        Me.cmbUserName.Sorted = True
        Me.cmbUserName.TabIndex = 193
        Me.cmbUserName.Text = "---------------Select---------------"
        '
        'lblPinUserName
        '
        Me.lblPinUserName.AutoSize = True
        Me.lblPinUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblPinUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPinUserName.Location = New System.Drawing.Point(55, 14)
        Me.lblPinUserName.Name = "lblPinUserName"
        Me.lblPinUserName.Size = New System.Drawing.Size(69, 13)
        Me.lblPinUserName.TabIndex = 192
        Me.lblPinUserName.Text = "User Name"
        '
        'btnUserPinClose
        '
        Me.btnUserPinClose.BackgroundImage = CType(resources.GetObject("btnUserPinClose.BackgroundImage"), System.Drawing.Image)
        Me.btnUserPinClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnUserPinClose.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnUserPinClose.Location = New System.Drawing.Point(305, -2)
        Me.btnUserPinClose.Name = "btnUserPinClose"
        Me.btnUserPinClose.Size = New System.Drawing.Size(22, 22)
        Me.btnUserPinClose.TabIndex = 191
        Me.btnUserPinClose.UseVisualStyleBackColor = True
        '
        'btnContinue
        '
        Me.btnContinue.Location = New System.Drawing.Point(236, 58)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(62, 23)
        Me.btnContinue.TabIndex = 2
        Me.btnContinue.Text = "&Continue"
        Me.btnContinue.UseVisualStyleBackColor = True
        '
        'txtUserPin
        '
        Me.txtUserPin.Location = New System.Drawing.Point(133, 37)
        Me.txtUserPin.MaxLength = 20
        Me.txtUserPin.Name = "txtUserPin"
        Me.txtUserPin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtUserPin.Size = New System.Drawing.Size(165, 20)
        Me.txtUserPin.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(18, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(106, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Enter Pin Number"
        '
        'BlendPanel1
        '
        Me.BlendPanel1.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.BackwardDiagonal, System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.BlendPanel1.Controls.Add(Me.grpCreditCardDetails)
        Me.BlendPanel1.Controls.Add(Me.lblAVSResult)
        Me.BlendPanel1.Controls.Add(Me.btnDeleteReceivePayment)
        Me.BlendPanel1.Controls.Add(Me.chkEmailReceipt)
        Me.BlendPanel1.Controls.Add(Me.chkPrintSignatue)
        Me.BlendPanel1.Controls.Add(Me.btnPrintReceipt)
        Me.BlendPanel1.Controls.Add(Me.lblReader)
        Me.BlendPanel1.Controls.Add(Me.picDeviceStatus)
        Me.BlendPanel1.Controls.Add(Me.lblResult)
        Me.BlendPanel1.Controls.Add(Me.lblStatus)
        Me.BlendPanel1.Controls.Add(Me.lnkIntregratedPayroll)
        Me.BlendPanel1.Controls.Add(Me.lnkQBLiveTraining)
        Me.BlendPanel1.Controls.Add(Me.btnCharge)
        Me.BlendPanel1.Controls.Add(Me.btnCancel)
        Me.BlendPanel1.Controls.Add(Me.lblFooterLine)
        Me.BlendPanel1.Controls.Add(Me.Printreceiptctrl1)
        Me.BlendPanel1.Location = New System.Drawing.Point(0, 85)
        Me.BlendPanel1.Name = "BlendPanel1"
        Me.BlendPanel1.Size = New System.Drawing.Size(655, 478)
        Me.BlendPanel1.TabIndex = 161
        '
        'grpCreditCardDetails
        '
        Me.grpCreditCardDetails.BackColor = System.Drawing.Color.Transparent
        Me.grpCreditCardDetails.Controls.Add(Me.chkChipCardReader)
        Me.grpCreditCardDetails.Controls.Add(Me.pnlTRC)
        Me.grpCreditCardDetails.Controls.Add(Me.txtUsername)
        Me.grpCreditCardDetails.Controls.Add(Me.PnlUserPin)
        Me.grpCreditCardDetails.Controls.Add(Me.lblUserName)
        Me.grpCreditCardDetails.Controls.Add(Me.txtEmailAddress)
        Me.grpCreditCardDetails.Controls.Add(Me.Label5)
        Me.grpCreditCardDetails.Controls.Add(Me.btn)
        Me.grpCreditCardDetails.Controls.Add(Me.lblPayGuard)
        Me.grpCreditCardDetails.Controls.Add(Me.chkpurchasecard)
        Me.grpCreditCardDetails.Controls.Add(Me.AxUSBHID1)
        Me.grpCreditCardDetails.Controls.Add(Me.txtCustomerZip)
        Me.grpCreditCardDetails.Controls.Add(Me.lblCustZip)
        Me.grpCreditCardDetails.Controls.Add(Me.txtCustomerAddress)
        Me.grpCreditCardDetails.Controls.Add(Me.lblCustAddress)
        Me.grpCreditCardDetails.Controls.Add(Me.txtKeyName)
        Me.grpCreditCardDetails.Controls.Add(Me.lblCVCHelp)
        Me.grpCreditCardDetails.Controls.Add(Me.lblTRCHelp)
        Me.grpCreditCardDetails.Controls.Add(Me.lblKeyName)
        Me.grpCreditCardDetails.Controls.Add(Me.chkProcessByTRC)
        Me.grpCreditCardDetails.Controls.Add(Me.txtCustomerID)
        Me.grpCreditCardDetails.Controls.Add(Me.txtSalesTax)
        Me.grpCreditCardDetails.Controls.Add(Me.lblCustomerID)
        Me.grpCreditCardDetails.Controls.Add(Me.lblSalesTax)
        Me.grpCreditCardDetails.Controls.Add(Me.txtDescription)
        Me.grpCreditCardDetails.Controls.Add(Me.lblDescription)
        Me.grpCreditCardDetails.Controls.Add(Me.txtChargeAmount)
        Me.grpCreditCardDetails.Controls.Add(Me.lblChargeAmt)
        Me.grpCreditCardDetails.Controls.Add(Me.lblCCType)
        Me.grpCreditCardDetails.Controls.Add(Me.txtCVCCode)
        Me.grpCreditCardDetails.Controls.Add(Me.txtCardHolderName)
        Me.grpCreditCardDetails.Controls.Add(Me.txtCreditCardNumber)
        Me.grpCreditCardDetails.Controls.Add(Me.lblCVC)
        Me.grpCreditCardDetails.Controls.Add(Me.nudExpYear)
        Me.grpCreditCardDetails.Controls.Add(Me.nudExpMonth)
        Me.grpCreditCardDetails.Controls.Add(Me.lblCardHolder)
        Me.grpCreditCardDetails.Controls.Add(Me.lblExpDateDelimiter)
        Me.grpCreditCardDetails.Controls.Add(Me.lblExpDate)
        Me.grpCreditCardDetails.Controls.Add(Me.lblCCNumber)
        Me.grpCreditCardDetails.Controls.Add(Me.cmbCreditCardType)
        Me.grpCreditCardDetails.Controls.Add(Me.Label8)
        Me.grpCreditCardDetails.Controls.Add(Me.Label9)
        Me.grpCreditCardDetails.Controls.Add(Me.Label10)
        Me.grpCreditCardDetails.Location = New System.Drawing.Point(14, 8)
        Me.grpCreditCardDetails.Name = "grpCreditCardDetails"
        Me.grpCreditCardDetails.Size = New System.Drawing.Size(629, 337)
        Me.grpCreditCardDetails.TabIndex = 176
        Me.grpCreditCardDetails.TabStop = False
        '
        'chkChipCardReader
        '
        Me.chkChipCardReader.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkChipCardReader.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChipCardReader.Location = New System.Drawing.Point(6, 73)
        Me.chkChipCardReader.Name = "chkChipCardReader"
        Me.chkChipCardReader.Size = New System.Drawing.Size(115, 18)
        Me.chkChipCardReader.TabIndex = 265
        Me.chkChipCardReader.Text = "Chip Card Reader"
        Me.chkChipCardReader.UseVisualStyleBackColor = True
        '
        'pnlTRC
        '
        Me.pnlTRC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTRC.Controls.Add(Me.Label1)
        Me.pnlTRC.Controls.Add(Me.Label2)
        Me.pnlTRC.Controls.Add(Me.Label6)
        Me.pnlTRC.Controls.Add(Me.pnlCVC)
        Me.pnlTRC.Location = New System.Drawing.Point(77, 45)
        Me.pnlTRC.Name = "pnlTRC"
        Me.pnlTRC.Size = New System.Drawing.Size(426, 205)
        Me.pnlTRC.TabIndex = 261
        Me.pnlTRC.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Image = My.Resources.Resources.payGaurd_small
        Me.Label1.Location = New System.Drawing.Point(4, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "      "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(422, 169)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Help !"
        '
        'pnlCVC
        '
        Me.pnlCVC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCVC.Controls.Add(Me.Label3)
        Me.pnlCVC.Controls.Add(Me.Label4)
        Me.pnlCVC.Location = New System.Drawing.Point(197, 88)
        Me.pnlCVC.Name = "pnlCVC"
        Me.pnlCVC.Size = New System.Drawing.Size(239, 69)
        Me.pnlCVC.TabIndex = 205
        Me.pnlCVC.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(234, 26)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "CVC stands for Card Verification Code. Normally " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "this code is found on the" & _
            " back of the credit card"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Help !"
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(421, 20)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.ReadOnly = True
        Me.txtUsername.Size = New System.Drawing.Size(147, 20)
        Me.txtUsername.TabIndex = 214
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Location = New System.Drawing.Point(333, 23)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(60, 13)
        Me.lblUserName.TabIndex = 213
        Me.lblUserName.Text = "User Name"
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Location = New System.Drawing.Point(390, 302)
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(167, 20)
        Me.txtEmailAddress.TabIndex = 212
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(304, 309)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 13)
        Me.Label5.TabIndex = 211
        Me.Label5.Text = "E-Mail Address"
        '
        'btn
        '
        Me.btn.BackgroundImage = My.Resources.Resources.payGaurd
        Me.btn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn.Location = New System.Drawing.Point(255, 14)
        Me.btn.Name = "btn"
        Me.btn.Size = New System.Drawing.Size(40, 25)
        Me.btn.TabIndex = 210
        Me.btn.UseVisualStyleBackColor = True
        '
        'lblPayGuard
        '
        Me.lblPayGuard.AutoSize = True
        Me.lblPayGuard.BackColor = System.Drawing.Color.White
        Me.lblPayGuard.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayGuard.Location = New System.Drawing.Point(175, 18)
        Me.lblPayGuard.Name = "lblPayGuard"
        Me.lblPayGuard.Size = New System.Drawing.Size(0, 17)
        Me.lblPayGuard.TabIndex = 209
        '
        'chkpurchasecard
        '
        Me.chkpurchasecard.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkpurchasecard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkpurchasecard.Location = New System.Drawing.Point(9, 49)
        Me.chkpurchasecard.Name = "chkpurchasecard"
        Me.chkpurchasecard.Size = New System.Drawing.Size(115, 18)
        Me.chkpurchasecard.TabIndex = 206
        Me.chkpurchasecard.Text = "Purchase Card"
        Me.chkpurchasecard.UseVisualStyleBackColor = True
        '
        'AxUSBHID1
        '
        Me.AxUSBHID1.Enabled = True
        Me.AxUSBHID1.Location = New System.Drawing.Point(0, 0)
        Me.AxUSBHID1.Name = "AxUSBHID1"
        Me.AxUSBHID1.OcxState = CType(resources.GetObject("AxUSBHID1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxUSBHID1.Size = New System.Drawing.Size(56, 54)
        Me.AxUSBHID1.TabIndex = 262
        '
        'txtCustomerZip
        '
        Me.txtCustomerZip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustomerZip.Location = New System.Drawing.Point(388, 224)
        Me.txtCustomerZip.MaxLength = 150
        Me.txtCustomerZip.Name = "txtCustomerZip"
        Me.txtCustomerZip.Size = New System.Drawing.Size(107, 20)
        Me.txtCustomerZip.TabIndex = 9
        '
        'lblCustZip
        '
        Me.lblCustZip.BackColor = System.Drawing.Color.Transparent
        Me.lblCustZip.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCustZip.Location = New System.Drawing.Point(304, 223)
        Me.lblCustZip.Name = "lblCustZip"
        Me.lblCustZip.Size = New System.Drawing.Size(71, 23)
        Me.lblCustZip.TabIndex = 202
        Me.lblCustZip.Text = "Zip"
        Me.lblCustZip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCustomerAddress
        '
        Me.txtCustomerAddress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustomerAddress.Location = New System.Drawing.Point(388, 186)
        Me.txtCustomerAddress.MaxLength = 150
        Me.txtCustomerAddress.Name = "txtCustomerAddress"
        Me.txtCustomerAddress.Size = New System.Drawing.Size(222, 20)
        Me.txtCustomerAddress.TabIndex = 7
        '
        'lblCustAddress
        '
        Me.lblCustAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblCustAddress.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCustAddress.Location = New System.Drawing.Point(304, 186)
        Me.lblCustAddress.Name = "lblCustAddress"
        Me.lblCustAddress.Size = New System.Drawing.Size(71, 23)
        Me.lblCustAddress.TabIndex = 200
        Me.lblCustAddress.Text = "Address"
        Me.lblCustAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtKeyName
        '
        Me.txtKeyName.Location = New System.Drawing.Point(94, 305)
        Me.txtKeyName.Name = "txtKeyName"
        Me.txtKeyName.ReadOnly = True
        Me.txtKeyName.Size = New System.Drawing.Size(177, 20)
        Me.txtKeyName.TabIndex = 199
        Me.txtKeyName.TabStop = False
        '
        'lblCVCHelp
        '
        Me.lblCVCHelp.BackColor = System.Drawing.Color.Transparent
        Me.lblCVCHelp.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCVCHelp.Image = My.Resources.MyResources.HelpLogo
        Me.lblCVCHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCVCHelp.Location = New System.Drawing.Point(340, 113)
        Me.lblCVCHelp.Name = "lblCVCHelp"
        Me.lblCVCHelp.Size = New System.Drawing.Size(24, 14)
        Me.lblCVCHelp.TabIndex = 198
        Me.lblCVCHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTRCHelp
        '
        Me.lblTRCHelp.BackColor = System.Drawing.Color.Transparent
        Me.lblTRCHelp.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblTRCHelp.Image = My.Resources.MyResources.HelpLogo
        Me.lblTRCHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTRCHelp.Location = New System.Drawing.Point(234, 20)
        Me.lblTRCHelp.Name = "lblTRCHelp"
        Me.lblTRCHelp.Size = New System.Drawing.Size(24, 14)
        Me.lblTRCHelp.TabIndex = 197
        Me.lblTRCHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblKeyName
        '
        Me.lblKeyName.AutoSize = True
        Me.lblKeyName.BackColor = System.Drawing.Color.Transparent
        Me.lblKeyName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblKeyName.Location = New System.Drawing.Point(10, 308)
        Me.lblKeyName.Name = "lblKeyName"
        Me.lblKeyName.Size = New System.Drawing.Size(56, 14)
        Me.lblKeyName.TabIndex = 194
        Me.lblKeyName.Text = "Key Name"
        '
        'chkProcessByTRC
        '
        Me.chkProcessByTRC.AutoSize = True
        Me.chkProcessByTRC.BackColor = System.Drawing.Color.Transparent
        Me.chkProcessByTRC.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkProcessByTRC.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkProcessByTRC.Location = New System.Drawing.Point(9, 19)
        Me.chkProcessByTRC.Name = "chkProcessByTRC"
        Me.chkProcessByTRC.Size = New System.Drawing.Size(161, 18)
        Me.chkProcessByTRC.TabIndex = 0
        Me.chkProcessByTRC.Text = "Process with PayGuard™ ?"
        Me.chkProcessByTRC.UseVisualStyleBackColor = False
        '
        'txtCustomerID
        '
        Me.txtCustomerID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustomerID.Location = New System.Drawing.Point(388, 65)
        Me.txtCustomerID.Name = "txtCustomerID"
        Me.txtCustomerID.ReadOnly = True
        Me.txtCustomerID.Size = New System.Drawing.Size(222, 20)
        Me.txtCustomerID.TabIndex = 183
        Me.txtCustomerID.TabStop = False
        '
        'txtSalesTax
        '
        Me.txtSalesTax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalesTax.Location = New System.Drawing.Point(388, 265)
        Me.txtSalesTax.MaxLength = 7
        Me.txtSalesTax.Name = "txtSalesTax"
        Me.txtSalesTax.Size = New System.Drawing.Size(107, 20)
        Me.txtSalesTax.TabIndex = 10
        Me.txtSalesTax.Text = "0.00"
        Me.txtSalesTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCustomerID
        '
        Me.lblCustomerID.AutoSize = True
        Me.lblCustomerID.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomerID.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCustomerID.Location = New System.Drawing.Point(304, 70)
        Me.lblCustomerID.Name = "lblCustomerID"
        Me.lblCustomerID.Size = New System.Drawing.Size(65, 14)
        Me.lblCustomerID.TabIndex = 182
        Me.lblCustomerID.Text = "Customer ID"
        '
        'lblSalesTax
        '
        Me.lblSalesTax.AutoSize = True
        Me.lblSalesTax.BackColor = System.Drawing.Color.Transparent
        Me.lblSalesTax.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSalesTax.Location = New System.Drawing.Point(304, 270)
        Me.lblSalesTax.Name = "lblSalesTax"
        Me.lblSalesTax.Size = New System.Drawing.Size(54, 14)
        Me.lblSalesTax.TabIndex = 191
        Me.lblSalesTax.Text = "Sales Tax"
        '
        'txtDescription
        '
        Me.txtDescription.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(94, 226)
        Me.txtDescription.MaxLength = 150
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(164, 20)
        Me.txtDescription.TabIndex = 8
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDescription.Location = New System.Drawing.Point(6, 226)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(88, 23)
        Me.lblDescription.TabIndex = 190
        Me.lblDescription.Text = "Description"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtChargeAmount
        '
        Me.txtChargeAmount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChargeAmount.Location = New System.Drawing.Point(94, 267)
        Me.txtChargeAmount.Name = "txtChargeAmount"
        Me.txtChargeAmount.ReadOnly = True
        Me.txtChargeAmount.Size = New System.Drawing.Size(107, 20)
        Me.txtChargeAmount.TabIndex = 9
        Me.txtChargeAmount.TabStop = False
        Me.txtChargeAmount.Text = "0.00"
        Me.txtChargeAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblChargeAmt
        '
        Me.lblChargeAmt.AutoSize = True
        Me.lblChargeAmt.BackColor = System.Drawing.Color.Transparent
        Me.lblChargeAmt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblChargeAmt.Location = New System.Drawing.Point(6, 265)
        Me.lblChargeAmt.Name = "lblChargeAmt"
        Me.lblChargeAmt.Size = New System.Drawing.Size(81, 14)
        Me.lblChargeAmt.TabIndex = 187
        Me.lblChargeAmt.Text = "Charge Amount"
        '
        'lblCCType
        '
        Me.lblCCType.AutoSize = True
        Me.lblCCType.BackColor = System.Drawing.Color.Transparent
        Me.lblCCType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCCType.Location = New System.Drawing.Point(6, 115)
        Me.lblCCType.Name = "lblCCType"
        Me.lblCCType.Size = New System.Drawing.Size(56, 14)
        Me.lblCCType.TabIndex = 186
        Me.lblCCType.Text = "Card Type"
        '
        'txtCVCCode
        '
        Me.txtCVCCode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCVCCode.Location = New System.Drawing.Point(388, 109)
        Me.txtCVCCode.MaxLength = 4
        Me.txtCVCCode.Name = "txtCVCCode"
        Me.txtCVCCode.PasswordChar = Global.Microsoft.VisualBasic.ChrW(120)
        Me.txtCVCCode.Size = New System.Drawing.Size(142, 20)
        Me.txtCVCCode.TabIndex = 3
        '
        'txtCardHolderName
        '
        Me.txtCardHolderName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCardHolderName.Location = New System.Drawing.Point(94, 187)
        Me.txtCardHolderName.MaxLength = 50
        Me.txtCardHolderName.Name = "txtCardHolderName"
        Me.txtCardHolderName.Size = New System.Drawing.Size(164, 20)
        Me.txtCardHolderName.TabIndex = 6
        '
        'txtCreditCardNumber
        '
        Me.txtCreditCardNumber.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreditCardNumber.Location = New System.Drawing.Point(95, 151)
        Me.txtCreditCardNumber.MaxLength = 16
        Me.txtCreditCardNumber.Name = "txtCreditCardNumber"
        Me.txtCreditCardNumber.Size = New System.Drawing.Size(164, 20)
        Me.txtCreditCardNumber.TabIndex = 2
        '
        'lblCVC
        '
        Me.lblCVC.BackColor = System.Drawing.Color.Transparent
        Me.lblCVC.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCVC.Location = New System.Drawing.Point(304, 108)
        Me.lblCVC.Name = "lblCVC"
        Me.lblCVC.Size = New System.Drawing.Size(30, 23)
        Me.lblCVC.TabIndex = 185
        Me.lblCVC.Text = "CVC"
        Me.lblCVC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudExpYear
        '
        Me.nudExpYear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudExpYear.Location = New System.Drawing.Point(482, 148)
        Me.nudExpYear.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.nudExpYear.Minimum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudExpYear.Name = "nudExpYear"
        Me.nudExpYear.Size = New System.Drawing.Size(75, 20)
        Me.nudExpYear.TabIndex = 5
        Me.nudExpYear.Value = New Decimal(New Integer() {2009, 0, 0, 0})
        '
        'nudExpMonth
        '
        Me.nudExpMonth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudExpMonth.Location = New System.Drawing.Point(388, 148)
        Me.nudExpMonth.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudExpMonth.Name = "nudExpMonth"
        Me.nudExpMonth.Size = New System.Drawing.Size(56, 20)
        Me.nudExpMonth.TabIndex = 4
        Me.nudExpMonth.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lblCardHolder
        '
        Me.lblCardHolder.BackColor = System.Drawing.Color.Transparent
        Me.lblCardHolder.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCardHolder.Location = New System.Drawing.Point(6, 186)
        Me.lblCardHolder.Name = "lblCardHolder"
        Me.lblCardHolder.Size = New System.Drawing.Size(88, 23)
        Me.lblCardHolder.TabIndex = 184
        Me.lblCardHolder.Text = "Card Holder"
        Me.lblCardHolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExpDateDelimiter
        '
        Me.lblExpDateDelimiter.BackColor = System.Drawing.Color.Transparent
        Me.lblExpDateDelimiter.Location = New System.Drawing.Point(450, 148)
        Me.lblExpDateDelimiter.Name = "lblExpDateDelimiter"
        Me.lblExpDateDelimiter.Size = New System.Drawing.Size(16, 23)
        Me.lblExpDateDelimiter.TabIndex = 181
        Me.lblExpDateDelimiter.Text = "/"
        Me.lblExpDateDelimiter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblExpDate
        '
        Me.lblExpDate.BackColor = System.Drawing.Color.Transparent
        Me.lblExpDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblExpDate.Location = New System.Drawing.Point(304, 148)
        Me.lblExpDate.Name = "lblExpDate"
        Me.lblExpDate.Size = New System.Drawing.Size(64, 23)
        Me.lblExpDate.TabIndex = 180
        Me.lblExpDate.Text = "Exp. Date"
        Me.lblExpDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCCNumber
        '
        Me.lblCCNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblCCNumber.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCCNumber.Location = New System.Drawing.Point(6, 152)
        Me.lblCCNumber.Name = "lblCCNumber"
        Me.lblCCNumber.Size = New System.Drawing.Size(88, 23)
        Me.lblCCNumber.TabIndex = 177
        Me.lblCCNumber.Text = "Card Number"
        Me.lblCCNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbCreditCardType
        '
        Me.cmbCreditCardType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCreditCardType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCreditCardType.Items.AddRange(New Object() {AMERICANEXPRESS, "Amex", "Barter", "Discover", "MasterCard", "VISA"})
        Me.cmbCreditCardType.Location = New System.Drawing.Point(94, 113)
        Me.cmbCreditCardType.Name = "cmbCreditCardType"
        Me.cmbCreditCardType.Size = New System.Drawing.Size(164, 22)
        Me.cmbCreditCardType.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(260, 155)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 16)
        Me.Label8.TabIndex = 262
        Me.Label8.Text = "*"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(258, 193)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(13, 16)
        Me.Label9.TabIndex = 263
        Me.Label9.Text = "*"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(568, 148)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(13, 16)
        Me.Label10.TabIndex = 264
        Me.Label10.Text = "*"
        '
        'lblAVSResult
        '
        Me.lblAVSResult.AutoSize = True
        Me.lblAVSResult.BackColor = System.Drawing.Color.Transparent
        Me.lblAVSResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAVSResult.ForeColor = System.Drawing.Color.Blue
        Me.lblAVSResult.Location = New System.Drawing.Point(12, 381)
        Me.lblAVSResult.Name = "lblAVSResult"
        Me.lblAVSResult.Size = New System.Drawing.Size(71, 13)
        Me.lblAVSResult.TabIndex = 257
        Me.lblAVSResult.Text = "AVS Result"
        '
        'btnDeleteReceivePayment
        '
        Me.btnDeleteReceivePayment.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnDeleteReceivePayment.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnDeleteReceivePayment.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnDeleteReceivePayment.Location = New System.Drawing.Point(362, 415)
        Me.btnDeleteReceivePayment.Name = "btnDeleteReceivePayment"
        Me.btnDeleteReceivePayment.Size = New System.Drawing.Size(65, 23)
        Me.btnDeleteReceivePayment.TabIndex = 256
        Me.btnDeleteReceivePayment.Text = "&Delete"
        Me.btnDeleteReceivePayment.UseVisualStyleBackColor = True
        '
        'chkEmailReceipt
        '
        Me.chkEmailReceipt.AutoSize = True
        Me.chkEmailReceipt.BackColor = System.Drawing.Color.Transparent
        Me.chkEmailReceipt.Location = New System.Drawing.Point(4, 451)
        Me.chkEmailReceipt.Name = "chkEmailReceipt"
        Me.chkEmailReceipt.Size = New System.Drawing.Size(118, 17)
        Me.chkEmailReceipt.TabIndex = 255
        Me.chkEmailReceipt.Text = "Send E-Mail receipt"
        Me.chkEmailReceipt.UseVisualStyleBackColor = False
        '
        'chkPrintSignatue
        '
        Me.chkPrintSignatue.AutoSize = True
        Me.chkPrintSignatue.BackColor = System.Drawing.Color.Transparent
        Me.chkPrintSignatue.Location = New System.Drawing.Point(433, 451)
        Me.chkPrintSignatue.Name = "chkPrintSignatue"
        Me.chkPrintSignatue.Size = New System.Drawing.Size(162, 17)
        Me.chkPrintSignatue.TabIndex = 254
        Me.chkPrintSignatue.Text = "Print signature line on receipt"
        Me.chkPrintSignatue.UseVisualStyleBackColor = False
        '
        'btnPrintReceipt
        '
        Me.btnPrintReceipt.Enabled = False
        Me.btnPrintReceipt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnPrintReceipt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnPrintReceipt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnPrintReceipt.Location = New System.Drawing.Point(434, 415)
        Me.btnPrintReceipt.Name = "btnPrintReceipt"
        Me.btnPrintReceipt.Size = New System.Drawing.Size(65, 23)
        Me.btnPrintReceipt.TabIndex = 253
        Me.btnPrintReceipt.Text = "&Print"
        Me.btnPrintReceipt.UseVisualStyleBackColor = True
        '
        'lblReader
        '
        Me.lblReader.AutoSize = True
        Me.lblReader.BackColor = System.Drawing.Color.Transparent
        Me.lblReader.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblReader.Location = New System.Drawing.Point(274, 454)
        Me.lblReader.Name = "lblReader"
        Me.lblReader.Size = New System.Drawing.Size(42, 14)
        Me.lblReader.TabIndex = 249
        Me.lblReader.Text = "Reader"
        '
        'picDeviceStatus
        '
        Me.picDeviceStatus.BackColor = System.Drawing.Color.Transparent
        Me.picDeviceStatus.Image = My.Resources.MyResources.CCReaderFail
        Me.picDeviceStatus.Location = New System.Drawing.Point(322, 445)
        Me.picDeviceStatus.Name = "picDeviceStatus"
        Me.picDeviceStatus.Size = New System.Drawing.Size(25, 25)
        Me.picDeviceStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picDeviceStatus.TabIndex = 248
        Me.picDeviceStatus.TabStop = False
        '
        'lblResult
        '
        Me.lblResult.AutoSize = True
        Me.lblResult.BackColor = System.Drawing.Color.Transparent
        Me.lblResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResult.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblResult.Location = New System.Drawing.Point(11, 360)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(43, 13)
        Me.lblResult.TabIndex = 201
        Me.lblResult.Text = "Result"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Maroon
        Me.lblStatus.Location = New System.Drawing.Point(269, 360)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(373, 13)
        Me.lblStatus.TabIndex = 200
        Me.lblStatus.Text = "Status"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkIntregratedPayroll
        '
        Me.lnkIntregratedPayroll.AutoSize = True
        Me.lnkIntregratedPayroll.BackColor = System.Drawing.Color.Transparent
        Me.lnkIntregratedPayroll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkIntregratedPayroll.LinkColor = System.Drawing.Color.Blue
        Me.lnkIntregratedPayroll.Location = New System.Drawing.Point(148, 419)
        Me.lnkIntregratedPayroll.Name = "lnkIntregratedPayroll"
        Me.lnkIntregratedPayroll.Size = New System.Drawing.Size(137, 14)
        Me.lnkIntregratedPayroll.TabIndex = 12
        Me.lnkIntregratedPayroll.TabStop = True
        Me.lnkIntregratedPayroll.Text = "Integrated Payroll Solutions"
        '
        'lnkQBLiveTraining
        '
        Me.lnkQBLiveTraining.AutoSize = True
        Me.lnkQBLiveTraining.BackColor = System.Drawing.Color.Transparent
        Me.lnkQBLiveTraining.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkQBLiveTraining.LinkColor = System.Drawing.Color.Blue
        Me.lnkQBLiveTraining.Location = New System.Drawing.Point(1, 419)
        Me.lnkQBLiveTraining.Name = "lnkQBLiveTraining"
        Me.lnkQBLiveTraining.Size = New System.Drawing.Size(136, 14)
        Me.lnkQBLiveTraining.TabIndex = 11
        Me.lnkQBLiveTraining.TabStop = True
        Me.lnkQBLiveTraining.Text = "Live QuickBooks® Training"
        '
        'btnCharge
        '
        Me.btnCharge.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnCharge.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnCharge.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnCharge.Location = New System.Drawing.Point(506, 415)
        Me.btnCharge.Name = "btnCharge"
        Me.btnCharge.Size = New System.Drawing.Size(65, 23)
        Me.btnCharge.TabIndex = 9
        Me.btnCharge.Text = "&Charge"
        Me.btnCharge.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnCancel.Location = New System.Drawing.Point(578, 415)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(65, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "C&ancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblFooterLine
        '
        Me.lblFooterLine.BackColor = System.Drawing.Color.SlateGray
        Me.lblFooterLine.Location = New System.Drawing.Point(0, 406)
        Me.lblFooterLine.Name = "lblFooterLine"
        Me.lblFooterLine.Size = New System.Drawing.Size(661, 3)
        Me.lblFooterLine.TabIndex = 130
        '
        'Printreceiptctrl1
        '
        Me.Printreceiptctrl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Printreceiptctrl1.Location = New System.Drawing.Point(327, 445)
        Me.Printreceiptctrl1.Name = "Printreceiptctrl1"
        Me.Printreceiptctrl1.Size = New System.Drawing.Size(14, 15)
        Me.Printreceiptctrl1.TabIndex = 251
        Me.Printreceiptctrl1.Visible = False
        '
        'tmrCCTimer
        '
        Me.tmrCCTimer.Interval = 1000
        '
        'frmCCDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(657, 564)
        Me.Controls.Add(Me.BlendPanel1)
        Me.Controls.Add(Me.lblHeader2)
        Me.Controls.Add(Me.blndPanelHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmCCDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pay by Credit Card"
        Me.TopMost = True
        Me.blndPanelHeader.ResumeLayout(False)
        Me.blndPanelHeader.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlUserPin.ResumeLayout(False)
        Me.PnlUserPin.PerformLayout()
        Me.BlendPanel1.ResumeLayout(False)
        Me.BlendPanel1.PerformLayout()
        Me.grpCreditCardDetails.ResumeLayout(False)
        Me.grpCreditCardDetails.PerformLayout()
        Me.pnlTRC.ResumeLayout(False)
        Me.pnlTRC.PerformLayout()
        Me.pnlCVC.ResumeLayout(False)
        Me.pnlCVC.PerformLayout()
        CType(Me.AxUSBHID1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDeviceStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
