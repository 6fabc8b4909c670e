<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SampleFunctions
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
        Me.btnGetInvoice = New System.Windows.Forms.Button()
        Me.btnCreateInstance = New System.Windows.Forms.Button()
        Me.btnGetSalesReceipt = New System.Windows.Forms.Button()
        Me.btnGetCreditMemo = New System.Windows.Forms.Button()
        Me.btnGetInvoiceTxn = New System.Windows.Forms.Button()
        Me.btnGetCustomer = New System.Windows.Forms.Button()
        Me.btnGetCustomerTxn = New System.Windows.Forms.Button()
        Me.btnGetinvoiceList = New System.Windows.Forms.Button()
        Me.btnGetSalesReceipts = New System.Windows.Forms.Button()
        Me.btnGetReceivePayments = New System.Windows.Forms.Button()
        Me.btnReceivepmtDateRange = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnGetInvoice
        '
        Me.btnGetInvoice.Location = New System.Drawing.Point(41, 321)
        Me.btnGetInvoice.Name = "btnGetInvoice"
        Me.btnGetInvoice.Size = New System.Drawing.Size(187, 23)
        Me.btnGetInvoice.TabIndex = 1
        Me.btnGetInvoice.Text = "Get Invoice"
        Me.btnGetInvoice.UseVisualStyleBackColor = True
        '
        'btnCreateInstance
        '
        Me.btnCreateInstance.Location = New System.Drawing.Point(41, 12)
        Me.btnCreateInstance.Name = "btnCreateInstance"
        Me.btnCreateInstance.Size = New System.Drawing.Size(187, 23)
        Me.btnCreateInstance.TabIndex = 2
        Me.btnCreateInstance.Text = "Create Instance"
        Me.btnCreateInstance.UseVisualStyleBackColor = True
        '
        'btnGetSalesReceipt
        '
        Me.btnGetSalesReceipt.Location = New System.Drawing.Point(41, 98)
        Me.btnGetSalesReceipt.Name = "btnGetSalesReceipt"
        Me.btnGetSalesReceipt.Size = New System.Drawing.Size(187, 23)
        Me.btnGetSalesReceipt.TabIndex = 3
        Me.btnGetSalesReceipt.Text = "Get Sales Receipts"
        Me.btnGetSalesReceipt.UseVisualStyleBackColor = True
        '
        'btnGetCreditMemo
        '
        Me.btnGetCreditMemo.Location = New System.Drawing.Point(41, 138)
        Me.btnGetCreditMemo.Name = "btnGetCreditMemo"
        Me.btnGetCreditMemo.Size = New System.Drawing.Size(187, 23)
        Me.btnGetCreditMemo.TabIndex = 4
        Me.btnGetCreditMemo.Text = "Get Credit Meno"
        Me.btnGetCreditMemo.UseVisualStyleBackColor = True
        '
        'btnGetInvoiceTxn
        '
        Me.btnGetInvoiceTxn.Location = New System.Drawing.Point(41, 177)
        Me.btnGetInvoiceTxn.Name = "btnGetInvoiceTxn"
        Me.btnGetInvoiceTxn.Size = New System.Drawing.Size(187, 23)
        Me.btnGetInvoiceTxn.TabIndex = 5
        Me.btnGetInvoiceTxn.Text = "Get Invoice (txnID)"
        Me.btnGetInvoiceTxn.UseVisualStyleBackColor = True
        '
        'btnGetCustomer
        '
        Me.btnGetCustomer.Location = New System.Drawing.Point(256, 12)
        Me.btnGetCustomer.Name = "btnGetCustomer"
        Me.btnGetCustomer.Size = New System.Drawing.Size(187, 23)
        Me.btnGetCustomer.TabIndex = 6
        Me.btnGetCustomer.Text = "Get Customer"
        Me.btnGetCustomer.UseVisualStyleBackColor = True
        '
        'btnGetCustomerTxn
        '
        Me.btnGetCustomerTxn.Location = New System.Drawing.Point(256, 56)
        Me.btnGetCustomerTxn.Name = "btnGetCustomerTxn"
        Me.btnGetCustomerTxn.Size = New System.Drawing.Size(187, 23)
        Me.btnGetCustomerTxn.TabIndex = 7
        Me.btnGetCustomerTxn.Text = "Get Customer (by Txn ID)"
        Me.btnGetCustomerTxn.UseVisualStyleBackColor = True
        '
        'btnGetinvoiceList
        '
        Me.btnGetinvoiceList.Location = New System.Drawing.Point(256, 98)
        Me.btnGetinvoiceList.Name = "btnGetinvoiceList"
        Me.btnGetinvoiceList.Size = New System.Drawing.Size(187, 23)
        Me.btnGetinvoiceList.TabIndex = 8
        Me.btnGetinvoiceList.Text = "Get Invoices list"
        Me.btnGetinvoiceList.UseVisualStyleBackColor = True
        '
        'btnGetSalesReceipts
        '
        Me.btnGetSalesReceipts.Location = New System.Drawing.Point(256, 138)
        Me.btnGetSalesReceipts.Name = "btnGetSalesReceipts"
        Me.btnGetSalesReceipts.Size = New System.Drawing.Size(187, 23)
        Me.btnGetSalesReceipts.TabIndex = 9
        Me.btnGetSalesReceipts.Text = "Get Open Sales Receipts"
        Me.btnGetSalesReceipts.UseVisualStyleBackColor = True
        '
        'btnGetReceivePayments
        '
        Me.btnGetReceivePayments.Location = New System.Drawing.Point(256, 177)
        Me.btnGetReceivePayments.Name = "btnGetReceivePayments"
        Me.btnGetReceivePayments.Size = New System.Drawing.Size(187, 23)
        Me.btnGetReceivePayments.TabIndex = 10
        Me.btnGetReceivePayments.Text = "Get receive Payment List"
        Me.btnGetReceivePayments.UseVisualStyleBackColor = True
        '
        'btnReceivepmtDateRange
        '
        Me.btnReceivepmtDateRange.Location = New System.Drawing.Point(470, 12)
        Me.btnReceivepmtDateRange.Name = "btnReceivepmtDateRange"
        Me.btnReceivepmtDateRange.Size = New System.Drawing.Size(187, 23)
        Me.btnReceivepmtDateRange.TabIndex = 11
        Me.btnReceivepmtDateRange.Text = "Get receive Payment List (date Range)"
        Me.btnReceivepmtDateRange.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(470, 56)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(187, 23)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Get receive Payment List (criteria)"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(470, 98)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(187, 23)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "Get receive Payment List (ref Number)"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(470, 138)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(187, 23)
        Me.Button3.TabIndex = 14
        Me.Button3.Text = "Get receive Payment List (All)"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(470, 177)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(187, 23)
        Me.Button4.TabIndex = 15
        Me.Button4.Text = "Get receive Payment List (Use All Filter)"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(470, 217)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(187, 23)
        Me.Button5.TabIndex = 16
        Me.Button5.Text = "Get receive Payment List (Un deposited)"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(256, 217)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(187, 23)
        Me.Button6.TabIndex = 17
        Me.Button6.Text = "get Receive Payment to deposit list"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(41, 217)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(187, 23)
        Me.Button7.TabIndex = 18
        Me.Button7.Text = "Get Accounts"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(41, 259)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(187, 23)
        Me.Button8.TabIndex = 19
        Me.Button8.Text = "Get Account"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(233, 345)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(237, 23)
        Me.Button9.TabIndex = 20
        Me.Button9.Text = "Create Receive Payment Transaction"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(470, 259)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(187, 23)
        Me.Button10.TabIndex = 21
        Me.Button10.Text = "Shield Card"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(470, 288)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(187, 23)
        Me.Button11.TabIndex = 22
        Me.Button11.Text = "Get Current DIR"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.LightSalmon
        Me.TextBox1.Location = New System.Drawing.Point(514, 347)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 23
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(620, 347)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(86, 23)
        Me.Button12.TabIndex = 24
        Me.Button12.Text = "Next Color"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.Location = New System.Drawing.Point(520, 331)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(30, 13)
        Me.lblColor.TabIndex = 25
        Me.lblColor.Text = "color"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(256, 268)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(63, 23)
        Me.Button13.TabIndex = 26
        Me.Button13.Text = "PayGuard"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'SampleFunctions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(742, 380)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.lblColor)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnReceivepmtDateRange)
        Me.Controls.Add(Me.btnGetReceivePayments)
        Me.Controls.Add(Me.btnGetSalesReceipts)
        Me.Controls.Add(Me.btnGetinvoiceList)
        Me.Controls.Add(Me.btnGetCustomerTxn)
        Me.Controls.Add(Me.btnGetCustomer)
        Me.Controls.Add(Me.btnGetInvoiceTxn)
        Me.Controls.Add(Me.btnGetCreditMemo)
        Me.Controls.Add(Me.btnGetSalesReceipt)
        Me.Controls.Add(Me.btnCreateInstance)
        Me.Controls.Add(Me.btnGetInvoice)
        Me.Name = "SampleFunctions"
        Me.Text = "SampleFunctions"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnGetInvoice As System.Windows.Forms.Button
    Friend WithEvents btnCreateInstance As System.Windows.Forms.Button
    Friend WithEvents btnGetSalesReceipt As System.Windows.Forms.Button
    Friend WithEvents btnGetCreditMemo As System.Windows.Forms.Button
    Friend WithEvents btnGetInvoiceTxn As System.Windows.Forms.Button
    Friend WithEvents btnGetCustomer As System.Windows.Forms.Button
    Friend WithEvents btnGetCustomerTxn As System.Windows.Forms.Button
    Friend WithEvents btnGetinvoiceList As System.Windows.Forms.Button
    Friend WithEvents btnGetSalesReceipts As System.Windows.Forms.Button
    Friend WithEvents btnGetReceivePayments As System.Windows.Forms.Button
    Friend WithEvents btnReceivepmtDateRange As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents Button13 As Button
End Class
