' Loads, edits, saves and tests the SMTP mail settings for the company that is currently open. The
' full constructor reads the company name from the ERP data manager and looks up a company id
' through the service manager. It then fetches the stored settings and fills the fields from the
' first row. Save packs the fields into a one-row DataTable for insertEmialserversettings, and the
' test button sends a mail through SmtpClient using the entered values. GetInstance keeps one
' shared form in obj, which FormClosing disposes and clears once the user confirms.
Imports BRILAVAN.CommonClasses
Imports System.Net.Mail


Public Class frmEmailSettings
    ''' <summary>
    ''' Shared instance created by GetInstance. While it is non-null, GetInstance reuses it instead
    ''' of building a new form.
    ''' </summary>
    Public Shared obj As frmEmailSettings
    Private erpDataManager As ERPDataManager
    Private paymentComponent As PaymentComponent
    Private paymentFactory As PaymentFactory
    Private ePayComponent As IPayment
    ''' <summary>
    ''' Prompt shown by FormClosing. The answer decides whether the close goes ahead.
    ''' </summary>
    Const CLOSE_CONFIRMATION As String = "Are you sure you want to close?"

    Private onlineservice As Fisoftonlineservice.Service
    Private service_manager As Servicemanager
    Dim dataconversion As Encryption
    ''' <summary>
    ''' Id returned by fetchcompanyid, used to load settings and, after decryption, stored in the
    ''' saved row. It stays Nothing when the company name is unknown or the lookup throws.
    ''' </summary>
    Private companyid As String
    Private companyname As String
    ''' <summary>
    ''' This constructor only sets up focus and assigns no services, so loading and saving rely on
    ''' the four-argument constructor.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        txtSMTPServer.Focus()
        Me.Focus()
        Activate()
        Me.BringToFront()
    End Sub
    Public Sub New(ByVal erpDataMgr As ERPDataManager, ByVal servicemgr As Servicemanager, ByVal paymentComponent As PaymentComponent, ByVal paymentFactory As PaymentFactory)
        InitializeComponent()
        service_manager = servicemgr
        Dim companyRet As Interop.QBFC8.ICompanyRet
        erpDataManager = erpDataMgr
        companyRet = erpDataManager.GetCompanydetails
        ' With no company details, companyname stays Nothing and the id lookup below is skipped.
        If companyRet IsNot Nothing Then
            companyname = companyRet.CompanyName.GetValue().ToString()
        End If
        If companyname IsNot Nothing Then
            Try
                companyid = service_manager.fetchcompanyid(companyname)
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.SQLExceptionLog, ex.Message & ex.StackTrace)
            End Try
        End If
        erpDataManager = erpDataMgr
        companyRet = erpDataManager.GetCompanydetails
        Dim ds As DataSet
        Try
            ' Runs with whatever companyid holds, including Nothing. A failure is logged and the
            ' fields stay blank.
            ds = service_manager.Fetchemailserversetting(companyid)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.SQLExceptionLog, ex.Message & ex.StackTrace)
        End Try
        ' check if ds has table .. any table present means store details present
        If Not ds Is Nothing Then
            If ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    If Not ds.Tables(0).Rows(0) Is Nothing Then
                        ' Values are read by position: 0 server, 1 port, 2 user name, 3 password,
                        ' 4 the flag shown in the checkbox.
                        txtSMTPServer.Text = ds.Tables(0).Rows(0).Item(0).ToString
                    End If
                    If Not ds.Tables(0).Rows(0) Is Nothing Then
                        txtServerPort.Text = ds.Tables(0).Rows(0).Item(1).ToString
                    End If
                    If Not ds.Tables(0).Rows(0) Is Nothing Then
                        txtUserName.Text = ds.Tables(0).Rows(0).Item(2).ToString
                    End If
                    If Not ds.Tables(0).Rows(0) Is Nothing Then
                        txtPassword.Text = ds.Tables(0).Rows(0).Item(3).ToString
                    End If
                    If Not ds.Tables(0).Rows(0) Is Nothing Then
                        ' CBool of the text accepts "True"/"False" or numeric text; any other text
                        ' throws.
                        chkEnableCredential.Checked = CBool(ds.Tables(0).Rows(0).Item(4).ToString)
                    End If
                End If
            End If
        End If
        Me.Focus()
        Activate()
        Me.BringToFront()
    End Sub
    Public Shared Sub GetInstance(ByVal erpDataMgr As ERPDataManager, ByVal servicemgr As Servicemanager, ByVal paymentComponent As PaymentComponent, ByVal paymentFactory As PaymentFactory)
        ' Only the first call's arguments are used; later calls leave the existing obj untouched
        ' until it is cleared on close.
        obj = If(obj Is Nothing, New frmEmailSettings(erpDataMgr, servicemgr, paymentComponent, paymentFactory), obj)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmEmailSettings_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Select Case MessageBox.Show(CLOSE_CONFIRMATION, "BrilaVan Merchant Edition SP", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Case Windows.Forms.DialogResult.Yes
                ' Disposing and clearing obj makes the next GetInstance call build a fresh form
                ' with freshly loaded settings.
                obj.Dispose()
                obj = Nothing
            Case Windows.Forms.DialogResult.No
                ' Cancelling keeps the form open and obj unchanged.
                e.Cancel = True
        End Select
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim dsemailserversetting As DataSet
        Dim emailserversetting As DataTable
        Dim drservresetting As DataRow

        Try
            dsemailserversetting = New DataSet()
            emailserversetting = New DataTable()
            dataconversion = New Encryption()

            ' Columns must exist before NewRow so that row indexes 0 to 5 below are valid.
            emailserversetting = createEmailserversettings(emailserversetting)
            lblStatus.Text = "Saving email settings..."
            ProgressBar1.Value = 5

            ' On a failed check, the message set by ValidateFields stays and Finally resets the
            ' bar to 0.
            If ValidateFields() = False Then
                Return
            End If
            ProgressBar1.Value = 15
            drservresetting = emailserversetting.NewRow()
            Dim companyRet As Interop.QBFC8.ICompanyRet
            companyRet = erpDataManager.GetCompanydetails

            ' Each value goes into the column at the same position, in the order
            ' createEmailserversettings added them.
            drservresetting(0) = txtSMTPServer.Text.ToString()
            drservresetting(1) = txtServerPort.Text.ToString()
            drservresetting(2) = txtUserName.Text.ToString()
            drservresetting(3) = txtPassword.Text.ToString()
            drservresetting(4) = chkEnableCredential.Checked
            drservresetting(5) = dataconversion.decrypt(companyid)
            emailserversetting.Rows.Add(drservresetting)
            dsemailserversetting.Tables.Add(emailserversetting)
            Dim status As Boolean
            Try
                ' The service result is converted with CBool. If the call throws, status stays
                ' False and the success branch is skipped.
                status = CBool(service_manager.insertEmialserversettings(dsemailserversetting))
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.SQLExceptionLog, ex.Message & ex.StackTrace)
                lblStatus.Text = "Failed to save the email settings."
            End Try

            ProgressBar1.Value = 55
            If status = True Then
                ProgressBar1.Value = 85
                lblStatus.Text = "Status: Settings updated successfully."
                ProgressBar1.Value = 100
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.SQLExceptionLog, ex.Message & ex.StackTrace)
            lblStatus.Text = "Failed to save the email settings."
        Finally
            ' Runs on every path, including success, so the bar returns to 0 right after reaching
            ' 100.
            ProgressBar1.Value = 0
        End Try
    End Sub
    ''' <summary>
    ''' Adds six unnamed columns, which DataTable names Column1 to Column6 in the order added.
    ''' Returns Nothing if adding fails.
    ''' </summary>
    Private Function createEmailserversettings(ByVal emailserversettings As DataTable) As DataTable
        Try

            Dim smtpserver_name As New DataColumn()
            Dim server_port As New DataColumn()
            Dim server_userName As New DataColumn()
            Dim server_password As New DataColumn()
            Dim smtp_enableSSL As New DataColumn()
            Dim companyid As New DataColumn()

            emailserversettings.Columns.Add(smtpserver_name)
            emailserversettings.Columns.Add(server_port)
            emailserversettings.Columns.Add(server_userName)
            emailserversettings.Columns.Add(server_password)
            emailserversettings.Columns.Add(companyid)
            emailserversettings.Columns.Add(smtp_enableSSL)
            Return emailserversettings
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.SQLExceptionLog, ex.Message & ex.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Checks the trimmed fields in order, and the first empty one sets its message and stops. The
    ''' password may be empty.
    ''' </summary>
    Private Function ValidateFields() As Boolean
        If Not txtSMTPServer.Text.Trim.Length > 0 Then
            lblStatus.Text = "Please enter SMTP server name."
            Return False
        End If
        If Not txtServerPort.Text.Trim.Length > 0 Then
            lblStatus.Text = "Please enter SMTP port value."
            Return False
        End If
        If Not txtUserName.Text.Trim.Length > 0 Then
            lblStatus.Text = "Please enter user name."
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Shows the address in a message box, then opens it through ExeculteURL. The handler below
    ''' does the same.
    ''' </summary>
    Private Sub lnkQBLiveTraining_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQBLiveTraining.LinkClicked
        MsgBox("URL:http://www.vendor.example")
        ValidationProcess.ExeculteURL("http://www.vendor.example")
    End Sub

    Private Sub lnkIntregratedPayroll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkIntregratedPayroll.LinkClicked
        MsgBox("URL:http://www.vendor.example")
        ValidationProcess.ExeculteURL("http://www.vendor.example")
    End Sub

    ''' <summary>
    ''' Sends the test mail from and to the user name, so that text must parse as an email address
    ''' or MailAddress throws.
    ''' </summary>
    Private Sub btnTestServerCon_Click(sender As Object, e As EventArgs) Handles btnTestServerCon.Click
        Try

            Me.Cursor = Cursors.WaitCursor
            lblStatus.Text = "Sending the test mail.."
            ProgressBar1.Value = 30

            Dim mailMessage As New MailMessage()
            Dim mailFrom As New MailAddress(txtUserName.Text.Trim)
            mailMessage.From = mailFrom
            mailMessage.To.Add(txtUserName.Text.Trim)
            ProgressBar1.Value = 40
            mailMessage.Subject = "Test Mail"
            mailMessage.Body = "Test Mail from " & txtUserName.Text.Trim & " in the server " & txtSMTPServer.Text.Trim
            mailMessage.IsBodyHtml = True
            ' CInt throws on non-numeric port text, and the catch below then reports failure.
            Dim smtpClient As New Net.Mail.SmtpClient(txtSMTPServer.Text.Trim, CInt(txtServerPort.Text.Trim))
            smtpClient.Credentials = New System.Net.NetworkCredential(txtUserName.Text.Trim, txtPassword.Text.Trim)
            ' SSL is switched on for every test, whatever the checkbox shows.
            smtpClient.EnableSsl = True
            ProgressBar1.Value = 60
            smtpClient.Send(mailMessage)
            ProgressBar1.Value = 100
            Me.Cursor = Cursors.Default
            lblStatus.Text = "Test mail has successfully sent."
        Catch ex As Exception
            ' Any failure is logged and reported, and the progress bar is left at the last value
            ' reached.
            ApplicationLog.WriteToLog(Enumerations.LogType.SQLExceptionLog, ex.Message & ex.StackTrace)
            Me.Cursor = Cursors.Default
            lblStatus.Text = "Test mail send process failed."
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Repeats the focus calls once the form is loaded, since the constructors run them before the
    ''' form is shown.
    ''' </summary>
    Private Sub frmEmailSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Focus()
        Activate()
        Me.BringToFront()
    End Sub
End Class
