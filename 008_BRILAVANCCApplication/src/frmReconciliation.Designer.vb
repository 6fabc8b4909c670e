<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReconciliation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReconciliation))
        Me.BlendPanel1 = New VbPowerPack.BlendPanel()
        Me.gbRecordsRange = New System.Windows.Forms.GroupBox()
        Me.txtEndIndex = New System.Windows.Forms.TextBox()
        Me.txtStartIndex = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.gbBrowse = New System.Windows.Forms.GroupBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtFilePath = New System.Windows.Forms.TextBox()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.pbSearchTransactions = New System.Windows.Forms.ProgressBar()
        Me.lblSearchStatus = New System.Windows.Forms.Label()
        Me.lnkIntregratedPayroll = New System.Windows.Forms.LinkLabel()
        Me.lnkQBLiveTraining = New System.Windows.Forms.LinkLabel()
        Me.gbDownloadOption = New System.Windows.Forms.GroupBox()
        Me.rbManual = New System.Windows.Forms.RadioButton()
        Me.rbAutomatic = New System.Windows.Forms.RadioButton()
        Me.gbSelectKeyName = New System.Windows.Forms.GroupBox()
        Me.txtSourceKey = New System.Windows.Forms.TextBox()
        Me.lblKeyName = New System.Windows.Forms.Label()
        Me.gbDateRange = New System.Windows.Forms.GroupBox()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.dtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnDeposit = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tabCtrlResults = New System.Windows.Forms.TabControl()
        Me.tabPageResults = New System.Windows.Forms.TabPage()
        Me.lvResult = New System.Windows.Forms.ListView()
        Me.BlendPanel2 = New VbPowerPack.BlendPanel()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.tabPagePending = New System.Windows.Forms.TabPage()
        Me.lvPending = New System.Windows.Forms.ListView()
        Me.BlendPanel3 = New VbPowerPack.BlendPanel()
        Me.tabPageUnmatched = New System.Windows.Forms.TabPage()
        Me.lvUnmatched = New System.Windows.Forms.ListView()
        Me.BlendPanel4 = New VbPowerPack.BlendPanel()
        Me.lblHeader2 = New System.Windows.Forms.Label()
        Me.blndPanelHeader = New VbPowerPack.BlendPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblReconciliation = New System.Windows.Forms.Label()
        Me.BlendPanel1.SuspendLayout()
        Me.gbRecordsRange.SuspendLayout()
        Me.gbBrowse.SuspendLayout()
        Me.gbDownloadOption.SuspendLayout()
        Me.gbSelectKeyName.SuspendLayout()
        Me.gbDateRange.SuspendLayout()
        Me.tabCtrlResults.SuspendLayout()
        Me.tabPageResults.SuspendLayout()
        Me.BlendPanel2.SuspendLayout()
        Me.tabPagePending.SuspendLayout()
        Me.tabPageUnmatched.SuspendLayout()
        Me.blndPanelHeader.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BlendPanel1
        '
        Me.BlendPanel1.Blend = New VbPowerPack.BlendFill(CType(3, VbPowerPack.BlendStyle), System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.BlendPanel1.Controls.Add(Me.gbRecordsRange)
        Me.BlendPanel1.Controls.Add(Me.btnClear)
        Me.BlendPanel1.Controls.Add(Me.btnSearch)
        Me.BlendPanel1.Controls.Add(Me.gbBrowse)
        Me.BlendPanel1.Controls.Add(Me.pbSearchTransactions)
        Me.BlendPanel1.Controls.Add(Me.lblSearchStatus)
        Me.BlendPanel1.Controls.Add(Me.lnkIntregratedPayroll)
        Me.BlendPanel1.Controls.Add(Me.lnkQBLiveTraining)
        Me.BlendPanel1.Controls.Add(Me.gbDownloadOption)
        Me.BlendPanel1.Controls.Add(Me.gbSelectKeyName)
        Me.BlendPanel1.Controls.Add(Me.gbDateRange)
        Me.BlendPanel1.Controls.Add(Me.btnDeposit)
        Me.BlendPanel1.Controls.Add(Me.btnCancel)
        Me.BlendPanel1.Controls.Add(Me.Label8)
        Me.BlendPanel1.Controls.Add(Me.tabCtrlResults)
        Me.BlendPanel1.Location = New System.Drawing.Point(0, 85)
        Me.BlendPanel1.Name = "BlendPanel1"
        Me.BlendPanel1.Size = New System.Drawing.Size(735, 446)
        Me.BlendPanel1.TabIndex = 161
        '
        'gbRecordsRange
        '
        Me.gbRecordsRange.BackColor = System.Drawing.Color.Transparent
        Me.gbRecordsRange.Controls.Add(Me.txtEndIndex)
        Me.gbRecordsRange.Controls.Add(Me.txtStartIndex)
        Me.gbRecordsRange.Controls.Add(Me.Label3)
        Me.gbRecordsRange.Controls.Add(Me.Label2)
        Me.gbRecordsRange.Location = New System.Drawing.Point(288, 69)
        Me.gbRecordsRange.Name = "gbRecordsRange"
        Me.gbRecordsRange.Size = New System.Drawing.Size(198, 60)
        Me.gbRecordsRange.TabIndex = 212
        Me.gbRecordsRange.TabStop = False
        Me.gbRecordsRange.Text = "Records Index Range"
        '
        'txtEndIndex
        '
        Me.txtEndIndex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndIndex.Location = New System.Drawing.Point(128, 27)
        Me.txtEndIndex.MaxLength = 6
        Me.txtEndIndex.Name = "txtEndIndex"
        Me.txtEndIndex.Size = New System.Drawing.Size(64, 20)
        Me.txtEndIndex.TabIndex = 7
        Me.txtEndIndex.Text = "500"
        '
        'txtStartIndex
        '
        Me.txtStartIndex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartIndex.Location = New System.Drawing.Point(31, 27)
        Me.txtStartIndex.MaxLength = 6
        Me.txtStartIndex.Name = "txtStartIndex"
        Me.txtStartIndex.Size = New System.Drawing.Size(64, 20)
        Me.txtStartIndex.TabIndex = 6
        Me.txtStartIndex.Text = "0"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(101, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 19)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "End"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 18)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Start"
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(620, 135)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 9
        Me.btnClear.Text = "&Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(527, 135)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnSearch.TabIndex = 8
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'gbBrowse
        '
        Me.gbBrowse.BackColor = System.Drawing.Color.Transparent
        Me.gbBrowse.Controls.Add(Me.btnBrowse)
        Me.gbBrowse.Controls.Add(Me.txtFilePath)
        Me.gbBrowse.Controls.Add(Me.lblFile)
        Me.gbBrowse.Location = New System.Drawing.Point(198, 9)
        Me.gbBrowse.Name = "gbBrowse"
        Me.gbBrowse.Size = New System.Drawing.Size(525, 54)
        Me.gbBrowse.TabIndex = 209
        Me.gbBrowse.TabStop = False
        Me.gbBrowse.Text = "Browe file path"
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(478, 18)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(32, 20)
        Me.btnBrowse.TabIndex = 3
        Me.btnBrowse.Text = "..."
        '
        'txtFilePath
        '
        Me.txtFilePath.Location = New System.Drawing.Point(154, 18)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.Size = New System.Drawing.Size(320, 20)
        Me.txtFilePath.TabIndex = 2
        '
        'lblFile
        '
        Me.lblFile.BackColor = System.Drawing.Color.Transparent
        Me.lblFile.Location = New System.Drawing.Point(7, 22)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(137, 16)
        Me.lblFile.TabIndex = 198
        Me.lblFile.Text = "Settled Transactions File"
        '
        'pbSearchTransactions
        '
        Me.pbSearchTransactions.Location = New System.Drawing.Point(334, 414)
        Me.pbSearchTransactions.Name = "pbSearchTransactions"
        Me.pbSearchTransactions.Size = New System.Drawing.Size(172, 15)
        Me.pbSearchTransactions.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbSearchTransactions.TabIndex = 208
        Me.pbSearchTransactions.Visible = False
        '
        'lblSearchStatus
        '
        Me.lblSearchStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblSearchStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchStatus.ForeColor = System.Drawing.Color.Green
        Me.lblSearchStatus.Location = New System.Drawing.Point(17, 138)
        Me.lblSearchStatus.Name = "lblSearchStatus"
        Me.lblSearchStatus.Size = New System.Drawing.Size(504, 14)
        Me.lblSearchStatus.TabIndex = 207
        Me.lblSearchStatus.Text = "Searching and Loading transactions..."
        Me.lblSearchStatus.Visible = False
        '
        'lnkIntregratedPayroll
        '
        Me.lnkIntregratedPayroll.AutoSize = True
        Me.lnkIntregratedPayroll.BackColor = System.Drawing.Color.Transparent
        Me.lnkIntregratedPayroll.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkIntregratedPayroll.LinkColor = System.Drawing.SystemColors.Highlight
        Me.lnkIntregratedPayroll.Location = New System.Drawing.Point(154, 403)
        Me.lnkIntregratedPayroll.Name = "lnkIntregratedPayroll"
        Me.lnkIntregratedPayroll.Size = New System.Drawing.Size(137, 14)
        Me.lnkIntregratedPayroll.TabIndex = 205
        Me.lnkIntregratedPayroll.TabStop = True
        Me.lnkIntregratedPayroll.Text = "Integrated Payroll Solutions"
        '
        'lnkQBLiveTraining
        '
        Me.lnkQBLiveTraining.AutoSize = True
        Me.lnkQBLiveTraining.BackColor = System.Drawing.Color.Transparent
        Me.lnkQBLiveTraining.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnkQBLiveTraining.LinkColor = System.Drawing.SystemColors.Highlight
        Me.lnkQBLiveTraining.Location = New System.Drawing.Point(12, 403)
        Me.lnkQBLiveTraining.Name = "lnkQBLiveTraining"
        Me.lnkQBLiveTraining.Size = New System.Drawing.Size(136, 14)
        Me.lnkQBLiveTraining.TabIndex = 204
        Me.lnkQBLiveTraining.TabStop = True
        Me.lnkQBLiveTraining.Text = "Live QuickBooks® Training"
        '
        'gbDownloadOption
        '
        Me.gbDownloadOption.BackColor = System.Drawing.Color.Transparent
        Me.gbDownloadOption.Controls.Add(Me.rbManual)
        Me.gbDownloadOption.Controls.Add(Me.rbAutomatic)
        Me.gbDownloadOption.Location = New System.Drawing.Point(20, 9)
        Me.gbDownloadOption.Name = "gbDownloadOption"
        Me.gbDownloadOption.Size = New System.Drawing.Size(172, 54)
        Me.gbDownloadOption.TabIndex = 192
        Me.gbDownloadOption.TabStop = False
        Me.gbDownloadOption.Text = "Download Option"
        '
        'rbManual
        '
        Me.rbManual.AutoSize = True
        Me.rbManual.Location = New System.Drawing.Point(105, 21)
        Me.rbManual.Name = "rbManual"
        Me.rbManual.Size = New System.Drawing.Size(60, 17)
        Me.rbManual.TabIndex = 1
        Me.rbManual.Text = "Manual"
        Me.rbManual.UseVisualStyleBackColor = True
        '
        'rbAutomatic
        '
        Me.rbAutomatic.AutoSize = True
        Me.rbAutomatic.Checked = True
        Me.rbAutomatic.Location = New System.Drawing.Point(24, 21)
        Me.rbAutomatic.Name = "rbAutomatic"
        Me.rbAutomatic.Size = New System.Drawing.Size(72, 17)
        Me.rbAutomatic.TabIndex = 0
        Me.rbAutomatic.TabStop = True
        Me.rbAutomatic.Text = "Automatic"
        Me.rbAutomatic.UseVisualStyleBackColor = True
        '
        'gbSelectKeyName
        '
        Me.gbSelectKeyName.BackColor = System.Drawing.Color.Transparent
        Me.gbSelectKeyName.Controls.Add(Me.txtSourceKey)
        Me.gbSelectKeyName.Controls.Add(Me.lblKeyName)
        Me.gbSelectKeyName.Location = New System.Drawing.Point(492, 69)
        Me.gbSelectKeyName.Name = "gbSelectKeyName"
        Me.gbSelectKeyName.Size = New System.Drawing.Size(231, 60)
        Me.gbSelectKeyName.TabIndex = 186
        Me.gbSelectKeyName.TabStop = False
        Me.gbSelectKeyName.Text = "Selected Key Name"
        '
        'txtSourceKey
        '
        Me.txtSourceKey.Location = New System.Drawing.Point(70, 25)
        Me.txtSourceKey.Name = "txtSourceKey"
        Me.txtSourceKey.ReadOnly = True
        Me.txtSourceKey.Size = New System.Drawing.Size(155, 20)
        Me.txtSourceKey.TabIndex = 194
        '
        'lblKeyName
        '
        Me.lblKeyName.Location = New System.Drawing.Point(14, 26)
        Me.lblKeyName.Name = "lblKeyName"
        Me.lblKeyName.Size = New System.Drawing.Size(69, 23)
        Me.lblKeyName.TabIndex = 2
        Me.lblKeyName.Text = "Key Name"
        '
        'gbDateRange
        '
        Me.gbDateRange.BackColor = System.Drawing.Color.Transparent
        Me.gbDateRange.Controls.Add(Me.lblFromDate)
        Me.gbDateRange.Controls.Add(Me.dtpFromDate)
        Me.gbDateRange.Controls.Add(Me.dtpToDate)
        Me.gbDateRange.Controls.Add(Me.Label1)
        Me.gbDateRange.Location = New System.Drawing.Point(20, 69)
        Me.gbDateRange.Name = "gbDateRange"
        Me.gbDateRange.Size = New System.Drawing.Size(262, 60)
        Me.gbDateRange.TabIndex = 185
        Me.gbDateRange.TabStop = False
        Me.gbDateRange.Text = "Date Range"
        '
        'lblFromDate
        '
        Me.lblFromDate.Location = New System.Drawing.Point(6, 27)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(32, 23)
        Me.lblFromDate.TabIndex = 2
        Me.lblFromDate.Text = "From"
        '
        'dtpFromDate
        '
        Me.dtpFromDate.CustomFormat = ""
        Me.dtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFromDate.Location = New System.Drawing.Point(42, 25)
        Me.dtpFromDate.Name = "dtpFromDate"
        Me.dtpFromDate.Size = New System.Drawing.Size(96, 20)
        Me.dtpFromDate.TabIndex = 4
        '
        'dtpToDate
        '
        Me.dtpToDate.CustomFormat = ""
        Me.dtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpToDate.Location = New System.Drawing.Point(160, 25)
        Me.dtpToDate.Name = "dtpToDate"
        Me.dtpToDate.Size = New System.Drawing.Size(96, 20)
        Me.dtpToDate.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(140, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 23)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "To"
        '
        'btnDeposit
        '
        Me.btnDeposit.Enabled = False
        Me.btnDeposit.Location = New System.Drawing.Point(527, 410)
        Me.btnDeposit.Name = "btnDeposit"
        Me.btnDeposit.Size = New System.Drawing.Size(75, 23)
        Me.btnDeposit.TabIndex = 11
        Me.btnDeposit.Text = "&Deposit"
        Me.btnDeposit.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(620, 410)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "C&lose"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.SlateGray
        Me.Label8.Location = New System.Drawing.Point(0, 394)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(735, 3)
        Me.Label8.TabIndex = 181
        '
        'tabCtrlResults
        '
        Me.tabCtrlResults.Controls.Add(Me.tabPageResults)
        Me.tabCtrlResults.Controls.Add(Me.tabPagePending)
        Me.tabCtrlResults.Controls.Add(Me.tabPageUnmatched)
        Me.tabCtrlResults.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabCtrlResults.Location = New System.Drawing.Point(11, 164)
        Me.tabCtrlResults.Name = "tabCtrlResults"
        Me.tabCtrlResults.SelectedIndex = 0
        Me.tabCtrlResults.Size = New System.Drawing.Size(712, 218)
        Me.tabCtrlResults.TabIndex = 10
        '
        'tabPageResults
        '
        Me.tabPageResults.Controls.Add(Me.lvResult)
        Me.tabPageResults.Controls.Add(Me.BlendPanel2)
        Me.tabPageResults.Location = New System.Drawing.Point(4, 23)
        Me.tabPageResults.Name = "tabPageResults"
        Me.tabPageResults.Size = New System.Drawing.Size(704, 191)
        Me.tabPageResults.TabIndex = 0
        Me.tabPageResults.Text = "Settled"
        Me.tabPageResults.UseVisualStyleBackColor = True
        '
        'lvResult
        '
        Me.lvResult.CheckBoxes = True
        Me.lvResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvResult.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvResult.ForeColor = System.Drawing.Color.Green
        Me.lvResult.FullRowSelect = True
        Me.lvResult.GridLines = True
        Me.lvResult.Location = New System.Drawing.Point(0, 23)
        Me.lvResult.Name = "lvResult"
        Me.lvResult.Size = New System.Drawing.Size(704, 168)
        Me.lvResult.TabIndex = 196
        Me.lvResult.UseCompatibleStateImageBehavior = False
        Me.lvResult.View = System.Windows.Forms.View.Details
        '
        'BlendPanel2
        '
        Me.BlendPanel2.Blend = New VbPowerPack.BlendFill(CType(1, VbPowerPack.BlendStyle), System.Drawing.SystemColors.InactiveCaption, System.Drawing.SystemColors.InactiveBorder)
        Me.BlendPanel2.Controls.Add(Me.chkSelectAll)
        Me.BlendPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.BlendPanel2.Location = New System.Drawing.Point(0, 0)
        Me.BlendPanel2.Name = "BlendPanel2"
        Me.BlendPanel2.Size = New System.Drawing.Size(704, 23)
        Me.BlendPanel2.TabIndex = 195
        '
        'chkSelectAll
        '
        Me.chkSelectAll.BackColor = System.Drawing.Color.Transparent
        Me.chkSelectAll.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSelectAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkSelectAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelectAll.Location = New System.Drawing.Point(0, 0)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(78, 23)
        Me.chkSelectAll.TabIndex = 9
        Me.chkSelectAll.Text = "Select all "
        Me.chkSelectAll.UseVisualStyleBackColor = False
        '
        'tabPagePending
        '
        Me.tabPagePending.Controls.Add(Me.lvPending)
        Me.tabPagePending.Controls.Add(Me.BlendPanel3)
        Me.tabPagePending.Location = New System.Drawing.Point(4, 23)
        Me.tabPagePending.Name = "tabPagePending"
        Me.tabPagePending.Size = New System.Drawing.Size(704, 191)
        Me.tabPagePending.TabIndex = 1
        Me.tabPagePending.Text = "Pending in QB"
        Me.tabPagePending.UseVisualStyleBackColor = True
        Me.tabPagePending.Visible = False
        '
        'lvPending
        '
        Me.lvPending.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvPending.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvPending.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lvPending.FullRowSelect = True
        Me.lvPending.GridLines = True
        Me.lvPending.Location = New System.Drawing.Point(0, 23)
        Me.lvPending.Name = "lvPending"
        Me.lvPending.Size = New System.Drawing.Size(704, 168)
        Me.lvPending.TabIndex = 197
        Me.lvPending.UseCompatibleStateImageBehavior = False
        Me.lvPending.View = System.Windows.Forms.View.Details
        '
        'BlendPanel3
        '
        Me.BlendPanel3.Blend = New VbPowerPack.BlendFill(CType(1, VbPowerPack.BlendStyle), System.Drawing.SystemColors.InactiveCaption, System.Drawing.SystemColors.InactiveBorder)
        Me.BlendPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.BlendPanel3.Location = New System.Drawing.Point(0, 0)
        Me.BlendPanel3.Name = "BlendPanel3"
        Me.BlendPanel3.Size = New System.Drawing.Size(704, 23)
        Me.BlendPanel3.TabIndex = 196
        '
        'tabPageUnmatched
        '
        Me.tabPageUnmatched.Controls.Add(Me.lvUnmatched)
        Me.tabPageUnmatched.Controls.Add(Me.BlendPanel4)
        Me.tabPageUnmatched.Location = New System.Drawing.Point(4, 23)
        Me.tabPageUnmatched.Name = "tabPageUnmatched"
        Me.tabPageUnmatched.Size = New System.Drawing.Size(704, 191)
        Me.tabPageUnmatched.TabIndex = 2
        Me.tabPageUnmatched.Text = "Unmatched in Gateway"
        Me.tabPageUnmatched.UseVisualStyleBackColor = True
        Me.tabPageUnmatched.Visible = False
        '
        'lvUnmatched
        '
        Me.lvUnmatched.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvUnmatched.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvUnmatched.ForeColor = System.Drawing.Color.Brown
        Me.lvUnmatched.FullRowSelect = True
        Me.lvUnmatched.GridLines = True
        Me.lvUnmatched.Location = New System.Drawing.Point(0, 23)
        Me.lvUnmatched.Name = "lvUnmatched"
        Me.lvUnmatched.Size = New System.Drawing.Size(704, 168)
        Me.lvUnmatched.TabIndex = 198
        Me.lvUnmatched.UseCompatibleStateImageBehavior = False
        Me.lvUnmatched.View = System.Windows.Forms.View.Details
        '
        'BlendPanel4
        '
        Me.BlendPanel4.Blend = New VbPowerPack.BlendFill(CType(1, VbPowerPack.BlendStyle), System.Drawing.SystemColors.InactiveCaption, System.Drawing.SystemColors.InactiveBorder)
        Me.BlendPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.BlendPanel4.Location = New System.Drawing.Point(0, 0)
        Me.BlendPanel4.Name = "BlendPanel4"
        Me.BlendPanel4.Size = New System.Drawing.Size(704, 23)
        Me.BlendPanel4.TabIndex = 197
        '
        'lblHeader2
        '
        Me.lblHeader2.BackColor = System.Drawing.Color.SlateGray
        Me.lblHeader2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHeader2.Location = New System.Drawing.Point(0, 79)
        Me.lblHeader2.Name = "lblHeader2"
        Me.lblHeader2.Size = New System.Drawing.Size(735, 6)
        Me.lblHeader2.TabIndex = 164
        '
        'blndPanelHeader
        '
        Me.blndPanelHeader.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Horizontal, System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.blndPanelHeader.Controls.Add(Me.PictureBox1)
        Me.blndPanelHeader.Controls.Add(Me.lblReconciliation)
        Me.blndPanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.blndPanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.blndPanelHeader.Name = "blndPanelHeader"
        Me.blndPanelHeader.Size = New System.Drawing.Size(735, 79)
        Me.blndPanelHeader.TabIndex = 165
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
        'lblReconciliation
        '
        Me.lblReconciliation.BackColor = System.Drawing.Color.Transparent
        Me.lblReconciliation.Font = New System.Drawing.Font("Arial Narrow", 16.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReconciliation.Location = New System.Drawing.Point(522, 35)
        Me.lblReconciliation.Name = "lblReconciliation"
        Me.lblReconciliation.Size = New System.Drawing.Size(197, 23)
        Me.lblReconciliation.TabIndex = 130
        Me.lblReconciliation.Text = "Reconciliation"
        Me.lblReconciliation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmReconciliation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(735, 531)
        Me.Controls.Add(Me.lblHeader2)
        Me.Controls.Add(Me.blndPanelHeader)
        Me.Controls.Add(Me.BlendPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmReconciliation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reconciliation"
        Me.TopMost = True
        Me.BlendPanel1.ResumeLayout(False)
        Me.BlendPanel1.PerformLayout()
        Me.gbRecordsRange.ResumeLayout(False)
        Me.gbRecordsRange.PerformLayout()
        Me.gbBrowse.ResumeLayout(False)
        Me.gbBrowse.PerformLayout()
        Me.gbDownloadOption.ResumeLayout(False)
        Me.gbDownloadOption.PerformLayout()
        Me.gbSelectKeyName.ResumeLayout(False)
        Me.gbSelectKeyName.PerformLayout()
        Me.gbDateRange.ResumeLayout(False)
        Me.tabCtrlResults.ResumeLayout(False)
        Me.tabPageResults.ResumeLayout(False)
        Me.BlendPanel2.ResumeLayout(False)
        Me.tabPagePending.ResumeLayout(False)
        Me.tabPageUnmatched.ResumeLayout(False)
        Me.blndPanelHeader.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BlendPanel1 As VbPowerPack.BlendPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnDeposit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents gbDateRange As System.Windows.Forms.GroupBox
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents dtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gbSelectKeyName As System.Windows.Forms.GroupBox
    Friend WithEvents lblKeyName As System.Windows.Forms.Label
    Friend WithEvents tabCtrlResults As System.Windows.Forms.TabControl
    Friend WithEvents tabPageResults As System.Windows.Forms.TabPage
    Friend WithEvents tabPagePending As System.Windows.Forms.TabPage
    Friend WithEvents tabPageUnmatched As System.Windows.Forms.TabPage
    Friend WithEvents gbDownloadOption As System.Windows.Forms.GroupBox
    Friend WithEvents rbManual As System.Windows.Forms.RadioButton
    Friend WithEvents rbAutomatic As System.Windows.Forms.RadioButton
    Friend WithEvents lblHeader2 As System.Windows.Forms.Label
    Friend WithEvents blndPanelHeader As VbPowerPack.BlendPanel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblReconciliation As System.Windows.Forms.Label
    Friend WithEvents lvResult As System.Windows.Forms.ListView
    Friend WithEvents BlendPanel2 As VbPowerPack.BlendPanel
    Friend WithEvents lnkIntregratedPayroll As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkQBLiveTraining As System.Windows.Forms.LinkLabel
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents txtSourceKey As System.Windows.Forms.TextBox
    Friend WithEvents lblSearchStatus As System.Windows.Forms.Label
    Friend WithEvents pbSearchTransactions As System.Windows.Forms.ProgressBar
    Friend WithEvents gbBrowse As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents gbRecordsRange As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtStartIndex As System.Windows.Forms.TextBox
    Friend WithEvents txtEndIndex As System.Windows.Forms.TextBox
    Friend WithEvents lvPending As System.Windows.Forms.ListView
    Friend WithEvents BlendPanel3 As VbPowerPack.BlendPanel
    Friend WithEvents lvUnmatched As System.Windows.Forms.ListView
    Friend WithEvents BlendPanel4 As VbPowerPack.BlendPanel
End Class
