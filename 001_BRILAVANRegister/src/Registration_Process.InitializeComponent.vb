' The body of Registration_Process's designer (its generated InitializeComponent is missing): the
' wizard's pages in the order its navigation steps through them (0 welcome, 1 agreement,
' 2 activation, 3 original, 4 trial, 5 gateway, 6 register/unregister, 7 result), with the controls
' that its files declare and use. A panel over the tab strip keeps the pages to the wizard's buttons.
Partial Class Registration_Process

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.lblHeader2 = New System.Windows.Forms.Label()
        Me.pnlHiddenPanel = New System.Windows.Forms.Panel()
        Me.tcRegistrationWizard = New System.Windows.Forms.TabControl()
        Me.tpWelcome = New System.Windows.Forms.TabPage()
        Me.tpAgreement = New System.Windows.Forms.TabPage()
        Me.tpActivation = New System.Windows.Forms.TabPage()
        Me.tpOriginal = New System.Windows.Forms.TabPage()
        Me.tpTrail = New System.Windows.Forms.TabPage()
        Me.tpGatewaySelection = New System.Windows.Forms.TabPage()
        Me.tpRegistration = New System.Windows.Forms.TabPage()
        Me.tpResult = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblWelcomeMsg = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblStrongRecomMsg = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.lnkIntregratedPayroll0 = New System.Windows.Forms.LinkLabel()
        Me.lnkQBLiveTraining0 = New System.Windows.Forms.LinkLabel()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnCancelWelcome = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCareFully = New System.Windows.Forms.Label()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.RBAccept = New System.Windows.Forms.RadioButton()
        Me.RBDontAccept = New System.Windows.Forms.RadioButton()
        Me.lnkIntregratedPayroll1 = New System.Windows.Forms.LinkLabel()
        Me.lnkQBLiveTraining1 = New System.Windows.Forms.LinkLabel()
        Me.btnAgreementBack = New System.Windows.Forms.Button()
        Me.btnAgreementNext = New System.Windows.Forms.Button()
        Me.btnCancelAgreement = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RBOriginal = New System.Windows.Forms.RadioButton()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.RBTrial = New System.Windows.Forms.RadioButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lnkIntregratedPayroll2 = New System.Windows.Forms.LinkLabel()
        Me.lnkQBLiveTraining2 = New System.Windows.Forms.LinkLabel()
        Me.btnActivationNext = New System.Windows.Forms.Button()
        Me.btnCancelActivation = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblQBCompanyFile = New System.Windows.Forms.Label()
        Me.txtQBCompanyFile = New System.Windows.Forms.TextBox()
        Me.btnBrowsQBFile = New System.Windows.Forms.Button()
        Me.btnTestConnection = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtActivationCode = New System.Windows.Forms.TextBox()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.txtCompanyNameOriginal = New System.Windows.Forms.TextBox()
        Me.lblLicenseeName = New System.Windows.Forms.Label()
        Me.txtLicenseeNameOriginal = New System.Windows.Forms.TextBox()
        Me.lblEmailIDOriginal = New System.Windows.Forms.Label()
        Me.txtOriginalEmailID = New System.Windows.Forms.TextBox()
        Me.lblStatusOriginal = New System.Windows.Forms.Label()
        Me.pbForOriginal = New System.Windows.Forms.ProgressBar()
        Me.lnkIntregratedPayroll3 = New System.Windows.Forms.LinkLabel()
        Me.lnkQBLiveTraining3 = New System.Windows.Forms.LinkLabel()
        Me.btnOriginalBack = New System.Windows.Forms.Button()
        Me.btnOriginalNext = New System.Windows.Forms.Button()
        Me.btnCancelForOriginal = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCompanyNameTrial = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtLicenseeNameTrial = New System.Windows.Forms.TextBox()
        Me.lblEmailID = New System.Windows.Forms.Label()
        Me.txtEmailIDTrial = New System.Windows.Forms.TextBox()
        Me.lblQBVersion = New System.Windows.Forms.Label()
        Me.txtQBVersionTrial = New System.Windows.Forms.TextBox()
        Me.lblPhoneNo = New System.Windows.Forms.Label()
        Me.txtPhoneNoTrial = New System.Windows.Forms.TextBox()
        Me.lblStatusTrail = New System.Windows.Forms.Label()
        Me.pbForTrail = New System.Windows.Forms.ProgressBar()
        Me.lnkIntregratedPayroll4 = New System.Windows.Forms.LinkLabel()
        Me.lnkQBLiveTraining4 = New System.Windows.Forms.LinkLabel()
        Me.btnTrialBack = New System.Windows.Forms.Button()
        Me.btnNextTrial = New System.Windows.Forms.Button()
        Me.btnCancelForTrail = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmbGatewayName = New System.Windows.Forms.ComboBox()
        Me.btnGatewaySelection = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.rbAdmin = New System.Windows.Forms.RadioButton()
        Me.rbUser = New System.Windows.Forms.RadioButton()
        Me.chkCreateCustomField = New System.Windows.Forms.CheckBox()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.btnUnRegister = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pbProgress = New System.Windows.Forms.ProgressBar()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.lnkProcessLog = New System.Windows.Forms.LinkLabel()
        Me.btnQBRegisterFinish = New System.Windows.Forms.Button()
        Me.lnkIntregratedPayroll5 = New System.Windows.Forms.LinkLabel()
        Me.lnkQBLiveTraining5 = New System.Windows.Forms.LinkLabel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.btnResult = New System.Windows.Forms.Button()
        Me.lnkIntregratedPayroll6 = New System.Windows.Forms.LinkLabel()
        Me.lnkQBLiveTraining6 = New System.Windows.Forms.LinkLabel()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1.SuspendLayout()
        Me.tcRegistrationWizard.SuspendLayout()
        Me.tpWelcome.SuspendLayout()
        Me.tpAgreement.SuspendLayout()
        Me.tpActivation.SuspendLayout()
        Me.tpOriginal.SuspendLayout()
        Me.tpTrail.SuspendLayout()
        Me.tpGatewaySelection.SuspendLayout()
        Me.tpRegistration.SuspendLayout()
        Me.tpResult.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lblHeader2)
        Me.Panel1.Controls.Add(Me.lblHeader)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(484, 70)
        Me.Panel1.TabIndex = 0
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(12, 12)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(460, 27)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "BrilaVan Merchant Edition"
        '
        'lblHeader2
        '
        Me.lblHeader2.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader2.Location = New System.Drawing.Point(14, 42)
        Me.lblHeader2.Name = "lblHeader2"
        Me.lblHeader2.Size = New System.Drawing.Size(460, 16)
        Me.lblHeader2.TabIndex = 1
        Me.lblHeader2.Text = "Registration Wizard"
        '
        'pnlHiddenPanel
        '
        Me.pnlHiddenPanel.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlHiddenPanel.Location = New System.Drawing.Point(0, 70)
        Me.pnlHiddenPanel.Name = "pnlHiddenPanel"
        Me.pnlHiddenPanel.Size = New System.Drawing.Size(484, 24)
        Me.pnlHiddenPanel.TabIndex = 1
        '
        'tcRegistrationWizard
        '
        Me.tcRegistrationWizard.Controls.Add(Me.tpWelcome)
        Me.tcRegistrationWizard.Controls.Add(Me.tpAgreement)
        Me.tcRegistrationWizard.Controls.Add(Me.tpActivation)
        Me.tcRegistrationWizard.Controls.Add(Me.tpOriginal)
        Me.tcRegistrationWizard.Controls.Add(Me.tpTrail)
        Me.tcRegistrationWizard.Controls.Add(Me.tpGatewaySelection)
        Me.tcRegistrationWizard.Controls.Add(Me.tpRegistration)
        Me.tcRegistrationWizard.Controls.Add(Me.tpResult)
        Me.tcRegistrationWizard.Location = New System.Drawing.Point(0, 70)
        Me.tcRegistrationWizard.Name = "tcRegistrationWizard"
        Me.tcRegistrationWizard.SelectedIndex = 0
        Me.tcRegistrationWizard.Size = New System.Drawing.Size(484, 316)
        Me.tcRegistrationWizard.TabIndex = 2
        '
        'tpWelcome
        '
        Me.tpWelcome.BackColor = System.Drawing.Color.AliceBlue
        Me.tpWelcome.Controls.Add(Me.Label8)
        Me.tpWelcome.Controls.Add(Me.lblWelcomeMsg)
        Me.tpWelcome.Controls.Add(Me.lblInfo)
        Me.tpWelcome.Controls.Add(Me.lblStrongRecomMsg)
        Me.tpWelcome.Controls.Add(Me.Label2)
        Me.tpWelcome.Controls.Add(Me.LinkLabel1)
        Me.tpWelcome.Controls.Add(Me.lnkIntregratedPayroll0)
        Me.tpWelcome.Controls.Add(Me.lnkQBLiveTraining0)
        Me.tpWelcome.Controls.Add(Me.btnNext)
        Me.tpWelcome.Controls.Add(Me.btnCancelWelcome)
        Me.tpWelcome.Location = New System.Drawing.Point(4, 22)
        Me.tpWelcome.Name = "tpWelcome"
        Me.tpWelcome.Size = New System.Drawing.Size(476, 290)
        Me.tpWelcome.TabIndex = 0
        Me.tpWelcome.Text = "Welcome"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(20, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(440, 20)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Welcome"
        '
        'lblWelcomeMsg
        '
        Me.lblWelcomeMsg.Location = New System.Drawing.Point(20, 46)
        Me.lblWelcomeMsg.Name = "lblWelcomeMsg"
        Me.lblWelcomeMsg.Size = New System.Drawing.Size(440, 30)
        Me.lblWelcomeMsg.TabIndex = 1
        Me.lblWelcomeMsg.Text = "This wizard registers BrilaVan Merchant Edition: the licence or trial, the payment gateway and the QuickBooks company."
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(20, 84)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(440, 30)
        Me.lblInfo.TabIndex = 2
        Me.lblInfo.Text = "Keep your activation code and the path of your QuickBooks company file at hand."
        '
        'lblStrongRecomMsg
        '
        Me.lblStrongRecomMsg.ForeColor = System.Drawing.Color.Red
        Me.lblStrongRecomMsg.Location = New System.Drawing.Point(20, 122)
        Me.lblStrongRecomMsg.Name = "lblStrongRecomMsg"
        Me.lblStrongRecomMsg.Size = New System.Drawing.Size(440, 30)
        Me.lblStrongRecomMsg.TabIndex = 3
        Me.lblStrongRecomMsg.Text = "It is strongly recommended that you open the QuickBooks company file before you continue."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(20, 160)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(440, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Click Next to continue."
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(20, 190)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(200, 13)
        Me.LinkLabel1.TabIndex = 5
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Update the registration"
        '
        'lnkIntregratedPayroll0
        '
        Me.lnkIntregratedPayroll0.Location = New System.Drawing.Point(12, 252)
        Me.lnkIntregratedPayroll0.Name = "lnkIntregratedPayroll0"
        Me.lnkIntregratedPayroll0.Size = New System.Drawing.Size(160, 13)
        Me.lnkIntregratedPayroll0.TabIndex = 6
        Me.lnkIntregratedPayroll0.TabStop = True
        Me.lnkIntregratedPayroll0.Text = "Integrated Payroll"
        '
        'lnkQBLiveTraining0
        '
        Me.lnkQBLiveTraining0.Location = New System.Drawing.Point(12, 270)
        Me.lnkQBLiveTraining0.Name = "lnkQBLiveTraining0"
        Me.lnkQBLiveTraining0.Size = New System.Drawing.Size(160, 13)
        Me.lnkQBLiveTraining0.TabIndex = 7
        Me.lnkQBLiveTraining0.TabStop = True
        Me.lnkQBLiveTraining0.Text = "QuickBooks Live Training"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(298, 256)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 25)
        Me.btnNext.TabIndex = 8
        Me.btnNext.Text = "&Next >"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnCancelWelcome
        '
        Me.btnCancelWelcome.Location = New System.Drawing.Point(388, 256)
        Me.btnCancelWelcome.Name = "btnCancelWelcome"
        Me.btnCancelWelcome.Size = New System.Drawing.Size(75, 25)
        Me.btnCancelWelcome.TabIndex = 9
        Me.btnCancelWelcome.Text = "&Cancel"
        Me.btnCancelWelcome.UseVisualStyleBackColor = True
        '
        'tpAgreement
        '
        Me.tpAgreement.BackColor = System.Drawing.Color.AliceBlue
        Me.tpAgreement.Controls.Add(Me.Label1)
        Me.tpAgreement.Controls.Add(Me.lblCareFully)
        Me.tpAgreement.Controls.Add(Me.RichTextBox1)
        Me.tpAgreement.Controls.Add(Me.RBAccept)
        Me.tpAgreement.Controls.Add(Me.RBDontAccept)
        Me.tpAgreement.Controls.Add(Me.lnkIntregratedPayroll1)
        Me.tpAgreement.Controls.Add(Me.lnkQBLiveTraining1)
        Me.tpAgreement.Controls.Add(Me.btnAgreementBack)
        Me.tpAgreement.Controls.Add(Me.btnAgreementNext)
        Me.tpAgreement.Controls.Add(Me.btnCancelAgreement)
        Me.tpAgreement.Location = New System.Drawing.Point(4, 22)
        Me.tpAgreement.Name = "tpAgreement"
        Me.tpAgreement.Size = New System.Drawing.Size(476, 290)
        Me.tpAgreement.TabIndex = 1
        Me.tpAgreement.Text = "Agreement"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(440, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "License Agreement"
        '
        'lblCareFully
        '
        Me.lblCareFully.Location = New System.Drawing.Point(20, 32)
        Me.lblCareFully.Name = "lblCareFully"
        Me.lblCareFully.Size = New System.Drawing.Size(440, 16)
        Me.lblCareFully.TabIndex = 1
        Me.lblCareFully.Text = "Please read the following license agreement carefully."
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(20, 52)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(440, 140)
        Me.RichTextBox1.TabIndex = 2
        Me.RichTextBox1.Text = ""
        '
        'RBAccept
        '
        Me.RBAccept.Location = New System.Drawing.Point(20, 200)
        Me.RBAccept.Name = "RBAccept"
        Me.RBAccept.Size = New System.Drawing.Size(300, 17)
        Me.RBAccept.TabIndex = 3
        Me.RBAccept.Text = "I &accept the terms in the license agreement"
        Me.RBAccept.UseVisualStyleBackColor = True
        '
        'RBDontAccept
        '
        Me.RBDontAccept.Checked = True
        Me.RBDontAccept.Location = New System.Drawing.Point(20, 222)
        Me.RBDontAccept.Name = "RBDontAccept"
        Me.RBDontAccept.Size = New System.Drawing.Size(300, 17)
        Me.RBDontAccept.TabIndex = 4
        Me.RBDontAccept.TabStop = True
        Me.RBDontAccept.Text = "I &do not accept the terms in the license agreement"
        Me.RBDontAccept.UseVisualStyleBackColor = True
        '
        'lnkIntregratedPayroll1
        '
        Me.lnkIntregratedPayroll1.Location = New System.Drawing.Point(12, 252)
        Me.lnkIntregratedPayroll1.Name = "lnkIntregratedPayroll1"
        Me.lnkIntregratedPayroll1.Size = New System.Drawing.Size(160, 13)
        Me.lnkIntregratedPayroll1.TabIndex = 5
        Me.lnkIntregratedPayroll1.TabStop = True
        Me.lnkIntregratedPayroll1.Text = "Integrated Payroll"
        '
        'lnkQBLiveTraining1
        '
        Me.lnkQBLiveTraining1.Location = New System.Drawing.Point(12, 270)
        Me.lnkQBLiveTraining1.Name = "lnkQBLiveTraining1"
        Me.lnkQBLiveTraining1.Size = New System.Drawing.Size(160, 13)
        Me.lnkQBLiveTraining1.TabIndex = 6
        Me.lnkQBLiveTraining1.TabStop = True
        Me.lnkQBLiveTraining1.Text = "QuickBooks Live Training"
        '
        'btnAgreementBack
        '
        Me.btnAgreementBack.Location = New System.Drawing.Point(218, 256)
        Me.btnAgreementBack.Name = "btnAgreementBack"
        Me.btnAgreementBack.Size = New System.Drawing.Size(75, 25)
        Me.btnAgreementBack.TabIndex = 7
        Me.btnAgreementBack.Text = "< &Back"
        Me.btnAgreementBack.UseVisualStyleBackColor = True
        '
        'btnAgreementNext
        '
        Me.btnAgreementNext.Enabled = False
        Me.btnAgreementNext.Location = New System.Drawing.Point(298, 256)
        Me.btnAgreementNext.Name = "btnAgreementNext"
        Me.btnAgreementNext.Size = New System.Drawing.Size(75, 25)
        Me.btnAgreementNext.TabIndex = 8
        Me.btnAgreementNext.Text = "&Next >"
        Me.btnAgreementNext.UseVisualStyleBackColor = True
        '
        'btnCancelAgreement
        '
        Me.btnCancelAgreement.Location = New System.Drawing.Point(388, 256)
        Me.btnCancelAgreement.Name = "btnCancelAgreement"
        Me.btnCancelAgreement.Size = New System.Drawing.Size(75, 25)
        Me.btnCancelAgreement.TabIndex = 9
        Me.btnCancelAgreement.Text = "&Cancel"
        Me.btnCancelAgreement.UseVisualStyleBackColor = True
        '
        'tpActivation
        '
        Me.tpActivation.BackColor = System.Drawing.Color.AliceBlue
        Me.tpActivation.Controls.Add(Me.Label3)
        Me.tpActivation.Controls.Add(Me.Label4)
        Me.tpActivation.Controls.Add(Me.RBOriginal)
        Me.tpActivation.Controls.Add(Me.Label16)
        Me.tpActivation.Controls.Add(Me.RBTrial)
        Me.tpActivation.Controls.Add(Me.Label18)
        Me.tpActivation.Controls.Add(Me.lnkIntregratedPayroll2)
        Me.tpActivation.Controls.Add(Me.lnkQBLiveTraining2)
        Me.tpActivation.Controls.Add(Me.btnActivationNext)
        Me.tpActivation.Controls.Add(Me.btnCancelActivation)
        Me.tpActivation.Location = New System.Drawing.Point(4, 22)
        Me.tpActivation.Name = "tpActivation"
        Me.tpActivation.Size = New System.Drawing.Size(476, 290)
        Me.tpActivation.TabIndex = 2
        Me.tpActivation.Text = "Activation"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(20, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(440, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Activation"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(20, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(440, 20)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Choose how to register BrilaVan Merchant Edition."
        '
        'RBOriginal
        '
        Me.RBOriginal.Checked = True
        Me.RBOriginal.Location = New System.Drawing.Point(30, 80)
        Me.RBOriginal.Name = "RBOriginal"
        Me.RBOriginal.Size = New System.Drawing.Size(400, 17)
        Me.RBOriginal.TabIndex = 2
        Me.RBOriginal.TabStop = True
        Me.RBOriginal.Text = "&Original version: I have an activation code"
        Me.RBOriginal.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(48, 100)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(400, 16)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "Register with the activation code you received with your purchase."
        '
        'RBTrial
        '
        Me.RBTrial.Location = New System.Drawing.Point(30, 130)
        Me.RBTrial.Name = "RBTrial"
        Me.RBTrial.Size = New System.Drawing.Size(400, 17)
        Me.RBTrial.TabIndex = 4
        Me.RBTrial.Text = "&Trial version"
        Me.RBTrial.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(48, 150)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(400, 16)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "Register a trial version to evaluate the product."
        '
        'lnkIntregratedPayroll2
        '
        Me.lnkIntregratedPayroll2.Location = New System.Drawing.Point(12, 252)
        Me.lnkIntregratedPayroll2.Name = "lnkIntregratedPayroll2"
        Me.lnkIntregratedPayroll2.Size = New System.Drawing.Size(160, 13)
        Me.lnkIntregratedPayroll2.TabIndex = 6
        Me.lnkIntregratedPayroll2.TabStop = True
        Me.lnkIntregratedPayroll2.Text = "Integrated Payroll"
        '
        'lnkQBLiveTraining2
        '
        Me.lnkQBLiveTraining2.Location = New System.Drawing.Point(12, 270)
        Me.lnkQBLiveTraining2.Name = "lnkQBLiveTraining2"
        Me.lnkQBLiveTraining2.Size = New System.Drawing.Size(160, 13)
        Me.lnkQBLiveTraining2.TabIndex = 7
        Me.lnkQBLiveTraining2.TabStop = True
        Me.lnkQBLiveTraining2.Text = "QuickBooks Live Training"
        '
        'btnActivationNext
        '
        Me.btnActivationNext.Location = New System.Drawing.Point(298, 256)
        Me.btnActivationNext.Name = "btnActivationNext"
        Me.btnActivationNext.Size = New System.Drawing.Size(75, 25)
        Me.btnActivationNext.TabIndex = 8
        Me.btnActivationNext.Text = "&Next >"
        Me.btnActivationNext.UseVisualStyleBackColor = True
        '
        'btnCancelActivation
        '
        Me.btnCancelActivation.Location = New System.Drawing.Point(388, 256)
        Me.btnCancelActivation.Name = "btnCancelActivation"
        Me.btnCancelActivation.Size = New System.Drawing.Size(75, 25)
        Me.btnCancelActivation.TabIndex = 9
        Me.btnCancelActivation.Text = "&Cancel"
        Me.btnCancelActivation.UseVisualStyleBackColor = True
        '
        'tpOriginal
        '
        Me.tpOriginal.BackColor = System.Drawing.Color.AliceBlue
        Me.tpOriginal.Controls.Add(Me.Label5)
        Me.tpOriginal.Controls.Add(Me.lblQBCompanyFile)
        Me.tpOriginal.Controls.Add(Me.txtQBCompanyFile)
        Me.tpOriginal.Controls.Add(Me.btnBrowsQBFile)
        Me.tpOriginal.Controls.Add(Me.btnTestConnection)
        Me.tpOriginal.Controls.Add(Me.Label7)
        Me.tpOriginal.Controls.Add(Me.txtActivationCode)
        Me.tpOriginal.Controls.Add(Me.lblUserName)
        Me.tpOriginal.Controls.Add(Me.txtUserName)
        Me.tpOriginal.Controls.Add(Me.Label6)
        Me.tpOriginal.Controls.Add(Me.lblCompanyName)
        Me.tpOriginal.Controls.Add(Me.txtCompanyNameOriginal)
        Me.tpOriginal.Controls.Add(Me.lblLicenseeName)
        Me.tpOriginal.Controls.Add(Me.txtLicenseeNameOriginal)
        Me.tpOriginal.Controls.Add(Me.lblEmailIDOriginal)
        Me.tpOriginal.Controls.Add(Me.txtOriginalEmailID)
        Me.tpOriginal.Controls.Add(Me.lblStatusOriginal)
        Me.tpOriginal.Controls.Add(Me.pbForOriginal)
        Me.tpOriginal.Controls.Add(Me.lnkIntregratedPayroll3)
        Me.tpOriginal.Controls.Add(Me.lnkQBLiveTraining3)
        Me.tpOriginal.Controls.Add(Me.btnOriginalBack)
        Me.tpOriginal.Controls.Add(Me.btnOriginalNext)
        Me.tpOriginal.Controls.Add(Me.btnCancelForOriginal)
        Me.tpOriginal.Location = New System.Drawing.Point(4, 22)
        Me.tpOriginal.Name = "tpOriginal"
        Me.tpOriginal.Size = New System.Drawing.Size(476, 290)
        Me.tpOriginal.TabIndex = 3
        Me.tpOriginal.Text = "Original"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(20, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(440, 20)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Licence Registration"
        '
        'lblQBCompanyFile
        '
        Me.lblQBCompanyFile.Location = New System.Drawing.Point(20, 36)
        Me.lblQBCompanyFile.Name = "lblQBCompanyFile"
        Me.lblQBCompanyFile.Size = New System.Drawing.Size(110, 16)
        Me.lblQBCompanyFile.TabIndex = 1
        Me.lblQBCompanyFile.Text = "QB Company File"
        '
        'txtQBCompanyFile
        '
        Me.txtQBCompanyFile.Location = New System.Drawing.Point(136, 33)
        Me.txtQBCompanyFile.Name = "txtQBCompanyFile"
        Me.txtQBCompanyFile.Size = New System.Drawing.Size(226, 20)
        Me.txtQBCompanyFile.TabIndex = 2
        '
        'btnBrowsQBFile
        '
        Me.btnBrowsQBFile.Location = New System.Drawing.Point(366, 32)
        Me.btnBrowsQBFile.Name = "btnBrowsQBFile"
        Me.btnBrowsQBFile.Size = New System.Drawing.Size(30, 22)
        Me.btnBrowsQBFile.TabIndex = 3
        Me.btnBrowsQBFile.Text = "..."
        Me.btnBrowsQBFile.UseVisualStyleBackColor = True
        '
        'btnTestConnection
        '
        Me.btnTestConnection.Location = New System.Drawing.Point(400, 32)
        Me.btnTestConnection.Name = "btnTestConnection"
        Me.btnTestConnection.Size = New System.Drawing.Size(64, 22)
        Me.btnTestConnection.TabIndex = 4
        Me.btnTestConnection.Text = "&Test"
        Me.btnTestConnection.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(20, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(110, 16)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Activation Code"
        '
        'txtActivationCode
        '
        Me.txtActivationCode.Location = New System.Drawing.Point(136, 59)
        Me.txtActivationCode.Name = "txtActivationCode"
        Me.txtActivationCode.Size = New System.Drawing.Size(240, 20)
        Me.txtActivationCode.TabIndex = 6
        '
        'lblUserName
        '
        Me.lblUserName.Location = New System.Drawing.Point(20, 88)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(110, 16)
        Me.lblUserName.TabIndex = 7
        Me.lblUserName.Text = "User Name"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(136, 85)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(240, 20)
        Me.txtUserName.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(20, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(440, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Licensee details"
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Location = New System.Drawing.Point(20, 134)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(110, 16)
        Me.lblCompanyName.TabIndex = 10
        Me.lblCompanyName.Text = "Company Name"
        '
        'txtCompanyNameOriginal
        '
        Me.txtCompanyNameOriginal.Location = New System.Drawing.Point(136, 131)
        Me.txtCompanyNameOriginal.Name = "txtCompanyNameOriginal"
        Me.txtCompanyNameOriginal.Size = New System.Drawing.Size(240, 20)
        Me.txtCompanyNameOriginal.TabIndex = 11
        '
        'lblLicenseeName
        '
        Me.lblLicenseeName.Location = New System.Drawing.Point(20, 160)
        Me.lblLicenseeName.Name = "lblLicenseeName"
        Me.lblLicenseeName.Size = New System.Drawing.Size(110, 16)
        Me.lblLicenseeName.TabIndex = 12
        Me.lblLicenseeName.Text = "Licensee Name"
        '
        'txtLicenseeNameOriginal
        '
        Me.txtLicenseeNameOriginal.Location = New System.Drawing.Point(136, 157)
        Me.txtLicenseeNameOriginal.Name = "txtLicenseeNameOriginal"
        Me.txtLicenseeNameOriginal.Size = New System.Drawing.Size(240, 20)
        Me.txtLicenseeNameOriginal.TabIndex = 13
        '
        'lblEmailIDOriginal
        '
        Me.lblEmailIDOriginal.Location = New System.Drawing.Point(20, 186)
        Me.lblEmailIDOriginal.Name = "lblEmailIDOriginal"
        Me.lblEmailIDOriginal.Size = New System.Drawing.Size(110, 16)
        Me.lblEmailIDOriginal.TabIndex = 14
        Me.lblEmailIDOriginal.Text = "Email ID"
        '
        'txtOriginalEmailID
        '
        Me.txtOriginalEmailID.Location = New System.Drawing.Point(136, 183)
        Me.txtOriginalEmailID.Name = "txtOriginalEmailID"
        Me.txtOriginalEmailID.Size = New System.Drawing.Size(240, 20)
        Me.txtOriginalEmailID.TabIndex = 15
        '
        'lblStatusOriginal
        '
        Me.lblStatusOriginal.Location = New System.Drawing.Point(20, 208)
        Me.lblStatusOriginal.Name = "lblStatusOriginal"
        Me.lblStatusOriginal.Size = New System.Drawing.Size(450, 28)
        Me.lblStatusOriginal.TabIndex = 16
        Me.lblStatusOriginal.Text = ""
        '
        'pbForOriginal
        '
        Me.pbForOriginal.Location = New System.Drawing.Point(20, 238)
        Me.pbForOriginal.Name = "pbForOriginal"
        Me.pbForOriginal.Size = New System.Drawing.Size(450, 12)
        Me.pbForOriginal.TabIndex = 17
        Me.pbForOriginal.Visible = False
        '
        'lnkIntregratedPayroll3
        '
        Me.lnkIntregratedPayroll3.Location = New System.Drawing.Point(12, 252)
        Me.lnkIntregratedPayroll3.Name = "lnkIntregratedPayroll3"
        Me.lnkIntregratedPayroll3.Size = New System.Drawing.Size(160, 13)
        Me.lnkIntregratedPayroll3.TabIndex = 18
        Me.lnkIntregratedPayroll3.TabStop = True
        Me.lnkIntregratedPayroll3.Text = "Integrated Payroll"
        '
        'lnkQBLiveTraining3
        '
        Me.lnkQBLiveTraining3.Location = New System.Drawing.Point(12, 270)
        Me.lnkQBLiveTraining3.Name = "lnkQBLiveTraining3"
        Me.lnkQBLiveTraining3.Size = New System.Drawing.Size(160, 13)
        Me.lnkQBLiveTraining3.TabIndex = 19
        Me.lnkQBLiveTraining3.TabStop = True
        Me.lnkQBLiveTraining3.Text = "QuickBooks Live Training"
        '
        'btnOriginalBack
        '
        Me.btnOriginalBack.Location = New System.Drawing.Point(218, 256)
        Me.btnOriginalBack.Name = "btnOriginalBack"
        Me.btnOriginalBack.Size = New System.Drawing.Size(75, 25)
        Me.btnOriginalBack.TabIndex = 20
        Me.btnOriginalBack.Text = "< &Back"
        Me.btnOriginalBack.UseVisualStyleBackColor = True
        '
        'btnOriginalNext
        '
        Me.btnOriginalNext.Location = New System.Drawing.Point(298, 256)
        Me.btnOriginalNext.Name = "btnOriginalNext"
        Me.btnOriginalNext.Size = New System.Drawing.Size(75, 25)
        Me.btnOriginalNext.TabIndex = 21
        Me.btnOriginalNext.Text = "&Next >"
        Me.btnOriginalNext.UseVisualStyleBackColor = True
        '
        'btnCancelForOriginal
        '
        Me.btnCancelForOriginal.Location = New System.Drawing.Point(388, 256)
        Me.btnCancelForOriginal.Name = "btnCancelForOriginal"
        Me.btnCancelForOriginal.Size = New System.Drawing.Size(75, 25)
        Me.btnCancelForOriginal.TabIndex = 22
        Me.btnCancelForOriginal.Text = "&Cancel"
        Me.btnCancelForOriginal.UseVisualStyleBackColor = True
        '
        'tpTrail
        '
        Me.tpTrail.BackColor = System.Drawing.Color.AliceBlue
        Me.tpTrail.Controls.Add(Me.Label9)
        Me.tpTrail.Controls.Add(Me.Label12)
        Me.tpTrail.Controls.Add(Me.Label10)
        Me.tpTrail.Controls.Add(Me.txtCompanyNameTrial)
        Me.tpTrail.Controls.Add(Me.Label11)
        Me.tpTrail.Controls.Add(Me.txtLicenseeNameTrial)
        Me.tpTrail.Controls.Add(Me.lblEmailID)
        Me.tpTrail.Controls.Add(Me.txtEmailIDTrial)
        Me.tpTrail.Controls.Add(Me.lblQBVersion)
        Me.tpTrail.Controls.Add(Me.txtQBVersionTrial)
        Me.tpTrail.Controls.Add(Me.lblPhoneNo)
        Me.tpTrail.Controls.Add(Me.txtPhoneNoTrial)
        Me.tpTrail.Controls.Add(Me.lblStatusTrail)
        Me.tpTrail.Controls.Add(Me.pbForTrail)
        Me.tpTrail.Controls.Add(Me.lnkIntregratedPayroll4)
        Me.tpTrail.Controls.Add(Me.lnkQBLiveTraining4)
        Me.tpTrail.Controls.Add(Me.btnTrialBack)
        Me.tpTrail.Controls.Add(Me.btnNextTrial)
        Me.tpTrail.Controls.Add(Me.btnCancelForTrail)
        Me.tpTrail.Location = New System.Drawing.Point(4, 22)
        Me.tpTrail.Name = "tpTrail"
        Me.tpTrail.Size = New System.Drawing.Size(476, 290)
        Me.tpTrail.TabIndex = 4
        Me.tpTrail.Text = "Trial"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(20, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(440, 20)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Trial Registration"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(20, 30)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(440, 16)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "All fields are required."
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(20, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(110, 16)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Company Name"
        '
        'txtCompanyNameTrial
        '
        Me.txtCompanyNameTrial.Location = New System.Drawing.Point(136, 53)
        Me.txtCompanyNameTrial.Name = "txtCompanyNameTrial"
        Me.txtCompanyNameTrial.Size = New System.Drawing.Size(240, 20)
        Me.txtCompanyNameTrial.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(20, 82)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(110, 16)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Licensee Name"
        '
        'txtLicenseeNameTrial
        '
        Me.txtLicenseeNameTrial.Location = New System.Drawing.Point(136, 79)
        Me.txtLicenseeNameTrial.Name = "txtLicenseeNameTrial"
        Me.txtLicenseeNameTrial.Size = New System.Drawing.Size(240, 20)
        Me.txtLicenseeNameTrial.TabIndex = 5
        '
        'lblEmailID
        '
        Me.lblEmailID.Location = New System.Drawing.Point(20, 108)
        Me.lblEmailID.Name = "lblEmailID"
        Me.lblEmailID.Size = New System.Drawing.Size(110, 16)
        Me.lblEmailID.TabIndex = 6
        Me.lblEmailID.Text = "Email ID"
        '
        'txtEmailIDTrial
        '
        Me.txtEmailIDTrial.Location = New System.Drawing.Point(136, 105)
        Me.txtEmailIDTrial.Name = "txtEmailIDTrial"
        Me.txtEmailIDTrial.Size = New System.Drawing.Size(240, 20)
        Me.txtEmailIDTrial.TabIndex = 7
        '
        'lblQBVersion
        '
        Me.lblQBVersion.Location = New System.Drawing.Point(20, 134)
        Me.lblQBVersion.Name = "lblQBVersion"
        Me.lblQBVersion.Size = New System.Drawing.Size(110, 16)
        Me.lblQBVersion.TabIndex = 8
        Me.lblQBVersion.Text = "QB Version"
        '
        'txtQBVersionTrial
        '
        Me.txtQBVersionTrial.Location = New System.Drawing.Point(136, 131)
        Me.txtQBVersionTrial.Name = "txtQBVersionTrial"
        Me.txtQBVersionTrial.Size = New System.Drawing.Size(240, 20)
        Me.txtQBVersionTrial.TabIndex = 9
        '
        'lblPhoneNo
        '
        Me.lblPhoneNo.Location = New System.Drawing.Point(20, 160)
        Me.lblPhoneNo.Name = "lblPhoneNo"
        Me.lblPhoneNo.Size = New System.Drawing.Size(110, 16)
        Me.lblPhoneNo.TabIndex = 10
        Me.lblPhoneNo.Text = "Phone No"
        '
        'txtPhoneNoTrial
        '
        Me.txtPhoneNoTrial.Location = New System.Drawing.Point(136, 157)
        Me.txtPhoneNoTrial.Name = "txtPhoneNoTrial"
        Me.txtPhoneNoTrial.Size = New System.Drawing.Size(240, 20)
        Me.txtPhoneNoTrial.TabIndex = 11
        '
        'lblStatusTrail
        '
        Me.lblStatusTrail.Location = New System.Drawing.Point(20, 208)
        Me.lblStatusTrail.Name = "lblStatusTrail"
        Me.lblStatusTrail.Size = New System.Drawing.Size(450, 28)
        Me.lblStatusTrail.TabIndex = 12
        Me.lblStatusTrail.Text = ""
        '
        'pbForTrail
        '
        Me.pbForTrail.Location = New System.Drawing.Point(20, 238)
        Me.pbForTrail.Name = "pbForTrail"
        Me.pbForTrail.Size = New System.Drawing.Size(450, 12)
        Me.pbForTrail.TabIndex = 13
        Me.pbForTrail.Visible = False
        '
        'lnkIntregratedPayroll4
        '
        Me.lnkIntregratedPayroll4.Location = New System.Drawing.Point(12, 252)
        Me.lnkIntregratedPayroll4.Name = "lnkIntregratedPayroll4"
        Me.lnkIntregratedPayroll4.Size = New System.Drawing.Size(160, 13)
        Me.lnkIntregratedPayroll4.TabIndex = 14
        Me.lnkIntregratedPayroll4.TabStop = True
        Me.lnkIntregratedPayroll4.Text = "Integrated Payroll"
        '
        'lnkQBLiveTraining4
        '
        Me.lnkQBLiveTraining4.Location = New System.Drawing.Point(12, 270)
        Me.lnkQBLiveTraining4.Name = "lnkQBLiveTraining4"
        Me.lnkQBLiveTraining4.Size = New System.Drawing.Size(160, 13)
        Me.lnkQBLiveTraining4.TabIndex = 15
        Me.lnkQBLiveTraining4.TabStop = True
        Me.lnkQBLiveTraining4.Text = "QuickBooks Live Training"
        '
        'btnTrialBack
        '
        Me.btnTrialBack.Location = New System.Drawing.Point(218, 256)
        Me.btnTrialBack.Name = "btnTrialBack"
        Me.btnTrialBack.Size = New System.Drawing.Size(75, 25)
        Me.btnTrialBack.TabIndex = 16
        Me.btnTrialBack.Text = "< &Back"
        Me.btnTrialBack.UseVisualStyleBackColor = True
        '
        'btnNextTrial
        '
        Me.btnNextTrial.Location = New System.Drawing.Point(298, 256)
        Me.btnNextTrial.Name = "btnNextTrial"
        Me.btnNextTrial.Size = New System.Drawing.Size(75, 25)
        Me.btnNextTrial.TabIndex = 17
        Me.btnNextTrial.Text = "&Next >"
        Me.btnNextTrial.UseVisualStyleBackColor = True
        '
        'btnCancelForTrail
        '
        Me.btnCancelForTrail.Location = New System.Drawing.Point(388, 256)
        Me.btnCancelForTrail.Name = "btnCancelForTrail"
        Me.btnCancelForTrail.Size = New System.Drawing.Size(75, 25)
        Me.btnCancelForTrail.TabIndex = 18
        Me.btnCancelForTrail.Text = "&Cancel"
        Me.btnCancelForTrail.UseVisualStyleBackColor = True
        '
        'tpGatewaySelection
        '
        Me.tpGatewaySelection.BackColor = System.Drawing.Color.AliceBlue
        Me.tpGatewaySelection.Controls.Add(Me.Label19)
        Me.tpGatewaySelection.Controls.Add(Me.Label20)
        Me.tpGatewaySelection.Controls.Add(Me.Label21)
        Me.tpGatewaySelection.Controls.Add(Me.cmbGatewayName)
        Me.tpGatewaySelection.Controls.Add(Me.btnGatewaySelection)
        Me.tpGatewaySelection.Location = New System.Drawing.Point(4, 22)
        Me.tpGatewaySelection.Name = "tpGatewaySelection"
        Me.tpGatewaySelection.Size = New System.Drawing.Size(476, 290)
        Me.tpGatewaySelection.TabIndex = 5
        Me.tpGatewaySelection.Text = "Gateway"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(20, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(440, 20)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Payment Gateway"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(20, 46)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(440, 20)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Select the payment gateway of this QuickBooks company."
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(20, 84)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(110, 16)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Gateway"
        '
        'cmbGatewayName
        '
        Me.cmbGatewayName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGatewayName.FormattingEnabled = True
        Me.cmbGatewayName.Items.AddRange(New Object() {"IPCommerce", "USAePay"})
        Me.cmbGatewayName.Location = New System.Drawing.Point(136, 81)
        Me.cmbGatewayName.Name = "cmbGatewayName"
        Me.cmbGatewayName.Size = New System.Drawing.Size(200, 21)
        Me.cmbGatewayName.TabIndex = 3
        '
        'btnGatewaySelection
        '
        Me.btnGatewaySelection.Location = New System.Drawing.Point(298, 256)
        Me.btnGatewaySelection.Name = "btnGatewaySelection"
        Me.btnGatewaySelection.Size = New System.Drawing.Size(75, 25)
        Me.btnGatewaySelection.TabIndex = 4
        Me.btnGatewaySelection.Text = "&Next >"
        Me.btnGatewaySelection.UseVisualStyleBackColor = True
        '
        'tpRegistration
        '
        Me.tpRegistration.BackColor = System.Drawing.Color.AliceBlue
        Me.tpRegistration.Controls.Add(Me.Label13)
        Me.tpRegistration.Controls.Add(Me.Label14)
        Me.tpRegistration.Controls.Add(Me.Label15)
        Me.tpRegistration.Controls.Add(Me.rbAdmin)
        Me.tpRegistration.Controls.Add(Me.rbUser)
        Me.tpRegistration.Controls.Add(Me.chkCreateCustomField)
        Me.tpRegistration.Controls.Add(Me.btnRegister)
        Me.tpRegistration.Controls.Add(Me.btnUnRegister)
        Me.tpRegistration.Controls.Add(Me.lblStatus)
        Me.tpRegistration.Controls.Add(Me.pbProgress)
        Me.tpRegistration.Controls.Add(Me.lblResult)
        Me.tpRegistration.Controls.Add(Me.lnkProcessLog)
        Me.tpRegistration.Controls.Add(Me.btnQBRegisterFinish)
        Me.tpRegistration.Controls.Add(Me.lnkIntregratedPayroll5)
        Me.tpRegistration.Controls.Add(Me.lnkQBLiveTraining5)
        Me.tpRegistration.Location = New System.Drawing.Point(4, 22)
        Me.tpRegistration.Name = "tpRegistration"
        Me.tpRegistration.Size = New System.Drawing.Size(476, 290)
        Me.tpRegistration.TabIndex = 6
        Me.tpRegistration.Text = "Registration"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(20, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(440, 20)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Register with QuickBooks"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(20, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(440, 30)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Open the QuickBooks company file, then click Register (or Unregister to remove the add-on from QuickBooks)."
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(20, 76)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 16)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "Menu for:"
        '
        'rbAdmin
        '
        Me.rbAdmin.Checked = True
        Me.rbAdmin.Location = New System.Drawing.Point(100, 74)
        Me.rbAdmin.Name = "rbAdmin"
        Me.rbAdmin.Size = New System.Drawing.Size(110, 17)
        Me.rbAdmin.TabIndex = 3
        Me.rbAdmin.TabStop = True
        Me.rbAdmin.Text = "&Administrator"
        Me.rbAdmin.UseVisualStyleBackColor = True
        '
        'rbUser
        '
        Me.rbUser.Location = New System.Drawing.Point(220, 74)
        Me.rbUser.Name = "rbUser"
        Me.rbUser.Size = New System.Drawing.Size(110, 17)
        Me.rbUser.TabIndex = 4
        Me.rbUser.Text = "U&ser"
        Me.rbUser.UseVisualStyleBackColor = True
        '
        'chkCreateCustomField
        '
        Me.chkCreateCustomField.Location = New System.Drawing.Point(20, 100)
        Me.chkCreateCustomField.Name = "chkCreateCustomField"
        Me.chkCreateCustomField.Size = New System.Drawing.Size(300, 17)
        Me.chkCreateCustomField.TabIndex = 5
        Me.chkCreateCustomField.Text = "Create custom field"
        Me.chkCreateCustomField.UseVisualStyleBackColor = True
        '
        'btnRegister
        '
        Me.btnRegister.Location = New System.Drawing.Point(20, 126)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(100, 25)
        Me.btnRegister.TabIndex = 6
        Me.btnRegister.Text = "&Register"
        Me.btnRegister.UseVisualStyleBackColor = True
        '
        'btnUnRegister
        '
        Me.btnUnRegister.Location = New System.Drawing.Point(130, 126)
        Me.btnUnRegister.Name = "btnUnRegister"
        Me.btnUnRegister.Size = New System.Drawing.Size(100, 25)
        Me.btnUnRegister.TabIndex = 7
        Me.btnUnRegister.Text = "&Unregister"
        Me.btnUnRegister.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(20, 160)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(450, 30)
        Me.lblStatus.TabIndex = 8
        Me.lblStatus.Text = ""
        '
        'pbProgress
        '
        Me.pbProgress.Location = New System.Drawing.Point(20, 192)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(450, 12)
        Me.pbProgress.TabIndex = 9
        '
        'lblResult
        '
        Me.lblResult.ForeColor = System.Drawing.Color.Red
        Me.lblResult.Location = New System.Drawing.Point(20, 208)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(450, 40)
        Me.lblResult.TabIndex = 10
        Me.lblResult.Text = ""
        '
        'lnkProcessLog
        '
        Me.lnkProcessLog.Location = New System.Drawing.Point(300, 130)
        Me.lnkProcessLog.Name = "lnkProcessLog"
        Me.lnkProcessLog.Size = New System.Drawing.Size(80, 13)
        Me.lnkProcessLog.TabIndex = 11
        Me.lnkProcessLog.TabStop = True
        Me.lnkProcessLog.Text = "Process Log"
        '
        'btnQBRegisterFinish
        '
        Me.btnQBRegisterFinish.Enabled = False
        Me.btnQBRegisterFinish.Location = New System.Drawing.Point(388, 256)
        Me.btnQBRegisterFinish.Name = "btnQBRegisterFinish"
        Me.btnQBRegisterFinish.Size = New System.Drawing.Size(75, 25)
        Me.btnQBRegisterFinish.TabIndex = 12
        Me.btnQBRegisterFinish.Text = "&Finish"
        Me.btnQBRegisterFinish.UseVisualStyleBackColor = True
        '
        'lnkIntregratedPayroll5
        '
        Me.lnkIntregratedPayroll5.Location = New System.Drawing.Point(12, 252)
        Me.lnkIntregratedPayroll5.Name = "lnkIntregratedPayroll5"
        Me.lnkIntregratedPayroll5.Size = New System.Drawing.Size(160, 13)
        Me.lnkIntregratedPayroll5.TabIndex = 13
        Me.lnkIntregratedPayroll5.TabStop = True
        Me.lnkIntregratedPayroll5.Text = "Integrated Payroll"
        '
        'lnkQBLiveTraining5
        '
        Me.lnkQBLiveTraining5.Location = New System.Drawing.Point(12, 270)
        Me.lnkQBLiveTraining5.Name = "lnkQBLiveTraining5"
        Me.lnkQBLiveTraining5.Size = New System.Drawing.Size(160, 13)
        Me.lnkQBLiveTraining5.TabIndex = 14
        Me.lnkQBLiveTraining5.TabStop = True
        Me.lnkQBLiveTraining5.Text = "QuickBooks Live Training"
        '
        'tpResult
        '
        Me.tpResult.BackColor = System.Drawing.Color.AliceBlue
        Me.tpResult.Controls.Add(Me.Label17)
        Me.tpResult.Controls.Add(Me.PictureBox2)
        Me.tpResult.Controls.Add(Me.LinkLabel2)
        Me.tpResult.Controls.Add(Me.btnResult)
        Me.tpResult.Controls.Add(Me.lnkIntregratedPayroll6)
        Me.tpResult.Controls.Add(Me.lnkQBLiveTraining6)
        Me.tpResult.Location = New System.Drawing.Point(4, 22)
        Me.tpResult.Name = "tpResult"
        Me.tpResult.Size = New System.Drawing.Size(476, 290)
        Me.tpResult.TabIndex = 7
        Me.tpResult.Text = "Result"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(20, 16)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(440, 20)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Registration Result"
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(20, 46)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Location = New System.Drawing.Point(80, 60)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(100, 13)
        Me.LinkLabel2.TabIndex = 2
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Try again"
        '
        'btnResult
        '
        Me.btnResult.Location = New System.Drawing.Point(388, 256)
        Me.btnResult.Name = "btnResult"
        Me.btnResult.Size = New System.Drawing.Size(75, 25)
        Me.btnResult.TabIndex = 3
        Me.btnResult.Text = "&Close"
        Me.btnResult.UseVisualStyleBackColor = True
        '
        'lnkIntregratedPayroll6
        '
        Me.lnkIntregratedPayroll6.Location = New System.Drawing.Point(12, 252)
        Me.lnkIntregratedPayroll6.Name = "lnkIntregratedPayroll6"
        Me.lnkIntregratedPayroll6.Size = New System.Drawing.Size(160, 13)
        Me.lnkIntregratedPayroll6.TabIndex = 4
        Me.lnkIntregratedPayroll6.TabStop = True
        Me.lnkIntregratedPayroll6.Text = "Integrated Payroll"
        '
        'lnkQBLiveTraining6
        '
        Me.lnkQBLiveTraining6.Location = New System.Drawing.Point(12, 270)
        Me.lnkQBLiveTraining6.Name = "lnkQBLiveTraining6"
        Me.lnkQBLiveTraining6.Size = New System.Drawing.Size(160, 13)
        Me.lnkQBLiveTraining6.TabIndex = 5
        Me.lnkQBLiveTraining6.TabStop = True
        Me.lnkQBLiveTraining6.Text = "QuickBooks Live Training"
        '
        'Registration_Process
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(484, 386)
        Me.Controls.Add(Me.pnlHiddenPanel)
        Me.Controls.Add(Me.tcRegistrationWizard)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Registration_Process"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BrilaVan Merchant Edition SP"
        Me.Panel1.ResumeLayout(False)
        Me.tpWelcome.ResumeLayout(False)
        Me.tpWelcome.PerformLayout()
        Me.tpAgreement.ResumeLayout(False)
        Me.tpAgreement.PerformLayout()
        Me.tpActivation.ResumeLayout(False)
        Me.tpActivation.PerformLayout()
        Me.tpOriginal.ResumeLayout(False)
        Me.tpOriginal.PerformLayout()
        Me.tpTrail.ResumeLayout(False)
        Me.tpTrail.PerformLayout()
        Me.tpGatewaySelection.ResumeLayout(False)
        Me.tpGatewaySelection.PerformLayout()
        Me.tpRegistration.ResumeLayout(False)
        Me.tpRegistration.PerformLayout()
        Me.tpResult.ResumeLayout(False)
        Me.tpResult.PerformLayout()
        Me.tcRegistrationWizard.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
