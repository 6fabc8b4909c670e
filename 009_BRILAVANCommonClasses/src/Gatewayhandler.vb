Imports System.Web.Services.Protocols
Imports System.Management
Imports System.Security.AccessControl
Imports System.Security.Cryptography

''' <summary>
''' This class is used to Get the Transaction result(TRC Value).
''' </summary>
''' <remarks></remarks>
Public Class Gatewayhandler

    Function FetchTRCValue()
    End Function
End Class
