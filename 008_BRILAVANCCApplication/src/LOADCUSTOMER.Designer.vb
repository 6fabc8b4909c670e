<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LOADCUSTOMER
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
        Me.blndPanelHeader = New VbPowerPack.BlendPanel()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.pbLoadcustomer = New System.Windows.Forms.ProgressBar()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.cmbFilter = New System.Windows.Forms.ComboBox()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.lblFileter = New System.Windows.Forms.Label()
        Me.blndPanelHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'blndPanelHeader
        '
        Me.blndPanelHeader.Blend = New VbPowerPack.BlendFill(CType(0, VbPowerPack.BlendStyle), System.Drawing.SystemColors.ButtonHighlight, System.Drawing.SystemColors.GradientInactiveCaption)
        Me.blndPanelHeader.Controls.Add(Me.chkAll)
        Me.blndPanelHeader.Controls.Add(Me.pbLoadcustomer)
        Me.blndPanelHeader.Controls.Add(Me.btnLoad)
        Me.blndPanelHeader.Controls.Add(Me.cmbFilter)
        Me.blndPanelHeader.Controls.Add(Me.txtValue)
        Me.blndPanelHeader.Controls.Add(Me.lblValue)
        Me.blndPanelHeader.Controls.Add(Me.lblFileter)
        Me.blndPanelHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.blndPanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.blndPanelHeader.Name = "blndPanelHeader"
        Me.blndPanelHeader.Size = New System.Drawing.Size(221, 99)
        Me.blndPanelHeader.TabIndex = 230
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.BackColor = System.Drawing.Color.Transparent
        Me.chkAll.Location = New System.Drawing.Point(163, 19)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(37, 17)
        Me.chkAll.TabIndex = 247
        Me.chkAll.Text = "All"
        Me.chkAll.UseVisualStyleBackColor = False
        '
        'pbLoadcustomer
        '
        Me.pbLoadcustomer.Location = New System.Drawing.Point(11, 77)
        Me.pbLoadcustomer.Name = "pbLoadcustomer"
        Me.pbLoadcustomer.Size = New System.Drawing.Size(127, 11)
        Me.pbLoadcustomer.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbLoadcustomer.TabIndex = 246
        Me.pbLoadcustomer.Visible = False
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(144, 69)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(68, 23)
        Me.btnLoad.TabIndex = 245
        Me.btnLoad.Text = "Load" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'cmbFilter
        '
        Me.cmbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilter.FormattingEnabled = True
        Me.cmbFilter.Items.AddRange(New Object() {"Starts with", "Contains", "Ends with"})
        Me.cmbFilter.Location = New System.Drawing.Point(54, 16)
        Me.cmbFilter.Name = "cmbFilter"
        Me.cmbFilter.Size = New System.Drawing.Size(103, 21)
        Me.cmbFilter.TabIndex = 5
        '
        'txtValue
        '
        Me.txtValue.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue.Location = New System.Drawing.Point(54, 43)
        Me.txtValue.MaxLength = 15
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(158, 20)
        Me.txtValue.TabIndex = 0
        '
        'lblValue
        '
        Me.lblValue.BackColor = System.Drawing.Color.Transparent
        Me.lblValue.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblValue.Location = New System.Drawing.Point(14, 40)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(88, 23)
        Me.lblValue.TabIndex = 231
        Me.lblValue.Text = "Value"
        Me.lblValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFileter
        '
        Me.lblFileter.BackColor = System.Drawing.Color.Transparent
        Me.lblFileter.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblFileter.Location = New System.Drawing.Point(14, 16)
        Me.lblFileter.Name = "lblFileter"
        Me.lblFileter.Size = New System.Drawing.Size(61, 23)
        Me.lblFileter.TabIndex = 244
        Me.lblFileter.Text = "Filter"
        Me.lblFileter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LOADCUSTOMER
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.blndPanelHeader)
        Me.Name = "LOADCUSTOMER"
        Me.Size = New System.Drawing.Size(221, 99)
        Me.blndPanelHeader.ResumeLayout(False)
        Me.blndPanelHeader.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents blndPanelHeader As VbPowerPack.BlendPanel
    Friend WithEvents lblFileter As Label
    Friend WithEvents cmbFilter As ComboBox
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents btnLoad As Button
    Friend WithEvents pbLoadcustomer As ProgressBar
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
End Class
