<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.BlendPanel1 = New VbPowerPack.BlendPanel()
        Me.BlendPanel3 = New VbPowerPack.BlendPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.BlendPanel4 = New VbPowerPack.BlendPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Msktxtphone = New System.Windows.Forms.MaskedTextBox()
        Me.txtaddress = New System.Windows.Forms.TextBox()
        Me.txtcity = New System.Windows.Forms.TextBox()
        Me.txtstreet = New System.Windows.Forms.TextBox()
        Me.txtpostal = New System.Windows.Forms.TextBox()
        Me.txtstate = New System.Windows.Forms.TextBox()
        Me.lblPostalCode = New System.Windows.Forms.Label()
        Me.lblState = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.lblStreet = New System.Windows.Forms.Label()
        Me.lbladd = New System.Windows.Forms.Label()
        Me.cmbIndustrytype = New System.Windows.Forms.ComboBox()
        Me.txtmerchantname = New System.Windows.Forms.TextBox()
        Me.lblIndustryType = New System.Windows.Forms.Label()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.lblMerchantName = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtippf = New System.Windows.Forms.TextBox()
        Me.txtpassword = New System.Windows.Forms.TextBox()
        Me.txtusername = New System.Windows.Forms.TextBox()
        Me.lblIppfSocketID = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.BlendPanel5 = New VbPowerPack.BlendPanel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmbServiceProvider = New System.Windows.Forms.ComboBox()
        Me.lblOriginatorid = New System.Windows.Forms.Label()
        Me.lblServiceProvider = New System.Windows.Forms.Label()
        Me.txtOriginatorId = New System.Windows.Forms.TextBox()
        Me.txtDevId = New System.Windows.Forms.TextBox()
        Me.lblDevid = New System.Windows.Forms.Label()
        Me.txtMerchantid = New System.Windows.Forms.TextBox()
        Me.lblMerchantid = New System.Windows.Forms.Label()
        Me.txtvendorid = New System.Windows.Forms.TextBox()
        Me.cmbsocketType = New System.Windows.Forms.ComboBox()
        Me.txtserialno = New System.Windows.Forms.TextBox()
        Me.lblClientNumber = New System.Windows.Forms.Label()
        Me.lblSerialNumber = New System.Windows.Forms.Label()
        Me.lblSocketType = New System.Windows.Forms.Label()
        Me.lblStoreNumber = New System.Windows.Forms.Label()
        Me.txtstore = New System.Windows.Forms.TextBox()
        Me.lblSocketNumber = New System.Windows.Forms.Label()
        Me.txtsocketNumber = New System.Windows.Forms.TextBox()
        Me.lblIndustryCode = New System.Windows.Forms.Label()
        Me.txtsic = New System.Windows.Forms.TextBox()
        Me.lnkIntregratedPayroll = New System.Windows.Forms.LinkLabel()
        Me.lnkQBLiveTraining = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.BlendPanel2 = New VbPowerPack.BlendPanel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lbluserlogin = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.BlendPanel1.SuspendLayout()
        Me.BlendPanel3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.BlendPanel4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.BlendPanel5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.BlendPanel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BlendPanel1
        '
        Me.BlendPanel1.Controls.Add(Me.BlendPanel3)
        Me.BlendPanel1.Controls.Add(Me.lnkIntregratedPayroll)
        Me.BlendPanel1.Controls.Add(Me.lnkQBLiveTraining)
        Me.BlendPanel1.Controls.Add(Me.Label5)
        Me.BlendPanel1.Controls.Add(Me.btnCancel)
        Me.BlendPanel1.Controls.Add(Me.btnSave)
        Me.BlendPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BlendPanel1.Location = New System.Drawing.Point(0, 85)
        Me.BlendPanel1.Name = "BlendPanel1"
        Me.BlendPanel1.Size = New System.Drawing.Size(488, 307)
        Me.BlendPanel1.TabIndex = 200
        '
        'BlendPanel3
        '
        Me.BlendPanel3.Controls.Add(Me.TabControl1)
        Me.BlendPanel3.Location = New System.Drawing.Point(2, 0)
        Me.BlendPanel3.Name = "BlendPanel3"
        Me.BlendPanel3.Size = New System.Drawing.Size(488, 244)
        Me.BlendPanel3.TabIndex = 196
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(1, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(487, 244)
        Me.TabControl1.TabIndex = 203
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.BlendPanel4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(479, 218)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "User Data"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'BlendPanel4
        '
        Me.BlendPanel4.Controls.Add(Me.GroupBox2)
        Me.BlendPanel4.Controls.Add(Me.GroupBox1)
        Me.BlendPanel4.Location = New System.Drawing.Point(0, 0)
        Me.BlendPanel4.Name = "BlendPanel4"
        Me.BlendPanel4.Size = New System.Drawing.Size(479, 218)
        Me.BlendPanel4.TabIndex = 202
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.Msktxtphone)
        Me.GroupBox2.Controls.Add(Me.txtaddress)
        Me.GroupBox2.Controls.Add(Me.txtcity)
        Me.GroupBox2.Controls.Add(Me.txtstreet)
        Me.GroupBox2.Controls.Add(Me.txtpostal)
        Me.GroupBox2.Controls.Add(Me.txtstate)
        Me.GroupBox2.Controls.Add(Me.lblPostalCode)
        Me.GroupBox2.Controls.Add(Me.lblState)
        Me.GroupBox2.Controls.Add(Me.lblCity)
        Me.GroupBox2.Controls.Add(Me.lblStreet)
        Me.GroupBox2.Controls.Add(Me.lbladd)
        Me.GroupBox2.Controls.Add(Me.cmbIndustrytype)
        Me.GroupBox2.Controls.Add(Me.txtmerchantname)
        Me.GroupBox2.Controls.Add(Me.lblIndustryType)
        Me.GroupBox2.Controls.Add(Me.lblPhone)
        Me.GroupBox2.Controls.Add(Me.lblMerchantName)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 83)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(456, 130)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Merchant Info"
        '
        'Msktxtphone
        '
        Me.Msktxtphone.Location = New System.Drawing.Point(319, 18)
        Me.Msktxtphone.Mask = "000 0000000"
        Me.Msktxtphone.Name = "Msktxtphone"
        Me.Msktxtphone.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.Msktxtphone.Size = New System.Drawing.Size(123, 20)
        Me.Msktxtphone.TabIndex = 205
        '
        'txtaddress
        '
        Me.txtaddress.Location = New System.Drawing.Point(319, 44)
        Me.txtaddress.Name = "txtaddress"
        Me.txtaddress.Size = New System.Drawing.Size(123, 20)
        Me.txtaddress.TabIndex = 12
        '
        'txtcity
        '
        Me.txtcity.Location = New System.Drawing.Point(319, 71)
        Me.txtcity.Name = "txtcity"
        Me.txtcity.Size = New System.Drawing.Size(123, 20)
        Me.txtcity.TabIndex = 14
        '
        'txtstreet
        '
        Me.txtstreet.Location = New System.Drawing.Point(104, 71)
        Me.txtstreet.Name = "txtstreet"
        Me.txtstreet.Size = New System.Drawing.Size(125, 20)
        Me.txtstreet.TabIndex = 13
        '
        'txtpostal
        '
        Me.txtpostal.Location = New System.Drawing.Point(319, 97)
        Me.txtpostal.Name = "txtpostal"
        Me.txtpostal.Size = New System.Drawing.Size(124, 20)
        Me.txtpostal.TabIndex = 17
        '
        'txtstate
        '
        Me.txtstate.Location = New System.Drawing.Point(104, 97)
        Me.txtstate.Name = "txtstate"
        Me.txtstate.Size = New System.Drawing.Size(125, 20)
        Me.txtstate.TabIndex = 15
        '
        'lblPostalCode
        '
        Me.lblPostalCode.AutoSize = True
        Me.lblPostalCode.Location = New System.Drawing.Point(249, 100)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Size = New System.Drawing.Size(64, 13)
        Me.lblPostalCode.TabIndex = 204
        Me.lblPostalCode.Text = "Postal Code"
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Location = New System.Drawing.Point(12, 100)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(32, 13)
        Me.lblState.TabIndex = 203
        Me.lblState.Text = "State"
        '
        'lblCity
        '
        Me.lblCity.AutoSize = True
        Me.lblCity.Location = New System.Drawing.Point(249, 74)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(24, 13)
        Me.lblCity.TabIndex = 202
        Me.lblCity.Text = "City"
        '
        'lblStreet
        '
        Me.lblStreet.AutoSize = True
        Me.lblStreet.Location = New System.Drawing.Point(12, 74)
        Me.lblStreet.Name = "lblStreet"
        Me.lblStreet.Size = New System.Drawing.Size(35, 13)
        Me.lblStreet.TabIndex = 201
        Me.lblStreet.Text = "Street"
        '
        'lbladd
        '
        Me.lbladd.AutoSize = True
        Me.lbladd.Location = New System.Drawing.Point(249, 47)
        Me.lbladd.Name = "lbladd"
        Me.lbladd.Size = New System.Drawing.Size(45, 13)
        Me.lbladd.TabIndex = 200
        Me.lbladd.Text = "Address"
        '
        'cmbIndustrytype
        '
        Me.cmbIndustrytype.FormattingEnabled = True
        Me.cmbIndustrytype.Location = New System.Drawing.Point(104, 44)
        Me.cmbIndustrytype.Name = "cmbIndustrytype"
        Me.cmbIndustrytype.Size = New System.Drawing.Size(125, 21)
        Me.cmbIndustrytype.TabIndex = 11
        '
        'txtmerchantname
        '
        Me.txtmerchantname.Location = New System.Drawing.Point(104, 18)
        Me.txtmerchantname.Name = "txtmerchantname"
        Me.txtmerchantname.Size = New System.Drawing.Size(125, 20)
        Me.txtmerchantname.TabIndex = 9
        '
        'lblIndustryType
        '
        Me.lblIndustryType.AutoSize = True
        Me.lblIndustryType.Location = New System.Drawing.Point(12, 47)
        Me.lblIndustryType.Name = "lblIndustryType"
        Me.lblIndustryType.Size = New System.Drawing.Size(68, 13)
        Me.lblIndustryType.TabIndex = 8
        Me.lblIndustryType.Text = "IndustryType"
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(249, 21)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(38, 13)
        Me.lblPhone.TabIndex = 7
        Me.lblPhone.Text = "Phone"
        '
        'lblMerchantName
        '
        Me.lblMerchantName.AutoSize = True
        Me.lblMerchantName.Location = New System.Drawing.Point(12, 21)
        Me.lblMerchantName.Name = "lblMerchantName"
        Me.lblMerchantName.Size = New System.Drawing.Size(83, 13)
        Me.lblMerchantName.TabIndex = 6
        Me.lblMerchantName.Text = "Merchant Name"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtippf)
        Me.GroupBox1.Controls.Add(Me.txtpassword)
        Me.GroupBox1.Controls.Add(Me.txtusername)
        Me.GroupBox1.Controls.Add(Me.lblIppfSocketID)
        Me.GroupBox1.Controls.Add(Me.lblPassword)
        Me.GroupBox1.Controls.Add(Me.lblUserName)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(456, 71)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "User Info"
        '
        'txtippf
        '
        Me.txtippf.Location = New System.Drawing.Point(101, 43)
        Me.txtippf.Name = "txtippf"
        Me.txtippf.Size = New System.Drawing.Size(125, 20)
        Me.txtippf.TabIndex = 2
        '
        'txtpassword
        '
        Me.txtpassword.Location = New System.Drawing.Point(319, 17)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpassword.Size = New System.Drawing.Size(123, 20)
        Me.txtpassword.TabIndex = 1
        '
        'txtusername
        '
        Me.txtusername.Location = New System.Drawing.Point(101, 17)
        Me.txtusername.Name = "txtusername"
        Me.txtusername.Size = New System.Drawing.Size(125, 20)
        Me.txtusername.TabIndex = 0
        '
        'lblIppfSocketID
        '
        Me.lblIppfSocketID.AutoSize = True
        Me.lblIppfSocketID.BackColor = System.Drawing.Color.Transparent
        Me.lblIppfSocketID.Location = New System.Drawing.Point(12, 46)
        Me.lblIppfSocketID.Name = "lblIppfSocketID"
        Me.lblIppfSocketID.Size = New System.Drawing.Size(70, 13)
        Me.lblIppfSocketID.TabIndex = 210
        Me.lblIppfSocketID.Text = "Ippf Socketid"
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblPassword.Location = New System.Drawing.Point(249, 20)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblPassword.TabIndex = 209
        Me.lblPassword.Text = "Password"
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblUserName.Location = New System.Drawing.Point(12, 20)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(60, 13)
        Me.lblUserName.TabIndex = 208
        Me.lblUserName.Text = "User Name"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.BlendPanel5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(479, 218)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Additional Data"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'BlendPanel5
        '
        Me.BlendPanel5.Controls.Add(Me.GroupBox3)
        Me.BlendPanel5.Location = New System.Drawing.Point(0, 0)
        Me.BlendPanel5.Name = "BlendPanel5"
        Me.BlendPanel5.Size = New System.Drawing.Size(479, 219)
        Me.BlendPanel5.TabIndex = 202
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.cmbServiceProvider)
        Me.GroupBox3.Controls.Add(Me.lblOriginatorid)
        Me.GroupBox3.Controls.Add(Me.lblServiceProvider)
        Me.GroupBox3.Controls.Add(Me.txtOriginatorId)
        Me.GroupBox3.Controls.Add(Me.txtDevId)
        Me.GroupBox3.Controls.Add(Me.lblDevid)
        Me.GroupBox3.Controls.Add(Me.txtMerchantid)
        Me.GroupBox3.Controls.Add(Me.lblMerchantid)
        Me.GroupBox3.Controls.Add(Me.txtvendorid)
        Me.GroupBox3.Controls.Add(Me.cmbsocketType)
        Me.GroupBox3.Controls.Add(Me.txtserialno)
        Me.GroupBox3.Controls.Add(Me.lblClientNumber)
        Me.GroupBox3.Controls.Add(Me.lblSerialNumber)
        Me.GroupBox3.Controls.Add(Me.lblSocketType)
        Me.GroupBox3.Controls.Add(Me.lblStoreNumber)
        Me.GroupBox3.Controls.Add(Me.txtstore)
        Me.GroupBox3.Controls.Add(Me.lblSocketNumber)
        Me.GroupBox3.Controls.Add(Me.txtsocketNumber)
        Me.GroupBox3.Controls.Add(Me.lblIndustryCode)
        Me.GroupBox3.Controls.Add(Me.txtsic)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(456, 170)
        Me.GroupBox3.TabIndex = 208
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Socket Info"
        '
        'cmbServiceProvider
        '
        Me.cmbServiceProvider.FormattingEnabled = True
        Me.cmbServiceProvider.Items.AddRange(New Object() {"First Data", "Chase"})
        Me.cmbServiceProvider.Location = New System.Drawing.Point(94, 134)
        Me.cmbServiceProvider.Name = "cmbServiceProvider"
        Me.cmbServiceProvider.Size = New System.Drawing.Size(118, 21)
        Me.cmbServiceProvider.TabIndex = 212
        '
        'lblOriginatorid
        '
        Me.lblOriginatorid.AutoSize = True
        Me.lblOriginatorid.Location = New System.Drawing.Point(223, 140)
        Me.lblOriginatorid.Name = "lblOriginatorid"
        Me.lblOriginatorid.Size = New System.Drawing.Size(66, 13)
        Me.lblOriginatorid.TabIndex = 211
        Me.lblOriginatorid.Text = "Originator ID"
        '
        'lblServiceProvider
        '
        Me.lblServiceProvider.AutoSize = True
        Me.lblServiceProvider.Location = New System.Drawing.Point(5, 140)
        Me.lblServiceProvider.Name = "lblServiceProvider"
        Me.lblServiceProvider.Size = New System.Drawing.Size(85, 13)
        Me.lblServiceProvider.TabIndex = 202
        Me.lblServiceProvider.Text = "Service Provider"
        '
        'txtOriginatorId
        '
        Me.txtOriginatorId.Location = New System.Drawing.Point(322, 137)
        Me.txtOriginatorId.Name = "txtOriginatorId"
        Me.txtOriginatorId.Size = New System.Drawing.Size(118, 20)
        Me.txtOriginatorId.TabIndex = 203
        '
        'txtDevId
        '
        Me.txtDevId.Location = New System.Drawing.Point(94, 108)
        Me.txtDevId.Name = "txtDevId"
        Me.txtDevId.Size = New System.Drawing.Size(118, 20)
        Me.txtDevId.TabIndex = 209
        '
        'lblDevid
        '
        Me.lblDevid.AutoSize = True
        Me.lblDevid.Location = New System.Drawing.Point(6, 110)
        Me.lblDevid.Name = "lblDevid"
        Me.lblDevid.Size = New System.Drawing.Size(41, 13)
        Me.lblDevid.TabIndex = 202
        Me.lblDevid.Text = "Dev ID"
        '
        'txtMerchantid
        '
        Me.txtMerchantid.Location = New System.Drawing.Point(322, 110)
        Me.txtMerchantid.Name = "txtMerchantid"
        Me.txtMerchantid.Size = New System.Drawing.Size(118, 20)
        Me.txtMerchantid.TabIndex = 208
        '
        'lblMerchantid
        '
        Me.lblMerchantid.AutoSize = True
        Me.lblMerchantid.Location = New System.Drawing.Point(223, 113)
        Me.lblMerchantid.Name = "lblMerchantid"
        Me.lblMerchantid.Size = New System.Drawing.Size(66, 13)
        Me.lblMerchantid.TabIndex = 207
        Me.lblMerchantid.Text = "Merchant ID"
        '
        'txtvendorid
        '
        Me.txtvendorid.Location = New System.Drawing.Point(322, 81)
        Me.txtvendorid.Name = "txtvendorid"
        Me.txtvendorid.Size = New System.Drawing.Size(118, 20)
        Me.txtvendorid.TabIndex = 24
        '
        'cmbsocketType
        '
        Me.cmbsocketType.FormattingEnabled = True
        Me.cmbsocketType.Location = New System.Drawing.Point(322, 51)
        Me.cmbsocketType.Name = "cmbsocketType"
        Me.cmbsocketType.Size = New System.Drawing.Size(118, 21)
        Me.cmbsocketType.TabIndex = 19
        '
        'txtserialno
        '
        Me.txtserialno.Location = New System.Drawing.Point(94, 81)
        Me.txtserialno.Name = "txtserialno"
        Me.txtserialno.Size = New System.Drawing.Size(118, 20)
        Me.txtserialno.TabIndex = 23
        '
        'lblClientNumber
        '
        Me.lblClientNumber.AutoSize = True
        Me.lblClientNumber.Location = New System.Drawing.Point(223, 84)
        Me.lblClientNumber.Name = "lblClientNumber"
        Me.lblClientNumber.Size = New System.Drawing.Size(73, 13)
        Me.lblClientNumber.TabIndex = 206
        Me.lblClientNumber.Text = "Client Number"
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.AutoSize = True
        Me.lblSerialNumber.Location = New System.Drawing.Point(5, 84)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.Size = New System.Drawing.Size(73, 13)
        Me.lblSerialNumber.TabIndex = 204
        Me.lblSerialNumber.Text = "Serial Number"
        '
        'lblSocketType
        '
        Me.lblSocketType.AutoSize = True
        Me.lblSocketType.Location = New System.Drawing.Point(223, 54)
        Me.lblSocketType.Name = "lblSocketType"
        Me.lblSocketType.Size = New System.Drawing.Size(68, 13)
        Me.lblSocketType.TabIndex = 201
        Me.lblSocketType.Text = "Socket Type"
        '
        'lblStoreNumber
        '
        Me.lblStoreNumber.AutoSize = True
        Me.lblStoreNumber.Location = New System.Drawing.Point(5, 26)
        Me.lblStoreNumber.Name = "lblStoreNumber"
        Me.lblStoreNumber.Size = New System.Drawing.Size(72, 13)
        Me.lblStoreNumber.TabIndex = 1
        Me.lblStoreNumber.Text = "Store Number"
        '
        'txtstore
        '
        Me.txtstore.Location = New System.Drawing.Point(96, 23)
        Me.txtstore.Name = "txtstore"
        Me.txtstore.Size = New System.Drawing.Size(116, 20)
        Me.txtstore.TabIndex = 5
        '
        'lblSocketNumber
        '
        Me.lblSocketNumber.AutoSize = True
        Me.lblSocketNumber.Location = New System.Drawing.Point(223, 26)
        Me.lblSocketNumber.Name = "lblSocketNumber"
        Me.lblSocketNumber.Size = New System.Drawing.Size(81, 13)
        Me.lblSocketNumber.TabIndex = 2
        Me.lblSocketNumber.Text = "Socket Number"
        '
        'txtsocketNumber
        '
        Me.txtsocketNumber.Location = New System.Drawing.Point(322, 23)
        Me.txtsocketNumber.Name = "txtsocketNumber"
        Me.txtsocketNumber.Size = New System.Drawing.Size(118, 20)
        Me.txtsocketNumber.TabIndex = 6
        '
        'lblIndustryCode
        '
        Me.lblIndustryCode.AutoSize = True
        Me.lblIndustryCode.Location = New System.Drawing.Point(5, 54)
        Me.lblIndustryCode.Name = "lblIndustryCode"
        Me.lblIndustryCode.Size = New System.Drawing.Size(72, 13)
        Me.lblIndustryCode.TabIndex = 3
        Me.lblIndustryCode.Text = "Industry Code"
        '
        'txtsic
        '
        Me.txtsic.Location = New System.Drawing.Point(94, 51)
        Me.txtsic.Name = "txtsic"
        Me.txtsic.Size = New System.Drawing.Size(118, 20)
        Me.txtsic.TabIndex = 7
        '
        'lnkIntregratedPayroll
        '
        Me.lnkIntregratedPayroll.AutoSize = True
        Me.lnkIntregratedPayroll.BackColor = System.Drawing.Color.Transparent
        Me.lnkIntregratedPayroll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkIntregratedPayroll.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkIntregratedPayroll.Location = New System.Drawing.Point(156, 269)
        Me.lnkIntregratedPayroll.Name = "lnkIntregratedPayroll"
        Me.lnkIntregratedPayroll.Size = New System.Drawing.Size(137, 14)
        Me.lnkIntregratedPayroll.TabIndex = 33
        Me.lnkIntregratedPayroll.TabStop = True
        Me.lnkIntregratedPayroll.Text = "Integrated Payroll Solutions"
        '
        'lnkQBLiveTraining
        '
        Me.lnkQBLiveTraining.AutoSize = True
        Me.lnkQBLiveTraining.BackColor = System.Drawing.Color.Transparent
        Me.lnkQBLiveTraining.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkQBLiveTraining.LinkColor = System.Drawing.SystemColors.ActiveCaption
        Me.lnkQBLiveTraining.Location = New System.Drawing.Point(14, 269)
        Me.lnkQBLiveTraining.Name = "lnkQBLiveTraining"
        Me.lnkQBLiveTraining.Size = New System.Drawing.Size(136, 14)
        Me.lnkQBLiveTraining.TabIndex = 32
        Me.lnkQBLiveTraining.TabStop = True
        Me.lnkQBLiveTraining.Text = "Live QuickBooks® Training"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.SlateGray
        Me.Label5.Location = New System.Drawing.Point(0, 247)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(490, 6)
        Me.Label5.TabIndex = 195
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(398, 264)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 31
        Me.btnCancel.Text = "C&lose"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(308, 264)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 30
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'BlendPanel2
        '
        Me.BlendPanel2.Controls.Add(Me.PictureBox2)
        Me.BlendPanel2.Controls.Add(Me.lbluserlogin)
        Me.BlendPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.BlendPanel2.Location = New System.Drawing.Point(0, 0)
        Me.BlendPanel2.Name = "BlendPanel2"
        Me.BlendPanel2.Size = New System.Drawing.Size(488, 79)
        Me.BlendPanel2.TabIndex = 199
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.ErrorImage = Nothing
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(116, 79)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 154
        Me.PictureBox2.TabStop = False
        '
        'lbluserlogin
        '
        Me.lbluserlogin.BackColor = System.Drawing.Color.Transparent
        Me.lbluserlogin.Font = New System.Drawing.Font("Arial Narrow", 16.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbluserlogin.Location = New System.Drawing.Point(330, 39)
        Me.lbluserlogin.Name = "lbluserlogin"
        Me.lbluserlogin.Size = New System.Drawing.Size(143, 27)
        Me.lbluserlogin.TabIndex = 130
        Me.lbluserlogin.Text = "Login Settings"
        Me.lbluserlogin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.SlateGray
        Me.Label1.Location = New System.Drawing.Point(0, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(490, 10)
        Me.Label1.TabIndex = 201
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(356, 159)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(124, 20)
        Me.TextBox1.TabIndex = 207
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(595, 165)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 209
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(488, 391)
        Me.Controls.Add(Me.BlendPanel1)
        Me.Controls.Add(Me.BlendPanel2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSettings"
        Me.Text = "Login Details"
        Me.BlendPanel1.ResumeLayout(False)
        Me.BlendPanel1.PerformLayout()
        Me.BlendPanel3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.BlendPanel4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.BlendPanel5.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.BlendPanel2.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BlendPanel1 As VbPowerPack.BlendPanel
    Friend WithEvents lnkIntregratedPayroll As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkQBLiveTraining As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents BlendPanel2 As VbPowerPack.BlendPanel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lbluserlogin As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents BlendPanel3 As VbPowerPack.BlendPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents BlendPanel4 As VbPowerPack.BlendPanel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtaddress As System.Windows.Forms.TextBox
    Friend WithEvents txtcity As System.Windows.Forms.TextBox
    Friend WithEvents txtstreet As System.Windows.Forms.TextBox
    Friend WithEvents txtpostal As System.Windows.Forms.TextBox
    Friend WithEvents txtstate As System.Windows.Forms.TextBox
    Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents lblStreet As System.Windows.Forms.Label
    Friend WithEvents lbladd As System.Windows.Forms.Label
    Friend WithEvents cmbIndustrytype As System.Windows.Forms.ComboBox
    Friend WithEvents txtmerchantname As System.Windows.Forms.TextBox
    Friend WithEvents lblIndustryType As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents lblMerchantName As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtippf As System.Windows.Forms.TextBox
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents txtusername As System.Windows.Forms.TextBox
    Friend WithEvents lblIppfSocketID As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents BlendPanel5 As VbPowerPack.BlendPanel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtvendorid As System.Windows.Forms.TextBox
    Friend WithEvents cmbsocketType As System.Windows.Forms.ComboBox
    Friend WithEvents txtserialno As System.Windows.Forms.TextBox
    Friend WithEvents lblClientNumber As System.Windows.Forms.Label
    Friend WithEvents lblSerialNumber As System.Windows.Forms.Label
    Friend WithEvents lblSocketType As System.Windows.Forms.Label
    Friend WithEvents lblStoreNumber As System.Windows.Forms.Label
    Friend WithEvents txtstore As System.Windows.Forms.TextBox
    Friend WithEvents lblSocketNumber As System.Windows.Forms.Label
    Friend WithEvents txtsocketNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblIndustryCode As System.Windows.Forms.Label
    Friend WithEvents txtsic As System.Windows.Forms.TextBox
    Friend WithEvents txtMerchantid As System.Windows.Forms.TextBox
    Friend WithEvents lblMerchantid As System.Windows.Forms.Label
    Friend WithEvents lblDevid As System.Windows.Forms.Label
    Friend WithEvents lblOriginatorid As System.Windows.Forms.Label
    Friend WithEvents lblServiceProvider As System.Windows.Forms.Label
    Friend WithEvents txtOriginatorId As System.Windows.Forms.TextBox
    Friend WithEvents txtDevId As System.Windows.Forms.TextBox
    Friend WithEvents cmbServiceProvider As System.Windows.Forms.ComboBox
    Friend WithEvents Msktxtphone As System.Windows.Forms.MaskedTextBox

End Class
