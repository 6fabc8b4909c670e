' Holds the shared state of the registration form: two service client objects, fixed subscription
' identifiers, application and ProgID strings, and pairs of menu captions and tags. Every field is
' Shared, so all instances of the form within one process see the same values. The Dispose
' override releases the form's component container before handing off to the base form's cleanup.
Imports QBFC7Lib
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports BRILAVAN.QBWrapper.LocalServices
Imports System.Management
Imports BRILAVAN.CommonClasses


Partial Public Class Registration_Process
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private Shared serviceObj As New BrilaVan_Service.Service
    ''' <summary>
    ''' Both service objects are created by the Shared field initializers when the class is first
    ''' used, before any form instance exists, and are then reused by every instance.
    ''' </summary>
    Private Shared onlineServiceobj As New fisoftonlineservice.Service

    ''' <summary>
    ''' These three brace-wrapped GUID strings are kept as fixed literal values, separate from the
    ''' display text below.
    ''' </summary>
    Private Shared UI_EXTENSION_SUBSCRIPTION_ID As String = "{a41394d0-1509-4947-a7c8-1c1e27370664}"
    Private Shared DATA_SUBSCRIPTION_ID As String = "{88c07456-ba96-4596-ad07-94b840d3f8bd}"
    Private Shared UI_SUBSCRIPTION_ID As String = "{7cd78256-2262-40e5-b854-07c547fbc346}"
    Private Shared APP_NAME As String = "BrilaVan Merchant Edition SP"
    Private Shared PROG_ID As String = "BRILAVANWrapper.Wrapper"
    Private Shared MENU_ITEM_TEXT As String = "BrilaVan Merchat Edition"

    ''' <summary>
    ''' Each submenu entry is a pair: the _TEXT string is a caption and the _TAG string is a
    ''' separate key. They differ for some entries, for example "Payment Gateway Settings" and
    ''' "GatewaySettings", so code comparing tags must not use the caption.
    ''' </summary>
    Private Shared SUB_MENU_ITEM_SETTINGS_TEXT As String = "Payment Gateway Settings"
    Private Shared SUB_MENU_ITEM_SETTINGS_TAG As String = "GatewaySettings"

    Private Shared SUB_MENU_ITEM_BATCH_SALE_TEXT As String = "Batch Sale"
    Private Shared SUB_MENU_ITEM_BATCH_SALE_TAG As String = "Batch Sale"

    Private Shared SUB_MENU_ITEM_RECONCILE_TEXT As String = "Reconcile Payments"
    Private Shared SUB_MENU_ITEM_RECONCILE_TAG As String = "Reconciliation"

    Private Shared SUB_MENU_ITEM_PAYMENT_GATEWAY_LOGIN_TEXT As String = "Payment Gateway Login"
    Private Shared SUB_MENU_ITEM_PAYMENT_GATEWAY_LOGIN_TAG As String = "Payment Gateway Login"

    Private Shared SUB_MENU_ITEM_PAYMENT_REFUND_TEXT As String = "Refund/Void"
    Private Shared SUB_MENU_ITEM_PAYMENT_REFUND_TAG As String = "Refund"

    Private Shared SUB_MENU_ITEM_PAYMENT_UPGRADE_TEXT As String = "Upgrade"
    Private Shared SUB_MENU_ITEM_PAYMENT_UPGRADE_TAG As String = "Upgrade"

    Private Shared SUB_MENU_ITEM_PAYMENT_ABOUT_TEXT As String = "About Merchant Edition"
    Private Shared SUB_MENU_ITEM_PAYMENT_ABOUT_TAG As String = "About Merchant Edition"

    Private Shared SUB_MENU_ITEM_EMAIL_SETTINGS_TAG As String = "E-Mail Settings"
    Private Shared SUB_MENU_ITEM_EMAIL_SETTINGS_TEXT As String = "E-Mail Server Settings"

    Private Shared SUB_MENU_ITEM_DOWNLOAD_EMAIL_INVOICES_TAG As String = "Download Email Invoices"
    Private Shared SUB_MENU_ITEM_DOWNLOAD_EMAIL_INVOICES_TEXT As String = "Download Payments"

    Private Shared SUB_MENU_ITEM_BULK_EMAIL_INVOICES_TAG As String = "BulkEmailInvoice"
    Private Shared SUB_MENU_ITEM_BULK_EMAIL_INVOICES_TEXT As String = "E-Mail Invoice"

    Private Shared SUB_MENU_ITEM_USER_CONFIG_TAG As String = "User Configuration"
    Private Shared SUB_MENU_ITEM_USER_CONFIG_TEXT As String = "User Configuration"
    Private Shared SUB_MENU_ITEM_ME_PORTAL_TEXT As String = "BrilaVan Merchant Edition Portal"
    Private Shared SUB_MENU_ITEM_ME_PORTAL_TAG As String = "BrilaVan Merchant Edition Portal"

    ''' <summary>
    ''' Both flags start False and, being Shared, keep whatever value is set until the process ends,
    ''' even if the form is closed and reopened.
    ''' </summary>
    Private Shared isFailed As Boolean = False
    Private Shared isUpdateClicked As Boolean = False

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose still runs if disposing the components
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, so other managed objects
            ' are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
