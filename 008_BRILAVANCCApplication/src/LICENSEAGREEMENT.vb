''' <summary>
''' Shows the agreement text as read-only by discarding every keystroke typed into it, and hides the
''' whole form as soon as the text box loses focus.
''' </summary>
Public Class LICENSEAGREEMENT
    Private Sub txtAgreementContent_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAgreementContent.KeyPress
        e.Handled = True
    End Sub

    Private Sub txtAgreementContent_LostFocus(sender As Object, e As EventArgs) Handles txtAgreementContent.LostFocus
        Me.Visible = False
    End Sub
End Class
