<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangePwd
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChangePwd))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblChangePassword = New System.Windows.Forms.Label()
        Me.lnkQBLiveTraining = New System.Windows.Forms.LinkLabel()
        Me.lblHeader2 = New System.Windows.Forms.Label()
        Me.lnkIntregratedPayroll = New System.Windows.Forms.LinkLabel()
        Me.lblPwdExpired = New System.Windows.Forms.Label()
        Me.blndPanelHeader = New VbPowerPack.BlendPanel()
        Me.lblConfirmPwd = New System.Windows.Forms.Label()
        Me.lblNewPwd = New System.Windows.Forms.Label()
        Me.txtConfirmPwd = New System.Windows.Forms.TextBox()
        Me.lblCurrentPwd = New System.Windows.Forms.Label()
        Me.BlendPanel1 = New VbPowerPack.BlendPanel()
        Me.txtCurrentPwd = New System.Windows.Forms.TextBox()
        Me.txtNewPwd = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblExpiredPwd = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnDeposit = New System.Windows.Forms.Button()
        Me.lblDeposit = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.blndPanelHeader.SuspendLayout()
        Me.BlendPanel1.SuspendLayout()
        Me.SuspendLayout()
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
        'lblChangePassword
        '
        Me.lblChangePassword.BackColor = System.Drawing.Color.Transparent
        Me.lblChangePassword.Font = New System.Drawing.Font("Arial Narrow", 16.25!, System.Drawing.FontStyle.Bold)
        Me.lblChangePassword.Location = New System.Drawing.Point(263, 40)
        Me.lblChangePassword.Name = "lblChangePassword"
        Me.lblChangePassword.Size = New System.Drawing.Size(197, 26)
        Me.lblChangePassword.TabIndex = 130
        Me.lblChangePassword.Text = "Change Password"
        Me.lblChangePassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkQBLiveTraining
        '
        Me.lnkQBLiveTraining.AutoSize = True
        Me.lnkQBLiveTraining.BackColor = System.Drawing.Color.Transparent
        Me.lnkQBLiveTraining.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkQBLiveTraining.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkQBLiveTraining.Location = New System.Drawing.Point(3, 202)
        Me.lnkQBLiveTraining.Name = "lnkQBLiveTraining"
        Me.lnkQBLiveTraining.Size = New System.Drawing.Size(136, 14)
        Me.lnkQBLiveTraining.TabIndex = 190
        Me.lnkQBLiveTraining.TabStop = True
        Me.lnkQBLiveTraining.Text = "Live QuickBooks® Training"
        '
        'lblHeader2
        '
        Me.lblHeader2.BackColor = System.Drawing.Color.SlateGray
        Me.lblHeader2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHeader2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader2.Location = New System.Drawing.Point(0, 79)
        Me.lblHeader2.Name = "lblHeader2"
        Me.lblHeader2.Size = New System.Drawing.Size(470, 6)
        Me.lblHeader2.TabIndex = 163
        '
        'lnkIntregratedPayroll
        '
        Me.lnkIntregratedPayroll.AutoSize = True
        Me.lnkIntregratedPayroll.BackColor = System.Drawing.Color.Transparent
        Me.lnkIntregratedPayroll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkIntregratedPayroll.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkIntregratedPayroll.Location = New System.Drawing.Point(145, 202)
        Me.lnkIntregratedPayroll.Name = "lnkIntregratedPayroll"
        Me.lnkIntregratedPayroll.Size = New System.Drawing.Size(137, 14)
        Me.lnkIntregratedPayroll.TabIndex = 191
        Me.lnkIntregratedPayroll.TabStop = True
        Me.lnkIntregratedPayroll.Text = "Integrated Payroll Solutions"
        '
        'lblPwdExpired
        '
        Me.lblPwdExpired.BackColor = System.Drawing.Color.Transparent
        Me.lblPwdExpired.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPwdExpired.Location = New System.Drawing.Point(10, 113)
        Me.lblPwdExpired.Name = "lblPwdExpired"
        Me.lblPwdExpired.Size = New System.Drawing.Size(450, 72)
        Me.lblPwdExpired.TabIndex = 188
        Me.lblPwdExpired.Text = "Your password has expired.  Please enter a new password"
        Me.lblPwdExpired.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'blndPanelHeader
        '
        Me.blndPanelHeader.Controls.Add(Me.PictureBox1)
        Me.blndPanelHeader.Controls.Add(Me.lblChangePassword)
        Me.blndPanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.blndPanelHeader.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.blndPanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.blndPanelHeader.Name = "blndPanelHeader"
        Me.blndPanelHeader.Size = New System.Drawing.Size(470, 79)
        Me.blndPanelHeader.TabIndex = 164
        '
        'lblConfirmPwd
        '
        Me.lblConfirmPwd.AutoSize = True
        Me.lblConfirmPwd.BackColor = System.Drawing.Color.Transparent
        Me.lblConfirmPwd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfirmPwd.Location = New System.Drawing.Point(105, 83)
        Me.lblConfirmPwd.Name = "lblConfirmPwd"
        Me.lblConfirmPwd.Size = New System.Drawing.Size(97, 14)
        Me.lblConfirmPwd.TabIndex = 187
        Me.lblConfirmPwd.Text = "Confirm Password"
        '
        'lblNewPwd
        '
        Me.lblNewPwd.AutoSize = True
        Me.lblNewPwd.BackColor = System.Drawing.Color.Transparent
        Me.lblNewPwd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewPwd.Location = New System.Drawing.Point(105, 55)
        Me.lblNewPwd.Name = "lblNewPwd"
        Me.lblNewPwd.Size = New System.Drawing.Size(83, 14)
        Me.lblNewPwd.TabIndex = 186
        Me.lblNewPwd.Text = "New Password"
        '
        'txtConfirmPwd
        '
        Me.txtConfirmPwd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConfirmPwd.Location = New System.Drawing.Point(213, 80)
        Me.txtConfirmPwd.Name = "txtConfirmPwd"
        Me.txtConfirmPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPwd.Size = New System.Drawing.Size(152, 20)
        Me.txtConfirmPwd.TabIndex = 2
        Me.txtConfirmPwd.UseSystemPasswordChar = True
        '
        'lblCurrentPwd
        '
        Me.lblCurrentPwd.AutoSize = True
        Me.lblCurrentPwd.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentPwd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentPwd.Location = New System.Drawing.Point(105, 27)
        Me.lblCurrentPwd.Name = "lblCurrentPwd"
        Me.lblCurrentPwd.Size = New System.Drawing.Size(96, 14)
        Me.lblCurrentPwd.TabIndex = 183
        Me.lblCurrentPwd.Text = "Current Password"
        '
        'BlendPanel1
        '
        Me.BlendPanel1.Controls.Add(Me.txtCurrentPwd)
        Me.BlendPanel1.Controls.Add(Me.txtNewPwd)
        Me.BlendPanel1.Controls.Add(Me.lnkIntregratedPayroll)
        Me.BlendPanel1.Controls.Add(Me.lnkQBLiveTraining)
        Me.BlendPanel1.Controls.Add(Me.lblPwdExpired)
        Me.BlendPanel1.Controls.Add(Me.lblConfirmPwd)
        Me.BlendPanel1.Controls.Add(Me.lblNewPwd)
        Me.BlendPanel1.Controls.Add(Me.txtConfirmPwd)
        Me.BlendPanel1.Controls.Add(Me.lblCurrentPwd)
        Me.BlendPanel1.Controls.Add(Me.Label8)
        Me.BlendPanel1.Controls.Add(Me.btnSave)
        Me.BlendPanel1.Controls.Add(Me.btnCancel)
        Me.BlendPanel1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BlendPanel1.Location = New System.Drawing.Point(0, 84)
        Me.BlendPanel1.Name = "BlendPanel1"
        Me.BlendPanel1.Size = New System.Drawing.Size(470, 248)
        Me.BlendPanel1.TabIndex = 162
        '
        'txtCurrentPwd
        '
        Me.txtCurrentPwd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCurrentPwd.Location = New System.Drawing.Point(213, 24)
        Me.txtCurrentPwd.Name = "txtCurrentPwd"
        Me.txtCurrentPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCurrentPwd.Size = New System.Drawing.Size(152, 20)
        Me.txtCurrentPwd.TabIndex = 0
        Me.txtCurrentPwd.UseSystemPasswordChar = True
        '
        'txtNewPwd
        '
        Me.txtNewPwd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewPwd.Location = New System.Drawing.Point(213, 52)
        Me.txtNewPwd.Name = "txtNewPwd"
        Me.txtNewPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPwd.Size = New System.Drawing.Size(152, 20)
        Me.txtNewPwd.TabIndex = 1
        Me.txtNewPwd.UseSystemPasswordChar = True
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.SlateGray
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(0, 195)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(483, 3)
        Me.Label8.TabIndex = 180
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(299, 212)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(387, 212)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblExpiredPwd
        '
        Me.lblExpiredPwd.AutoSize = True
        Me.lblExpiredPwd.BackColor = System.Drawing.Color.Transparent
        Me.lblExpiredPwd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpiredPwd.Location = New System.Drawing.Point(132, 1)
        Me.lblExpiredPwd.Name = "lblExpiredPwd"
        Me.lblExpiredPwd.Size = New System.Drawing.Size(334, 14)
        Me.lblExpiredPwd.TabIndex = 188
        Me.lblExpiredPwd.Text = "Your password has expired.  Please enter a new password"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(206, 20)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(152, 20)
        Me.TextBox2.TabIndex = 195
        '
        'txtMemo
        '
        Me.txtMemo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMemo.Location = New System.Drawing.Point(206, 84)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMemo.Size = New System.Drawing.Size(152, 20)
        Me.txtMemo.TabIndex = 2
        Me.txtMemo.UseSystemPasswordChar = True
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(206, 52)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox1.Size = New System.Drawing.Size(152, 20)
        Me.TextBox1.TabIndex = 194
        Me.TextBox1.UseSystemPasswordChar = True
        '
        'btnDeposit
        '
        Me.btnDeposit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeposit.Location = New System.Drawing.Point(299, 172)
        Me.btnDeposit.Name = "btnDeposit"
        Me.btnDeposit.Size = New System.Drawing.Size(75, 23)
        Me.btnDeposit.TabIndex = 3
        Me.btnDeposit.Text = "Deposit"
        Me.btnDeposit.UseVisualStyleBackColor = True
        '
        'lblDeposit
        '
        Me.lblDeposit.BackColor = System.Drawing.Color.Transparent
        Me.lblDeposit.Font = New System.Drawing.Font("Arial Narrow", 16.25!, System.Drawing.FontStyle.Bold)
        Me.lblDeposit.Location = New System.Drawing.Point(270, 40)
        Me.lblDeposit.Name = "lblDeposit"
        Me.lblDeposit.Size = New System.Drawing.Size(197, 23)
        Me.lblDeposit.TabIndex = 130
        Me.lblDeposit.Text = "Change Password"
        Me.lblDeposit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmChangePwd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 331)
        Me.Controls.Add(Me.lblHeader2)
        Me.Controls.Add(Me.blndPanelHeader)
        Me.Controls.Add(Me.BlendPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmChangePwd"
        Me.Text = "Change Password"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.blndPanelHeader.ResumeLayout(False)
        Me.BlendPanel1.ResumeLayout(False)
        Me.BlendPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblChangePassword As System.Windows.Forms.Label
    Friend WithEvents lnkQBLiveTraining As System.Windows.Forms.LinkLabel
    Friend WithEvents lblHeader2 As System.Windows.Forms.Label
    Friend WithEvents lnkIntregratedPayroll As System.Windows.Forms.LinkLabel
    Friend WithEvents lblPwdExpired As System.Windows.Forms.Label
    Friend WithEvents blndPanelHeader As VbPowerPack.BlendPanel
    Friend WithEvents lblConfirmPwd As System.Windows.Forms.Label
    Friend WithEvents lblNewPwd As System.Windows.Forms.Label
    Friend WithEvents txtConfirmPwd As System.Windows.Forms.TextBox
    Friend WithEvents lblCurrentPwd As System.Windows.Forms.Label
    Friend WithEvents BlendPanel1 As VbPowerPack.BlendPanel
    Friend WithEvents txtCurrentPwd As System.Windows.Forms.TextBox
    Friend WithEvents txtNewPwd As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblExpiredPwd As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnDeposit As System.Windows.Forms.Button
    Friend WithEvents lblDeposit As System.Windows.Forms.Label
End Class
