' Declares the fields of a Windows Forms registration dialog. It has two tab pages of controls:
' one takes a licensee name, company name, email and activation code, and the other takes
' licensee, company, phone, QuickBooks version and email. Each page has its own progress bar,
' status label, two link labels and Back, Next and Cancel buttons. Further fields hold a company
' file path, a user name, a test button, a file dialog, a QBFC session manager, registry keys and
' constants.
Imports Interop.QBFC8
Imports BRILAVAN.CommonClasses
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Management

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Registration_Process
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Activation page controls. WithEvents lets handlers in other parts of this partial class
    ''' attach with Handles clauses.
    ''' </summary>
    Friend WithEvents tpOriginal As TabPage
    Friend WithEvents pbForOriginal As ProgressBar
    Friend WithEvents lnkQBLiveTraining3 As LinkLabel
    Friend WithEvents lnkIntregratedPayroll3 As LinkLabel
    Friend WithEvents lblStatusOriginal As Label
    Friend WithEvents btnOriginalBack As System.Windows.Forms.Button
    Friend WithEvents lblEmailIDOriginal As System.Windows.Forms.Label
    Friend WithEvents txtOriginalEmailID As System.Windows.Forms.TextBox
    Friend WithEvents btnCancelForOriginal As System.Windows.Forms.Button
    Friend WithEvents btnOriginalNext As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtActivationCode As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLicenseeNameOriginal As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyNameOriginal As System.Windows.Forms.TextBox
    Friend WithEvents lblLicenseeName As System.Windows.Forms.Label
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' Trial page controls mirror the activation page, but they take a phone number and QuickBooks
    ''' version instead of an activation code.
    ''' </summary>
    Friend WithEvents tpTrail As System.Windows.Forms.TabPage
    Friend WithEvents pbForTrail As ProgressBar
    Friend WithEvents lnkQBLiveTraining4 As LinkLabel
    Friend WithEvents lnkIntregratedPayroll4 As LinkLabel
    Friend WithEvents lblStatusTrail As Label
    Friend WithEvents btnTrialBack As Button
    Friend WithEvents btnCancelForTrail As Button
    Friend WithEvents btnNextTrial As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents txtEmailIDTrial As TextBox
    Friend WithEvents lblEmailID As Label
    Friend WithEvents lblPhoneNo As Label
    Friend WithEvents txtPhoneNoTrial As TextBox
    Friend WithEvents txtQBVersionTrial As TextBox
    Friend WithEvents lblQBVersion As Label
    Friend WithEvents txtLicenseeNameTrial As TextBox
    Friend WithEvents txtCompanyNameTrial As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label9 As Label
    ''' <summary>
    ''' Company file path, connection test button and file picker are declared apart from either
    ''' page's group.
    ''' </summary>
    Friend WithEvents txtQBCompanyFile As System.Windows.Forms.TextBox
    Friend WithEvents lblQBCompanyFile As System.Windows.Forms.Label
    Friend WithEvents btnTestConnection As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtUserName As TextBox
    Friend WithEvents lblUserName As Label

    ''' <summary>
    ''' Dim at class level makes this field Private to the form.
    ''' </summary>
    Dim _generatecompanyid As BRILAVAN.Companyid.Generatecompanyid

    ''' <summary>
    ''' Public constants are implicitly shared, so other code reads them without a form instance,
    ''' for example Registration_Process.QBPath.
    ''' </summary>
    Public Const VALIDATEDATEREG As String = "ASD"
    Public Const Id As String = "Id"
    Public Const QBPath As String = "QBPath"
    Public Const CName As String = "CompanyName"
    ''' <summary>
    ''' Shared, so every instance of the form sees one value.
    ''' </summary>
    Private Shared SUB_MENU_ITEM_ As Object

    Private Const ipfilename As String = "IPaddress.ini"
    ''' <summary>
    ''' Each form instance holds its own QBFC session manager.
    ''' </summary>
    Dim sessionMgr As QBSessionManager
    ''' <summary>
    ''' The country code and the major and minor version pair, 5 and 0, are held as fixed constants.
    ''' </summary>
    Private Const COUNTRY As String = "US"
    Private Const MAJORVER As Short = 5
    Private Const MINORVER As Short = 0
    Private Const CUSTOMFIELD_TRC As String = "TRC"
    Private Const ECHECK As String = "E-Check"

    ''' <summary>
    ''' OWNERID is held as the text "0", not as a number.
    ''' </summary>
    Private Const OWNERID As String = "0"
    Public IPAddress As String

    ''' <summary>
    ''' Each RegistryKey wraps an operating system handle until it is closed or disposed.
    ''' </summary>
    Dim regkey As Microsoft.Win32.RegistryKey
    Dim regSub As Microsoft.Win32.RegistryKey

End Class
