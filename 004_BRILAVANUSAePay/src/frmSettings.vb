Imports BRILAVAN.CommonClasses
' The USAePay settings form (001 registers it as BRILAVAN.USAePay.frmSettings and
' PaymentFactory.CreateSettingsForm opens it): the key name, source key and PIN that
' Servicemanager.GetAssemblyFiledetails reads back into the company's PaymentComponent (KeyName,
' LoginID, PasswordID), saved with the company's gateway (the items GetAssemblyFile reads) through
' UpdateGatewaySettings, or InsertGatewaySettings for a company with no gateway yet.
Public Class frmSettings
    ''' <summary>
    ''' Provides the company name for the gateway lookup and the company row read on load.
    ''' </summary>
    Dim erpmanager As ERPDataManager
    Dim service_manager As Servicemanager
    Dim companyname As String
    Dim companyid As String
    ''' <summary>
    ''' Holds the gateway identity (name, assembly, class and settings form) that every save writes
    ''' in front of the three text boxes. It comes from the stored gateway on load, or from USAePay
    ''' defaults when none is stored.
    ''' </summary>
    Dim gateway As PaymentComponent
    ''' <summary>
    ''' Decides whether a save updates or inserts. It is set on load when GetAssemblyFile returns a
    ''' gateway, and again after a successful insert so that a second save updates instead of
    ''' inserting twice.
    ''' </summary>
    Dim isRegistered As Boolean
    Public Sub New()
        InitializeComponent()
        erpmanager = New ERPDataManager()
        service_manager = New Servicemanager()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim companyinfo As Interop.QBFC8.ICompanyRet = erpmanager.GetCompanyid()
            If companyinfo IsNot Nothing Then
                companyname = companyinfo.CompanyName.GetValue().ToString()
                ' The company name is looked up and the result decrypted. The id is the key for
                ' both reads below and is written as the CompanyID of the saved row.
                companyid = New Encryption().decrypt(service_manager.fetchcompanyid(companyname))
            End If
            ' A failure here is only logged as Info and leaves isRegistered False. The form then
            ' keeps loading with the default USAePay gateway instead of showing the load error.
            Try
                gateway = service_manager.GetAssemblyFile(Nothing, companyid)
                isRegistered = gateway IsNot Nothing
            Catch ex As Exception
                ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.Info, ex.Message)
            End Try
            If Not isRegistered Then
                gateway = New PaymentComponent With {.GatewayName = "USAePay", .AssemblyName = "BRILAVAN.USAePay", .ClassName = "BRILAVAN.USAePay.UsaepayComponents", .SettingsFormClassName = "BRILAVAN.USAePay.frmSettings"}
            End If
            ' The stored key name, source key and PIN are read separately from the gateway. The
            ' boxes are filled only when a LoginID exists, so a company with no stored settings
            ' sees them empty.
            Dim settings As PaymentComponent = service_manager.GetAssemblyFiledetails(New PaymentComponent(), companyid)
            If settings IsNot Nothing AndAlso settings.LoginID IsNot Nothing Then
                txtKeyName.Text = settings.KeyName
                txtSourceKey.Text = settings.LoginID
                txtPin.Text = settings.PasswordID
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.ExceptionLog, ex.Message + ex.StackTrace)
            lblStatus.Text = "Settings not loaded. Error:" & ex.Message.ToString()
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' AndAlso stops at the first empty field, so the PIN is checked only when the source key
        ' is filled. The key name is not required.
        If CheckTextBoxValidator(txtSourceKey, lblSourceKey) AndAlso CheckTextBoxValidator(txtPin, lblPin) Then
            Try
                Dim datatable As DataTable = Creategatewaysettingstable(New DataTable())
                ' Values are added by position, so their order must match the column order in
                ' Creategatewaysettingstable.
                datatable.Rows.Add(gateway.GatewayName, gateway.AssemblyName, gateway.ClassName, gateway.SettingsFormClassName, companyid, txtKeyName.Text, txtSourceKey.Text, txtPin.Text)
                Dim saved As Boolean
                If isRegistered Then
                    saved = service_manager.UpdateGatewaySettings(datatable)
                Else
                    ' The insert call takes a DataSet, so the single table is wrapped in one; the
                    ' update call takes the table itself.
                    Dim dataset As New DataSet()
                    dataset.Tables.Add(datatable)
                    saved = service_manager.InsertGatewaySettings(dataset)
                    isRegistered = saved
                End If
                lblStatus.Text = If(saved, "Records updated successfully.", "Records not updated. Please Check all the Fields")
            Catch ex As Exception
                ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.ExceptionLog, ex.Message + ex.StackTrace)
                lblStatus.Text = "Records not updated. Error:" & ex.Message.ToString()
            End Try
        End If
    End Sub

    ' The items of FetchcompanyGatewaysettings in its order, then those GetAssemblyFiledetails reads by name.
    Public Function Creategatewaysettingstable(ByVal gatewaysettingstable As DataTable) As DataTable
        ' Column order fixes what each positional value in btnSave_Click means.
        For Each name As String In {"GatewayName", "AssemblyName", "ClassName", "SettingsFormClassName", "CompanyID", "keyvalue", "username", "password"}
            gatewaysettingstable.Columns.Add(name)
        Next
        Return gatewaysettingstable
    End Function

    Private Function CheckTextBoxValidator(ByRef txt As TextBox, ByRef lbl As Label) As Boolean
        ' Trim makes a box holding only spaces count as empty. The status then reads the label's
        ' text followed by " : Should not be Empty", and focus moves to that box.
        If String.IsNullOrEmpty(txt.Text.Trim) Then
            lblStatus.Text = lbl.Text + " : Should not be Empty"
            txt.Focus()
            Return False
        Else
            Return True
        End If
    End Function
End Class
