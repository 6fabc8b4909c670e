<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GetECHECKDATAvb
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GetECHECKDATAvb))
        Me.blndPanelHeader = New VbPowerPack.BlendPanel()
        Me.pnlTransactionTypesHelp = New System.Windows.Forms.Panel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.lnkCloseHelpTop = New System.Windows.Forms.LinkLabel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbTransactionTypes = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.picDeviceStatus = New System.Windows.Forms.PictureBox()
        Me.AxMSComm1 = New AxMSCommLib.AxMSComm()
        Me.lblLicenseState = New System.Windows.Forms.Label()
        Me.txtLicenseState = New System.Windows.Forms.TextBox()
        Me.lblLicenseNo = New System.Windows.Forms.Label()
        Me.txtLicenseNo = New System.Windows.Forms.TextBox()
        Me.txtSocialSecurityNo = New System.Windows.Forms.TextBox()
        Me.lblSocialSecurityNo = New System.Windows.Forms.Label()
        Me.txtBankRouteNo = New System.Windows.Forms.TextBox()
        Me.lblCheckNo = New System.Windows.Forms.Label()
        Me.txtAccountNo = New System.Windows.Forms.TextBox()
        Me.txtCheckNo = New System.Windows.Forms.TextBox()
        Me.lblAccountNo = New System.Windows.Forms.Label()
        Me.lblECheckStatus = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.lblReader = New System.Windows.Forms.Label()
        Me.lblBankName = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.blndPanelHeader.SuspendLayout()
        Me.pnlTransactionTypesHelp.SuspendLayout()
        CType(Me.picDeviceStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMSComm1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'blndPanelHeader
        '
        Me.blndPanelHeader.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Horizontal, System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.blndPanelHeader.Controls.Add(Me.pnlTransactionTypesHelp)
        Me.blndPanelHeader.Controls.Add(Me.Label5)
        Me.blndPanelHeader.Controls.Add(Me.cmbTransactionTypes)
        Me.blndPanelHeader.Controls.Add(Me.Label3)
        Me.blndPanelHeader.Controls.Add(Me.Label4)
        Me.blndPanelHeader.Controls.Add(Me.picDeviceStatus)
        Me.blndPanelHeader.Controls.Add(Me.AxMSComm1)
        Me.blndPanelHeader.Controls.Add(Me.lblLicenseState)
        Me.blndPanelHeader.Controls.Add(Me.txtLicenseState)
        Me.blndPanelHeader.Controls.Add(Me.lblLicenseNo)
        Me.blndPanelHeader.Controls.Add(Me.txtLicenseNo)
        Me.blndPanelHeader.Controls.Add(Me.txtSocialSecurityNo)
        Me.blndPanelHeader.Controls.Add(Me.lblSocialSecurityNo)
        Me.blndPanelHeader.Controls.Add(Me.txtBankRouteNo)
        Me.blndPanelHeader.Controls.Add(Me.lblCheckNo)
        Me.blndPanelHeader.Controls.Add(Me.txtAccountNo)
        Me.blndPanelHeader.Controls.Add(Me.txtCheckNo)
        Me.blndPanelHeader.Controls.Add(Me.lblAccountNo)
        Me.blndPanelHeader.Controls.Add(Me.lblECheckStatus)
        Me.blndPanelHeader.Controls.Add(Me.LinkLabel1)
        Me.blndPanelHeader.Controls.Add(Me.lblReader)
        Me.blndPanelHeader.Controls.Add(Me.lblBankName)
        Me.blndPanelHeader.Controls.Add(Me.Label2)
        Me.blndPanelHeader.Controls.Add(Me.Label1)
        Me.blndPanelHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.blndPanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.blndPanelHeader.Name = "blndPanelHeader"
        Me.blndPanelHeader.Size = New System.Drawing.Size(304, 197)
        Me.blndPanelHeader.TabIndex = 242
        '
        'pnlTransactionTypesHelp
        '
        Me.pnlTransactionTypesHelp.AutoScroll = True
        Me.pnlTransactionTypesHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTransactionTypesHelp.Controls.Add(Me.LinkLabel2)
        Me.pnlTransactionTypesHelp.Controls.Add(Me.lnkCloseHelpTop)
        Me.pnlTransactionTypesHelp.Controls.Add(Me.Label10)
        Me.pnlTransactionTypesHelp.Controls.Add(Me.Label15)
        Me.pnlTransactionTypesHelp.Location = New System.Drawing.Point(-6, 32)
        Me.pnlTransactionTypesHelp.Name = "pnlTransactionTypesHelp"
        Me.pnlTransactionTypesHelp.Size = New System.Drawing.Size(310, 161)
        Me.pnlTransactionTypesHelp.TabIndex = 272
        Me.pnlTransactionTypesHelp.Visible = False
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(230, 723)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(58, 13)
        Me.LinkLabel2.TabIndex = 244
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Close Help"
        '
        'lnkCloseHelpTop
        '
        Me.lnkCloseHelpTop.AutoSize = True
        Me.lnkCloseHelpTop.Location = New System.Drawing.Point(230, 7)
        Me.lnkCloseHelpTop.Name = "lnkCloseHelpTop"
        Me.lnkCloseHelpTop.Size = New System.Drawing.Size(58, 13)
        Me.lnkCloseHelpTop.TabIndex = 243
        Me.lnkCloseHelpTop.TabStop = True
        Me.lnkCloseHelpTop.Text = "Close Help"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 7.75!)
        Me.Label10.Location = New System.Drawing.Point(5, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(285, 723)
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
        'Label5
        '
        Me.Label5.Image = My.Resources.MyResources.HelpLogo
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Location = New System.Drawing.Point(268, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 21)
        Me.Label5.TabIndex = 243
        '
        'cmbTransactionTypes
        '
        Me.cmbTransactionTypes.FormattingEnabled = True
        Me.cmbTransactionTypes.Location = New System.Drawing.Point(97, 10)
        Me.cmbTransactionTypes.Name = "cmbTransactionTypes"
        Me.cmbTransactionTypes.Size = New System.Drawing.Size(165, 21)
        Me.cmbTransactionTypes.TabIndex = 264
        Me.cmbTransactionTypes.Text = "---------------Select---------------"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(2, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 13)
        Me.Label3.TabIndex = 262
        Me.Label3.Text = "Transaction Type."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(260, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 16)
        Me.Label4.TabIndex = 263
        Me.Label4.Text = "*"
        '
        'picDeviceStatus
        '
        Me.picDeviceStatus.BackColor = System.Drawing.Color.Transparent
        Me.picDeviceStatus.Image = My.Resources.MyResources.Copy_of_CheckReaderFail
        Me.picDeviceStatus.Location = New System.Drawing.Point(240, 137)
        Me.picDeviceStatus.Name = "picDeviceStatus"
        Me.picDeviceStatus.Size = New System.Drawing.Size(25, 25)
        Me.picDeviceStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picDeviceStatus.TabIndex = 257
        Me.picDeviceStatus.TabStop = False
        '
        'AxMSComm1
        '
        Me.AxMSComm1.Enabled = True
        Me.AxMSComm1.Location = New System.Drawing.Point(226, 115)
        Me.AxMSComm1.Name = "AxMSComm1"
        Me.AxMSComm1.OcxState = CType(resources.GetObject("AxMSComm1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMSComm1.Size = New System.Drawing.Size(38, 38)
        Me.AxMSComm1.TabIndex = 256
        '
        'lblLicenseState
        '
        Me.lblLicenseState.AutoSize = True
        Me.lblLicenseState.BackColor = System.Drawing.Color.Transparent
        Me.lblLicenseState.Location = New System.Drawing.Point(4, 169)
        Me.lblLicenseState.Name = "lblLicenseState"
        Me.lblLicenseState.Size = New System.Drawing.Size(72, 13)
        Me.lblLicenseState.TabIndex = 255
        Me.lblLicenseState.Text = "License State"
        '
        'txtLicenseState
        '
        Me.txtLicenseState.Location = New System.Drawing.Point(98, 166)
        Me.txtLicenseState.MaxLength = 3
        Me.txtLicenseState.Name = "txtLicenseState"
        Me.txtLicenseState.Size = New System.Drawing.Size(96, 20)
        Me.txtLicenseState.TabIndex = 5
        '
        'lblLicenseNo
        '
        Me.lblLicenseNo.AutoSize = True
        Me.lblLicenseNo.BackColor = System.Drawing.Color.Transparent
        Me.lblLicenseNo.Location = New System.Drawing.Point(4, 144)
        Me.lblLicenseNo.Name = "lblLicenseNo"
        Me.lblLicenseNo.Size = New System.Drawing.Size(64, 13)
        Me.lblLicenseNo.TabIndex = 253
        Me.lblLicenseNo.Text = "License No."
        '
        'txtLicenseNo
        '
        Me.txtLicenseNo.Location = New System.Drawing.Point(98, 141)
        Me.txtLicenseNo.MaxLength = 15
        Me.txtLicenseNo.Name = "txtLicenseNo"
        Me.txtLicenseNo.Size = New System.Drawing.Size(96, 20)
        Me.txtLicenseNo.TabIndex = 4
        '
        'txtSocialSecurityNo
        '
        Me.txtSocialSecurityNo.Location = New System.Drawing.Point(99, 115)
        Me.txtSocialSecurityNo.MaxLength = 15
        Me.txtSocialSecurityNo.Name = "txtSocialSecurityNo"
        Me.txtSocialSecurityNo.Size = New System.Drawing.Size(96, 20)
        Me.txtSocialSecurityNo.TabIndex = 3
        '
        'lblSocialSecurityNo
        '
        Me.lblSocialSecurityNo.AutoSize = True
        Me.lblSocialSecurityNo.BackColor = System.Drawing.Color.Transparent
        Me.lblSocialSecurityNo.Location = New System.Drawing.Point(4, 117)
        Me.lblSocialSecurityNo.Name = "lblSocialSecurityNo"
        Me.lblSocialSecurityNo.Size = New System.Drawing.Size(97, 13)
        Me.lblSocialSecurityNo.TabIndex = 250
        Me.lblSocialSecurityNo.Text = "Social Security No."
        '
        'txtBankRouteNo
        '
        Me.txtBankRouteNo.Location = New System.Drawing.Point(99, 37)
        Me.txtBankRouteNo.MaxLength = 30
        Me.txtBankRouteNo.Name = "txtBankRouteNo"
        Me.txtBankRouteNo.Size = New System.Drawing.Size(165, 20)
        Me.txtBankRouteNo.TabIndex = 0
        '
        'lblCheckNo
        '
        Me.lblCheckNo.AutoSize = True
        Me.lblCheckNo.BackColor = System.Drawing.Color.Transparent
        Me.lblCheckNo.Location = New System.Drawing.Point(4, 91)
        Me.lblCheckNo.Name = "lblCheckNo"
        Me.lblCheckNo.Size = New System.Drawing.Size(58, 13)
        Me.lblCheckNo.TabIndex = 248
        Me.lblCheckNo.Text = "Check No."
        '
        'txtAccountNo
        '
        Me.txtAccountNo.Location = New System.Drawing.Point(99, 63)
        Me.txtAccountNo.MaxLength = 50
        Me.txtAccountNo.Name = "txtAccountNo"
        Me.txtAccountNo.Size = New System.Drawing.Size(165, 20)
        Me.txtAccountNo.TabIndex = 1
        '
        'txtCheckNo
        '
        Me.txtCheckNo.Location = New System.Drawing.Point(99, 89)
        Me.txtCheckNo.MaxLength = 50
        Me.txtCheckNo.Name = "txtCheckNo"
        Me.txtCheckNo.Size = New System.Drawing.Size(165, 20)
        Me.txtCheckNo.TabIndex = 2
        '
        'lblAccountNo
        '
        Me.lblAccountNo.BackColor = System.Drawing.Color.Transparent
        Me.lblAccountNo.Location = New System.Drawing.Point(4, 65)
        Me.lblAccountNo.Name = "lblAccountNo"
        Me.lblAccountNo.Size = New System.Drawing.Size(112, 23)
        Me.lblAccountNo.TabIndex = 247
        Me.lblAccountNo.Text = "Account No."
        '
        'lblECheckStatus
        '
        Me.lblECheckStatus.AutoSize = True
        Me.lblECheckStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblECheckStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblECheckStatus.ForeColor = System.Drawing.Color.Green
        Me.lblECheckStatus.Location = New System.Drawing.Point(6, 197)
        Me.lblECheckStatus.Name = "lblECheckStatus"
        Me.lblECheckStatus.Size = New System.Drawing.Size(43, 13)
        Me.lblECheckStatus.TabIndex = 242
        Me.lblECheckStatus.Text = "Status"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Location = New System.Drawing.Point(231, 170)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(31, 13)
        Me.LinkLabel1.TabIndex = 6
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Clear"
        '
        'lblReader
        '
        Me.lblReader.AutoSize = True
        Me.lblReader.BackColor = System.Drawing.Color.Transparent
        Me.lblReader.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblReader.Location = New System.Drawing.Point(201, 148)
        Me.lblReader.Name = "lblReader"
        Me.lblReader.Size = New System.Drawing.Size(42, 14)
        Me.lblReader.TabIndex = 258
        Me.lblReader.Text = "Reader"
        '
        'lblBankName
        '
        Me.lblBankName.AutoSize = True
        Me.lblBankName.BackColor = System.Drawing.Color.Transparent
        Me.lblBankName.Location = New System.Drawing.Point(4, 40)
        Me.lblBankName.Name = "lblBankName"
        Me.lblBankName.Size = New System.Drawing.Size(92, 13)
        Me.lblBankName.TabIndex = 246
        Me.lblBankName.Text = "Bank Routing No."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(262, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 16)
        Me.Label2.TabIndex = 260
        Me.Label2.Text = "*"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(262, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(13, 16)
        Me.Label1.TabIndex = 259
        Me.Label1.Text = "*"
        '
        'GetECHECKDATAvb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.blndPanelHeader)
        Me.Name = "GetECHECKDATAvb"
        Me.Size = New System.Drawing.Size(304, 197)
        Me.blndPanelHeader.ResumeLayout(False)
        Me.blndPanelHeader.PerformLayout()
        Me.pnlTransactionTypesHelp.ResumeLayout(False)
        Me.pnlTransactionTypesHelp.PerformLayout()
        CType(Me.picDeviceStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMSComm1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents blndPanelHeader As VbPowerPack.BlendPanel
    Friend WithEvents AxMSComm1 As AxMSCommLib.AxMSComm
    Friend WithEvents lblLicenseState As System.Windows.Forms.Label
    Friend WithEvents txtLicenseState As System.Windows.Forms.TextBox
    Friend WithEvents lblLicenseNo As System.Windows.Forms.Label
    Friend WithEvents txtLicenseNo As System.Windows.Forms.TextBox
    Friend WithEvents txtSocialSecurityNo As System.Windows.Forms.TextBox
    Friend WithEvents lblSocialSecurityNo As System.Windows.Forms.Label
    Friend WithEvents txtBankRouteNo As System.Windows.Forms.TextBox
    Friend WithEvents lblCheckNo As System.Windows.Forms.Label
    Friend WithEvents txtAccountNo As System.Windows.Forms.TextBox
    Friend WithEvents lblBankName As System.Windows.Forms.Label
    Friend WithEvents txtCheckNo As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountNo As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblECheckStatus As System.Windows.Forms.Label
    Friend WithEvents picDeviceStatus As System.Windows.Forms.PictureBox
    Friend WithEvents lblReader As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbTransactionTypes As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pnlTransactionTypesHelp As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCloseHelpTop As System.Windows.Forms.LinkLabel

End Class
