' Shows a dialog that collects a deposit's account, date and memo, along with a total amount that
' the caller supplies. The caller sets SetTotalAmount and shows the form modally. Once the form
' returns OK, the caller reads the Get properties. Deposit closes the form with OK straight away,
' while Cancel asks for confirmation first.
Imports BRILAVAN.CommonClasses

Public Class frmDeposit
    Private Const CANCEL_CONFIRMATION As String = "Are you sure you want to cancel the deposit process?"
    Public ReadOnly Property GetAccountType() As String
        Get
            ' Returns an empty string when the list has no items or none is selected.
            If cmbAccount.Items.Count > 0 AndAlso cmbAccount.SelectedItem IsNot Nothing Then
                Return cmbAccount.SelectedItem.ToString()
            End If
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property GetDepositDate() As DateTime
        Get
            Return dtpDate.Value
        End Get
    End Property

    Public ReadOnly Property GetMemoDetails() As String
        Get
            Return txtMemo.Text
        End Get
    End Property

    ''' <summary>
    ''' CStr raises an InvalidCastException for a value it cannot convert.
    ''' </summary>
    Public WriteOnly Property SetTotalAmount() As Object
        Set(ByVal value As Object)
            lblAmountValue.Text = CStr(value)
        End Set
    End Property

    Private Sub btnDeposit_Click(sender As Object, e As EventArgs) Handles btnDeposit.Click
        ' Setting DialogResult on a modal form closes it. Nothing is checked first, so
        ' GetAccountType can still return an empty string.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Dim response = MessageBox.Show(CANCEL_CONFIRMATION, "Northwind Merchant Edition SP", _
                                   MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Question)

        ' Any answer other than Yes leaves the dialog open with its entries kept.
        If response <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' These calls run before the form is shown, and Load repeats them.
        Me.Activate()
        Me.Focus()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub lnkQBLiveTraining_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkQBLiveTraining.LinkClicked
        ' Both link handlers pass the same fixed address.
        ValidationProcess.ExeculteURL("http://www.vendor.example")
    End Sub
    Private Sub lnkIntregratedPayroll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkIntregratedPayroll.LinkClicked
        ValidationProcess.ExeculteURL("http://www.vendor.example")
    End Sub

    Private Sub frmDeposit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Activate()
        Me.Focus()
        ' TopMost keeps the dialog above other windows, including its owner, while it is open.
        Me.TopMost = True
        Me.BringToFront()
    End Sub
End Class
