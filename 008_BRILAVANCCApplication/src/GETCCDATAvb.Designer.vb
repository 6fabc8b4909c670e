<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GETCCDATAvb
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GETCCDATAvb))
        Me.blndPanelHeader = New VbPowerPack.BlendPanel()
        Me.txtCVCCode = New System.Windows.Forms.TextBox()
        Me.lnkClear = New System.Windows.Forms.LinkLabel()
        Me.lblCCReaderStatus = New System.Windows.Forms.Label()
        Me.chkUseManualEntry = New System.Windows.Forms.CheckBox()
        Me.picDeviceStatus = New System.Windows.Forms.PictureBox()
        Me.txtZip = New System.Windows.Forms.TextBox()
        Me.lblZip = New System.Windows.Forms.Label()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.cmbPayMethod = New System.Windows.Forms.ComboBox()
        Me.lblCVC = New System.Windows.Forms.Label()
        Me.txtCardHolderName = New System.Windows.Forms.TextBox()
        Me.lblCardHolder = New System.Windows.Forms.Label()
        Me.nudExpYear = New System.Windows.Forms.NumericUpDown()
        Me.nudExpMonth = New System.Windows.Forms.NumericUpDown()
        Me.lblExpDate = New System.Windows.Forms.Label()
        Me.txtCreditCardNumber = New System.Windows.Forms.TextBox()
        Me.lblCCNumber = New System.Windows.Forms.Label()
        Me.AxUSBHID1 = New AxctlUSBHID.AxUSBHID()
        Me.lblReader = New System.Windows.Forms.Label()
        Me.lblExpDateDelimiter = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.blndPanelHeader.SuspendLayout()
        CType(Me.picDeviceStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudExpMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxUSBHID1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'blndPanelHeader
        '
        Me.blndPanelHeader.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.BackwardBlending, System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.blndPanelHeader.Controls.Add(Me.txtCVCCode)
        Me.blndPanelHeader.Controls.Add(Me.lnkClear)
        Me.blndPanelHeader.Controls.Add(Me.lblCCReaderStatus)
        Me.blndPanelHeader.Controls.Add(Me.chkUseManualEntry)
        Me.blndPanelHeader.Controls.Add(Me.picDeviceStatus)
        Me.blndPanelHeader.Controls.Add(Me.txtZip)
        Me.blndPanelHeader.Controls.Add(Me.lblZip)
        Me.blndPanelHeader.Controls.Add(Me.txtAddress)
        Me.blndPanelHeader.Controls.Add(Me.lblAddress)
        Me.blndPanelHeader.Controls.Add(Me.cmbPayMethod)
        Me.blndPanelHeader.Controls.Add(Me.lblCVC)
        Me.blndPanelHeader.Controls.Add(Me.txtCardHolderName)
        Me.blndPanelHeader.Controls.Add(Me.lblCardHolder)
        Me.blndPanelHeader.Controls.Add(Me.nudExpYear)
        Me.blndPanelHeader.Controls.Add(Me.nudExpMonth)
        Me.blndPanelHeader.Controls.Add(Me.lblExpDate)
        Me.blndPanelHeader.Controls.Add(Me.txtCreditCardNumber)
        Me.blndPanelHeader.Controls.Add(Me.lblCCNumber)
        Me.blndPanelHeader.Controls.Add(Me.AxUSBHID1)
        Me.blndPanelHeader.Controls.Add(Me.lblReader)
        Me.blndPanelHeader.Controls.Add(Me.lblExpDateDelimiter)
        Me.blndPanelHeader.Controls.Add(Me.Label1)
        Me.blndPanelHeader.Controls.Add(Me.Label4)
        Me.blndPanelHeader.Controls.Add(Me.Label3)
        Me.blndPanelHeader.Controls.Add(Me.Label2)
        Me.blndPanelHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.blndPanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.blndPanelHeader.Name = "blndPanelHeader"
        Me.blndPanelHeader.Size = New System.Drawing.Size(263, 197)
        Me.blndPanelHeader.TabIndex = 229
        '
        'txtCVCCode
        '
        Me.txtCVCCode.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCVCCode.Location = New System.Drawing.Point(37, 88)
        Me.txtCVCCode.MaxLength = 4
        Me.txtCVCCode.Name = "txtCVCCode"
        Me.txtCVCCode.Size = New System.Drawing.Size(55, 20)
        Me.txtCVCCode.TabIndex = 4
        '
        'lnkClear
        '
        Me.lnkClear.AutoSize = True
        Me.lnkClear.BackColor = System.Drawing.Color.Transparent
        Me.lnkClear.Location = New System.Drawing.Point(150, 155)
        Me.lnkClear.Name = "lnkClear"
        Me.lnkClear.Size = New System.Drawing.Size(31, 13)
        Me.lnkClear.TabIndex = 8
        Me.lnkClear.TabStop = True
        Me.lnkClear.Text = "Clear"
        '
        'lblCCReaderStatus
        '
        Me.lblCCReaderStatus.AutoSize = True
        Me.lblCCReaderStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblCCReaderStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCCReaderStatus.ForeColor = System.Drawing.Color.Green
        Me.lblCCReaderStatus.Location = New System.Drawing.Point(210, 177)
        Me.lblCCReaderStatus.Name = "lblCCReaderStatus"
        Me.lblCCReaderStatus.Size = New System.Drawing.Size(43, 13)
        Me.lblCCReaderStatus.TabIndex = 249
        Me.lblCCReaderStatus.Text = "Status"
        Me.lblCCReaderStatus.Visible = False
        '
        'chkUseManualEntry
        '
        Me.chkUseManualEntry.AutoSize = True
        Me.chkUseManualEntry.BackColor = System.Drawing.Color.Transparent
        Me.chkUseManualEntry.Location = New System.Drawing.Point(11, 177)
        Me.chkUseManualEntry.Name = "chkUseManualEntry"
        Me.chkUseManualEntry.Size = New System.Drawing.Size(198, 17)
        Me.chkUseManualEntry.TabIndex = 248
        Me.chkUseManualEntry.Text = "Use manually keyed credit card data"
        Me.chkUseManualEntry.UseVisualStyleBackColor = False
        '
        'picDeviceStatus
        '
        Me.picDeviceStatus.BackColor = System.Drawing.Color.Transparent
        Me.picDeviceStatus.Image = Global.BRILAVAN.CCApplication.My.Resources.MyResources.CCReaderFail
        Me.picDeviceStatus.Location = New System.Drawing.Point(227, 146)
        Me.picDeviceStatus.Name = "picDeviceStatus"
        Me.picDeviceStatus.Size = New System.Drawing.Size(25, 25)
        Me.picDeviceStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picDeviceStatus.TabIndex = 247
        Me.picDeviceStatus.TabStop = False
        '
        'txtZip
        '
        Me.txtZip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip.Location = New System.Drawing.Point(61, 147)
        Me.txtZip.MaxLength = 6
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(76, 20)
        Me.txtZip.TabIndex = 7
        '
        'lblZip
        '
        Me.lblZip.BackColor = System.Drawing.Color.Transparent
        Me.lblZip.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblZip.Location = New System.Drawing.Point(8, 146)
        Me.lblZip.Name = "lblZip"
        Me.lblZip.Size = New System.Drawing.Size(61, 23)
        Me.lblZip.TabIndex = 246
        Me.lblZip.Text = "Zip"
        Me.lblZip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAddress
        '
        Me.txtAddress.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress.Location = New System.Drawing.Point(60, 121)
        Me.txtAddress.MaxLength = 100
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(193, 20)
        Me.txtAddress.TabIndex = 6
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblAddress.Location = New System.Drawing.Point(8, 119)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(61, 23)
        Me.lblAddress.TabIndex = 244
        Me.lblAddress.Text = "Address"
        Me.lblAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbPayMethod
        '
        Me.cmbPayMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayMethod.FormattingEnabled = True
        Me.cmbPayMethod.Location = New System.Drawing.Point(144, 86)
        Me.cmbPayMethod.Name = "cmbPayMethod"
        Me.cmbPayMethod.Size = New System.Drawing.Size(109, 21)
        Me.cmbPayMethod.TabIndex = 5
        '
        'lblCVC
        '
        Me.lblCVC.BackColor = System.Drawing.Color.Transparent
        Me.lblCVC.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCVC.Location = New System.Drawing.Point(8, 85)
        Me.lblCVC.Name = "lblCVC"
        Me.lblCVC.Size = New System.Drawing.Size(30, 23)
        Me.lblCVC.TabIndex = 239
        Me.lblCVC.Text = "CVC"
        Me.lblCVC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCardHolderName
        '
        Me.txtCardHolderName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCardHolderName.Location = New System.Drawing.Point(78, 59)
        Me.txtCardHolderName.MaxLength = 100
        Me.txtCardHolderName.Name = "txtCardHolderName"
        Me.txtCardHolderName.Size = New System.Drawing.Size(175, 20)
        Me.txtCardHolderName.TabIndex = 3
        '
        'lblCardHolder
        '
        Me.lblCardHolder.BackColor = System.Drawing.Color.Transparent
        Me.lblCardHolder.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCardHolder.Location = New System.Drawing.Point(8, 56)
        Me.lblCardHolder.Name = "lblCardHolder"
        Me.lblCardHolder.Size = New System.Drawing.Size(69, 23)
        Me.lblCardHolder.TabIndex = 236
        Me.lblCardHolder.Text = "Card Holder"
        Me.lblCardHolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudExpYear
        '
        Me.nudExpYear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudExpYear.Location = New System.Drawing.Point(128, 33)
        Me.nudExpYear.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.nudExpYear.Minimum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudExpYear.Name = "nudExpYear"
        Me.nudExpYear.Size = New System.Drawing.Size(48, 20)
        Me.nudExpYear.TabIndex = 2
        Me.nudExpYear.Value = New Decimal(New Integer() {2009, 0, 0, 0})
        '
        'nudExpMonth
        '
        Me.nudExpMonth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudExpMonth.Location = New System.Drawing.Point(78, 32)
        Me.nudExpMonth.Maximum = New Decimal(New Integer() {13, 0, 0, 0})
        Me.nudExpMonth.Name = "nudExpMonth"
        Me.nudExpMonth.Size = New System.Drawing.Size(40, 20)
        Me.nudExpMonth.TabIndex = 1
        Me.nudExpMonth.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lblExpDate
        '
        Me.lblExpDate.BackColor = System.Drawing.Color.Transparent
        Me.lblExpDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblExpDate.Location = New System.Drawing.Point(8, 30)
        Me.lblExpDate.Name = "lblExpDate"
        Me.lblExpDate.Size = New System.Drawing.Size(64, 23)
        Me.lblExpDate.TabIndex = 232
        Me.lblExpDate.Text = "Exp. Date"
        Me.lblExpDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCreditCardNumber
        '
        Me.txtCreditCardNumber.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCreditCardNumber.Location = New System.Drawing.Point(78, 5)
        Me.txtCreditCardNumber.MaxLength = 16
        Me.txtCreditCardNumber.Name = "txtCreditCardNumber"
        Me.txtCreditCardNumber.Size = New System.Drawing.Size(175, 20)
        Me.txtCreditCardNumber.TabIndex = 0
        '
        'lblCCNumber
        '
        Me.lblCCNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblCCNumber.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblCCNumber.Location = New System.Drawing.Point(8, 2)
        Me.lblCCNumber.Name = "lblCCNumber"
        Me.lblCCNumber.Size = New System.Drawing.Size(88, 23)
        Me.lblCCNumber.TabIndex = 231
        Me.lblCCNumber.Text = "Card Number"
        Me.lblCCNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AxUSBHID1
        '
        Me.AxUSBHID1.Enabled = True
        Me.AxUSBHID1.Location = New System.Drawing.Point(195, 17)
        Me.AxUSBHID1.Name = "AxUSBHID1"
        Me.AxUSBHID1.OcxState = CType(resources.GetObject("AxUSBHID1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxUSBHID1.Size = New System.Drawing.Size(56, 54)
        Me.AxUSBHID1.TabIndex = 243
        '
        'lblReader
        '
        Me.lblReader.AutoSize = True
        Me.lblReader.BackColor = System.Drawing.Color.Transparent
        Me.lblReader.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblReader.Location = New System.Drawing.Point(186, 156)
        Me.lblReader.Name = "lblReader"
        Me.lblReader.Size = New System.Drawing.Size(42, 14)
        Me.lblReader.TabIndex = 250
        Me.lblReader.Text = "Reader"
        '
        'lblExpDateDelimiter
        '
        Me.lblExpDateDelimiter.BackColor = System.Drawing.Color.Transparent
        Me.lblExpDateDelimiter.Location = New System.Drawing.Point(114, 30)
        Me.lblExpDateDelimiter.Name = "lblExpDateDelimiter"
        Me.lblExpDateDelimiter.Size = New System.Drawing.Size(16, 23)
        Me.lblExpDateDelimiter.TabIndex = 234
        Me.lblExpDateDelimiter.Text = "/"
        Me.lblExpDateDelimiter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(94, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 37)
        Me.Label1.TabIndex = 241
        Me.Label1.Text = "Payment Method"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(175, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 16)
        Me.Label4.TabIndex = 262
        Me.Label4.Text = "*"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(251, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 16)
        Me.Label3.TabIndex = 261
        Me.Label3.Text = "*"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(251, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 16)
        Me.Label2.TabIndex = 260
        Me.Label2.Text = "*"
        '
        'GETCCDATAvb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.blndPanelHeader)
        Me.Name = "GETCCDATAvb"
        Me.Size = New System.Drawing.Size(263, 197)
        Me.blndPanelHeader.ResumeLayout(False)
        Me.blndPanelHeader.PerformLayout()
        CType(Me.picDeviceStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudExpMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxUSBHID1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents blndPanelHeader As VbPowerPack.BlendPanel
    Friend WithEvents cmbPayMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lnkClear As System.Windows.Forms.LinkLabel
    Friend WithEvents txtCVCCode As System.Windows.Forms.TextBox
    Friend WithEvents lblCVC As System.Windows.Forms.Label
    Friend WithEvents txtCardHolderName As System.Windows.Forms.TextBox
    Friend WithEvents lblCardHolder As System.Windows.Forms.Label
    Friend WithEvents nudExpYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblExpDateDelimiter As System.Windows.Forms.Label
    Friend WithEvents nudExpMonth As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblExpDate As System.Windows.Forms.Label
    Friend WithEvents txtCreditCardNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblCCNumber As System.Windows.Forms.Label
    Friend WithEvents AxUSBHID1 As AxctlUSBHID.AxUSBHID
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    Friend WithEvents lblZip As System.Windows.Forms.Label
    Friend WithEvents picDeviceStatus As System.Windows.Forms.PictureBox
    Friend WithEvents chkUseManualEntry As System.Windows.Forms.CheckBox
    Friend WithEvents lblCCReaderStatus As System.Windows.Forms.Label
    Friend WithEvents lblReader As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
