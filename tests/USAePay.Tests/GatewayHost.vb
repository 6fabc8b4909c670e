Imports System.IO
Imports System.Xml.Linq

' Starts the USAePay gateway stand-in (bin/USAePayGateway.exe) for the tests unless one already
' answers on its port, and stops the one it started.
Public Class GatewayHost
    Implements IDisposable

    Private ReadOnly host As Process

    Public Sub New()
        Dim bin = AppDomain.CurrentDomain.BaseDirectory
        Dim port = CInt(XDocument.Load(Path.Combine(bin, "USAePay.config")).Root.Elements("add").First(Function(a) a.@key = "Port").@value)
        If Answers(port) Then Return
        host = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(bin, "USAePayGateway.exe") & """") With {.UseShellExecute = False})
        For i = 1 To 100
            If Answers(port) Then Return
            Threading.Thread.Sleep(100)
        Next
        Throw New InvalidOperationException("The USAePay gateway stand-in did not start on port " & port)
    End Sub

    Private Shared Function Answers(port As Integer) As Boolean
        Try
            Using client As New Net.Sockets.TcpClient("127.0.0.1", port)
                Return True
            End Using
        Catch ex As Net.Sockets.SocketException
            Return False
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If host IsNot Nothing AndAlso Not host.HasExited Then host.Kill()
    End Sub
End Class
