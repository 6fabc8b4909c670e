' Exposes remote payment-gateway SOAP operations as methods of a web-service client proxy, each
' operation in three forms: a blocking call, a pair of asynchronous starters, and a private
' completion handler that turns the raw result into a typed event. The blocking call passes the
' operation name and an argument array to the base class Invoke, which serializes an RPC request,
' waits for the response and hands back an object array whose first slot is the return value. The
' asynchronous starters create a callback delegate on first use, store it in a per-operation field
' and pass it to InvokeAsync. When the response arrives, the base class calls that delegate, which
' raises the matching Completed event only if a handler is attached. Callers therefore subscribe
' to the event before starting an asynchronous call and read the result, error or cancellation
' flag from the event arguments.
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
        ''' Completion callback for the singular getProductInventoryLocation operation. The base
        ''' class calls it once per finished asynchronous call and passes the
        ''' InvokeCompletedEventArgs it built as a plain Object, because InvokeAsync takes a
        ''' SendOrPostCallback, whose only parameter is Object.
        ''' </summary>
        Private Sub OngetProductInventoryLocationOperationCompleted(ByVal arg As Object)
            ' getProductInventoryLocationCompletedEvent is the hidden backing field Visual Basic
            ' generates for the event. It is Nothing while no handler is attached, so with no
            ' subscriber the result is silently dropped and no typed event-args object is built.
            If (Not (Me.getProductInventoryLocationCompletedEvent) Is Nothing) Then
                ' The cast cannot be skipped because the delegate only offers Object, and the
                ' typed event-args constructor needs the Results array, Error, Cancelled flag and
                ' UserState that InvokeCompletedEventArgs carries.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Sender is Me, so one handler shared by several proxy instances can tell them
                ' apart. UserState is the same object the caller gave to the Async starter, which
                ' is how concurrent calls are matched to their results.
                RaiseEvent getProductInventoryLocationCompleted(Me, New getProductInventoryLocationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' RPC-style binding. Like every attribute in this class, it sends the same SOAPAction
        ''' value and uses urn:usaepay for both request and response, so the server tells operations
        ''' apart by the request element name. That name comes from the string passed to Invoke. The
        ''' SoapElement attribute on the return names the response element
        ''' getProductInventoryLocationsReturn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getProductInventoryLocations(ByVal Token As ueSecurityToken) As <System.Xml.Serialization.SoapElementAttribute("getProductInventoryLocationsReturn")> ProductInventoryLocation()
            ' Invoke blocks the calling thread until the response arrives or the request times
            ' out. A SOAP fault from the server surfaces here as a thrown SoapException, not as a
            ' return value. The name string must stay equal to this method's own name, because the
            ' base class looks up the call's serialization metadata by that name; renaming the
            ' function alone breaks the call.
            Dim results() As Object = Me.Invoke("getProductInventoryLocations", New Object() {Token})
            ' results(0) holds the deserialized return element; with no ByRef parameters there are
            ' no further slots. CType on an array reference only checks the type, so a mismatch
            ' raises InvalidCastException instead of converting anything.
            Return CType(results(0),ProductInventoryLocation())
        End Function
        
        ''' <summary>
        ''' Passing Nothing as user state means the Completed event reports UserState as Nothing.
        ''' Callers who start several of these at once cannot tell the results apart and should use
        ''' the overload that takes userState.
        ''' </summary>
        Public Overloads Sub getProductInventoryLocationsAsync(ByVal Token As ueSecurityToken)
            Me.getProductInventoryLocationsAsync(Token, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request and returns at once. The outcome arrives only through
        ''' getProductInventoryLocationsCompleted, so subscribe before calling or the result is
        ''' lost.
        ''' </summary>
        Public Overloads Sub getProductInventoryLocationsAsync(ByVal Token As ueSecurityToken, ByVal userState As Object)
            ' The delegate is created on first use and reused for every later call, so all pending
            ' requests for this operation share one delegate instance. The user state, not the
            ' delegate, distinguishes them.
            If (Me.getProductInventoryLocationsOperationCompleted Is Nothing) Then
                Me.getProductInventoryLocationsOperationCompleted = AddressOf Me.OngetProductInventoryLocationsOperationCompleted
            End If
            ' InvokeAsync records the current synchronization context, so under Windows Forms or
            ' WPF the callback, and therefore the event, runs on the thread that started the call.
            ' A pending request can be aborted with CancelAsync(userState), and the event args
            ' then report Cancelled.
            Me.InvokeAsync("getProductInventoryLocations", New Object() {Token}, Me.getProductInventoryLocationsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Plural counterpart of the handler above with the same shape. It raises
        ''' getProductInventoryLocationsCompleted, so pairing a starter with the wrong handler would
        ''' deliver results to the wrong event and the wrong args type.
        ''' </summary>
        Private Sub OngetProductInventoryLocationsOperationCompleted(ByVal arg As Object)
            If (Not (Me.getProductInventoryLocationsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is set when the call failed, including a server fault, which in the
                ' blocking form would have been thrown. Handlers should check Error and Cancelled
                ' before reading the result.
                RaiseEvent getProductInventoryLocationsCompleted(Me, New getProductInventoryLocationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches a single receipt by reference number. ReceiptRefNum goes out as a string exactly
        ''' as given, with no trimming or validation on the client side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getReceipt(ByVal Token As ueSecurityToken, ByVal ReceiptRefNum As String) As <System.Xml.Serialization.SoapElementAttribute("getReceiptReturn")> Receipt
            ' Arguments sit in the array in the same order as the method's parameters, and the
            ' base class maps them to element names by position. Reordering the array without
            ' reordering the parameters would send values under the wrong names.
            Dim results() As Object = Me.Invoke("getReceipt", New Object() {Token, ReceiptRefNum})
            ' If the response carries a nil element, CType(Nothing, Receipt) yields Nothing rather
            ' than throwing, so callers must test for Nothing before using the receipt.
            Return CType(results(0),Receipt)
        End Function
        
        Public Overloads Sub getReceiptAsync(ByVal Token As ueSecurityToken, ByVal ReceiptRefNum As String)
            Me.getReceiptAsync(Token, ReceiptRefNum, Nothing)
        End Sub
        
        ''' <summary>
        ''' ReceiptRefNum is captured in the argument array when the request starts. Reassigning the
        ''' caller's variable afterwards does not change what is sent, because strings are
        ''' immutable.
        ''' </summary>
        Public Overloads Sub getReceiptAsync(ByVal Token As ueSecurityToken, ByVal ReceiptRefNum As String, ByVal userState As Object)
            If (Me.getReceiptOperationCompleted Is Nothing) Then
                Me.getReceiptOperationCompleted = AddressOf Me.OngetReceiptOperationCompleted
            End If
            Me.InvokeAsync("getReceipt", New Object() {Token, ReceiptRefNum}, Me.getReceiptOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs in the context captured when getReceiptAsync was called. An exception thrown by a
        ''' subscriber surfaces from here in that context, not at the getReceiptAsync call, which
        ''' has already returned.
        ''' </summary>
        Private Sub OngetReceiptOperationCompleted(ByVal arg As Object)
            If (Not (Me.getReceiptCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getReceiptCompleted(Me, New getReceiptCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same kind of lookup as getReceipt but keyed by Name. Both return a Receipt, so the same
        ''' consuming code can handle either result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getReceiptByName(ByVal Token As ueSecurityToken, ByVal Name As String) As <System.Xml.Serialization.SoapElementAttribute("getReceiptByNameReturn")> Receipt
            ' Name fills the second slot just as ReceiptRefNum does for getReceipt. Only the
            ' operation name string differs, and that string is what routes the request on the
            ' server.
            Dim results() As Object = Me.Invoke("getReceiptByName", New Object() {Token, Name})
            Return CType(results(0),Receipt)
        End Function
        
        Public Overloads Sub getReceiptByNameAsync(ByVal Token As ueSecurityToken, ByVal Name As String)
            Me.getReceiptByNameAsync(Token, Name, Nothing)
        End Sub
        
        Public Overloads Sub getReceiptByNameAsync(ByVal Token As ueSecurityToken, ByVal Name As String, ByVal userState As Object)
            If (Me.getReceiptByNameOperationCompleted Is Nothing) Then
                Me.getReceiptByNameOperationCompleted = AddressOf Me.OngetReceiptByNameOperationCompleted
            End If
            ' Uses its own delegate field and handler, so its results never appear on
            ' getReceiptCompleted even though the argument shapes match.
            Me.InvokeAsync("getReceiptByName", New Object() {Token, Name}, Me.getReceiptByNameOperationCompleted, userState)
        End Sub
        
        Private Sub OngetReceiptByNameOperationCompleted(ByVal arg As Object)
            If (Not (Me.getReceiptByNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getReceiptByNameCompleted(Me, New getReceiptByNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns every Receipt matching the Target string. Target is forwarded verbatim, and the
        ''' set it selects is decided by the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getReceipts(ByVal Token As ueSecurityToken, ByVal Target As String) As <System.Xml.Serialization.SoapElementAttribute("getReceiptsReturn")> Receipt()
            Dim results() As Object = Me.Invoke("getReceipts", New Object() {Token, Target})
            ' The cast is to Receipt() rather than Receipt because the return element is an
            ' encoded array. Changing the declared return type to a single Receipt would make this
            ' cast fail at run time.
            Return CType(results(0),Receipt())
        End Function
        
        Public Overloads Sub getReceiptsAsync(ByVal Token As ueSecurityToken, ByVal Target As String)
            Me.getReceiptsAsync(Token, Target, Nothing)
        End Sub
        
        ''' <summary>
        ''' Several getReceipts requests may be in flight at once with distinct userState objects.
        ''' When a handler is attached, each raises getReceiptsCompleted once, in whatever order the
        ''' responses arrive.
        ''' </summary>
        Public Overloads Sub getReceiptsAsync(ByVal Token As ueSecurityToken, ByVal Target As String, ByVal userState As Object)
            If (Me.getReceiptsOperationCompleted Is Nothing) Then
                Me.getReceiptsOperationCompleted = AddressOf Me.OngetReceiptsOperationCompleted
            End If
            Me.InvokeAsync("getReceipts", New Object() {Token, Target}, Me.getReceiptsOperationCompleted, userState)
        End Sub
        
        Private Sub OngetReceiptsOperationCompleted(ByVal arg As Object)
            If (Not (Me.getReceiptsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getReceiptsCompleted(Me, New getReceiptsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Report and Format are forwarded unchanged. The whole report comes back as one String, so
        ''' its size is bounded only by memory and the proxy's timeout.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getReport(ByVal Token As ueSecurityToken, ByVal Report As String, ByVal Options() As FieldValue, ByVal Format As String) As <System.Xml.Serialization.SoapElementAttribute("getReportReturn")> String
            Dim results() As Object = Me.Invoke("getReport", New Object() {Token, Report, Options, Format})
            ' Nothing stays Nothing when cast to String, so an absent report reaches the caller as
            ' Nothing rather than an empty string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getReportAsync(ByVal Token As ueSecurityToken, ByVal Report As String, ByVal Options() As FieldValue, ByVal Format As String)
            Me.getReportAsync(Token, Report, Options, Format, Nothing)
        End Sub
        
        Public Overloads Sub getReportAsync(ByVal Token As ueSecurityToken, ByVal Report As String, ByVal Options() As FieldValue, ByVal Format As String, ByVal userState As Object)
            If (Me.getReportOperationCompleted Is Nothing) Then
                Me.getReportOperationCompleted = AddressOf Me.OngetReportOperationCompleted
            End If
            ' The Options array is held by reference, not copied, and serialization can happen
            ' after this call returns. Leave its elements untouched until getReportCompleted
            ' fires, or the request may carry the altered values.
            Me.InvokeAsync("getReport", New Object() {Token, Report, Options, Format}, Me.getReportOperationCompleted, userState)
        End Sub
        
        Private Sub OngetReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.getReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getReportCompleted(Me, New getReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A token-only operation, so the argument array holds one element. Adding a parameter
        ''' means adding it to this array and to the one in getSessionAsync; otherwise the blocking
        ''' and asynchronous paths send different requests.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getSession(ByVal Token As ueSecurityToken) As <System.Xml.Serialization.SoapElementAttribute("getSessionReturn")> TransactionSession
            Dim results() As Object = Me.Invoke("getSession", New Object() {Token})
            Return CType(results(0),TransactionSession)
        End Function
        
        Public Overloads Sub getSessionAsync(ByVal Token As ueSecurityToken)
            Me.getSessionAsync(Token, Nothing)
        End Sub
        
        Public Overloads Sub getSessionAsync(ByVal Token As ueSecurityToken, ByVal userState As Object)
            If (Me.getSessionOperationCompleted Is Nothing) Then
                Me.getSessionOperationCompleted = AddressOf Me.OngetSessionOperationCompleted
            End If
            Me.InvokeAsync("getSession", New Object() {Token}, Me.getSessionOperationCompleted, userState)
        End Sub
        
        Private Sub OngetSessionOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSessionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSessionCompleted(Me, New getSessionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Nothing is cached on the proxy, so each call makes a fresh round trip and returns a
        ''' newly deserialized CurrencyObject array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getSupportedCurrencies(ByVal Token As ueSecurityToken) As <System.Xml.Serialization.SoapElementAttribute("getSupportedCurrenciesReturn")> CurrencyObject()
            Dim results() As Object = Me.Invoke("getSupportedCurrencies", New Object() {Token})
            Return CType(results(0),CurrencyObject())
        End Function
        
        Public Overloads Sub getSupportedCurrenciesAsync(ByVal Token As ueSecurityToken)
            Me.getSupportedCurrenciesAsync(Token, Nothing)
        End Sub
        
        Public Overloads Sub getSupportedCurrenciesAsync(ByVal Token As ueSecurityToken, ByVal userState As Object)
            If (Me.getSupportedCurrenciesOperationCompleted Is Nothing) Then
                Me.getSupportedCurrenciesOperationCompleted = AddressOf Me.OngetSupportedCurrenciesOperationCompleted
            End If
            Me.InvokeAsync("getSupportedCurrencies", New Object() {Token}, Me.getSupportedCurrenciesOperationCompleted, userState)
        End Sub
        
        Private Sub OngetSupportedCurrenciesOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSupportedCurrenciesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSupportedCurrenciesCompleted(Me, New getSupportedCurrenciesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' FromPosition is declared as String but serialized as xsd:integer because of its DataType
        ''' attribute. The String type lets a position such as 12345678901234567890, which exceeds
        ''' Long.MaxValue of 9223372036854775807, travel intact. getSyncLogCurrentPosition returns
        ''' its value in the same String-as-integer form, so that value can be passed here
        ''' unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getSyncLog(ByVal Token As ueSecurityToken, ByVal ObjectName As String, <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")> ByVal FromPosition As String) As <System.Xml.Serialization.SoapElementAttribute("getSyncLogReturn")> SyncLog()
            ' Argument order Token, ObjectName, FromPosition matches the parameters, so
            ' FromPosition is the one the DataType attribute applies to.
            Dim results() As Object = Me.Invoke("getSyncLog", New Object() {Token, ObjectName, FromPosition})
            Return CType(results(0),SyncLog())
        End Function
        
        ''' <summary>
        ''' The async parameters carry no DataType attribute and need none. InvokeAsync serializes
        ''' with the metadata of getSyncLog, found through the name string, so both paths send the
        ''' same xsd:integer element.
        ''' </summary>
        Public Overloads Sub getSyncLogAsync(ByVal Token As ueSecurityToken, ByVal ObjectName As String, ByVal FromPosition As String)
            Me.getSyncLogAsync(Token, ObjectName, FromPosition, Nothing)
        End Sub
        
        Public Overloads Sub getSyncLogAsync(ByVal Token As ueSecurityToken, ByVal ObjectName As String, ByVal FromPosition As String, ByVal userState As Object)
            If (Me.getSyncLogOperationCompleted Is Nothing) Then
                Me.getSyncLogOperationCompleted = AddressOf Me.OngetSyncLogOperationCompleted
            End If
            Me.InvokeAsync("getSyncLog", New Object() {Token, ObjectName, FromPosition}, Me.getSyncLogOperationCompleted, userState)
        End Sub
        
        Private Sub OngetSyncLogOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSyncLogCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSyncLogCompleted(Me, New getSyncLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return attribute both renames the response element and marks it xsd:integer. The
        ''' value stays a String, so no numeric parsing or overflow happens on the client.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getSyncLogCurrentPosition(ByVal Token As ueSecurityToken, ByVal ObjectName As String) As <System.Xml.Serialization.SoapElementAttribute("getSyncLogCurrentPositionReturn", DataType:="integer")> String
            Dim results() As Object = Me.Invoke("getSyncLogCurrentPosition", New Object() {Token, ObjectName})
            ' xsd:integer has no upper bound. Parse with Decimal or System.Numerics.BigInteger
            ' rather than Long if arithmetic is needed, and expect Nothing when the element is
            ' nil.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getSyncLogCurrentPositionAsync(ByVal Token As ueSecurityToken, ByVal ObjectName As String)
            Me.getSyncLogCurrentPositionAsync(Token, ObjectName, Nothing)
        End Sub
        
        Public Overloads Sub getSyncLogCurrentPositionAsync(ByVal Token As ueSecurityToken, ByVal ObjectName As String, ByVal userState As Object)
            If (Me.getSyncLogCurrentPositionOperationCompleted Is Nothing) Then
                Me.getSyncLogCurrentPositionOperationCompleted = AddressOf Me.OngetSyncLogCurrentPositionOperationCompleted
            End If
            Me.InvokeAsync("getSyncLogCurrentPosition", New Object() {Token, ObjectName}, Me.getSyncLogCurrentPositionOperationCompleted, userState)
        End Sub
        
        Private Sub OngetSyncLogCurrentPositionOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSyncLogCurrentPositionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSyncLogCurrentPositionCompleted(Me, New getSyncLogCurrentPositionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A rejected token or unreachable endpoint raises an exception from Invoke here, as with
        ''' any other operation. The async form instead reports it through the Error property of the
        ''' event args.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getSystemInfo(ByVal Token As ueSecurityToken) As <System.Xml.Serialization.SoapElementAttribute("getSystemInfoReturn")> SystemInfo
            Dim results() As Object = Me.Invoke("getSystemInfo", New Object() {Token})
            Return CType(results(0),SystemInfo)
        End Function
        
        Public Overloads Sub getSystemInfoAsync(ByVal Token As ueSecurityToken)
            Me.getSystemInfoAsync(Token, Nothing)
        End Sub
        
        Public Overloads Sub getSystemInfoAsync(ByVal Token As ueSecurityToken, ByVal userState As Object)
            If (Me.getSystemInfoOperationCompleted Is Nothing) Then
                Me.getSystemInfoOperationCompleted = AddressOf Me.OngetSystemInfoOperationCompleted
            End If
            Me.InvokeAsync("getSystemInfo", New Object() {Token}, Me.getSystemInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OngetSystemInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSystemInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSystemInfoCompleted(Me, New getSystemInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' getTransaction, getTransactionCustom, getTransactionProfile and getTransactionStatus all
        ''' take the same Token and RefNum pair and differ in the type they return.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getTransaction(ByVal Token As ueSecurityToken, ByVal RefNum As String) As <System.Xml.Serialization.SoapElementAttribute("getTransactionReturn")> TransactionObject
            Dim results() As Object = Me.Invoke("getTransaction", New Object() {Token, RefNum})
            Return CType(results(0),TransactionObject)
        End Function
        
        Public Overloads Sub getTransactionAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String)
            Me.getTransactionAsync(Token, RefNum, Nothing)
        End Sub
        
        Public Overloads Sub getTransactionAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal userState As Object)
            If (Me.getTransactionOperationCompleted Is Nothing) Then
                Me.getTransactionOperationCompleted = AddressOf Me.OngetTransactionOperationCompleted
            End If
            Me.InvokeAsync("getTransaction", New Object() {Token, RefNum}, Me.getTransactionOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTransactionOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTransactionCompleted(Me, New getTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fields lists the names to request, and the reply is a FieldValue array. Nothing here
        ''' pairs the reply with Fields, so this code does not ensure the returned array matches
        ''' Fields in length or order; look entries up rather than indexing in parallel.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getTransactionCustom(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Fields() As String) As <System.Xml.Serialization.SoapElementAttribute("getTransactionCustomReturn")> FieldValue()
            Dim results() As Object = Me.Invoke("getTransactionCustom", New Object() {Token, RefNum, Fields})
            Return CType(results(0),FieldValue())
        End Function
        
        Public Overloads Sub getTransactionCustomAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Fields() As String)
            Me.getTransactionCustomAsync(Token, RefNum, Fields, Nothing)
        End Sub
        
        Public Overloads Sub getTransactionCustomAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal Fields() As String, ByVal userState As Object)
            If (Me.getTransactionCustomOperationCompleted Is Nothing) Then
                Me.getTransactionCustomOperationCompleted = AddressOf Me.OngetTransactionCustomOperationCompleted
            End If
            ' Fields is held by reference like Options in getReportAsync, so keep the array
            ' unchanged until getTransactionCustomCompleted fires.
            Me.InvokeAsync("getTransactionCustom", New Object() {Token, RefNum, Fields}, Me.getTransactionCustomOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTransactionCustomOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTransactionCustomCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTransactionCustomCompleted(Me, New getTransactionCustomCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a single TransactionProfile for RefNum; a nil reply becomes Nothing after the
        ''' cast.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getTransactionProfile(ByVal Token As ueSecurityToken, ByVal RefNum As String) As <System.Xml.Serialization.SoapElementAttribute("getTransactionProfileReturn")> TransactionProfile
            Dim results() As Object = Me.Invoke("getTransactionProfile", New Object() {Token, RefNum})
            Return CType(results(0),TransactionProfile)
        End Function
        
        Public Overloads Sub getTransactionProfileAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String)
            Me.getTransactionProfileAsync(Token, RefNum, Nothing)
        End Sub
        
        Public Overloads Sub getTransactionProfileAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal userState As Object)
            If (Me.getTransactionProfileOperationCompleted Is Nothing) Then
                Me.getTransactionProfileOperationCompleted = AddressOf Me.OngetTransactionProfileOperationCompleted
            End If
            Me.InvokeAsync("getTransactionProfile", New Object() {Token, RefNum}, Me.getTransactionProfileOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTransactionProfileOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTransactionProfileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTransactionProfileCompleted(Me, New getTransactionProfileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' StartDate and EndDate are plain strings, so no date formatting or culture conversion
        ''' happens here. The caller must format them as the server expects before calling.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getTransactionReport(ByVal Token As ueSecurityToken, ByVal StartDate As String, ByVal EndDate As String, ByVal Report As String, ByVal Format As String) As <System.Xml.Serialization.SoapElementAttribute("getTransactionReportReturn")> String
            ' Five arguments in parameter order. Swapping StartDate and EndDate in this array
            ' would send each value under the other's element name.
            Dim results() As Object = Me.Invoke("getTransactionReport", New Object() {Token, StartDate, EndDate, Report, Format})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getTransactionReportAsync(ByVal Token As ueSecurityToken, ByVal StartDate As String, ByVal EndDate As String, ByVal Report As String, ByVal Format As String)
            Me.getTransactionReportAsync(Token, StartDate, EndDate, Report, Format, Nothing)
        End Sub
        
        Public Overloads Sub getTransactionReportAsync(ByVal Token As ueSecurityToken, ByVal StartDate As String, ByVal EndDate As String, ByVal Report As String, ByVal Format As String, ByVal userState As Object)
            If (Me.getTransactionReportOperationCompleted Is Nothing) Then
                Me.getTransactionReportOperationCompleted = AddressOf Me.OngetTransactionReportOperationCompleted
            End If
            Me.InvokeAsync("getTransactionReport", New Object() {Token, StartDate, EndDate, Report, Format}, Me.getTransactionReportOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTransactionReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTransactionReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTransactionReportCompleted(Me, New getTransactionReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a TransactionResponse for RefNum, typed the same as the reply of other
        ''' transaction operations, so shared result-handling code can accept it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function getTransactionStatus(ByVal Token As ueSecurityToken, ByVal RefNum As String) As <System.Xml.Serialization.SoapElementAttribute("getTransactionStatusReturn")> TransactionResponse
            Dim results() As Object = Me.Invoke("getTransactionStatus", New Object() {Token, RefNum})
            Return CType(results(0),TransactionResponse)
        End Function
        
        Public Overloads Sub getTransactionStatusAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String)
            Me.getTransactionStatusAsync(Token, RefNum, Nothing)
        End Sub
        
        Public Overloads Sub getTransactionStatusAsync(ByVal Token As ueSecurityToken, ByVal RefNum As String, ByVal userState As Object)
            If (Me.getTransactionStatusOperationCompleted Is Nothing) Then
                Me.getTransactionStatusOperationCompleted = AddressOf Me.OngetTransactionStatusOperationCompleted
            End If
            Me.InvokeAsync("getTransactionStatus", New Object() {Token, RefNum}, Me.getTransactionStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTransactionStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTransactionStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTransactionStatusCompleted(Me, New getTransactionStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes two ueSecurityToken arguments, and both token objects are serialized into the same
        ''' request body alongside CustNum.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function moveCustomer(ByVal MoveFromToken As ueSecurityToken, ByVal CustNum As String, ByVal MoveToToken As ueSecurityToken) As <System.Xml.Serialization.SoapElementAttribute("moveCustomerReturn")> String
            ' The base class assigns element names by array position. Swapping the two tokens here
            ' would send the destination token as MoveFromToken and reverse the move on the
            ' server.
            Dim results() As Object = Me.Invoke("moveCustomer", New Object() {MoveFromToken, CustNum, MoveToToken})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub moveCustomerAsync(ByVal MoveFromToken As ueSecurityToken, ByVal CustNum As String, ByVal MoveToToken As ueSecurityToken)
            Me.moveCustomerAsync(MoveFromToken, CustNum, MoveToToken, Nothing)
        End Sub
        
        ''' <summary>
        ''' Both token objects are held by reference until serialization, so do not alter either one
        ''' before moveCustomerCompleted fires.
        ''' </summary>
        Public Overloads Sub moveCustomerAsync(ByVal MoveFromToken As ueSecurityToken, ByVal CustNum As String, ByVal MoveToToken As ueSecurityToken, ByVal userState As Object)
            If (Me.moveCustomerOperationCompleted Is Nothing) Then
                Me.moveCustomerOperationCompleted = AddressOf Me.OnmoveCustomerOperationCompleted
            End If
            Me.InvokeAsync("moveCustomer", New Object() {MoveFromToken, CustNum, MoveToToken}, Me.moveCustomerOperationCompleted, userState)
        End Sub
        
        Private Sub OnmoveCustomerOperationCompleted(ByVal arg As Object)
            If (Not (Me.moveCustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent moveCustomerCompleted(Me, New moveCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lookup is a caller-supplied key string passed through unchanged. The reply is a single
        ''' CreditCardToken, or Nothing if the element is nil.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function lookupCardToken(ByVal Token As ueSecurityToken, ByVal Lookup As String) As <System.Xml.Serialization.SoapElementAttribute("lookupCardTokenReturn")> CreditCardToken
            Dim results() As Object = Me.Invoke("lookupCardToken", New Object() {Token, Lookup})
            Return CType(results(0),CreditCardToken)
        End Function
        
        Public Overloads Sub lookupCardTokenAsync(ByVal Token As ueSecurityToken, ByVal Lookup As String)
            Me.lookupCardTokenAsync(Token, Lookup, Nothing)
        End Sub
        
        Public Overloads Sub lookupCardTokenAsync(ByVal Token As ueSecurityToken, ByVal Lookup As String, ByVal userState As Object)
            If (Me.lookupCardTokenOperationCompleted Is Nothing) Then
                Me.lookupCardTokenOperationCompleted = AddressOf Me.OnlookupCardTokenOperationCompleted
            End If
            Me.InvokeAsync("lookupCardToken", New Object() {Token, Lookup}, Me.lookupCardTokenOperationCompleted, userState)
        End Sub
        
        Private Sub OnlookupCardTokenOperationCompleted(ByVal arg As Object)
            If (Not (Me.lookupCardTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent lookupCardTokenCompleted(Me, New lookupCardTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends UploadRefNum and returns the server's Boolean reply for that upload.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:ueSoapServerAction", RequestNamespace:="urn:usaepay", ResponseNamespace:="urn:usaepay")>  _
        Public Function pauseBatchUpload(ByVal Token As ueSecurityToken, ByVal UploadRefNum As String) As <System.Xml.Serialization.SoapElementAttribute("pauseBatchUploadReturn")> Boolean
            Dim results() As Object = Me.Invoke("pauseBatchUpload", New Object() {Token, UploadRefNum})
            ' CType(Nothing, Boolean) yields False in Visual Basic, so a nil return element cannot
            ' be told apart from an explicit false reply here.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as user state to the three-argument overload, so the completion event
        ''' carries UserState as Nothing. Call that overload directly when several uploads are
        ''' paused concurrently and their results must be told apart.
        ''' </summary>
        Public Overloads Sub pauseBatchUploadAsync(ByVal Token As ueSecurityToken, ByVal UploadRefNum As String)
            Me.pauseBatchUploadAsync(Token, UploadRefNum, Nothing)
        End Sub
        
    End Class
    
End Namespace
