' Calls a remote SOAP web service and turns its replies into typed .NET values. For each
' operation, a blocking method packs its arguments into an ordered Object array, passes them to
' Invoke and casts the first reply element. A pair of Async overloads starts the same call through
' InvokeAsync with a completion delegate that is created once and then reused. The matching
' private handler wraps the InvokeCompletedEventArgs in an operation-specific CompletedEventArgs
' and raises the operation's event, and those argument classes keep the raw reply array and
' rethrow any error or cancellation when Result is read.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Fisoftonlineservice
    
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Runs when an IPCommerceChangePassword call started through InvokeAsync finishes.
        ''' IPCommerceChangePasswordCompletedEvent is the backing field VB creates for the event,
        ''' and it stays Nothing until a handler is attached, so with no listener no arguments are
        ''' built and nothing is raised. The Object argument has to be the InvokeCompletedEventArgs
        ''' that InvokeAsync hands to its callback, or the CType below throws InvalidCastException.
        ''' </summary>
        Private Sub OnIPCommerceChangePasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.IPCommerceChangePasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. Raising the
                ' event does not throw on a failed call; the failure only surfaces when a handler
                ' reads Result on the new arguments.
                RaiseEvent IPCommerceChangePasswordCompleted(Me, New IPCommerceChangePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Declares a document/literal SOAP operation with wrapped parameters: userid and password
        ''' travel as child elements of one element named after the operation, and the action string
        ''' tells the server which operation is meant. Invoke finds this attribute through the
        ''' method name string it is given, so that string has to stay equal to the method's own
        ''' name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckPDAUserValidation", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckPDAUserValidation(ByVal userid As String, ByVal password As String) As Boolean
            ' Blocks the calling thread until the reply arrives. A SOAP fault or a transport error
            ' is thrown here as an exception; it is never turned into a False result. The array
            ' order userid, password must follow the parameter order of this method.
            Dim results() As Object = Me.Invoke("CheckPDAUserValidation", New Object() {userid, password})
            ' results(0) holds the deserialized return value, and CType unboxes it to Boolean for
            ' the caller.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as userState, so the completion event gives handlers no caller state to
        ''' tell this call apart from others.
        ''' </summary>
        Public Overloads Sub CheckPDAUserValidationAsync(ByVal userid As String, ByVal password As String)
            Me.CheckPDAUserValidationAsync(userid, password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once without waiting for the reply. The outcome arrives later through
        ''' CheckPDAUserValidationCompleted, which is raised through the synchronization context
        ''' that was current when the call started, so in a Windows Forms application the handler
        ''' runs on the UI thread.
        ''' </summary>
        Public Overloads Sub CheckPDAUserValidationAsync(ByVal userid As String, ByVal password As String, ByVal userState As Object)
            ' Creates the completion delegate on first use and keeps it in the field, so later
            ' calls reuse one delegate and do not allocate a new one each time.
            If (Me.CheckPDAUserValidationOperationCompleted Is Nothing) Then
                Me.CheckPDAUserValidationOperationCompleted = AddressOf Me.OnCheckPDAUserValidationOperationCompleted
            End If
            ' userState is stored with the pending operation and comes back as UserState in the
            ' event arguments. Giving each concurrent call its own userState object lets handlers
            ' match replies to requests and lets CancelAsync target one call.
            Me.InvokeAsync("CheckPDAUserValidation", New Object() {userid, password}, Me.CheckPDAUserValidationOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Translates the generic completion data into CheckPDAUserValidationCompletedEventArgs so
        ''' handlers can read a typed Boolean Result. If no handler is attached, the completion is
        ''' dropped without any error.
        ''' </summary>
        Private Sub OnCheckPDAUserValidationOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckPDAUserValidationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckPDAUserValidationCompleted(Me, New CheckPDAUserValidationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same document/literal wrapped binding as the other operations. Here three string
        ''' arguments are sent under the operation's wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IsInvoiceNumberExist", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsInvoiceNumberExist(ByVal invoiceNumber As String, ByVal companyID As String, ByVal databaseName As String) As Boolean
            ' The order invoiceNumber, companyID, databaseName is fixed by the parameter order of
            ' this method. Swapping two of these strings still compiles and type-checks, but it
            ' sends the values in the wrong fields.
            Dim results() As Object = Me.Invoke("IsInvoiceNumberExist", New Object() {invoiceNumber, companyID, databaseName})
            ' The server's Boolean answer is returned as is; any failure shows up as an exception
            ' from Invoke, never as False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Convenience overload that supplies Nothing as the userState.
        ''' </summary>
        Public Overloads Sub IsInvoiceNumberExistAsync(ByVal invoiceNumber As String, ByVal companyID As String, ByVal databaseName As String)
            Me.IsInvoiceNumberExistAsync(invoiceNumber, companyID, databaseName, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate field is filled lazily on the first asynchronous call and shared by all
        ''' later ones. The argument array uses the same order as the blocking version.
        ''' </summary>
        Public Overloads Sub IsInvoiceNumberExistAsync(ByVal invoiceNumber As String, ByVal companyID As String, ByVal databaseName As String, ByVal userState As Object)
            If (Me.IsInvoiceNumberExistOperationCompleted Is Nothing) Then
                Me.IsInvoiceNumberExistOperationCompleted = AddressOf Me.OnIsInvoiceNumberExistOperationCompleted
            End If
            ' Returns immediately. IsInvoiceNumberExistCompleted is raised after the reply or the
            ' error arrives.
            Me.InvokeAsync("IsInvoiceNumberExist", New Object() {invoiceNumber, companyID, databaseName}, Me.IsInvoiceNumberExistOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises IsInvoiceNumberExistCompleted only if at least one handler is attached; errors
        ''' and cancellation travel inside the event arguments and are not thrown here.
        ''' </summary>
        Private Sub OnIsInvoiceNumberExistOperationCompleted(ByVal arg As Object)
            If (Not (Me.IsInvoiceNumberExistCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IsInvoiceNumberExistCompleted(Me, New IsInvoiceNumberExistCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply of this operation is a serialized DataSet, so the client gets its schema and
        ''' rows back as a DataSet object.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchUserdetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchUserdetail(ByVal companyid As String) As System.Data.DataSet
            ' A single companyid string is the only argument sent.
            Dim results() As Object = Me.Invoke("FetchUserdetail", New Object() {companyid})
            ' CType of a missing value gives Nothing, not an exception, so a caller should check
            ' for Nothing before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards to the four-argument form with Nothing as userState.
        ''' </summary>
        Public Overloads Sub FetchUserdetailAsync(ByVal companyid As String)
            Me.FetchUserdetailAsync(companyid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Reuses the cached completion delegate after the first call. The reply DataSet reaches
        ''' handlers through FetchUserdetailCompletedEventArgs.Result.
        ''' </summary>
        Public Overloads Sub FetchUserdetailAsync(ByVal companyid As String, ByVal userState As Object)
            If (Me.FetchUserdetailOperationCompleted Is Nothing) Then
                Me.FetchUserdetailOperationCompleted = AddressOf Me.OnFetchUserdetailOperationCompleted
            End If
            Me.InvokeAsync("FetchUserdetail", New Object() {companyid}, Me.FetchUserdetailOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds FetchUserdetailCompletedEventArgs from the raw completion data; the DataSet is
        ''' cast only later, when a handler reads Result.
        ''' </summary>
        Private Sub OnFetchUserdetailOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchUserdetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchUserdetailCompleted(Me, New FetchUserdetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike Adduser, this operation sends only the user name and no company or database
        ''' argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Deleteuser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Deleteuser(ByVal username As String) As Boolean
            ' Sends username as the only element of the request wrapper and waits for the Boolean
            ' reply.
            Dim results() As Object = Me.Invoke("Deleteuser", New Object() {username})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts the call without any caller state.
        ''' </summary>
        Public Overloads Sub DeleteuserAsync(ByVal username As String)
            Me.DeleteuserAsync(username, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion delegate is created once per proxy instance. The Boolean outcome arrives
        ''' through DeleteuserCompleted.
        ''' </summary>
        Public Overloads Sub DeleteuserAsync(ByVal username As String, ByVal userState As Object)
            If (Me.DeleteuserOperationCompleted Is Nothing) Then
                Me.DeleteuserOperationCompleted = AddressOf Me.OnDeleteuserOperationCompleted
            End If
            Me.InvokeAsync("Deleteuser", New Object() {username}, Me.DeleteuserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DeleteuserCompleted with the outcome, the error or the cancellation flag, if
        ''' anyone is listening.
        ''' </summary>
        Private Sub OnDeleteuserOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteuserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteuserCompleted(Me, New DeleteuserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends four string arguments inside one wrapper element named after the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Adduser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Adduser(ByVal companyID As String, ByVal databaseName As String, ByVal username As String, ByVal password As String) As Boolean
            ' The order companyID, databaseName, username, password is fixed by the method's
            ' parameter order. Because all four are strings, passing them in a different order
            ' compiles but sends each value in the wrong field.
            Dim results() As Object = Me.Invoke("Adduser", New Object() {companyID, databaseName, username, password})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards the four values unchanged and adds Nothing as userState.
        ''' </summary>
        Public Overloads Sub AdduserAsync(ByVal companyID As String, ByVal databaseName As String, ByVal username As String, ByVal password As String)
            Me.AdduserAsync(companyID, databaseName, username, password, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the same request as Adduser without blocking. The Boolean reply is read later
        ''' from AdduserCompletedEventArgs.Result.
        ''' </summary>
        Public Overloads Sub AdduserAsync(ByVal companyID As String, ByVal databaseName As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            If (Me.AdduserOperationCompleted Is Nothing) Then
                Me.AdduserOperationCompleted = AddressOf Me.OnAdduserOperationCompleted
            End If
            Me.InvokeAsync("Adduser", New Object() {companyID, databaseName, username, password}, Me.AdduserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the generic completion data into AdduserCompletedEventArgs and raises
        ''' AdduserCompleted when a handler is attached.
        ''' </summary>
        Private Sub OnAdduserOperationCompleted(ByVal arg As Object)
            If (Not (Me.AdduserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AdduserCompleted(Me, New AdduserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a DataSet built from the serialized reply; a missing reply value comes back as
        ''' Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchLoggedUsers", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchLoggedUsers(ByVal companyid As String) As System.Data.DataSet
            ' companyid is the only argument sent.
            Dim results() As Object = Me.Invoke("FetchLoggedUsers", New Object() {companyid})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Overload without caller state.
        ''' </summary>
        Public Overloads Sub FetchLoggedUsersAsync(ByVal companyid As String)
            Me.FetchLoggedUsersAsync(companyid, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is cached in FetchLoggedUsersOperationCompleted after the first call, and
        ''' the reply is delivered through FetchLoggedUsersCompleted.
        ''' </summary>
        Public Overloads Sub FetchLoggedUsersAsync(ByVal companyid As String, ByVal userState As Object)
            If (Me.FetchLoggedUsersOperationCompleted Is Nothing) Then
                Me.FetchLoggedUsersOperationCompleted = AddressOf Me.OnFetchLoggedUsersOperationCompleted
            End If
            Me.InvokeAsync("FetchLoggedUsers", New Object() {companyid}, Me.FetchLoggedUsersOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises FetchLoggedUsersCompleted only when a handler is attached, passing the raw
        ''' results on for a later typed read.
        ''' </summary>
        Private Sub OnFetchLoggedUsersOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchLoggedUsersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchLoggedUsersCompleted(Me, New FetchLoggedUsersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base CancelAsync is Protected; Shadows re-declares it as Public so that callers of
        ''' this proxy can cancel a pending Async call. The userState must be the same object that
        ''' was passed to the Async overload, and a cancelled call completes with Cancelled set to
        ''' True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether url points at this machine through the name localhost on an unprivileged
        ''' port. For example, a localhost address on port 8080 gives True, while the same host on
        ''' the default HTTP port 80 gives False. A host given as a loopback IP address does not
        ''' match the name comparison, so it also gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before any parsing, so a missing URL never reaches the Uri
            ' constructor.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Needs an absolute URL: a relative or malformed string makes the Uri constructor
            ' throw UriFormatException, and this method does not catch it.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both tests must hold. The host comparison ignores case, so LOCALHOST and localhost
            ' both match; ports below 1024 give False even on localhost.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Typed result for an asynchronous isUserHasLicense call: Result reads the first reply element
    ''' as a Boolean. Only code in this assembly can create an instance, because the constructor is
    ''' Friend.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class isUserHasLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw reply array as InvokeAsync delivered it; it is cast only when Result is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' exception, cancelled and userState go to AsyncCompletedEventArgs, which exposes them as
        ''' Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws instead of returning a value when the call failed or was cancelled: a set
                ' Error is thrown wrapped in a TargetInvocationException, and cancellation throws
                ' InvalidOperationException. Handlers should therefore check Error and Cancelled
                ' before reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean outcome of an asynchronous InsertUserLicense call. Reading Result rethrows the
    ''' call's error or cancellation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class InsertUserLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Unboxes results(0) to Boolean after the failure check.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for an Updateuser call, exposing the server's Boolean answer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateuserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws when Error is set or the call was cancelled; only otherwise does it unbox the
        ''' first reply element.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data whose Result is the DataSet the FetchTransactionDetail operation returned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FetchTransactionDetailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' CType of a missing reply value gives Nothing instead of throwing, so handlers should
        ''' check the returned DataSet before use.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for Fetchserverconfig; Result is a DataSet that may be Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FetchserverconfigCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Calls RaiseExceptionIfNecessary first, so no cast is attempted when the call failed.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for InsertPayGuard. Unlike the other classes here, Result is the untyped
    ''' first reply element and is not cast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class InsertPayGuardCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns results(0) as Object; the caller has to cast it to whatever type it expects.
        ''' </summary>
        Public ReadOnly Property Result() As Object
            Get
                Me.RaiseExceptionIfNecessary
                Return Me.results(0)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for GetCardDataTokenCount, whose reply is read as a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCardDataTokenCountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' If the reply element is not a Boolean, the CType here throws InvalidCastException when
        ''' Result is read.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data carrying the DataSet returned by FetchCustomerDetail.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FetchCustomerDetailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Checks for a failure first and then casts the first reply element to DataSet.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean outcome of an asynchronous UpdateQBFilePath call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateQBFilePathCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The failure check runs before the unboxing, so a failed call never yields a default
        ''' False.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for FetchQBFilePath, exposing the reply as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FetchQBFilePathCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A missing reply value comes back as Nothing rather than as an exception, after the error
        ''' and cancellation check.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean outcome of an asynchronous UpdateCompanyNametoDB call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateCompanyNametoDBCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on error or cancellation and otherwise unboxes the first reply element.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data whose Result is the DataSet returned by FetchCompanyDetailsByActivationCode.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class FetchCompanyDetailsByActivationCodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The cast gives Nothing when the reply carried no DataSet, so handlers should test for
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean outcome of an asynchronous UpgradePayguardValues call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpgradePayguardValuesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same guard-then-unbox sequence as the other Boolean results.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean outcome of an asynchronous UpgradeTRCValues call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpgradeTRCValuesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading this rethrows any failure from the call before the first reply element is
        ''' unboxed.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Boolean outcome of an asynchronous SendPaymentReceipt call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SendPaymentReceiptCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A transport failure or SOAP fault is thrown here when Result is read, not when the event
        ''' is raised.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data carrying the DataSet returned by GetLicenseDetailsByActivationCode.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLicenseDetailsByActivationCodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Casts results(0) to DataSet after the failure check; a missing value yields Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for GateCurrentDateFromServer. The reply is handed over as the String the
    ''' service sent and is not parsed into a date.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GateCurrentDateFromServerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Any date parsing is left to the caller, because this only casts the reply to String
        ''' after checking for failure.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of an asynchronous GateMD5HashCodeBrilaVanUpdate call, returned as the String the
    ''' service sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GateMD5HashCodeBrilaVanUpdateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw reply array; only its first element is ever read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Rethrows a failure first and then returns the String reply, or Nothing when the reply
        ''' had no value.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for Getlatestversion, exposing the reply as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetlatestversionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Unlike a Boolean result, a missing String reply does not throw here; it simply comes
        ''' back as Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for GetIpAddress, exposing the reply as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetIpAddressCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on error or cancellation; otherwise it casts the first reply element to String.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for GetEmailIdCompany, exposing the reply as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetEmailIdCompanyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The same check-then-cast pattern as the other String results.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for GetCompanyNameOnMail, exposing the reply as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCompanyNameOnMailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' After RaiseExceptionIfNecessary, the first reply element is returned as a String, or as
        ''' Nothing if absent.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for Helloworld, exposing the reply as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HelloworldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading this on a cancelled call throws InvalidOperationException instead of returning
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for GetTrcvalue, exposing the reply as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTrcvalueCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The value is returned as the raw String; this does no numeric conversion.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for GetPayguardTransactionvalue, exposing the reply as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetPayguardTransactionvalueCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Rethrows any failure from the call, then casts the first reply element to String.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
