<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QBOPENINVOICES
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
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lvQBOpenInvoices = New System.Windows.Forms.ListView()
        Me.clmQBTxnId2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmQBInvoiceNo2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmTotalAmount2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmCustomerName2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmTxnDate2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.PowderBlue
        Me.lblHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(513, 26)
        Me.lblHeader.TabIndex = 3
        Me.lblHeader.Text = " QuickBooks Open Invoices"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Black
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.Location = New System.Drawing.Point(481, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(20, 18)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "X"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lvQBOpenInvoices
        '
        Me.lvQBOpenInvoices.BackColor = System.Drawing.Color.White
        Me.lvQBOpenInvoices.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvQBOpenInvoices.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmQBTxnId2, Me.clmQBInvoiceNo2, Me.clmTotalAmount2, Me.clmCustomerName2, Me.clmTxnDate2})
        Me.lvQBOpenInvoices.Dock = System.Windows.Forms.DockStyle.Top
        Me.lvQBOpenInvoices.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvQBOpenInvoices.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lvQBOpenInvoices.FullRowSelect = True
        Me.lvQBOpenInvoices.GridLines = True
        Me.lvQBOpenInvoices.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvQBOpenInvoices.Location = New System.Drawing.Point(0, 26)
        Me.lvQBOpenInvoices.MultiSelect = False
        Me.lvQBOpenInvoices.Name = "lvQBOpenInvoices"
        Me.lvQBOpenInvoices.Size = New System.Drawing.Size(513, 178)
        Me.lvQBOpenInvoices.TabIndex = 12
        Me.lvQBOpenInvoices.UseCompatibleStateImageBehavior = False
        Me.lvQBOpenInvoices.View = System.Windows.Forms.View.Details
        '
        'clmQBTxnId2
        '
        Me.clmQBTxnId2.Text = "QB Txn. ID"
        Me.clmQBTxnId2.Width = 100
        '
        'clmQBInvoiceNo2
        '
        Me.clmQBInvoiceNo2.Text = "QB Invoice No"
        Me.clmQBInvoiceNo2.Width = 90
        '
        'clmTotalAmount2
        '
        Me.clmTotalAmount2.Text = "Total Amount"
        Me.clmTotalAmount2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clmTotalAmount2.Width = 100
        '
        'clmCustomerName2
        '
        Me.clmCustomerName2.Text = "Customer Name"
        Me.clmCustomerName2.Width = 120
        '
        'clmTxnDate2
        '
        Me.clmTxnDate2.Text = "Txn. Date"
        Me.clmTxnDate2.Width = 100
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(345, 208)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 13
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(426, 208)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(3, 207)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(336, 31)
        Me.lblStatus.TabIndex = 15
        '
        'QBOPENINVOICES
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lvQBOpenInvoices)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblHeader)
        Me.Name = "QBOPENINVOICES"
        Me.Size = New System.Drawing.Size(513, 238)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lvQBOpenInvoices As System.Windows.Forms.ListView
    Friend WithEvents clmQBTxnId2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmQBInvoiceNo2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmTotalAmount2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmCustomerName2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmTxnDate2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
