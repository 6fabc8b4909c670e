Imports System.Net.Sockets
Imports System.Net
Imports System.Text
Imports System.Threading


''' -----------------------------------------------------------------------------
''' Project	 : Tap
''' Class	 : SMTPClient
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Connection a SMTP Server and Performer And Complex Operation
''' </summary>
''' -----------------------------------------------------------------------------
Public Class SMTPClient

    ''' <summary>
    ''' Created once per instance and never recreated, so after any Close the instance cannot
    ''' connect again; use a new SMTPClient.
    ''' </summary>
    Protected sockSMTP As Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.IP)
    Protected m_Port As Short = 25
    Protected m_Remote As IPEndPoint
    Protected m_User As String
    Protected m_Pass As String
    Protected m_WaitBeforeReceive As Boolean
    Protected Const BufferLength As Short = 1024
    Protected Const ProductInformation As String = "QMailClient.SMTPClient Library 0.9.3"
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds BufferLength + 1 = 1025 bytes; one Receive
    ''' reads at most that much of a reply.
    ''' </summary>
    Private bufferReceive(BufferLength) As Byte
    Private bufferSend() As Byte

    ''' <summary>
    ''' Get Or Set the Address of Remote SMTP Server
    ''' </summary>
    Public Property RemoteServerAddress() As String
        Get
            ' Requires a server set first through a constructor or this setter, since m_Remote
            ' starts as Nothing.
            Return m_Remote.Address.ToString
        End Get
        Set(ByVal Value As String)
            Try
                ' Uses the first resolved address and the current m_Port.
                m_Remote = New IPEndPoint(Dns.Resolve(Value).AddressList(0), m_Port)
            Catch ex As Exception
                Throw New Exception("Invalid server address" + vbNewLine + ex.Message)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Get or set Port Of Remote SMTP Server
    ''' </summary>
    Public Property RemoteServerPort() As Short
        Get
            Return m_Port
        End Get
        Set(ByVal Value As Short)
            ' A port set before any address is kept for the next endpoint; a port set after one
            ' updates that endpoint.
            m_Port = Value
            If Not (m_Remote Is Nothing) Then
                m_Remote.Port = m_Port
            End If
        End Set
    End Property
    ''' <summary>
    '''  Get or set the Username For SMTP Authentication
    ''' </summary>
    Public Property UserName() As String
        Get
            Return m_User
        End Get
        Set(ByVal Value As String)
            m_User = Value
        End Set
    End Property
    ''' <summary>
    ''' Get or set the Password For SMTP Authentication
    ''' </summary>
    Public Property Password() As String
        Get
            Return m_Pass
        End Get
        Set(ByVal Value As String)
            m_Pass = Value
        End Set
    End Property
    ''' <summary>
    ''' Get Or Set if increase the network send-receive compatible
    ''' </summary>
    Public Property IncreaseNetworkCompatible() As Boolean
        Get
            Return m_WaitBeforeReceive
        End Get
        Set(ByVal Value As Boolean)
            m_WaitBeforeReceive = Value
        End Set
    End Property
    ''' <summary>
    '''  Check the state of client
    ''' </summary>
    Public ReadOnly Property Statue() As ConnectionState
        Get
            ' Reflects the socket state after its last operation, not a live check of the server.
            If sockSMTP.Connected Then
                Return ConnectionState.Open
            Else
                Return ConnectionState.Closed
            End If
        End Get
    End Property
    ''' <summary>
    ''' Creates a new instance of the SMTPClient class
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Creates a new instance of the SMTPClient class
    ''' </summary>
    Public Sub New(ByVal UserName As String, ByVal Password As String)
        m_User = UserName
        m_Pass = Password
    End Sub
    ''' <summary>
    ''' Creates a new instance of the SMTPClient class
    ''' </summary>
    Public Sub New(ByVal RemoteServer As String, ByVal UserName As String, ByVal Password As String,
                          Optional ByVal RemoteServerPort As Short = 25)
        Try
            m_Remote = New IPEndPoint(Dns.Resolve(RemoteServer).AddressList(0), RemoteServerPort)
        Catch ex As Exception
            Throw New Exception("Invalid server address" + vbNewLine + ex.Message)
        End Try
        m_User = UserName
        m_Pass = Password
    End Sub
    ''' <summary>
    ''' Reset Server States
    ''' </summary>
    Public Sub Reset()
        SendCommand("RSET")
    End Sub
    ''' <summary>
    ''' Sent A Mail to Somebody
    ''' </summary>
    ''' <param name="MailToSend">The EMail Object which To be sent out</param>
    ''' <returns>1 indicate an operation complete successfully,0 indicate failed</returns>
    Public Function SendMail(ByVal MailToSend As EMail) As Short
        Dim RawBytes() As Byte
        Dim ResponseString As String
        ' Split keeps spaces but drops empty entries: "a@x; b@y;" gives "a@x" and " b@y", each sent
        ' as its own RCPT TO.
        Dim ts() As String = MailToSend.To.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        ' Any refusal before the body sends RSET and throws, so the session can take another mail.
        RawBytes = SendCommand("MAIL FROM:" + MailToSend.From)
        If Not (CorrectedResponse(RawBytes, ResponseString)) Then
            Reset()
            Throw New Exception("Invalid MailFrom address")
        End If

        Dim i As Integer
        For i = 0 To ts.Length - 1
            RawBytes = SendCommand("RCPT TO:" + ts(i))
            If Not (CorrectedResponse(RawBytes, ResponseString)) Then
                Reset()
                Throw New Exception("Invalid MailTo address or MailTo address not allowed")
            End If
        Next i
        ' An empty Cc or Bcc skips its loop; otherwise each entry follows the same rule as To.
        If Not (MailToSend.Cc = "") Then
            ts = MailToSend.Cc.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
            For i = 0 To ts.Length - 1
                RawBytes = SendCommand("RCPT TO:" + ts(i))
                If Not (CorrectedResponse(RawBytes, ResponseString)) Then
                    Reset()
                    Throw New Exception("Invalid MailCc address")
                End If
            Next i
        End If

        If Not (MailToSend.Bcc = "") Then
            ts = MailToSend.Bcc.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
            For i = 0 To ts.Length - 1
                RawBytes = SendCommand("RCPT TO:" + ts(i))
                If Not (CorrectedResponse(RawBytes, ResponseString)) Then
                    Reset()
                    Throw New Exception("Invalid MailBcc address")
                End If
            Next i
        End If

        RawBytes = SendCommand("DATA")
        If Not (CorrectedResponse(RawBytes, ResponseString)) Then
            Reset()
            Throw New Exception("Server refuse data")
        End If

        ' Added before EncodeMail so the header becomes part of the encoded source.
        MailToSend.AddCustomHeaderField("SMTP-Client", ProductInformation)
        MailToSend.EncodeMail()
        ' A line holding only "." ends the DATA body; SendCommand appends the CRLF after it.
        RawBytes = SendCommand(MailToSend.SourceCode + vbNewLine + ".")
        If Not (CorrectedResponse(RawBytes, ResponseString)) Then
            Reset()
            ' A rejected message body returns 0 instead of throwing, unlike the earlier steps.
            Return 0
        End If
        Return 1
    End Function
    ''' <summary>
    ''' Quit a session
    ''' </summary>
    ''' <returns>True indicates operation complete successfully,False indicates failed</returns>
    Public Function Quit() As Boolean
        Dim bytContent As Byte() = SendCommand("QUIT")
        ' The socket is closed only when the server accepts QUIT; otherwise it stays open for
        ' CloseForcedly.
        If CorrectedResponse(bytContent) Then
            sockSMTP.Close()
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Login POP Server with UserName And Password and LoginMethod specified
    ''' </summary>
    Public Function AuthLogin() As Boolean

        ' When not connected, nothing is sent and the function returns the default False.
        If sockSMTP.Connected Then
            ' The replies to EHLO and AUTH LOGIN are read but not checked; only the user name and
            ' password replies decide.
            SendCommand("EHLO " + RemoteServerAddress)
            SendCommand("AUTH LOGIN")
            ' Base64 of the ASCII bytes, so "user" is sent as "dXNlcg==".
            Dim bytContent As Byte() = SendCommand(Convert.ToBase64String(Encoding.ASCII.GetBytes(UserName)))
            Dim ResponseString As String = ""
            If CorrectedResponse(bytContent, ResponseString) Then
                bytContent = SendCommand(Convert.ToBase64String(Encoding.ASCII.GetBytes(Password)))
                ResponseString = ""
                If CorrectedResponse(bytContent, ResponseString) Then
                    Return True
                Else
                    Reset()
                    Return False
                End If
            Else
                Reset()
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Override version of AuthLogin
    ''' </summary>
    ''' <param name="UserName">A Valid Username</param>
    ''' <param name="Password">A Valid Password</param>
    Public Function AuthLogin(ByVal UserName As String, ByVal Password As String) As Boolean
        Me.UserName = UserName
        Me.Password = Password
        Return AuthLogin()
    End Function
    ''' <summary>
    ''' Close Connection Forcedly
    ''' </summary>
    Public Sub CloseForcedly()
        sockSMTP.Close()
    End Sub
    ''' <summary>
    '''  Sent A Command To Server
    ''' </summary>
    ''' <param name="Command">String to sent</param>
    Private Function SendCommand(ByVal Command As String) As Byte()
        Try
            bufferSend = Encoding.ASCII.GetBytes(Command + vbCrLf)
            sockSMTP.Send(bufferSend)
            ' Optional one-second pause so a reply arriving in several packets is more likely read
            ' whole; each command then takes at least a second.
            If (m_WaitBeforeReceive) Then
                Thread.Sleep(1000)
            End If
            Array.Clear(bufferReceive, 0, 1024)
            sockSMTP.Receive(bufferReceive)
            ' Returns the shared buffer, so the next command overwrites the bytes an earlier call
            ' returned.
            Return bufferReceive
        Catch ex As Exception
            Throw New Exception("Error In Sending Command To Server:" + vbNewLine + ex.Message)
        End Try
    End Function
    ''' <summary>
    '''  Reformat the Received Mail
    ''' </summary>
    ''' <param name="ReceivedBytes">Bytes of  Received Mail</param>
    ''' <param name="Message">The return ByRef parameter</param>
    Private Function CorrectedResponse(ByVal ReceivedBytes() As Byte, Optional ByRef Message As String = "") As Boolean
        Dim strResponse As String
        Dim strState As String
        strResponse = Encoding.ASCII.GetString(ReceivedBytes)
        Message = strResponse
        ' Only the first digit of the reply code decides: "250 OK" passes and "550 ..." fails.
        strState = strResponse.Substring(0, 1)

        ' Any other first character, such as a zero byte when nothing arrived, falls through to
        ' the default False.
        If strState = "1" Or strState = "2" Or strState = "3" Then
            Return True
        ElseIf strState = "4" Or strState = "5" Then
            Return False
        End If
    End Function
    ''' <summary>
    ''' Connect to SMTP Server
    ''' </summary>
    Public Function Connect() As Boolean
        Try
            If sockSMTP.Connected Then
                Return True
            End If
            sockSMTP.Connect(m_Remote)

            If sockSMTP.Connected Then
                ' Reads the server greeting before HELO so that each later reply lines up with its
                ' command.
                sockSMTP.Receive(bufferReceive)
                SendCommand("HELO " + RemoteServerAddress)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            sockSMTP.Close()
            Throw New Exception("Failed to Connect Host:" + vbNewLine + ex.Message)
        End Try
    End Function
End Class
