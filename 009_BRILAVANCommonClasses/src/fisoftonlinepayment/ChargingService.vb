' Client proxy for a SOAP web service that checks connectivity, downloads invoices and a
' transaction table layout, marks invoices as posted, and inserts, fetches, downloads and updates
' sales details. Each remote operation comes in three parts: a blocking method that calls Invoke,
' a pair of Async starters that call InvokeAsync with a completion callback, and a private handler
' that turns that callback into a public Completed event. The endpoint URL comes from application
' settings in the constructor. A private flag, shared by the constructor and the Url and
' UseDefaultCredentials setters, records whether the caller chose the credential mode. Callers
' must subscribe to a Completed event before starting the matching Async call, or the result is
' silently dropped.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace fisoftonlinepayment
    
    ''' <summary>
    ''' Proxy class whose binding attribute names the SOAP binding and its XML namespace; these must
    ''' agree with the service description, or requests will not match the server's operations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ChargingServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class ChargingService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks, one per operation; each is created on the first Async call for
        ''' that operation and then reused by later calls.
        ''' </summary>
        Private TestConnectionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DownloadInvoicesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInvoiceTransactionTableStructureOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdatePostedInvoicesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertSalesDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FetchSalesDetailsforTxnidOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FetchSalesDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DownloadSalesDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateSalesDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the credential mode counts as chosen, by the caller or by the constructor for
        ''' a non-local URL; while False, the Url setter may turn default credentials off on its
        ''' own.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from settings and, for a localhost URL on a port of 1024 or above,
        ''' sends the current Windows credentials by default.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter, not straight to the base property; with the
            ' base URL still empty, its local check returns False and it only stores the value.
            Me.Url = My.MySettings.Default.BRILAVAN_CommonClasses_fisoftonlinepayment_ChargingService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This runs the shadowed UseDefaultCredentials setter, which marks the choice as
                ' explicit; the next line must follow it to undo that mark, so a later move to a
                ' remote URL can still turn the credentials off.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote URL the credential mode is left at the base default and treated as
                ' settled, so Url changes never touch it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can also adjust default credentials.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the change is not recorded as an
                    ' explicit caller choice, unlike going through the shadowed setter.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so any assignment by a caller, True or False, is remembered as
        ''' explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From here on the Url setter never overrides the caller's credential choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised from the matching private handler after an Async call
        ''' finishes; its event args carry the raw results, any error, the cancel flag and the
        ''' caller's user state.
        ''' </summary>
        Public Event TestConnectionCompleted As TestConnectionCompletedEventHandler
        
        Public Event DownloadInvoicesCompleted As DownloadInvoicesCompletedEventHandler
        
        Public Event GetInvoiceTransactionTableStructureCompleted As GetInvoiceTransactionTableStructureCompletedEventHandler
        
        Public Event UpdatePostedInvoicesCompleted As UpdatePostedInvoicesCompletedEventHandler
        
        Public Event InsertSalesDetailsCompleted As InsertSalesDetailsCompletedEventHandler
        
        Public Event FetchSalesDetailsforTxnidCompleted As FetchSalesDetailsforTxnidCompletedEventHandler
        
        Public Event FetchSalesDetailsCompleted As FetchSalesDetailsCompletedEventHandler
        
        Public Event DownloadSalesDetailsCompleted As DownloadSalesDetailsCompletedEventHandler
        
        Public Event updateSalesDetailsCompleted As updateSalesDetailsCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal wrapped binding: the SOAP action and the request and response wrapper
        ''' elements are named by this attribute, and parameters are serialized as child elements in
        ''' declaration order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TestConnection", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestConnection() As String
            ' Invoke finds this method's SOAP metadata by the name string, so it must match the
            ' method name; New Object(-1) {} is an array with no elements, as the operation takes
            ' no arguments.
            Dim results() As Object = Me.Invoke("TestConnection", New Object(-1) {})
            ' The first element of the results array holds the operation's return value; a value
            ' of another type makes the cast throw InvalidCastException.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the call with no user state, so the completion event cannot tell concurrent
        ''' TestConnection calls apart.
        ''' </summary>
        Public Overloads Sub TestConnectionAsync()
            Me.TestConnectionAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns at once; the outcome arrives only through TestConnectionCompleted, and server
        ''' faults appear in the event's error instead of being thrown here.
        ''' </summary>
        Public Overloads Sub TestConnectionAsync(ByVal userState As Object)
            If (Me.TestConnectionOperationCompleted Is Nothing) Then
                Me.TestConnectionOperationCompleted = AddressOf Me.OnTestConnectionOperationCompleted
            End If
            Me.InvokeAsync("TestConnection", New Object(-1) {}, Me.TestConnectionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the base class finishes the call; arg is always the InvokeCompletedEventArgs
        ''' the base class passes, which is cast and rewrapped in the operation's own event args.
        ''' </summary>
        Private Sub OnTestConnectionOperationCompleted(ByVal arg As Object)
            ' TestConnectionCompletedEvent is the hidden backing delegate of the event; with no
            ' subscribers the completed result is discarded.
            If (Not (Me.TestConnectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestConnectionCompleted(Me, New TestConnectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DownloadInvoices", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadInvoices(ByVal companyName As String) As System.Data.DataSet
            ' The company name is sent exactly as given; a Nothing value is passed to the
            ' serializer as is.
            Dim results() As Object = Me.Invoke("DownloadInvoices", New Object() {companyName})
            ' The returned DataSet is rebuilt from the XML response on the client, so changes made
            ' to it stay local until sent back through another call.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub DownloadInvoicesAsync(ByVal companyName As String)
            Me.DownloadInvoicesAsync(companyName, Nothing)
        End Sub
        
        Public Overloads Sub DownloadInvoicesAsync(ByVal companyName As String, ByVal userState As Object)
            If (Me.DownloadInvoicesOperationCompleted Is Nothing) Then
                Me.DownloadInvoicesOperationCompleted = AddressOf Me.OnDownloadInvoicesOperationCompleted
            End If
            Me.InvokeAsync("DownloadInvoices", New Object() {companyName}, Me.DownloadInvoicesOperationCompleted, userState)
        End Sub
        
        Private Sub OnDownloadInvoicesOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadInvoicesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DownloadInvoicesCompleted(Me, New DownloadInvoicesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInvoiceTransactionTableStructure", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInvoiceTransactionTableStructure() As System.Data.DataTable
            Dim results() As Object = Me.Invoke("GetInvoiceTransactionTableStructure", New Object(-1) {})
            ' Returns a DataTable from the service, which callers can use for the layout of
            ' invoice transaction rows.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub GetInvoiceTransactionTableStructureAsync()
            Me.GetInvoiceTransactionTableStructureAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetInvoiceTransactionTableStructureAsync(ByVal userState As Object)
            If (Me.GetInvoiceTransactionTableStructureOperationCompleted Is Nothing) Then
                Me.GetInvoiceTransactionTableStructureOperationCompleted = AddressOf Me.OnGetInvoiceTransactionTableStructureOperationCompleted
            End If
            Me.InvokeAsync("GetInvoiceTransactionTableStructure", New Object(-1) {}, Me.GetInvoiceTransactionTableStructureOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetInvoiceTransactionTableStructureOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetInvoiceTransactionTableStructureCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetInvoiceTransactionTableStructureCompleted(Me, New GetInvoiceTransactionTableStructureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdatePostedInvoices", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdatePostedInvoices(ByVal QBRefNumber As String, ByVal isPosted As Boolean) As Boolean
            Dim results() As Object = Me.Invoke("UpdatePostedInvoices", New Object() {QBRefNumber, isPosted})
            ' CType of Nothing to Boolean yields False, so a missing result reads as failure.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub UpdatePostedInvoicesAsync(ByVal QBRefNumber As String, ByVal isPosted As Boolean)
            Me.UpdatePostedInvoicesAsync(QBRefNumber, isPosted, Nothing)
        End Sub
        
        ''' <summary>
        ''' Argument order in the array matches the parameter order of UpdatePostedInvoices, which
        ''' Invoke pairs up by position.
        ''' </summary>
        Public Overloads Sub UpdatePostedInvoicesAsync(ByVal QBRefNumber As String, ByVal isPosted As Boolean, ByVal userState As Object)
            If (Me.UpdatePostedInvoicesOperationCompleted Is Nothing) Then
                Me.UpdatePostedInvoicesOperationCompleted = AddressOf Me.OnUpdatePostedInvoicesOperationCompleted
            End If
            Me.InvokeAsync("UpdatePostedInvoices", New Object() {QBRefNumber, isPosted}, Me.UpdatePostedInvoicesOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdatePostedInvoicesOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdatePostedInvoicesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdatePostedInvoicesCompleted(Me, New UpdatePostedInvoicesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertSalesDetails", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertSalesDetails(ByVal txnid As String, ByVal txn_date As Date, ByVal encrytedData As String, ByVal amount As String, ByVal cardholdername As String) As Boolean
            ' The array order must stay the same as the parameter list above; reordering one
            ' without the other sends values under the wrong element names.
            Dim results() As Object = Me.Invoke("InsertSalesDetails", New Object() {txnid, txn_date, encrytedData, amount, cardholdername})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub InsertSalesDetailsAsync(ByVal txnid As String, ByVal txn_date As Date, ByVal encrytedData As String, ByVal amount As String, ByVal cardholdername As String)
            Me.InsertSalesDetailsAsync(txnid, txn_date, encrytedData, amount, cardholdername, Nothing)
        End Sub
        
        Public Overloads Sub InsertSalesDetailsAsync(ByVal txnid As String, ByVal txn_date As Date, ByVal encrytedData As String, ByVal amount As String, ByVal cardholdername As String, ByVal userState As Object)
            If (Me.InsertSalesDetailsOperationCompleted Is Nothing) Then
                Me.InsertSalesDetailsOperationCompleted = AddressOf Me.OnInsertSalesDetailsOperationCompleted
            End If
            ' The async form repeats the same five values in the same order as the blocking call.
            Me.InvokeAsync("InsertSalesDetails", New Object() {txnid, txn_date, encrytedData, amount, cardholdername}, Me.InsertSalesDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertSalesDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertSalesDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertSalesDetailsCompleted(Me, New InsertSalesDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchSalesDetailsforTxnid", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchSalesDetailsforTxnid(ByVal txnid As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("FetchSalesDetailsforTxnid", New Object() {txnid})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub FetchSalesDetailsforTxnidAsync(ByVal txnid As String)
            Me.FetchSalesDetailsforTxnidAsync(txnid, Nothing)
        End Sub
        
        Public Overloads Sub FetchSalesDetailsforTxnidAsync(ByVal txnid As String, ByVal userState As Object)
            If (Me.FetchSalesDetailsforTxnidOperationCompleted Is Nothing) Then
                Me.FetchSalesDetailsforTxnidOperationCompleted = AddressOf Me.OnFetchSalesDetailsforTxnidOperationCompleted
            End If
            Me.InvokeAsync("FetchSalesDetailsforTxnid", New Object() {txnid}, Me.FetchSalesDetailsforTxnidOperationCompleted, userState)
        End Sub
        
        Private Sub OnFetchSalesDetailsforTxnidOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchSalesDetailsforTxnidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchSalesDetailsforTxnidCompleted(Me, New FetchSalesDetailsforTxnidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchSalesDetails", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchSalesDetails() As System.Data.DataSet
            Dim results() As Object = Me.Invoke("FetchSalesDetails", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub FetchSalesDetailsAsync()
            Me.FetchSalesDetailsAsync(Nothing)
        End Sub
        
        Public Overloads Sub FetchSalesDetailsAsync(ByVal userState As Object)
            If (Me.FetchSalesDetailsOperationCompleted Is Nothing) Then
                Me.FetchSalesDetailsOperationCompleted = AddressOf Me.OnFetchSalesDetailsOperationCompleted
            End If
            Me.InvokeAsync("FetchSalesDetails", New Object(-1) {}, Me.FetchSalesDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnFetchSalesDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchSalesDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchSalesDetailsCompleted(Me, New FetchSalesDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DownloadSalesDetails", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadSalesDetails(ByVal Fromdate As Date, ByVal ToDate As Date) As System.Data.DataSet
            ' Any range validation or inclusive-versus-exclusive bounds are decided by the
            ' service, not here.
            Dim results() As Object = Me.Invoke("DownloadSalesDetails", New Object() {Fromdate, ToDate})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub DownloadSalesDetailsAsync(ByVal Fromdate As Date, ByVal ToDate As Date)
            Me.DownloadSalesDetailsAsync(Fromdate, ToDate, Nothing)
        End Sub
        
        Public Overloads Sub DownloadSalesDetailsAsync(ByVal Fromdate As Date, ByVal ToDate As Date, ByVal userState As Object)
            If (Me.DownloadSalesDetailsOperationCompleted Is Nothing) Then
                Me.DownloadSalesDetailsOperationCompleted = AddressOf Me.OnDownloadSalesDetailsOperationCompleted
            End If
            Me.InvokeAsync("DownloadSalesDetails", New Object() {Fromdate, ToDate}, Me.DownloadSalesDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnDownloadSalesDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadSalesDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DownloadSalesDetailsCompleted(Me, New DownloadSalesDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/updateSalesDetails", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateSalesDetails(ByVal salesDetailsDataSet As System.Data.DataSet) As Boolean
            Dim results() As Object = Me.Invoke("updateSalesDetails", New Object() {salesDetailsDataSet})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub updateSalesDetailsAsync(ByVal salesDetailsDataSet As System.Data.DataSet)
            Me.updateSalesDetailsAsync(salesDetailsDataSet, Nothing)
        End Sub
        
        ''' <summary>
        ''' The same DataSet instance is captured for the pending call, so changing it before the
        ''' request is serialized can change what is sent.
        ''' </summary>
        Public Overloads Sub updateSalesDetailsAsync(ByVal salesDetailsDataSet As System.Data.DataSet, ByVal userState As Object)
            If (Me.updateSalesDetailsOperationCompleted Is Nothing) Then
                Me.updateSalesDetailsOperationCompleted = AddressOf Me.OnupdateSalesDetailsOperationCompleted
            End If
            Me.InvokeAsync("updateSalesDetails", New Object() {salesDetailsDataSet}, Me.updateSalesDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnupdateSalesDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.updateSalesDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updateSalesDetailsCompleted(Me, New updateSalesDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels pending Async calls started with this exact userState; their Completed events
        ''' then report Cancelled, so calls started without a user state cannot be singled out here.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats a URL as local only when its host is literally localhost and its port is 1024 or
        ''' above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL, or String.Empty itself, counts as not local without being parsed.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the System.Uri constructor throw
            ' UriFormatException, which reaches the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
