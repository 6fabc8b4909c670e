''' <summary>
''' One mail for SMTPClient.SendMail: its addresses, extra header fields, and the message source
''' that EncodeMail builds from them.
''' </summary>
Public Class EMail
    Public Property [To] As String = ""
    Public Property From As String = ""
    Public Property Cc As String = ""
    Public Property Bcc As String = ""
    Private ReadOnly customHeaders As New List(Of String)
    Private m_SourceCode As String = ""

    Public Sub AddCustomHeaderField(ByVal name As String, ByVal value As String)
        customHeaders.Add(name & ": " & value)
    End Sub

    ''' <summary>
    ''' Builds the message source (headers, then an empty line) that is sent after DATA.
    ''' </summary>
    Public Sub EncodeMail()
        Dim source As New System.Text.StringBuilder()
        source.Append("From: " & From & vbCrLf)
        source.Append("To: " & [To] & vbCrLf)
        If Cc <> "" Then source.Append("Cc: " & Cc & vbCrLf)
        source.Append("Date: " & DateTime.Now.ToString("r") & vbCrLf)
        For Each header As String In customHeaders
            source.Append(header & vbCrLf)
        Next
        m_SourceCode = source.ToString() & vbCrLf
    End Sub

    Public ReadOnly Property SourceCode As String
        Get
            Return m_SourceCode
        End Get
    End Property
End Class
