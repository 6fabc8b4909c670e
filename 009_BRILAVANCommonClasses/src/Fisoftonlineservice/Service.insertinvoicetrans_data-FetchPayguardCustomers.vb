' Wraps a remote SOAP web service so callers can run each of its operations either blocking or in
' the background. Each operation follows one pattern. A blocking function hands its arguments, in
' declared order, to the base class's Invoke and casts the first returned value. An Async pair
' forwards to an overload that lazily caches a completion delegate and starts InvokeAsync, and a
' private On...OperationCompleted callback then turns the framework's InvokeCompletedEventArgs
' into the operation's own event. The state shared across calls is those cached delegates and the
' event handler lists, so each operation's delegate is built on its first asynchronous call and
' reused afterwards.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Fisoftonlineservice
    
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub checkInvoiceTxnAsync(ByVal companyid As String, ByVal dbname As String, ByVal Qbrefnum As String, ByVal userState As Object)
            ' The delegate is created only on the first asynchronous call and then stored, so
            ' later calls reuse the same instance instead of binding a new one each time.
            If (Me.checkInvoiceTxnOperationCompleted Is Nothing) Then
                Me.checkInvoiceTxnOperationCompleted = AddressOf Me.OncheckInvoiceTxnOperationCompleted
            End If
            ' The three strings are packed in the order of the parameter list, which is the order
            ' the wrapped request uses. InvokeAsync returns at once and later calls the cached
            ' delegate with the outcome. userState travels unchanged to the completion event so a
            ' caller can tell overlapping calls apart; the framework rejects a non-Nothing
            ' userState that is still in use by a running call.
            Me.InvokeAsync("checkInvoiceTxn", New Object() {companyid, dbname, Qbrefnum}, Me.checkInvoiceTxnOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the background request ends, whether it succeeded, failed or was cancelled,
        ''' and relays the outcome to subscribers of checkInvoiceTxnCompleted.
        ''' </summary>
        Private Sub OncheckInvoiceTxnOperationCompleted(ByVal arg As Object)
            ' Reading the hidden backing field of the event lets the callback skip building event
            ' arguments when nobody has subscribed; with no handlers the outcome is simply
            ' dropped.
            If (Not (Me.checkInvoiceTxnCompletedEvent) Is Nothing) Then
                ' The framework passes InvokeCompletedEventArgs here, so the cast from Object
                ' holds. Results is the same array the blocking form would get, and Error holds
                ' any fault instead of it being thrown.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are copied through untouched, so a handler must
                ' look at Error and Cancelled before trusting Results. The event is raised through
                ' the synchronization context captured when InvokeAsync was called, so in a UI
                ' application handlers run on the thread that started the call.
                RaiseEvent checkInvoiceTxnCompleted(Me, New checkInvoiceTxnCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/insertinvoicetrans_data", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function insertinvoicetrans_data(ByVal transdataset As System.Data.DataSet, ByVal strColl() As String) As Boolean
            ' Invoke looks up the method by the name it is given, so this string must match the
            ' function's own name. It serializes the array positionally as the wrapped request,
            ' here the DataSet and then the string array, blocks until the reply arrives, and
            ' throws on a SOAP fault or network error.
            Dim results() As Object = Me.Invoke("insertinvoicetrans_data", New Object() {transdataset, strColl})
            ' results(0) holds the deserialized return element. VB's CType turns a Nothing there
            ' into False, so an absent value would read the same as a False reply.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub insertinvoicetrans_dataAsync(ByVal transdataset As System.Data.DataSet, ByVal strColl() As String)
            ' Passing Nothing as userState means the completion event cannot tell this call apart
            ' from another one started the same way.
            Me.insertinvoicetrans_dataAsync(transdataset, strColl, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub insertinvoicetrans_dataAsync(ByVal transdataset As System.Data.DataSet, ByVal strColl() As String, ByVal userState As Object)
            ' The first call binds the delegate, so the completion path is shared by every
            ' insertinvoicetrans_data request from this instance.
            If (Me.insertinvoicetrans_dataOperationCompleted Is Nothing) Then
                Me.insertinvoicetrans_dataOperationCompleted = AddressOf Me.Oninsertinvoicetrans_dataOperationCompleted
            End If
            ' The DataSet and string array go out in the same order as in the blocking
            ' insertinvoicetrans_data call, so both forms produce the same request body.
            Me.InvokeAsync("insertinvoicetrans_data", New Object() {transdataset, strColl}, Me.insertinvoicetrans_dataOperationCompleted, userState)
        End Sub
        
        Private Sub Oninsertinvoicetrans_dataOperationCompleted(ByVal arg As Object)
            ' When no handler is attached the Boolean outcome of the insert is never seen, so a
            ' caller that needs it must subscribe before starting the call.
            If (Not (Me.insertinvoicetrans_dataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean reply stays inside invokeArgs.Results; this method does not unpack
                ' it but hands the whole array to the event arguments.
                RaiseEvent insertinvoicetrans_dataCompleted(Me, New insertinvoicetrans_dataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/insertemailtemplate_data", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function insertemailtemplate_data(ByVal emailtemplatedataset As System.Data.DataSet, ByVal strColl() As String) As Boolean
            ' The whole emailtemplatedataset is serialized into the request body, so the size of
            ' the set drives the size of the message and the time the call blocks.
            Dim results() As Object = Me.Invoke("insertemailtemplate_data", New Object() {emailtemplatedataset, strColl})
            ' A failed call never reaches this line, because Invoke throws first; so a False here
            ' is the service's own answer rather than a transport error.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub insertemailtemplate_dataAsync(ByVal emailtemplatedataset As System.Data.DataSet, ByVal strColl() As String)
            ' Convenience overload for callers that do not need to match completions to calls.
            Me.insertemailtemplate_dataAsync(emailtemplatedataset, strColl, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub insertemailtemplate_dataAsync(ByVal emailtemplatedataset As System.Data.DataSet, ByVal strColl() As String, ByVal userState As Object)
            ' Same lazy binding as the other operations: each operation keeps its own cached
            ' delegate, so completions are never routed to another operation's event.
            If (Me.insertemailtemplate_dataOperationCompleted Is Nothing) Then
                Me.insertemailtemplate_dataOperationCompleted = AddressOf Me.Oninsertemailtemplate_dataOperationCompleted
            End If
            ' The argument array mirrors the blocking insertemailtemplate_data call exactly,
            ' dataset first and strings second.
            Me.InvokeAsync("insertemailtemplate_data", New Object() {emailtemplatedataset, strColl}, Me.insertemailtemplate_dataOperationCompleted, userState)
        End Sub
        
        Private Sub Oninsertemailtemplate_dataOperationCompleted(ByVal arg As Object)
            ' Skipping the raise when the event has no handlers avoids building an event arguments
            ' object that nobody would read.
            If (Not (Me.insertemailtemplate_dataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent insertemailtemplate_dataCompleted(Me, New insertemailtemplate_dataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/fetchemailtemplate_data", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function fetchemailtemplate_data(ByVal companyid As String, ByVal databasename As String, ByVal companyname As String, ByVal EmailTemplateType As String) As System.Data.DataSet
            ' Four strings are sent positionally as companyid, databasename, companyname,
            ' EmailTemplateType. Swapping two of them in the array would still compile but would
            ' send each value under the wrong element name.
            Dim results() As Object = Me.Invoke("fetchemailtemplate_data", New Object() {companyid, databasename, companyname, EmailTemplateType})
            ' CType to DataSet is only a reference cast with no conversion; if the service returns
            ' no set, the caller receives Nothing and must check before reading its tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub fetchemailtemplate_dataAsync(ByVal companyid As String, ByVal databasename As String, ByVal companyname As String, ByVal EmailTemplateType As String)
            ' Forwards with Nothing as userState, so concurrent template fetches started this way
            ' cannot be told apart in the handler.
            Me.fetchemailtemplate_dataAsync(companyid, databasename, companyname, EmailTemplateType, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub fetchemailtemplate_dataAsync(ByVal companyid As String, ByVal databasename As String, ByVal companyname As String, ByVal EmailTemplateType As String, ByVal userState As Object)
            If (Me.fetchemailtemplate_dataOperationCompleted Is Nothing) Then
                Me.fetchemailtemplate_dataOperationCompleted = AddressOf Me.Onfetchemailtemplate_dataOperationCompleted
            End If
            ' The four strings keep the same order as in the blocking fetchemailtemplate_data call
            ' so both forms build the same request.
            Me.InvokeAsync("fetchemailtemplate_data", New Object() {companyid, databasename, companyname, EmailTemplateType}, Me.fetchemailtemplate_dataOperationCompleted, userState)
        End Sub
        
        Private Sub Onfetchemailtemplate_dataOperationCompleted(ByVal arg As Object)
            If (Not (Me.fetchemailtemplate_dataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The fetched DataSet reaches the handler inside invokeArgs.Results rather than as
                ' a typed value; any fault arrives in invokeArgs.Error with Results unusable.
                RaiseEvent fetchemailtemplate_dataCompleted(Me, New fetchemailtemplate_dataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteInvoices", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteInvoices(ByVal companyid As String, ByVal databasename As String, ByVal Invoice As System.Data.DataSet, ByVal StrCollection() As String) As Boolean
            ' Mixes scalar identifiers with a DataSet and a string array in one request; the order
            ' companyid, databasename, Invoice, StrCollection mirrors the parameter list and must
            ' stay in step with it.
            Dim results() As Object = Me.Invoke("DeleteInvoices", New Object() {companyid, databasename, Invoice, StrCollection})
            ' The Boolean comes back as the first result element; as with the other Boolean
            ' operations, CType maps a Nothing there to False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteInvoicesAsync(ByVal companyid As String, ByVal databasename As String, ByVal Invoice As System.Data.DataSet, ByVal StrCollection() As String)
            Me.DeleteInvoicesAsync(companyid, databasename, Invoice, StrCollection, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteInvoicesAsync(ByVal companyid As String, ByVal databasename As String, ByVal Invoice As System.Data.DataSet, ByVal StrCollection() As String, ByVal userState As Object)
            If (Me.DeleteInvoicesOperationCompleted Is Nothing) Then
                Me.DeleteInvoicesOperationCompleted = AddressOf Me.OnDeleteInvoicesOperationCompleted
            End If
            ' Uses its own cached delegate, so DeleteInvoices completions never raise another
            ' operation's event even when several kinds of call run at once on the same instance.
            Me.InvokeAsync("DeleteInvoices", New Object() {companyid, databasename, Invoice, StrCollection}, Me.DeleteInvoicesOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteInvoicesOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteInvoicesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers get the delete outcome together with the caller's userState, which is
                ' the only link back to the Invoice set that was sent.
                RaiseEvent DeleteInvoicesCompleted(Me, New DeleteInvoicesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchInvoice_By_QBReference", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchInvoice_By_QBReference(ByVal companyid As String, ByVal databasename As String, ByVal QBRef As String) As System.Data.DataSet
            ' QBRef is the third argument after the company identifiers; the name string passed
            ' first must keep matching the function name for Invoke to find its attribute.
            Dim results() As Object = Me.Invoke("FetchInvoice_By_QBReference", New Object() {companyid, databasename, QBRef})
            ' A reference cast only; an empty reply gives Nothing, not an empty DataSet, so
            ' callers should check for Nothing before use.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FetchInvoice_By_QBReferenceAsync(ByVal companyid As String, ByVal databasename As String, ByVal QBRef As String)
            ' Delegates with Nothing as userState to the overload that accepts a state object.
            Me.FetchInvoice_By_QBReferenceAsync(companyid, databasename, QBRef, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FetchInvoice_By_QBReferenceAsync(ByVal companyid As String, ByVal databasename As String, ByVal QBRef As String, ByVal userState As Object)
            If (Me.FetchInvoice_By_QBReferenceOperationCompleted Is Nothing) Then
                Me.FetchInvoice_By_QBReferenceOperationCompleted = AddressOf Me.OnFetchInvoice_By_QBReferenceOperationCompleted
            End If
            ' The three strings are sent in the same order as the blocking lookup, so a reference
            ' found one way is found the other way too.
            Me.InvokeAsync("FetchInvoice_By_QBReference", New Object() {companyid, databasename, QBRef}, Me.FetchInvoice_By_QBReferenceOperationCompleted, userState)
        End Sub
        
        Private Sub OnFetchInvoice_By_QBReferenceOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchInvoice_By_QBReferenceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchInvoice_By_QBReferenceCompleted(Me, New FetchInvoice_By_QBReferenceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DownloadInvoices", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DownloadInvoices(ByVal companyid As String, ByVal databasename As String, ByVal companyname As String) As System.Data.DataSet
            ' Takes three identifying strings and returns a whole DataSet, so the call blocks for
            ' as long as the service needs to build and send every row.
            Dim results() As Object = Me.Invoke("DownloadInvoices", New Object() {companyid, databasename, companyname})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DownloadInvoicesAsync(ByVal companyid As String, ByVal databasename As String, ByVal companyname As String)
            ' Starts the download in the background with no userState; results arrive through
            ' DownloadInvoicesCompleted.
            Me.DownloadInvoicesAsync(companyid, databasename, companyname, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DownloadInvoicesAsync(ByVal companyid As String, ByVal databasename As String, ByVal companyname As String, ByVal userState As Object)
            If (Me.DownloadInvoicesOperationCompleted Is Nothing) Then
                Me.DownloadInvoicesOperationCompleted = AddressOf Me.OnDownloadInvoicesOperationCompleted
            End If
            ' The argument array matches the blocking DownloadInvoices call, so the request body
            ' is identical in both forms.
            Me.InvokeAsync("DownloadInvoices", New Object() {companyid, databasename, companyname}, Me.DownloadInvoicesOperationCompleted, userState)
        End Sub
        
        Private Sub OnDownloadInvoicesOperationCompleted(ByVal arg As Object)
            If (Not (Me.DownloadInvoicesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DownloadInvoicesCompleted(Me, New DownloadInvoicesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInvoiceTransactionTableStructure", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInvoiceTransactionTableStructure() As System.Data.DataTable
            ' New Object(-1) {} is an empty array because VB array bounds are upper bounds, so -1
            ' gives zero elements and the wrapped request carries no parameters.
            Dim results() As Object = Me.Invoke("GetInvoiceTransactionTableStructure", New Object(-1) {})
            ' The reply is deserialized into a DataTable and cast directly; a missing table
            ' reaches the caller as Nothing.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetInvoiceTransactionTableStructureAsync()
            ' Parameterless convenience form that passes Nothing as userState.
            Me.GetInvoiceTransactionTableStructureAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetInvoiceTransactionTableStructureAsync(ByVal userState As Object)
            If (Me.GetInvoiceTransactionTableStructureOperationCompleted Is Nothing) Then
                Me.GetInvoiceTransactionTableStructureOperationCompleted = AddressOf Me.OnGetInvoiceTransactionTableStructureOperationCompleted
            End If
            ' Sends the same empty argument array as the blocking form, so the only difference
            ' between the two is who waits for the reply.
            Me.InvokeAsync("GetInvoiceTransactionTableStructure", New Object(-1) {}, Me.GetInvoiceTransactionTableStructureOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetInvoiceTransactionTableStructureOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetInvoiceTransactionTableStructureCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The table reaches handlers inside invokeArgs.Results, with Error set instead
                ' when the call failed.
                RaiseEvent GetInvoiceTransactionTableStructureCompleted(Me, New GetInvoiceTransactionTableStructureCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/updatepostedinvoice", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updatepostedinvoice(ByVal companyid As String, ByVal companydbname As String, ByVal refnum As String, ByVal isposted As Boolean) As Boolean
            ' isposted is boxed into the Object array and written as an XML boolean; refnum and
            ' the two company strings precede it in parameter order.
            Dim results() As Object = Me.Invoke("updatepostedinvoice", New Object() {companyid, companydbname, refnum, isposted})
            ' The Boolean reply is the first result element; an exception from Invoke rather than
            ' a False signals a transport or SOAP failure.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updatepostedinvoiceAsync(ByVal companyid As String, ByVal companydbname As String, ByVal refnum As String, ByVal isposted As Boolean)
            Me.updatepostedinvoiceAsync(companyid, companydbname, refnum, isposted, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updatepostedinvoiceAsync(ByVal companyid As String, ByVal companydbname As String, ByVal refnum As String, ByVal isposted As Boolean, ByVal userState As Object)
            If (Me.updatepostedinvoiceOperationCompleted Is Nothing) Then
                Me.updatepostedinvoiceOperationCompleted = AddressOf Me.OnupdatepostedinvoiceOperationCompleted
            End If
            ' Keeps the four-value order of the blocking updatepostedinvoice call; the boxed
            ' Boolean sits last.
            Me.InvokeAsync("updatepostedinvoice", New Object() {companyid, companydbname, refnum, isposted}, Me.updatepostedinvoiceOperationCompleted, userState)
        End Sub
        
        Private Sub OnupdatepostedinvoiceOperationCompleted(ByVal arg As Object)
            If (Not (Me.updatepostedinvoiceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updatepostedinvoiceCompleted(Me, New updatepostedinvoiceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchNextcompanyid", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchNextcompanyid() As String
            ' Another parameterless operation, so the argument array is empty; the name string
            ' ties the call to this function's SOAP attribute.
            Dim results() As Object = Me.Invoke("FetchNextcompanyid", New Object(-1) {})
            ' CType of a Nothing to String stays Nothing, so callers cannot assume a non-empty id
            ' comes back.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FetchNextcompanyidAsync()
            ' Passes Nothing as userState, so overlapping id requests cannot be matched to their
            ' callers in the handler.
            Me.FetchNextcompanyidAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FetchNextcompanyidAsync(ByVal userState As Object)
            If (Me.FetchNextcompanyidOperationCompleted Is Nothing) Then
                Me.FetchNextcompanyidOperationCompleted = AddressOf Me.OnFetchNextcompanyidOperationCompleted
            End If
            ' Uses the same empty array as the blocking form; completion is routed to
            ' FetchNextcompanyidCompleted through its own cached delegate.
            Me.InvokeAsync("FetchNextcompanyid", New Object(-1) {}, Me.FetchNextcompanyidOperationCompleted, userState)
        End Sub
        
        Private Sub OnFetchNextcompanyidOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchNextcompanyidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchNextcompanyidCompleted(Me, New FetchNextcompanyidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/checkcompanyexists", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function checkcompanyexists(ByVal companyname As String) As Boolean
            ' companyname is the single argument; the reply is the service's verdict as a Boolean.
            Dim results() As Object = Me.Invoke("checkcompanyexists", New Object() {companyname})
            ' CType maps a Nothing first element to False, so an absent value would read as the
            ' company not existing.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub checkcompanyexistsAsync(ByVal companyname As String)
            Me.checkcompanyexistsAsync(companyname, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub checkcompanyexistsAsync(ByVal companyname As String, ByVal userState As Object)
            If (Me.checkcompanyexistsOperationCompleted Is Nothing) Then
                Me.checkcompanyexistsOperationCompleted = AddressOf Me.OncheckcompanyexistsOperationCompleted
            End If
            ' One-element argument array matching the blocking checkcompanyexists call.
            Me.InvokeAsync("checkcompanyexists", New Object() {companyname}, Me.checkcompanyexistsOperationCompleted, userState)
        End Sub
        
        Private Sub OncheckcompanyexistsOperationCompleted(ByVal arg As Object)
            If (Not (Me.checkcompanyexistsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent checkcompanyexistsCompleted(Me, New checkcompanyexistsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Fetchcompanyid", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Fetchcompanyid(ByVal companyname As String) As String
            ' Sends companyname and expects a String back; the same name is the input of
            ' checkcompanyexists, but nothing here calls one before the other.
            Dim results() As Object = Me.Invoke("Fetchcompanyid", New Object() {companyname})
            ' A Nothing reply stays Nothing after the cast, so callers should check before using
            ' the id.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FetchcompanyidAsync(ByVal companyname As String)
            Me.FetchcompanyidAsync(companyname, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FetchcompanyidAsync(ByVal companyname As String, ByVal userState As Object)
            If (Me.FetchcompanyidOperationCompleted Is Nothing) Then
                Me.FetchcompanyidOperationCompleted = AddressOf Me.OnFetchcompanyidOperationCompleted
            End If
            ' The single companyname argument is sent as in the blocking form; the result reaches
            ' FetchcompanyidCompleted inside Results.
            Me.InvokeAsync("Fetchcompanyid", New Object() {companyname}, Me.FetchcompanyidOperationCompleted, userState)
        End Sub
        
        Private Sub OnFetchcompanyidOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchcompanyidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchcompanyidCompleted(Me, New FetchcompanyidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchOldCompanyName", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchOldCompanyName(ByVal newcompanyname As String) As String
            ' newcompanyname is the only argument; the reply is cast straight to String with no
            ' trimming or checking.
            Dim results() As Object = Me.Invoke("FetchOldCompanyName", New Object() {newcompanyname})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FetchOldCompanyNameAsync(ByVal newcompanyname As String)
            Me.FetchOldCompanyNameAsync(newcompanyname, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FetchOldCompanyNameAsync(ByVal newcompanyname As String, ByVal userState As Object)
            If (Me.FetchOldCompanyNameOperationCompleted Is Nothing) Then
                Me.FetchOldCompanyNameOperationCompleted = AddressOf Me.OnFetchOldCompanyNameOperationCompleted
            End If
            ' Mirrors the blocking FetchOldCompanyName request; completion goes through the
            ' delegate cached on first use.
            Me.InvokeAsync("FetchOldCompanyName", New Object() {newcompanyname}, Me.FetchOldCompanyNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnFetchOldCompanyNameOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchOldCompanyNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchOldCompanyNameCompleted(Me, New FetchOldCompanyNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchDatabaseName", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchDatabaseName(ByVal companyID As String) As String
            ' Takes companyID and returns a String; the parameter spelling here differs from the
            ' companyid used elsewhere, but only its position in the array matters to Invoke.
            Dim results() As Object = Me.Invoke("FetchDatabaseName", New Object() {companyID})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FetchDatabaseNameAsync(ByVal companyID As String)
            Me.FetchDatabaseNameAsync(companyID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FetchDatabaseNameAsync(ByVal companyID As String, ByVal userState As Object)
            If (Me.FetchDatabaseNameOperationCompleted Is Nothing) Then
                Me.FetchDatabaseNameOperationCompleted = AddressOf Me.OnFetchDatabaseNameOperationCompleted
            End If
            ' One-element argument array matching the blocking FetchDatabaseName call.
            Me.InvokeAsync("FetchDatabaseName", New Object() {companyID}, Me.FetchDatabaseNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnFetchDatabaseNameOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchDatabaseNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchDatabaseNameCompleted(Me, New FetchDatabaseNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckEMailInvoiceModule", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckEMailInvoiceModule(ByVal companyID As String) As String
            ' Although the name reads like a yes or no check, the return type is String, so the
            ' reply is passed back as text without parsing.
            Dim results() As Object = Me.Invoke("CheckEMailInvoiceModule", New Object() {companyID})
            ' The String cast keeps Nothing as Nothing, so callers comparing the text must allow
            ' for it.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CheckEMailInvoiceModuleAsync(ByVal companyID As String)
            Me.CheckEMailInvoiceModuleAsync(companyID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CheckEMailInvoiceModuleAsync(ByVal companyID As String, ByVal userState As Object)
            If (Me.CheckEMailInvoiceModuleOperationCompleted Is Nothing) Then
                Me.CheckEMailInvoiceModuleOperationCompleted = AddressOf Me.OnCheckEMailInvoiceModuleOperationCompleted
            End If
            ' Sends companyID alone; the textual result reaches CheckEMailInvoiceModuleCompleted
            ' handlers inside Results.
            Me.InvokeAsync("CheckEMailInvoiceModule", New Object() {companyID}, Me.CheckEMailInvoiceModuleOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckEMailInvoiceModuleOperationCompleted(ByVal arg As Object)
            If (Not (Me.CheckEMailInvoiceModuleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckEMailInvoiceModuleCompleted(Me, New CheckEMailInvoiceModuleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Fetchmultiplepayguardforcustomer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Fetchmultiplepayguardforcustomer(ByVal companydbname As String, ByVal companyid As String, ByVal customername As String) As System.Data.DataSet
            ' The argument order starts with companydbname and then companyid, the reverse of most
            ' operations above, so keep the array in this order when editing.
            Dim results() As Object = Me.Invoke("Fetchmultiplepayguardforcustomer", New Object() {companydbname, companyid, customername})
            ' A reference cast of the first result; a reply with no set yields Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FetchmultiplepayguardforcustomerAsync(ByVal companydbname As String, ByVal companyid As String, ByVal customername As String)
            Me.FetchmultiplepayguardforcustomerAsync(companydbname, companyid, customername, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FetchmultiplepayguardforcustomerAsync(ByVal companydbname As String, ByVal companyid As String, ByVal customername As String, ByVal userState As Object)
            If (Me.FetchmultiplepayguardforcustomerOperationCompleted Is Nothing) Then
                Me.FetchmultiplepayguardforcustomerOperationCompleted = AddressOf Me.OnFetchmultiplepayguardforcustomerOperationCompleted
            End If
            ' Keeps the same reversed order as the blocking form: companydbname, companyid,
            ' customername.
            Me.InvokeAsync("Fetchmultiplepayguardforcustomer", New Object() {companydbname, companyid, customername}, Me.FetchmultiplepayguardforcustomerOperationCompleted, userState)
        End Sub
        
        Private Sub OnFetchmultiplepayguardforcustomerOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchmultiplepayguardforcustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' As with every operation, Error, Cancelled and UserState pass through unchanged
                ' for the handler to inspect.
                RaiseEvent FetchmultiplepayguardforcustomerCompleted(Me, New FetchmultiplepayguardforcustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchPayguardCustomers", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchPayguardCustomers(ByVal companydbname As String, ByVal companyid As String) As System.Data.DataSet
            ' Uses the same reversed order as Fetchmultiplepayguardforcustomer: companydbname
            ' first, then companyid.
            Dim results() As Object = Me.Invoke("FetchPayguardCustomers", New Object() {companydbname, companyid})
            ' The DataSet is returned by reference cast; an empty reply reaches the caller as
            ' Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FetchPayguardCustomersAsync(ByVal companydbname As String, ByVal companyid As String)
            ' Forwards to the overload that takes a userState, supplying Nothing, so completions
            ' of calls started here cannot be told apart.
            Me.FetchPayguardCustomersAsync(companydbname, companyid, Nothing)
        End Sub
        
    End Class
    
End Namespace
