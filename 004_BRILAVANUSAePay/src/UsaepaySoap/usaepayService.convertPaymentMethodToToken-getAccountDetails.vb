' Turns each remote SOAP operation into a method on the client class, in a blocking form and an
' event-based asynchronous form. A blocking call puts its arguments, in parameter order, into an
' Object array and passes it to the inherited Invoke. Invoke sends an RPC-style request and
' returns the decoded reply, and the method casts element 0 to its declared return type. An
' asynchronous call creates a per-operation callback delegate on first use, keeps it in a field
' and passes it to InvokeAsync; that callback later raises the matching Completed event with the
' outcome. Blocking calls surface failures as exceptions, while asynchronous calls report them
' through the event arguments.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace UsaepaySoap
    
    Partial Public Class usaepayService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub closeBatchAsync(ByVal Token As ueSecurityToken, ByVal BatchRefNum As String)
            ' This convenience overload forwards with a userState of Nothing, so the completion
            ' event carries no caller tag and such calls cannot be told apart by UserState in the
            ' handler.
            Me.closeBatchAsync(Token, BatchRefNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub closeBatchAsync(ByVal Token As ueSecurityToken, ByVal BatchRefNum As String, ByVal userState As Object)
            ' The delegate is created on the first asynchronous closeBatch call and then reused,
            ' so every closeBatch completion is routed to OncloseBatchOperationCompleted without
            ' allocating a new delegate per call.
            If (Me.closeBatchOperationCompleted Is Nothing) Then
                Me.closeBatchOperationCompleted = AddressOf Me.OncloseBatchOperationCompleted
            End If
            ' InvokeAsync returns at once and the request runs in the background. When it ends,
            ' whether by success, fault or cancellation, the base class calls the delegate with an
            ' InvokeCompletedEventArgs. userState is stored with the call and handed back in that
            ' argument, and the same value can be passed to CancelAsync to cancel this call.
            Me.InvokeAsync("closeBatch", New Object() {Token, BatchRefNum}, Me.closeBatchOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This is the completion callback for closeBatch; it takes an Object because it has the
        ''' SendOrPostCallback shape that InvokeAsync expects.
        ''' </summary>
        Private Sub OncloseBatchOperationCompleted(ByVal arg As Object)
            ' closeBatchCompletedEvent is the hidden backing field VB creates for the
            ' closeBatchCompleted event. It is Nothing while no handler is attached, so this test
            ' skips building event arguments that nobody would read.
            If (Not (Me.closeBatchCompletedEvent) Is Nothing) Then
                ' The base class passes an InvokeCompletedEventArgs as the callback state, so this
                ' cast matches. It carries the raw Results array, any Error, the Cancelled flag
                ' and the caller's UserState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four values are copied into operation-specific event args so that handlers
                ' can read a typed result. When Error is set or Cancelled is True, the call
                ' produced no usable return value.
                RaiseEvent closeBatchCompleted(Me, New closeBatchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function convertPaymentMethodToToken(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal MethodID As String) As <System.Xml.Serialization.SoapElementAttribute("convertPaymentMethodToTokenReturn")> CreditCardToken
            ' Invoke looks up this method's SOAP metadata by the name string, so the string must
            ' equal the method's own name. The array order must match the parameter order, because
            ' RPC encoding writes the arguments by position as Token, CustNum, MethodID. A SOAP
            ' fault is thrown from here as a SoapException, and a transport failure as a
            ' WebException.
            Dim results() As Object = Me.Invoke("convertPaymentMethodToToken", New Object() {Token, CustNum, MethodID})
            ' The reply's convertPaymentMethodToTokenReturn element has already been deserialized
            ' into results(0). CType only casts it to CreditCardToken, and a reply with no value
            ' yields Nothing.
            Return CType(results(0),CreditCardToken)
        End Function
        
        '''<remarks/>
        Public Overloads Sub convertPaymentMethodToTokenAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal MethodID As String)
            ' With Nothing as userState, a handler cannot match this token conversion to a
            ' particular request; use the four-argument overload when several conversions run at
            ' once.
            Me.convertPaymentMethodToTokenAsync(Token, CustNum, MethodID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub convertPaymentMethodToTokenAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal MethodID As String, ByVal userState As Object)
            ' The delegate is created once per client instance and kept in this field, so all
            ' convertPaymentMethodToToken completions go through
            ' OnconvertPaymentMethodToTokenOperationCompleted.
            If (Me.convertPaymentMethodToTokenOperationCompleted Is Nothing) Then
                Me.convertPaymentMethodToTokenOperationCompleted = AddressOf Me.OnconvertPaymentMethodToTokenOperationCompleted
            End If
            ' This argument array mirrors the blocking call exactly. A change to one of the two
            ' must be made to the other, or the same operation would receive different parameters
            ' depending on how it was called.
            Me.InvokeAsync("convertPaymentMethodToToken", New Object() {Token, CustNum, MethodID}, Me.convertPaymentMethodToTokenOperationCompleted, userState)
        End Sub
        
        Private Sub OnconvertPaymentMethodToTokenOperationCompleted(ByVal arg As Object)
            ' If no handler is subscribed, the outcome, including any error, is dropped here.
            ' Callers that use the Async form must attach convertPaymentMethodToTokenCompleted
            ' before starting the call.
            If (Not (Me.convertPaymentMethodToTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is the same kind of Object array that Invoke returns in the blocking
                ' form, so element 0 is the CreditCardToken when Error is Nothing and Cancelled is
                ' False.
                RaiseEvent convertPaymentMethodToTokenCompleted(Me, New convertPaymentMethodToTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function convertTranToCust(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal UpdateData() As FieldValue) As <System.Xml.Serialization.SoapElementAttribute("convertTranToCustReturn")> String
            ' UpdateData goes out as a single encoded array parameter. For example, RefNum plus a
            ' two-element FieldValue array is sent as three arguments: {Token, RefNum, array of
            ' 2}.
            Dim results() As Object = Me.Invoke("convertTranToCust", New Object() {Token, RefNum, UpdateData})
            ' The String result is whatever the convertTranToCustReturn element holds. CType from
            ' Nothing gives Nothing, so callers should check for it before using the value.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub convertTranToCustAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal UpdateData() As FieldValue)
            ' Forwards to the overload below with userState set to Nothing.
            Me.convertTranToCustAsync(Token, RefNum, UpdateData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub convertTranToCustAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal UpdateData() As FieldValue, ByVal userState As Object)
            ' The lazily created delegate is shared by every asynchronous convertTranToCust call
            ' on this instance.
            If (Me.convertTranToCustOperationCompleted Is Nothing) Then
                Me.convertTranToCustOperationCompleted = AddressOf Me.OnconvertTranToCustOperationCompleted
            End If
            ' The arguments match the blocking convertTranToCust call, in the same order.
            Me.InvokeAsync("convertTranToCust", New Object() {Token, RefNum, UpdateData}, Me.convertTranToCustOperationCompleted, userState)
        End Sub
        
        Private Sub OnconvertTranToCustOperationCompleted(ByVal arg As Object)
            ' This check runs before the cast, so nothing is allocated when no
            ' convertTranToCustCompleted handler is attached.
            If (Not (Me.convertTranToCustCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent convertTranToCustCompleted(Me, New convertTranToCustCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function convertTranToPayMethod(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal CustNum As String, ByVal MethodName As String, ByVal MakeDefault As Boolean) As <System.Xml.Serialization.SoapElementAttribute("convertTranToPayMethodReturn")> String
            ' MakeDefault is a Boolean boxed into the Object array and written by the encoder as a
            ' boolean element. The array therefore holds five entries in parameter order, for
            ' example {Token, RefNum, CustNum, MethodName, True}.
            Dim results() As Object = Me.Invoke("convertTranToPayMethod", New Object() {Token, RefNum, CustNum, MethodName, MakeDefault})
            ' The String from convertTranToPayMethodReturn is returned as received; the client
            ' neither parses nor validates it.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub convertTranToPayMethodAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal CustNum As String, ByVal MethodName As String, ByVal MakeDefault As Boolean)
            ' Forwards with userState set to Nothing, so completions from this overload all carry
            ' a Nothing UserState.
            Me.convertTranToPayMethodAsync(Token, RefNum, CustNum, MethodName, MakeDefault, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub convertTranToPayMethodAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal CustNum As String, ByVal MethodName As String, ByVal MakeDefault As Boolean, ByVal userState As Object)
            If (Me.convertTranToPayMethodOperationCompleted Is Nothing) Then
                Me.convertTranToPayMethodOperationCompleted = AddressOf Me.OnconvertTranToPayMethodOperationCompleted
            End If
            ' The callback fires once per call, on the synchronization context that was current
            ' when InvokeAsync ran. In a UI application the handler therefore runs on the UI
            ' thread.
            Me.InvokeAsync("convertTranToPayMethod", New Object() {Token, RefNum, CustNum, MethodName, MakeDefault}, Me.convertTranToPayMethodOperationCompleted, userState)
        End Sub
        
        Private Sub OnconvertTranToPayMethodOperationCompleted(ByVal arg As Object)
            ' With no convertTranToPayMethodCompleted subscriber, the result and any error of the
            ' call are not delivered anywhere.
            If (Not (Me.convertTranToPayMethodCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent convertTranToPayMethodCompleted(Me, New convertTranToPayMethodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function copyCustomer(ByVal CopyFromToken As ueSecurityToken, ByVal CustNum As String, ByVal CopyToToken As ueSecurityToken) As <System.Xml.Serialization.SoapElementAttribute("copyCustomerReturn")> String
            ' This request carries two security tokens: CopyFromToken first and CopyToToken third,
            ' with CustNum between them. Swapping them in the array would send each token under
            ' the other's parameter name.
            Dim results() As Object = Me.Invoke("copyCustomer", New Object() {CopyFromToken, CustNum, CopyToToken})
            ' The string from copyCustomerReturn is passed through unchanged.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub copyCustomerAsync(ByVal CopyFromToken As ueSecurityToken, ByVal CustNum As String, ByVal CopyToToken As ueSecurityToken)
            ' Forwards with userState set to Nothing.
            Me.copyCustomerAsync(CopyFromToken, CustNum, CopyToToken, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub copyCustomerAsync(ByVal CopyFromToken As ueSecurityToken, ByVal CustNum As String, ByVal CopyToToken As ueSecurityToken, ByVal userState As Object)
            If (Me.copyCustomerOperationCompleted Is Nothing) Then
                Me.copyCustomerOperationCompleted = AddressOf Me.OncopyCustomerOperationCompleted
            End If
            ' The asynchronous argument array follows the same ordering rule as the blocking
            ' copyCustomer call, with the two tokens kept in their separate positions.
            Me.InvokeAsync("copyCustomer", New Object() {CopyFromToken, CustNum, CopyToToken}, Me.copyCustomerOperationCompleted, userState)
        End Sub
        
        Private Sub OncopyCustomerOperationCompleted(ByVal arg As Object)
            ' This handler is reached once per asynchronous copyCustomer call, and the event is
            ' raised only if a subscriber exists.
            If (Not (Me.copyCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent copyCustomerCompleted(Me, New copyCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function createBatchUpload(ByVal Token As ueSecurityToken, ByVal FileName As String, ByVal AutoStart As Boolean, ByVal Format As String, ByVal Encoding As String, ByVal Fields() As String, ByVal Data As String, ByVal OverrideDuplicates As Boolean) As <System.Xml.Serialization.SoapElementAttribute("createBatchUploadReturn")> BatchUploadStatus
            ' Eight arguments are sent in declaration order. Fields is a String array and Data a
            ' single String, and the client does not transform Data according to Format or
            ' Encoding; both are sent exactly as given. For example, three field names produce a
            ' three-element string array alongside one Data element.
            Dim results() As Object = Me.Invoke("createBatchUpload", New Object() {Token, FileName, AutoStart, Format, Encoding, Fields, Data, OverrideDuplicates})
            ' The serializer builds a BatchUploadStatus from the declared return type, so this
            ' cast matches the deserialized object, or gives Nothing if the reply has no value.
            Return CType(results(0),BatchUploadStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub createBatchUploadAsync(ByVal Token As ueSecurityToken, ByVal FileName As String, ByVal AutoStart As Boolean, ByVal Format As String, ByVal Encoding As String, ByVal Fields() As String, ByVal Data As String, ByVal OverrideDuplicates As Boolean)
            ' Forwards with userState set to Nothing; pass a distinct userState instead when
            ' several uploads run concurrently.
            Me.createBatchUploadAsync(Token, FileName, AutoStart, Format, Encoding, Fields, Data, OverrideDuplicates, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub createBatchUploadAsync(ByVal Token As ueSecurityToken, ByVal FileName As String, ByVal AutoStart As Boolean, ByVal Format As String, ByVal Encoding As String, ByVal Fields() As String, ByVal Data As String, ByVal OverrideDuplicates As Boolean, ByVal userState As Object)
            If (Me.createBatchUploadOperationCompleted Is Nothing) Then
                Me.createBatchUploadOperationCompleted = AddressOf Me.OncreateBatchUploadOperationCompleted
            End If
            ' The argument order must stay identical to the blocking createBatchUpload call,
            ' because the encoder maps the array to parameters by position.
            Me.InvokeAsync("createBatchUpload", New Object() {Token, FileName, AutoStart, Format, Encoding, Fields, Data, OverrideDuplicates}, Me.createBatchUploadOperationCompleted, userState)
        End Sub
        
        Private Sub OncreateBatchUploadOperationCompleted(ByVal arg As Object)
            If (Not (Me.createBatchUploadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState lets a handler match this completion to one of several concurrent
                ' uploads that were started with distinct userState values.
                RaiseEvent createBatchUploadCompleted(Me, New createBatchUploadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function currencyConversion(ByVal Token As ueSecurityToken, ByVal FromCurrency As String, ByVal ToCurrency As String, ByVal Amount As Double) As <System.Xml.Serialization.SoapElementAttribute("currencyConversionReturn")> CurrencyConversion
            ' Amount is carried as a Double, which cannot hold values such as 0.1 exactly.
            ' FromCurrency and ToCurrency are passed through as given, with no checks in the
            ' client.
            Dim results() As Object = Me.Invoke("currencyConversion", New Object() {Token, FromCurrency, ToCurrency, Amount})
            ' CurrencyConversion here is a type name. VB names are case-insensitive, so it matches
            ' the method name in spelling, but the type context of CType selects the type.
            Return CType(results(0),CurrencyConversion)
        End Function
        
        '''<remarks/>
        Public Overloads Sub currencyConversionAsync(ByVal Token As ueSecurityToken, ByVal FromCurrency As String, ByVal ToCurrency As String, ByVal Amount As Double)
            ' Forwards with userState set to Nothing.
            Me.currencyConversionAsync(Token, FromCurrency, ToCurrency, Amount, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub currencyConversionAsync(ByVal Token As ueSecurityToken, ByVal FromCurrency As String, ByVal ToCurrency As String, ByVal Amount As Double, ByVal userState As Object)
            If (Me.currencyConversionOperationCompleted Is Nothing) Then
                Me.currencyConversionOperationCompleted = AddressOf Me.OncurrencyConversionOperationCompleted
            End If
            ' Amount is boxed into the array as a Double, as in the blocking call.
            Me.InvokeAsync("currencyConversion", New Object() {Token, FromCurrency, ToCurrency, Amount}, Me.currencyConversionOperationCompleted, userState)
        End Sub
        
        Private Sub OncurrencyConversionOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a currencyConversionCompleted handler is attached;
            ' otherwise the converted result is discarded.
            If (Not (Me.currencyConversionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent currencyConversionCompleted(Me, New currencyConversionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function deleteCustomer(ByVal Token As ueSecurityToken, ByVal CustNum As String) As <System.Xml.Serialization.SoapElementAttribute("deleteCustomerReturn")> Boolean
            ' Only Token and CustNum are sent, so the Boolean answer comes entirely from the
            ' deleteCustomerReturn element of the reply.
            Dim results() As Object = Me.Invoke("deleteCustomer", New Object() {Token, CustNum})
            ' Under Option Strict Off, CType to Boolean turns a missing return value into False. A
            ' False here can therefore mean either a negative answer or no value in the reply.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub deleteCustomerAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String)
            ' Forwards with userState set to Nothing.
            Me.deleteCustomerAsync(Token, CustNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub deleteCustomerAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal userState As Object)
            If (Me.deleteCustomerOperationCompleted Is Nothing) Then
                Me.deleteCustomerOperationCompleted = AddressOf Me.OndeleteCustomerOperationCompleted
            End If
            ' Two-argument request built exactly like the blocking deleteCustomer call.
            Me.InvokeAsync("deleteCustomer", New Object() {Token, CustNum}, Me.deleteCustomerOperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteCustomerOperationCompleted(ByVal arg As Object)
            ' This callback runs once per asynchronous deleteCustomer request and raises the event
            ' only if a subscriber exists.
            If (Not (Me.deleteCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent deleteCustomerCompleted(Me, New deleteCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function deleteCustomerPaymentMethod(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal PaymentMethodID As String) As <System.Xml.Serialization.SoapElementAttribute("deleteCustomerPaymentMethodReturn")> Boolean
            ' PaymentMethodID and CustNum are both Strings sent without checks, so an empty string
            ' reaches the server as an empty element.
            Dim results() As Object = Me.Invoke("deleteCustomerPaymentMethod", New Object() {Token, CustNum, PaymentMethodID})
            ' This uses the same Boolean conversion as deleteCustomer: a reply without a value
            ' becomes False rather than raising an error.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub deleteCustomerPaymentMethodAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal PaymentMethodID As String)
            ' Forwards with userState set to Nothing.
            Me.deleteCustomerPaymentMethodAsync(Token, CustNum, PaymentMethodID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub deleteCustomerPaymentMethodAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal PaymentMethodID As String, ByVal userState As Object)
            If (Me.deleteCustomerPaymentMethodOperationCompleted Is Nothing) Then
                Me.deleteCustomerPaymentMethodOperationCompleted = AddressOf Me.OndeleteCustomerPaymentMethodOperationCompleted
            End If
            ' The three arguments keep the blocking call's order: Token, CustNum, PaymentMethodID.
            Me.InvokeAsync("deleteCustomerPaymentMethod", New Object() {Token, CustNum, PaymentMethodID}, Me.deleteCustomerPaymentMethodOperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteCustomerPaymentMethodOperationCompleted(ByVal arg As Object)
            ' With no deleteCustomerPaymentMethodCompleted subscriber, the outcome of the call is
            ' not reported anywhere.
            If (Not (Me.deleteCustomerPaymentMethodCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent deleteCustomerPaymentMethodCompleted(Me, New deleteCustomerPaymentMethodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function deleteProduct(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String) As <System.Xml.Serialization.SoapElementAttribute("deleteProductReturn")> Boolean
            ' ProductRefNum is the only argument besides the token, and the Boolean reply is read
            ' from deleteProductReturn.
            Dim results() As Object = Me.Invoke("deleteProduct", New Object() {Token, ProductRefNum})
            ' A missing return value converts to False here as well.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub deleteProductAsync(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String)
            ' Forwards with userState set to Nothing.
            Me.deleteProductAsync(Token, ProductRefNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub deleteProductAsync(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String, ByVal userState As Object)
            If (Me.deleteProductOperationCompleted Is Nothing) Then
                Me.deleteProductOperationCompleted = AddressOf Me.OndeleteProductOperationCompleted
            End If
            ' The argument array matches the blocking deleteProduct call.
            Me.InvokeAsync("deleteProduct", New Object() {Token, ProductRefNum}, Me.deleteProductOperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteProductOperationCompleted(ByVal arg As Object)
            ' The event args are built only when a deleteProductCompleted handler is attached.
            If (Not (Me.deleteProductCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent deleteProductCompleted(Me, New deleteProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function deleteProductCategory(ByVal Token As ueSecurityToken, ByVal ProductCategoryRefNum As String) As <System.Xml.Serialization.SoapElementAttribute("deleteProductCategoryReturn")> Boolean
            ' This follows the same shape as deleteProduct, but sends ProductCategoryRefNum under
            ' the deleteProductCategory operation.
            Dim results() As Object = Me.Invoke("deleteProductCategory", New Object() {Token, ProductCategoryRefNum})
            ' A missing return value converts to False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub deleteProductCategoryAsync(ByVal Token As ueSecurityToken, ByVal ProductCategoryRefNum As String)
            ' Forwards with userState set to Nothing.
            Me.deleteProductCategoryAsync(Token, ProductCategoryRefNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub deleteProductCategoryAsync(ByVal Token As ueSecurityToken, ByVal ProductCategoryRefNum As String, ByVal userState As Object)
            If (Me.deleteProductCategoryOperationCompleted Is Nothing) Then
                Me.deleteProductCategoryOperationCompleted = AddressOf Me.OndeleteProductCategoryOperationCompleted
            End If
            ' The argument array matches the blocking deleteProductCategory call.
            Me.InvokeAsync("deleteProductCategory", New Object() {Token, ProductCategoryRefNum}, Me.deleteProductCategoryOperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteProductCategoryOperationCompleted(ByVal arg As Object)
            ' The event args are built only when a deleteProductCategoryCompleted handler is
            ' attached.
            If (Not (Me.deleteProductCategoryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent deleteProductCategoryCompleted(Me, New deleteProductCategoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function deleteReceipt(ByVal Token As ueSecurityToken, ByVal ReceiptRefNum As String) As <System.Xml.Serialization.SoapElementAttribute("deleteReceiptReturn")> Boolean
            ' ReceiptRefNum is sent as a String alongside the token, and the Boolean reply is read
            ' from deleteReceiptReturn.
            Dim results() As Object = Me.Invoke("deleteReceipt", New Object() {Token, ReceiptRefNum})
            ' A missing return value converts to False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub deleteReceiptAsync(ByVal Token As ueSecurityToken, ByVal ReceiptRefNum As String)
            ' Forwards with userState set to Nothing.
            Me.deleteReceiptAsync(Token, ReceiptRefNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub deleteReceiptAsync(ByVal Token As ueSecurityToken, ByVal ReceiptRefNum As String, ByVal userState As Object)
            If (Me.deleteReceiptOperationCompleted Is Nothing) Then
                Me.deleteReceiptOperationCompleted = AddressOf Me.OndeleteReceiptOperationCompleted
            End If
            ' The argument array matches the blocking deleteReceipt call.
            Me.InvokeAsync("deleteReceipt", New Object() {Token, ReceiptRefNum}, Me.deleteReceiptOperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteReceiptOperationCompleted(ByVal arg As Object)
            ' The event args are built only when a deleteReceiptCompleted handler is attached.
            If (Not (Me.deleteReceiptCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent deleteReceiptCompleted(Me, New deleteReceiptCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function disableCustomer(ByVal Token As ueSecurityToken, ByVal CustNum As String) As <System.Xml.Serialization.SoapElementAttribute("disableCustomerReturn")> Boolean
            ' This has the same request shape as enableCustomer, Token plus CustNum, and differs
            ' only in the operation name sent.
            Dim results() As Object = Me.Invoke("disableCustomer", New Object() {Token, CustNum})
            ' A missing return value converts to False, so False does not prove the server
            ' answered negatively.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub disableCustomerAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String)
            ' Forwards with userState set to Nothing.
            Me.disableCustomerAsync(Token, CustNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub disableCustomerAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal userState As Object)
            If (Me.disableCustomerOperationCompleted Is Nothing) Then
                Me.disableCustomerOperationCompleted = AddressOf Me.OndisableCustomerOperationCompleted
            End If
            ' The argument array matches the blocking disableCustomer call.
            Me.InvokeAsync("disableCustomer", New Object() {Token, CustNum}, Me.disableCustomerOperationCompleted, userState)
        End Sub
        
        Private Sub OndisableCustomerOperationCompleted(ByVal arg As Object)
            ' The event args are built only when a disableCustomerCompleted handler is attached.
            If (Not (Me.disableCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent disableCustomerCompleted(Me, New disableCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function emailTransactionReceipt(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal ReceiptRefNum As String, ByVal Email As String) As <System.Xml.Serialization.SoapElementAttribute("emailTransactionReceiptReturn")> Boolean
            ' This differs from emailTransactionReceiptByName only in the operation name and in
            ' the third argument, which is sent here as ReceiptRefNum. The Email string is passed
            ' through without any format check.
            Dim results() As Object = Me.Invoke("emailTransactionReceipt", New Object() {Token, RefNum, ReceiptRefNum, Email})
            ' A missing return value converts to False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub emailTransactionReceiptAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal ReceiptRefNum As String, ByVal Email As String)
            ' Forwards with userState set to Nothing.
            Me.emailTransactionReceiptAsync(Token, RefNum, ReceiptRefNum, Email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub emailTransactionReceiptAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal ReceiptRefNum As String, ByVal Email As String, ByVal userState As Object)
            If (Me.emailTransactionReceiptOperationCompleted Is Nothing) Then
                Me.emailTransactionReceiptOperationCompleted = AddressOf Me.OnemailTransactionReceiptOperationCompleted
            End If
            ' The four arguments keep the order Token, RefNum, ReceiptRefNum, Email, as in the
            ' blocking call.
            Me.InvokeAsync("emailTransactionReceipt", New Object() {Token, RefNum, ReceiptRefNum, Email}, Me.emailTransactionReceiptOperationCompleted, userState)
        End Sub
        
        Private Sub OnemailTransactionReceiptOperationCompleted(ByVal arg As Object)
            ' The event args are built only when an emailTransactionReceiptCompleted handler is
            ' attached.
            If (Not (Me.emailTransactionReceiptCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent emailTransactionReceiptCompleted(Me, New emailTransactionReceiptCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function emailTransactionReceiptByName(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal ReceiptName As String, ByVal Email As String) As <System.Xml.Serialization.SoapElementAttribute("emailTransactionReceiptByNameReturn")> Boolean
            ' The third position carries ReceiptName instead of a reference number. Because RPC
            ' encoding is positional, passing a reference number here would still be sent under
            ' the ReceiptName parameter.
            Dim results() As Object = Me.Invoke("emailTransactionReceiptByName", New Object() {Token, RefNum, ReceiptName, Email})
            ' A missing return value converts to False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub emailTransactionReceiptByNameAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal ReceiptName As String, ByVal Email As String)
            ' Forwards with userState set to Nothing.
            Me.emailTransactionReceiptByNameAsync(Token, RefNum, ReceiptName, Email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub emailTransactionReceiptByNameAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal ReceiptName As String, ByVal Email As String, ByVal userState As Object)
            If (Me.emailTransactionReceiptByNameOperationCompleted Is Nothing) Then
                Me.emailTransactionReceiptByNameOperationCompleted = AddressOf Me.OnemailTransactionReceiptByNameOperationCompleted
            End If
            ' The argument array matches the blocking emailTransactionReceiptByName call.
            Me.InvokeAsync("emailTransactionReceiptByName", New Object() {Token, RefNum, ReceiptName, Email}, Me.emailTransactionReceiptByNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnemailTransactionReceiptByNameOperationCompleted(ByVal arg As Object)
            ' The event args are built only when an emailTransactionReceiptByNameCompleted handler
            ' is attached.
            If (Not (Me.emailTransactionReceiptByNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent emailTransactionReceiptByNameCompleted(Me, New emailTransactionReceiptByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function enableCustomer(ByVal Token As ueSecurityToken, ByVal CustNum As String) As <System.Xml.Serialization.SoapElementAttribute("enableCustomerReturn")> Boolean
            ' This mirrors disableCustomer, with the same two arguments sent under the
            ' enableCustomer operation name.
            Dim results() As Object = Me.Invoke("enableCustomer", New Object() {Token, CustNum})
            ' A missing return value converts to False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub enableCustomerAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String)
            ' Forwards with userState set to Nothing.
            Me.enableCustomerAsync(Token, CustNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub enableCustomerAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal userState As Object)
            If (Me.enableCustomerOperationCompleted Is Nothing) Then
                Me.enableCustomerOperationCompleted = AddressOf Me.OnenableCustomerOperationCompleted
            End If
            ' The argument array matches the blocking enableCustomer call.
            Me.InvokeAsync("enableCustomer", New Object() {Token, CustNum}, Me.enableCustomerOperationCompleted, userState)
        End Sub
        
        Private Sub OnenableCustomerOperationCompleted(ByVal arg As Object)
            ' The event args are built only when an enableCustomerCompleted handler is attached.
            If (Not (Me.enableCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent enableCustomerCompleted(Me, New enableCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getAccountDetails(ByVal Token As ueSecurityToken) As <System.Xml.Serialization.SoapElementAttribute("getAccountDetailsReturn")> AccountDetails
            ' The token is the only argument, so no other input shapes this request.
            Dim results() As Object = Me.Invoke("getAccountDetails", New Object() {Token})
            ' The reply's getAccountDetailsReturn element is deserialized into an AccountDetails
            ' object, and a reply with no value yields Nothing.
            Return CType(results(0),AccountDetails)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getAccountDetailsAsync(ByVal Token As ueSecurityToken)
            ' Forwards to the overload that takes a userState, passing Nothing, as the other
            ' operations do.
            Me.getAccountDetailsAsync(Token, Nothing)
        End Sub
        
    End Class
    
End Namespace
