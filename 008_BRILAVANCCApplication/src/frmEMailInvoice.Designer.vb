<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEMailInvoice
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEMailInvoice))
        Me.lblHeader2 = New System.Windows.Forms.Label()
        Me.blndPanelHeader = New VbPowerPack.BlendPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblPaymentMethodHeader = New System.Windows.Forms.Label()
        Me.blndPanelWorkspace = New VbPowerPack.BlendPanel()
        Me.pbrMailSend = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lnkEmailSettings = New System.Windows.Forms.LinkLabel()
        Me.txtEmailAddress = New System.Windows.Forms.TextBox()
        Me.lblCustEmail = New System.Windows.Forms.Label()
        Me.txtTotalAmount = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtInvoiceNo = New System.Windows.Forms.TextBox()
        Me.lblInvoiceNo = New System.Windows.Forms.Label()
        Me.txtCustomerName = New System.Windows.Forms.TextBox()
        Me.lblCustomerName = New System.Windows.Forms.Label()
        Me.txtCpmpanyName = New System.Windows.Forms.TextBox()
        Me.lnkIntregratedPayroll = New System.Windows.Forms.LinkLabel()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.lnkQBLiveTraining = New System.Windows.Forms.LinkLabel()
        Me.lblBorderFooter = New System.Windows.Forms.Label()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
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
        Me.lblHeader2.Size = New System.Drawing.Size(504, 6)
        Me.lblHeader2.TabIndex = 157
        '
        'blndPanelHeader
        '
        Me.blndPanelHeader.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.LeftToRight, System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.blndPanelHeader.Controls.Add(Me.PictureBox1)
        Me.blndPanelHeader.Controls.Add(Me.lblPaymentMethodHeader)
        Me.blndPanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.blndPanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.blndPanelHeader.Name = "blndPanelHeader"
        Me.blndPanelHeader.Size = New System.Drawing.Size(504, 79)
        Me.blndPanelHeader.TabIndex = 158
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
        Me.lblPaymentMethodHeader.Location = New System.Drawing.Point(150, 43)
        Me.lblPaymentMethodHeader.Name = "lblPaymentMethodHeader"
        Me.lblPaymentMethodHeader.Size = New System.Drawing.Size(328, 23)
        Me.lblPaymentMethodHeader.TabIndex = 0
        Me.lblPaymentMethodHeader.Text = "E-Mail Invoice "
        Me.lblPaymentMethodHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'blndPanelWorkspace
        '
        Me.blndPanelWorkspace.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.MiddleToRight, System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.blndPanelWorkspace.Controls.Add(Me.pbrMailSend)
        Me.blndPanelWorkspace.Controls.Add(Me.lblStatus)
        Me.blndPanelWorkspace.Controls.Add(Me.lnkEmailSettings)
        Me.blndPanelWorkspace.Controls.Add(Me.txtEmailAddress)
        Me.blndPanelWorkspace.Controls.Add(Me.lblCustEmail)
        Me.blndPanelWorkspace.Controls.Add(Me.txtTotalAmount)
        Me.blndPanelWorkspace.Controls.Add(Me.Label1)
        Me.blndPanelWorkspace.Controls.Add(Me.txtInvoiceNo)
        Me.blndPanelWorkspace.Controls.Add(Me.lblInvoiceNo)
        Me.blndPanelWorkspace.Controls.Add(Me.txtCustomerName)
        Me.blndPanelWorkspace.Controls.Add(Me.lblCustomerName)
        Me.blndPanelWorkspace.Controls.Add(Me.txtCpmpanyName)
        Me.blndPanelWorkspace.Controls.Add(Me.lnkIntregratedPayroll)
        Me.blndPanelWorkspace.Controls.Add(Me.lblCompanyName)
        Me.blndPanelWorkspace.Controls.Add(Me.lnkQBLiveTraining)
        Me.blndPanelWorkspace.Controls.Add(Me.lblBorderFooter)
        Me.blndPanelWorkspace.Controls.Add(Me.btnSend)
        Me.blndPanelWorkspace.Controls.Add(Me.btnCancel)
        Me.blndPanelWorkspace.Controls.Add(Me.LinkLabel1)
        Me.blndPanelWorkspace.Controls.Add(Me.Button3)
        Me.blndPanelWorkspace.Controls.Add(Me.Button4)
        Me.blndPanelWorkspace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.blndPanelWorkspace.Location = New System.Drawing.Point(0, 85)
        Me.blndPanelWorkspace.Name = "blndPanelWorkspace"
        Me.blndPanelWorkspace.Size = New System.Drawing.Size(504, 276)
        Me.blndPanelWorkspace.TabIndex = 159
        '
        'pbrMailSend
        '
        Me.pbrMailSend.Location = New System.Drawing.Point(381, 173)
        Me.pbrMailSend.Name = "pbrMailSend"
        Me.pbrMailSend.Size = New System.Drawing.Size(111, 15)
        Me.pbrMailSend.TabIndex = 191
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.ForeColor = System.Drawing.Color.Green
        Me.lblStatus.Location = New System.Drawing.Point(5, 191)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(496, 47)
        Me.lblStatus.TabIndex = 190
        Me.lblStatus.Text = "Status:"
        '
        'lnkEmailSettings
        '
        Me.lnkEmailSettings.AutoSize = True
        Me.lnkEmailSettings.BackColor = System.Drawing.Color.Transparent
        Me.lnkEmailSettings.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkEmailSettings.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkEmailSettings.Location = New System.Drawing.Point(414, 115)
        Me.lnkEmailSettings.Name = "lnkEmailSettings"
        Me.lnkEmailSettings.Size = New System.Drawing.Size(76, 14)
        Me.lnkEmailSettings.TabIndex = 189
        Me.lnkEmailSettings.TabStop = True
        Me.lnkEmailSettings.Text = "E-Mail settings"
        Me.lnkEmailSettings.Visible = True
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailAddress.Location = New System.Drawing.Point(169, 88)
        Me.txtEmailAddress.MaxLength = 50
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(188, 20)
        Me.txtEmailAddress.TabIndex = 3
        '
        'lblCustEmail
        '
        Me.lblCustEmail.AutoSize = True
        Me.lblCustEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblCustEmail.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCustEmail.Location = New System.Drawing.Point(21, 91)
        Me.lblCustEmail.Name = "lblCustEmail"
        Me.lblCustEmail.Size = New System.Drawing.Size(129, 14)
        Me.lblCustEmail.TabIndex = 188
        Me.lblCustEmail.Text = "Customer E-Mail Address"
        '
        'txtTotalAmount
        '
        Me.txtTotalAmount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalAmount.Location = New System.Drawing.Point(169, 157)
        Me.txtTotalAmount.MaxLength = 50
        Me.txtTotalAmount.Name = "txtTotalAmount"
        Me.txtTotalAmount.Size = New System.Drawing.Size(113, 20)
        Me.txtTotalAmount.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(21, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 14)
        Me.Label1.TabIndex = 186
        Me.Label1.Text = "Total Amount"
        '
        'txtInvoiceNo
        '
        Me.txtInvoiceNo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInvoiceNo.Location = New System.Drawing.Point(169, 124)
        Me.txtInvoiceNo.MaxLength = 50
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        Me.txtInvoiceNo.Size = New System.Drawing.Size(113, 20)
        Me.txtInvoiceNo.TabIndex = 4
        '
        'lblInvoiceNo
        '
        Me.lblInvoiceNo.AutoSize = True
        Me.lblInvoiceNo.BackColor = System.Drawing.Color.Transparent
        Me.lblInvoiceNo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblInvoiceNo.Location = New System.Drawing.Point(21, 124)
        Me.lblInvoiceNo.Name = "lblInvoiceNo"
        Me.lblInvoiceNo.Size = New System.Drawing.Size(57, 14)
        Me.lblInvoiceNo.TabIndex = 184
        Me.lblInvoiceNo.Text = "Invoice No"
        '
        'txtCustomerName
        '
        Me.txtCustomerName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCustomerName.Location = New System.Drawing.Point(169, 52)
        Me.txtCustomerName.MaxLength = 50
        Me.txtCustomerName.Name = "txtCustomerName"
        Me.txtCustomerName.Size = New System.Drawing.Size(188, 20)
        Me.txtCustomerName.TabIndex = 2
        '
        'lblCustomerName
        '
        Me.lblCustomerName.AutoSize = True
        Me.lblCustomerName.BackColor = System.Drawing.Color.Transparent
        Me.lblCustomerName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCustomerName.Location = New System.Drawing.Point(21, 55)
        Me.lblCustomerName.Name = "lblCustomerName"
        Me.lblCustomerName.Size = New System.Drawing.Size(83, 14)
        Me.lblCustomerName.TabIndex = 182
        Me.lblCustomerName.Text = "Customer Name"
        '
        'txtCpmpanyName
        '
        Me.txtCpmpanyName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCpmpanyName.Location = New System.Drawing.Point(169, 16)
        Me.txtCpmpanyName.MaxLength = 50
        Me.txtCpmpanyName.Name = "txtCpmpanyName"
        Me.txtCpmpanyName.Size = New System.Drawing.Size(312, 20)
        Me.txtCpmpanyName.TabIndex = 1
        '
        'lnkIntregratedPayroll
        '
        Me.lnkIntregratedPayroll.AutoSize = True
        Me.lnkIntregratedPayroll.BackColor = System.Drawing.Color.Transparent
        Me.lnkIntregratedPayroll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkIntregratedPayroll.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkIntregratedPayroll.Location = New System.Drawing.Point(147, 250)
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
        Me.lblCompanyName.Location = New System.Drawing.Point(21, 19)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(82, 14)
        Me.lblCompanyName.TabIndex = 0
        Me.lblCompanyName.Text = "Company Name"
        '
        'lnkQBLiveTraining
        '
        Me.lnkQBLiveTraining.AutoSize = True
        Me.lnkQBLiveTraining.BackColor = System.Drawing.Color.Transparent
        Me.lnkQBLiveTraining.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkQBLiveTraining.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkQBLiveTraining.Location = New System.Drawing.Point(5, 250)
        Me.lnkQBLiveTraining.Name = "lnkQBLiveTraining"
        Me.lnkQBLiveTraining.Size = New System.Drawing.Size(136, 14)
        Me.lnkQBLiveTraining.TabIndex = 8
        Me.lnkQBLiveTraining.TabStop = True
        Me.lnkQBLiveTraining.Text = "Live QuickBooks® Training"
        '
        'lblBorderFooter
        '
        Me.lblBorderFooter.BackColor = System.Drawing.Color.SlateGray
        Me.lblBorderFooter.Location = New System.Drawing.Point(0, 238)
        Me.lblBorderFooter.Name = "lblBorderFooter"
        Me.lblBorderFooter.Size = New System.Drawing.Size(510, 3)
        Me.lblBorderFooter.TabIndex = 180
        '
        'btnSend
        '
        Me.btnSend.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnSend.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnSend.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnSend.Location = New System.Drawing.Point(336, 246)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(75, 23)
        Me.btnSend.TabIndex = 6
        Me.btnSend.Text = "&Send"
        Me.btnSend.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnCancel.Location = New System.Drawing.Point(417, 246)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.LinkLabel1.Location = New System.Drawing.Point(12, 275)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(129, 13)
        Me.LinkLabel1.TabIndex = 175
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "www.usaepay.com- Login"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(448, 275)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 174
        Me.Button3.Text = "Cancel"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(354, 275)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 173
        Me.Button4.Text = "Ok"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'frmEMailInvoice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(504, 361)
        Me.Controls.Add(Me.blndPanelWorkspace)
        Me.Controls.Add(Me.lblHeader2)
        Me.Controls.Add(Me.blndPanelHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEMailInvoice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Send E-Mail Invoice To Customer"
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
    Friend WithEvents lnkIntregratedPayroll As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents lnkQBLiveTraining As System.Windows.Forms.LinkLabel
    Friend WithEvents lblBorderFooter As System.Windows.Forms.Label
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents txtCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents lblCustomerName As System.Windows.Forms.Label
    Friend WithEvents txtCpmpanyName As System.Windows.Forms.TextBox
    Friend WithEvents txtInvoiceNo As System.Windows.Forms.TextBox
    Friend WithEvents lblInvoiceNo As System.Windows.Forms.Label
    Friend WithEvents txtTotalAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblCustEmail As System.Windows.Forms.Label
    Friend WithEvents lnkEmailSettings As System.Windows.Forms.LinkLabel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents pbrMailSend As System.Windows.Forms.ProgressBar
End Class
