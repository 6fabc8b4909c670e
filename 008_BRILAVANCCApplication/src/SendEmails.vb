' Sends one invoice email with a file attachment through an SMTP server whose host, port, user
' name and password come from the first row of settings fetched for the current company id. The
' SMTP user name is the sender, and the company address passed in becomes the reply-to. A sent
' message is recorded in email history as Success. A failure is logged, recorded as Failed and
' rethrown.
Imports BRILAVAN.CommonClasses
Imports System.Net.Mail
Imports System.Web.Services.Protocols
Imports System.Net
Public Class SendEmails

    ''' <summary>
    ''' Assigned inside the Try and read again in the Catch to record the failure.
    ''' </summary>
    Private service_mgr As Servicemanager

    Public Sub SendEmail(ByVal From_companyMailID As String, ByVal To_customerMailID As String, ByVal ccAddress As String, ByVal mailSubject As String, ByVal mailBody As String, ByVal MailAttachment As String, ByVal CompName As String, ByVal InvoiceNo As String)

        Dim UserName As String = String.Empty

        Try

            ' This sets TLS 1.2 for the whole process, so other connections in the application are
            ' affected too.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            ApplicationLog.WriteToLog("Into SendEmail..")
            Using mailMessage As New MailMessage()
                service_mgr = New Servicemanager()

                ' Only Rows(0) is read, with columns 0 to 3 as host, port, user name and password.
                ' An empty result makes Rows(0) throw, and the Catch handles it.
                Dim ds As Object = service_mgr.FetchEmailserverSettings(CallBack.companyid.ToString())
                ' When no settings come back, nothing is sent and no history is written.
                If ds IsNot Nothing Then

                    ' A DBNull column leaves its default, which is an empty string or port 0.
                    If (ds.Rows(0)(2)).GetType IsNot GetType(System.DBNull) Then
                        UserName = (ds.Rows(0)(2))
                    End If
                    Dim SMTPHost As String = String.Empty
                    If (ds.Rows(0)(0)).GetType IsNot GetType(System.DBNull) Then
                        SMTPHost = (ds.Rows(0)(0))
                    End If
                    Dim SMTPPort As Integer = 0
                    If (ds.Rows(0)(1)).GetType IsNot GetType(System.DBNull) Then
                        SMTPPort = (ds.Rows(0)(1))
                    End If
                    Dim SMTPUserName As String = String.Empty
                    If (ds.Rows(0)(2)).GetType IsNot GetType(System.DBNull) Then
                        SMTPUserName = (ds.Rows(0)(2))
                    End If
                    Dim passwd As String = String.Empty
                    If (ds.Rows(0)(3)).GetType IsNot GetType(System.DBNull) Then
                        passwd = (ds.Rows(0)(3))
                    End If

                    Dim MailFrom As New System.Net.Mail.MailAddress(UserName, CompName)
                    ' MailAttachment is a file path, and Using releases the file once sending
                    ' ends.
                    Using attachment As New System.Net.Mail.Attachment(MailAttachment)

                        mailMessage.From = MailFrom
                        mailMessage.To.Add(To_customerMailID)
                        mailMessage.ReplyToList.Add(New MailAddress(From_companyMailID, CompName))
                        mailMessage.Subject = mailSubject.Trim()
                        mailMessage.Body = mailBody.Trim()
                        mailMessage.IsBodyHtml = True
                        mailMessage.Attachments.Add(attachment)

                        Using smtp As New System.Net.Mail.SmtpClient(SMTPHost, SMTPPort)
                            smtp.UseDefaultCredentials = False
                            smtp.Credentials = New System.Net.NetworkCredential(SMTPUserName, passwd)
                            smtp.EnableSsl = True
                            smtp.Send(mailMessage)
                            ApplicationLog.WriteToLog("Email was sent to " + To_customerMailID)
                            ' History is written only after Send returns without an exception.
                            service_mgr.AddEmailToHistory(CompName, InvoiceNo, mailSubject, mailBody, UserName, To_customerMailID, "Invoice Email", "Success")
                        End Using
                    End Using
                End If
            End Using
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message & ex.StackTrace)
            service_mgr.AddEmailToHistory(CompName, InvoiceNo, mailSubject, mailBody, UserName, To_customerMailID, "Invoice Email", "Failed")
            Throw ex
        Finally

        End Try
    End Sub

  
End Class
