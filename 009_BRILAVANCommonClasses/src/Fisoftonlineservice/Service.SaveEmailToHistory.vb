Option Strict Off
Option Explicit On

Namespace Fisoftonlineservice

    Partial Public Class Service

        ''' <summary>
        ''' Records one sent or failed e-mail in the company's e-mail history (Servicemanager.AddEmailToHistory).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SaveEmailToHistory", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SaveEmailToHistory(ByVal companyName As String, ByVal invoiceNo As String, ByVal subject As String, ByVal body As String, ByVal fromAddress As String, ByVal toAddress As String, ByVal emailType As String, ByVal status As String)
            ' Values go to the parameters by position, so the array order must follow the
            ' signature, and in wrapped literal style the parameter names become the XML element
            ' names. The reply is not read; SOAP faults and transport failures come back as
            ' exceptions from Invoke.
            Me.Invoke("SaveEmailToHistory", New Object() {companyName, invoiceNo, subject, body, fromAddress, toAddress, emailType, status})
        End Sub

    End Class

End Namespace
