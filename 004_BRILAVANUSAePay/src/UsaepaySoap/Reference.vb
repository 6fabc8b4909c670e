' Exposes a remote SOAP service as a client proxy class, along with the serializable data types
' that travel in its messages. Each remote operation has three parts: a blocking method that calls
' Invoke and casts the first result, two ...Async overloads that start a background call, and a
' private handler that turns the completion into a typed ...Completed event. Every operation takes
' a ueSecurityToken as its first argument, and that token holds a client IP, a ueHash and a source
' key. The remaining classes only hold data, and XmlSerializer maps them to and from SOAP-encoded
' elements. Value-type members that have a matching ...Specified flag are written only when the
' flag is True, and several counts are carried as text typed as xs:integer.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace UsaepaySoap
    
    Partial Public Class usaepayService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState. The call can therefore not be
        ''' singled out later through CancelAsync(userState), and handlers of
        ''' setDefaultPaymentMethodCompleted get Nothing back in UserState.
        ''' </summary>
        Public Overloads Sub setDefaultPaymentMethodAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal MethodID As String)
            Me.setDefaultPaymentMethodAsync(Token, CustNum, MethodID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts setDefaultPaymentMethod without blocking. The three arguments go to the server in
        ''' the same order as the blocking form would send them, and the outcome arrives later
        ''' through the setDefaultPaymentMethodCompleted event rather than as a return value.
        ''' </summary>
        Public Overloads Sub setDefaultPaymentMethodAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal MethodID As String, ByVal userState As Object)
            ' The callback delegate is built lazily on the first async call and stored in a field.
            ' Every later call reuses the same delegate object instead of allocating a new one
            ' each time.
            If (Me.setDefaultPaymentMethodOperationCompleted Is Nothing) Then
                Me.setDefaultPaymentMethodOperationCompleted = AddressOf Me.OnsetDefaultPaymentMethodOperationCompleted
            End If
            ' The operation name string must match the name the service exposes for this call. The
            ' Object array order must match the parameter order the server expects, because
            ' RPC-style SOAP binds parameters by position and name.
            Me.InvokeAsync("setDefaultPaymentMethod", New Object() {Token, CustNum, MethodID}, Me.setDefaultPaymentMethodOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's completion notification. The arg parameter is typed Object
        ''' only because of the callback signature; InvokeAsync always hands over an
        ''' InvokeCompletedEventArgs, which is why the CType below is a direct cast.
        ''' </summary>
        Private Sub OnsetDefaultPaymentMethodOperationCompleted(ByVal arg As Object)
            ' setDefaultPaymentMethodCompletedEvent is the hidden backing delegate VB creates for
            ' the event, and it is Nothing when no handler is attached. In that case the result is
            ' dropped without building any event args.
            If (Not (Me.setDefaultPaymentMethodCompletedEvent) Is Nothing) Then
                ' The cast keeps Results, Error, Cancelled and UserState together. Results is the
                ' array of return values, and it should only be read when Error is Nothing and
                ' Cancelled is False.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values are re-wrapped in the operation-specific args class, so handlers
                ' get a typed result instead of the raw Object array. A server fault reaches
                ' handlers here as Error rather than as a thrown exception.
                RaiseEvent setDefaultPaymentMethodCompleted(Me, New setDefaultPaymentMethodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' RPC-style SOAP binding: every operation in this proxy sends the same SOAPAction value,
        ''' and both request and response elements live in the service namespace. The server tells
        ''' operations apart by the method element name, not by the action header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function updateCustomer(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal CustomerData As CustomerObject) As <System.Xml.Serialization.SoapElementAttribute("updateCustomerReturn")> Boolean
            ' Invoke serializes the token, customer number and CustomerData, posts them, and
            ' blocks until the reply arrives. A SOAP fault comes back from Invoke as a thrown
            ' SoapException, so the cast on the next line is never reached on failure.
            Dim results() As Object = Me.Invoke("updateCustomer", New Object() {Token, CustNum, CustomerData})
            ' results(0) holds the element named updateCustomerReturn. The CType converts the
            ' deserialized value to Boolean, and a missing or non-boolean value fails here with an
            ' InvalidCastException.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Same pattern as the other two-argument overloads: userState is forced to Nothing before
        ''' delegating to the full overload.
        ''' </summary>
        Public Overloads Sub updateCustomerAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal CustomerData As CustomerObject)
            Me.updateCustomerAsync(Token, CustNum, CustomerData, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking updateCustomer. The Boolean reply is only reachable through the
        ''' updateCustomerCompleted event args once the call finishes.
        ''' </summary>
        Public Overloads Sub updateCustomerAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal CustomerData As CustomerObject, ByVal userState As Object)
            If (Me.updateCustomerOperationCompleted Is Nothing) Then
                Me.updateCustomerOperationCompleted = AddressOf Me.OnupdateCustomerOperationCompleted
            End If
            Me.InvokeAsync("updateCustomer", New Object() {Token, CustNum, CustomerData}, Me.updateCustomerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises updateCustomerCompleted only when at least one handler is subscribed, so an async
        ''' call with no subscribers finishes silently.
        ''' </summary>
        Private Sub OnupdateCustomerOperationCompleted(ByVal arg As Object)
            If (Not (Me.updateCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updateCustomerCompleted(Me, New updateCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shares the same SOAPAction and namespaces as every other operation, and names its
        ''' Boolean reply element updateCustomerPaymentMethodReturn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function updateCustomerPaymentMethod(ByVal Token As ueSecurityToken, ByVal PaymentMethod As PaymentMethod, ByVal Verify As Boolean) As <System.Xml.Serialization.SoapElementAttribute("updateCustomerPaymentMethodReturn")> Boolean
            ' The Verify flag is sent as a plain Boolean argument after the PaymentMethod object.
            ' The server decides what that flag does; nothing in this proxy reads it.
            Dim results() As Object = Me.Invoke("updateCustomerPaymentMethod", New Object() {Token, PaymentMethod, Verify})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so CancelAsync can only reach this call with a Nothing
        ''' state.
        ''' </summary>
        Public Overloads Sub updateCustomerPaymentMethodAsync(ByVal Token As ueSecurityToken, ByVal PaymentMethod As PaymentMethod, ByVal Verify As Boolean)
            Me.updateCustomerPaymentMethodAsync(Token, PaymentMethod, Verify, Nothing)
        End Sub
        
        ''' <summary>
        ''' Arguments go to InvokeAsync in the same positional order as the blocking call uses.
        ''' Reordering them here without reordering the blocking call would make the two forms
        ''' disagree.
        ''' </summary>
        Public Overloads Sub updateCustomerPaymentMethodAsync(ByVal Token As ueSecurityToken, ByVal PaymentMethod As PaymentMethod, ByVal Verify As Boolean, ByVal userState As Object)
            If (Me.updateCustomerPaymentMethodOperationCompleted Is Nothing) Then
                Me.updateCustomerPaymentMethodOperationCompleted = AddressOf Me.OnupdateCustomerPaymentMethodOperationCompleted
            End If
            Me.InvokeAsync("updateCustomerPaymentMethod", New Object() {Token, PaymentMethod, Verify}, Me.updateCustomerPaymentMethodOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the completion to updateCustomerPaymentMethodCompleted subscribers, if any
        ''' exist at the moment the call finishes.
        ''' </summary>
        Private Sub OnupdateCustomerPaymentMethodOperationCompleted(ByVal arg As Object)
            If (Not (Me.updateCustomerPaymentMethodCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updateCustomerPaymentMethodCompleted(Me, New updateCustomerPaymentMethodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Updates one product by reference number; the Boolean reply element is named
        ''' updateProductReturn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function updateProduct(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String, ByVal Product As Product) As <System.Xml.Serialization.SoapElementAttribute("updateProductReturn")> Boolean
            ' Product is serialized through its ...Specified flags. Any Double, Boolean or
            ' DateTime member whose flag is still False is left out of the request entirely.
            Dim results() As Object = Me.Invoke("updateProduct", New Object() {Token, ProductRefNum, Product})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub updateProductAsync(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String, ByVal Product As Product)
            Me.updateProductAsync(Token, ProductRefNum, Product, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async counterpart of updateProduct. The completed event's args carry the same Boolean
        ''' that the blocking version returns.
        ''' </summary>
        Public Overloads Sub updateProductAsync(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String, ByVal Product As Product, ByVal userState As Object)
            If (Me.updateProductOperationCompleted Is Nothing) Then
                Me.updateProductOperationCompleted = AddressOf Me.OnupdateProductOperationCompleted
            End If
            Me.InvokeAsync("updateProduct", New Object() {Token, ProductRefNum, Product}, Me.updateProductOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for updateProduct. With no handlers attached, the result is dropped.
        ''' </summary>
        Private Sub OnupdateProductOperationCompleted(ByVal arg As Object)
            If (Not (Me.updateProductCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updateProductCompleted(Me, New updateProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same structure as updateProduct, but for a ProductCategory object identified by its own
        ''' reference number.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function updateProductCategory(ByVal Token As ueSecurityToken, ByVal ProductCategoryRefNum As String, ByVal ProductCategory As ProductCategory) As <System.Xml.Serialization.SoapElementAttribute("updateProductCategoryReturn")> Boolean
            ' Three arguments in fixed order: the token, then the category reference number, then
            ' the category object.
            Dim results() As Object = Me.Invoke("updateProductCategory", New Object() {Token, ProductCategoryRefNum, ProductCategory})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub updateProductCategoryAsync(ByVal Token As ueSecurityToken, ByVal ProductCategoryRefNum As String, ByVal ProductCategory As ProductCategory)
            Me.updateProductCategoryAsync(Token, ProductCategoryRefNum, ProductCategory, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full async overload for updateProductCategory, which lets the caller supply a userState
        ''' that CancelAsync can match later.
        ''' </summary>
        Public Overloads Sub updateProductCategoryAsync(ByVal Token As ueSecurityToken, ByVal ProductCategoryRefNum As String, ByVal ProductCategory As ProductCategory, ByVal userState As Object)
            If (Me.updateProductCategoryOperationCompleted Is Nothing) Then
                Me.updateProductCategoryOperationCompleted = AddressOf Me.OnupdateProductCategoryOperationCompleted
            End If
            Me.InvokeAsync("updateProductCategory", New Object() {Token, ProductCategoryRefNum, ProductCategory}, Me.updateProductCategoryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the completion of updateProductCategory to its typed event.
        ''' </summary>
        Private Sub OnupdateProductCategoryOperationCompleted(ByVal arg As Object)
            If (Not (Me.updateProductCategoryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updateProductCategoryCompleted(Me, New updateProductCategoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other update calls, this one returns a String, and its reply element name
        ''' updateReceiptResponseReturn does not follow the ...Return pattern the others use. The
        ''' attribute must keep that exact name, or the return value will not be read.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function updateReceipt(ByVal Token As ueSecurityToken, ByVal ReceiptRefNum As String, ByVal Receipt As Receipt) As <System.Xml.Serialization.SoapElementAttribute("updateReceiptResponseReturn")> String
            ' Sends the token, the receipt reference number and the Receipt object, then blocks
            ' until the reply arrives.
            Dim results() As Object = Me.Invoke("updateReceipt", New Object() {Token, ReceiptRefNum, Receipt})
            ' Converts the first result to String. If the reply element is absent, this yields
            ' Nothing instead of throwing, because a Nothing Object casts to a Nothing String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes no userState.
        ''' </summary>
        Public Overloads Sub updateReceiptAsync(ByVal Token As ueSecurityToken, ByVal ReceiptRefNum As String, ByVal Receipt As Receipt)
            Me.updateReceiptAsync(Token, ReceiptRefNum, Receipt, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async updateReceipt. Its completed event carries the String result rather than a
        ''' Boolean.
        ''' </summary>
        Public Overloads Sub updateReceiptAsync(ByVal Token As ueSecurityToken, ByVal ReceiptRefNum As String, ByVal Receipt As Receipt, ByVal userState As Object)
            If (Me.updateReceiptOperationCompleted Is Nothing) Then
                Me.updateReceiptOperationCompleted = AddressOf Me.OnupdateReceiptOperationCompleted
            End If
            Me.InvokeAsync("updateReceipt", New Object() {Token, ReceiptRefNum, Receipt}, Me.updateReceiptOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion of updateReceipt in updateReceiptCompletedEventArgs for
        ''' subscribers.
        ''' </summary>
        Private Sub OnupdateReceiptOperationCompleted(ByVal arg As Object)
            If (Not (Me.updateReceiptCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updateReceiptCompleted(Me, New updateReceiptCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a whole product data set as text in a single call. Columns and Data are both plain
        ''' strings, so any splitting or parsing of rows happens on the server, not in this proxy.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function uploadProductFile(ByVal Token As ueSecurityToken, ByVal ExistingProducts As String, ByVal DefaultCategory As String, ByVal DefaultWarehouse As String, ByVal Columns As String, ByVal Data As String) As <System.Xml.Serialization.SoapElementAttribute("uploadProductFileReturn")> Boolean
            ' Six arguments in fixed order. Because ExistingProducts, DefaultCategory and
            ' DefaultWarehouse are all Strings, swapping any two of them would still compile but
            ' would send the wrong values.
            Dim results() As Object = Me.Invoke("uploadProductFile", New Object() {Token, ExistingProducts, DefaultCategory, DefaultWarehouse, Columns, Data})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState to the seven-argument overload.
        ''' </summary>
        Public Overloads Sub uploadProductFileAsync(ByVal Token As ueSecurityToken, ByVal ExistingProducts As String, ByVal DefaultCategory As String, ByVal DefaultWarehouse As String, ByVal Columns As String, ByVal Data As String)
            Me.uploadProductFileAsync(Token, ExistingProducts, DefaultCategory, DefaultWarehouse, Columns, Data, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of uploadProductFile. The argument array must keep the same order as the
        ''' blocking call.
        ''' </summary>
        Public Overloads Sub uploadProductFileAsync(ByVal Token As ueSecurityToken, ByVal ExistingProducts As String, ByVal DefaultCategory As String, ByVal DefaultWarehouse As String, ByVal Columns As String, ByVal Data As String, ByVal userState As Object)
            If (Me.uploadProductFileOperationCompleted Is Nothing) Then
                Me.uploadProductFileOperationCompleted = AddressOf Me.OnuploadProductFileOperationCompleted
            End If
            Me.InvokeAsync("uploadProductFile", New Object() {Token, ExistingProducts, DefaultCategory, DefaultWarehouse, Columns, Data}, Me.uploadProductFileOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises uploadProductFileCompleted with the Boolean result, or with the error, once the
        ''' upload call returns.
        ''' </summary>
        Private Sub OnuploadProductFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.uploadProductFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent uploadProductFileCompleted(Me, New uploadProductFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends just the token and a transaction reference number, and reads back a Boolean from
        ''' voidTransactionReturn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function voidTransaction(ByVal Token As ueSecurityToken, ByVal RefNum As String) As <System.Xml.Serialization.SoapElementAttribute("voidTransactionReturn")> Boolean
            ' A two-element argument array, because this operation takes only the token and
            ' RefNum.
            Dim results() As Object = Me.Invoke("voidTransaction", New Object() {Token, RefNum})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub voidTransactionAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String)
            Me.voidTransactionAsync(Token, RefNum, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async void. A caller that needs to cancel this particular call later should pass a
        ''' distinct userState here.
        ''' </summary>
        Public Overloads Sub voidTransactionAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal userState As Object)
            If (Me.voidTransactionOperationCompleted Is Nothing) Then
                Me.voidTransactionOperationCompleted = AddressOf Me.OnvoidTransactionOperationCompleted
            End If
            Me.InvokeAsync("voidTransaction", New Object() {Token, RefNum}, Me.voidTransactionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the void result to voidTransactionCompleted handlers.
        ''' </summary>
        Private Sub OnvoidTransactionOperationCompleted(ByVal arg As Object)
            If (Not (Me.voidTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent voidTransactionCompleted(Me, New voidTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Like voidTransaction, but also sends a free-text Reason string with the reference
        ''' number.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function overrideTransaction(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Reason As String) As <System.Xml.Serialization.SoapElementAttribute("overrideTransactionReturn")> Boolean
            ' Three arguments in order: the token, then RefNum, then Reason.
            Dim results() As Object = Me.Invoke("overrideTransaction", New Object() {Token, RefNum, Reason})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub overrideTransactionAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Reason As String)
            Me.overrideTransactionAsync(Token, RefNum, Reason, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of overrideTransaction, which stores its callback delegate in its own
        ''' dedicated field.
        ''' </summary>
        Public Overloads Sub overrideTransactionAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Reason As String, ByVal userState As Object)
            If (Me.overrideTransactionOperationCompleted Is Nothing) Then
                Me.overrideTransactionOperationCompleted = AddressOf Me.OnoverrideTransactionOperationCompleted
            End If
            Me.InvokeAsync("overrideTransaction", New Object() {Token, RefNum, Reason}, Me.overrideTransactionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises overrideTransactionCompleted when the async override call ends, whether it
        ''' succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnoverrideTransactionOperationCompleted(ByVal arg As Object)
            If (Not (Me.overrideTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent overrideTransactionCompleted(Me, New overrideTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base CancelAsync but only calls it. The base implementation finds the
        ''' pending async call registered under this userState and ends it, and that call's
        ''' completed event then fires with Cancelled set to True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A null URL returns False before any parsing is attempted.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws UriFormatException when the string is not an absolute URI, so a
            ' relative path such as "svc.asmx" makes this method throw instead of returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both conditions must hold together. A high port on another host, or localhost on a
            ' port below 1024, falls through to False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class ueSecurityToken
        
        ''' <summary>
        ''' All three token values are stored exactly as set. Nothing in this class validates,
        ''' hashes or fills them in before they are serialized.
        ''' </summary>
        Private clientIPField As String
        
        ''' <summary>
        ''' A nested ueHash object. When it is left as Nothing, no PinHash content is sent for it.
        ''' </summary>
        Private pinHashField As ueHash
        
        ''' <summary>
        ''' Sent as plain text with each request that carries this token.
        ''' </summary>
        Private sourceKeyField As String
        
        Public Property ClientIP() As String
            Get
                Return Me.clientIPField
            End Get
            Set
                Me.clientIPField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the same ueHash instance that was stored, so changing its fields later also
        ''' changes the token that holds it.
        ''' </summary>
        Public Property PinHash() As ueHash
            Get
                Return Me.pinHashField
            End Get
            Set
                Me.pinHashField = value
            End Set
        End Property
        
        Public Property SourceKey() As String
            Get
                Return Me.sourceKeyField
            End Get
            Set
                Me.sourceKeyField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class ueHash
        
        ''' <summary>
        ''' The three hash parts are plain strings. This class neither computes nor checks a hash;
        ''' whoever fills it in must supply a matching HashValue, Seed and Type.
        ''' </summary>
        Private hashValueField As String
        
        Private seedField As String
        
        Private typeField As String
        
        ''' <summary>
        ''' Holds whatever text the caller assigns; no hashing happens on get or set.
        ''' </summary>
        Public Property HashValue() As String
            Get
                Return Me.hashValueField
            End Get
            Set
                Me.hashValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The seed is stored exactly as given.
        ''' </summary>
        Public Property Seed() As String
            Get
                Return Me.seedField
            End Get
            Set
                Me.seedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Names the hash kind as free text; nothing here restricts which values are accepted.
        ''' </summary>
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class ProductSearchResult
        
        ''' <summary>
        ''' The page of products that came back. This is Nothing when the response has no Products
        ''' element.
        ''' </summary>
        Private productsField() As Product
        
        ''' <summary>
        ''' Counts and the paging window arrive as xs:integer text, for example "120". A caller has
        ''' to parse them, such as with Integer.Parse, before doing arithmetic.
        ''' </summary>
        Private productsMatchedField As String
        
        Private productsReturnedField As String
        
        Private limitField As String
        
        Private startIndexField As String
        
        ''' <summary>
        ''' Returns the stored array itself rather than a copy, so changing its elements changes
        ''' this result object.
        ''' </summary>
        Public Property Products() As Product()
            Get
                Return Me.productsField
            End Get
            Set
                Me.productsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType integer maps the String to xs:integer. That schema type has no size limit,
        ''' which is why the value is kept as text instead of Integer or Long.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property ProductsMatched() As String
            Get
                Return Me.productsMatchedField
            End Get
            Set
                Me.productsMatchedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Another xs:integer count kept as a String.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property ProductsReturned() As String
            Get
                Return Me.productsReturnedField
            End Get
            Set
                Me.productsReturnedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same xs:integer-as-text mapping for the limit value.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property Limit() As String
            Get
                Return Me.limitField
            End Get
            Set
                Me.limitField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same xs:integer-as-text mapping for the starting index.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property StartIndex() As String
            Get
                Return Me.startIndexField
            End Get
            Set
                Me.startIndexField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class Product
        
        ''' <summary>
        ''' Reference and key strings identify the product. They are sent only when they are not
        ''' Nothing, because reference-type members need no ...Specified flag.
        ''' </summary>
        Private productRefNumField As String
        
        Private productKeyField As String
        
        Private productIDField As String
        
        Private sKUField As String
        
        Private uPCField As String
        
        Private categoryField As String
        
        ''' <summary>
        ''' Boolean members default to False. Without EnabledSpecified set to True, that default is
        ''' never written, so the request cannot tell "off" apart from "not given".
        ''' </summary>
        Private enabledField As Boolean
        
        ''' <summary>
        ''' XmlSerializer's ...Specified convention: when this is False, the matching Enabled value
        ''' is left out of the outgoing XML. On reading, it reports whether the element was present.
        ''' </summary>
        Private enabledFieldSpecified As Boolean
        
        Private nameField As String
        
        Private descriptionField As String
        
        Private modelField As String
        
        ''' <summary>
        ''' Weight and ShipWeight each have their own Specified flag. For example, setting Weight =
        ''' 2.5 without WeightSpecified = True sends no weight at all.
        ''' </summary>
        Private weightField As Double
        
        Private weightFieldSpecified As Boolean
        
        Private shipWeightField As Double
        
        Private shipWeightFieldSpecified As Boolean
        
        ''' <summary>
        ''' Price has no Specified flag, so it is always serialized. A Product built without setting
        ''' Price sends 0.
        ''' </summary>
        Private priceField As Double
        
        ''' <summary>
        ''' WholesalePrice and ListPrice follow the opt-in pattern: each is written only when its
        ''' flag is True.
        ''' </summary>
        Private wholesalePriceField As Double
        
        Private wholesalePriceFieldSpecified As Boolean
        
        Private listPriceField As Double
        
        Private listPriceFieldSpecified As Boolean
        
        ''' <summary>
        ''' The date is carried as free text, not as DateTime, so no date format is enforced on this
        ''' side.
        ''' </summary>
        Private dateAvailableField As String
        
        Private manufacturerField As String
        
        Private physicalGoodField As Boolean
        
        Private physicalGoodFieldSpecified As Boolean
        
        Private taxClassField As String
        
        Private minQuantityField As String
        
        Private imageURLField As String
        
        Private uRLField As String
        
        ''' <summary>
        ''' Created and Modified are DateTime values. Each is written only when its ...Specified
        ''' flag is set, so the default DateTime.MinValue is not sent unless a caller asks for it.
        ''' </summary>
        Private createdField As DateTime
        
        Private createdFieldSpecified As Boolean
        
        Private modifiedField As DateTime
        
        Private modifiedFieldSpecified As Boolean
        
        ''' <summary>
        ''' Nested arrays for inventory, price tiers and extended data. Each one stays Nothing when
        ''' the message has no such element.
        ''' </summary>
        Private inventoryField() As ProductInventory
        
        ''' <summary>
        ''' Tiered prices. Each PriceTier holds its price as text, unlike Product.Price, which is a
        ''' Double.
        ''' </summary>
        Private priceTiersField() As PriceTier
        
        ''' <summary>
        ''' Free-form name/value pairs that accompany the product.
        ''' </summary>
        Private extendedDataField() As FieldValue
        
        Public Property ProductRefNum() As String
            Get
                Return Me.productRefNumField
            End Get
            Set
                Me.productRefNumField = value
            End Set
        End Property
        
        Public Property ProductKey() As String
            Get
                Return Me.productKeyField
            End Get
            Set
                Me.productKeyField = value
            End Set
        End Property
        
        Public Property ProductID() As String
            Get
                Return Me.productIDField
            End Get
            Set
                Me.productIDField = value
            End Set
        End Property
        
        Public Property SKU() As String
            Get
                Return Me.sKUField
            End Get
            Set
                Me.sKUField = value
            End Set
        End Property
        
        Public Property UPC() As String
            Get
                Return Me.uPCField
            End Get
            Set
                Me.uPCField = value
            End Set
        End Property
        
        Public Property Category() As String
            Get
                Return Me.categoryField
            End Get
            Set
                Me.categoryField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting this alone does not send it; EnabledSpecified must also be True.
        ''' </summary>
        Public Property Enabled() As Boolean
            Get
                Return Me.enabledField
            End Get
            Set
                Me.enabledField = value
            End Set
        End Property
        
        ''' <summary>
        ''' SoapIgnore keeps the flag itself out of the message, so it only steers the serializer
        ''' and never appears as an element.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property EnabledSpecified() As Boolean
            Get
                Return Me.enabledFieldSpecified
            End Get
            Set
                Me.enabledFieldSpecified = value
            End Set
        End Property
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        Public Property Model() As String
            Get
                Return Me.modelField
            End Get
            Set
                Me.modelField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set WeightSpecified to True together with this value, or the weight is dropped from the
        ''' request.
        ''' </summary>
        Public Property Weight() As Double
            Get
                Return Me.weightField
            End Get
            Set
                Me.weightField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Controls whether Weight is emitted. When a response is read, it is True if the server
        ''' returned a weight.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property WeightSpecified() As Boolean
            Get
                Return Me.weightFieldSpecified
            End Get
            Set
                Me.weightFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ShipWeight is paired with ShipWeightSpecified in the same way that Weight is paired with
        ''' WeightSpecified.
        ''' </summary>
        Public Property ShipWeight() As Double
            Get
                Return Me.shipWeightField
            End Get
            Set
                Me.shipWeightField = value
            End Set
        End Property
        
        ''' <summary>
        ''' When this is False, ShipWeight is left out of the serialized product.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property ShipWeightSpecified() As Boolean
            Get
                Return Me.shipWeightFieldSpecified
            End Get
            Set
                Me.shipWeightFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Always sent, with 0 as the default, because there is no PriceSpecified companion.
        ''' </summary>
        Public Property Price() As Double
            Get
                Return Me.priceField
            End Get
            Set
                Me.priceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Only serialized when WholesalePriceSpecified is True.
        ''' </summary>
        Public Property WholesalePrice() As Double
            Get
                Return Me.wholesalePriceField
            End Get
            Set
                Me.wholesalePriceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Opt-in flag for WholesalePrice; it is never written to the message itself.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property WholesalePriceSpecified() As Boolean
            Get
                Return Me.wholesalePriceFieldSpecified
            End Get
            Set
                Me.wholesalePriceFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Only serialized when ListPriceSpecified is True.
        ''' </summary>
        Public Property ListPrice() As Double
            Get
                Return Me.listPriceField
            End Get
            Set
                Me.listPriceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Opt-in flag for ListPrice, kept out of the message by SoapIgnore.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property ListPriceSpecified() As Boolean
            Get
                Return Me.listPriceFieldSpecified
            End Get
            Set
                Me.listPriceFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Text, not DateTime, so the caller chooses the date format and the server interprets it.
        ''' </summary>
        Public Property DateAvailable() As String
            Get
                Return Me.dateAvailableField
            End Get
            Set
                Me.dateAvailableField = value
            End Set
        End Property
        
        Public Property Manufacturer() As String
            Get
                Return Me.manufacturerField
            End Get
            Set
                Me.manufacturerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Needs PhysicalGoodSpecified set to True to be sent, even when the value is True.
        ''' </summary>
        Public Property PhysicalGood() As Boolean
            Get
                Return Me.physicalGoodField
            End Get
            Set
                Me.physicalGoodField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Without this flag, the PhysicalGood value is not sent.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property PhysicalGoodSpecified() As Boolean
            Get
                Return Me.physicalGoodFieldSpecified
            End Get
            Set
                Me.physicalGoodFieldSpecified = value
            End Set
        End Property
        
        Public Property TaxClass() As String
            Get
                Return Me.taxClassField
            End Get
            Set
                Me.taxClassField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Minimum quantity as xs:integer text, for example "1". A non-numeric string is not
        ''' checked at assignment time.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property MinQuantity() As String
            Get
                Return Me.minQuantityField
            End Get
            Set
                Me.minQuantityField = value
            End Set
        End Property
        
        Public Property ImageURL() As String
            Get
                Return Me.imageURLField
            End Get
            Set
                Me.imageURLField = value
            End Set
        End Property
        
        Public Property URL() As String
            Get
                Return Me.uRLField
            End Get
            Set
                Me.uRLField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Created only reaches the wire together with CreatedSpecified set to True.
        ''' </summary>
        Public Property Created() As DateTime
            Get
                Return Me.createdField
            End Get
            Set
                Me.createdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' When False, Created is omitted. After a response is read, it shows whether a creation
        ''' time was returned.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property CreatedSpecified() As Boolean
            Get
                Return Me.createdFieldSpecified
            End Get
            Set
                Me.createdFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Modified only reaches the wire together with ModifiedSpecified set to True.
        ''' </summary>
        Public Property Modified() As DateTime
            Get
                Return Me.modifiedField
            End Get
            Set
                Me.modifiedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same opt-in rule as CreatedSpecified, applied to Modified.
        ''' </summary>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property ModifiedSpecified() As Boolean
            Get
                Return Me.modifiedFieldSpecified
            End Get
            Set
                Me.modifiedFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter hands back the stored array reference, so edits to its elements affect this
        ''' Product.
        ''' </summary>
        Public Property Inventory() As ProductInventory()
            Get
                Return Me.inventoryField
            End Get
            Set
                Me.inventoryField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The PriceTier array is returned without copying.
        ''' </summary>
        Public Property PriceTiers() As PriceTier()
            Get
                Return Me.priceTiersField
            End Get
            Set
                Me.priceTiersField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Extra name/value pairs are stored and returned as the same array reference.
        ''' </summary>
        Public Property ExtendedData() As FieldValue()
            Get
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class ProductInventory
        
        ''' <summary>
        ''' Inventory location name and key, both kept as text.
        ''' </summary>
        Private inventoryLocationField As String
        
        Private inventoryLocationKeyField As String
        
        ''' <summary>
        ''' Quantities are plain strings without an integer DataType, so unlike MinQuantity they are
        ''' not declared as xs:integer in the message.
        ''' </summary>
        Private qtyOnHandField As String
        
        Private qtyOnOrderField As String
        
        Private dateAvailableField As String
        
        Private extendedDataField() As FieldValue
        
        Public Property InventoryLocation() As String
            Get
                Return Me.inventoryLocationField
            End Get
            Set
                Me.inventoryLocationField = value
            End Set
        End Property
        
        Public Property InventoryLocationKey() As String
            Get
                Return Me.inventoryLocationKeyField
            End Get
            Set
                Me.inventoryLocationKeyField = value
            End Set
        End Property
        
        Public Property QtyOnHand() As String
            Get
                Return Me.qtyOnHandField
            End Get
            Set
                Me.qtyOnHandField = value
            End Set
        End Property
        
        Public Property QtyOnOrder() As String
            Get
                Return Me.qtyOnOrderField
            End Get
            Set
                Me.qtyOnOrderField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The availability date for this location, kept as free text like Product.DateAvailable.
        ''' </summary>
        Public Property DateAvailable() As String
            Get
                Return Me.dateAvailableField
            End Get
            Set
                Me.dateAvailableField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Extended name/value data for this inventory entry.
        ''' </summary>
        Public Property ExtendedData() As FieldValue()
            Get
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class FieldValue
        
        ''' <summary>
        ''' One name/value pair. Both sides are strings, so a number or date has to be formatted as
        ''' text by the caller.
        ''' </summary>
        Private fieldField As String
        
        Private valueField As String
        
        ''' <summary>
        ''' The pair's key text. Nothing here prevents two pairs in one array from using the same
        ''' Field.
        ''' </summary>
        Public Property Field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                Me.fieldField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The pair's value, sent as it stands.
        ''' </summary>
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class PriceTier
        
        ''' <summary>
        ''' A tier's quantity and price are both plain strings. For example, Qty "10" and Price
        ''' "4.50" are sent as typed, with no numeric conversion.
        ''' </summary>
        Private qtyField As String
        
        ''' <summary>
        ''' Unlike Product.Price, which is a Double and always sent, this price is text and is
        ''' omitted when it is Nothing.
        ''' </summary>
        Private priceField As String
        
        Private customerTierField As String
        
        Private extendedDataField() As FieldValue
        
        Public Property Qty() As String
            Get
                Return Me.qtyField
            End Get
            Set
                Me.qtyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returned exactly as stored; the caller has to parse it before any math.
        ''' </summary>
        Public Property Price() As String
            Get
                Return Me.priceField
            End Get
            Set
                Me.priceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The customer tier label for this price, kept as text.
        ''' </summary>
        Public Property CustomerTier() As String
            Get
                Return Me.customerTierField
            End Get
            Set
                Me.customerTierField = value
            End Set
        End Property
        
        Public Property ExtendedData() As FieldValue()
            Get
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class CustomerSearchResult
        
        ''' <summary>
        ''' Mirrors ProductSearchResult but holds CustomerObject entries, plus an ExtendedData array
        ''' that the product result lacks.
        ''' </summary>
        Private customersField() As CustomerObject
        
        Private customersMatchedField As String
        
        Private customersReturnedField As String
        
        Private limitField As String
        
        Private startIndexField As String
        
        Private extendedDataField() As FieldValue
        
        ''' <summary>
        ''' The stored array is returned directly; it is Nothing when the response had no Customers
        ''' element.
        ''' </summary>
        Public Property Customers() As CustomerObject()
            Get
                Return Me.customersField
            End Get
            Set
                Me.customersField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The matched count arrives as xs:integer text and must be parsed before numeric use.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property CustomersMatched() As String
            Get
                Return Me.customersMatchedField
            End Get
            Set
                Me.customersMatchedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The returned count is also xs:integer text.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property CustomersReturned() As String
            Get
                Return Me.customersReturnedField
            End Get
            Set
                Me.customersReturnedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Paging limit as xs:integer text.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property Limit() As String
            Get
                Return Me.limitField
            End Get
            Set
                Me.limitField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Starting index as xs:integer text, parsed the same way as the counts.
        ''' </summary>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property StartIndex() As String
            Get
                Return Me.startIndexField
            End Get
            Set
                Me.startIndexField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Extra name/value pairs for the search result as a whole, rather than for any single
        ''' customer.
        ''' </summary>
        Public Property ExtendedData() As FieldValue()
            Get
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = value
            End Set
        End Property
    End Class
    
End Namespace
