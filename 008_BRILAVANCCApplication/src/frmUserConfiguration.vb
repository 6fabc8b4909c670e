Imports BRILAVAN.CommonClasses

''' <summary>
''' User Configuration: the company's users and their PINs, the users every charge asks for. Names
''' and PINs are kept on the online service encrypted, as the charge forms read them back
''' (FetchallUsers: column 0 the user, column 1 the PIN).
''' </summary>
Public Class frmUserConfiguration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used only by LoadUsers, which hands it the company ID to fetch that company's users; adding
    ''' and deleting go through the payment component's online service object instead.
    ''' </summary>
    Private ReadOnly service_mgr As Servicemanager
    Private ReadOnly paymentComponent As PaymentComponent
    ''' <summary>
    ''' The same Encryption instance encrypts names and PINs before they are sent and decrypts the
    ''' names read back, so the list shows plain names.
    ''' </summary>
    Private ReadOnly encrypt As New Encryption
    Friend WithEvents lstUsers As New ListBox With {.Name = "lstUsers", .Location = New Point(12, 12), .Size = New Size(200, 160)}
    Friend WithEvents txtUserName As New TextBox With {.Name = "txtUserName", .Location = New Point(224, 28), .Size = New Size(150, 20)}
    ''' <summary>
    ''' MaxLength stops typing past four characters, but the numeric check happens only in
    ''' btnAdd_Click.
    ''' </summary>
    Friend WithEvents txtPin As New TextBox With {.Name = "txtPin", .Location = New Point(224, 72), .Size = New Size(150, 20), .UseSystemPasswordChar = True, .MaxLength = 4}
    Friend WithEvents btnAdd As New Button With {.Name = "btnAdd", .Location = New Point(224, 104), .Size = New Size(72, 24), .Text = "Add"}
    Friend WithEvents btnDelete As New Button With {.Name = "btnDelete", .Location = New Point(302, 104), .Size = New Size(72, 24), .Text = "Delete"}
    Friend WithEvents lblStatus As New Label With {.Name = "lblStatus", .Location = New Point(12, 180), .Size = New Size(362, 20)}

    Public Sub New(ByVal servicemgr As Servicemanager, ByVal paymentComponent As PaymentComponent)
        Me.service_mgr = servicemgr
        Me.paymentComponent = paymentComponent
        Me.Text = ValidationProcess.SUB_MENU_USERCONFIGURATION
        Me.ClientSize = New Size(386, 208)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.Controls.AddRange(New Control() {lstUsers, New Label With {.Location = New Point(224, 12), .AutoSize = True, .Text = "User name"}, txtUserName,
                                            New Label With {.Location = New Point(224, 56), .AutoSize = True, .Text = "PIN"}, txtPin, btnAdd, btnDelete, lblStatus})
        ' Runs after the controls are added, so the list is filled before the dialog is shown.
        LoadUsers()
    End Sub

    Private Sub LoadUsers()
        lstUsers.Items.Clear()
        Dim users As DataSet = service_mgr.FetchallUsers(paymentComponent.CompanyID)
        For Each user As DataRow In users.Tables(0).Rows
            ' Only column 0, the user name, is decrypted and listed; the PIN in column 1 is never
            ' read here.
            lstUsers.Items.Add(encrypt.decrypt(user(0).ToString()))
        Next
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' IsNumeric also accepts text such as "1.5" or "-12" within the four-character limit, so a
        ' PIN is not limited to digits only.
        If txtUserName.Text.Trim() = String.Empty OrElse txtPin.Text.Length = 0 OrElse Not IsNumeric(txtPin.Text) Then
            lblStatus.Text = "Enter a user name and a numeric PIN."
        ElseIf paymentComponent.onlineserviceobject.Adduser(paymentComponent.CompanyID, paymentComponent.Databasename, encrypt.encrypt(txtUserName.Text.Trim()), encrypt.encrypt(txtPin.Text)) Then
            lblStatus.Text = "User " & txtUserName.Text.Trim() & " added."
            txtUserName.Clear()
            txtPin.Clear()
            LoadUsers()
        Else
            ' Any False from Adduser is reported as a duplicate user.
            lblStatus.Text = "User " & txtUserName.Text.Trim() & " exists already."
        End If
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If lstUsers.SelectedItem Is Nothing Then
            lblStatus.Text = "Select a user to delete."
        ElseIf paymentComponent.onlineserviceobject.Deleteuser(encrypt.encrypt(lstUsers.SelectedItem.ToString())) Then
            lblStatus.Text = "User " & lstUsers.SelectedItem.ToString() & " deleted."
            ' Reloading clears the list, so the deleted name disappears and no item stays
            ' selected.
            LoadUsers()
        End If
    End Sub
End Class
