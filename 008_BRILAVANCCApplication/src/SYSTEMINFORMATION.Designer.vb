<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SYSTEMINFORMATION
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
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblLog = New System.Windows.Forms.Label()
        Me.lblProgDir = New System.Windows.Forms.Label()
        Me.txtProgDir = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvApplications = New System.Windows.Forms.ListView()
        Me.clmAssemlyName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmVersion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmExistance = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnOk = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Black
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Location = New System.Drawing.Point(440, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(20, 18)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "X"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'lblLog
        '
        Me.lblLog.BackColor = System.Drawing.Color.PowderBlue
        Me.lblLog.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLog.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblLog.Location = New System.Drawing.Point(0, 0)
        Me.lblLog.Name = "lblLog"
        Me.lblLog.Size = New System.Drawing.Size(462, 25)
        Me.lblLog.TabIndex = 5
        Me.lblLog.Text = "System Information"
        Me.lblLog.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgDir
        '
        Me.lblProgDir.AutoSize = True
        Me.lblProgDir.Location = New System.Drawing.Point(8, 50)
        Me.lblProgDir.Name = "lblProgDir"
        Me.lblProgDir.Size = New System.Drawing.Size(91, 13)
        Me.lblProgDir.TabIndex = 7
        Me.lblProgDir.Text = "Program Directory"
        '
        'txtProgDir
        '
        Me.txtProgDir.Location = New System.Drawing.Point(105, 46)
        Me.txtProgDir.Name = "txtProgDir"
        Me.txtProgDir.ReadOnly = True
        Me.txtProgDir.Size = New System.Drawing.Size(350, 20)
        Me.txtProgDir.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 90)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Applications"
        '
        'lvApplications
        '
        Me.lvApplications.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmAssemlyName, Me.clmVersion, Me.clmExistance})
        Me.lvApplications.GridLines = True
        Me.lvApplications.Location = New System.Drawing.Point(8, 113)
        Me.lvApplications.Name = "lvApplications"
        Me.lvApplications.Size = New System.Drawing.Size(447, 109)
        Me.lvApplications.TabIndex = 3
        Me.lvApplications.UseCompatibleStateImageBehavior = False
        Me.lvApplications.View = System.Windows.Forms.View.Details
        '
        'clmAssemlyName
        '
        Me.clmAssemlyName.Text = "Assembly Name"
        Me.clmAssemlyName.Width = 194
        '
        'clmVersion
        '
        Me.clmVersion.Text = "Version"
        Me.clmVersion.Width = 116
        '
        'clmExistance
        '
        Me.clmExistance.Text = "Exists"
        Me.clmExistance.Width = 112
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(368, 228)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(73, 23)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'SYSTEMINFORMATION
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lvApplications)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtProgDir)
        Me.Controls.Add(Me.lblProgDir)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblLog)
        Me.Name = "SYSTEMINFORMATION"
        Me.Size = New System.Drawing.Size(462, 257)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblLog As System.Windows.Forms.Label
    Friend WithEvents lblProgDir As System.Windows.Forms.Label
    Friend WithEvents txtProgDir As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lvApplications As System.Windows.Forms.ListView
    Friend WithEvents clmAssemlyName As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmVersion As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents clmExistance As System.Windows.Forms.ColumnHeader
End Class
