' Keeps shared refund field values and a charge flag, and releases the form's designer components
' when it is disposed.
Partial Public Class frmRefund
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private Shared customerFieldValue As String = String.Empty
    Private Shared PrefixTRCValue As String = String.Empty
    Private Shared TRCValueSuffix As String = String.Empty
    Private Shared isCharged As Boolean = False

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on explicit disposal, not during finalization, and only
        ' when the container exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
