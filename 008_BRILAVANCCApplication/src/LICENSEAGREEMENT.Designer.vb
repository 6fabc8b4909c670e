<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LICENSEAGREEMENT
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LICENSEAGREEMENT))
        Me.lblLog = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtAgreementContent = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblLog
        '
        Me.lblLog.BackColor = System.Drawing.Color.PowderBlue
        Me.lblLog.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLog.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblLog.Location = New System.Drawing.Point(0, 0)
        Me.lblLog.Name = "lblLog"
        Me.lblLog.Size = New System.Drawing.Size(464, 25)
        Me.lblLog.TabIndex = 2
        Me.lblLog.Text = "License Agreement"
        Me.lblLog.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Black
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(441, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(20, 18)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "X"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'txtAgreementContent
        '
        Me.txtAgreementContent.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.txtAgreementContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAgreementContent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgreementContent.Location = New System.Drawing.Point(0, 25)
        Me.txtAgreementContent.Multiline = True
        Me.txtAgreementContent.Name = "txtAgreementContent"
        Me.txtAgreementContent.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtAgreementContent.Size = New System.Drawing.Size(464, 286)
        Me.txtAgreementContent.TabIndex = 5
        Me.txtAgreementContent.Text = resources.GetString("txtAgreementContent.Text")
        '
        'LICENSEAGREEMENT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.txtAgreementContent)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblLog)
        Me.Name = "LICENSEAGREEMENT"
        Me.Size = New System.Drawing.Size(464, 311)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblLog As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents txtAgreementContent As TextBox
End Class
