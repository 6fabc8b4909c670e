' Exposes the operations of a remote SOAP web service as typed methods that send strings or
' DataSets and return a string, a DataSet or a Boolean. Each operation has three parts: a blocking
' method, a short Async overload, and a full Async overload. The blocking method packs its
' arguments into an object array in parameter order, passes it to the inherited Invoke, and casts
' the first returned element to its declared type. The full Async overload starts InvokeAsync with
' a callback kept for that operation. When the call finishes, that operation's private handler
' turns the generic completion data into the operation's own event args and raises its Completed
' event. The members share only the per-operation callback fields, the event backing fields, and
' the endpoint and connection settings held by the inherited client class.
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
        ''' The attribute gives the base class the SOAPAction header and the request and response
        ''' namespaces for this operation. With Literal and Wrapped, the body is one element named
        ''' after the operation, and each parameter becomes a child element under its declared name.
        ''' Renaming or reordering a parameter therefore changes what the service receives, even
        ''' though the Visual Basic code still compiles.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetETrcvalue", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetETrcvalue(ByVal companyid As String, ByVal dbname As String, ByVal customername As String) As String
            ' Invoke blocks until the HTTP response arrives. It finds this operation's metadata by
            ' the name string and serializes the array against the parameter list by position, so
            ' the array must stay companyid, dbname, customername. A SOAP fault returned by the
            ' service surfaces here as a thrown exception, not as a return value.
            Dim results() As Object = Me.Invoke("GetETrcvalue", New Object() {companyid, dbname, customername})
            ' Element 0 of the returned array is the operation's return value. If the service
            ' sends no value, CType leaves it as Nothing, so callers must handle a Nothing string
            ' as well as an empty one.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the state object, so a Completed handler receives Nothing for
        ''' UserState and cannot tell several calls made through this overload apart.
        ''' </summary>
        Public Overloads Sub GetETrcvalueAsync(ByVal companyid As String, ByVal dbname As String, ByVal customername As String)
            Me.GetETrcvalueAsync(companyid, dbname, customername, Nothing)
        End Sub
        
        ''' <summary>
        ''' Use this overload when several calls may be in flight: the userState given here comes
        ''' back unchanged in the Completed event args, which lets a handler match each result to
        ''' its request.
        ''' </summary>
        Public Overloads Sub GetETrcvalueAsync(ByVal companyid As String, ByVal dbname As String, ByVal customername As String, ByVal userState As Object)
            ' The delegate is created on the first async call and cached in the instance field, so
            ' later calls reuse it; nothing in the class ever clears it.
            If (Me.GetETrcvalueOperationCompleted Is Nothing) Then
                Me.GetETrcvalueOperationCompleted = AddressOf Me.OnGetETrcvalueOperationCompleted
            End If
            ' InvokeAsync returns at once while the request runs in the background. The stored
            ' callback is later posted through the synchronization context captured at this point,
            ' so in a UI application the event is raised on the thread that started the call.
            Me.InvokeAsync("GetETrcvalue", New Object() {companyid, dbname, customername}, Me.GetETrcvalueOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once for each finished async GetETrcvalue call, whether it succeeded, failed or
        ''' was cancelled.
        ''' </summary>
        Private Sub OnGetETrcvalueOperationCompleted(ByVal arg As Object)
            ' GetETrcvalueCompletedEvent is the backing field Visual Basic generates for the
            ' GetETrcvalueCompleted event. With no handler attached, the result and any error are
            ' discarded without notice.
            If (Not (Me.GetETrcvalueCompletedEvent) Is Nothing) Then
                ' The callback parameter is typed Object because it is a SendOrPostCallback; the
                ' cast recovers the completion data that InvokeAsync passes to it.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the results array, the error (set when the call failed), the cancelled
                ' flag and the caller's userState into the operation-specific args, so a handler
                ' sees the same four values the base class produced.
                RaiseEvent GetETrcvalueCompleted(Me, New GetETrcvalueCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same document/literal wrapped binding as GetETrcvalue. Only the action and element names
        ''' differ, and those must match what the service publishes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/updateTrcValue", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateTrcValue(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal newtrcvalue As String) As String
            ' Here dbname comes before companyid, the reverse of GetETrcvalue. A caller who passes
            ' the two values in the wrong order gets no error; the request simply carries each
            ' value under the other's element.
            Dim results() As Object = Me.Invoke("updateTrcValue", New Object() {dbname, companyid, customername, newtrcvalue})
            ' The reply comes back as text whose meaning is set by the service; the cast does no
            ' parsing or checking of its content.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' For example, updateTrcValueAsync("db1", "c1", "cust", "5") forwards to the next overload
        ''' with Nothing as the state, which InvokeAsync then places in the event args' UserState.
        ''' </summary>
        Public Overloads Sub updateTrcValueAsync(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal newtrcvalue As String)
            Me.updateTrcValueAsync(dbname, companyid, customername, newtrcvalue, Nothing)
        End Sub
        
        Public Overloads Sub updateTrcValueAsync(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal newtrcvalue As String, ByVal userState As Object)
            ' Each operation has its own callback field and handler, so starting this call never
            ' wires or fires another operation's event.
            If (Me.updateTrcValueOperationCompleted Is Nothing) Then
                Me.updateTrcValueOperationCompleted = AddressOf Me.OnupdateTrcValueOperationCompleted
            End If
            ' newtrcvalue travels as the fourth child element, after dbname, companyid and
            ' customername.
            Me.InvokeAsync("updateTrcValue", New Object() {dbname, companyid, customername, newtrcvalue}, Me.updateTrcValueOperationCompleted, userState)
        End Sub
        
        Private Sub OnupdateTrcValueOperationCompleted(ByVal arg As Object)
            ' If no updateTrcValueCompleted handler is attached, a failed update is never reported
            ' to the program.
            If (Not (Me.updateTrcValueCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updateTrcValueCompleted(Me, New updateTrcValueCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This binding differs from updateTrcValue only in its action name and a fifth parameter;
        ''' both parameter lists must keep matching the service's schema.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/updatePayguardValues", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updatePayguardValues(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal newtrcvalue As String, ByVal PayguardType As String) As String
            ' The array order is dbname, companyid, customername, newtrcvalue, PayguardType,
            ' mirroring the parameter list that Invoke serializes by position.
            Dim results() As Object = Me.Invoke("updatePayguardValues", New Object() {dbname, companyid, customername, newtrcvalue, PayguardType})
            ' The service's string reply is returned unchanged; any status text it carries has to
            ' be read by the caller.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards all five values plus Nothing, so handlers of calls started here read UserState
        ''' as Nothing.
        ''' </summary>
        Public Overloads Sub updatePayguardValuesAsync(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal newtrcvalue As String, ByVal PayguardType As String)
            Me.updatePayguardValuesAsync(dbname, companyid, customername, newtrcvalue, PayguardType, Nothing)
        End Sub
        
        ''' <summary>
        ''' Carries the same five values as the blocking method plus the state object that comes
        ''' back in updatePayguardValuesCompleted.
        ''' </summary>
        Public Overloads Sub updatePayguardValuesAsync(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal newtrcvalue As String, ByVal PayguardType As String, ByVal userState As Object)
            If (Me.updatePayguardValuesOperationCompleted Is Nothing) Then
                Me.updatePayguardValuesOperationCompleted = AddressOf Me.OnupdatePayguardValuesOperationCompleted
            End If
            ' The background request is sent with the same five-element payload the blocking call
            ' builds, so the two forms reach the service identically.
            Me.InvokeAsync("updatePayguardValues", New Object() {dbname, companyid, customername, newtrcvalue, PayguardType}, Me.updatePayguardValuesOperationCompleted, userState)
        End Sub
        
        Private Sub OnupdatePayguardValuesOperationCompleted(ByVal arg As Object)
            ' Raising only when a handler exists means the completion args are not built when
            ' nobody listens.
            If (Not (Me.updatePayguardValuesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updatePayguardValuesCompleted(Me, New updatePayguardValuesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' GetPayguardvalues puts companyid first, like GetETrcvalue, while the Payguard update
        ''' operations put dbname first.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPayguardvalues", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPayguardvalues(ByVal companyid As String, ByVal dbname As String, ByVal customername As String, ByVal PayguardType As String) As String
            ' PayguardType is the fourth element; a caller reusing arguments from
            ' updatePayguardValues must reorder them, because the two operations take their
            ' arguments in different orders.
            Dim results() As Object = Me.Invoke("GetPayguardvalues", New Object() {companyid, dbname, customername, PayguardType})
            ' A Nothing reply stays Nothing after the cast, so string methods called on it without
            ' a check would throw.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetPayguardvaluesAsync(ByVal companyid As String, ByVal dbname As String, ByVal customername As String, ByVal PayguardType As String)
            Me.GetPayguardvaluesAsync(companyid, dbname, customername, PayguardType, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same userState is passed to InvokeAsync and returned in
        ''' GetPayguardvaluesCompletedEventArgs, which is how a handler correlates overlapping
        ''' queries.
        ''' </summary>
        Public Overloads Sub GetPayguardvaluesAsync(ByVal companyid As String, ByVal dbname As String, ByVal customername As String, ByVal PayguardType As String, ByVal userState As Object)
            If (Me.GetPayguardvaluesOperationCompleted Is Nothing) Then
                Me.GetPayguardvaluesOperationCompleted = AddressOf Me.OnGetPayguardvaluesOperationCompleted
            End If
            Me.InvokeAsync("GetPayguardvalues", New Object() {companyid, dbname, customername, PayguardType}, Me.GetPayguardvaluesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetPayguardvaluesOperationCompleted(ByVal arg As Object)
            ' Checked on every completion, so a handler attached after the call started but before
            ' it finished still receives the result.
            If (Not (Me.GetPayguardvaluesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPayguardvaluesCompleted(Me, New GetPayguardvaluesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five string parameters, the fourth named payguard, each sent as a child element under
        ''' that name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdatePayguardTransaction", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdatePayguardTransaction(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal payguard As String, ByVal TransactionType As String) As String
            ' Order is dbname, companyid, customername, payguard, TransactionType; the service
            ' sees these positions as named elements, so moving an argument moves its value to
            ' another element.
            Dim results() As Object = Me.Invoke("UpdatePayguardTransaction", New Object() {dbname, companyid, customername, payguard, TransactionType})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub UpdatePayguardTransactionAsync(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal payguard As String, ByVal TransactionType As String)
            Me.UpdatePayguardTransactionAsync(dbname, companyid, customername, payguard, TransactionType, Nothing)
        End Sub
        
        ''' <summary>
        ''' Both Async overloads end here, so any change to how this request is started belongs in
        ''' this method only.
        ''' </summary>
        Public Overloads Sub UpdatePayguardTransactionAsync(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal payguard As String, ByVal TransactionType As String, ByVal userState As Object)
            If (Me.UpdatePayguardTransactionOperationCompleted Is Nothing) Then
                Me.UpdatePayguardTransactionOperationCompleted = AddressOf Me.OnUpdatePayguardTransactionOperationCompleted
            End If
            Me.InvokeAsync("UpdatePayguardTransaction", New Object() {dbname, companyid, customername, payguard, TransactionType}, Me.UpdatePayguardTransactionOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdatePayguardTransactionOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the transaction update's outcome, success or error, is
            ' discarded.
            If (Not (Me.UpdatePayguardTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdatePayguardTransactionCompleted(Me, New UpdatePayguardTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only two arguments, a database name and an identifier; the second parameter's
        ''' spelling comnayid is the element name written into the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CreatePayguardTransactionTable", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreatePayguardTransactionTable(ByVal dbname As String, ByVal comnayid As String) As String
            ' The parameter name, not the local variable passed in, decides the element name, so
            ' renaming comnayid here would change the request even though the call site is
            ' unaffected.
            Dim results() As Object = Me.Invoke("CreatePayguardTransactionTable", New Object() {dbname, comnayid})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing for the state, so every CreatePayguardTransactionTableCompleted event
        ''' raised from this overload has a Nothing UserState.
        ''' </summary>
        Public Overloads Sub CreatePayguardTransactionTableAsync(ByVal dbname As String, ByVal comnayid As String)
            Me.CreatePayguardTransactionTableAsync(dbname, comnayid, Nothing)
        End Sub
        
        Public Overloads Sub CreatePayguardTransactionTableAsync(ByVal dbname As String, ByVal comnayid As String, ByVal userState As Object)
            If (Me.CreatePayguardTransactionTableOperationCompleted Is Nothing) Then
                Me.CreatePayguardTransactionTableOperationCompleted = AddressOf Me.OnCreatePayguardTransactionTableOperationCompleted
            End If
            ' The two-element payload matches the blocking form exactly.
            Me.InvokeAsync("CreatePayguardTransactionTable", New Object() {dbname, comnayid}, Me.CreatePayguardTransactionTableOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreatePayguardTransactionTableOperationCompleted(ByVal arg As Object)
            ' The handler list is read at completion time, so subscribe before the call can finish
            ' if its result matters.
            If (Not (Me.CreatePayguardTransactionTableCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreatePayguardTransactionTableCompleted(Me, New CreatePayguardTransactionTableCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A separate operation from updateTrcValue with the same four parameters in the same
        ''' order, so the two can be swapped by mistake without any compile error.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/updateETrcValue", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateETrcValue(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal newtrcvalue As String) As String
            ' dbname, companyid, customername, newtrcvalue: identical positions to updateTrcValue,
            ' differing only in the operation name string.
            Dim results() As Object = Me.Invoke("updateETrcValue", New Object() {dbname, companyid, customername, newtrcvalue})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub updateETrcValueAsync(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal newtrcvalue As String)
            Me.updateETrcValueAsync(dbname, companyid, customername, newtrcvalue, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback field here is distinct from updateTrcValueOperationCompleted, so the two
        ''' similar operations raise different events.
        ''' </summary>
        Public Overloads Sub updateETrcValueAsync(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal newtrcvalue As String, ByVal userState As Object)
            If (Me.updateETrcValueOperationCompleted Is Nothing) Then
                Me.updateETrcValueOperationCompleted = AddressOf Me.OnupdateETrcValueOperationCompleted
            End If
            Me.InvokeAsync("updateETrcValue", New Object() {dbname, companyid, customername, newtrcvalue}, Me.updateETrcValueOperationCompleted, userState)
        End Sub
        
        Private Sub OnupdateETrcValueOperationCompleted(ByVal arg As Object)
            ' A handler attached only to updateTrcValueCompleted will not hear about this
            ' operation.
            If (Not (Me.updateETrcValueCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updateETrcValueCompleted(Me, New updateETrcValueCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a whole DataSet as a single element named gatewayDetail, and gets back a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GatewayDetails", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GatewayDetails(ByVal gatewayDetail As System.Data.DataSet) As String
            ' The serializer writes a DataSet as an inline schema followed by a diffgram, so the
            ' service receives the table layout and each row's state and original values, not just
            ' current values.
            Dim results() As Object = Me.Invoke("GatewayDetails", New Object() {gatewayDetail})
            ' The string reply is passed through uncast beyond String; an empty or Nothing result
            ' is left for the caller to interpret.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GatewayDetailsAsync(ByVal gatewayDetail As System.Data.DataSet)
            Me.GatewayDetailsAsync(gatewayDetail, Nothing)
        End Sub
        
        ''' <summary>
        ''' The DataSet is serialized when the background request is sent, so changing it after this
        ''' call returns may race with that serialization.
        ''' </summary>
        Public Overloads Sub GatewayDetailsAsync(ByVal gatewayDetail As System.Data.DataSet, ByVal userState As Object)
            If (Me.GatewayDetailsOperationCompleted Is Nothing) Then
                Me.GatewayDetailsOperationCompleted = AddressOf Me.OnGatewayDetailsOperationCompleted
            End If
            Me.InvokeAsync("GatewayDetails", New Object() {gatewayDetail}, Me.GatewayDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGatewayDetailsOperationCompleted(ByVal arg As Object)
            ' Only raised if a GatewayDetailsCompleted handler exists.
            If (Not (Me.GatewayDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GatewayDetailsCompleted(Me, New GatewayDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a single companyid string and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchcompanyGatewaysettings", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchcompanyGatewaysettings(ByVal companyid As String) As System.Data.DataSet
            ' One-element array, so only the identifier is sent.
            Dim results() As Object = Me.Invoke("FetchcompanyGatewaysettings", New Object() {companyid})
            ' The response DataSet is rebuilt from the returned schema and diffgram; if the
            ' service sends no value, the cast yields Nothing and callers must check before
            ' reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub FetchcompanyGatewaysettingsAsync(ByVal companyid As String)
            Me.FetchcompanyGatewaysettingsAsync(companyid, Nothing)
        End Sub
        
        ''' <summary>
        ''' The resulting DataSet is reached through the typed args of
        ''' FetchcompanyGatewaysettingsCompleted rather than through a return value.
        ''' </summary>
        Public Overloads Sub FetchcompanyGatewaysettingsAsync(ByVal companyid As String, ByVal userState As Object)
            If (Me.FetchcompanyGatewaysettingsOperationCompleted Is Nothing) Then
                Me.FetchcompanyGatewaysettingsOperationCompleted = AddressOf Me.OnFetchcompanyGatewaysettingsOperationCompleted
            End If
            Me.InvokeAsync("FetchcompanyGatewaysettings", New Object() {companyid}, Me.FetchcompanyGatewaysettingsOperationCompleted, userState)
        End Sub
        
        Private Sub OnFetchcompanyGatewaysettingsOperationCompleted(ByVal arg As Object)
            ' A missing subscriber leaves the fetched DataSet unused.
            If (Not (Me.FetchcompanyGatewaysettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchcompanyGatewaysettingsCompleted(Me, New FetchcompanyGatewaysettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as FetchcompanyGatewaysettings, a companyid in and a DataSet out, but a
        ''' distinct service operation with its own event.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchIPcommerceGatewaysettings", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchIPcommerceGatewaysettings(ByVal companyid As String) As System.Data.DataSet
            ' Only the name string differs from FetchcompanyGatewaysettings; both send companyid
            ' as their single element.
            Dim results() As Object = Me.Invoke("FetchIPcommerceGatewaysettings", New Object() {companyid})
            ' Yields Nothing rather than an empty DataSet when the reply carries no value.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub FetchIPcommerceGatewaysettingsAsync(ByVal companyid As String)
            Me.FetchIPcommerceGatewaysettingsAsync(companyid, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own callback field, so results from this and FetchcompanyGatewaysettings never
        ''' cross events.
        ''' </summary>
        Public Overloads Sub FetchIPcommerceGatewaysettingsAsync(ByVal companyid As String, ByVal userState As Object)
            If (Me.FetchIPcommerceGatewaysettingsOperationCompleted Is Nothing) Then
                Me.FetchIPcommerceGatewaysettingsOperationCompleted = AddressOf Me.OnFetchIPcommerceGatewaysettingsOperationCompleted
            End If
            Me.InvokeAsync("FetchIPcommerceGatewaysettings", New Object() {companyid}, Me.FetchIPcommerceGatewaysettingsOperationCompleted, userState)
        End Sub
        
        Private Sub OnFetchIPcommerceGatewaysettingsOperationCompleted(ByVal arg As Object)
            ' Checked at completion time like the other handlers; an unsubscribed call is dropped.
            If (Not (Me.FetchIPcommerceGatewaysettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchIPcommerceGatewaysettingsCompleted(Me, New FetchIPcommerceGatewaysettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both the argument and the result are DataSets, each serialized with its schema.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CompanydbConnection", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CompanydbConnection(ByVal CompanyDetail As System.Data.DataSet) As System.Data.DataSet
            ' CompanyDetail is the only element, so everything the service needs has to be inside
            ' that DataSet.
            Dim results() As Object = Me.Invoke("CompanydbConnection", New Object() {CompanyDetail})
            ' The returned DataSet is a new object built from the response, not the CompanyDetail
            ' instance passed in.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub CompanydbConnectionAsync(ByVal CompanyDetail As System.Data.DataSet)
            Me.CompanydbConnectionAsync(CompanyDetail, Nothing)
        End Sub
        
        ''' <summary>
        ''' As with GatewayDetails, leave CompanyDetail unchanged until the request has been sent.
        ''' </summary>
        Public Overloads Sub CompanydbConnectionAsync(ByVal CompanyDetail As System.Data.DataSet, ByVal userState As Object)
            If (Me.CompanydbConnectionOperationCompleted Is Nothing) Then
                Me.CompanydbConnectionOperationCompleted = AddressOf Me.OnCompanydbConnectionOperationCompleted
            End If
            Me.InvokeAsync("CompanydbConnection", New Object() {CompanyDetail}, Me.CompanydbConnectionOperationCompleted, userState)
        End Sub
        
        Private Sub OnCompanydbConnectionOperationCompleted(ByVal arg As Object)
            ' The response DataSet reaches callers only through this event in the async form.
            If (Not (Me.CompanydbConnectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CompanydbConnectionCompleted(Me, New CompanydbConnectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter is named dataset, so the request element is named dataset as well.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/fetchdetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function fetchdetail(ByVal dataset As System.Data.DataSet) As System.Data.DataSet
            ' Sends the caller's DataSet and returns the service's DataSet; the two are separate
            ' instances after deserialization.
            Dim results() As Object = Me.Invoke("fetchdetail", New Object() {dataset})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub fetchdetailAsync(ByVal dataset As System.Data.DataSet)
            Me.fetchdetailAsync(dataset, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState lets a handler match each returned DataSet to the request that produced it.
        ''' </summary>
        Public Overloads Sub fetchdetailAsync(ByVal dataset As System.Data.DataSet, ByVal userState As Object)
            If (Me.fetchdetailOperationCompleted Is Nothing) Then
                Me.fetchdetailOperationCompleted = AddressOf Me.OnfetchdetailOperationCompleted
            End If
            Me.InvokeAsync("fetchdetail", New Object() {dataset}, Me.fetchdetailOperationCompleted, userState)
        End Sub
        
        Private Sub OnfetchdetailOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the returned DataSet is discarded.
            If (Not (Me.fetchdetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent fetchdetailCompleted(Me, New fetchdetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a Boolean rather than a string or DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Deleteinvoiceforcompany", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Deleteinvoiceforcompany(ByVal dataset As System.Data.DataSet) As Boolean
            ' The whole request is one DataSet element named dataset.
            Dim results() As Object = Me.Invoke("Deleteinvoiceforcompany", New Object() {dataset})
            ' CType(Nothing, Boolean) yields False in Visual Basic, so a reply with no value would
            ' read the same as a reply of False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub DeleteinvoiceforcompanyAsync(ByVal dataset As System.Data.DataSet)
            Me.DeleteinvoiceforcompanyAsync(dataset, Nothing)
        End Sub
        
        ''' <summary>
        ''' The Boolean outcome of the async form arrives in DeleteinvoiceforcompanyCompleted.
        ''' </summary>
        Public Overloads Sub DeleteinvoiceforcompanyAsync(ByVal dataset As System.Data.DataSet, ByVal userState As Object)
            If (Me.DeleteinvoiceforcompanyOperationCompleted Is Nothing) Then
                Me.DeleteinvoiceforcompanyOperationCompleted = AddressOf Me.OnDeleteinvoiceforcompanyOperationCompleted
            End If
            Me.InvokeAsync("Deleteinvoiceforcompany", New Object() {dataset}, Me.DeleteinvoiceforcompanyOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteinvoiceforcompanyOperationCompleted(ByVal arg As Object)
            ' If nothing subscribes, the program never learns whether the async delete succeeded.
            If (Not (Me.DeleteinvoiceforcompanyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteinvoiceforcompanyCompleted(Me, New DeleteinvoiceforcompanyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Boolean result with the same DataSet-in shape as Deleteinvoiceforcompany.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertGatewaySettings", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertGatewaySettings(ByVal dataset As System.Data.DataSet) As Boolean
            ' The diffgram carries row states, so rows the caller has already accepted are sent as
            ' unchanged rather than added.
            Dim results() As Object = Me.Invoke("InsertGatewaySettings", New Object() {dataset})
            ' As with the other Boolean operations, False can mean either a reported failure or a
            ' missing value.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub InsertGatewaySettingsAsync(ByVal dataset As System.Data.DataSet)
            Me.InsertGatewaySettingsAsync(dataset, Nothing)
        End Sub
        
        ''' <summary>
        ''' The state passed here returns in InsertGatewaySettingsCompleted, which is how a handler
        ''' matches overlapping inserts.
        ''' </summary>
        Public Overloads Sub InsertGatewaySettingsAsync(ByVal dataset As System.Data.DataSet, ByVal userState As Object)
            If (Me.InsertGatewaySettingsOperationCompleted Is Nothing) Then
                Me.InsertGatewaySettingsOperationCompleted = AddressOf Me.OnInsertGatewaySettingsOperationCompleted
            End If
            Me.InvokeAsync("InsertGatewaySettings", New Object() {dataset}, Me.InsertGatewaySettingsOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertGatewaySettingsOperationCompleted(ByVal arg As Object)
            ' Raised only when a handler is attached.
            If (Not (Me.InsertGatewaySettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertGatewaySettingsCompleted(Me, New InsertGatewaySettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes its DataSet under the element name dsGatewaySettings, unlike the insert
        ''' operation's dataset.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateGatewaySettings", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateGatewaySettings(ByVal dsGatewaySettings As System.Data.DataSet) As Boolean
            ' One-element payload; the diffgram lets the service see which rows were modified and
            ' their original values.
            Dim results() As Object = Me.Invoke("UpdateGatewaySettings", New Object() {dsGatewaySettings})
            ' The Boolean arrives through the same CType conversion, so Nothing would become
            ' False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub UpdateGatewaySettingsAsync(ByVal dsGatewaySettings As System.Data.DataSet)
            Me.UpdateGatewaySettingsAsync(dsGatewaySettings, Nothing)
        End Sub
        
        ''' <summary>
        ''' Shares nothing with the insert operation's callback; each raises only its own Completed
        ''' event.
        ''' </summary>
        Public Overloads Sub UpdateGatewaySettingsAsync(ByVal dsGatewaySettings As System.Data.DataSet, ByVal userState As Object)
            If (Me.UpdateGatewaySettingsOperationCompleted Is Nothing) Then
                Me.UpdateGatewaySettingsOperationCompleted = AddressOf Me.OnUpdateGatewaySettingsOperationCompleted
            End If
            Me.InvokeAsync("UpdateGatewaySettings", New Object() {dsGatewaySettings}, Me.UpdateGatewaySettingsOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateGatewaySettingsOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the async update result is dropped.
            If (Not (Me.UpdateGatewaySettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateGatewaySettingsCompleted(Me, New UpdateGatewaySettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one string parameter whose spelling, compnayname, is the element name written into
        ''' the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchGatewaySettings", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchGatewaySettings(ByVal compnayname As String) As System.Data.DataSet
            ' Unlike the two company gateway fetches, which send companyid, this operation sends a
            ' name.
            Dim results() As Object = Me.Invoke("FetchGatewaySettings", New Object() {compnayname})
            ' Callers must check for Nothing before using the DataSet, because the cast leaves a
            ' missing value as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub FetchGatewaySettingsAsync(ByVal compnayname As String)
            Me.FetchGatewaySettingsAsync(compnayname, Nothing)
        End Sub
        
        ''' <summary>
        ''' The fetched DataSet is delivered in FetchGatewaySettingsCompletedEventArgs together with
        ''' the userState given here.
        ''' </summary>
        Public Overloads Sub FetchGatewaySettingsAsync(ByVal compnayname As String, ByVal userState As Object)
            If (Me.FetchGatewaySettingsOperationCompleted Is Nothing) Then
                Me.FetchGatewaySettingsOperationCompleted = AddressOf Me.OnFetchGatewaySettingsOperationCompleted
            End If
            Me.InvokeAsync("FetchGatewaySettings", New Object() {compnayname}, Me.FetchGatewaySettingsOperationCompleted, userState)
        End Sub
        
        Private Sub OnFetchGatewaySettingsOperationCompleted(ByVal arg As Object)
            ' The last handler follows the same rule as the others: no subscriber, no
            ' notification.
            If (Not (Me.FetchGatewaySettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchGatewaySettingsCompleted(Me, New FetchGatewaySettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
