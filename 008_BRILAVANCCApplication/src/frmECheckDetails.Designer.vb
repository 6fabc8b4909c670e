<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmECheckDetails
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmECheckDetails))
        Me.BlendPanel1 = New VbPowerPack.BlendPanel()
        Me.btnDeleteReceivePayment = New System.Windows.Forms.Button()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblUSername = New System.Windows.Forms.Label()
        Me.chkSendEmailReceipt = New System.Windows.Forms.CheckBox()
        Me.lblReader = New System.Windows.Forms.Label()
        Me.picDeviceStatus = New System.Windows.Forms.PictureBox()
        Me.chkPrintSignatue = New System.Windows.Forms.CheckBox()
        Me.btnPrintReceipt = New System.Windows.Forms.Button()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.txtKeyName = New System.Windows.Forms.TextBox()
        Me.lblKeyName = New System.Windows.Forms.Label()
        Me.btnCharge = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lnkIntregratedPayroll = New System.Windows.Forms.LinkLabel()
        Me.lnkQBLiveTraining = New System.Windows.Forms.LinkLabel()
        Me.lblPanelHeader = New System.Windows.Forms.Label()
        Me.AxMSComm1 = New AxMSCommLib.AxMSComm()
        Me.grpCheckDetails = New System.Windows.Forms.GroupBox()
        Me.pnlTRC = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlTransactionTypesHelp = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.lnkCloseHelpTop = New System.Windows.Forms.LinkLabel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblTransactionTypeHelp = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtEmailAddress = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PnlUserPin = New System.Windows.Forms.Panel()
        Me.cmbUserName = New System.Windows.Forms.ComboBox()
        Me.lblPinUserName = New System.Windows.Forms.Label()
        Me.btnUserPinClose = New System.Windows.Forms.Button()
        Me.btnContinue = New System.Windows.Forms.Button()
        Me.txtUserPin = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtLicenseState = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtLicenseNo = New System.Windows.Forms.TextBox()
        Me.txtSocialSecurityNo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btn = New System.Windows.Forms.Button()
        Me.lblPayGuard = New System.Windows.Forms.Label()
        Me.lblTRCHelp = New System.Windows.Forms.Label()
        Me.txtSalesTax = New System.Windows.Forms.TextBox()
        Me.lblSalesTax = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtCheckAmount = New System.Windows.Forms.TextBox()
        Me.lblCheckAmount = New System.Windows.Forms.Label()
        Me.txtPhoneNo = New System.Windows.Forms.TextBox()
        Me.lblPhoneNo = New System.Windows.Forms.Label()
        Me.txtCustomerID = New System.Windows.Forms.TextBox()
        Me.lblCustomerID = New System.Windows.Forms.Label()
        Me.lblCheckNo = New System.Windows.Forms.Label()
        Me.txtAccountNo = New System.Windows.Forms.TextBox()
        Me.txtBankRouteNo = New System.Windows.Forms.TextBox()
        Me.lblBankName = New System.Windows.Forms.Label()
        Me.txtCheckNo = New System.Windows.Forms.TextBox()
        Me.lblAccountNo = New System.Windows.Forms.Label()
        Me.chkProcessByTRC = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbTransactionTypes = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.grpSecurityDetails = New System.Windows.Forms.GroupBox()
        Me.lblLicenseState = New System.Windows.Forms.Label()
        Me.txtLicenseState1 = New System.Windows.Forms.TextBox()
        Me.lblLicenseNo = New System.Windows.Forms.Label()
        Me.txtLicenseNo1 = New System.Windows.Forms.TextBox()
        Me.txtSocialSecurityNo1 = New System.Windows.Forms.TextBox()
        Me.lblSocialSecurityNo = New System.Windows.Forms.Label()
        Me.lblHeader2 = New System.Windows.Forms.Label()
        Me.blndPanelHeader = New VbPowerPack.BlendPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.tmrForCheckReader = New System.Windows.Forms.Timer(Me.components)
        Me.lblEcheckProcess = New System.Windows.Forms.Label()
        Me.Printreceiptctrl1 = New BRILAVAN.CCApplication.PRINTRECEIPTCTRL()
        Me.BlendPanel1.SuspendLayout()
        CType(Me.picDeviceStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMSComm1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCheckDetails.SuspendLayout()
        Me.pnlTRC.SuspendLayout()
        Me.pnlTransactionTypesHelp.SuspendLayout()
        Me.PnlUserPin.SuspendLayout()
        Me.grpSecurityDetails.SuspendLayout()
        Me.blndPanelHeader.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BlendPanel1
        '
        Me.BlendPanel1.Blend = New VbPowerPack.BlendFill(CType(3, VbPowerPack.BlendStyle), System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.BlendPanel1.Controls.Add(Me.btnDeleteReceivePayment)
        Me.BlendPanel1.Controls.Add(Me.txtUserName)
        Me.BlendPanel1.Controls.Add(Me.lblUSername)
        Me.BlendPanel1.Controls.Add(Me.chkSendEmailReceipt)
        Me.BlendPanel1.Controls.Add(Me.lblReader)
        Me.BlendPanel1.Controls.Add(Me.picDeviceStatus)
        Me.BlendPanel1.Controls.Add(Me.chkPrintSignatue)
        Me.BlendPanel1.Controls.Add(Me.Printreceiptctrl1)
        Me.BlendPanel1.Controls.Add(Me.btnPrintReceipt)
        Me.BlendPanel1.Controls.Add(Me.lblResult)
        Me.BlendPanel1.Controls.Add(Me.lblStatus)
        Me.BlendPanel1.Controls.Add(Me.txtKeyName)
        Me.BlendPanel1.Controls.Add(Me.lblKeyName)
        Me.BlendPanel1.Controls.Add(Me.btnCharge)
        Me.BlendPanel1.Controls.Add(Me.btnCancel)
        Me.BlendPanel1.Controls.Add(Me.lnkIntregratedPayroll)
        Me.BlendPanel1.Controls.Add(Me.lnkQBLiveTraining)
        Me.BlendPanel1.Controls.Add(Me.lblPanelHeader)
        Me.BlendPanel1.Controls.Add(Me.AxMSComm1)
        Me.BlendPanel1.Controls.Add(Me.grpCheckDetails)
        Me.BlendPanel1.Controls.Add(Me.grpSecurityDetails)
        Me.BlendPanel1.Location = New System.Drawing.Point(0, 85)
        Me.BlendPanel1.Name = "BlendPanel1"
        Me.BlendPanel1.Size = New System.Drawing.Size(625, 415)
        Me.BlendPanel1.TabIndex = 157
        '
        'btnDeleteReceivePayment
        '
        Me.btnDeleteReceivePayment.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnDeleteReceivePayment.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnDeleteReceivePayment.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnDeleteReceivePayment.Location = New System.Drawing.Point(347, 357)
        Me.btnDeleteReceivePayment.Name = "btnDeleteReceivePayment"
        Me.btnDeleteReceivePayment.Size = New System.Drawing.Size(65, 23)
        Me.btnDeleteReceivePayment.TabIndex = 266
        Me.btnDeleteReceivePayment.Text = "&Delete"
        Me.btnDeleteReceivePayment.UseVisualStyleBackColor = True
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(119, 17)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.ReadOnly = True
        Me.txtUserName.Size = New System.Drawing.Size(136, 20)
        Me.txtUserName.TabIndex = 265
        '
        'lblUSername
        '
        Me.lblUSername.AutoSize = True
        Me.lblUSername.BackColor = System.Drawing.Color.Transparent
        Me.lblUSername.Location = New System.Drawing.Point(26, 20)
        Me.lblUSername.Name = "lblUSername"
        Me.lblUSername.Size = New System.Drawing.Size(60, 13)
        Me.lblUSername.TabIndex = 264
        Me.lblUSername.Text = "User Name"
        '
        'chkSendEmailReceipt
        '
        Me.chkSendEmailReceipt.AutoSize = True
        Me.chkSendEmailReceipt.BackColor = System.Drawing.Color.Transparent
        Me.chkSendEmailReceipt.Location = New System.Drawing.Point(12, 387)
        Me.chkSendEmailReceipt.Name = "chkSendEmailReceipt"
        Me.chkSendEmailReceipt.Size = New System.Drawing.Size(118, 17)
        Me.chkSendEmailReceipt.TabIndex = 263
        Me.chkSendEmailReceipt.Text = "Send E-Mail receipt"
        Me.chkSendEmailReceipt.UseVisualStyleBackColor = False
        '
        'lblReader
        '
        Me.lblReader.AutoSize = True
        Me.lblReader.BackColor = System.Drawing.Color.Transparent
        Me.lblReader.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblReader.Location = New System.Drawing.Point(258, 389)
        Me.lblReader.Name = "lblReader"
        Me.lblReader.Size = New System.Drawing.Size(42, 14)
        Me.lblReader.TabIndex = 259
        Me.lblReader.Text = "Reader"
        '
        'picDeviceStatus
        '
        Me.picDeviceStatus.BackColor = System.Drawing.Color.Transparent
        Me.picDeviceStatus.Image = My.Resources.MyResources.Copy_of_CheckReaderFail
        Me.picDeviceStatus.Location = New System.Drawing.Point(301, 378)
        Me.picDeviceStatus.Name = "picDeviceStatus"
        Me.picDeviceStatus.Size = New System.Drawing.Size(25, 27)
        Me.picDeviceStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picDeviceStatus.TabIndex = 258
        Me.picDeviceStatus.TabStop = False
        '
        'chkPrintSignatue
        '
        Me.chkPrintSignatue.AutoSize = True
        Me.chkPrintSignatue.BackColor = System.Drawing.Color.Transparent
        Me.chkPrintSignatue.Location = New System.Drawing.Point(403, 387)
        Me.chkPrintSignatue.Name = "chkPrintSignatue"
        Me.chkPrintSignatue.Size = New System.Drawing.Size(162, 17)
        Me.chkPrintSignatue.TabIndex = 262
        Me.chkPrintSignatue.Text = "Print signature line on receipt"
        Me.chkPrintSignatue.UseVisualStyleBackColor = False
        Me.chkPrintSignatue.Visible = False
        '
        'btnPrintReceipt
        '
        Me.btnPrintReceipt.Enabled = False
        Me.btnPrintReceipt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnPrintReceipt.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnPrintReceipt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnPrintReceipt.Location = New System.Drawing.Point(413, 357)
        Me.btnPrintReceipt.Name = "btnPrintReceipt"
        Me.btnPrintReceipt.Size = New System.Drawing.Size(65, 23)
        Me.btnPrintReceipt.TabIndex = 260
        Me.btnPrintReceipt.Text = "&Print"
        Me.btnPrintReceipt.UseVisualStyleBackColor = True
        '
        'lblResult
        '
        Me.lblResult.AutoSize = True
        Me.lblResult.BackColor = System.Drawing.Color.Transparent
        Me.lblResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResult.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblResult.Location = New System.Drawing.Point(18, 327)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(0, 13)
        Me.lblResult.TabIndex = 202
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Maroon
        Me.lblStatus.Location = New System.Drawing.Point(330, 327)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(43, 13)
        Me.lblStatus.TabIndex = 201
        Me.lblStatus.Text = "Status"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtKeyName
        '
        Me.txtKeyName.Location = New System.Drawing.Point(411, 17)
        Me.txtKeyName.Name = "txtKeyName"
        Me.txtKeyName.ReadOnly = True
        Me.txtKeyName.Size = New System.Drawing.Size(159, 20)
        Me.txtKeyName.TabIndex = 16
        Me.txtKeyName.TabStop = False
        '
        'lblKeyName
        '
        Me.lblKeyName.AutoSize = True
        Me.lblKeyName.BackColor = System.Drawing.Color.Transparent
        Me.lblKeyName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblKeyName.Location = New System.Drawing.Point(318, 20)
        Me.lblKeyName.Name = "lblKeyName"
        Me.lblKeyName.Size = New System.Drawing.Size(56, 14)
        Me.lblKeyName.TabIndex = 196
        Me.lblKeyName.Text = "Key Name"
        '
        'btnCharge
        '
        Me.btnCharge.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnCharge.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnCharge.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnCharge.Location = New System.Drawing.Point(479, 357)
        Me.btnCharge.Name = "btnCharge"
        Me.btnCharge.Size = New System.Drawing.Size(65, 23)
        Me.btnCharge.TabIndex = 8
        Me.btnCharge.Text = "&Charge"
        Me.btnCharge.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnCancel.Location = New System.Drawing.Point(545, 357)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(65, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lnkIntregratedPayroll
        '
        Me.lnkIntregratedPayroll.AutoSize = True
        Me.lnkIntregratedPayroll.BackColor = System.Drawing.Color.Transparent
        Me.lnkIntregratedPayroll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkIntregratedPayroll.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkIntregratedPayroll.Location = New System.Drawing.Point(154, 357)
        Me.lnkIntregratedPayroll.Name = "lnkIntregratedPayroll"
        Me.lnkIntregratedPayroll.Size = New System.Drawing.Size(137, 14)
        Me.lnkIntregratedPayroll.TabIndex = 11
        Me.lnkIntregratedPayroll.TabStop = True
        Me.lnkIntregratedPayroll.Text = "Integrated Payroll Solutions"
        '
        'lnkQBLiveTraining
        '
        Me.lnkQBLiveTraining.AutoSize = True
        Me.lnkQBLiveTraining.BackColor = System.Drawing.Color.Transparent
        Me.lnkQBLiveTraining.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkQBLiveTraining.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkQBLiveTraining.Location = New System.Drawing.Point(12, 357)
        Me.lnkQBLiveTraining.Name = "lnkQBLiveTraining"
        Me.lnkQBLiveTraining.Size = New System.Drawing.Size(136, 14)
        Me.lnkQBLiveTraining.TabIndex = 10
        Me.lnkQBLiveTraining.TabStop = True
        Me.lnkQBLiveTraining.Text = "Live QuickBooks® Training"
        '
        'lblPanelHeader
        '
        Me.lblPanelHeader.BackColor = System.Drawing.Color.SlateGray
        Me.lblPanelHeader.Location = New System.Drawing.Point(3, 348)
        Me.lblPanelHeader.Name = "lblPanelHeader"
        Me.lblPanelHeader.Size = New System.Drawing.Size(625, 3)
        Me.lblPanelHeader.TabIndex = 158
        '
        'AxMSComm1
        '
        Me.AxMSComm1.Enabled = True
        Me.AxMSComm1.Location = New System.Drawing.Point(588, 310)
        Me.AxMSComm1.Name = "AxMSComm1"
        Me.AxMSComm1.OcxState = CType(resources.GetObject("AxMSComm1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMSComm1.Size = New System.Drawing.Size(38, 38)
        Me.AxMSComm1.TabIndex = 203
        '
        'grpCheckDetails
        '
        Me.grpCheckDetails.BackColor = System.Drawing.Color.Transparent
        Me.grpCheckDetails.Controls.Add(Me.pnlTRC)
        Me.grpCheckDetails.Controls.Add(Me.pnlTransactionTypesHelp)
        Me.grpCheckDetails.Controls.Add(Me.lblTransactionTypeHelp)
        Me.grpCheckDetails.Controls.Add(Me.Label14)
        Me.grpCheckDetails.Controls.Add(Me.txtEmailAddress)
        Me.grpCheckDetails.Controls.Add(Me.Label12)
        Me.grpCheckDetails.Controls.Add(Me.PnlUserPin)
        Me.grpCheckDetails.Controls.Add(Me.Label8)
        Me.grpCheckDetails.Controls.Add(Me.Label3)
        Me.grpCheckDetails.Controls.Add(Me.txtLicenseState)
        Me.grpCheckDetails.Controls.Add(Me.Label4)
        Me.grpCheckDetails.Controls.Add(Me.txtLicenseNo)
        Me.grpCheckDetails.Controls.Add(Me.txtSocialSecurityNo)
        Me.grpCheckDetails.Controls.Add(Me.Label5)
        Me.grpCheckDetails.Controls.Add(Me.btn)
        Me.grpCheckDetails.Controls.Add(Me.lblPayGuard)
        Me.grpCheckDetails.Controls.Add(Me.lblTRCHelp)
        Me.grpCheckDetails.Controls.Add(Me.txtSalesTax)
        Me.grpCheckDetails.Controls.Add(Me.lblSalesTax)
        Me.grpCheckDetails.Controls.Add(Me.txtDescription)
        Me.grpCheckDetails.Controls.Add(Me.lblDescription)
        Me.grpCheckDetails.Controls.Add(Me.txtCheckAmount)
        Me.grpCheckDetails.Controls.Add(Me.lblCheckAmount)
        Me.grpCheckDetails.Controls.Add(Me.txtPhoneNo)
        Me.grpCheckDetails.Controls.Add(Me.lblPhoneNo)
        Me.grpCheckDetails.Controls.Add(Me.txtCustomerID)
        Me.grpCheckDetails.Controls.Add(Me.lblCustomerID)
        Me.grpCheckDetails.Controls.Add(Me.lblCheckNo)
        Me.grpCheckDetails.Controls.Add(Me.txtAccountNo)
        Me.grpCheckDetails.Controls.Add(Me.txtBankRouteNo)
        Me.grpCheckDetails.Controls.Add(Me.lblBankName)
        Me.grpCheckDetails.Controls.Add(Me.txtCheckNo)
        Me.grpCheckDetails.Controls.Add(Me.lblAccountNo)
        Me.grpCheckDetails.Controls.Add(Me.chkProcessByTRC)
        Me.grpCheckDetails.Controls.Add(Me.Label9)
        Me.grpCheckDetails.Controls.Add(Me.Label11)
        Me.grpCheckDetails.Controls.Add(Me.cmbTransactionTypes)
        Me.grpCheckDetails.Controls.Add(Me.Label13)
        Me.grpCheckDetails.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCheckDetails.Location = New System.Drawing.Point(6, 46)
        Me.grpCheckDetails.Name = "grpCheckDetails"
        Me.grpCheckDetails.Size = New System.Drawing.Size(604, 273)
        Me.grpCheckDetails.TabIndex = 179
        Me.grpCheckDetails.TabStop = False
        Me.grpCheckDetails.Text = "Check Details"
        '
        'pnlTRC
        '
        Me.pnlTRC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTRC.Controls.Add(Me.Label16)
        Me.pnlTRC.Controls.Add(Me.Label2)
        Me.pnlTRC.Controls.Add(Me.Label6)
        Me.pnlTRC.Controls.Add(Me.Label1)
        Me.pnlTRC.Location = New System.Drawing.Point(70, 42)
        Me.pnlTRC.Name = "pnlTRC"
        Me.pnlTRC.Size = New System.Drawing.Size(472, 205)
        Me.pnlTRC.TabIndex = 269
        Me.pnlTRC.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Image = My.Resources.Resources.payGaurd_small
        Me.Label16.Location = New System.Drawing.Point(4, 72)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(25, 14)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "      "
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Image = My.Resources.Resources.payGaurd_small
        Me.Label1.Location = New System.Drawing.Point(4, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 14)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "      "
        '
        'pnlTransactionTypesHelp
        '
        Me.pnlTransactionTypesHelp.AutoScroll = True
        Me.pnlTransactionTypesHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTransactionTypesHelp.Controls.Add(Me.LinkLabel1)
        Me.pnlTransactionTypesHelp.Controls.Add(Me.lnkCloseHelpTop)
        Me.pnlTransactionTypesHelp.Controls.Add(Me.Label10)
        Me.pnlTransactionTypesHelp.Controls.Add(Me.Label15)
        Me.pnlTransactionTypesHelp.Location = New System.Drawing.Point(9, 77)
        Me.pnlTransactionTypesHelp.Name = "pnlTransactionTypesHelp"
        Me.pnlTransactionTypesHelp.Size = New System.Drawing.Size(598, 205)
        Me.pnlTransactionTypesHelp.TabIndex = 270
        Me.pnlTransactionTypesHelp.Visible = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(515, 489)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(58, 14)
        Me.LinkLabel1.TabIndex = 245
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Close Help"
        '
        'lnkCloseHelpTop
        '
        Me.lnkCloseHelpTop.AutoSize = True
        Me.lnkCloseHelpTop.Location = New System.Drawing.Point(515, 8)
        Me.lnkCloseHelpTop.Name = "lnkCloseHelpTop"
        Me.lnkCloseHelpTop.Size = New System.Drawing.Size(58, 14)
        Me.lnkCloseHelpTop.TabIndex = 244
        Me.lnkCloseHelpTop.TabStop = True
        Me.lnkCloseHelpTop.Text = "Close Help"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 7.75!)
        Me.Label10.Location = New System.Drawing.Point(5, 30)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(592, 488)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = resources.GetString("Label10.Text")
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(3, 6)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Help !"
        '
        'lblTransactionTypeHelp
        '
        Me.lblTransactionTypeHelp.BackColor = System.Drawing.Color.Transparent
        Me.lblTransactionTypeHelp.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblTransactionTypeHelp.Image = My.Resources.MyResources.HelpLogo
        Me.lblTransactionTypeHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTransactionTypeHelp.Location = New System.Drawing.Point(298, 61)
        Me.lblTransactionTypeHelp.Name = "lblTransactionTypeHelp"
        Me.lblTransactionTypeHelp.Size = New System.Drawing.Size(24, 14)
        Me.lblTransactionTypeHelp.TabIndex = 286
        Me.lblTransactionTypeHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(288, 59)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(13, 16)
        Me.Label14.TabIndex = 284
        Me.Label14.Text = "*"
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Location = New System.Drawing.Point(416, 193)
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(161, 20)
        Me.txtEmailAddress.TabIndex = 281
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(319, 200)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 14)
        Me.Label12.TabIndex = 280
        Me.Label12.Text = "E-Mail Address"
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
        Me.PnlUserPin.Location = New System.Drawing.Point(178, 97)
        Me.PnlUserPin.Name = "PnlUserPin"
        Me.PnlUserPin.Size = New System.Drawing.Size(327, 94)
        Me.PnlUserPin.TabIndex = 264
        Me.PnlUserPin.Visible = False
        '
        'cmbUserName
        '
        Me.cmbUserName.FormattingEnabled = True
        Me.cmbUserName.Location = New System.Drawing.Point(133, 11)
        Me.cmbUserName.Name = "cmbUserName"
        Me.cmbUserName.Size = New System.Drawing.Size(165, 22)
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
        Me.btnContinue.Location = New System.Drawing.Point(236, 64)
        Me.btnContinue.Name = "btnContinue"
        Me.btnContinue.Size = New System.Drawing.Size(62, 23)
        Me.btnContinue.TabIndex = 2
        Me.btnContinue.Text = "&Continue"
        Me.btnContinue.UseVisualStyleBackColor = True
        '
        'txtUserPin
        '
        Me.txtUserPin.Location = New System.Drawing.Point(133, 38)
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
        Me.Label7.Location = New System.Drawing.Point(18, 41)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(106, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Enter Pin Number"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label8.Location = New System.Drawing.Point(12, 220)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 14)
        Me.Label8.TabIndex = 276
        Me.Label8.Text = "Security"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(416, 241)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 14)
        Me.Label3.TabIndex = 275
        Me.Label3.Text = "License State"
        '
        'txtLicenseState
        '
        Me.txtLicenseState.Location = New System.Drawing.Point(494, 238)
        Me.txtLicenseState.MaxLength = 2
        Me.txtLicenseState.Name = "txtLicenseState"
        Me.txtLicenseState.Size = New System.Drawing.Size(48, 20)
        Me.txtLicenseState.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(241, 241)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 14)
        Me.Label4.TabIndex = 274
        Me.Label4.Text = "License No."
        '
        'txtLicenseNo
        '
        Me.txtLicenseNo.Location = New System.Drawing.Point(313, 238)
        Me.txtLicenseNo.MaxLength = 15
        Me.txtLicenseNo.Name = "txtLicenseNo"
        Me.txtLicenseNo.Size = New System.Drawing.Size(96, 20)
        Me.txtLicenseNo.TabIndex = 6
        '
        'txtSocialSecurityNo
        '
        Me.txtSocialSecurityNo.Location = New System.Drawing.Point(137, 238)
        Me.txtSocialSecurityNo.MaxLength = 15
        Me.txtSocialSecurityNo.Name = "txtSocialSecurityNo"
        Me.txtSocialSecurityNo.Size = New System.Drawing.Size(96, 20)
        Me.txtSocialSecurityNo.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(30, 241)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(98, 14)
        Me.Label5.TabIndex = 273
        Me.Label5.Text = "Social Security No."
        '
        'btn
        '
        Me.btn.BackgroundImage = My.Resources.Resources.payGaurd
        Me.btn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn.Location = New System.Drawing.Point(276, 16)
        Me.btn.Name = "btn"
        Me.btn.Size = New System.Drawing.Size(40, 25)
        Me.btn.TabIndex = 268
        Me.btn.UseVisualStyleBackColor = True
        '
        'lblPayGuard
        '
        Me.lblPayGuard.AutoSize = True
        Me.lblPayGuard.BackColor = System.Drawing.Color.White
        Me.lblPayGuard.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayGuard.Location = New System.Drawing.Point(199, 19)
        Me.lblPayGuard.Name = "lblPayGuard"
        Me.lblPayGuard.Size = New System.Drawing.Size(0, 17)
        Me.lblPayGuard.TabIndex = 267
        '
        'lblTRCHelp
        '
        Me.lblTRCHelp.BackColor = System.Drawing.Color.Transparent
        Me.lblTRCHelp.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblTRCHelp.Image = My.Resources.MyResources.HelpLogo
        Me.lblTRCHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTRCHelp.Location = New System.Drawing.Point(255, 21)
        Me.lblTRCHelp.Name = "lblTRCHelp"
        Me.lblTRCHelp.Size = New System.Drawing.Size(24, 14)
        Me.lblTRCHelp.TabIndex = 266
        Me.lblTRCHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSalesTax
        '
        Me.txtSalesTax.Location = New System.Drawing.Point(415, 162)
        Me.txtSalesTax.MaxLength = 7
        Me.txtSalesTax.Name = "txtSalesTax"
        Me.txtSalesTax.Size = New System.Drawing.Size(159, 20)
        Me.txtSalesTax.TabIndex = 4
        Me.txtSalesTax.Text = "0.00"
        Me.txtSalesTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSalesTax
        '
        Me.lblSalesTax.AutoSize = True
        Me.lblSalesTax.BackColor = System.Drawing.Color.Transparent
        Me.lblSalesTax.Location = New System.Drawing.Point(322, 165)
        Me.lblSalesTax.Name = "lblSalesTax"
        Me.lblSalesTax.Size = New System.Drawing.Size(54, 14)
        Me.lblSalesTax.TabIndex = 99
        Me.lblSalesTax.Text = "Sales Tax"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(127, 197)
        Me.txtDescription.MaxLength = 150
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(161, 20)
        Me.txtDescription.TabIndex = 3
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Location = New System.Drawing.Point(30, 200)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(61, 14)
        Me.lblDescription.TabIndex = 98
        Me.lblDescription.Text = "Description"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCheckAmount
        '
        Me.txtCheckAmount.Location = New System.Drawing.Point(415, 127)
        Me.txtCheckAmount.Name = "txtCheckAmount"
        Me.txtCheckAmount.ReadOnly = True
        Me.txtCheckAmount.Size = New System.Drawing.Size(159, 20)
        Me.txtCheckAmount.TabIndex = 13
        Me.txtCheckAmount.TabStop = False
        Me.txtCheckAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCheckAmount
        '
        Me.lblCheckAmount.AutoSize = True
        Me.lblCheckAmount.BackColor = System.Drawing.Color.Transparent
        Me.lblCheckAmount.Location = New System.Drawing.Point(322, 130)
        Me.lblCheckAmount.Name = "lblCheckAmount"
        Me.lblCheckAmount.Size = New System.Drawing.Size(76, 14)
        Me.lblCheckAmount.TabIndex = 95
        Me.lblCheckAmount.Text = "Check Amount"
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.Location = New System.Drawing.Point(415, 92)
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.ReadOnly = True
        Me.txtPhoneNo.Size = New System.Drawing.Size(159, 20)
        Me.txtPhoneNo.TabIndex = 14
        Me.txtPhoneNo.TabStop = False
        Me.txtPhoneNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPhoneNo
        '
        Me.lblPhoneNo.AutoSize = True
        Me.lblPhoneNo.BackColor = System.Drawing.Color.Transparent
        Me.lblPhoneNo.Location = New System.Drawing.Point(322, 95)
        Me.lblPhoneNo.Name = "lblPhoneNo"
        Me.lblPhoneNo.Size = New System.Drawing.Size(56, 14)
        Me.lblPhoneNo.TabIndex = 93
        Me.lblPhoneNo.Text = "Phone No."
        '
        'txtCustomerID
        '
        Me.txtCustomerID.Location = New System.Drawing.Point(415, 57)
        Me.txtCustomerID.Name = "txtCustomerID"
        Me.txtCustomerID.ReadOnly = True
        Me.txtCustomerID.Size = New System.Drawing.Size(159, 20)
        Me.txtCustomerID.TabIndex = 15
        Me.txtCustomerID.TabStop = False
        '
        'lblCustomerID
        '
        Me.lblCustomerID.AutoSize = True
        Me.lblCustomerID.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomerID.Location = New System.Drawing.Point(322, 60)
        Me.lblCustomerID.Name = "lblCustomerID"
        Me.lblCustomerID.Size = New System.Drawing.Size(65, 14)
        Me.lblCustomerID.TabIndex = 91
        Me.lblCustomerID.Text = "Customer ID"
        '
        'lblCheckNo
        '
        Me.lblCheckNo.AutoSize = True
        Me.lblCheckNo.BackColor = System.Drawing.Color.Transparent
        Me.lblCheckNo.Location = New System.Drawing.Point(30, 165)
        Me.lblCheckNo.Name = "lblCheckNo"
        Me.lblCheckNo.Size = New System.Drawing.Size(56, 14)
        Me.lblCheckNo.TabIndex = 90
        Me.lblCheckNo.Text = "Check No."
        '
        'txtAccountNo
        '
        Me.txtAccountNo.Location = New System.Drawing.Point(127, 127)
        Me.txtAccountNo.MaxLength = 50
        Me.txtAccountNo.Name = "txtAccountNo"
        Me.txtAccountNo.Size = New System.Drawing.Size(161, 20)
        Me.txtAccountNo.TabIndex = 1
        '
        'txtBankRouteNo
        '
        Me.txtBankRouteNo.Location = New System.Drawing.Point(127, 92)
        Me.txtBankRouteNo.MaxLength = 30
        Me.txtBankRouteNo.Name = "txtBankRouteNo"
        Me.txtBankRouteNo.Size = New System.Drawing.Size(161, 20)
        Me.txtBankRouteNo.TabIndex = 0
        '
        'lblBankName
        '
        Me.lblBankName.AutoSize = True
        Me.lblBankName.BackColor = System.Drawing.Color.Transparent
        Me.lblBankName.Location = New System.Drawing.Point(30, 95)
        Me.lblBankName.Name = "lblBankName"
        Me.lblBankName.Size = New System.Drawing.Size(89, 14)
        Me.lblBankName.TabIndex = 86
        Me.lblBankName.Text = "Bank Routing No."
        '
        'txtCheckNo
        '
        Me.txtCheckNo.Location = New System.Drawing.Point(127, 162)
        Me.txtCheckNo.MaxLength = 150
        Me.txtCheckNo.Name = "txtCheckNo"
        Me.txtCheckNo.Size = New System.Drawing.Size(161, 20)
        Me.txtCheckNo.TabIndex = 2
        '
        'lblAccountNo
        '
        Me.lblAccountNo.AutoSize = True
        Me.lblAccountNo.BackColor = System.Drawing.Color.Transparent
        Me.lblAccountNo.Location = New System.Drawing.Point(30, 130)
        Me.lblAccountNo.Name = "lblAccountNo"
        Me.lblAccountNo.Size = New System.Drawing.Size(67, 14)
        Me.lblAccountNo.TabIndex = 88
        Me.lblAccountNo.Text = "Account No."
        '
        'chkProcessByTRC
        '
        Me.chkProcessByTRC.AutoSize = True
        Me.chkProcessByTRC.BackColor = System.Drawing.Color.Transparent
        Me.chkProcessByTRC.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkProcessByTRC.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkProcessByTRC.Location = New System.Drawing.Point(30, 20)
        Me.chkProcessByTRC.Name = "chkProcessByTRC"
        Me.chkProcessByTRC.Size = New System.Drawing.Size(161, 18)
        Me.chkProcessByTRC.TabIndex = 265
        Me.chkProcessByTRC.Text = "Process with PayGuard™ ?"
        Me.chkProcessByTRC.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(288, 92)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(13, 16)
        Me.Label9.TabIndex = 277
        Me.Label9.Text = "*"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(288, 127)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(13, 16)
        Me.Label11.TabIndex = 279
        Me.Label11.Text = "*"
        '
        'cmbTransactionTypes
        '
        Me.cmbTransactionTypes.FormattingEnabled = True
        Me.cmbTransactionTypes.Location = New System.Drawing.Point(127, 57)
        Me.cmbTransactionTypes.Name = "cmbTransactionTypes"
        Me.cmbTransactionTypes.Size = New System.Drawing.Size(161, 22)
        Me.cmbTransactionTypes.TabIndex = 285
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(30, 62)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 14)
        Me.Label13.TabIndex = 283
        Me.Label13.Text = "Transaction Type."
        '
        'grpSecurityDetails
        '
        Me.grpSecurityDetails.BackColor = System.Drawing.Color.Transparent
        Me.grpSecurityDetails.Controls.Add(Me.lblLicenseState)
        Me.grpSecurityDetails.Controls.Add(Me.txtLicenseState1)
        Me.grpSecurityDetails.Controls.Add(Me.lblLicenseNo)
        Me.grpSecurityDetails.Controls.Add(Me.txtLicenseNo1)
        Me.grpSecurityDetails.Controls.Add(Me.txtSocialSecurityNo1)
        Me.grpSecurityDetails.Controls.Add(Me.lblSocialSecurityNo)
        Me.grpSecurityDetails.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSecurityDetails.Location = New System.Drawing.Point(6, 246)
        Me.grpSecurityDetails.Name = "grpSecurityDetails"
        Me.grpSecurityDetails.Size = New System.Drawing.Size(604, 53)
        Me.grpSecurityDetails.TabIndex = 180
        Me.grpSecurityDetails.TabStop = False
        Me.grpSecurityDetails.Text = "Security"
        '
        'lblLicenseState
        '
        Me.lblLicenseState.AutoSize = True
        Me.lblLicenseState.Location = New System.Drawing.Point(396, 25)
        Me.lblLicenseState.Name = "lblLicenseState"
        Me.lblLicenseState.Size = New System.Drawing.Size(73, 14)
        Me.lblLicenseState.TabIndex = 70
        Me.lblLicenseState.Text = "License State"
        '
        'txtLicenseState1
        '
        Me.txtLicenseState1.Location = New System.Drawing.Point(474, 22)
        Me.txtLicenseState1.MaxLength = 2
        Me.txtLicenseState1.Name = "txtLicenseState1"
        Me.txtLicenseState1.Size = New System.Drawing.Size(48, 20)
        Me.txtLicenseState1.TabIndex = 7
        '
        'lblLicenseNo
        '
        Me.lblLicenseNo.AutoSize = True
        Me.lblLicenseNo.Location = New System.Drawing.Point(221, 25)
        Me.lblLicenseNo.Name = "lblLicenseNo"
        Me.lblLicenseNo.Size = New System.Drawing.Size(64, 14)
        Me.lblLicenseNo.TabIndex = 68
        Me.lblLicenseNo.Text = "License No."
        '
        'txtLicenseNo1
        '
        Me.txtLicenseNo1.Location = New System.Drawing.Point(293, 22)
        Me.txtLicenseNo1.MaxLength = 15
        Me.txtLicenseNo1.Name = "txtLicenseNo1"
        Me.txtLicenseNo1.Size = New System.Drawing.Size(96, 20)
        Me.txtLicenseNo1.TabIndex = 6
        '
        'txtSocialSecurityNo1
        '
        Me.txtSocialSecurityNo1.Location = New System.Drawing.Point(117, 19)
        Me.txtSocialSecurityNo1.MaxLength = 15
        Me.txtSocialSecurityNo1.Name = "txtSocialSecurityNo1"
        Me.txtSocialSecurityNo1.Size = New System.Drawing.Size(96, 20)
        Me.txtSocialSecurityNo1.TabIndex = 5
        '
        'lblSocialSecurityNo
        '
        Me.lblSocialSecurityNo.AutoSize = True
        Me.lblSocialSecurityNo.Location = New System.Drawing.Point(12, 22)
        Me.lblSocialSecurityNo.Name = "lblSocialSecurityNo"
        Me.lblSocialSecurityNo.Size = New System.Drawing.Size(98, 14)
        Me.lblSocialSecurityNo.TabIndex = 66
        Me.lblSocialSecurityNo.Text = "Social Security No."
        '
        'lblHeader2
        '
        Me.lblHeader2.BackColor = System.Drawing.Color.SlateGray
        Me.lblHeader2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHeader2.Location = New System.Drawing.Point(0, 79)
        Me.lblHeader2.Name = "lblHeader2"
        Me.lblHeader2.Size = New System.Drawing.Size(625, 6)
        Me.lblHeader2.TabIndex = 159
        '
        'blndPanelHeader
        '
        Me.blndPanelHeader.Blend = New VbPowerPack.BlendFill(CType(0, VbPowerPack.BlendStyle), System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.blndPanelHeader.Controls.Add(Me.lblEcheckProcess)
        Me.blndPanelHeader.Controls.Add(Me.PictureBox1)
        Me.blndPanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.blndPanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.blndPanelHeader.Name = "blndPanelHeader"
        Me.blndPanelHeader.Size = New System.Drawing.Size(625, 79)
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
        'tmrForCheckReader
        '
        Me.tmrForCheckReader.Interval = 1000
        '
        'lblEcheckProcess
        '
        Me.lblEcheckProcess.AutoSize = True
        Me.lblEcheckProcess.BackColor = System.Drawing.Color.Transparent
        Me.lblEcheckProcess.Font = New System.Drawing.Font("Arial Narrow", 16.25!, System.Drawing.FontStyle.Bold)
        Me.lblEcheckProcess.Location = New System.Drawing.Point(390, 32)
        Me.lblEcheckProcess.Margin = New System.Windows.Forms.Padding(3, 20, 3, 0)
        Me.lblEcheckProcess.Name = "lblEcheckProcess"
        Me.lblEcheckProcess.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.lblEcheckProcess.Size = New System.Drawing.Size(169, 26)
        Me.lblEcheckProcess.TabIndex = 155
        Me.lblEcheckProcess.Text = "Process E-Check"
        Me.lblEcheckProcess.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Printreceiptctrl1
        '
        Me.Printreceiptctrl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Printreceiptctrl1.Location = New System.Drawing.Point(311, 374)
        Me.Printreceiptctrl1.Name = "Printreceiptctrl1"
        Me.Printreceiptctrl1.Size = New System.Drawing.Size(14, 15)
        Me.Printreceiptctrl1.TabIndex = 261
        Me.Printreceiptctrl1.Visible = False
        '
        'frmECheckDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(625, 498)
        Me.Controls.Add(Me.lblHeader2)
        Me.Controls.Add(Me.blndPanelHeader)
        Me.Controls.Add(Me.BlendPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmECheckDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pay by E-Check"
        Me.TopMost = True
        Me.BlendPanel1.ResumeLayout(False)
        Me.BlendPanel1.PerformLayout()
        CType(Me.picDeviceStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMSComm1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCheckDetails.ResumeLayout(False)
        Me.grpCheckDetails.PerformLayout()
        Me.pnlTRC.ResumeLayout(False)
        Me.pnlTRC.PerformLayout()
        Me.pnlTransactionTypesHelp.ResumeLayout(False)
        Me.pnlTransactionTypesHelp.PerformLayout()
        Me.PnlUserPin.ResumeLayout(False)
        Me.PnlUserPin.PerformLayout()
        Me.grpSecurityDetails.ResumeLayout(False)
        Me.grpSecurityDetails.PerformLayout()
        Me.blndPanelHeader.ResumeLayout(False)
        Me.blndPanelHeader.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BlendPanel1 As VbPowerPack.BlendPanel
    Friend WithEvents lblPanelHeader As System.Windows.Forms.Label
    Friend WithEvents grpSecurityDetails As System.Windows.Forms.GroupBox
    Friend WithEvents lblLicenseState As System.Windows.Forms.Label
    Friend WithEvents txtLicenseState1 As System.Windows.Forms.TextBox
    Friend WithEvents lblLicenseNo As System.Windows.Forms.Label
    Friend WithEvents txtLicenseNo1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSocialSecurityNo1 As System.Windows.Forms.TextBox
    Friend WithEvents lblSocialSecurityNo As System.Windows.Forms.Label
    Friend WithEvents grpCheckDetails As System.Windows.Forms.GroupBox
    Friend WithEvents txtSalesTax As System.Windows.Forms.TextBox
    Friend WithEvents lblSalesTax As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtCheckAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblCheckAmount As System.Windows.Forms.Label
    Friend WithEvents txtPhoneNo As System.Windows.Forms.TextBox
    Friend WithEvents lblPhoneNo As System.Windows.Forms.Label
    Friend WithEvents txtCustomerID As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomerID As System.Windows.Forms.Label
    Friend WithEvents lblCheckNo As System.Windows.Forms.Label
    Friend WithEvents txtAccountNo As System.Windows.Forms.TextBox
    Friend WithEvents txtBankRouteNo As System.Windows.Forms.TextBox
    Friend WithEvents lblBankName As System.Windows.Forms.Label
    Friend WithEvents txtCheckNo As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountNo As System.Windows.Forms.Label
    Friend WithEvents lblHeader2 As System.Windows.Forms.Label
    Friend WithEvents blndPanelHeader As VbPowerPack.BlendPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkIntregratedPayroll As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkQBLiveTraining As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCharge As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblKeyName As System.Windows.Forms.Label
    Friend WithEvents txtKeyName As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents tmrForCheckReader As System.Windows.Forms.Timer
    Friend WithEvents AxMSComm1 As AxMSCommLib.AxMSComm
    Friend WithEvents picDeviceStatus As System.Windows.Forms.PictureBox
    Friend WithEvents lblReader As System.Windows.Forms.Label
    Friend WithEvents btnPrintReceipt As System.Windows.Forms.Button
    Friend WithEvents Printreceiptctrl1 As PRINTRECEIPTCTRL
    Friend WithEvents chkPrintSignatue As System.Windows.Forms.CheckBox
    Friend WithEvents chkSendEmailReceipt As System.Windows.Forms.CheckBox
    Friend WithEvents PnlUserPin As System.Windows.Forms.Panel
    Friend WithEvents btnContinue As System.Windows.Forms.Button
    Friend WithEvents txtUserPin As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUSername As System.Windows.Forms.Label
    Friend WithEvents cmbUserName As System.Windows.Forms.ComboBox
    Friend WithEvents lblPinUserName As System.Windows.Forms.Label
    Friend WithEvents btnUserPinClose As System.Windows.Forms.Button
    Friend WithEvents btn As System.Windows.Forms.Button
    Friend WithEvents lblPayGuard As System.Windows.Forms.Label
    Friend WithEvents lblTRCHelp As System.Windows.Forms.Label
    Friend WithEvents chkProcessByTRC As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtLicenseState As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLicenseNo As System.Windows.Forms.TextBox
    Friend WithEvents txtSocialSecurityNo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents btnDeleteReceivePayment As Button
    Friend WithEvents txtEmailAddress As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents cmbTransactionTypes As ComboBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents lblTransactionTypeHelp As Label
    Friend WithEvents pnlTRC As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents pnlTransactionTypesHelp As Panel
    Friend WithEvents Label10 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents lnkCloseHelpTop As LinkLabel
    Friend WithEvents Label16 As Label
    Friend WithEvents lblEcheckProcess As Label
End Class
