' Wraps the remote operations of one SOAP web service so callers can run them either blocking or
' through completion events. An operation typically has three paths: a blocking function that
' sends an ordered argument array through Invoke and casts the first reply element, a short Async
' overload that forwards with a Nothing user state, and a full Async overload that lazily caches a
' completion callback in a per-operation field before starting InvokeAsync. When an async call
' finishes, the private handler named for that operation unwraps the InvokeCompletedEventArgs and
' raises the operation's Completed event with a typed args object, but only if a handler is
' attached. The cached callbacks and the event backing fields are per-instance state shared by all
' async calls of the same operation on one proxy object.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Fisoftonlineservice
    
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub FetchPayguardCustomersAsync(ByVal companydbname As String, ByVal companyid As String, ByVal userState As Object)
            ' The callback delegate is built on the first async call and kept in this field, so
            ' later calls on the same proxy instance reuse one delegate instead of creating a new
            ' one each time.
            If (Me.FetchPayguardCustomersOperationCompleted Is Nothing) Then
                Me.FetchPayguardCustomersOperationCompleted = AddressOf Me.OnFetchPayguardCustomersOperationCompleted
            End If
            ' Only companydbname and companyid go into the request, in that order; userState never
            ' leaves the process and is handed back in the Completed args, which is how
            ' overlapping calls can be told apart. InvokeAsync returns at once and the reply
            ' arrives later through the cached callback.
            Me.InvokeAsync("FetchPayguardCustomers", New Object() {companydbname, companyid}, Me.FetchPayguardCustomersOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called by the base class when the FetchPayguardCustomers request ends, whether it
        ''' succeeded, failed with a fault or was cancelled; arg is always the
        ''' InvokeCompletedEventArgs for that request.
        ''' </summary>
        Private Sub OnFetchPayguardCustomersOperationCompleted(ByVal arg As Object)
            ' FetchPayguardCustomersCompletedEvent is the backing delegate of the event; when
            ' nobody has subscribed, the result and any error are dropped without notice.
            If (Not (Me.FetchPayguardCustomersCompletedEvent) Is Nothing) Then
                ' The cast cannot fail for callbacks started by InvokeAsync, since that is the
                ' only argument type the base class passes here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the reply array with the return value in element 0, so subscribers
                ' should test Error and Cancelled before reading the result.
                RaiseEvent FetchPayguardCustomersCompleted(Me, New FetchPayguardCustomersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/updatepayguardvalue", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function updatepayguardvalue(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal newtrcvalue As String, ByVal oldtrcvalue As String, ByVal updationindex As String) As Boolean
            ' Invoke looks up the SOAP metadata by this name string, so it must match the method's
            ' own name; with wrapped parameter style each array element becomes a child element
            ' named after the matching parameter, so the order here must follow the signature. The
            ' call blocks until the reply arrives, and a SOAP fault surfaces as a SoapException.
            Dim results() As Object = Me.Invoke("updatepayguardvalue", New Object() {dbname, companyid, customername, newtrcvalue, oldtrcvalue, updationindex})
            ' results(0) is the single return part; a Nothing reply converts to False through
            ' CType, while a value that is not Boolean raises InvalidCastException.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updatepayguardvalueAsync(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal newtrcvalue As String, ByVal oldtrcvalue As String, ByVal updationindex As String)
            ' Passing Nothing as userState means Completed handlers cannot tell apart several
            ' updates started through this overload.
            Me.updatepayguardvalueAsync(dbname, companyid, customername, newtrcvalue, oldtrcvalue, updationindex, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updatepayguardvalueAsync(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal newtrcvalue As String, ByVal oldtrcvalue As String, ByVal updationindex As String, ByVal userState As Object)
            ' Same lazy caching as the other operations: the field is filled once and reused for
            ' every later updatepayguardvalue call on this instance.
            If (Me.updatepayguardvalueOperationCompleted Is Nothing) Then
                Me.updatepayguardvalueOperationCompleted = AddressOf Me.OnupdatepayguardvalueOperationCompleted
            End If
            ' All six strings are sent in the order dbname, companyid, customername, newtrcvalue,
            ' oldtrcvalue, updationindex, matching the blocking version so both paths build the
            ' same request.
            Me.InvokeAsync("updatepayguardvalue", New Object() {dbname, companyid, customername, newtrcvalue, oldtrcvalue, updationindex}, Me.updatepayguardvalueOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked once per finished updatepayguardvalue request; the Boolean return is still
        ''' inside invokeArgs.Results at this point.
        ''' </summary>
        Private Sub OnupdatepayguardvalueOperationCompleted(ByVal arg As Object)
            ' Without an attached handler nothing is raised, so a failed update started
            ' asynchronously goes unreported.
            If (Not (Me.updatepayguardvalueCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args object receives the raw Results array, the Error exception
                ' (Nothing on success), the Cancelled flag and the caller's userState.
                RaiseEvent updatepayguardvalueCompleted(Me, New updatepayguardvalueCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchMultiplePayguardCustomer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function FetchMultiplePayguardCustomer(ByVal dbname As String, ByVal companyid As String) As System.Data.DataSet
            ' Two arguments, dbname then companyid; the reply is deserialized by the base class
            ' into a DataSet before the cast.
            Dim results() As Object = Me.Invoke("FetchMultiplePayguardCustomer", New Object() {dbname, companyid})
            ' CType on a Nothing reply returns Nothing here because DataSet is a reference type,
            ' so callers should check before touching Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FetchMultiplePayguardCustomerAsync(ByVal dbname As String, ByVal companyid As String)
            ' Forwards to the full overload with no userState.
            Me.FetchMultiplePayguardCustomerAsync(dbname, companyid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FetchMultiplePayguardCustomerAsync(ByVal dbname As String, ByVal companyid As String, ByVal userState As Object)
            ' Fills the callback field only on the first call to
            ' FetchMultiplePayguardCustomerAsync for this instance.
            If (Me.FetchMultiplePayguardCustomerOperationCompleted Is Nothing) Then
                Me.FetchMultiplePayguardCustomerOperationCompleted = AddressOf Me.OnFetchMultiplePayguardCustomerOperationCompleted
            End If
            ' The operation name string must stay in step with the blocking method's name, because
            ' InvokeAsync finds the same metadata by it.
            Me.InvokeAsync("FetchMultiplePayguardCustomer", New Object() {dbname, companyid}, Me.FetchMultiplePayguardCustomerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the end of every FetchMultiplePayguardCustomer async request, including
        ''' cancelled ones.
        ''' </summary>
        Private Sub OnFetchMultiplePayguardCustomerOperationCompleted(ByVal arg As Object)
            ' Skips raising when no handler is attached to FetchMultiplePayguardCustomerCompleted.
            If (Not (Me.FetchMultiplePayguardCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers get the DataSet through the typed args, built from Results together
                ' with the error, cancel flag and user state.
                RaiseEvent FetchMultiplePayguardCustomerCompleted(Me, New FetchMultiplePayguardCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/selctMultiplePayguardforCustomer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function selctMultiplePayguardforCustomer(ByVal dbname As String, ByVal companyid As String, ByVal customername As String) As System.Data.DataSet
            ' The operation name keeps its spelling exactly as the service publishes it, both here
            ' and in the SOAP action above; correcting it in only one place would make the server
            ' reject the request. customername is the third argument after dbname and companyid.
            Dim results() As Object = Me.Invoke("selctMultiplePayguardforCustomer", New Object() {dbname, companyid, customername})
            ' A Nothing reply passes through the cast as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub selctMultiplePayguardforCustomerAsync(ByVal dbname As String, ByVal companyid As String, ByVal customername As String)
            ' Calls the four-argument overload with Nothing as userState.
            Me.selctMultiplePayguardforCustomerAsync(dbname, companyid, customername, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub selctMultiplePayguardforCustomerAsync(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal userState As Object)
            ' The delegate is cached once per instance for this operation.
            If (Me.selctMultiplePayguardforCustomerOperationCompleted Is Nothing) Then
                Me.selctMultiplePayguardforCustomerOperationCompleted = AddressOf Me.OnselctMultiplePayguardforCustomerOperationCompleted
            End If
            ' The three strings are sent in the same order as the blocking call.
            Me.InvokeAsync("selctMultiplePayguardforCustomer", New Object() {dbname, companyid, customername}, Me.selctMultiplePayguardforCustomerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of selctMultiplePayguardforCustomer async requests.
        ''' </summary>
        Private Sub OnselctMultiplePayguardforCustomerOperationCompleted(ByVal arg As Object)
            ' Returns without doing anything when the Completed event has no subscribers.
            If (Not (Me.selctMultiplePayguardforCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the reply array, error, cancel flag and user state
                ' unchanged.
                RaiseEvent selctMultiplePayguardforCustomerCompleted(Me, New selctMultiplePayguardforCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/updatepaygurdtocompanydb", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function updatepaygurdtocompanydb(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal paygurddeletionindex As System.Data.DataSet, ByVal strList() As String) As Object
            ' Besides three strings, a whole DataSet and a String array are serialized into the
            ' request body; the array becomes a sequence of string elements in index order.
            Dim results() As Object = Me.Invoke("updatepaygurdtocompanydb", New Object() {dbname, companyid, customername, paygurddeletionindex, strList})
            ' The return element is handed back without any cast, so callers decide how to
            ' interpret the Object they receive.
            Return results(0)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updatepaygurdtocompanydbAsync(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal paygurddeletionindex As System.Data.DataSet, ByVal strList() As String)
            ' Forwards with Nothing as userState.
            Me.updatepaygurdtocompanydbAsync(dbname, companyid, customername, paygurddeletionindex, strList, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updatepaygurdtocompanydbAsync(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal paygurddeletionindex As System.Data.DataSet, ByVal strList() As String, ByVal userState As Object)
            ' Lazily creates the completion callback for updatepaygurdtocompanydb and keeps it for
            ' later calls.
            If (Me.updatepaygurdtocompanydbOperationCompleted Is Nothing) Then
                Me.updatepaygurdtocompanydbOperationCompleted = AddressOf Me.OnupdatepaygurdtocompanydbOperationCompleted
            End If
            ' The DataSet and String array go into the same argument positions, four and five, as
            ' in the blocking call.
            Me.InvokeAsync("updatepaygurdtocompanydb", New Object() {dbname, companyid, customername, paygurddeletionindex, strList}, Me.updatepaygurdtocompanydbOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an updatepaygurdtocompanydb async request ends.
        ''' </summary>
        Private Sub OnupdatepaygurdtocompanydbOperationCompleted(ByVal arg As Object)
            ' No subscriber means the outcome is discarded.
            If (Not (Me.updatepaygurdtocompanydbCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The untyped Object result stays in Results for the typed args to expose.
                RaiseEvent updatepaygurdtocompanydbCompleted(Me, New updatepaygurdtocompanydbCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/updateipcommercePassword", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function updateipcommercePassword(ByVal companyid As String, ByVal username As String, ByVal password As String) As Boolean
            ' companyid, username and password are sent as plain string elements of the SOAP body
            ' in that order.
            Dim results() As Object = Me.Invoke("updateipcommercePassword", New Object() {companyid, username, password})
            ' A Nothing reply converts to False, which callers cannot tell apart from an explicit
            ' False from the server.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updateipcommercePasswordAsync(ByVal companyid As String, ByVal username As String, ByVal password As String)
            ' Uses Nothing as the user state.
            Me.updateipcommercePasswordAsync(companyid, username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updateipcommercePasswordAsync(ByVal companyid As String, ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The callback field for updateipcommercePassword is filled once per instance.
            If (Me.updateipcommercePasswordOperationCompleted Is Nothing) Then
                Me.updateipcommercePasswordOperationCompleted = AddressOf Me.OnupdateipcommercePasswordOperationCompleted
            End If
            ' Argument order matches the blocking updateipcommercePassword call.
            Me.InvokeAsync("updateipcommercePassword", New Object() {companyid, username, password}, Me.updateipcommercePasswordOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for updateipcommercePassword async requests.
        ''' </summary>
        Private Sub OnupdateipcommercePasswordOperationCompleted(ByVal arg As Object)
            ' Raises nothing when the event has no handlers.
            If (Not (Me.updateipcommercePasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed straight into the typed args.
                RaiseEvent updateipcommercePasswordCompleted(Me, New updateipcommercePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/insertConfigDetials", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function insertConfigDetials(ByVal socketid As String) As Boolean
            ' socketid is the only argument; the Boolean reply is read from element 0.
            Dim results() As Object = Me.Invoke("insertConfigDetials", New Object() {socketid})
            ' CType turns a Nothing reply into False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub insertConfigDetialsAsync(ByVal socketid As String)
            ' Forwards with a Nothing userState.
            Me.insertConfigDetialsAsync(socketid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub insertConfigDetialsAsync(ByVal socketid As String, ByVal userState As Object)
            ' Caches the insertConfigDetials callback on the first async call.
            If (Me.insertConfigDetialsOperationCompleted Is Nothing) Then
                Me.insertConfigDetialsOperationCompleted = AddressOf Me.OninsertConfigDetialsOperationCompleted
            End If
            ' The operation name keeps its published spelling so it matches the SOAP action
            ' declared on the blocking method.
            Me.InvokeAsync("insertConfigDetials", New Object() {socketid}, Me.insertConfigDetialsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called when an insertConfigDetials request finishes.
        ''' </summary>
        Private Sub OninsertConfigDetialsOperationCompleted(ByVal arg As Object)
            ' Results are dropped if nothing subscribed to insertConfigDetialsCompleted.
            If (Not (Me.insertConfigDetialsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data in the operation's typed args.
                RaiseEvent insertConfigDetialsCompleted(Me, New insertConfigDetialsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/updataeconfigDetails", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function updataeconfigDetails(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal settings() As Byte, ByVal ippfsocketid As String) As Boolean
            ' The XmlElementAttribute with base64Binary makes settings travel as base64 text
            ' inside its element; ippfsocketid follows as a plain string.
            Dim results() As Object = Me.Invoke("updataeconfigDetails", New Object() {settings, ippfsocketid})
            ' A Nothing reply becomes False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updataeconfigDetailsAsync(ByVal settings() As Byte, ByVal ippfsocketid As String)
            ' Forwards the byte array and socket id with no userState.
            Me.updataeconfigDetailsAsync(settings, ippfsocketid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updataeconfigDetailsAsync(ByVal settings() As Byte, ByVal ippfsocketid As String, ByVal userState As Object)
            ' The updataeconfigDetails callback is created once and reused.
            If (Me.updataeconfigDetailsOperationCompleted Is Nothing) Then
                Me.updataeconfigDetailsOperationCompleted = AddressOf Me.OnupdataeconfigDetailsOperationCompleted
            End If
            ' Sends the bytes first and the socket id second, as the blocking version does.
            Me.InvokeAsync("updataeconfigDetails", New Object() {settings, ippfsocketid}, Me.updataeconfigDetailsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of updataeconfigDetails async requests.
        ''' </summary>
        Private Sub OnupdataeconfigDetailsOperationCompleted(ByVal arg As Object)
            ' Skips raising when the event has no handler.
            If (Not (Me.updataeconfigDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive the raw reply array and status fields.
                RaiseEvent updataeconfigDetailsCompleted(Me, New updataeconfigDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/updateusersconfigDetails", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function updateusersconfigDetails(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal settings() As Byte, ByVal ippfsocketid As String) As Boolean
            ' Takes the same arguments as updataeconfigDetails; only the operation name and SOAP
            ' action differ, so these strings alone decide which server operation runs.
            Dim results() As Object = Me.Invoke("updateusersconfigDetails", New Object() {settings, ippfsocketid})
            ' CType maps a Nothing reply to False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updateusersconfigDetailsAsync(ByVal settings() As Byte, ByVal ippfsocketid As String)
            ' Forwards with Nothing for userState.
            Me.updateusersconfigDetailsAsync(settings, ippfsocketid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updateusersconfigDetailsAsync(ByVal settings() As Byte, ByVal ippfsocketid As String, ByVal userState As Object)
            ' Lazily fills the updateusersconfigDetails callback field.
            If (Me.updateusersconfigDetailsOperationCompleted Is Nothing) Then
                Me.updateusersconfigDetailsOperationCompleted = AddressOf Me.OnupdateusersconfigDetailsOperationCompleted
            End If
            ' The byte array is base64-encoded here as well, because the serializer reads the
            ' attribute from the blocking method's metadata.
            Me.InvokeAsync("updateusersconfigDetails", New Object() {settings, ippfsocketid}, Me.updateusersconfigDetailsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for updateusersconfigDetails requests.
        ''' </summary>
        Private Sub OnupdateusersconfigDetailsOperationCompleted(ByVal arg As Object)
            ' Does nothing when no one listens.
            If (Not (Me.updateusersconfigDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes results, error, cancel flag and user state to the typed args.
                RaiseEvent updateusersconfigDetailsCompleted(Me, New updateusersconfigDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/selectdata", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function selectdata(ByVal socketid As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' The base64Binary attribute on the return type makes the reply text decode into a
            ' byte array before it reaches results(0).
            Dim results() As Object = Me.Invoke("selectdata", New Object() {socketid})
            ' The element is already a Byte array, so CType only narrows the Object reference.
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub selectdataAsync(ByVal socketid As String)
            ' Forwards with Nothing as userState.
            Me.selectdataAsync(socketid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub selectdataAsync(ByVal socketid As String, ByVal userState As Object)
            ' Caches the selectdata callback once per proxy instance.
            If (Me.selectdataOperationCompleted Is Nothing) Then
                Me.selectdataOperationCompleted = AddressOf Me.OnselectdataOperationCompleted
            End If
            ' socketid is the single request argument.
            Me.InvokeAsync("selectdata", New Object() {socketid}, Me.selectdataOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the end of each selectdata async request.
        ''' </summary>
        Private Sub OnselectdataOperationCompleted(ByVal arg As Object)
            ' The decoded bytes are dropped if no handler is attached.
            If (Not (Me.selectdataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The byte array stays in Results for the typed args to hand out.
                RaiseEvent selectdataCompleted(Me, New selectdataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/selectdatafromusersconfig", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function selectdatafromusersconfig(ByVal socketid As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            ' The reply is decoded from base64 into bytes exactly as for selectdata, but the
            ' request goes to a different operation.
            Dim results() As Object = Me.Invoke("selectdatafromusersconfig", New Object() {socketid})
            ' Narrows the decoded element to Byte().
            Return CType(results(0),Byte())
        End Function
        
        '''<remarks/>
        Public Overloads Sub selectdatafromusersconfigAsync(ByVal socketid As String)
            ' Uses Nothing as the user state.
            Me.selectdatafromusersconfigAsync(socketid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub selectdatafromusersconfigAsync(ByVal socketid As String, ByVal userState As Object)
            ' The callback for selectdatafromusersconfig is created once and kept.
            If (Me.selectdatafromusersconfigOperationCompleted Is Nothing) Then
                Me.selectdatafromusersconfigOperationCompleted = AddressOf Me.OnselectdatafromusersconfigOperationCompleted
            End If
            ' Sends only socketid.
            Me.InvokeAsync("selectdatafromusersconfig", New Object() {socketid}, Me.selectdatafromusersconfigOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for selectdatafromusersconfig.
        ''' </summary>
        Private Sub OnselectdatafromusersconfigOperationCompleted(ByVal arg As Object)
            ' Raises nothing when unsubscribed.
            If (Not (Me.selectdatafromusersconfigCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry the byte result and status fields.
                RaiseEvent selectdatafromusersconfigCompleted(Me, New selectdatafromusersconfigCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetLoginDetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetLoginDetail(ByVal userid As String, ByVal password As String) As String()
            ' userid and password are sent in that order as string elements.
            Dim results() As Object = Me.Invoke("GetLoginDetail", New Object() {userid, password})
            ' The reply is deserialized into a String array; CType narrows it and leaves Nothing
            ' as Nothing.
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLoginDetailAsync(ByVal userid As String, ByVal password As String)
            ' Forwards with no userState.
            Me.GetLoginDetailAsync(userid, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLoginDetailAsync(ByVal userid As String, ByVal password As String, ByVal userState As Object)
            ' Creates the GetLoginDetail callback once per instance.
            If (Me.GetLoginDetailOperationCompleted Is Nothing) Then
                Me.GetLoginDetailOperationCompleted = AddressOf Me.OnGetLoginDetailOperationCompleted
            End If
            ' Argument order matches the blocking GetLoginDetail call.
            Me.InvokeAsync("GetLoginDetail", New Object() {userid, password}, Me.GetLoginDetailOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of GetLoginDetail async requests.
        ''' </summary>
        Private Sub OnGetLoginDetailOperationCompleted(ByVal arg As Object)
            ' Returns quietly when no handler is attached.
            If (Not (Me.GetLoginDetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String array result travels inside Results to the typed args.
                RaiseEvent GetLoginDetailCompleted(Me, New GetLoginDetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PaymentProcess", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function PaymentProcess(ByVal xmlPaymentComponent As String, ByVal xmlSalesDetails As String, ByVal username As String, ByVal ipCommerceNewPassword As String) As String
            ' xmlPaymentComponent and xmlSalesDetails are plain String parameters, so any XML they
            ' contain is escaped as text in the SOAP body rather than sent as child nodes;
            ' username and ipCommerceNewPassword follow.
            Dim results() As Object = Me.Invoke("PaymentProcess", New Object() {xmlPaymentComponent, xmlSalesDetails, username, ipCommerceNewPassword})
            ' The reply is a single string; Nothing stays Nothing after the cast.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PaymentProcessAsync(ByVal xmlPaymentComponent As String, ByVal xmlSalesDetails As String, ByVal username As String, ByVal ipCommerceNewPassword As String)
            ' Forwards the four strings with Nothing as userState.
            Me.PaymentProcessAsync(xmlPaymentComponent, xmlSalesDetails, username, ipCommerceNewPassword, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PaymentProcessAsync(ByVal xmlPaymentComponent As String, ByVal xmlSalesDetails As String, ByVal username As String, ByVal ipCommerceNewPassword As String, ByVal userState As Object)
            ' The PaymentProcess callback field is filled on the first async call.
            If (Me.PaymentProcessOperationCompleted Is Nothing) Then
                Me.PaymentProcessOperationCompleted = AddressOf Me.OnPaymentProcessOperationCompleted
            End If
            ' Sends the four strings in the same order as the blocking PaymentProcess.
            Me.InvokeAsync("PaymentProcess", New Object() {xmlPaymentComponent, xmlSalesDetails, username, ipCommerceNewPassword}, Me.PaymentProcessOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when a PaymentProcess async request ends.
        ''' </summary>
        Private Sub OnPaymentProcessOperationCompleted(ByVal arg As Object)
            ' A payment reply is discarded when no handler is attached, so async callers must
            ' subscribe before starting the call.
            If (Not (Me.PaymentProcessCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string reply, any error, the cancel flag and the user state go into the
                ' typed args.
                RaiseEvent PaymentProcessCompleted(Me, New PaymentProcessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetUSAEPAYVoidTransaction", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetUSAEPAYVoidTransaction(ByVal usaepayLoginID As String, ByVal usaepayPassword As String, ByVal txnMode As String) As System.Data.DataTable
            ' Login ID, password and txnMode are sent in that order, and the reply is deserialized
            ' into a DataTable.
            Dim results() As Object = Me.Invoke("GetUSAEPAYVoidTransaction", New Object() {usaepayLoginID, usaepayPassword, txnMode})
            ' A Nothing reply stays Nothing after the cast.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUSAEPAYVoidTransactionAsync(ByVal usaepayLoginID As String, ByVal usaepayPassword As String, ByVal txnMode As String)
            ' Forwards with Nothing as userState.
            Me.GetUSAEPAYVoidTransactionAsync(usaepayLoginID, usaepayPassword, txnMode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUSAEPAYVoidTransactionAsync(ByVal usaepayLoginID As String, ByVal usaepayPassword As String, ByVal txnMode As String, ByVal userState As Object)
            ' Lazily caches the GetUSAEPAYVoidTransaction callback.
            If (Me.GetUSAEPAYVoidTransactionOperationCompleted Is Nothing) Then
                Me.GetUSAEPAYVoidTransactionOperationCompleted = AddressOf Me.OnGetUSAEPAYVoidTransactionOperationCompleted
            End If
            ' Argument order follows the blocking method.
            Me.InvokeAsync("GetUSAEPAYVoidTransaction", New Object() {usaepayLoginID, usaepayPassword, txnMode}, Me.GetUSAEPAYVoidTransactionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for GetUSAEPAYVoidTransaction requests.
        ''' </summary>
        Private Sub OnGetUSAEPAYVoidTransactionOperationCompleted(ByVal arg As Object)
            ' Skips raising when no one is subscribed.
            If (Not (Me.GetUSAEPAYVoidTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataTable reply is passed on inside Results.
                RaiseEvent GetUSAEPAYVoidTransactionCompleted(Me, New GetUSAEPAYVoidTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetUSAePayEcheckVoidTransaction", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetUSAePayEcheckVoidTransaction(ByVal usaepayLoginID As String, ByVal usaepayPassword As String, ByVal txnMode As String) As System.Data.DataTable
            ' Same parameter list and DataTable return as GetUSAEPAYVoidTransaction; only the
            ' operation name and action differ, including their letter case.
            Dim results() As Object = Me.Invoke("GetUSAePayEcheckVoidTransaction", New Object() {usaepayLoginID, usaepayPassword, txnMode})
            ' Narrows the reply to DataTable, keeping Nothing as Nothing.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUSAePayEcheckVoidTransactionAsync(ByVal usaepayLoginID As String, ByVal usaepayPassword As String, ByVal txnMode As String)
            ' Uses Nothing for userState.
            Me.GetUSAePayEcheckVoidTransactionAsync(usaepayLoginID, usaepayPassword, txnMode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUSAePayEcheckVoidTransactionAsync(ByVal usaepayLoginID As String, ByVal usaepayPassword As String, ByVal txnMode As String, ByVal userState As Object)
            ' The GetUSAePayEcheckVoidTransaction callback is created once and reused.
            If (Me.GetUSAePayEcheckVoidTransactionOperationCompleted Is Nothing) Then
                Me.GetUSAePayEcheckVoidTransactionOperationCompleted = AddressOf Me.OnGetUSAePayEcheckVoidTransactionOperationCompleted
            End If
            ' Sends the three strings in the blocking call's order.
            Me.InvokeAsync("GetUSAePayEcheckVoidTransaction", New Object() {usaepayLoginID, usaepayPassword, txnMode}, Me.GetUSAePayEcheckVoidTransactionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of GetUSAePayEcheckVoidTransaction requests.
        ''' </summary>
        Private Sub OnGetUSAePayEcheckVoidTransactionOperationCompleted(ByVal arg As Object)
            ' Drops the result when no handler is attached.
            If (Not (Me.GetUSAePayEcheckVoidTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the reply array and status fields in the typed args.
                RaiseEvent GetUSAePayEcheckVoidTransactionCompleted(Me, New GetUSAePayEcheckVoidTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IPCommerceChangePassword", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function IPCommerceChangePassword(ByVal xmlPaymentComponent As String, ByVal xmlSalesDetails As String, ByVal username As String, ByVal ipCommerceNewPassword As String) As Boolean
            ' Takes the same four strings as PaymentProcess but returns a Boolean, so the two
            ' calls differ only in operation name and result type.
            Dim results() As Object = Me.Invoke("IPCommerceChangePassword", New Object() {xmlPaymentComponent, xmlSalesDetails, username, ipCommerceNewPassword})
            ' A Nothing reply converts to False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub IPCommerceChangePasswordAsync(ByVal xmlPaymentComponent As String, ByVal xmlSalesDetails As String, ByVal username As String, ByVal ipCommerceNewPassword As String)
            ' Forwards with Nothing as the user state.
            Me.IPCommerceChangePasswordAsync(xmlPaymentComponent, xmlSalesDetails, username, ipCommerceNewPassword, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub IPCommerceChangePasswordAsync(ByVal xmlPaymentComponent As String, ByVal xmlSalesDetails As String, ByVal username As String, ByVal ipCommerceNewPassword As String, ByVal userState As Object)
            ' Caches the IPCommerceChangePassword completion callback in its field on first use.
            If (Me.IPCommerceChangePasswordOperationCompleted Is Nothing) Then
                Me.IPCommerceChangePasswordOperationCompleted = AddressOf Me.OnIPCommerceChangePasswordOperationCompleted
            End If
            ' Sends the four strings in the same order as the blocking IPCommerceChangePassword
            ' call and returns immediately.
            Me.InvokeAsync("IPCommerceChangePassword", New Object() {xmlPaymentComponent, xmlSalesDetails, username, ipCommerceNewPassword}, Me.IPCommerceChangePasswordOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
