' Collects the current password, a new one and its confirmation, and on save writes them onto the
' payment component given to the constructor, which the caller keeps a reference to. Cancelling,
' after a yes/no prompt, sets a shared flag in ValidationProcess and returns a Cancel dialog
' result. Two link labels open an external page.
Imports BRILAVAN.CommonClasses


Public Class frmChangePwd
    Private Sub lnkIntregratedPayroll_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkIntregratedPayroll.LinkClicked
        ValidationProcess.ExeculteURL("http://www.vendor.example")
    End Sub


    Private Sub lnkQBLiveTraining_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQBLiveTraining.LinkClicked
        ValidationProcess.ExeculteURL("http://www.vendor.example")
    End Sub

    Private _paymentComponent As PaymentComponent
    Private _ipayment As IPayment
    Private _daysrotaion As Integer
    Private _dayspassword As Integer

    Private _paymentFactory As New PaymentFactory
    Const CANCEL_CONFIRMATION As String = "Are you sure you want to cancel this process?"
    Public Sub New(ByVal paymentComponent As PaymentComponent, ByVal msg As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Reset on every construction so a cancel from an earlier instance of this form does not
        ' carry over.
        ValidationProcess.isCancelChangePWD = False
        ' Add any initialization after the InitializeComponent() call.
        _paymentComponent = paymentComponent
        lblPwdExpired.Text = msg
    End Sub


    Private Sub lblPwdExpired_Click(sender As System.Object, e As System.EventArgs) Handles lblPwdExpired.Click

    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Try
            ' Checked in order: the current password must match PasswordID, then new and
            ' confirmation must match each other; either failure shows a message and keeps the
            ' form open.
            If txtCurrentPwd.Text = _paymentComponent.PasswordID Then
                If txtNewPwd.Text = txtConfirmPwd.Text Then
                    _paymentComponent.CurrentPassword = txtCurrentPwd.Text
                    _paymentComponent.NewPassword = txtNewPwd.Text
                    ' The cancel flag stays False on this path, so it marks a save.
                    Me.Close()
                Else
                    MsgBox("Mismatch the confirm password.")
                End If
            Else
                MsgBox("This current password does not exist.")
            End If

        Catch ex As Exception
            ' Errors are only logged; no message is shown and the form stays open.
            ApplicationLog.WriteToLog(Enumerations.LogType.Information, ex.Message & ex.StackTrace)
        End Try
    End Sub


    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Dim result As DialogResult = MessageBox.Show(CANCEL_CONFIRMATION, "Northwind Merchant Edition SP", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result = Windows.Forms.DialogResult.Yes Then
            ValidationProcess.isCancelChangePWD = True
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If

    End Sub

End Class
