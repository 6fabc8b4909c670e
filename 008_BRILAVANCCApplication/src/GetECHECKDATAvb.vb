' Puts a check number read from an MSComm serial control into the check-number box, and lets the
' user clear the check fields or show and hide a transaction-types help panel. Mouse-enter on the
' label shows the panel, and either close link hides it.
Imports VB = Microsoft.VisualBasic
Imports BRILAVAN.CommonClasses

Public Class GetECHECKDATAvb


    Private Sub AxMSComm1_OnComm(sender As Object, e As EventArgs) Handles AxMSComm1.OnComm
        Try
            Dim USB_String As String = String.Empty

            ' Only event code 2, the MSComm receive event, is handled; other events change
            ' nothing.
            Select Case AxMSComm1.CommEvent

                Case 2
                    USB_String = AxMSComm1.Input.ToString
                    If USB_String Is String.Empty Then
                        Exit Sub
                    End If

                    ' Reads that contain a question mark are dropped, and the box keeps its old
                    ' value.
                    If (USB_String.Contains("?")) Then
                        Exit Sub
                    End If
                    USB_String = USB_String.Replace("U", "")
                    ' Every U is removed, then text from the first T on is cut, so "U1042T"
                    ' becomes "1042T" and then "1042".
                    txtCheckNo.Text = If(USB_String.Contains("T"), USB_String.Substring(0, USB_String.IndexOf("T")), USB_String)
            End Select

        Catch objException As Exception
            ' Failures are logged with message and stack trace and are not rethrown.
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, objException.Message & objException.StackTrace)
        End Try

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        txtCheckNo.Text = String.Empty
        txtLicenseNo.Text = String.Empty
        txtAccountNo.Text = String.Empty
        txtBankRouteNo.Text = String.Empty
        txtLicenseState.Text = String.Empty
        txtSocialSecurityNo.Text = String.Empty
        ' Focus goes back to the bank routing field after the reset.
        txtBankRouteNo.Focus()
    End Sub

    Private Sub Label5_MouseEnter(sender As Object, e As EventArgs) Handles Label5.MouseEnter
        pnlTransactionTypesHelp.Visible = True
        Me.pnlTransactionTypesHelp.Focus()
    End Sub

    Private Sub Label5_MouseLeave(sender As Object, e As EventArgs) Handles Label5.MouseLeave
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        pnlTransactionTypesHelp.Visible = False
    End Sub

    Private Sub lnkCloseHelpTop_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCloseHelpTop.LinkClicked
        pnlTransactionTypesHelp.Visible = False
    End Sub
End Class
