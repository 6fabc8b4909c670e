' Exposes remote SOAP operations for saving cards, searching batches, customers, products and
' transactions, and choosing a customer's default payment method, as methods on a client proxy
' derived from SoapHttpClientProtocol. Each operation has the same shape. A blocking function
' hands its arguments, in declared order, to Invoke under the operation's name and casts the first
' returned element. A short async overload forwards with a null user state, and a full async
' overload lazily caches a completion callback and calls InvokeAsync. A private handler then turns
' the framework's completion arguments into a typed event. The cached callback and the event for
' an operation are shared by every call made on the same proxy instance.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace UsaepaySoap
    
    Partial Public Class usaepayService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts runTransactionAPI without blocking and returns at once. The outcome arrives later
        ''' through the runTransactionAPICompleted event, with userState handed back unchanged so
        ''' the caller can tell overlapping calls apart.
        ''' </summary>
        Public Overloads Sub runTransactionAPIAsync(ByVal Token As ueSecurityToken, ByVal Parameters() As FieldValue, ByVal userState As Object)
            ' The delegate is built on the first async call and kept in the field afterwards.
            ' Later calls on this instance reuse it instead of allocating a new callback each
            ' time.
            If (Me.runTransactionAPIOperationCompleted Is Nothing) Then
                Me.runTransactionAPIOperationCompleted = AddressOf Me.OnrunTransactionAPIOperationCompleted
            End If
            ' InvokeAsync finds the SOAP metadata of the runTransactionAPI method by this name.
            ' The object array must match that method's parameters in count and order (Token
            ' first, then Parameters), or serialization fails or sends values under the wrong
            ' elements.
            Me.InvokeAsync("runTransactionAPI", New Object() {Token, Parameters}, Me.runTransactionAPIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the request finishes, whether it succeeds, faults or is cancelled. The
        ''' event-based async model posts it through the synchronization context captured when
        ''' InvokeAsync was called.
        ''' </summary>
        Private Sub OnrunTransactionAPIOperationCompleted(ByVal arg As Object)
            ' runTransactionAPICompletedEvent is the hidden delegate field that Visual Basic
            ' creates for the runTransactionAPICompleted event. It is Nothing when no handler is
            ' attached, and in that case the result and any error are dropped silently.
            If (Not (Me.runTransactionAPICompletedEvent) Is Nothing) Then
                ' The cast holds because InvokeAsync always passes InvokeCompletedEventArgs to its
                ' callback. That object carries the results array, the error, the cancellation
                ' flag and the user state.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failure is not thrown here. It travels in invokeArgs.Error, and Results holds
                ' the operation's return value at index 0 when the call succeeded.
                RaiseEvent runTransactionAPICompleted(Me, New runTransactionAPICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' RPC-style call: every operation in this class sends the same SOAPAction value. The
        ''' server tells them apart by the body element, named after the operation and placed in the
        ''' request namespace. The response value is read from the element named by the
        ''' SoapElementAttribute on the return type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function saveCard(ByVal Token As ueSecurityToken, ByVal CreditCardData As CreditCardData) As <System.Xml.Serialization.SoapElementAttribute("saveCardReturn")> CreditCardToken
            ' Serializes Token and CreditCardData, posts the request and blocks until the reply
            ' arrives. A SOAP fault from the server surfaces as a SoapException thrown from this
            ' call, and transport failures surface as WebException.
            Dim results() As Object = Me.Invoke("saveCard", New Object() {Token, CreditCardData})
            ' Invoke returns the return value followed by any out parameters, and saveCard has
            ' none, so index 0 is the deserialized saveCardReturn element. A missing element
            ' yields Nothing rather than an exception.
            Return CType(results(0),CreditCardToken)
        End Function
        
        ''' <summary>
        ''' Convenience overload: forwards with a Nothing user state. Overlapping calls started this
        ''' way cannot be told apart in the completion event.
        ''' </summary>
        Public Sub saveCardAsync(ByVal Token As ueSecurityToken, ByVal CreditCardData As CreditCardData)
            Me.saveCardAsync(Token, CreditCardData, Nothing)
        End Sub
        
        ''' <summary>
        ''' Event-based variant of saveCard. The result is delivered through the saveCardCompleted
        ''' event instead of being returned.
        ''' </summary>
        Public Sub saveCardAsync(ByVal Token As ueSecurityToken, ByVal CreditCardData As CreditCardData, ByVal userState As Object)
            ' Same lazy caching as the other operations. The field is checked for Nothing before
            ' use, so the delegate exists by the time InvokeAsync needs it.
            If (Me.saveCardOperationCompleted Is Nothing) Then
                Me.saveCardOperationCompleted = AddressOf Me.OnsaveCardOperationCompleted
            End If
            ' The argument array mirrors the blocking saveCard signature. Changing the order here
            ' without changing that method breaks the request.
            Me.InvokeAsync("saveCard", New Object() {Token, CreditCardData}, Me.saveCardOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for saveCard. It only wraps the framework's arguments into the typed
        ''' event arguments.
        ''' </summary>
        Private Sub OnsaveCardOperationCompleted(ByVal arg As Object)
            ' With no subscriber to saveCardCompleted, the returned token or error is discarded.
            If (Not (Me.saveCardCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive the raw results array. Index 0 holds the CreditCardToken
                ' when no error occurred.
                RaiseEvent saveCardCompleted(Me, New saveCardCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Batch form of saveCard. It takes an array of card data and returns an array of tokens
        ''' read from the saveCardsReturn element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function saveCards(ByVal Token As ueSecurityToken, ByVal CreditCards() As CreditCardData) As <System.Xml.Serialization.SoapElementAttribute("saveCardsReturn")> CreditCardToken()
            ' The whole CreditCards array travels as one SOAP-encoded array parameter in a single
            ' request, not one request per card.
            Dim results() As Object = Me.Invoke("saveCards", New Object() {Token, CreditCards})
            ' The cast needs results(0) to deserialize as a CreditCardToken array. A missing
            ' return element gives Nothing, not an empty array.
            Return CType(results(0),CreditCardToken())
        End Function
        
        ''' <summary>
        ''' Forwards to the full overload with Nothing as user state.
        ''' </summary>
        Public Sub saveCardsAsync(ByVal Token As ueSecurityToken, ByVal CreditCards() As CreditCardData)
            Me.saveCardsAsync(Token, CreditCards, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking saveCards. The cached callback field belongs to this operation alone, so it
        ''' does not interfere with the other operations' callbacks.
        ''' </summary>
        Public Sub saveCardsAsync(ByVal Token As ueSecurityToken, ByVal CreditCards() As CreditCardData, ByVal userState As Object)
            If (Me.saveCardsOperationCompleted Is Nothing) Then
                Me.saveCardsOperationCompleted = AddressOf Me.OnsaveCardsOperationCompleted
            End If
            ' Token and CreditCards are passed in the same order as the blocking saveCards
            ' parameters.
            Me.InvokeAsync("saveCards", New Object() {Token, CreditCards}, Me.saveCardsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises saveCardsCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnsaveCardsOperationCompleted(ByVal arg As Object)
            If (Not (Me.saveCardsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are copied as they are, so handlers must check
                ' Error before reading the result.
                RaiseEvent saveCardsCompleted(Me, New saveCardsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Start and Limit are strings in .NET but are marked as xsd:integer in the SOAP message,
        ''' so they must hold integer text such as "0" or "50". MatchAll and Sort are passed through
        ''' without checks.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function searchBatches(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Start As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Limit As String, ByVal Sort As String) As <System.Xml.Serialization.SoapElementAttribute("searchBatchesReturn")> BatchSearchResult
            ' Six arguments in declared order: Token, Search, MatchAll, Start, Limit, Sort. The
            ' encoder pairs them with the parameter metadata by position.
            Dim results() As Object = Me.Invoke("searchBatches", New Object() {Token, Search, MatchAll, Start, Limit, Sort})
            ' Returns the searchBatchesReturn element as a BatchSearchResult, or Nothing if the
            ' response lacks it.
            Return CType(results(0),BatchSearchResult)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state.
        ''' </summary>
        Public Sub searchBatchesAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String)
            Me.searchBatchesAsync(Token, Search, MatchAll, Start, Limit, Sort, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async parameters carry no DataType attribute. InvokeAsync reuses the metadata of the
        ''' searchBatches method found by name, so Start and Limit are still encoded as xsd:integer.
        ''' </summary>
        Public Sub searchBatchesAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String, ByVal userState As Object)
            If (Me.searchBatchesOperationCompleted Is Nothing) Then
                Me.searchBatchesOperationCompleted = AddressOf Me.OnsearchBatchesOperationCompleted
            End If
            ' Same six-argument order as the blocking searchBatches call.
            Me.InvokeAsync("searchBatches", New Object() {Token, Search, MatchAll, Start, Limit, Sort}, Me.searchBatchesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for searchBatches. It converts the framework arguments into
        ''' searchBatchesCompletedEventArgs.
        ''' </summary>
        Private Sub OnsearchBatchesOperationCompleted(ByVal arg As Object)
            ' Checks the event's hidden backing field, so nothing is raised when no handler is
            ' attached.
            If (Not (Me.searchBatchesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchBatchesCompleted(Me, New searchBatchesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes exactly the same parameters as searchBatches and returns the same
        ''' BatchSearchResult type. Only the operation name sent and the return element name differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function searchBatchesCount(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Start As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Limit As String, ByVal Sort As String) As <System.Xml.Serialization.SoapElementAttribute("searchBatchesCountReturn")> BatchSearchResult
            ' The operation name string must match this method's name, since Invoke looks up the
            ' SOAP mapping by it.
            Dim results() As Object = Me.Invoke("searchBatchesCount", New Object() {Token, Search, MatchAll, Start, Limit, Sort})
            ' Same cast as searchBatches, so code that handles one result can handle the other.
            Return CType(results(0),BatchSearchResult)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state.
        ''' </summary>
        Public Sub searchBatchesCountAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String)
            Me.searchBatchesCountAsync(Token, Search, MatchAll, Start, Limit, Sort, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily caches the searchBatchesCount callback, then starts the request.
        ''' </summary>
        Public Sub searchBatchesCountAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String, ByVal userState As Object)
            If (Me.searchBatchesCountOperationCompleted Is Nothing) Then
                Me.searchBatchesCountOperationCompleted = AddressOf Me.OnsearchBatchesCountOperationCompleted
            End If
            ' Arguments mirror the blocking searchBatchesCount signature one for one.
            Me.InvokeAsync("searchBatchesCount", New Object() {Token, Search, MatchAll, Start, Limit, Sort}, Me.searchBatchesCountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises searchBatchesCountCompleted only when subscribed.
        ''' </summary>
        Private Sub OnsearchBatchesCountOperationCompleted(ByVal arg As Object)
            If (Not (Me.searchBatchesCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the results array to the typed args without inspecting it.
                RaiseEvent searchBatchesCountCompleted(Me, New searchBatchesCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return value is a String on the .NET side but is read from an element typed
        ''' xsd:integer. Numeric text therefore arrives as a string and is never parsed into a
        ''' number here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function searchCustomerID(ByVal Token As ueSecurityToken, ByVal CustID As String) As <System.Xml.Serialization.SoapElementAttribute("searchCustomerIDReturn", DataType:="integer")> String
            ' Two arguments: Token and the CustID string, sent unchanged.
            Dim results() As Object = Me.Invoke("searchCustomerID", New Object() {Token, CustID})
            ' A missing searchCustomerIDReturn element gives Nothing rather than an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state.
        ''' </summary>
        Public Sub searchCustomerIDAsync(ByVal Token As ueSecurityToken, ByVal CustID As String)
            Me.searchCustomerIDAsync(Token, CustID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts searchCustomerID without blocking. The callback delegate is created once and
        ''' reused.
        ''' </summary>
        Public Sub searchCustomerIDAsync(ByVal Token As ueSecurityToken, ByVal CustID As String, ByVal userState As Object)
            If (Me.searchCustomerIDOperationCompleted Is Nothing) Then
                Me.searchCustomerIDOperationCompleted = AddressOf Me.OnsearchCustomerIDOperationCompleted
            End If
            ' Token and CustID are packed in the order of the blocking method's parameters.
            Me.InvokeAsync("searchCustomerID", New Object() {Token, CustID}, Me.searchCustomerIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for searchCustomerID.
        ''' </summary>
        Private Sub OnsearchCustomerIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.searchCustomerIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args get the raw results, with the returned string at index 0 when
                ' there is no error.
                RaiseEvent searchCustomerIDCompleted(Me, New searchCustomerIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Customer counterpart of searchBatches, with the same six parameters and the same
        ''' integer-typed Start and Limit strings. The result is read as a CustomerSearchResult.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function searchCustomers(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Start As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Limit As String, ByVal Sort As String) As <System.Xml.Serialization.SoapElementAttribute("searchCustomersReturn")> CustomerSearchResult
            ' Argument order: Token, Search, MatchAll, Start, Limit, Sort.
            Dim results() As Object = Me.Invoke("searchCustomers", New Object() {Token, Search, MatchAll, Start, Limit, Sort})
            ' Casts the searchCustomersReturn element to CustomerSearchResult.
            Return CType(results(0),CustomerSearchResult)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state.
        ''' </summary>
        Public Sub searchCustomersAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String)
            Me.searchCustomersAsync(Token, Search, MatchAll, Start, Limit, Sort, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts searchCustomers without blocking. The result arrives through
        ''' searchCustomersCompleted.
        ''' </summary>
        Public Sub searchCustomersAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String, ByVal userState As Object)
            If (Me.searchCustomersOperationCompleted Is Nothing) Then
                Me.searchCustomersOperationCompleted = AddressOf Me.OnsearchCustomersOperationCompleted
            End If
            ' Arguments match the blocking searchCustomers signature.
            Me.InvokeAsync("searchCustomers", New Object() {Token, Search, MatchAll, Start, Limit, Sort}, Me.searchCustomersOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for searchCustomers.
        ''' </summary>
        Private Sub OnsearchCustomersOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the result is dropped.
            If (Not (Me.searchCustomersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchCustomersCompleted(Me, New searchCustomersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameters and CustomerSearchResult return type as searchCustomers. Only the
        ''' operation and return element names differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function searchCustomersCount(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Start As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Limit As String, ByVal Sort As String) As <System.Xml.Serialization.SoapElementAttribute("searchCustomersCountReturn")> CustomerSearchResult
            ' Operation name and argument order must stay in step with the method signature.
            Dim results() As Object = Me.Invoke("searchCustomersCount", New Object() {Token, Search, MatchAll, Start, Limit, Sort})
            Return CType(results(0),CustomerSearchResult)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state.
        ''' </summary>
        Public Sub searchCustomersCountAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String)
            Me.searchCustomersCountAsync(Token, Search, MatchAll, Start, Limit, Sort, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the searchCustomersCount callback on first use.
        ''' </summary>
        Public Sub searchCustomersCountAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String, ByVal userState As Object)
            If (Me.searchCustomersCountOperationCompleted Is Nothing) Then
                Me.searchCustomersCountOperationCompleted = AddressOf Me.OnsearchCustomersCountOperationCompleted
            End If
            ' Six arguments in declared order.
            Me.InvokeAsync("searchCustomersCount", New Object() {Token, Search, MatchAll, Start, Limit, Sort}, Me.searchCustomersCountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises searchCustomersCountCompleted if a handler exists.
        ''' </summary>
        Private Sub OnsearchCustomersCountOperationCompleted(ByVal arg As Object)
            If (Not (Me.searchCustomersCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchCustomersCountCompleted(Me, New searchCustomersCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Product search with the shared parameter shape. The result is read from
        ''' searchProductsReturn as a ProductSearchResult.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function searchProducts(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Start As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Limit As String, ByVal Sort As String) As <System.Xml.Serialization.SoapElementAttribute("searchProductsReturn")> ProductSearchResult
            ' Token, Search, MatchAll, Start, Limit, Sort, in that order.
            Dim results() As Object = Me.Invoke("searchProducts", New Object() {Token, Search, MatchAll, Start, Limit, Sort})
            Return CType(results(0),ProductSearchResult)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state.
        ''' </summary>
        Public Sub searchProductsAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String)
            Me.searchProductsAsync(Token, Search, MatchAll, Start, Limit, Sort, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking searchProducts using the cached callback.
        ''' </summary>
        Public Sub searchProductsAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String, ByVal userState As Object)
            If (Me.searchProductsOperationCompleted Is Nothing) Then
                Me.searchProductsOperationCompleted = AddressOf Me.OnsearchProductsOperationCompleted
            End If
            ' The argument array mirrors searchProducts.
            Me.InvokeAsync("searchProducts", New Object() {Token, Search, MatchAll, Start, Limit, Sort}, Me.searchProductsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for searchProducts.
        ''' </summary>
        Private Sub OnsearchProductsOperationCompleted(ByVal arg As Object)
            If (Not (Me.searchProductsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchProductsCompleted(Me, New searchProductsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same inputs and ProductSearchResult output as searchProducts, under a different
        ''' operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function searchProductsCount(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Start As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Limit As String, ByVal Sort As String) As <System.Xml.Serialization.SoapElementAttribute("searchProductsCountReturn")> ProductSearchResult
            ' Argument order matches the blocking signature.
            Dim results() As Object = Me.Invoke("searchProductsCount", New Object() {Token, Search, MatchAll, Start, Limit, Sort})
            Return CType(results(0),ProductSearchResult)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state.
        ''' </summary>
        Public Sub searchProductsCountAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String)
            Me.searchProductsCountAsync(Token, Search, MatchAll, Start, Limit, Sort, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily caches the callback, then starts the request.
        ''' </summary>
        Public Sub searchProductsCountAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String, ByVal userState As Object)
            If (Me.searchProductsCountOperationCompleted Is Nothing) Then
                Me.searchProductsCountOperationCompleted = AddressOf Me.OnsearchProductsCountOperationCompleted
            End If
            ' Six arguments in declared order.
            Me.InvokeAsync("searchProductsCount", New Object() {Token, Search, MatchAll, Start, Limit, Sort}, Me.searchProductsCountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises searchProductsCountCompleted only when subscribed.
        ''' </summary>
        Private Sub OnsearchProductsCountOperationCompleted(ByVal arg As Object)
            If (Not (Me.searchProductsCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchProductsCountCompleted(Me, New searchProductsCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Adds FieldList and Format between Limit and Sort, making eight parameters. The result is
        ''' a plain string rather than a typed search result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function searchProductsCustom(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Start As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Limit As String, ByVal FieldList() As String, ByVal Format As String, ByVal Sort As String) As <System.Xml.Serialization.SoapElementAttribute("searchProductsCustomReturn")> String
            ' FieldList and Format sit in the sixth and seventh positions. Moving them in this
            ' array without changing the signature would send values under the wrong elements.
            Dim results() As Object = Me.Invoke("searchProductsCustom", New Object() {Token, Search, MatchAll, Start, Limit, FieldList, Format, Sort})
            ' The returned string is handed back as is and is not parsed here.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards all eight search arguments with Nothing as user state.
        ''' </summary>
        Public Sub searchProductsCustomAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal FieldList() As String, ByVal Format As String, ByVal Sort As String)
            Me.searchProductsCustomAsync(Token, Search, MatchAll, Start, Limit, FieldList, Format, Sort, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking searchProductsCustom. Its metadata, including the integer typing of Start
        ''' and Limit, comes from the blocking method of the same name.
        ''' </summary>
        Public Sub searchProductsCustomAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal FieldList() As String, ByVal Format As String, ByVal Sort As String, ByVal userState As Object)
            If (Me.searchProductsCustomOperationCompleted Is Nothing) Then
                Me.searchProductsCustomOperationCompleted = AddressOf Me.OnsearchProductsCustomOperationCompleted
            End If
            ' Eight arguments in the blocking method's order.
            Me.InvokeAsync("searchProductsCustom", New Object() {Token, Search, MatchAll, Start, Limit, FieldList, Format, Sort}, Me.searchProductsCustomOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for searchProductsCustom.
        ''' </summary>
        Private Sub OnsearchProductsCustomOperationCompleted(ByVal arg As Object)
            If (Not (Me.searchProductsCustomCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw string result sits at index 0 of Results when no error occurred.
                RaiseEvent searchProductsCustomCompleted(Me, New searchProductsCustomCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Transaction search with the shared six-parameter shape. The result is read as a
        ''' TransactionSearchResult.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function searchTransactions(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Start As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Limit As String, ByVal Sort As String) As <System.Xml.Serialization.SoapElementAttribute("searchTransactionsReturn")> TransactionSearchResult
            ' Token, Search, MatchAll, Start, Limit, Sort, in that order.
            Dim results() As Object = Me.Invoke("searchTransactions", New Object() {Token, Search, MatchAll, Start, Limit, Sort})
            Return CType(results(0),TransactionSearchResult)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state.
        ''' </summary>
        Public Sub searchTransactionsAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String)
            Me.searchTransactionsAsync(Token, Search, MatchAll, Start, Limit, Sort, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking searchTransactions using this operation's own cached callback.
        ''' </summary>
        Public Sub searchTransactionsAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String, ByVal userState As Object)
            If (Me.searchTransactionsOperationCompleted Is Nothing) Then
                Me.searchTransactionsOperationCompleted = AddressOf Me.OnsearchTransactionsOperationCompleted
            End If
            ' Arguments mirror searchTransactions.
            Me.InvokeAsync("searchTransactions", New Object() {Token, Search, MatchAll, Start, Limit, Sort}, Me.searchTransactionsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for searchTransactions.
        ''' </summary>
        Private Sub OnsearchTransactionsOperationCompleted(ByVal arg As Object)
            If (Not (Me.searchTransactionsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchTransactionsCompleted(Me, New searchTransactionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameters and TransactionSearchResult type as searchTransactions, sent under its
        ''' own operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function searchTransactionsCount(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Start As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Limit As String, ByVal Sort As String) As <System.Xml.Serialization.SoapElementAttribute("searchTransactionsCountReturn")> TransactionSearchResult
            ' Argument order matches the blocking signature.
            Dim results() As Object = Me.Invoke("searchTransactionsCount", New Object() {Token, Search, MatchAll, Start, Limit, Sort})
            Return CType(results(0),TransactionSearchResult)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state.
        ''' </summary>
        Public Sub searchTransactionsCountAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String)
            Me.searchTransactionsCountAsync(Token, Search, MatchAll, Start, Limit, Sort, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the callback on first use, then starts the request.
        ''' </summary>
        Public Sub searchTransactionsCountAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String, ByVal userState As Object)
            If (Me.searchTransactionsCountOperationCompleted Is Nothing) Then
                Me.searchTransactionsCountOperationCompleted = AddressOf Me.OnsearchTransactionsCountOperationCompleted
            End If
            ' Six arguments in declared order.
            Me.InvokeAsync("searchTransactionsCount", New Object() {Token, Search, MatchAll, Start, Limit, Sort}, Me.searchTransactionsCountOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises searchTransactionsCountCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnsearchTransactionsCountOperationCompleted(ByVal arg As Object)
            If (Not (Me.searchTransactionsCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchTransactionsCountCompleted(Me, New searchTransactionsCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Transaction form of the custom search. FieldList and Format come between Limit and Sort,
        ''' and the string result is returned unparsed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function searchTransactionsCustom(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Start As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Limit As String, ByVal FieldList() As String, ByVal Format As String, ByVal Sort As String) As <System.Xml.Serialization.SoapElementAttribute("searchTransactionsCustomReturn")> String
            ' Eight arguments in the signature's order.
            Dim results() As Object = Me.Invoke("searchTransactionsCustom", New Object() {Token, Search, MatchAll, Start, Limit, FieldList, Format, Sort})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state.
        ''' </summary>
        Public Sub searchTransactionsCustomAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal FieldList() As String, ByVal Format As String, ByVal Sort As String)
            Me.searchTransactionsCustomAsync(Token, Search, MatchAll, Start, Limit, FieldList, Format, Sort, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking searchTransactionsCustom.
        ''' </summary>
        Public Sub searchTransactionsCustomAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal FieldList() As String, ByVal Format As String, ByVal Sort As String, ByVal userState As Object)
            If (Me.searchTransactionsCustomOperationCompleted Is Nothing) Then
                Me.searchTransactionsCustomOperationCompleted = AddressOf Me.OnsearchTransactionsCustomOperationCompleted
            End If
            ' The argument array must match the eight-parameter blocking method.
            Me.InvokeAsync("searchTransactionsCustom", New Object() {Token, Search, MatchAll, Start, Limit, FieldList, Format, Sort}, Me.searchTransactionsCustomOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for searchTransactionsCustom.
        ''' </summary>
        Private Sub OnsearchTransactionsCustomOperationCompleted(ByVal arg As Object)
            If (Not (Me.searchTransactionsCustomCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchTransactionsCustomCompleted(Me, New searchTransactionsCustomCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Customer form of the custom search, with the same eight parameters and a string result
        ''' as the product and transaction variants.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function searchCustomersCustom(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Start As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal Limit As String, ByVal FieldList() As String, ByVal Format As String, ByVal Sort As String) As <System.Xml.Serialization.SoapElementAttribute("searchCustomersCustomReturn")> String
            ' FieldList and Format stay in the sixth and seventh positions.
            Dim results() As Object = Me.Invoke("searchCustomersCustom", New Object() {Token, Search, MatchAll, Start, Limit, FieldList, Format, Sort})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state.
        ''' </summary>
        Public Sub searchCustomersCustomAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal FieldList() As String, ByVal Format As String, ByVal Sort As String)
            Me.searchCustomersCustomAsync(Token, Search, MatchAll, Start, Limit, FieldList, Format, Sort, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily caches the searchCustomersCustom callback.
        ''' </summary>
        Public Sub searchCustomersCustomAsync(ByVal Token As ueSecurityToken, ByVal Search() As SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal FieldList() As String, ByVal Format As String, ByVal Sort As String, ByVal userState As Object)
            If (Me.searchCustomersCustomOperationCompleted Is Nothing) Then
                Me.searchCustomersCustomOperationCompleted = AddressOf Me.OnsearchCustomersCustomOperationCompleted
            End If
            ' Eight arguments in declared order.
            Me.InvokeAsync("searchCustomersCustom", New Object() {Token, Search, MatchAll, Start, Limit, FieldList, Format, Sort}, Me.searchCustomersCustomOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises searchCustomersCustomCompleted only when subscribed.
        ''' </summary>
        Private Sub OnsearchCustomersCustomOperationCompleted(ByVal arg As Object)
            If (Not (Me.searchCustomersCustomCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchCustomersCustomCompleted(Me, New searchCustomersCustomCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a customer number and a method identifier as strings and reads a Boolean from
        ''' setDefaultPaymentMethodReturn. Faults are thrown as exceptions, not reported through the
        ''' return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function setDefaultPaymentMethod(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal MethodID As String) As <System.Xml.Serialization.SoapElementAttribute("setDefaultPaymentMethodReturn")> Boolean
            Dim results() As Object = Me.Invoke("setDefaultPaymentMethod", New Object() {Token, CustNum, MethodID})
            ' CType converts Nothing to False for Boolean. If the response has no return element,
            ' results(0) is Nothing and the call reports False instead of throwing.
            Return CType(results(0),Boolean)
        End Function
        
    End Class
    
End Namespace
