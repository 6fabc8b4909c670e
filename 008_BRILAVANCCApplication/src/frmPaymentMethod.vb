' Shows a dialog for choosing between credit card and e-check payment. OK and Cancel close it with
' the matching DialogResult, and the caller then reads PaymentMode from the combo box selection.
Imports BRILAVAN.CommonClasses.Enumerations
Imports BRILAVAN.CommonClasses.ValidationProcess

Public Class frmPaymentMethod

    Private Sub frmPaymentMethod_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If Not cmbPaymentMethod.Items.Count < 0 Then
            ' Selecting the first entry here makes PaymentMode default to credit card.
            cmbPaymentMethod.SelectedIndex = 0
        End If

        ' Keeps the dialog above other windows so the choice is not hidden.
        Me.TopMost = True
        Me.BringToFront()

    End Sub
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub lnkQBLiveTraining_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkQBLiveTraining.LinkClicked
        ExeculteURL("http://www.vendor-site.example")
    End Sub
    Private Sub lnkIntregratedPayroll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkIntregratedPayroll.LinkClicked
        ExeculteURL("http://www.vendor-site.example")
    End Sub
    Public ReadOnly Property PaymentMode As PaymentMode
        Get
            ' Index 0 gives CreditCard, and any other index, including -1 for no selection, gives
            ' ECheck.
            Return IIf(cmbPaymentMethod.SelectedIndex = 0, PaymentMode.CreditCard, PaymentMode.ECheck)
        End Get
    End Property
End Class
