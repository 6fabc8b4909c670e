Imports System.ComponentModel
Imports System.Configuration.Install

''' <summary>
''' RunInstaller(True) lets the setup's installer custom actions find and run this class.
''' </summary>
<RunInstaller(True)> _
Public Class Installer
    Inherits System.Configuration.Install.Installer

    'This overrides the System.Configuration.Install.Installer class constructor. 
    'RunInstaller attribute must be set to true.

    'The Component overrides the Dispose method to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

    Public Sub New()

        'This call is required by the Component Designer.
        InitializeComponent()
    End Sub

    Public Overrides Sub Install(ByVal stateSaver As IDictionary)
        MyBase.Install(stateSaver)
        ' The registration form runs modally inside the install step. The step waits until the
        ' user closes it.
        Dim objFrm As New Registration_Process
        Try
            objFrm.btnRegister.Enabled = True
            objFrm.btnUnRegister.Enabled = False
            objFrm.chkCreateCustomField.Enabled = False
            objFrm.rbAdmin.Visible = True
            objFrm.rbUser.Visible = True
            objFrm.ClearErrorMessage()
            objFrm.setTabPage = 0
            objFrm.BringToFront()
            objFrm.ShowDialog()
            ' True here means the form reported a failure. Throwing makes the installer stop and roll
            ' back.
            If objFrm.GetInstallStatus = True Then
                Throw New Exception("Cannot continue installation process. " & vbCrLf & " Reason: " & objFrm.GetErrorMessage)
            End If
        Finally
            objFrm.Dispose()
            objFrm = Nothing
        End Try
    End Sub

    Public Overrides Sub Uninstall(ByVal savedState As IDictionary)
        ' Uninstall mirrors Install with only unregistering enabled. Throwing here stops the
        ' uninstall.
        MyBase.Uninstall(savedState)
        Dim objFrm As New Registration_Process
        Try
            objFrm.chkCreateCustomField.Enabled = False
            objFrm.btnRegister.Enabled = False
            objFrm.btnUnRegister.Enabled = True
            objFrm.rbAdmin.Visible = False
            objFrm.rbUser.Visible = False
            objFrm.setTabPage = 6
            objFrm.ClearErrorMessage()
            objFrm.BringToFront()
            objFrm.ShowDialog()
            If objFrm.GetInstallStatus = True Then
                Throw New Exception("Cannot continue installation process. " & vbCrLf & " Reason: " & objFrm.GetErrorMessage)
            End If
        Finally
            objFrm.Dispose()
            objFrm = Nothing
        End Try
    End Sub

End Class
