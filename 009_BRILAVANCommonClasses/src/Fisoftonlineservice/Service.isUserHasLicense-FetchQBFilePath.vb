' Wraps a remote SOAP service so that each operation can be called three ways: a blocking method,
' a pair of Async overloads, and a private callback that reports completion as a per-operation
' event. The blocking form sends its arguments through the inherited Invoke and converts the first
' element of the returned array to the declared result type. The Async form sends the same
' argument array through InvokeAsync, reusing one completion delegate per operation that is
' created on first use. When the reply arrives, the callback repackages the base class's
' completion data into that operation's event, but only if a handler is attached.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Fisoftonlineservice
    
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The action string becomes the SOAPAction header, and Literal plus Wrapped means the body
        ''' is one element named after the operation in the given namespace, with one child per
        ''' parameter named after that parameter, so renaming userid or pwd changes the message the
        ''' server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/isUserHasLicense", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.[SoapBindingUse].Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function isUserHasLicense(ByVal userid As String, ByVal pwd As String) As Boolean
            ' Invoke blocks until the reply is parsed, and a server fault surfaces here as an
            ' exception. The array must list the arguments in the same order as the method's
            ' parameters, because the serializer pairs them by position.
            Dim results() As Object = Me.Invoke("isUserHasLicense", New Object() {userid, pwd})
            ' Element 0 is the operation's return value, and any out values would follow it. With
            ' Option Strict Off, CType performs a runtime conversion to Boolean instead of a plain
            ' unbox.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state, so event handlers cannot tell overlapping calls apart,
        ''' and CancelAsync has no specific token to target.
        ''' </summary>
        Public Overloads Sub isUserHasLicenseAsync(ByVal userid As String, ByVal pwd As String)
            Me.isUserHasLicenseAsync(userid, pwd, Nothing)
        End Sub
        
        ''' <summary>
        ''' Use this overload when several requests may be outstanding at once. The userState object
        ''' comes back unchanged in the event args and is the token CancelAsync looks for.
        ''' </summary>
        Public Overloads Sub isUserHasLicenseAsync(ByVal userid As String, ByVal pwd As String, ByVal userState As Object)
            ' The callback delegate is built once per instance and then reused by every later
            ' call, instead of being allocated for each request.
            If (Me.isUserHasLicenseOperationCompleted Is Nothing) Then
                Me.isUserHasLicenseOperationCompleted = AddressOf Me.OnisUserHasLicenseOperationCompleted
            End If
            ' Returns at once without waiting for the network. The base class posts the callback
            ' through the synchronization context captured when this call was made, so a call
            ' started on a UI thread completes on that thread.
            Me.InvokeAsync("isUserHasLicense", New Object() {userid, pwd}, Me.isUserHasLicenseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished request, whether it succeeded, failed or was cancelled. It never
        ''' throws the server error itself; the error only travels inside the event arguments.
        ''' </summary>
        Private Sub OnisUserHasLicenseOperationCompleted(ByVal arg As Object)
            ' The Event-suffixed field is the hidden delegate Visual Basic generates for the
            ' event, and it is Nothing when no handler is attached. In that case the typed
            ' arguments are not built at all, and the outcome is silently dropped.
            If (Not (Me.isUserHasLicenseCompletedEvent) Is Nothing) Then
                ' The cast cannot fail for callbacks registered above, because InvokeAsync always
                ' hands its completion callback an InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded together with Results, so a handler should
                ' check both before reading any result.
                RaiseEvent isUserHasLicenseCompleted(Me, New isUserHasLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped literal layout as the other operations, with deviceid as a third child
        ''' element after userid and pwd.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertUserLicense", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.[SoapBindingUse].Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertUserLicense(ByVal userid As String, ByVal pwd As String, ByVal deviceid As String) As Boolean
            ' All three arguments are Strings, so swapping their order still compiles yet sends
            ' each value under the wrong element name.
            Dim results() As Object = Me.Invoke("InsertUserLicense", New Object() {userid, pwd, deviceid})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Delegates to the four-argument overload with no user state.
        ''' </summary>
        Public Overloads Sub InsertUserLicenseAsync(ByVal userid As String, ByVal pwd As String, ByVal deviceid As String)
            Me.InsertUserLicenseAsync(userid, pwd, deviceid, Nothing)
        End Sub
        
        Public Overloads Sub InsertUserLicenseAsync(ByVal userid As String, ByVal pwd As String, ByVal deviceid As String, ByVal userState As Object)
            If (Me.InsertUserLicenseOperationCompleted Is Nothing) Then
                Me.InsertUserLicenseOperationCompleted = AddressOf Me.OnInsertUserLicenseOperationCompleted
            End If
            ' Must list userid, pwd and deviceid in the same order as the blocking
            ' InsertUserLicense, so both paths send identical requests.
            Me.InvokeAsync("InsertUserLicense", New Object() {userid, pwd, deviceid}, Me.InsertUserLicenseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Follows the same pattern as the other completion handlers: nothing is raised without a
        ''' subscriber.
        ''' </summary>
        Private Sub OnInsertUserLicenseOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertUserLicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertUserLicenseCompleted(Me, New InsertUserLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single argument, so the request body holds only one username child element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Updateuser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.[SoapBindingUse].Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Updateuser(ByVal username As String) As Boolean
            ' A one-element argument array is still needed, since Invoke always expects an array,
            ' even for a single parameter.
            Dim results() As Object = Me.Invoke("Updateuser", New Object() {username})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Convenience overload that forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub UpdateuserAsync(ByVal username As String)
            Me.UpdateuserAsync(username, Nothing)
        End Sub
        
        Public Overloads Sub UpdateuserAsync(ByVal username As String, ByVal userState As Object)
            If (Me.UpdateuserOperationCompleted Is Nothing) Then
                Me.UpdateuserOperationCompleted = AddressOf Me.OnUpdateuserOperationCompleted
            End If
            ' The argument array here must match the blocking Updateuser call element for element.
            Me.InvokeAsync("Updateuser", New Object() {username}, Me.UpdateuserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises UpdateuserCompleted only when something is listening; otherwise the completed
        ''' result is discarded.
        ''' </summary>
        Private Sub OnUpdateuserOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateuserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateuserCompleted(Me, New UpdateuserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is expected to carry a serialized DataSet, which the XML serializer rebuilds
        ''' into a DataSet object before it is returned.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchTransactionDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.[SoapBindingUse].Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchTransactionDetail(ByVal companyID As String, ByVal databaseName As String) As DataSet
            Dim results() As Object = Me.Invoke("FetchTransactionDetail", New Object() {companyID, databaseName})
            ' CType to DataSet is a reference conversion, so a Nothing element passes through as
            ' Nothing, and callers should check for Nothing before using tables.
            Return CType(results(0),DataSet)
        End Function
        
        Public Overloads Sub FetchTransactionDetailAsync(ByVal companyID As String, ByVal databaseName As String)
            Me.FetchTransactionDetailAsync(companyID, databaseName, Nothing)
        End Sub
        
        ''' <summary>
        ''' companyID precedes databaseName here and in the blocking form, and both are Strings, so
        ''' order mistakes are not caught at compile time.
        ''' </summary>
        Public Overloads Sub FetchTransactionDetailAsync(ByVal companyID As String, ByVal databaseName As String, ByVal userState As Object)
            If (Me.FetchTransactionDetailOperationCompleted Is Nothing) Then
                Me.FetchTransactionDetailOperationCompleted = AddressOf Me.OnFetchTransactionDetailOperationCompleted
            End If
            ' The argument array mirrors FetchTransactionDetail exactly, keeping the synchronous
            ' and asynchronous requests identical.
            Me.InvokeAsync("FetchTransactionDetail", New Object() {companyID, databaseName}, Me.FetchTransactionDetailOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the full completion state, including any error, to
        ''' FetchTransactionDetailCompleted subscribers.
        ''' </summary>
        Private Sub OnFetchTransactionDetailOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchTransactionDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchTransactionDetailCompleted(Me, New FetchTransactionDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-argument operation whose reply is deserialized into a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Fetchserverconfig", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.[SoapBindingUse].Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Fetchserverconfig(ByVal companyID As String) As DataSet
            Dim results() As Object = Me.Invoke("Fetchserverconfig", New Object() {companyID})
            ' As with the other DataSet operations, a Nothing return value is handed back as
            ' Nothing rather than as an empty DataSet.
            Return CType(results(0),DataSet)
        End Function
        
        Public Overloads Sub FetchserverconfigAsync(ByVal companyID As String)
            Me.FetchserverconfigAsync(companyID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily creates the completion delegate and then starts the request without blocking.
        ''' </summary>
        Public Overloads Sub FetchserverconfigAsync(ByVal companyID As String, ByVal userState As Object)
            If (Me.FetchserverconfigOperationCompleted Is Nothing) Then
                Me.FetchserverconfigOperationCompleted = AddressOf Me.OnFetchserverconfigOperationCompleted
            End If
            Me.InvokeAsync("Fetchserverconfig", New Object() {companyID}, Me.FetchserverconfigOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Repackages Results, Error, Cancelled and UserState into
        ''' FetchserverconfigCompletedEventArgs for subscribers.
        ''' </summary>
        Private Sub OnFetchserverconfigOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchserverconfigCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchserverconfigCompleted(Me, New FetchserverconfigCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The whole DataSet argument is serialized into the request body, so its schema and rows
        ''' travel with the call. The return type is Object rather than a concrete type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertPayGuard", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.[SoapBindingUse].Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertPayGuard(ByVal responsedataset As DataSet) As Object
            Dim results() As Object = Me.Invoke("InsertPayGuard", New Object() {responsedataset})
            ' Returned without any conversion, unlike the other operations, so callers must
            ' inspect the runtime type of the result themselves.
            Return results(0)
        End Function
        
        Public Overloads Sub InsertPayGuardAsync(ByVal responsedataset As DataSet)
            Me.InsertPayGuardAsync(responsedataset, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends the same single DataSet argument as the blocking call, reusing one delegate across
        ''' calls.
        ''' </summary>
        Public Overloads Sub InsertPayGuardAsync(ByVal responsedataset As DataSet, ByVal userState As Object)
            If (Me.InsertPayGuardOperationCompleted Is Nothing) Then
                Me.InsertPayGuardOperationCompleted = AddressOf Me.OnInsertPayGuardOperationCompleted
            End If
            ' The DataSet reference is placed in the argument array and serialized when the
            ' request is sent, not at the moment this method returns.
            Me.InvokeAsync("InsertPayGuard", New Object() {responsedataset}, Me.InsertPayGuardOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the untyped result in InsertPayGuardCompletedEventArgs, with no conversion applied
        ''' here.
        ''' </summary>
        Private Sub OnInsertPayGuardOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertPayGuardCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertPayGuardCompleted(Me, New InsertPayGuardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Despite the name, the reply is read as a Boolean, not a number.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCardDataTokenCount", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.[SoapBindingUse].Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCardDataTokenCount(ByVal companyID As String, ByVal databaseName As String, ByVal customerName As String) As Boolean
            Dim results() As Object = Me.Invoke("GetCardDataTokenCount", New Object() {companyID, databaseName, customerName})
            ' Converts element 0 to Boolean in the same way as the other Boolean operations.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub GetCardDataTokenCountAsync(ByVal companyID As String, ByVal databaseName As String, ByVal customerName As String)
            Me.GetCardDataTokenCountAsync(companyID, databaseName, customerName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Three String arguments go in companyID, databaseName, customerName order, matching the
        ''' blocking method.
        ''' </summary>
        Public Overloads Sub GetCardDataTokenCountAsync(ByVal companyID As String, ByVal databaseName As String, ByVal customerName As String, ByVal userState As Object)
            If (Me.GetCardDataTokenCountOperationCompleted Is Nothing) Then
                Me.GetCardDataTokenCountOperationCompleted = AddressOf Me.OnGetCardDataTokenCountOperationCompleted
            End If
            Me.InvokeAsync("GetCardDataTokenCount", New Object() {companyID, databaseName, customerName}, Me.GetCardDataTokenCountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetCardDataTokenCountCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnGetCardDataTokenCountOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCardDataTokenCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCardDataTokenCountCompleted(Me, New GetCardDataTokenCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same two arguments in the same order as FetchTransactionDetail but names a
        ''' different SOAP action, so only the action string and element name distinguish the two
        ''' requests.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchCustomerDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.[SoapBindingUse].Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchCustomerDetail(ByVal companyID As String, ByVal databaseName As String) As DataSet
            Dim results() As Object = Me.Invoke("FetchCustomerDetail", New Object() {companyID, databaseName})
            ' A Nothing reply yields Nothing, not an empty DataSet.
            Return CType(results(0),DataSet)
        End Function
        
        Public Overloads Sub FetchCustomerDetailAsync(ByVal companyID As String, ByVal databaseName As String)
            Me.FetchCustomerDetailAsync(companyID, databaseName, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request without blocking; completion arrives through
        ''' OnFetchCustomerDetailOperationCompleted.
        ''' </summary>
        Public Overloads Sub FetchCustomerDetailAsync(ByVal companyID As String, ByVal databaseName As String, ByVal userState As Object)
            If (Me.FetchCustomerDetailOperationCompleted Is Nothing) Then
                Me.FetchCustomerDetailOperationCompleted = AddressOf Me.OnFetchCustomerDetailOperationCompleted
            End If
            Me.InvokeAsync("FetchCustomerDetail", New Object() {companyID, databaseName}, Me.FetchCustomerDetailOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same guard and repackaging steps as the other handlers.
        ''' </summary>
        Private Sub OnFetchCustomerDetailOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchCustomerDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchCustomerDetailCompleted(Me, New FetchCustomerDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameter order is qbFile then companyID, which is the reverse of the operations where
        ''' companyID comes first. Both are Strings, so a swapped call compiles and sends the values
        ''' under the wrong element names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateQBFilePath", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.[SoapBindingUse].Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateQBFilePath(ByVal qbFile As String, ByVal companyID As String) As Boolean
            Dim results() As Object = Me.Invoke("UpdateQBFilePath", New Object() {qbFile, companyID})
            ' A Boolean reply is converted from element 0, as in the other Boolean operations.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub UpdateQBFilePathAsync(ByVal qbFile As String, ByVal companyID As String)
            Me.UpdateQBFilePathAsync(qbFile, companyID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Keeps the qbFile, companyID order so that the asynchronous request matches
        ''' UpdateQBFilePath.
        ''' </summary>
        Public Overloads Sub UpdateQBFilePathAsync(ByVal qbFile As String, ByVal companyID As String, ByVal userState As Object)
            If (Me.UpdateQBFilePathOperationCompleted Is Nothing) Then
                Me.UpdateQBFilePathOperationCompleted = AddressOf Me.OnUpdateQBFilePathOperationCompleted
            End If
            Me.InvokeAsync("UpdateQBFilePath", New Object() {qbFile, companyID}, Me.UpdateQBFilePathOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the completion data, including any Error, to UpdateQBFilePathCompleted
        ''' subscribers.
        ''' </summary>
        Private Sub OnUpdateQBFilePathOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateQBFilePathCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateQBFilePathCompleted(Me, New UpdateQBFilePathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Single-argument lookup whose reply is a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchQBFilePath", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.[SoapBindingUse].Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchQBFilePath(ByVal companyID As String) As String
            Dim results() As Object = Me.Invoke("FetchQBFilePath", New Object() {companyID})
            ' CType to String passes Nothing through unchanged, so callers should be ready for
            ' Nothing as well as an empty string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub FetchQBFilePathAsync(ByVal companyID As String)
            Me.FetchQBFilePathAsync(companyID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the delegate on first use and then sends the single companyID argument
        ''' asynchronously.
        ''' </summary>
        Public Overloads Sub FetchQBFilePathAsync(ByVal companyID As String, ByVal userState As Object)
            If (Me.FetchQBFilePathOperationCompleted Is Nothing) Then
                Me.FetchQBFilePathOperationCompleted = AddressOf Me.OnFetchQBFilePathOperationCompleted
            End If
            Me.InvokeAsync("FetchQBFilePath", New Object() {companyID}, Me.FetchQBFilePathOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The last of the per-operation completion handlers, following the same subscriber check
        ''' as the others.
        ''' </summary>
        Private Sub OnFetchQBFilePathOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchQBFilePathCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A handler reading the result should first check Error and Cancelled in the
                ' forwarded arguments.
                RaiseEvent FetchQBFilePathCompleted(Me, New FetchQBFilePathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
