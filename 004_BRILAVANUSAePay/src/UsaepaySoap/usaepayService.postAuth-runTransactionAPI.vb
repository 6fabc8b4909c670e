' Exposes remote SOAP operations as client calls. Each operation has a blocking function, two
' Async starters and a private completion handler. The blocking function puts its arguments into
' an object array in parameter order and passes it to the base class's Invoke. Invoke sends an
' RPC-encoded request and returns the decoded reply parts; element zero is the typed result. The
' Async starters pass the same array to InvokeAsync with a cached per-operation callback, and that
' callback raises the matching Completed event. Each operation has its own callback field and
' event, and these are shared by every call of that operation on one proxy instance.
Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace UsaepaySoap
    
    Partial Public Class usaepayService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub pauseBatchUploadAsync(ByVal Token As ueSecurityToken, ByVal UploadRefNum As String, ByVal userState As Object)
            ' The completion delegate is created on first use and stored in a per-instance field.
            ' Later pauseBatchUpload calls reuse that one delegate, and the Is Nothing test keeps
            ' an existing delegate from being replaced.
            If (Me.pauseBatchUploadOperationCompleted Is Nothing) Then
                Me.pauseBatchUploadOperationCompleted = AddressOf Me.OnpauseBatchUploadOperationCompleted
            End If
            ' InvokeAsync returns at once and reports the outcome only through the delegate. The
            ' array slots must follow the parameter order of the operation named in the string,
            ' because the base class maps them to that method's parameters by position. userState
            ' comes back unchanged in the completion event, which lets a handler tell overlapping
            ' calls apart.
            Me.InvokeAsync("pauseBatchUpload", New Object() {Token, UploadRefNum}, Me.pauseBatchUploadOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync calls back here with an InvokeCompletedEventArgs typed as Object. The cast
        ''' below depends on that, and a different argument type would raise InvalidCastException.
        ''' </summary>
        Private Sub OnpauseBatchUploadOperationCompleted(ByVal arg As Object)
            ' pauseBatchUploadCompletedEvent is the backing delegate of the
            ' pauseBatchUploadCompleted event, and it is Nothing while no handler is attached. In
            ' that case the method returns without casting or allocating, and the call's outcome,
            ' including any error, is dropped.
            If (Not (Me.pauseBatchUploadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied straight into the typed event
                ' args. A failed call does not throw on this path, so its failure reaches
                ' subscribers only as the Error value.
                RaiseEvent pauseBatchUploadCompleted(Me, New pauseBatchUploadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function postAuth(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject) As <System.Xml.Serialization.SoapElementAttribute("postAuthReturn")> TransactionResponse
            ' This call blocks until the reply arrives. The string must equal this function's own
            ' name, because Invoke uses that name to find the method's RPC attribute and its
            ' postAuthReturn element mapping. Renaming one without the other breaks the call. A
            ' SOAP fault or a transport failure surfaces here as an exception from Invoke.
            Dim results() As Object = Me.Invoke("postAuth", New Object() {Token, Params})
            ' Element zero of the reply array holds the decoded postAuthReturn part. A reply
            ' carrying a TransactionResponse yields that object. An empty return element yields
            ' Nothing, which CType passes through unchanged for a class type.
            Return CType(results(0),TransactionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub postAuthAsync(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject)
            ' This convenience overload forwards with a Nothing userState. The completion event
            ' then carries no caller marker, so overlapping postAuth calls cannot be told apart by
            ' their state.
            Me.postAuthAsync(Token, Params, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub postAuthAsync(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject, ByVal userState As Object)
            ' The postAuth delegate field is separate from every other operation's field. Starting
            ' this operation never changes another operation's callback.
            If (Me.postAuthOperationCompleted Is Nothing) Then
                Me.postAuthOperationCompleted = AddressOf Me.OnpostAuthOperationCompleted
            End If
            ' This starter returns nothing. The TransactionResponse arrives later, inside the
            ' Results array handed to postAuthCompletedEventArgs, and not as a return value.
            Me.InvokeAsync("postAuth", New Object() {Token, Params}, Me.postAuthOperationCompleted, userState)
        End Sub
        
        Private Sub OnpostAuthOperationCompleted(ByVal arg As Object)
            ' The handler runs only if at least one postAuthCompleted subscriber exists. Attach
            ' handlers before starting the call, or the result of a quick reply can be missed.
            If (Not (Me.postAuthCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args receives the whole reply array. The blocking path reads only
                ' element zero of the same kind of array.
                RaiseEvent postAuthCompleted(Me, New postAuthCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function quickUpdateCustomer(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal UpdateData() As FieldValue) As <System.Xml.Serialization.SoapElementAttribute("quickUpdateCustomerReturn")> Boolean
            ' UpdateData travels as a single array argument in the third slot. The Boolean result
            ' therefore stays at reply index zero however many FieldValue entries are sent,
            ' including none.
            Dim results() As Object = Me.Invoke("quickUpdateCustomer", New Object() {Token, CustNum, UpdateData})
            ' In Visual Basic, CType of a Nothing element to Boolean gives False. An absent return
            ' value therefore reads the same as an explicit false reply. A value that cannot
            ' convert to Boolean raises InvalidCastException.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub quickUpdateCustomerAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal UpdateData() As FieldValue)
            ' This overload forwards with no user state, so completion handlers cannot tell this
            ' call from another quickUpdateCustomer call by its state.
            Me.quickUpdateCustomerAsync(Token, CustNum, UpdateData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub quickUpdateCustomerAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal UpdateData() As FieldValue, ByVal userState As Object)
            If (Me.quickUpdateCustomerOperationCompleted Is Nothing) Then
                Me.quickUpdateCustomerOperationCompleted = AddressOf Me.OnquickUpdateCustomerOperationCompleted
            End If
            ' The three slots are Token, CustNum and UpdateData, in the same order as the blocking
            ' quickUpdateCustomer parameters. Reordering them would bind values to the wrong
            ' parts.
            Me.InvokeAsync("quickUpdateCustomer", New Object() {Token, CustNum, UpdateData}, Me.quickUpdateCustomerOperationCompleted, userState)
        End Sub
        
        Private Sub OnquickUpdateCustomerOperationCompleted(ByVal arg As Object)
            ' If quickUpdateCustomerCompleted has no subscriber, the Boolean outcome and any error
            ' of the finished call are discarded here.
            If (Not (Me.quickUpdateCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean result stays boxed inside invokeArgs.Results. Converting it is left
                ' to the typed event args.
                RaiseEvent quickUpdateCustomerCompleted(Me, New quickUpdateCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function quickUpdateProduct(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String, ByVal UpdateData() As FieldValue) As <System.Xml.Serialization.SoapElementAttribute("quickUpdateProductReturn")> Boolean
            ' This mirrors quickUpdateCustomer, with ProductRefNum in the second slot and its own
            ' operation name. The two operations share no callback field or event.
            Dim results() As Object = Me.Invoke("quickUpdateProduct", New Object() {Token, ProductRefNum, UpdateData})
            ' As with quickUpdateCustomer, a Nothing return element becomes False after CType.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub quickUpdateProductAsync(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String, ByVal UpdateData() As FieldValue)
            ' This overload forwards to the four-argument overload with a Nothing userState.
            Me.quickUpdateProductAsync(Token, ProductRefNum, UpdateData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub quickUpdateProductAsync(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String, ByVal UpdateData() As FieldValue, ByVal userState As Object)
            ' The quickUpdateProduct callback is cached just as the other operations' callbacks
            ' are. It is assigned once per proxy instance and never cleared.
            If (Me.quickUpdateProductOperationCompleted Is Nothing) Then
                Me.quickUpdateProductOperationCompleted = AddressOf Me.OnquickUpdateProductOperationCompleted
            End If
            ' The argument order matches the blocking quickUpdateProduct: Token, ProductRefNum,
            ' then UpdateData.
            Me.InvokeAsync("quickUpdateProduct", New Object() {Token, ProductRefNum, UpdateData}, Me.quickUpdateProductOperationCompleted, userState)
        End Sub
        
        Private Sub OnquickUpdateProductOperationCompleted(ByVal arg As Object)
            ' The backing delegate check skips building event args when no handler listens for
            ' quickUpdateProductCompleted.
            If (Not (Me.quickUpdateProductCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent quickUpdateProductCompleted(Me, New quickUpdateProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function refundTransaction(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Amount As Double) As <System.Xml.Serialization.SoapElementAttribute("refundTransactionReturn")> TransactionResponse
            ' Amount is boxed as a Double in the third slot, after Token and RefNum. For example,
            ' a refund of 12.5 on a given RefNum sends the parts Token, RefNum and 12.5 in that
            ' order.
            Dim results() As Object = Me.Invoke("refundTransaction", New Object() {Token, RefNum, Amount})
            ' The reply's first element is cast to TransactionResponse. It is Nothing if the
            ' service returns no element.
            Return CType(results(0),TransactionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub refundTransactionAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Amount As Double)
            ' This overload forwards with a Nothing userState, so the refundTransactionCompleted
            ' event gets no caller marker.
            Me.refundTransactionAsync(Token, RefNum, Amount, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub refundTransactionAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Amount As Double, ByVal userState As Object)
            ' The refundTransaction callback is created only on the first asynchronous refund
            ' through this proxy instance.
            If (Me.refundTransactionOperationCompleted Is Nothing) Then
                Me.refundTransactionOperationCompleted = AddressOf Me.OnrefundTransactionOperationCompleted
            End If
            ' The boxed Amount is placed in the array here too. Its position must match the
            ' blocking refundTransaction parameters so that the same bindings apply.
            Me.InvokeAsync("refundTransaction", New Object() {Token, RefNum, Amount}, Me.refundTransactionOperationCompleted, userState)
        End Sub
        
        Private Sub OnrefundTransactionOperationCompleted(ByVal arg As Object)
            ' With no refundTransactionCompleted subscriber, the refund's outcome, whether success
            ' or error, is not reported anywhere.
            If (Not (Me.refundTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event args receives the raw reply array; the TransactionResponse is
                ' still at index zero.
                RaiseEvent refundTransactionCompleted(Me, New refundTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function renderReceipt(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal ReceiptRefNum As String, ByVal ContentType As String) As <System.Xml.Serialization.SoapElementAttribute("renderReceiptReturn")> String
            ' Four slots are sent in this order: Token, RefNum, ReceiptRefNum and ContentType. The
            ' string result is element zero, returned as received with no decoding, so its form
            ' depends on what the service sends back for the requested ContentType.
            Dim results() As Object = Me.Invoke("renderReceipt", New Object() {Token, RefNum, ReceiptRefNum, ContentType})
            ' CType leaves a Nothing element as Nothing for String. Callers should allow for a
            ' null receipt.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub renderReceiptAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal ReceiptRefNum As String, ByVal ContentType As String)
            ' This overload forwards with a Nothing userState to the five-argument overload.
            Me.renderReceiptAsync(Token, RefNum, ReceiptRefNum, ContentType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub renderReceiptAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal ReceiptRefNum As String, ByVal ContentType As String, ByVal userState As Object)
            ' renderReceipt keeps its own cached callback, separate from renderReceiptByName.
            If (Me.renderReceiptOperationCompleted Is Nothing) Then
                Me.renderReceiptOperationCompleted = AddressOf Me.OnrenderReceiptOperationCompleted
            End If
            ' The argument order here must stay identical to the blocking renderReceipt call,
            ' because both resolve parameters by position.
            Me.InvokeAsync("renderReceipt", New Object() {Token, RefNum, ReceiptRefNum, ContentType}, Me.renderReceiptOperationCompleted, userState)
        End Sub
        
        Private Sub OnrenderReceiptOperationCompleted(ByVal arg As Object)
            ' When no renderReceiptCompleted handler is attached, the rendered text of a finished
            ' call is discarded.
            If (Not (Me.renderReceiptCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent renderReceiptCompleted(Me, New renderReceiptCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function renderReceiptByName(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal ReceiptName As String, ByVal ContentType As String) As <System.Xml.Serialization.SoapElementAttribute("renderReceiptByNameReturn")> String
            ' The only difference from renderReceipt is the third slot, which carries ReceiptName
            ' instead of ReceiptRefNum. The operation name, callback field and event are separate.
            Dim results() As Object = Me.Invoke("renderReceiptByName", New Object() {Token, RefNum, ReceiptName, ContentType})
            ' The result has the same String handling as renderReceipt: element zero is cast
            ' directly and may be Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub renderReceiptByNameAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal ReceiptName As String, ByVal ContentType As String)
            ' This overload forwards with no user state.
            Me.renderReceiptByNameAsync(Token, RefNum, ReceiptName, ContentType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub renderReceiptByNameAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal ReceiptName As String, ByVal ContentType As String, ByVal userState As Object)
            ' The renderReceiptByName callback is created lazily and reused for later calls on the
            ' same instance.
            If (Me.renderReceiptByNameOperationCompleted Is Nothing) Then
                Me.renderReceiptByNameOperationCompleted = AddressOf Me.OnrenderReceiptByNameOperationCompleted
            End If
            ' The slots are Token, RefNum, ReceiptName and ContentType, matching the blocking
            ' method's parameter order.
            Me.InvokeAsync("renderReceiptByName", New Object() {Token, RefNum, ReceiptName, ContentType}, Me.renderReceiptByNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnrenderReceiptByNameOperationCompleted(ByVal arg As Object)
            ' Without a renderReceiptByNameCompleted subscriber, the finished call produces no
            ' notification.
            If (Not (Me.renderReceiptByNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent renderReceiptByNameCompleted(Me, New renderReceiptByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function runBatchUpload(ByVal Token As ueSecurityToken, ByVal UploadRefNum As String) As <System.Xml.Serialization.SoapElementAttribute("runBatchUploadReturn")> Boolean
            ' This has the same Token-plus-UploadRefNum argument shape as pauseBatchUpload. It
            ' goes through its own operation name and returns a Boolean from element zero.
            Dim results() As Object = Me.Invoke("runBatchUpload", New Object() {Token, UploadRefNum})
            ' A missing return element converts to False here, so it cannot be told apart from a
            ' false reply.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub runBatchUploadAsync(ByVal Token As ueSecurityToken, ByVal UploadRefNum As String)
            ' This overload forwards with a Nothing userState.
            Me.runBatchUploadAsync(Token, UploadRefNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub runBatchUploadAsync(ByVal Token As ueSecurityToken, ByVal UploadRefNum As String, ByVal userState As Object)
            ' runBatchUpload and pauseBatchUpload have separate callback fields. Starting one
            ' operation does not affect how the other's completion is delivered.
            If (Me.runBatchUploadOperationCompleted Is Nothing) Then
                Me.runBatchUploadOperationCompleted = AddressOf Me.OnrunBatchUploadOperationCompleted
            End If
            ' Two slots are sent, Token and UploadRefNum, in the order of the blocking
            ' runBatchUpload parameters.
            Me.InvokeAsync("runBatchUpload", New Object() {Token, UploadRefNum}, Me.runBatchUploadOperationCompleted, userState)
        End Sub
        
        Private Sub OnrunBatchUploadOperationCompleted(ByVal arg As Object)
            ' The check on the runBatchUploadCompleted backing delegate skips the cast and
            ' allocation when nothing listens.
            If (Not (Me.runBatchUploadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent runBatchUploadCompleted(Me, New runBatchUploadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function runCredit(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject) As <System.Xml.Serialization.SoapElementAttribute("runCreditReturn")> TransactionResponse
            ' The argument shape is the same as postAuth, Token and a TransactionRequestObject.
            ' Only the operation name string differs, and it must match this function's name.
            Dim results() As Object = Me.Invoke("runCredit", New Object() {Token, Params})
            ' Element zero is cast to TransactionResponse, and a Nothing element stays Nothing.
            Return CType(results(0),TransactionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub runCreditAsync(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject)
            ' This overload forwards with a Nothing userState to the three-argument runCredit
            ' overload.
            Me.runCreditAsync(Token, Params, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub runCreditAsync(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject, ByVal userState As Object)
            ' The runCredit callback is cached per instance, independently of every other
            ' operation.
            If (Me.runCreditOperationCompleted Is Nothing) Then
                Me.runCreditOperationCompleted = AddressOf Me.OnrunCreditOperationCompleted
            End If
            ' InvokeAsync returns at once. The TransactionResponse arrives only through
            ' runCreditCompleted.
            Me.InvokeAsync("runCredit", New Object() {Token, Params}, Me.runCreditOperationCompleted, userState)
        End Sub
        
        Private Sub OnrunCreditOperationCompleted(ByVal arg As Object)
            ' If no runCreditCompleted handler exists, the result and any error of the credit call
            ' are dropped.
            If (Not (Me.runCreditCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent runCreditCompleted(Me, New runCreditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function runCheckCredit(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject) As <System.Xml.Serialization.SoapElementAttribute("runCheckCreditReturn")> TransactionResponse
            ' This has the same two-slot shape as runCredit under the operation name
            ' runCheckCredit. The request object is sent as given, with no checks here.
            Dim results() As Object = Me.Invoke("runCheckCredit", New Object() {Token, Params})
            ' The TransactionResponse is read from reply element zero.
            Return CType(results(0),TransactionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub runCheckCreditAsync(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject)
            ' This overload forwards with no user state.
            Me.runCheckCreditAsync(Token, Params, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub runCheckCreditAsync(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject, ByVal userState As Object)
            ' The runCheckCredit callback is assigned once and then reused for every later
            ' asynchronous call on the instance.
            If (Me.runCheckCreditOperationCompleted Is Nothing) Then
                Me.runCheckCreditOperationCompleted = AddressOf Me.OnrunCheckCreditOperationCompleted
            End If
            ' The slot order, Token then Params, must match the blocking runCheckCredit signature.
            Me.InvokeAsync("runCheckCredit", New Object() {Token, Params}, Me.runCheckCreditOperationCompleted, userState)
        End Sub
        
        Private Sub OnrunCheckCreditOperationCompleted(ByVal arg As Object)
            ' The handler is skipped when runCheckCreditCompleted has no subscribers.
            If (Not (Me.runCheckCreditCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent runCheckCreditCompleted(Me, New runCheckCreditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function runCustomerTransaction(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal PaymentMethodID As String, ByVal Parameters As CustomerTransactionRequest) As <System.Xml.Serialization.SoapElementAttribute("runCustomerTransactionReturn")> TransactionResponse
            ' Four slots are sent in this order: Token, CustNum, PaymentMethodID and the
            ' CustomerTransactionRequest. The service receives them positionally under the
            ' runCustomerTransaction operation.
            Dim results() As Object = Me.Invoke("runCustomerTransaction", New Object() {Token, CustNum, PaymentMethodID, Parameters})
            ' Element zero is cast to TransactionResponse, and an empty return element yields
            ' Nothing.
            Return CType(results(0),TransactionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub runCustomerTransactionAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal PaymentMethodID As String, ByVal Parameters As CustomerTransactionRequest)
            ' This overload forwards with a Nothing userState to the five-argument overload.
            Me.runCustomerTransactionAsync(Token, CustNum, PaymentMethodID, Parameters, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub runCustomerTransactionAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal PaymentMethodID As String, ByVal Parameters As CustomerTransactionRequest, ByVal userState As Object)
            ' The runCustomerTransaction callback is created on the first asynchronous call and
            ' kept afterwards.
            If (Me.runCustomerTransactionOperationCompleted Is Nothing) Then
                Me.runCustomerTransactionOperationCompleted = AddressOf Me.OnrunCustomerTransactionOperationCompleted
            End If
            ' The array must keep the blocking method's order. Swapping CustNum and
            ' PaymentMethodID would send each value as the other part.
            Me.InvokeAsync("runCustomerTransaction", New Object() {Token, CustNum, PaymentMethodID, Parameters}, Me.runCustomerTransactionOperationCompleted, userState)
        End Sub
        
        Private Sub OnrunCustomerTransactionOperationCompleted(ByVal arg As Object)
            ' Without a runCustomerTransactionCompleted subscriber, the outcome of the customer
            ' transaction is not surfaced.
            If (Not (Me.runCustomerTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent runCustomerTransactionCompleted(Me, New runCustomerTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function runQuickSale(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Details As TransactionDetail, ByVal AuthOnly As Boolean) As <System.Xml.Serialization.SoapElementAttribute("runQuickSaleReturn")> TransactionResponse
            ' AuthOnly is boxed as the fourth slot after Token, RefNum and Details, and the
            ' service receives it unchanged. For example, passing True sends the same RefNum and
            ' Details with a true flag part.
            Dim results() As Object = Me.Invoke("runQuickSale", New Object() {Token, RefNum, Details, AuthOnly})
            ' The TransactionResponse comes from reply element zero, with no further checks.
            Return CType(results(0),TransactionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub runQuickSaleAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Details As TransactionDetail, ByVal AuthOnly As Boolean)
            ' This overload forwards with a Nothing userState.
            Me.runQuickSaleAsync(Token, RefNum, Details, AuthOnly, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub runQuickSaleAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Details As TransactionDetail, ByVal AuthOnly As Boolean, ByVal userState As Object)
            ' runQuickSale keeps its own lazily created callback.
            If (Me.runQuickSaleOperationCompleted Is Nothing) Then
                Me.runQuickSaleOperationCompleted = AddressOf Me.OnrunQuickSaleOperationCompleted
            End If
            ' The AuthOnly flag stays in the fourth slot, matching the blocking runQuickSale
            ' parameter order.
            Me.InvokeAsync("runQuickSale", New Object() {Token, RefNum, Details, AuthOnly}, Me.runQuickSaleOperationCompleted, userState)
        End Sub
        
        Private Sub OnrunQuickSaleOperationCompleted(ByVal arg As Object)
            ' The completion is dropped when no runQuickSaleCompleted handler is attached.
            If (Not (Me.runQuickSaleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent runQuickSaleCompleted(Me, New runQuickSaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function runQuickCredit(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Details As TransactionDetail) As <System.Xml.Serialization.SoapElementAttribute("runQuickCreditReturn")> TransactionResponse
            ' This takes the same RefNum and TransactionDetail as runQuickSale but has no AuthOnly
            ' flag, so three slots are sent under the runQuickCredit operation.
            Dim results() As Object = Me.Invoke("runQuickCredit", New Object() {Token, RefNum, Details})
            ' The result is cast from reply element zero to TransactionResponse.
            Return CType(results(0),TransactionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub runQuickCreditAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Details As TransactionDetail)
            ' This overload forwards with no user state.
            Me.runQuickCreditAsync(Token, RefNum, Details, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub runQuickCreditAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Details As TransactionDetail, ByVal userState As Object)
            ' The runQuickCredit callback field is initialized once per instance.
            If (Me.runQuickCreditOperationCompleted Is Nothing) Then
                Me.runQuickCreditOperationCompleted = AddressOf Me.OnrunQuickCreditOperationCompleted
            End If
            ' The three slots follow the blocking runQuickCredit parameter order.
            Me.InvokeAsync("runQuickCredit", New Object() {Token, RefNum, Details}, Me.runQuickCreditOperationCompleted, userState)
        End Sub
        
        Private Sub OnrunQuickCreditOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when runQuickCreditCompleted has no subscribers.
            If (Not (Me.runQuickCreditCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent runQuickCreditCompleted(Me, New runQuickCreditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function runAuthOnly(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject) As <System.Xml.Serialization.SoapElementAttribute("runAuthOnlyReturn")> TransactionResponse
            ' This has the same Token-plus-request shape as runSale and postAuth. The operation
            ' name string alone selects runAuthOnly on the service.
            Dim results() As Object = Me.Invoke("runAuthOnly", New Object() {Token, Params})
            ' Element zero is cast to TransactionResponse.
            Return CType(results(0),TransactionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub runAuthOnlyAsync(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject)
            ' This overload forwards with a Nothing userState.
            Me.runAuthOnlyAsync(Token, Params, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub runAuthOnlyAsync(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject, ByVal userState As Object)
            ' The runAuthOnly callback is cached separately from runSale's.
            If (Me.runAuthOnlyOperationCompleted Is Nothing) Then
                Me.runAuthOnlyOperationCompleted = AddressOf Me.OnrunAuthOnlyOperationCompleted
            End If
            ' Two slots are sent, Token and Params, positionally.
            Me.InvokeAsync("runAuthOnly", New Object() {Token, Params}, Me.runAuthOnlyOperationCompleted, userState)
        End Sub
        
        Private Sub OnrunAuthOnlyOperationCompleted(ByVal arg As Object)
            ' The outcome is dropped when no runAuthOnlyCompleted handler exists.
            If (Not (Me.runAuthOnlyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent runAuthOnlyCompleted(Me, New runAuthOnlyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function runSale(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject) As <System.Xml.Serialization.SoapElementAttribute("runSaleReturn")> TransactionResponse
            ' This has the same two-slot request shape as runAuthOnly, under the runSale operation
            ' name, which must equal this function's name.
            Dim results() As Object = Me.Invoke("runSale", New Object() {Token, Params})
            ' The reply's first element is returned as a TransactionResponse.
            Return CType(results(0),TransactionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub runSaleAsync(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject)
            ' This overload forwards with no user state.
            Me.runSaleAsync(Token, Params, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub runSaleAsync(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject, ByVal userState As Object)
            ' The runSale callback is created once and reused.
            If (Me.runSaleOperationCompleted Is Nothing) Then
                Me.runSaleOperationCompleted = AddressOf Me.OnrunSaleOperationCompleted
            End If
            ' InvokeAsync returns at once, and the sale result arrives only through
            ' runSaleCompleted.
            Me.InvokeAsync("runSale", New Object() {Token, Params}, Me.runSaleOperationCompleted, userState)
        End Sub
        
        Private Sub OnrunSaleOperationCompleted(ByVal arg As Object)
            ' With no runSaleCompleted subscriber, the result and any error of the sale are
            ' discarded.
            If (Not (Me.runSaleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent runSaleCompleted(Me, New runSaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function runCheckSale(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject) As <System.Xml.Serialization.SoapElementAttribute("runCheckSaleReturn")> TransactionResponse
            ' This has the same request shape as runSale under the runCheckSale operation name.
            Dim results() As Object = Me.Invoke("runCheckSale", New Object() {Token, Params})
            ' Element zero is cast to TransactionResponse.
            Return CType(results(0),TransactionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub runCheckSaleAsync(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject)
            ' This overload forwards with a Nothing userState.
            Me.runCheckSaleAsync(Token, Params, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub runCheckSaleAsync(ByVal Token As ueSecurityToken, ByVal Params As TransactionRequestObject, ByVal userState As Object)
            ' The runCheckSale callback is cached per proxy instance.
            If (Me.runCheckSaleOperationCompleted Is Nothing) Then
                Me.runCheckSaleOperationCompleted = AddressOf Me.OnrunCheckSaleOperationCompleted
            End If
            ' The slot order, Token then Params, matches the blocking runCheckSale.
            Me.InvokeAsync("runCheckSale", New Object() {Token, Params}, Me.runCheckSaleOperationCompleted, userState)
        End Sub
        
        Private Sub OnrunCheckSaleOperationCompleted(ByVal arg As Object)
            ' The handler does nothing if runCheckSaleCompleted has no handlers.
            If (Not (Me.runCheckSaleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent runCheckSaleCompleted(Me, New runCheckSaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function runTransaction(ByVal Token As ueSecurityToken, ByVal Parameters As TransactionRequestObject) As <System.Xml.Serialization.SoapElementAttribute("runTransactionReturn")> TransactionResponse
            ' This sends the same Token and TransactionRequestObject pair as runSale, under the
            ' runTransaction operation name. The parameter is named Parameters here, but only its
            ' position matters to the array.
            Dim results() As Object = Me.Invoke("runTransaction", New Object() {Token, Parameters})
            ' The TransactionResponse is read from reply element zero.
            Return CType(results(0),TransactionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub runTransactionAsync(ByVal Token As ueSecurityToken, ByVal Parameters As TransactionRequestObject)
            ' This overload forwards with no user state.
            Me.runTransactionAsync(Token, Parameters, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub runTransactionAsync(ByVal Token As ueSecurityToken, ByVal Parameters As TransactionRequestObject, ByVal userState As Object)
            ' The runTransaction callback field is assigned on the first asynchronous call and
            ' kept.
            If (Me.runTransactionOperationCompleted Is Nothing) Then
                Me.runTransactionOperationCompleted = AddressOf Me.OnrunTransactionOperationCompleted
            End If
            ' Two slots are passed positionally, and the result is reported through
            ' runTransactionCompleted.
            Me.InvokeAsync("runTransaction", New Object() {Token, Parameters}, Me.runTransactionOperationCompleted, userState)
        End Sub
        
        Private Sub OnrunTransactionOperationCompleted(ByVal arg As Object)
            ' A completed runTransaction call is not reported when no subscriber is attached.
            If (Not (Me.runTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent runTransactionCompleted(Me, New runTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function runTransactionAPI(ByVal Token As ueSecurityToken, ByVal Parameters() As FieldValue) As <System.Xml.Serialization.SoapElementAttribute("runTransactionAPIReturn")> TransactionResponse
            ' Unlike runTransaction, this sends the request as a FieldValue array in the second
            ' slot rather than a TransactionRequestObject. The array travels as one argument, so
            ' the result stays at reply index zero however many entries it holds.
            Dim results() As Object = Me.Invoke("runTransactionAPI", New Object() {Token, Parameters})
            ' Element zero is cast to TransactionResponse, and a missing return element gives
            ' Nothing.
            Return CType(results(0),TransactionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub runTransactionAPIAsync(ByVal Token As ueSecurityToken, ByVal Parameters() As FieldValue)
            ' This overload forwards to the three-argument runTransactionAPIAsync with a Nothing
            ' userState, so the completion event carries no caller marker.
            Me.runTransactionAPIAsync(Token, Parameters, Nothing)
        End Sub
        
    End Class
    
End Namespace
