<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaymentMethod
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPaymentMethod))
        Me.lblHeader2 = New System.Windows.Forms.Label()
        Me.blndPanelHeader = New VbPowerPack.BlendPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblPaymentMethodHeader = New System.Windows.Forms.Label()
        Me.blndPanelWorkspace = New VbPowerPack.BlendPanel()
        Me.lnkIntregratedPayroll = New System.Windows.Forms.LinkLabel()
        Me.lnkQBLiveTraining = New System.Windows.Forms.LinkLabel()
        Me.lblBorderFooter = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbPaymentMethod = New System.Windows.Forms.ComboBox()
        Me.lblPaymentMethod = New System.Windows.Forms.Label()
        Me.lblConfirmation = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.blndPanelHeader.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.blndPanelWorkspace.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHeader2
        '
        Me.lblHeader2.BackColor = System.Drawing.Color.SlateGray
        Me.lblHeader2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHeader2.Location = New System.Drawing.Point(0, 79)
        Me.lblHeader2.Name = "lblHeader2"
        Me.lblHeader2.Size = New System.Drawing.Size(483, 6)
        Me.lblHeader2.TabIndex = 155
        '
        'blndPanelHeader
        '
        Me.blndPanelHeader.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.RadialUL2LR, System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.blndPanelHeader.Controls.Add(Me.PictureBox1)
        Me.blndPanelHeader.Controls.Add(Me.lblPaymentMethodHeader)
        Me.blndPanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.blndPanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.blndPanelHeader.Name = "blndPanelHeader"
        Me.blndPanelHeader.Size = New System.Drawing.Size(483, 79)
        Me.blndPanelHeader.TabIndex = 156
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
        Me.lblPaymentMethodHeader.Location = New System.Drawing.Point(270, 40)
        Me.lblPaymentMethodHeader.Name = "lblPaymentMethodHeader"
        Me.lblPaymentMethodHeader.Size = New System.Drawing.Size(197, 23)
        Me.lblPaymentMethodHeader.TabIndex = 0
        Me.lblPaymentMethodHeader.Text = "Payment Method"
        Me.lblPaymentMethodHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'blndPanelWorkspace
        '
        Me.blndPanelWorkspace.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.HorizontalGradientLR, System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.blndPanelWorkspace.Controls.Add(Me.lnkIntregratedPayroll)
        Me.blndPanelWorkspace.Controls.Add(Me.lnkQBLiveTraining)
        Me.blndPanelWorkspace.Controls.Add(Me.lblBorderFooter)
        Me.blndPanelWorkspace.Controls.Add(Me.btnOk)
        Me.blndPanelWorkspace.Controls.Add(Me.btnCancel)
        Me.blndPanelWorkspace.Controls.Add(Me.GroupBox1)
        Me.blndPanelWorkspace.Controls.Add(Me.lblConfirmation)
        Me.blndPanelWorkspace.Controls.Add(Me.LinkLabel1)
        Me.blndPanelWorkspace.Controls.Add(Me.Button3)
        Me.blndPanelWorkspace.Controls.Add(Me.Button4)
        Me.blndPanelWorkspace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.blndPanelWorkspace.Location = New System.Drawing.Point(0, 85)
        Me.blndPanelWorkspace.Name = "blndPanelWorkspace"
        Me.blndPanelWorkspace.Size = New System.Drawing.Size(483, 207)
        Me.blndPanelWorkspace.TabIndex = 0
        '
        'lnkIntregratedPayroll
        '
        Me.lnkIntregratedPayroll.AutoSize = True
        Me.lnkIntregratedPayroll.BackColor = System.Drawing.Color.Transparent
        Me.lnkIntregratedPayroll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkIntregratedPayroll.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkIntregratedPayroll.Location = New System.Drawing.Point(147, 161)
        Me.lnkIntregratedPayroll.Name = "lnkIntregratedPayroll"
        Me.lnkIntregratedPayroll.Size = New System.Drawing.Size(137, 14)
        Me.lnkIntregratedPayroll.TabIndex = 4
        Me.lnkIntregratedPayroll.TabStop = True
        Me.lnkIntregratedPayroll.Text = "Integrated Payroll Solutions"
        '
        'lnkQBLiveTraining
        '
        Me.lnkQBLiveTraining.AutoSize = True
        Me.lnkQBLiveTraining.BackColor = System.Drawing.Color.Transparent
        Me.lnkQBLiveTraining.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkQBLiveTraining.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkQBLiveTraining.Location = New System.Drawing.Point(5, 161)
        Me.lnkQBLiveTraining.Name = "lnkQBLiveTraining"
        Me.lnkQBLiveTraining.Size = New System.Drawing.Size(136, 14)
        Me.lnkQBLiveTraining.TabIndex = 3
        Me.lnkQBLiveTraining.TabStop = True
        Me.lnkQBLiveTraining.Text = "Live QuickBooks® Training"
        '
        'lblBorderFooter
        '
        Me.lblBorderFooter.BackColor = System.Drawing.Color.SlateGray
        Me.lblBorderFooter.Location = New System.Drawing.Point(0, 149)
        Me.lblBorderFooter.Name = "lblBorderFooter"
        Me.lblBorderFooter.Size = New System.Drawing.Size(483, 3)
        Me.lblBorderFooter.TabIndex = 180
        '
        'btnOk
        '
        Me.btnOk.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnOk.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnOk.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnOk.Location = New System.Drawing.Point(306, 164)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Lavender
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.btnCancel.Location = New System.Drawing.Point(396, 164)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cmbPaymentMethod)
        Me.GroupBox1.Controls.Add(Me.lblPaymentMethod)
        Me.GroupBox1.Location = New System.Drawing.Point(88, 68)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(294, 49)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'cmbPaymentMethod
        '
        Me.cmbPaymentMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaymentMethod.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmbPaymentMethod.FormattingEnabled = True
        Me.cmbPaymentMethod.Items.AddRange(New Object() {"Credit Card", "E-Check"})
        Me.cmbPaymentMethod.Location = New System.Drawing.Point(142, 18)
        Me.cmbPaymentMethod.Name = "cmbPaymentMethod"
        Me.cmbPaymentMethod.Size = New System.Drawing.Size(127, 22)
        Me.cmbPaymentMethod.TabIndex = 0
        '
        'lblPaymentMethod
        '
        Me.lblPaymentMethod.AutoSize = True
        Me.lblPaymentMethod.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblPaymentMethod.Location = New System.Drawing.Point(18, 17)
        Me.lblPaymentMethod.Name = "lblPaymentMethod"
        Me.lblPaymentMethod.Size = New System.Drawing.Size(86, 14)
        Me.lblPaymentMethod.TabIndex = 0
        Me.lblPaymentMethod.Text = "Payment method"
        '
        'lblConfirmation
        '
        Me.lblConfirmation.AutoSize = True
        Me.lblConfirmation.BackColor = System.Drawing.Color.Transparent
        Me.lblConfirmation.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblConfirmation.Location = New System.Drawing.Point(83, 32)
        Me.lblConfirmation.Name = "lblConfirmation"
        Me.lblConfirmation.Size = New System.Drawing.Size(305, 14)
        Me.lblConfirmation.TabIndex = 0
        Me.lblConfirmation.Text = "Would you like to process the payment for this Sales Receipt?"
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
        'frmPaymentMethod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(483, 292)
        Me.Controls.Add(Me.blndPanelWorkspace)
        Me.Controls.Add(Me.lblHeader2)
        Me.Controls.Add(Me.blndPanelHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPaymentMethod"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Credit Card Process"
        Me.TopMost = True
        Me.blndPanelHeader.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.blndPanelWorkspace.ResumeLayout(False)
        Me.blndPanelWorkspace.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHeader2 As System.Windows.Forms.Label
    Friend WithEvents blndPanelHeader As VbPowerPack.BlendPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblPaymentMethodHeader As System.Windows.Forms.Label
    Friend WithEvents blndPanelWorkspace As VbPowerPack.BlendPanel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPaymentMethod As System.Windows.Forms.ComboBox
    Friend WithEvents lblPaymentMethod As System.Windows.Forms.Label
    Friend WithEvents lblConfirmation As System.Windows.Forms.Label
    Friend WithEvents lblBorderFooter As System.Windows.Forms.Label
    Friend WithEvents lnkQBLiveTraining As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkIntregratedPayroll As System.Windows.Forms.LinkLabel
End Class
