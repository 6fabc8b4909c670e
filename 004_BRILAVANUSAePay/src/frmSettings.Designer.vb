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
        Me.lblKeyName = New System.Windows.Forms.Label()
        Me.lblSourceKey = New System.Windows.Forms.Label()
        Me.lblPin = New System.Windows.Forms.Label()
        Me.txtKeyName = New System.Windows.Forms.TextBox()
        Me.txtSourceKey = New System.Windows.Forms.TextBox()
        Me.txtPin = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblKeyName
        '
        Me.lblKeyName.AutoSize = True
        Me.lblKeyName.Location = New System.Drawing.Point(20, 23)
        Me.lblKeyName.Name = "lblKeyName"
        Me.lblKeyName.Text = "Key Name"
        '
        'lblSourceKey
        '
        Me.lblSourceKey.AutoSize = True
        Me.lblSourceKey.Location = New System.Drawing.Point(20, 55)
        Me.lblSourceKey.Name = "lblSourceKey"
        Me.lblSourceKey.Text = "Source Key"
        '
        'lblPin
        '
        Me.lblPin.AutoSize = True
        Me.lblPin.Location = New System.Drawing.Point(20, 87)
        Me.lblPin.Name = "lblPin"
        Me.lblPin.Text = "PIN"
        '
        'txtKeyName
        '
        Me.txtKeyName.Location = New System.Drawing.Point(110, 20)
        Me.txtKeyName.Name = "txtKeyName"
        Me.txtKeyName.Size = New System.Drawing.Size(250, 20)
        Me.txtKeyName.TabIndex = 0
        '
        'txtSourceKey
        '
        Me.txtSourceKey.Location = New System.Drawing.Point(110, 52)
        Me.txtSourceKey.Name = "txtSourceKey"
        Me.txtSourceKey.Size = New System.Drawing.Size(250, 20)
        Me.txtSourceKey.TabIndex = 1
        '
        'txtPin
        '
        Me.txtPin.Location = New System.Drawing.Point(110, 84)
        Me.txtPin.Name = "txtPin"
        Me.txtPin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPin.Size = New System.Drawing.Size(250, 20)
        Me.txtPin.TabIndex = 2
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(20, 116)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(340, 30)
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(204, 152)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(285, 152)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'frmSettings
        '
        Me.AcceptButton = Me.btnSave
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(384, 191)
        Me.Controls.Add(Me.lblKeyName)
        Me.Controls.Add(Me.lblSourceKey)
        Me.Controls.Add(Me.lblPin)
        Me.Controls.Add(Me.txtKeyName)
        Me.Controls.Add(Me.txtSourceKey)
        Me.Controls.Add(Me.txtPin)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "USAePay Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblKeyName As System.Windows.Forms.Label
    Friend WithEvents lblSourceKey As System.Windows.Forms.Label
    Friend WithEvents lblPin As System.Windows.Forms.Label
    Friend WithEvents txtKeyName As System.Windows.Forms.TextBox
    Friend WithEvents txtSourceKey As System.Windows.Forms.TextBox
    Friend WithEvents txtPin As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
