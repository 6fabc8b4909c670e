' Releases the form's designer components on disposal and declares Shared fields, whose values
' every instance of this form sees.
Imports System.ComponentModel
Imports BRILAVAN.CommonClasses
Imports BRILAVAN.QBLayer
Imports BRILAVAN.QBWrapper

Partial Public Class frmBatchSale
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private Shared customerFieldValue As String = String.Empty
    Private Shared PrefixTRCValue As String = String.Empty
    Private Shared TRCValueSuffix As String = String.Empty
    Private Shared isCharged As Boolean = False
    Private Shared isPrint As Boolean = False

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on explicit disposal, not during finalization, and only if
        ' the designer created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths so the form's own resources are still released.
        MyBase.Dispose(disposing)
    End Sub
End Class
