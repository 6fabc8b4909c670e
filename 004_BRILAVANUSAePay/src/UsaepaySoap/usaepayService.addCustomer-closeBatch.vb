' Sends remote operations on customers, payment methods, products, product categories, inventory
' locations, receipts, inventory, currency conversion, transaction capture, transaction queueing
' and batch closing as RPC-style SOAP calls, as part of a partial proxy class derived from
' SoapHttpClientProtocol. Each blocking function puts its arguments into an object array in
' parameter order, passes it to Invoke under the operation's name, and casts the first returned
' element to its declared type. Most operations also have an asynchronous pair: a short overload
' that forwards with no user state, and a full overload that creates a completion delegate on
' first use and calls InvokeAsync. That delegate's handler turns the protocol's completion
' arguments into the operation's own typed event. The state these methods share is one completion
' delegate per operation and the hidden backing field of each completed event, both held on the
' proxy instance.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace UsaepaySoap
    
    Partial Public Class usaepayService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Every operation sends the same SOAPAction, "urn:ueSoapServerAction", so the server can
        ''' tell operations apart only by the request element. That element takes the method's name
        ''' and sits in the urn:usaepay namespace. The return attribute on the next line names the
        ''' response element that the result is read from.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function addCustomer(ByVal Token As ueSecurityToken, ByVal CustomerData As CustomerObject) As <System.Xml.Serialization.SoapElementAttribute("addCustomerReturn")> String
            ' Invoke looks up this method's SOAP metadata by the string, so the string must stay
            ' identical to the method name. The call blocks until the response arrives and throws
            ' if the server returns a SOAP fault or the transport fails.
            Dim results() As Object = Me.Invoke("addCustomer", New Object() {Token, CustomerData})
            ' Invoke returns the return value at index 0, followed by any ByRef parameters. This
            ' method has none, so only the first element is read.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as userState means a completion handler cannot tell two overlapping
        ''' addCustomer calls apart by their state.
        ''' </summary>
        Public Overloads Sub addCustomerAsync(ByVal Token As ueSecurityToken, ByVal CustomerData As CustomerObject)
            Me.addCustomerAsync(Token, CustomerData, Nothing)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync returns at once, and the delegate it is given runs later through the
        ''' AsyncOperation it creates. In a UI application, that raises the event on the calling
        ''' thread's synchronization context.
        ''' </summary>
        Public Overloads Sub addCustomerAsync(ByVal Token As ueSecurityToken, ByVal CustomerData As CustomerObject, ByVal userState As Object)
            If (Me.addCustomerOperationCompleted Is Nothing) Then
                ' The delegate is built only on the first asynchronous call and reused for every
                ' later one on this proxy instance.
                Me.addCustomerOperationCompleted = AddressOf Me.OnaddCustomerOperationCompleted
            End If
            ' userState goes out untouched and comes back in the completion arguments. It is the
            ' only link between a particular call and its event.
            Me.InvokeAsync("addCustomer", New Object() {Token, CustomerData}, Me.addCustomerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the boxed InvokeCompletedEventArgs from the protocol and republishes it as the
        ''' addCustomerCompleted event.
        ''' </summary>
        Private Sub OnaddCustomerOperationCompleted(ByVal arg As Object)
            ' addCustomerCompletedEvent is the hidden field VB generates for the
            ' addCustomerCompleted event, and it is Nothing when no handler is attached. In that
            ' case the outcome, including any Error, is dropped without being raised.
            If (Not (Me.addCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged. Handlers
                ' should test Error and Cancelled before reading the result, because a failed or
                ' cancelled call returns no usable Results.
                RaiseEvent addCustomerCompleted(Me, New addCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The response element is addCustomerPaymentMethodReturn, and the five arguments are
        ''' serialized by position. Swapping MakeDefault and Verify in the array would still
        ''' compile, but each value would then be sent under the other's name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function addCustomerPaymentMethod(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal PaymentMethod As PaymentMethod, ByVal MakeDefault As Boolean, ByVal Verify As Boolean) As <System.Xml.Serialization.SoapElementAttribute("addCustomerPaymentMethodReturn")> String
            ' The array order here must match the parameter order of the declaration exactly:
            ' Token, CustNum, PaymentMethod, MakeDefault, Verify.
            Dim results() As Object = Me.Invoke("addCustomerPaymentMethod", New Object() {Token, CustNum, PaymentMethod, MakeDefault, Verify})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub addCustomerPaymentMethodAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal PaymentMethod As PaymentMethod, ByVal MakeDefault As Boolean, ByVal Verify As Boolean)
            ' Forwards to the six-argument overload with no user state, so the same completion
            ' path is used.
            Me.addCustomerPaymentMethodAsync(Token, CustNum, PaymentMethod, MakeDefault, Verify, Nothing)
        End Sub
        
        Public Overloads Sub addCustomerPaymentMethodAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal PaymentMethod As PaymentMethod, ByVal MakeDefault As Boolean, ByVal Verify As Boolean, ByVal userState As Object)
            ' The completion delegate is created lazily, as for addCustomer, so later calls reuse
            ' the same handler instead of allocating a new one.
            If (Me.addCustomerPaymentMethodOperationCompleted Is Nothing) Then
                Me.addCustomerPaymentMethodOperationCompleted = AddressOf Me.OnaddCustomerPaymentMethodOperationCompleted
            End If
            Me.InvokeAsync("addCustomerPaymentMethod", New Object() {Token, CustNum, PaymentMethod, MakeDefault, Verify}, Me.addCustomerPaymentMethodOperationCompleted, userState)
        End Sub
        
        Private Sub OnaddCustomerPaymentMethodOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to addCustomerPaymentMethodCompleted, the callback does nothing
            ' and the server's reply is discarded.
            If (Not (Me.addCustomerPaymentMethodCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent addCustomerPaymentMethodCompleted(Me, New addCustomerPaymentMethodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike most operations here, the response element is named ProductRefNum rather than
        ''' ending in Return. If the attribute and the server's element name ever differ, the
        ''' deserialized value will not be found.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function addProduct(ByVal Token As ueSecurityToken, ByVal Product As Product) As <System.Xml.Serialization.SoapElementAttribute("ProductRefNum")> String
            Dim results() As Object = Me.Invoke("addProduct", New Object() {Token, Product})
            ' The returned string is whatever the server put in the ProductRefNum element. This
            ' proxy does not check it.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub addProductAsync(ByVal Token As ueSecurityToken, ByVal Product As Product)
            Me.addProductAsync(Token, Product, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-delegate and InvokeAsync pattern. Product goes out as the second array
        ''' element, right after the token.
        ''' </summary>
        Public Overloads Sub addProductAsync(ByVal Token As ueSecurityToken, ByVal Product As Product, ByVal userState As Object)
            If (Me.addProductOperationCompleted Is Nothing) Then
                Me.addProductOperationCompleted = AddressOf Me.OnaddProductOperationCompleted
            End If
            Me.InvokeAsync("addProduct", New Object() {Token, Product}, Me.addProductOperationCompleted, userState)
        End Sub
        
        Private Sub OnaddProductOperationCompleted(ByVal arg As Object)
            ' The typed event is raised only when addProductCompleted has at least one handler.
            If (Not (Me.addProductCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent addProductCompleted(Me, New addProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The response element for this call is named ProductCategoryRefNum.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function addProductCategory(ByVal Token As ueSecurityToken, ByVal ProductCategory As ProductCategory) As <System.Xml.Serialization.SoapElementAttribute("ProductCategoryRefNum")> String
            Dim results() As Object = Me.Invoke("addProductCategory", New Object() {Token, ProductCategory})
            ' The first result element is cast directly to String. If the server returns a
            ' different type, the cast throws an InvalidCastException here, not inside Invoke.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub addProductCategoryAsync(ByVal Token As ueSecurityToken, ByVal ProductCategory As ProductCategory)
            Me.addProductCategoryAsync(Token, ProductCategory, Nothing)
        End Sub
        
        Public Overloads Sub addProductCategoryAsync(ByVal Token As ueSecurityToken, ByVal ProductCategory As ProductCategory, ByVal userState As Object)
            ' Lazy creation keeps a single delegate per operation. Concurrent calls share it and
            ' are told apart only by their userState.
            If (Me.addProductCategoryOperationCompleted Is Nothing) Then
                Me.addProductCategoryOperationCompleted = AddressOf Me.OnaddProductCategoryOperationCompleted
            End If
            Me.InvokeAsync("addProductCategory", New Object() {Token, ProductCategory}, Me.addProductCategoryOperationCompleted, userState)
        End Sub
        
        Private Sub OnaddProductCategoryOperationCompleted(ByVal arg As Object)
            If (Not (Me.addProductCategoryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Each completion creates new addProductCategoryCompletedEventArgs, so handlers
                ' get separate argument objects per call.
                RaiseEvent addProductCategoryCompleted(Me, New addProductCategoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The response element here is InventoryLocation, and its value is returned as a plain
        ''' string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function addProductInventoryLocation(ByVal Token As ueSecurityToken, ByVal ProductInventoryLocation As ProductInventoryLocation) As <System.Xml.Serialization.SoapElementAttribute("InventoryLocation")> String
            Dim results() As Object = Me.Invoke("addProductInventoryLocation", New Object() {Token, ProductInventoryLocation})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub addProductInventoryLocationAsync(ByVal Token As ueSecurityToken, ByVal ProductInventoryLocation As ProductInventoryLocation)
            ' Passes Nothing for userState, which is acceptable when only one call of this kind is
            ' outstanding at a time.
            Me.addProductInventoryLocationAsync(Token, ProductInventoryLocation, Nothing)
        End Sub
        
        Public Overloads Sub addProductInventoryLocationAsync(ByVal Token As ueSecurityToken, ByVal ProductInventoryLocation As ProductInventoryLocation, ByVal userState As Object)
            ' Created once, this delegate stays on the instance for as long as the proxy lives.
            If (Me.addProductInventoryLocationOperationCompleted Is Nothing) Then
                Me.addProductInventoryLocationOperationCompleted = AddressOf Me.OnaddProductInventoryLocationOperationCompleted
            End If
            Me.InvokeAsync("addProductInventoryLocation", New Object() {Token, ProductInventoryLocation}, Me.addProductInventoryLocationOperationCompleted, userState)
        End Sub
        
        Private Sub OnaddProductInventoryLocationOperationCompleted(ByVal arg As Object)
            ' The completion is ignored unless addProductInventoryLocationCompleted has
            ' subscribers.
            If (Not (Me.addProductInventoryLocationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent addProductInventoryLocationCompleted(Me, New addProductInventoryLocationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The response element is addReceiptResponseReturn. The Receipt object is serialized using
        ''' the SOAP encoding rules of its own type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function addReceipt(ByVal Token As ueSecurityToken, ByVal Receipt As Receipt) As <System.Xml.Serialization.SoapElementAttribute("addReceiptResponseReturn")> String
            Dim results() As Object = Me.Invoke("addReceipt", New Object() {Token, Receipt})
            ' Only the first result element is read, as there are no ByRef parameters.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub addReceiptAsync(ByVal Token As ueSecurityToken, ByVal Receipt As Receipt)
            Me.addReceiptAsync(Token, Receipt, Nothing)
        End Sub
        
        Public Overloads Sub addReceiptAsync(ByVal Token As ueSecurityToken, ByVal Receipt As Receipt, ByVal userState As Object)
            ' Same first-use delegate initialization as the other asynchronous operations in this
            ' class.
            If (Me.addReceiptOperationCompleted Is Nothing) Then
                Me.addReceiptOperationCompleted = AddressOf Me.OnaddReceiptOperationCompleted
            End If
            Me.InvokeAsync("addReceipt", New Object() {Token, Receipt}, Me.addReceiptOperationCompleted, userState)
        End Sub
        
        Private Sub OnaddReceiptOperationCompleted(ByVal arg As Object)
            ' Skips raising the event when no handler is attached to addReceiptCompleted.
            If (Not (Me.addReceiptCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent addReceiptCompleted(Me, New addReceiptCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a whole array of ProductInventory entries in one request and receives an array
        ''' back in the adjustInventoryReturn element. The returned array is a separate deserialized
        ''' object, not the Inventory argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function adjustInventory(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String, ByVal Inventory() As ProductInventory) As <System.Xml.Serialization.SoapElementAttribute("adjustInventoryReturn")> ProductInventory()
            Dim results() As Object = Me.Invoke("adjustInventory", New Object() {Token, ProductRefNum, Inventory})
            ' Casts the first element to a ProductInventory array. If the reply element is nil,
            ' the result is Nothing, so callers should check for it before indexing.
            Return CType(results(0),ProductInventory())
        End Function
        
        Public Overloads Sub adjustInventoryAsync(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String, ByVal Inventory() As ProductInventory)
            ' Forwards the three operation arguments unchanged and adds Nothing as userState.
            Me.adjustInventoryAsync(Token, ProductRefNum, Inventory, Nothing)
        End Sub
        
        Public Overloads Sub adjustInventoryAsync(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String, ByVal Inventory() As ProductInventory, ByVal userState As Object)
            If (Me.adjustInventoryOperationCompleted Is Nothing) Then
                Me.adjustInventoryOperationCompleted = AddressOf Me.OnadjustInventoryOperationCompleted
            End If
            ' The Inventory array reference is placed in the argument array as it is. Any change
            ' to it before serialization runs could affect what is sent.
            Me.InvokeAsync("adjustInventory", New Object() {Token, ProductRefNum, Inventory}, Me.adjustInventoryOperationCompleted, userState)
        End Sub
        
        Private Sub OnadjustInventoryOperationCompleted(ByVal arg As Object)
            If (Not (Me.adjustInventoryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results carries the returned inventory array. When Error is set, it should not
                ' be read.
                RaiseEvent adjustInventoryCompleted(Me, New adjustInventoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Converts several amounts in one request: FromCurrency and ToCurrency apply to every
        ''' element of Amounts. The reply comes back as a CurrencyConversion array in
        ''' bulkCurrencyConversionReturn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function bulkCurrencyConversion(ByVal Token As ueSecurityToken, ByVal FromCurrency As String, ByVal ToCurrency As String, ByVal Amounts() As Double) As <System.Xml.Serialization.SoapElementAttribute("bulkCurrencyConversionReturn")> CurrencyConversion()
            Dim results() As Object = Me.Invoke("bulkCurrencyConversion", New Object() {Token, FromCurrency, ToCurrency, Amounts})
            ' The cast expects an array of CurrencyConversion. A reply of any other shape fails at
            ' this line.
            Return CType(results(0),CurrencyConversion())
        End Function
        
        Public Overloads Sub bulkCurrencyConversionAsync(ByVal Token As ueSecurityToken, ByVal FromCurrency As String, ByVal ToCurrency As String, ByVal Amounts() As Double)
            Me.bulkCurrencyConversionAsync(Token, FromCurrency, ToCurrency, Amounts, Nothing)
        End Sub
        
        Public Overloads Sub bulkCurrencyConversionAsync(ByVal Token As ueSecurityToken, ByVal FromCurrency As String, ByVal ToCurrency As String, ByVal Amounts() As Double, ByVal userState As Object)
            ' Lazy creation of the completion delegate, shared by every bulkCurrencyConversion
            ' call made through this proxy instance.
            If (Me.bulkCurrencyConversionOperationCompleted Is Nothing) Then
                Me.bulkCurrencyConversionOperationCompleted = AddressOf Me.OnbulkCurrencyConversionOperationCompleted
            End If
            Me.InvokeAsync("bulkCurrencyConversion", New Object() {Token, FromCurrency, ToCurrency, Amounts}, Me.bulkCurrencyConversionOperationCompleted, userState)
        End Sub
        
        Private Sub OnbulkCurrencyConversionOperationCompleted(ByVal arg As Object)
            ' With no handler on bulkCurrencyConversionCompleted, the conversion results are
            ' dropped.
            If (Not (Me.bulkCurrencyConversionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent bulkCurrencyConversionCompleted(Me, New bulkCurrencyConversionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is deserialized into a TransactionResponse from captureTransactionReturn.
        ''' Amount goes out as a double, and IfAuthExpired as a string sent with the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function captureTransaction(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Amount As Double, ByVal IfAuthExpired As String) As <System.Xml.Serialization.SoapElementAttribute("captureTransactionReturn")> TransactionResponse
            Dim results() As Object = Me.Invoke("captureTransaction", New Object() {Token, RefNum, Amount, IfAuthExpired})
            ' Returns the whole TransactionResponse object. This proxy does not inspect any field
            ' inside it.
            Return CType(results(0),TransactionResponse)
        End Function
        
        Public Overloads Sub captureTransactionAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Amount As Double, ByVal IfAuthExpired As String)
            Me.captureTransactionAsync(Token, RefNum, Amount, IfAuthExpired, Nothing)
        End Sub
        
        Public Overloads Sub captureTransactionAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Amount As Double, ByVal IfAuthExpired As String, ByVal userState As Object)
            ' The delegate is set up once, as for the other operations. captureTransaction calls
            ' made from different threads share it.
            If (Me.captureTransactionOperationCompleted Is Nothing) Then
                Me.captureTransactionOperationCompleted = AddressOf Me.OncaptureTransactionOperationCompleted
            End If
            ' The four operation arguments are sent in declaration order. userState is kept apart
            ' from them and is never sent to the server.
            Me.InvokeAsync("captureTransaction", New Object() {Token, RefNum, Amount, IfAuthExpired}, Me.captureTransactionOperationCompleted, userState)
        End Sub
        
        Private Sub OncaptureTransactionOperationCompleted(ByVal arg As Object)
            If (Not (Me.captureTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises captureTransactionCompleted with the response, any error and the caller's
                ' state.
                RaiseEvent captureTransactionCompleted(Me, New captureTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a Boolean read from queueTransactionReturn, using the same RPC attribute values
        ''' as every other operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function queueTransaction(ByVal Token As ueSecurityToken, ByVal RefNum As String) As <System.Xml.Serialization.SoapElementAttribute("queueTransactionReturn")> Boolean
            Dim results() As Object = Me.Invoke("queueTransaction", New Object() {Token, RefNum})
            ' VB's CType turns Nothing into False for a Boolean, so a missing or nil return
            ' element would look the same as an explicit false from the server.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub queueTransactionAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String)
            Me.queueTransactionAsync(Token, RefNum, Nothing)
        End Sub
        
        Public Overloads Sub queueTransactionAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal userState As Object)
            ' First-use initialization of the queueTransaction completion delegate.
            If (Me.queueTransactionOperationCompleted Is Nothing) Then
                Me.queueTransactionOperationCompleted = AddressOf Me.OnqueueTransactionOperationCompleted
            End If
            Me.InvokeAsync("queueTransaction", New Object() {Token, RefNum}, Me.queueTransactionOperationCompleted, userState)
        End Sub
        
        Private Sub OnqueueTransactionOperationCompleted(ByVal arg As Object)
            If (Not (Me.queueTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The completion is republished as queueTransactionCompleted only when a handler
                ' is attached.
                RaiseEvent queueTransactionCompleted(Me, New queueTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Closes the batch named by BatchRefNum and reports the outcome as a Boolean in
        ''' closeBatchReturn. This operation is blocking only.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function closeBatch(ByVal Token As ueSecurityToken, ByVal BatchRefNum As String) As <System.Xml.Serialization.SoapElementAttribute("closeBatchReturn")> Boolean
            ' The call blocks the calling thread for the whole round trip, so it should not be
            ' made on a UI thread that must stay responsive.
            Dim results() As Object = Me.Invoke("closeBatch", New Object() {Token, BatchRefNum})
            ' As with queueTransaction, a nil result becomes False after the cast.
            Return CType(results(0),Boolean)
        End Function
        
    End Class
    
End Namespace
