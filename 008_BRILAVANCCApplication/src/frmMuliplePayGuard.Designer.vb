<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMuliplePayGuard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMuliplePayGuard))
        Me.blndPanelHeader = New VbPowerPack.BlendPanel()
        Me.lblBorderFooter = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.lstcarddatatoken = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.blndPanelHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'blndPanelHeader
        '
        Me.blndPanelHeader.Blend = New VbPowerPack.BlendFill(VbPowerPack.BlendStyle.Horizontal, System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.blndPanelHeader.Controls.Add(Me.lblBorderFooter)
        Me.blndPanelHeader.Controls.Add(Me.btnOk)
        Me.blndPanelHeader.Controls.Add(Me.lstcarddatatoken)
        Me.blndPanelHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.blndPanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.blndPanelHeader.Name = "blndPanelHeader"
        Me.blndPanelHeader.Size = New System.Drawing.Size(260, 218)
        Me.blndPanelHeader.TabIndex = 244
        '
        'lblBorderFooter
        '
        Me.lblBorderFooter.BackColor = System.Drawing.Color.SlateGray
        Me.lblBorderFooter.Location = New System.Drawing.Point(-3, 186)
        Me.lblBorderFooter.Name = "lblBorderFooter"
        Me.lblBorderFooter.Size = New System.Drawing.Size(262, 4)
        Me.lblBorderFooter.TabIndex = 245
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(192, 193)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(56, 23)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "&Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'lstcarddatatoken
        '
        Me.lstcarddatatoken.CheckBoxes = True
        Me.lstcarddatatoken.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lstcarddatatoken.GridLines = True
        Me.lstcarddatatoken.Location = New System.Drawing.Point(3, 3)
        Me.lstcarddatatoken.Name = "lstcarddatatoken"
        Me.lstcarddatatoken.Size = New System.Drawing.Size(258, 187)
        Me.lstcarddatatoken.TabIndex = 2
        Me.lstcarddatatoken.UseCompatibleStateImageBehavior = False
        Me.lstcarddatatoken.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Select"
        Me.ColumnHeader1.Width = 51
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "PayGuard"
        Me.ColumnHeader2.Width = 195
        '
        'frmMuliplePayGuard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(260, 218)
        Me.Controls.Add(Me.blndPanelHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMuliplePayGuard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Choose PayGuard"
        Me.blndPanelHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents blndPanelHeader As VbPowerPack.BlendPanel
    Friend WithEvents lstcarddatatoken As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lblBorderFooter As System.Windows.Forms.Label
End Class
