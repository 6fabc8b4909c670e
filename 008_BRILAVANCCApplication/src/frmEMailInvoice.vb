Imports System.Net.Mail
Imports System.Net
Imports System.Security.Cryptography
Imports BRILAVAN.CommonClasses
Imports System.Windows.Forms
Imports System.Net.Security

''' <summary>
''' Composes an HTML invoice e-mail with a payment link and sends it over SMTP. The caller fills the
''' text boxes through the write-only properties and sets InvoiceTxnId. btnSend_Click validates the
''' fields, fills the placeholders in MAIL_CONTENT, reads the server settings through
''' _serviceManager and passes everything to SendMail. SendMail's status text is copied back into
''' lblStatus, and the progress bar is reset to 0 once the click handler finishes. Closing the form
''' always asks for confirmation first.
''' </summary>
Public Class frmEMailInvoice

    Public erpDataManager As ERPDataManager
    Public _serviceManager As Servicemanager
    ''' <summary>
    ''' Backing field for InvoiceTxnId; it is not shown on the form and is Nothing until the caller
    ''' sets it.
    ''' </summary>
    Private txnId As String

    Private Const CLOSE_CONFIRMATION As String = "Are you sure you want to close?"
    Private Const INVNO As String = "<INVNO>"
    Private Const CUST As String = "<CUST>"
    Private Const TOTAMT As String = "<INVAMT>"
    Private Const IP As String = "<IP>"
    Private Const COMPNAME As String = "<COMP>"
    Private Const QBTXNID As String = "<QBTXNID>"
    ''' <summary>
    ''' Template in which INVNO, CUST, COMP and INVAMT each appear twice, once in a heading and once
    ''' after "=" in the link's query string. QBTXNID appears only in the link. FillPlaceholder
    ''' relies on that "=" prefix to tell the two kinds of occurrence apart.
    ''' </summary>
    Private Const MAIL_CONTENT As String = "<body><h3>E-Mail Invoice </h4><hr><h4>Invoice No:<INVNO></h4><h4>Customer:<CUST></h4><h4>Company:<COMP></h4><h4>Amount:<INVAMT></h4><br><a href='http://<IP>/contosoonlinepayment/chargeforinvoice.aspx?invoiceNo=<INVNO>&customer=<CUST>&amount=<INVAMT>&cname=<COMP>&qbtxnid=<QBTXNID>'>Click For Charge</a></Body>"
    Public Sub New()

        ' This call is required by the designer.
        Me.InitializeComponent()
        Me.Focus()
        Me.TopMost = True
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' The only constructor that sets _serviceManager, which btnSend_Click needs before any mail is
    ''' sent; the parameterless constructor leaves both managers Nothing.
    ''' </summary>
    Public Sub New(ByVal erpDataMgr As ERPDataManager, ByVal servicemgr As Servicemanager)

        ' This call is required by the designer.
        Me.InitializeComponent()

        _serviceManager = servicemgr
        erpDataManager = erpDataMgr
        Me.Focus()
        Me.TopMost = True
        Me.BringToFront()
        Me.ShowInTaskbar = True
        Me.WindowState = FormWindowState.Normal

    End Sub

    ''' <summary>
    ''' Each write-only property below only preloads a text box, so the user can still edit the
    ''' value before sending.
    ''' </summary>
    Public WriteOnly Property Company() As String
        Set(ByVal value As String)
            txtCpmpanyName.Text = value
        End Set

    End Property

    Public WriteOnly Property Customer() As String
        Set(ByVal value As String)
            txtCustomerName.Text = value
        End Set
    End Property

    Public WriteOnly Property CustomerEmail() As String
        Set(ByVal value As String)
            Me.txtEmailAddress.Text = value
        End Set
    End Property

    Public WriteOnly Property InvoiceNumber() As String
        Set(ByVal value As String)
            Me.txtInvoiceNo.Text = value
        End Set
    End Property

    Public WriteOnly Property InvoiceAmount() As String
        Set(ByVal value As String)
            Me.txtTotalAmount.Text = value
        End Set
    End Property


    Public Property InvoiceTxnId() As String
        Get
            Return txnId
        End Get
        Set(ByVal value As String)
            txnId = value
        End Set
    End Property

    ''' <summary>
    ''' Answering Yes disposes the form directly; answering No sets e.Cancel so the form stays open.
    ''' The prompt also appears when the form is closed from btnCancel.
    ''' </summary>
    Private Sub frmEMailInvoice_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case MessageBox.Show(CLOSE_CONFIRMATION, "Contoso Merchant Edition SP", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Case DialogResult.Yes
                MyBase.Dispose()
            Case DialogResult.No
                e.Cancel = True
        End Select
    End Sub

    Private Sub frmEMailInvoice_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtCpmpanyName.Focus()
        Me.Focus()
        Me.TopMost = True
        Me.BringToFront()
    End Sub

    Private Sub lnkEmailSettings_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkEmailSettings.LinkClicked
        frmEmailSettings.GetInstance(Me.erpDataManager, Me._serviceManager, Nothing, Nothing)
        frmEmailSettings.obj.ShowDialog()
        ' Closing the settings (Yes) disposes the form and clears obj.
        If frmEmailSettings.obj IsNot Nothing Then frmEmailSettings.obj.BringToFront()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the fields in screen order and reports only the first blank one in lblStatus. Trim
    ''' makes whitespace-only input count as blank. The amount is not checked for being numeric
    ''' here; btnSend_Click does that.
    ''' </summary>
    Private Function ValidateFields() As Boolean
        Try
            If txtCpmpanyName.Text.Trim.Length = 0 Then
                lblStatus.Text = "Please enter company name."
                Return False
            ElseIf txtCustomerName.Text.Trim.Length = 0 Then
                lblStatus.Text = "Please enter cusomter name."
                Return False
            ElseIf txtEmailAddress.Text.Trim.Length = 0 Then
                lblStatus.Text = "Please enter customer email address."
                Return False
            ElseIf txtInvoiceNo.Text.Trim.Length = 0 Then
                lblStatus.Text = "Please enter invoice no."
                Return False
            ElseIf txtTotalAmount.Text.Trim.Length = 0 Then
                lblStatus.Text = "Please enter invoice amount."
                Return False
            End If
            Return True
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message + ex.StackTrace)
            Return False
        End Try
    End Function

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        Try
            If Not ValidateFields() Then
                Return
            End If
            Me.Cursor = Cursors.WaitCursor
            lblStatus.Text = "Mail sending.."
            pbrMailSend.Value = 5
            ' Each placeholder is replaced in a fixed order, and every replacement writes its
            ' result back into mailBody.
            Dim mailBody As String = MAIL_CONTENT
            mailBody = FillPlaceholder(mailBody, INVNO, txtInvoiceNo.Text)
            mailBody = FillPlaceholder(mailBody, CUST, txtCustomerName.Text)
            Try
                ' The amount is formatted rather than encoded, so an input of "1234.5" becomes
                ' "1,234.50" under a culture using comma grouping. Text that CDbl rejects stops
                ' the send. The outer Finally still restores the cursor and progress bar.
                mailBody = mailBody.Replace(TOTAMT, CDbl(txtTotalAmount.Text).ToString("N2"))
            Catch ex As Exception
                lblStatus.Text = "Please enter a valid invoice amount."
                Return
            End Try

            mailBody = FillPlaceholder(mailBody, COMPNAME, txtCpmpanyName.Text)
            ' A transaction id that was never set becomes empty text instead of Nothing.
            mailBody = FillPlaceholder(mailBody, QBTXNID, If(InvoiceTxnId, String.Empty))
            Try
                pbrMailSend.Value = 10
                ' If the address is read as empty, the <IP> placeholder is left unreplaced in the
                ' body.
                Dim hostIpAddress As String = CallBack.ipaddress.ToString()

                pbrMailSend.Value = 15
                If hostIpAddress <> String.Empty Then
                    mailBody = mailBody.Replace(IP, hostIpAddress)
                End If

            Catch ex As Exception
                ' When reading the callback address throws, a fixed address is used instead.
                mailBody = mailBody.Replace(IP, "203.0.113.10")
            End Try

            ' With no service manager, nothing is sent and the status stays at "Mail sending..".
            If _serviceManager IsNot Nothing Then
                pbrMailSend.Value = 20
                Dim dt As DataTable = _serviceManager.FetchEmailserverSettings(CallBack.companyid.ToString())
                pbrMailSend.Value = 30
                If Not dt Is Nothing Then
                    If dt.Rows.Count > 0 Then
                        Dim senderEmailID As String = String.Empty
                        ' Column 2 fills both the sender address and the SMTP user name; columns
                        ' 0, 1 and 3 hold server, port and password. A DBNull column keeps the
                        ' empty or zero default.
                        If dt.Rows(0)(2).[GetType]() IsNot GetType(DBNull) Then
                            senderEmailID = CStr(dt.Rows(0)(2))
                        End If
                        Dim smtpserver As String = String.Empty
                        If dt.Rows(0)(0).[GetType]() IsNot GetType(DBNull) Then
                            smtpserver = CStr(dt.Rows(0)(0))
                        End If
                        Dim port As Integer = 0
                        If dt.Rows(0)(1).[GetType]() IsNot GetType(DBNull) Then
                            port = CInt(dt.Rows(0)(1))
                        End If
                        Dim username As String = String.Empty
                        If dt.Rows(0)(2).[GetType]() IsNot GetType(DBNull) Then
                            username = CStr(dt.Rows(0)(2))
                        End If
                        Dim password As String = String.Empty
                        If dt.Rows(0)(3).[GetType]() IsNot GetType(DBNull) Then
                            password = CStr(dt.Rows(0)(3))
                        End If
                        pbrMailSend.Value = 60
                        ' lblStatus.Text is passed ByRef, so VB copies SendMail's statusMsg back
                        ' into the label when the call returns.
                        SendMail(senderEmailID, txtEmailAddress.Text, "Email Invoice", mailBody, True, smtpserver, port, username, password, lblStatus.Text)
                        pbrMailSend.Value = 100
                    Else
                        lblStatus.Text = "Status: Please ensure E-Mail settings."
                    End If
                Else
                    lblStatus.Text = "Status: Please ensure E-Mail settings."
                End If

            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message + ex.StackTrace)
            lblStatus.Text = "Status: Mail sending failed."
        Finally
            Me.Cursor = Cursors.Default
            ' The bar reaches 100 only briefly and is reset to 0 on every path out of the handler.
            pbrMailSend.Value = 0
        End Try
    End Sub

    ' A placeholder that follows "=" in the payment link gets the value URL-escaped; anywhere else
    ' it gets the value HTML-encoded.
    Private Shared Function FillPlaceholder(body As String, placeholder As String, value As String) As String
        ' The first pass handles only occurrences in the link, and the second pass then sees just
        ' the remaining ones. For example, "A&B" becomes "=A%26B" in the link but "A&amp;B" in a
        ' heading.
        body = body.Replace("=" & placeholder, "=" & WebUtility.HtmlEncode(Uri.EscapeDataString(value)))
        Return body.Replace(placeholder, WebUtility.HtmlEncode(value))
    End Function

    ''' <summary>
    ''' Reports success or the exception message only through statusMsg; failures are logged and
    ''' never rethrown.
    ''' </summary>
    Private Function SendMail(ByVal from As String, ByVal too As String, ByVal [subject] As String, ByVal body As String, ByVal isHtmlFormat As Boolean, ByVal hostname As String, ByVal portVal As Integer, _
     ByVal userName As String, ByVal password As String, ByRef statusMsg As String) As Boolean
        Try
            ' This sets the protocol process-wide through ServicePointManager, so it affects every
            ' later connection, not just this send.
            Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
            ApplicationLog.WriteToLog("Into SendEmail..")

            Dim client As System.Net.Mail.SmtpClient
            Dim m_NetworkCredential As New System.Net.NetworkCredential()
            ' Both Using blocks dispose the message and the client even when Send throws.
            Using mailMsg As New MailMessage(from, too)
                client = New System.Net.Mail.SmtpClient()
                Using client
                    m_NetworkCredential.UserName = userName
                    m_NetworkCredential.Password = password
                    mailMsg.Subject = [subject]
                    mailMsg.IsBodyHtml = isHtmlFormat
                    mailMsg.Body = body
                    mailMsg.Priority = MailPriority.Normal
                    client.DeliveryMethod = SmtpDeliveryMethod.Network
                    client.Host = hostname
                    client.Port = portVal
                    client.Credentials = m_NetworkCredential
                    client.EnableSsl = True
                    client.Send(mailMsg)
                End Using
            End Using
            ' Reached only if Send returned without throwing.
            statusMsg = "Mail successfully sent."
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message + ex.StackTrace)
            statusMsg = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Both help links open the same address through ValidationProcess.ExeculteURL.
    ''' </summary>
    Private Sub lnkIntregratedPayroll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkIntregratedPayroll.LinkClicked
        ValidationProcess.ExeculteURL("http://www.contoso.example")
    End Sub

    Private Sub lnkQBLiveTraining_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkQBLiveTraining.LinkClicked
        ValidationProcess.ExeculteURL("http://www.contoso.example")
    End Sub


End Class
