' Exposes a series of read-only lookups on a remote SOAP payment service as methods of the partial
' client class, covering batches, uploads, check traces, card tokens, customers, payment methods,
' reports, custom fields, products and inventory. Each operation comes as a blocking function that
' calls Invoke and casts the first result, plus two async overloads that call InvokeAsync and
' report back through a Completed event. On the async path, the XAsync method stores a callback
' delegate the first time it runs. InvokeAsync then sends the request, and the base class calls
' the private OnX handler with an InvokeCompletedEventArgs. That handler copies the results,
' error, cancel flag and user state into the operation's own event args and raises the event.
' Every call sends a ueSecurityToken first, and the other arguments go out in the order they
' appear in the object array.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace UsaepaySoap
    
    Partial Public Class usaepayService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub getAccountDetailsAsync(ByVal Token As ueSecurityToken, ByVal userState As Object)
            ' The completion delegate is built on the first async call and kept in the field for
            ' later calls, so repeated requests reuse one delegate. If two threads race here, both
            ' build an equivalent delegate that routes to the same handler.
            If (Me.getAccountDetailsOperationCompleted Is Nothing) Then
                Me.getAccountDetailsOperationCompleted = AddressOf Me.OngetAccountDetailsOperationCompleted
            End If
            ' InvokeAsync returns at once and the request runs in the background. The operation
            ' name string must match the name of this class's attributed method, because the base
            ' class finds the serialization metadata for the call by that name.
            Me.InvokeAsync("getAccountDetails", New Object() {Token}, Me.getAccountDetailsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the background request finishes. It is posted through the synchronization
        ''' context captured when the call started, so in a Windows Forms app it runs on the UI
        ''' thread.
        ''' </summary>
        Private Sub OngetAccountDetailsOperationCompleted(ByVal arg As Object)
            ' getAccountDetailsCompletedEvent is the hidden backing field Visual Basic generates
            ' for the event. When no handler is attached it is Nothing, the event args are never
            ' built, and the result or any error is dropped without notice.
            If (Not (Me.getAccountDetailsCompletedEvent) Is Nothing) Then
                ' The base class passes the outcome as Object, so it is cast back to
                ' InvokeCompletedEventArgs before its four parts are read.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed request does not throw here; its exception travels in Error. Cancelled
                ' is True when the call was aborted through CancelAsync with this call's
                ' userState.
                RaiseEvent getAccountDetailsCompleted(Me, New getAccountDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getBatchStatus(ByVal Token As ueSecurityToken, ByVal BatchRefNum As String) As <System.Xml.Serialization.SoapElementAttribute("getBatchStatusReturn")> BatchStatus
            ' Invoke blocks until the response arrives and throws on a transport failure or a SOAP
            ' fault, so synchronous callers see failures as exceptions. All operations here share
            ' the SOAP action urn:ueSoapServerAction, so the RPC request element named after the
            ' operation is what selects it on the server.
            Dim results() As Object = Me.Invoke("getBatchStatus", New Object() {Token, BatchRefNum})
            ' results(0) is the return part, named getBatchStatusReturn by the attribute on the
            ' function's return type. Any further response parts would sit at higher indexes.
            Return CType(results(0),BatchStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getBatchStatusAsync(ByVal Token As ueSecurityToken, ByVal BatchRefNum As String)
            ' The short overload passes Nothing as userState, so the completed event reports
            ' UserState as Nothing. A handler cannot tell several such getBatchStatus calls apart.
            Me.getBatchStatusAsync(Token, BatchRefNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getBatchStatusAsync(ByVal Token As ueSecurityToken, ByVal BatchRefNum As String, ByVal userState As Object)
            ' The field must point at OngetBatchStatusOperationCompleted. Pointing it at another
            ' operation's handler would raise the wrong Completed event, and its args class would
            ' read the result as the wrong type.
            If (Me.getBatchStatusOperationCompleted Is Nothing) Then
                Me.getBatchStatusOperationCompleted = AddressOf Me.OngetBatchStatusOperationCompleted
            End If
            ' Give each call that may be in flight at the same time its own userState object. It
            ' comes back unchanged in the event args and is the key CancelAsync uses to abort this
            ' particular request.
            Me.InvokeAsync("getBatchStatus", New Object() {Token, BatchRefNum}, Me.getBatchStatusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This handler only repackages the outcome. Subscribers to getBatchStatusCompleted do the
        ''' real work, and they run on the context captured at call time.
        ''' </summary>
        Private Sub OngetBatchStatusOperationCompleted(ByVal arg As Object)
            ' Attach the getBatchStatusCompleted handler before calling getBatchStatusAsync. A
            ' handler added after the request has finished never sees that result.
            If (Not (Me.getBatchStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values go to the args constructor by position: results array,
                ' exception, cancel flag, then user state. Their order must match that class's
                ' constructor.
                RaiseEvent getBatchStatusCompleted(Me, New getBatchStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getBatchTransactions(ByVal Token As ueSecurityToken, ByVal BatchRefNum As String) As <System.Xml.Serialization.SoapElementAttribute("getBatchTransactionsReturn")> TransactionObject()
            ' Sends BatchRefNum as the second RPC part and decodes the batch's transactions from
            ' one response into a single array held in memory at once.
            Dim results() As Object = Me.Invoke("getBatchTransactions", New Object() {Token, BatchRefNum})
            ' The cast names the array type TransactionObject() to match the declared return. A
            ' nil array in the response reaches the caller as Nothing, so check for Nothing as
            ' well as zero length before looping.
            Return CType(results(0),TransactionObject())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getBatchTransactionsAsync(ByVal Token As ueSecurityToken, ByVal BatchRefNum As String)
            ' Delegates to the three-argument overload with no user state. Completion is reported
            ' only through getBatchTransactionsCompleted, never as a return value.
            Me.getBatchTransactionsAsync(Token, BatchRefNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getBatchTransactionsAsync(ByVal Token As ueSecurityToken, ByVal BatchRefNum As String, ByVal userState As Object)
            ' Lazily wires the batch-transactions callback. Once set, it stays for the life of
            ' this client instance.
            If (Me.getBatchTransactionsOperationCompleted Is Nothing) Then
                Me.getBatchTransactionsOperationCompleted = AddressOf Me.OngetBatchTransactionsOperationCompleted
            End If
            ' The argument array here must match the blocking getBatchTransactions call exactly,
            ' Token then BatchRefNum, or the request would carry a different part order than the
            ' method metadata describes.
            Me.InvokeAsync("getBatchTransactions", New Object() {Token, BatchRefNum}, Me.getBatchTransactionsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the outcome of getBatchTransactionsAsync from the base class once the response
        ''' is read or the call fails or is cancelled.
        ''' </summary>
        Private Sub OngetBatchTransactionsOperationCompleted(ByVal arg As Object)
            ' The Nothing test skips allocating event args when no one listens. Visual Basic's
            ' RaiseEvent would itself do nothing with no subscribers.
            If (Not (Me.getBatchTransactionsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are passed through untouched, so a handler must
                ' check Error before using the transaction array.
                RaiseEvent getBatchTransactionsCompleted(Me, New getBatchTransactionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getBatchUploadStatus(ByVal Token As ueSecurityToken, ByVal UploadRefNum As String) As <System.Xml.Serialization.SoapElementAttribute("getBatchUploadStatusReturn")> BatchUploadStatus
            ' Looks up an upload by UploadRefNum, a different key from the BatchRefNum used by the
            ' batch calls; the value goes out as the UploadRefNum part. The response is decoded
            ' into a single BatchUploadStatus.
            Dim results() As Object = Me.Invoke("getBatchUploadStatus", New Object() {Token, UploadRefNum})
            ' Only the first response part is used, the one the return attribute names
            ' getBatchUploadStatusReturn.
            Return CType(results(0),BatchUploadStatus)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getBatchUploadStatusAsync(ByVal Token As ueSecurityToken, ByVal UploadRefNum As String)
            ' Convenience overload; the completed event for this call carries UserState Nothing.
            Me.getBatchUploadStatusAsync(Token, UploadRefNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getBatchUploadStatusAsync(ByVal Token As ueSecurityToken, ByVal UploadRefNum As String, ByVal userState As Object)
            ' The same lazy delegate setup as the other operations, kept per operation so each
            ' async call routes to its own Completed event.
            If (Me.getBatchUploadStatusOperationCompleted Is Nothing) Then
                Me.getBatchUploadStatusOperationCompleted = AddressOf Me.OngetBatchUploadStatusOperationCompleted
            End If
            ' Starts the upload-status request without blocking. A handler on
            ' getBatchUploadStatusCompleted receives the status later, or the exception in Error
            ' if the call failed.
            Me.InvokeAsync("getBatchUploadStatus", New Object() {Token, UploadRefNum}, Me.getBatchUploadStatusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked by the base class when the upload-status request ends, on the context captured
        ''' when getBatchUploadStatusAsync was called.
        ''' </summary>
        Private Sub OngetBatchUploadStatusOperationCompleted(ByVal arg As Object)
            ' No subscriber means the upload status is discarded.
            If (Not (Me.getBatchUploadStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw outcome in getBatchUploadStatusCompletedEventArgs so subscribers
                ' get an args type specific to this operation.
                RaiseEvent getBatchUploadStatusCompleted(Me, New getBatchUploadStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getBatchUploadTransactions(ByVal Token As ueSecurityToken, ByVal UploadRefNum As String) As <System.Xml.Serialization.SoapElementAttribute("getBatchUploadTransactionsReturn")> TransactionObject()
            ' Like getBatchTransactions, but keyed by an upload reference, so the two calls share
            ' the TransactionObject() result type while addressing different records.
            Dim results() As Object = Me.Invoke("getBatchUploadTransactions", New Object() {Token, UploadRefNum})
            ' A nil array element comes back as Nothing rather than an empty array, so callers
            ' must handle both.
            Return CType(results(0),TransactionObject())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getBatchUploadTransactionsAsync(ByVal Token As ueSecurityToken, ByVal UploadRefNum As String)
            ' Forwards with userState Nothing. Two of these calls in flight together cannot be
            ' told apart in the handler.
            Me.getBatchUploadTransactionsAsync(Token, UploadRefNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getBatchUploadTransactionsAsync(ByVal Token As ueSecurityToken, ByVal UploadRefNum As String, ByVal userState As Object)
            ' Creates the upload-transactions callback once and reuses it for every later call on
            ' this instance.
            If (Me.getBatchUploadTransactionsOperationCompleted Is Nothing) Then
                Me.getBatchUploadTransactionsOperationCompleted = AddressOf Me.OngetBatchUploadTransactionsOperationCompleted
            End If
            ' Token and UploadRefNum go out in that order. Their array positions must stay aligned
            ' with the parameter order of getBatchUploadTransactions.
            Me.InvokeAsync("getBatchUploadTransactions", New Object() {Token, UploadRefNum}, Me.getBatchUploadTransactionsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for getBatchUploadTransactionsAsync, reached through the stored
        ''' delegate.
        ''' </summary>
        Private Sub OngetBatchUploadTransactionsOperationCompleted(ByVal arg As Object)
            ' Skips the event entirely when nothing is subscribed, so failures of the async call
            ' go unreported in that case.
            If (Not (Me.getBatchUploadTransactionsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The transaction array stays inside Results until the args class reads it. Error
                ' must be checked first.
                RaiseEvent getBatchUploadTransactionsCompleted(Me, New getBatchUploadTransactionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getCheckTrace(ByVal Token As ueSecurityToken, ByVal RefNum As String) As <System.Xml.Serialization.SoapElementAttribute("getCheckTraceReturn")> CheckTrace
            ' Fetches a CheckTrace for the transaction reference RefNum. It blocks for the round
            ' trip and throws on a fault.
            Dim results() As Object = Me.Invoke("getCheckTrace", New Object() {Token, RefNum})
            ' Casts the single return part to CheckTrace. Any other type in the response would
            ' make CType throw InvalidCastException.
            Return CType(results(0),CheckTrace)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCheckTraceAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String)
            ' No user state is attached, so the getCheckTraceCompleted handler sees UserState as
            ' Nothing.
            Me.getCheckTraceAsync(Token, RefNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCheckTraceAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal userState As Object)
            ' One delegate per operation, created on the first async check-trace call and reused
            ' afterward.
            If (Me.getCheckTraceOperationCompleted Is Nothing) Then
                Me.getCheckTraceOperationCompleted = AddressOf Me.OngetCheckTraceOperationCompleted
            End If
            ' Non-blocking form of getCheckTrace with the same argument array.
            Me.InvokeAsync("getCheckTrace", New Object() {Token, RefNum}, Me.getCheckTraceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once per getCheckTraceAsync request, whether it succeeded, failed or was
        ''' cancelled.
        ''' </summary>
        Private Sub OngetCheckTraceOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the trace result is thrown away.
            If (Not (Me.getCheckTraceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the outcome to getCheckTraceCompletedEventArgs together with the caller's
                ' userState, so one handler can serve several pending traces.
                RaiseEvent getCheckTraceCompleted(Me, New getCheckTraceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getCreditCardToken(ByVal Token As ueSecurityToken, ByVal CardRef As String) As <System.Xml.Serialization.SoapElementAttribute("getCreditCardTokenReturn")> CreditCardToken
            ' Resolves the card reference CardRef to a CreditCardToken. Example:
            ' getCreditCardToken(token, "ref1") sends the array {token, "ref1"} and returns
            ' results(0) cast to CreditCardToken.
            Dim results() As Object = Me.Invoke("getCreditCardToken", New Object() {Token, CardRef})
            ' The return part named getCreditCardTokenReturn is the only response part used.
            Return CType(results(0),CreditCardToken)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCreditCardTokenAsync(ByVal Token As ueSecurityToken, ByVal CardRef As String)
            ' Overload without user state for callers that start one card-token lookup at a time.
            Me.getCreditCardTokenAsync(Token, CardRef, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCreditCardTokenAsync(ByVal Token As ueSecurityToken, ByVal CardRef As String, ByVal userState As Object)
            ' Lazily stores the card-token completion delegate on first use.
            If (Me.getCreditCardTokenOperationCompleted Is Nothing) Then
                Me.getCreditCardTokenOperationCompleted = AddressOf Me.OngetCreditCardTokenOperationCompleted
            End If
            ' The request is sent in the background, and the result arrives later through
            ' getCreditCardTokenCompleted.
            Me.InvokeAsync("getCreditCardToken", New Object() {Token, CardRef}, Me.getCreditCardTokenOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Bridges the base class callback to the typed getCreditCardTokenCompleted event.
        ''' </summary>
        Private Sub OngetCreditCardTokenOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the token lookup result is lost.
            If (Not (Me.getCreditCardTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error and cancel flag are carried along, not thrown, so the handler decides
                ' how to report a failed lookup.
                RaiseEvent getCreditCardTokenCompleted(Me, New getCreditCardTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getCustomer(ByVal Token As ueSecurityToken, ByVal CustNum As String) As <System.Xml.Serialization.SoapElementAttribute("getCustomerReturn")> CustomerObject
            ' Loads one customer record by CustNum. Example: CustNum "1234" sends {Token, "1234"},
            ' and the response's getCustomerReturn part becomes the CustomerObject.
            Dim results() As Object = Me.Invoke("getCustomer", New Object() {Token, CustNum})
            ' The cast fixes the result type. Changing the declared return type without changing
            ' this cast would fail at run time, not compile time, because results is an Object
            ' array.
            Return CType(results(0),CustomerObject)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCustomerAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String)
            ' Starts getCustomer in the background with no user state attached.
            Me.getCustomerAsync(Token, CustNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCustomerAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal userState As Object)
            ' Customer lookups reuse one stored delegate across calls.
            If (Me.getCustomerOperationCompleted Is Nothing) Then
                Me.getCustomerOperationCompleted = AddressOf Me.OngetCustomerOperationCompleted
            End If
            ' Sends the same single-key request as getCustomer without waiting for it.
            Me.InvokeAsync("getCustomer", New Object() {Token, CustNum}, Me.getCustomerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the customer lookup outcome from the base class.
        ''' </summary>
        Private Sub OngetCustomerOperationCompleted(ByVal arg As Object)
            ' Raising is skipped when no handler is attached to getCustomerCompleted.
            If (Not (Me.getCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers read the customer from getCustomerCompletedEventArgs after checking
                ' its Error and Cancelled values.
                RaiseEvent getCustomerCompleted(Me, New getCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getCustomerHistory(ByVal Token As ueSecurityToken, ByVal CustNum As String) As <System.Xml.Serialization.SoapElementAttribute("getCustomerHistoryReturn")> TransactionSearchResult
            ' Uses the same CustNum key as getCustomer but returns a TransactionSearchResult
            ' holding the customer's transactions instead of the customer record.
            Dim results() As Object = Me.Invoke("getCustomerHistory", New Object() {Token, CustNum})
            ' results(0) is the search result container; callers look inside it for the
            ' transactions themselves.
            Return CType(results(0),TransactionSearchResult)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCustomerHistoryAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String)
            ' Forwards with userState Nothing.
            Me.getCustomerHistoryAsync(Token, CustNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCustomerHistoryAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal userState As Object)
            ' Sets the customer-history callback once per client instance.
            If (Me.getCustomerHistoryOperationCompleted Is Nothing) Then
                Me.getCustomerHistoryOperationCompleted = AddressOf Me.OngetCustomerHistoryOperationCompleted
            End If
            ' Customer history is fetched asynchronously with the same two-part request as the
            ' blocking call.
            Me.InvokeAsync("getCustomerHistory", New Object() {Token, CustNum}, Me.getCustomerHistoryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for getCustomerHistoryAsync.
        ''' </summary>
        Private Sub OngetCustomerHistoryOperationCompleted(ByVal arg As Object)
            ' Nothing is reported if getCustomerHistoryCompleted has no subscriber.
            If (Not (Me.getCustomerHistoryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Packs the history outcome into its own args type for the typed event.
                RaiseEvent getCustomerHistoryCompleted(Me, New getCustomerHistoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getCustomerPaymentMethod(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal MethodID As String) As <System.Xml.Serialization.SoapElementAttribute("getCustomerPaymentMethodReturn")> PaymentMethod
            ' Takes two keys, customer then method. Example: CustNum "1234" and MethodID "7" send
            ' {Token, "1234", "7"} as three RPC parts in that order, and results(0) becomes one
            ' PaymentMethod. Swapping the two strings would still send a valid request with the
            ' keys reversed.
            Dim results() As Object = Me.Invoke("getCustomerPaymentMethod", New Object() {Token, CustNum, MethodID})
            ' A single PaymentMethod, unlike getCustomerPaymentMethods, which returns every stored
            ' method as an array.
            Return CType(results(0),PaymentMethod)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCustomerPaymentMethodAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal MethodID As String)
            ' The four-argument overload is called with userState Nothing, keeping CustNum before
            ' MethodID.
            Me.getCustomerPaymentMethodAsync(Token, CustNum, MethodID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCustomerPaymentMethodAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal MethodID As String, ByVal userState As Object)
            ' The payment-method callback is created on first use and kept.
            If (Me.getCustomerPaymentMethodOperationCompleted Is Nothing) Then
                Me.getCustomerPaymentMethodOperationCompleted = AddressOf Me.OngetCustomerPaymentMethodOperationCompleted
            End If
            ' The argument array must keep the three-part order Token, CustNum, MethodID used by
            ' the blocking call.
            Me.InvokeAsync("getCustomerPaymentMethod", New Object() {Token, CustNum, MethodID}, Me.getCustomerPaymentMethodOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the single payment-method lookup outcome.
        ''' </summary>
        Private Sub OngetCustomerPaymentMethodOperationCompleted(ByVal arg As Object)
            ' A missing handler means the result and any error are dropped.
            If (Not (Me.getCustomerPaymentMethodCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the raw outcome through to getCustomerPaymentMethodCompletedEventArgs.
                RaiseEvent getCustomerPaymentMethodCompleted(Me, New getCustomerPaymentMethodCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getCustomerPaymentMethods(ByVal Token As ueSecurityToken, ByVal CustNum As String) As <System.Xml.Serialization.SoapElementAttribute("getCustomerPaymentMethodsReturn")> PaymentMethod()
            ' Returns all of a customer's stored payment methods from one CustNum in a single
            ' array.
            Dim results() As Object = Me.Invoke("getCustomerPaymentMethods", New Object() {Token, CustNum})
            ' A nil array reaches the caller as Nothing, so test for it before indexing or
            ' looping.
            Return CType(results(0),PaymentMethod())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCustomerPaymentMethodsAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String)
            ' Shorthand overload with no user state.
            Me.getCustomerPaymentMethodsAsync(Token, CustNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCustomerPaymentMethodsAsync(ByVal Token As ueSecurityToken, ByVal CustNum As String, ByVal userState As Object)
            ' Delegate for the plural payment-methods call, kept separate from the singular one so
            ' their events do not cross.
            If (Me.getCustomerPaymentMethodsOperationCompleted Is Nothing) Then
                Me.getCustomerPaymentMethodsOperationCompleted = AddressOf Me.OngetCustomerPaymentMethodsOperationCompleted
            End If
            ' Background form of getCustomerPaymentMethods.
            Me.InvokeAsync("getCustomerPaymentMethods", New Object() {Token, CustNum}, Me.getCustomerPaymentMethodsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getCustomerPaymentMethodsCompleted once the array request ends.
        ''' </summary>
        Private Sub OngetCustomerPaymentMethodsOperationCompleted(ByVal arg As Object)
            ' Skips the event when nothing listens.
            If (Not (Me.getCustomerPaymentMethodsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The array stays wrapped in Results until the args class reads it.
                RaiseEvent getCustomerPaymentMethodsCompleted(Me, New getCustomerPaymentMethodsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getCustomerReport(ByVal Token As ueSecurityToken, ByVal Report As String, ByVal Options() As FieldValue, ByVal Format As String) As <System.Xml.Serialization.SoapElementAttribute("getCustomerReportReturn")> String
            ' Sends four parts: token, report name, an Options array of FieldValue pairs and an
            ' output Format. Example: two FieldValue entries in Options go out as one two-element
            ' array part, and Format travels as a plain string.
            Dim results() As Object = Me.Invoke("getCustomerReport", New Object() {Token, Report, Options, Format})
            ' The report returns as one String in the requested Format. A nil return gives Nothing
            ' here, not an empty string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCustomerReportAsync(ByVal Token As ueSecurityToken, ByVal Report As String, ByVal Options() As FieldValue, ByVal Format As String)
            ' Forwards the report name, options and format unchanged, adding userState Nothing.
            Me.getCustomerReportAsync(Token, Report, Options, Format, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCustomerReportAsync(ByVal Token As ueSecurityToken, ByVal Report As String, ByVal Options() As FieldValue, ByVal Format As String, ByVal userState As Object)
            ' Lazily creates the report completion delegate.
            If (Me.getCustomerReportOperationCompleted Is Nothing) Then
                Me.getCustomerReportOperationCompleted = AddressOf Me.OngetCustomerReportOperationCompleted
            End If
            ' The Options array is serialized when the request is built, so it should not be
            ' changed by another thread while the call is being started.
            Me.InvokeAsync("getCustomerReport", New Object() {Token, Report, Options, Format}, Me.getCustomerReportOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for getCustomerReportAsync.
        ''' </summary>
        Private Sub OngetCustomerReportOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the report text is discarded.
            If (Not (Me.getCustomerReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the report string through
                ' getCustomerReportCompletedEventArgs.
                RaiseEvent getCustomerReportCompleted(Me, New getCustomerReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getCustomFields(ByVal Token As ueSecurityToken) As <System.Xml.Serialization.SoapElementAttribute("getCustomFieldsReturn")> FieldValue()
            ' Takes only the token, so the request has a single part. The response is an array of
            ' FieldValue entries.
            Dim results() As Object = Me.Invoke("getCustomFields", New Object() {Token})
            ' A nil array comes back as Nothing.
            Return CType(results(0),FieldValue())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getCustomFieldsAsync(ByVal Token As ueSecurityToken)
            ' Passes userState Nothing to the two-argument overload.
            Me.getCustomFieldsAsync(Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getCustomFieldsAsync(ByVal Token As ueSecurityToken, ByVal userState As Object)
            ' The custom-fields delegate is set once and reused.
            If (Me.getCustomFieldsOperationCompleted Is Nothing) Then
                Me.getCustomFieldsOperationCompleted = AddressOf Me.OngetCustomFieldsOperationCompleted
            End If
            ' Sends the one-part request in the background.
            Me.InvokeAsync("getCustomFields", New Object() {Token}, Me.getCustomFieldsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the custom-fields outcome.
        ''' </summary>
        Private Sub OngetCustomFieldsOperationCompleted(ByVal arg As Object)
            ' No handler means no notification.
            If (Not (Me.getCustomFieldsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Repackages the field array outcome for getCustomFieldsCompleted.
                RaiseEvent getCustomFieldsCompleted(Me, New getCustomFieldsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getProduct(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String) As <System.Xml.Serialization.SoapElementAttribute("getProductReturn")> Product
            ' Loads one product by ProductRefNum and returns it as a Product.
            Dim results() As Object = Me.Invoke("getProduct", New Object() {Token, ProductRefNum})
            ' Casts the getProductReturn part to Product.
            Return CType(results(0),Product)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getProductAsync(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String)
            ' Overload without user state.
            Me.getProductAsync(Token, ProductRefNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getProductAsync(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String, ByVal userState As Object)
            ' The product callback is created on the first async product lookup.
            If (Me.getProductOperationCompleted Is Nothing) Then
                Me.getProductOperationCompleted = AddressOf Me.OngetProductOperationCompleted
            End If
            ' Non-blocking product lookup using the same two-part request.
            Me.InvokeAsync("getProduct", New Object() {Token, ProductRefNum}, Me.getProductOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called by the base class when the product request ends.
        ''' </summary>
        Private Sub OngetProductOperationCompleted(ByVal arg As Object)
            ' The product result is dropped if getProductCompleted has no handler.
            If (Not (Me.getProductCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled pass through for the handler to check before it reads the
                ' product.
                RaiseEvent getProductCompleted(Me, New getProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getProductCategory(ByVal Token As ueSecurityToken, ByVal ProductCategoryRefNum As String) As <System.Xml.Serialization.SoapElementAttribute("getProductCategoryReturn")> ProductCategory
            ' Fetches one category by its own reference, ProductCategoryRefNum, which is separate
            ' from product references.
            Dim results() As Object = Me.Invoke("getProductCategory", New Object() {Token, ProductCategoryRefNum})
            ' One ProductCategory; getProductCategories returns the full list.
            Return CType(results(0),ProductCategory)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getProductCategoryAsync(ByVal Token As ueSecurityToken, ByVal ProductCategoryRefNum As String)
            ' Convenience overload with userState Nothing.
            Me.getProductCategoryAsync(Token, ProductCategoryRefNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getProductCategoryAsync(ByVal Token As ueSecurityToken, ByVal ProductCategoryRefNum As String, ByVal userState As Object)
            ' Keeps the single-category callback apart from the plural one.
            If (Me.getProductCategoryOperationCompleted Is Nothing) Then
                Me.getProductCategoryOperationCompleted = AddressOf Me.OngetProductCategoryOperationCompleted
            End If
            ' Starts the category lookup without blocking.
            Me.InvokeAsync("getProductCategory", New Object() {Token, ProductCategoryRefNum}, Me.getProductCategoryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for getProductCategoryAsync.
        ''' </summary>
        Private Sub OngetProductCategoryOperationCompleted(ByVal arg As Object)
            ' Skipped when nothing is subscribed.
            If (Not (Me.getProductCategoryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the category outcome in its own args type.
                RaiseEvent getProductCategoryCompleted(Me, New getProductCategoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getProductCategories(ByVal Token As ueSecurityToken) As <System.Xml.Serialization.SoapElementAttribute("getProductCategoriesReturn")> ProductCategory()
            ' Token-only request that returns all categories as an array.
            Dim results() As Object = Me.Invoke("getProductCategories", New Object() {Token})
            ' Check for Nothing as well as zero length before iterating.
            Return CType(results(0),ProductCategory())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getProductCategoriesAsync(ByVal Token As ueSecurityToken)
            ' Forwards with userState Nothing.
            Me.getProductCategoriesAsync(Token, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getProductCategoriesAsync(ByVal Token As ueSecurityToken, ByVal userState As Object)
            ' Lazily sets the category-list callback.
            If (Me.getProductCategoriesOperationCompleted Is Nothing) Then
                Me.getProductCategoriesOperationCompleted = AddressOf Me.OngetProductCategoriesOperationCompleted
            End If
            ' Background form of getProductCategories.
            Me.InvokeAsync("getProductCategories", New Object() {Token}, Me.getProductCategoriesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getProductCategoriesCompleted when the list request ends.
        ''' </summary>
        Private Sub OngetProductCategoriesOperationCompleted(ByVal arg As Object)
            ' No subscriber means the list is discarded.
            If (Not (Me.getProductCategoriesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The category array reaches handlers through
                ' getProductCategoriesCompletedEventArgs.
                RaiseEvent getProductCategoriesCompleted(Me, New getProductCategoriesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getProductInventory(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String) As <System.Xml.Serialization.SoapElementAttribute("getProductInventoryReturn")> ProductInventory()
            ' Keyed by ProductRefNum like getProduct, but returns an array of ProductInventory
            ' entries for that product.
            Dim results() As Object = Me.Invoke("getProductInventory", New Object() {Token, ProductRefNum})
            ' A nil array arrives as Nothing, not as an empty array.
            Return CType(results(0),ProductInventory())
        End Function
        
        '''<remarks/>
        Public Overloads Sub getProductInventoryAsync(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String)
            ' Shorthand overload with no user state.
            Me.getProductInventoryAsync(Token, ProductRefNum, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getProductInventoryAsync(ByVal Token As ueSecurityToken, ByVal ProductRefNum As String, ByVal userState As Object)
            ' Inventory callback created once per client.
            If (Me.getProductInventoryOperationCompleted Is Nothing) Then
                Me.getProductInventoryOperationCompleted = AddressOf Me.OngetProductInventoryOperationCompleted
            End If
            ' Sends the same Token and ProductRefNum pair as the blocking call, in the background.
            Me.InvokeAsync("getProductInventory", New Object() {Token, ProductRefNum}, Me.getProductInventoryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the inventory lookup outcome.
        ''' </summary>
        Private Sub OngetProductInventoryOperationCompleted(ByVal arg As Object)
            ' Skipped when getProductInventoryCompleted has no handler.
            If (Not (Me.getProductInventoryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the inventory outcome and the caller's userState through unchanged.
                RaiseEvent getProductInventoryCompleted(Me, New getProductInventoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getProductInventoryLocation(ByVal Token As ueSecurityToken, ByVal InventoryLocation As String) As <System.Xml.Serialization.SoapElementAttribute("getProductInventoryLocationReturn")> ProductInventoryLocation
            ' Takes a location key, sent as the InventoryLocation part, and returns a single
            ' ProductInventoryLocation. It blocks and throws on a fault, like the other blocking
            ' calls.
            Dim results() As Object = Me.Invoke("getProductInventoryLocation", New Object() {Token, InventoryLocation})
            ' Only results(0), the getProductInventoryLocationReturn part, is read.
            Return CType(results(0),ProductInventoryLocation)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getProductInventoryLocationAsync(ByVal Token As ueSecurityToken, ByVal InventoryLocation As String)
            ' Forwards with userState Nothing, so the completed event cannot identify which
            ' location call it answers.
            Me.getProductInventoryLocationAsync(Token, InventoryLocation, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getProductInventoryLocationAsync(ByVal Token As ueSecurityToken, ByVal InventoryLocation As String, ByVal userState As Object)
            ' Creates the inventory-location completion delegate on the first call and keeps it
            ' for later ones.
            If (Me.getProductInventoryLocationOperationCompleted Is Nothing) Then
                Me.getProductInventoryLocationOperationCompleted = AddressOf Me.OngetProductInventoryLocationOperationCompleted
            End If
            ' Starts the location lookup in the background. Its outcome is delivered through the
            ' stored delegate, and userState lets a handler match it to this request.
            Me.InvokeAsync("getProductInventoryLocation", New Object() {Token, InventoryLocation}, Me.getProductInventoryLocationOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
