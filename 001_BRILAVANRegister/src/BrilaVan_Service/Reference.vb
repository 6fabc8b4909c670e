' Wraps a SOAP web service as a client proxy, with the endpoint read from application settings.
' Each remote operation has a blocking method that calls Invoke and casts the first returned
' value, plus two Async overloads that call InvokeAsync and later raise a matching Completed
' event. The shadowed Url and UseDefaultCredentials properties share a flag that records whether
' credentials were chosen by the caller or switched on automatically for a local endpoint. The
' event-args classes keep the raw results array and hand out element zero through Result,
' rethrowing any stored error or cancellation first.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BrilaVan_Service
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding these methods belong to. XmlInclude makes the
    ''' XML serializer recognise object arrays, which several operations return.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Object()))>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these seven callback fields points to its OnXxxOperationCompleted handler. It
        ''' stays Nothing until the first async call of that operation creates it, and later calls
        ''' reuse the same delegate.
        ''' </summary>
        Private TrialVersionRegistrationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidationForTrialVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private OriginalVersionRegistrationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LicenseRegistrationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidationForOriginalVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLatestUpdateFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidationForLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor switched default credentials on by itself for a local
        ''' endpoint. It becomes True once the caller sets UseDefaultCredentials, or when the
        ''' constructor found a non-local endpoint. The Url setter reads it before it changes
        ''' credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowed Url setter. MyBase.Url is still empty at
            ' this point, so IsLocalFileSystemWebService returns False and the setter just stores
            ' the address.
            Me.Url = My.MySettings.Default.BRILAVAN_Register_BrilaVan_Service_Service
            ' A localhost endpoint on port 1024 or above gets default credentials turned on
            ' automatically.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must come after the previous line, because the UseDefaultCredentials setter
                ' has just set the flag to True. Resetting it marks the credentials as automatic,
                ' so a later Url change may turn them off again.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the flag is marked explicit, so later Url changes never
                ' touch the credential setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving between endpoints can undo credentials the
        ''' constructor enabled automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the old address is local, the credentials were
                ' set automatically, and the new address is not local. Example: the settings hold
                ' localhost on port 8080, and the caller then assigns a remote host. Default
                ' credentials are switched off, so they do not carry over to the remote endpoint.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' MyBase is used here so that the explicit flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any caller assignment is recorded as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' After any assignment, even one repeating the current value, the Url setter stops
                ' adjusting credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event is raised from its OnXxxOperationCompleted callback when the matching async
        ''' call finishes. If no handler is attached when the call completes, the outcome is
        ''' dropped.
        ''' </summary>
        Public Event TrialVersionRegistrationCompleted As TrialVersionRegistrationCompletedEventHandler
        
        Public Event ValidationForTrialVersionCompleted As ValidationForTrialVersionCompletedEventHandler
        
        Public Event OriginalVersionRegistrationCompleted As OriginalVersionRegistrationCompletedEventHandler
        
        Public Event LicenseRegistrationCompleted As LicenseRegistrationCompletedEventHandler
        
        Public Event ValidationForOriginalVersionCompleted As ValidationForOriginalVersionCompletedEventHandler
        
        Public Event GetLatestUpdateFileCompleted As GetLatestUpdateFileCompletedEventHandler
        
        Public Event ValidationForLicenseCompleted As ValidationForLicenseCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal with wrapped parameters: the arguments become child elements of a
        ''' request element named after the operation, in the listed order. The action and
        ''' namespaces here must agree with what the service expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TrialVersionRegistration", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TrialVersionRegistration(ByVal companyName As String, ByVal LicenseeName As String, ByVal QBVersion As String, ByVal PhoneNo As String, ByVal emailID As String, ByVal macAddress As String, ByVal sysDate As Date) As Object()
            ' The operation name passed to Invoke must match this method's name, since the base
            ' class finds the SOAP attributes by that name. The argument array must follow the
            ' parameter order of the signature. Network and SOAP faults propagate as exceptions
            ' from Invoke.
            Dim results() As Object = Me.Invoke("TrialVersionRegistration", New Object() {companyName, LicenseeName, QBVersion, PhoneNo, emailID, macAddress, sysDate})
            ' Element zero is the operation's return value. A value that is not an object array
            ' makes the cast throw InvalidCastException.
            Return CType(results(0),Object())
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the call cannot be told apart from other pending calls
        ''' in CancelAsync or in the completion event.
        ''' </summary>
        Public Overloads Sub TrialVersionRegistrationAsync(ByVal companyName As String, ByVal LicenseeName As String, ByVal QBVersion As String, ByVal PhoneNo As String, ByVal emailID As String, ByVal macAddress As String, ByVal sysDate As Date)
            Me.TrialVersionRegistrationAsync(companyName, LicenseeName, QBVersion, PhoneNo, emailID, macAddress, sysDate, Nothing)
        End Sub
        
        Public Overloads Sub TrialVersionRegistrationAsync(ByVal companyName As String, ByVal LicenseeName As String, ByVal QBVersion As String, ByVal PhoneNo As String, ByVal emailID As String, ByVal macAddress As String, ByVal sysDate As Date, ByVal userState As Object)
            ' The callback delegate is created once on first use and shared by every later call of
            ' this operation.
            If (Me.TrialVersionRegistrationOperationCompleted Is Nothing) Then
                Me.TrialVersionRegistrationOperationCompleted = AddressOf Me.OnTrialVersionRegistrationOperationCompleted
            End If
            ' Returns at once. The base class later passes an InvokeCompletedEventArgs to the
            ' callback, carrying results, error, cancellation and the given userState.
            Me.InvokeAsync("TrialVersionRegistration", New Object() {companyName, LicenseeName, QBVersion, PhoneNo, emailID, macAddress, sysDate}, Me.TrialVersionRegistrationOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The arg parameter is typed Object to fit SendOrPostCallback. It always holds the
        ''' InvokeCompletedEventArgs built by InvokeAsync.
        ''' </summary>
        Private Sub OnTrialVersionRegistrationOperationCompleted(ByVal arg As Object)
            ' TrialVersionRegistrationCompletedEvent is the backing delegate field that Visual
            ' Basic creates for the event. It is Nothing while no handler is attached.
            If (Not (Me.TrialVersionRegistrationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array is handed over as is. A failed or cancelled call is only
                ' reported when the handler reads Result.
                RaiseEvent TrialVersionRegistrationCompleted(Me, New TrialVersionRegistrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same call pattern as TrialVersionRegistration, but the service returns a single Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ValidationForTrialVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidationForTrialVersion(ByVal activationCode As String, ByVal macAddress As String) As Boolean
            Dim results() As Object = Me.Invoke("ValidationForTrialVersion", New Object() {activationCode, macAddress})
            ' With Option Strict Off, CType turns Nothing into False. A missing value therefore
            ' reads as failed validation rather than throwing.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub ValidationForTrialVersionAsync(ByVal activationCode As String, ByVal macAddress As String)
            ' Same as the three-argument overload, with no userState.
            Me.ValidationForTrialVersionAsync(activationCode, macAddress, Nothing)
        End Sub
        
        Public Overloads Sub ValidationForTrialVersionAsync(ByVal activationCode As String, ByVal macAddress As String, ByVal userState As Object)
            If (Me.ValidationForTrialVersionOperationCompleted Is Nothing) Then
                ' Created lazily, as with the other operations.
                Me.ValidationForTrialVersionOperationCompleted = AddressOf Me.OnValidationForTrialVersionOperationCompleted
            End If
            Me.InvokeAsync("ValidationForTrialVersion", New Object() {activationCode, macAddress}, Me.ValidationForTrialVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidationForTrialVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidationForTrialVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the outcome for the ValidationForTrialVersionCompleted handlers.
                RaiseEvent ValidationForTrialVersionCompleted(Me, New ValidationForTrialVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Wrapped literal call with five string arguments, returning an object array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/OriginalVersionRegistration", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function OriginalVersionRegistration(ByVal companyName As String, ByVal activationCode As String, ByVal macAddress As String, ByVal licenseeName As String, ByVal emailID As String) As Object()
            ' The order of companyName, activationCode, macAddress, licenseeName and emailID must
            ' match the service's parameter order.
            Dim results() As Object = Me.Invoke("OriginalVersionRegistration", New Object() {companyName, activationCode, macAddress, licenseeName, emailID})
            ' Same cast rule as TrialVersionRegistration: a non-array value throws.
            Return CType(results(0),Object())
        End Function
        
        Public Overloads Sub OriginalVersionRegistrationAsync(ByVal companyName As String, ByVal activationCode As String, ByVal macAddress As String, ByVal licenseeName As String, ByVal emailID As String)
            ' Delegates to the full overload with Nothing as userState.
            Me.OriginalVersionRegistrationAsync(companyName, activationCode, macAddress, licenseeName, emailID, Nothing)
        End Sub
        
        Public Overloads Sub OriginalVersionRegistrationAsync(ByVal companyName As String, ByVal activationCode As String, ByVal macAddress As String, ByVal licenseeName As String, ByVal emailID As String, ByVal userState As Object)
            If (Me.OriginalVersionRegistrationOperationCompleted Is Nothing) Then
                Me.OriginalVersionRegistrationOperationCompleted = AddressOf Me.OnOriginalVersionRegistrationOperationCompleted
            End If
            ' Uses the shared callback created just above. The completion path ends in
            ' OriginalVersionRegistrationCompleted.
            Me.InvokeAsync("OriginalVersionRegistration", New Object() {companyName, activationCode, macAddress, licenseeName, emailID}, Me.OriginalVersionRegistrationOperationCompleted, userState)
        End Sub
        
        Private Sub OnOriginalVersionRegistrationOperationCompleted(ByVal arg As Object)
            If (Not (Me.OriginalVersionRegistrationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the four pieces of InvokeCompletedEventArgs into the matching event-args
                ' class.
                RaiseEvent OriginalVersionRegistrationCompleted(Me, New OriginalVersionRegistrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as OriginalVersionRegistration, but the last two arguments are userName and
        ''' hostName.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LicenseRegistration", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LicenseRegistration(ByVal companyName As String, ByVal activationCode As String, ByVal macAddress As String, ByVal userName As String, ByVal hostName As String) As Object()
            ' The argument order must follow the signature so that each value lands in the right
            ' SOAP element.
            Dim results() As Object = Me.Invoke("LicenseRegistration", New Object() {companyName, activationCode, macAddress, userName, hostName})
            Return CType(results(0),Object())
        End Function
        
        Public Overloads Sub LicenseRegistrationAsync(ByVal companyName As String, ByVal activationCode As String, ByVal macAddress As String, ByVal userName As String, ByVal hostName As String)
            ' Delegates with Nothing as userState.
            Me.LicenseRegistrationAsync(companyName, activationCode, macAddress, userName, hostName, Nothing)
        End Sub
        
        Public Overloads Sub LicenseRegistrationAsync(ByVal companyName As String, ByVal activationCode As String, ByVal macAddress As String, ByVal userName As String, ByVal hostName As String, ByVal userState As Object)
            If (Me.LicenseRegistrationOperationCompleted Is Nothing) Then
                Me.LicenseRegistrationOperationCompleted = AddressOf Me.OnLicenseRegistrationOperationCompleted
            End If
            ' Starts the call without blocking. Completion flows through
            ' OnLicenseRegistrationOperationCompleted.
            Me.InvokeAsync("LicenseRegistration", New Object() {companyName, activationCode, macAddress, userName, hostName}, Me.LicenseRegistrationOperationCompleted, userState)
        End Sub
        
        Private Sub OnLicenseRegistrationOperationCompleted(ByVal arg As Object)
            If (Not (Me.LicenseRegistrationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler receives results, error, cancellation and userState together.
                RaiseEvent LicenseRegistrationCompleted(Me, New LicenseRegistrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Boolean result, with the same Nothing-to-False behaviour as ValidationForTrialVersion.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ValidationForOriginalVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidationForOriginalVersion(ByVal licensecode As String, ByVal macAddress As String) As Boolean
            ' The parameter named licensecode is sent first and the MAC address second.
            Dim results() As Object = Me.Invoke("ValidationForOriginalVersion", New Object() {licensecode, macAddress})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub ValidationForOriginalVersionAsync(ByVal licensecode As String, ByVal macAddress As String)
            ' Delegates with Nothing as userState.
            Me.ValidationForOriginalVersionAsync(licensecode, macAddress, Nothing)
        End Sub
        
        Public Overloads Sub ValidationForOriginalVersionAsync(ByVal licensecode As String, ByVal macAddress As String, ByVal userState As Object)
            If (Me.ValidationForOriginalVersionOperationCompleted Is Nothing) Then
                Me.ValidationForOriginalVersionOperationCompleted = AddressOf Me.OnValidationForOriginalVersionOperationCompleted
            End If
            ' Async form of the call above, using the lazily created callback.
            Me.InvokeAsync("ValidationForOriginalVersion", New Object() {licensecode, macAddress}, Me.ValidationForOriginalVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidationForOriginalVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidationForOriginalVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when at least one handler is attached.
                RaiseEvent ValidationForOriginalVersionCompleted(Me, New ValidationForOriginalVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Despite its name, dateStr is a Date value and is serialized as an XML date-time.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetLatestUpdateFile", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLatestUpdateFile(ByVal dateStr As Date) As String()
            Dim results() As Object = Me.Invoke("GetLatestUpdateFile", New Object() {dateStr})
            ' The return value is cast to a string array. Nothing stays Nothing, and any other
            ' type throws.
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub GetLatestUpdateFileAsync(ByVal dateStr As Date)
            ' Delegates with Nothing as userState.
            Me.GetLatestUpdateFileAsync(dateStr, Nothing)
        End Sub
        
        Public Overloads Sub GetLatestUpdateFileAsync(ByVal dateStr As Date, ByVal userState As Object)
            If (Me.GetLatestUpdateFileOperationCompleted Is Nothing) Then
                Me.GetLatestUpdateFileOperationCompleted = AddressOf Me.OnGetLatestUpdateFileOperationCompleted
            End If
            ' Starts the update-file request asynchronously. The result later reaches
            ' GetLatestUpdateFileCompleted.
            Me.InvokeAsync("GetLatestUpdateFile", New Object() {dateStr}, Me.GetLatestUpdateFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLatestUpdateFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLatestUpdateFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the raw results to the event-args type for this operation.
                RaiseEvent GetLatestUpdateFileCompleted(Me, New GetLatestUpdateFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Boolean result. The company name goes first, then the license code.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ValidationForLicense", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidationForLicense(ByVal companyName As String, ByVal licensecode As String) As Boolean
            Dim results() As Object = Me.Invoke("ValidationForLicense", New Object() {companyName, licensecode})
            ' Nothing from the service converts to False here, as in the other validation methods.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub ValidationForLicenseAsync(ByVal companyName As String, ByVal licensecode As String)
            ' Delegates with Nothing as userState.
            Me.ValidationForLicenseAsync(companyName, licensecode, Nothing)
        End Sub
        
        Public Overloads Sub ValidationForLicenseAsync(ByVal companyName As String, ByVal licensecode As String, ByVal userState As Object)
            If (Me.ValidationForLicenseOperationCompleted Is Nothing) Then
                Me.ValidationForLicenseOperationCompleted = AddressOf Me.OnValidationForLicenseOperationCompleted
            End If
            ' Async form of ValidationForLicense. Completion raises ValidationForLicenseCompleted.
            Me.InvokeAsync("ValidationForLicense", New Object() {companyName, licensecode}, Me.ValidationForLicenseOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidationForLicenseOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidationForLicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the outcome for the ValidationForLicenseCompleted handlers.
                RaiseEvent ValidationForLicenseCompleted(Me, New ValidationForLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call started with this userState. Its Completed event then reports
        ''' Cancelled, and reading Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as local for the automatic credential logic in the
        ''' constructor and the Url setter.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' A missing address is treated as not local, so no credentials are switched.
                Return false
            End If
            ' A relative or malformed address makes the Uri constructor throw UriFormatException,
            ' which reaches the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Carries the outcome of an asynchronous TrialVersionRegistration call to event handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TrialVersionRegistrationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The whole response array from the call. Only element zero is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, in practice the proxy's completion callback,
        ''' creates it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Object()
            Get
                ' Throws if the call failed (a TargetInvocationException wrapping the error) or
                ' was cancelled (an InvalidOperationException). Handlers should check Error and
                ' Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' Casts the first response value to an object array, as the blocking method does.
                Return CType(Me.results(0),Object())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of an asynchronous ValidationForTrialVersion call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ValidationForTrialVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw response values. The Boolean answer is at index zero.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by the proxy's completion callback.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Rethrows a stored error or cancellation before any value is read.
                Me.RaiseExceptionIfNecessary
                ' Nothing at index zero converts to False, as in the blocking method.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of an asynchronous OriginalVersionRegistration call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class OriginalVersionRegistrationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw response values from InvokeCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Passes error, cancellation and userState to the base class and keeps the results.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Object()
            Get
                ' Throws when Error is set or Cancelled is True.
                Me.RaiseExceptionIfNecessary
                ' Same cast as the blocking OriginalVersionRegistration method.
                Return CType(Me.results(0),Object())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of an asynchronous LicenseRegistration call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class LicenseRegistrationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw response values. The object array answer is at index zero.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Created by OnLicenseRegistrationOperationCompleted from the InvokeCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Object()
            Get
                ' Reading Result after a failure or cancellation throws, rather than returning
                ' partial data.
                Me.RaiseExceptionIfNecessary
                ' Casts element zero to an object array. A value of another type throws
                ' InvalidCastException.
                Return CType(Me.results(0),Object())
            End Get
        End Property
    End Class
    
End Namespace
