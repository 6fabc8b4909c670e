' Backs a card-payment detail form. ReassignTrcValue splits a selected TRC value into prefix,
' customer value and suffix through ValidationProcess.GetParsedTRCValue and shows the suffix in
' lblPayGuard. The signature checkbox is mirrored onto paymentComponent. SendMail reads SMTP
' settings through _servicemanager, fills the receipt template and sends it. paymentComponent and
' _servicemanager are shared fields and must be set before these methods run, because both are
' dereferenced without checks.
Imports BRILAVAN.CommonClasses

Partial Public Class frmCCDetail
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkPrintSignatue As System.Windows.Forms.CheckBox
    Friend WithEvents lblPayGuard As System.Windows.Forms.Label
    Friend WithEvents cmbUserName As System.Windows.Forms.ComboBox

    Private paymentComponent As CommonClasses.PaymentComponent
    Private customerFieldValue As String 'contains the original value of customer field 
    Private TRCValueSuffix As String
    Private TRCPRefixValue As String
    Private oldtrcvalue As String
    Private MULTIPLEPAYGUARD As Boolean
    Private _servicemanager As CommonClasses.Servicemanager

    Public Function ReassignTrcValue(ByVal selectedTRCvalue As String)
        customerFieldValue = selectedTRCvalue
        ' oldtrcvalue keeps the unparsed selection, because customerFieldValue is overwritten by
        ' the parsed part below.
        oldtrcvalue = customerFieldValue
        Try
            ' The value is split on single spaces. For example, "A B C" gives 3 parts, so index 0
            ' is the prefix, 1 is the customer value and 2 is the suffix. "A B" gives 2 parts, so
            ' the prefix is empty, index 1 is the suffix and index 0 is the customer value.
            If customerFieldValue.Split(New Char() {" "c}).Length > 2 Then
                TRCPRefixValue = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 0)
                TRCValueSuffix = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 2)
                ' customerFieldValue is reassigned last because the two calls above still need the
                ' full unparsed value.
                customerFieldValue = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 1)
                MULTIPLEPAYGUARD = True
            Else
                TRCPRefixValue = String.Empty
                TRCValueSuffix = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 1)
                ' The same ordering holds here: the suffix is parsed before customerFieldValue is
                ' replaced.
                customerFieldValue = ValidationProcess.GetParsedTRCValue(customerFieldValue, paymentComponent.GatewayName, 0)
                MULTIPLEPAYGUARD = True
            End If
        Catch ex As Exception
            ' The error is logged and then rethrown, so lblPayGuard keeps its previous text when
            ' parsing fails.
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, (ex.Message + ex.StackTrace))
            Throw ex
        End Try
        lblPayGuard.Text = TRCValueSuffix
    End Function

    Private Sub chkPrintSignatue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If chkPrintSignatue.Checked Then
            paymentComponent.signaturecaptured = True
        Else
            paymentComponent.signaturecaptured = False
        End If
    End Sub

#Region "MailReceipt"

    ''' <summary>
    ''' These are placeholder tokens inside MAIL_CONTENT that SendMail replaces with the receipt
    ''' values.
    ''' </summary>
    Private Const FROMADDRESS As String = "<FROMADDRESS>"
    Private Const TOADDRESS As String = "<TOADDRESS>"
    Private Const INVDATE As String = "<INVDATE>"
    Private Const INV_NO As String = "<INVNO>"
    Private Const INVAMOUNT As String = "<INVAMT>"
    Private Const INVCUSTNAME As String = "<CUST>"
    Private Const INVCARDNUMBER As String = "<CARDNUMBER>"
    Private Const MAIL_CONTENT As String = "<body><h3>Customer Receipt</h4><h4>From:<FROMADDRESS></h4><h4>To:<TOADDRESS></h4><h4>Date:<INVDATE></h4>" + _
    "<br><h4>Your card has been charged. Below is your receipt of payment.</h4><br><h3>Transaction Details<br>===============</h3><br>" _
   + "Type: CreditCardSaleInvoiceNo#:<INVNO><br>Amount=<INVAMT><br>Card Holder=<CUST>" _
   + "Card Number=<CARDNUMBER></Body>"

    ''' <summary>
    ''' Returns True only after Send completes. Any exception, including an empty settings table at
    ''' Rows(0), is logged and turns into False.
    ''' </summary>
    Private Function SendMail(ByVal _toAddress As String, ByVal Inv_Date As String, ByVal InvNo As String, ByVal InvAmt As String, ByVal CustName As String, ByVal Cardnumber As String) As Boolean
        Try
            ' Settings are read by column position: 0 is the server, 1 is the port, 2 is used for
            ' both the from address and the user name, and 3 is the password. A DBNull column
            ' leaves its default in place: an empty string, port 0, or Nothing for FromAddress.
            Dim dt As DataTable = _servicemanager.FetchEmailserverSettings(CallBack.companyid.ToString())

            Dim FromAddress As String

            If Not dt.Rows(0)(2).GetType() Is GetType(DBNull) Then
                FromAddress = dt.Rows(0)(2)
            End If

            Dim mailserver As String = String.Empty

            If Not dt.Rows(0)(0).GetType() Is GetType(DBNull) Then
                mailserver = dt.Rows(0)(0)
            End If

            Dim PortNumber As Integer = 0

            If Not dt.Rows(0)(1).GetType() Is GetType(DBNull) Then
                PortNumber = dt.Rows(0)(1)
            End If

            Dim UserName As String = String.Empty

            If Not dt.Rows(0)(2).GetType() Is GetType(DBNull) Then
                UserName = dt.Rows(0)(2)
            End If

            Dim PWD As String = String.Empty

            If Not dt.Rows(0)(3).GetType() Is GetType(DBNull) Then
                PWD = dt.Rows(0)(3)
            End If

            ' Each token is replaced with the caller's value exactly as given, so the values land
            ' in the HTML body unescaped.
            Dim _body As String = MAIL_CONTENT
            _body = _body.Replace(FROMADDRESS, FromAddress)
            _body = _body.Replace(TOADDRESS, _toAddress)

            _body = _body.Replace(INVDATE, Inv_Date)
            _body = _body.Replace(INV_NO, InvNo)
            _body = _body.Replace(INVAMOUNT, InvAmt)
            _body = _body.Replace(INVCUSTNAME, CustName)
            _body = _body.Replace(INVCARDNUMBER, Cardnumber)

            Dim _subject As String = String.Empty
            Dim _Attachments As Net.Mail.Attachment
            Dim _psw As New System.Net.NetworkCredential
            ' The inner Finally disposes the message and client whether or not Send succeeds. The
            ' outer Catch still reports any failure as False.
            Dim _email As New System.Net.Mail.MailMessage(FromAddress, _toAddress)
            Dim _smtp As New System.Net.Mail.SmtpClient
            Try
                _psw.UserName = UserName
                _psw.Password = PWD
                _email.IsBodyHtml = True
                _email.Body = _body
                _email.Priority = Net.Mail.MailPriority.Normal

                If _Attachments IsNot Nothing Then
                    _email.Attachments.Add(_Attachments)
                End If

                _smtp.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network
                _smtp.Host = mailserver
                _smtp.Port = PortNumber
                _smtp.Credentials = _psw
                ' SSL is always enabled, so the server and port from the settings must accept an
                ' SSL connection.
                _smtp.EnableSsl = True
                _smtp.Send(_email)
                Return True
            Finally
                _smtp.Dispose()
                _email.Dispose()
            End Try
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, (ex.Message + ex.StackTrace))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' From is checked first, so when both addresses are empty, ErrorMsg names the From address. VB
    ''' string equality treats Nothing as equal to String.Empty, so Nothing also fails the check.
    ''' </summary>
    Private Function validateEmailAddresss(ByVal fromAddr As String, ByVal toAddr As String, ByRef ErrorMsg As String) As Boolean
        If fromAddr = String.Empty Then
            ErrorMsg = "From E-Mail address is empty"
            Return False
        ElseIf toAddr = String.Empty Then
            ErrorMsg = "To E-Mail address is empty"
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Returns True only when an item is selected and its text is not the "--Select--" placeholder
    ''' entry.
    ''' </summary>
    Private Function isUserConfigDone() As Boolean
        If cmbUserName.SelectedItem IsNot Nothing Then
            If cmbUserName.SelectedItem.ToString() = "--Select--" Then
                Return False
            End If
            Return True
        End If
        Return False

    End Function

#End Region


End Class
