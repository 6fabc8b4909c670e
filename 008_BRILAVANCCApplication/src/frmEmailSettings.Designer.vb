<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmailSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmailSettings))
        Me.lblHeader2 = New System.Windows.Forms.Label()
        Me.blndPanelHeader = New VbPowerPack.BlendPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblPaymentMethodHeader = New System.Windows.Forms.Label()
        Me.blndPanelWorkspace = New VbPowerPack.BlendPanel()
        Me.btnTestServerCon = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.chkEnableCredential = New System.Windows.Forms.CheckBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblCustEmail = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblInvoiceNo = New System.Windows.Forms.Label()
        Me.txtServerPort = New System.Windows.Forms.TextBox()
        Me.lblCustomerName = New System.Windows.Forms.Label()
        Me.txtSMTPServer = New System.Windows.Forms.TextBox()
        Me.lnkIntregratedPayroll = New System.Windows.Forms.LinkLabel()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.lnkQBLiveTraining = New System.Windows.Forms.LinkLabel()
        Me.lblBorderFooter = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.blndPanelHeader.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.blndPanelWorkspace.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHeader2
        '
        Me.lblHeader2.BackColor = System.Drawing.Color.SlateGray
        Me.lblHeader2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHeader2.Location = New System.Drawing.Point(0, 79)
        Me.lblHeader2.Name = "lblHeader2"
        Me.lblHeader2.Size = New System.Drawing.Size(478, 6)
        Me.lblHeader2.TabIndex = 159
        '
        'blndPanelHeader
        '
        Me.blndPanelHeader.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Vertical, System.Drawing.SystemColors.InactiveCaption, System.Drawing.SystemColors.Window)
        Me.blndPanelHeader.Controls.Add(Me.PictureBox1)
        Me.blndPanelHeader.Controls.Add(Me.lblPaymentMethodHeader)
        Me.blndPanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.blndPanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.blndPanelHeader.Name = "blndPanelHeader"
        Me.blndPanelHeader.Size = New System.Drawing.Size(478, 79)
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
        Me.lblPaymentMethodHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblPaymentMethodHeader.Font = New System.Drawing.Font("Arial Narrow", 16.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPaymentMethodHeader.Location = New System.Drawing.Point(269, 40)
        Me.lblPaymentMethodHeader.Name = "lblPaymentMethodHeader"
        Me.lblPaymentMethodHeader.Size = New System.Drawing.Size(197, 23)
        Me.lblPaymentMethodHeader.TabIndex = 0
        Me.lblPaymentMethodHeader.Text = "E-Mail Settings"
        Me.lblPaymentMethodHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'blndPanelWorkspace
        '
        Me.blndPanelWorkspace.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Vertical, System.Drawing.SystemColors.InactiveCaption, System.Drawing.SystemColors.Window)
        Me.blndPanelWorkspace.Controls.Add(Me.btnTestServerCon)
        Me.blndPanelWorkspace.Controls.Add(Me.ProgressBar1)
        Me.blndPanelWorkspace.Controls.Add(Me.Label1)
        Me.blndPanelWorkspace.Controls.Add(Me.lblStatus)
        Me.blndPanelWorkspace.Controls.Add(Me.chkEnableCredential)
        Me.blndPanelWorkspace.Controls.Add(Me.txtUserName)
        Me.blndPanelWorkspace.Controls.Add(Me.lblCustEmail)
        Me.blndPanelWorkspace.Controls.Add(Me.txtPassword)
        Me.blndPanelWorkspace.Controls.Add(Me.lblInvoiceNo)
        Me.blndPanelWorkspace.Controls.Add(Me.txtServerPort)
        Me.blndPanelWorkspace.Controls.Add(Me.lblCustomerName)
        Me.blndPanelWorkspace.Controls.Add(Me.txtSMTPServer)
        Me.blndPanelWorkspace.Controls.Add(Me.lnkIntregratedPayroll)
        Me.blndPanelWorkspace.Controls.Add(Me.lblCompanyName)
        Me.blndPanelWorkspace.Controls.Add(Me.lnkQBLiveTraining)
        Me.blndPanelWorkspace.Controls.Add(Me.lblBorderFooter)
        Me.blndPanelWorkspace.Controls.Add(Me.btnSave)
        Me.blndPanelWorkspace.Controls.Add(Me.btnCancel)
        Me.blndPanelWorkspace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.blndPanelWorkspace.Location = New System.Drawing.Point(0, 85)
        Me.blndPanelWorkspace.Name = "blndPanelWorkspace"
        Me.blndPanelWorkspace.Size = New System.Drawing.Size(478, 288)
        Me.blndPanelWorkspace.TabIndex = 161
        '
        'btnTestServerCon
        '
        Me.btnTestServerCon.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnTestServerCon.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnTestServerCon.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnTestServerCon.Location = New System.Drawing.Point(337, 124)
        Me.btnTestServerCon.Name = "btnTestServerCon"
        Me.btnTestServerCon.Size = New System.Drawing.Size(129, 23)
        Me.btnTestServerCon.TabIndex = 192
        Me.btnTestServerCon.Text = "Send Test Mail"
        Me.btnTestServerCon.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(365, 218)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(110, 17)
        Me.ProgressBar1.TabIndex = 191
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(311, 95)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 12)
        Me.Label1.TabIndex = 190
        Me.Label1.Text = "Eg.  xyz@yahoo.com"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.ForeColor = System.Drawing.Color.Green
        Me.lblStatus.Location = New System.Drawing.Point(3, 183)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(457, 52)
        Me.lblStatus.TabIndex = 189
        Me.lblStatus.Text = "Status:"
        '
        'chkEnableCredential
        '
        Me.chkEnableCredential.AutoSize = True
        Me.chkEnableCredential.BackColor = System.Drawing.Color.Transparent
        Me.chkEnableCredential.Checked = True
        Me.chkEnableCredential.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnableCredential.Location = New System.Drawing.Point(236, 129)
        Me.chkEnableCredential.Name = "chkEnableCredential"
        Me.chkEnableCredential.Size = New System.Drawing.Size(95, 17)
        Me.chkEnableCredential.TabIndex = 5
        Me.chkEnableCredential.Text = "Use Credential"
        Me.chkEnableCredential.UseVisualStyleBackColor = False
        Me.chkEnableCredential.Visible = False
        '
        'txtUserName
        '
        Me.txtUserName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.Location = New System.Drawing.Point(117, 92)
        Me.txtUserName.MaxLength = 50
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(188, 20)
        Me.txtUserName.TabIndex = 3
        '
        'lblCustEmail
        '
        Me.lblCustEmail.AutoSize = True
        Me.lblCustEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblCustEmail.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCustEmail.Location = New System.Drawing.Point(18, 98)
        Me.lblCustEmail.Name = "lblCustEmail"
        Me.lblCustEmail.Size = New System.Drawing.Size(42, 14)
        Me.lblCustEmail.TabIndex = 188
        Me.lblCustEmail.Text = "User ID"
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(117, 127)
        Me.txtPassword.MaxLength = 50
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(113, 20)
        Me.txtPassword.TabIndex = 4
        '
        'lblInvoiceNo
        '
        Me.lblInvoiceNo.AutoSize = True
        Me.lblInvoiceNo.BackColor = System.Drawing.Color.Transparent
        Me.lblInvoiceNo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblInvoiceNo.Location = New System.Drawing.Point(18, 130)
        Me.lblInvoiceNo.Name = "lblInvoiceNo"
        Me.lblInvoiceNo.Size = New System.Drawing.Size(57, 14)
        Me.lblInvoiceNo.TabIndex = 184
        Me.lblInvoiceNo.Text = "Password"
        '
        'txtServerPort
        '
        Me.txtServerPort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServerPort.Location = New System.Drawing.Point(117, 59)
        Me.txtServerPort.MaxLength = 50
        Me.txtServerPort.Name = "txtServerPort"
        Me.txtServerPort.Size = New System.Drawing.Size(88, 20)
        Me.txtServerPort.TabIndex = 2
        '
        'lblCustomerName
        '
        Me.lblCustomerName.AutoSize = True
        Me.lblCustomerName.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomerName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCustomerName.Location = New System.Drawing.Point(18, 62)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Size = New System.Drawing.Size(92, 14)
        Me.lblCustomerName.TabIndex = 182
        Me.lblCustomerName.Text = "SMTP Server Port"
        '
        'txtSMTPServer
        '
        Me.txtSMTPServer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMTPServer.Location = New System.Drawing.Point(117, 24)
        Me.txtSMTPServer.MaxLength = 50
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.Size = New System.Drawing.Size(185, 20)
        Me.txtSMTPServer.TabIndex = 1
        '
        'lnkIntregratedPayroll
        '
        Me.lnkIntregratedPayroll.AutoSize = True
        Me.lnkIntregratedPayroll.BackColor = System.Drawing.Color.Transparent
        Me.lnkIntregratedPayroll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkIntregratedPayroll.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkIntregratedPayroll.Location = New System.Drawing.Point(151, 248)
        Me.lnkIntregratedPayroll.Name = "lnkIntregratedPayroll"
        Me.lnkIntregratedPayroll.Size = New System.Drawing.Size(137, 14)
        Me.lnkIntregratedPayroll.TabIndex = 9
        Me.lnkIntregratedPayroll.TabStop = True
        Me.lnkIntregratedPayroll.Text = "Integrated Payroll Solutions"
        '
        'lblCompanyName
        '
        Me.lblCompanyName.AutoSize = True
        Me.lblCompanyName.BackColor = System.Drawing.Color.Transparent
        Me.lblCompanyName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCompanyName.Location = New System.Drawing.Point(18, 24)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(70, 14)
        Me.lblCompanyName.TabIndex = 0
        Me.lblCompanyName.Text = "SMTP Server"
        '
        'lnkQBLiveTraining
        '
        Me.lnkQBLiveTraining.AutoSize = True
        Me.lnkQBLiveTraining.BackColor = System.Drawing.Color.Transparent
        Me.lnkQBLiveTraining.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkQBLiveTraining.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkQBLiveTraining.Location = New System.Drawing.Point(9, 248)
        Me.lnkQBLiveTraining.Name = "lnkQBLiveTraining"
        Me.lnkQBLiveTraining.Size = New System.Drawing.Size(136, 14)
        Me.lnkQBLiveTraining.TabIndex = 8
        Me.lnkQBLiveTraining.TabStop = True
        Me.lnkQBLiveTraining.Text = "Live QuickBooks® Training"
        '
        'lblBorderFooter
        '
        Me.lblBorderFooter.BackColor = System.Drawing.Color.SlateGray
        Me.lblBorderFooter.Location = New System.Drawing.Point(-3, 238)
        Me.lblBorderFooter.Name = "lblBorderFooter"
        Me.lblBorderFooter.Size = New System.Drawing.Size(485, 5)
        Me.lblBorderFooter.TabIndex = 180
        '
        'btnSave
        '
        Me.btnSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnSave.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnSave.Location = New System.Drawing.Point(313, 248)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnCancel.Location = New System.Drawing.Point(394, 248)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "&Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(117, 164)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(100, 20)
        Me.txtCompany.TabIndex = 194
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(18, 167)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 193
        Me.Label2.Text = "Company ID"
        '
        'frmEmailSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(478, 373)
        Me.Controls.Add(Me.blndPanelWorkspace)
        Me.Controls.Add(Me.lblHeader2)
        Me.Controls.Add(Me.blndPanelHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEmailSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Email Server Settings"
        Me.TopMost = True
        Me.blndPanelHeader.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.blndPanelWorkspace.ResumeLayout(False)
        Me.blndPanelWorkspace.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHeader2 As System.Windows.Forms.Label
    Friend WithEvents blndPanelHeader As VbPowerPack.BlendPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblPaymentMethodHeader As System.Windows.Forms.Label
    Friend WithEvents blndPanelWorkspace As VbPowerPack.BlendPanel
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblCustEmail As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblInvoiceNo As System.Windows.Forms.Label
    Friend WithEvents txtServerPort As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomerName As System.Windows.Forms.Label
    Friend WithEvents txtSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents lnkIntregratedPayroll As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents lnkQBLiveTraining As System.Windows.Forms.LinkLabel
    Friend WithEvents lblBorderFooter As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkEnableCredential As System.Windows.Forms.CheckBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnTestServerCon As System.Windows.Forms.Button
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
