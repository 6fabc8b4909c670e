' Acts as a client for a remote SOAP service, turning each operation into local calls that send
' document/literal wrapped requests and return the deserialized reply. Every operation follows one
' pattern: a blocking function packs its arguments into an object array in signature order, passes
' it to the base class Invoke and casts the first element of the result array. Next come two async
' overloads: the short one forwards Nothing as the user state, and the long one creates a shared
' completion delegate on first use and starts InvokeAsync. When the call finishes, the private
' handler raises that operation's completed event with the results, error, cancellation flag and
' user state.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Data

Namespace Fisoftonlineservice
    
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetKeyid", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetKeyid() As String
            ' New Object(-1) {} has an upper bound of -1, so the array has zero elements and the
            ' request carries no parameters. Invoke looks up the method by this name on the class
            ' to read its SOAP attribute, so the string must match the function's name.
            Dim results() As Object = Me.Invoke("GetKeyid", New Object(-1) {})
            ' Invoke returns one element per return value and out parameter, and element 0 is the
            ' return value. CType converts it to String; if the service returned no value, Nothing
            ' is returned.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetKeyidAsync()
            ' Passing Nothing as the user state means the caller cannot tell this call apart from
            ' other pending GetKeyid calls when the completed event fires.
            Me.GetKeyidAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetKeyidAsync(ByVal userState As Object)
            ' The delegate is created only on the first async call and then reused, so every async
            ' GetKeyid call on this instance ends in the same handler.
            If (Me.GetKeyidOperationCompleted Is Nothing) Then
                Me.GetKeyidOperationCompleted = AddressOf Me.OnGetKeyidOperationCompleted
            End If
            ' InvokeAsync returns at once, and the delegate runs when the response arrives or the
            ' call fails. The user state is handed back unchanged in the event args, so it is the
            ' only link between a call and its completion.
            Me.InvokeAsync("GetKeyid", New Object(-1) {}, Me.GetKeyidOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the completion object that InvokeAsync produced; typed as Object because the
        ''' callback delegate signature requires it.
        ''' </summary>
        Private Sub OnGetKeyidOperationCompleted(ByVal arg As Object)
            ' The check reads the event's backing field, so no event args are built when nobody
            ' has subscribed. In that case the result, including any error, is dropped without
            ' notice.
            If (Not (Me.GetKeyidCompletedEvent) Is Nothing) Then
                ' The base class always passes InvokeCompletedEventArgs to this callback, so the
                ' cast does not fail for calls started by GetKeyidAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error and cancellation flag are forwarded as they are, not thrown. A
                ' subscriber must check them before using the results array.
                RaiseEvent GetKeyidCompleted(Me, New GetKeyidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteGatewaydetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteGatewaydetail(ByVal keyid As String) As Boolean
            ' The single key is wrapped in a one-element array. Its position must match the
            ' parameter's position in the signature, because Invoke serializes the array by index
            ' against the method's parameters.
            Dim results() As Object = Me.Invoke("DeleteGatewaydetail", New Object() {keyid})
            ' CType from Object to Boolean unboxes the deserialized value. With Option Strict Off
            ' a Nothing result would become False, which cannot be told apart from a reply of
            ' False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteGatewaydetailAsync(ByVal keyid As String)
            ' Forwards to the two-argument overload with no user state, so all completions look
            ' the same to subscribers.
            Me.DeleteGatewaydetailAsync(keyid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteGatewaydetailAsync(ByVal keyid As String, ByVal userState As Object)
            ' Creating the delegate lazily keeps one instance per proxy. Calls that overlap share
            ' the handler and must be told apart through the user state.
            If (Me.DeleteGatewaydetailOperationCompleted Is Nothing) Then
                Me.DeleteGatewaydetailOperationCompleted = AddressOf Me.OnDeleteGatewaydetailOperationCompleted
            End If
            ' The key goes in the same single-element layout as in the blocking call, so both
            ' paths send identical requests.
            Me.InvokeAsync("DeleteGatewaydetail", New Object() {keyid}, Me.DeleteGatewaydetailOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Repeats the GetKeyid completion logic, raising the delete operation's event instead.
        ''' </summary>
        Private Sub OnDeleteGatewaydetailOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteGatewaydetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteGatewaydetailCompleted(Me, New DeleteGatewaydetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertGatewaySettingsofipcommerce", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertGatewaySettingsofipcommerce(ByVal dataset As System.Data.DataSet) As Boolean
            ' The DataSet is passed as the only argument and is serialized with its schema and
            ' rows into the request body. Changes made to it after this line are not sent.
            Dim results() As Object = Me.Invoke("InsertGatewaySettingsofipcommerce", New Object() {dataset})
            ' The Boolean reply is unboxed; a reply with no value yields False under Option Strict
            ' Off.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub InsertGatewaySettingsofipcommerceAsync(ByVal dataset As System.Data.DataSet)
            Me.InsertGatewaySettingsofipcommerceAsync(dataset, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InsertGatewaySettingsofipcommerceAsync(ByVal dataset As System.Data.DataSet, ByVal userState As Object)
            ' Same lazy delegate setup as the other operations; the field is specific to this
            ' operation, so its completions never reach another operation's event.
            If (Me.InsertGatewaySettingsofipcommerceOperationCompleted Is Nothing) Then
                Me.InsertGatewaySettingsofipcommerceOperationCompleted = AddressOf Me.OnInsertGatewaySettingsofipcommerceOperationCompleted
            End If
            ' The DataSet reference is captured in the argument array when the call starts.
            ' Changing the DataSet before the request is serialized can alter what is sent.
            Me.InvokeAsync("InsertGatewaySettingsofipcommerce", New Object() {dataset}, Me.InsertGatewaySettingsofipcommerceOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertGatewaySettingsofipcommerceOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertGatewaySettingsofipcommerceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertGatewaySettingsofipcommerceCompleted(Me, New InsertGatewaySettingsofipcommerceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchEmailServersettings", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchEmailServersettings(ByVal companyid As String) As System.Data.DataSet
            ' One string parameter is sent, and the reply is deserialized into a DataSet whose
            ' tables come from the response schema.
            Dim results() As Object = Me.Invoke("FetchEmailServersettings", New Object() {companyid})
            ' If the service returned no DataSet, CType yields Nothing, so callers must check for
            ' Nothing before reading tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub FetchEmailServersettingsAsync(ByVal companyid As String)
            Me.FetchEmailServersettingsAsync(companyid, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub FetchEmailServersettingsAsync(ByVal companyid As String, ByVal userState As Object)
            ' The first async call stores the handler delegate, and later calls skip this branch
            ' and reuse it.
            If (Me.FetchEmailServersettingsOperationCompleted Is Nothing) Then
                Me.FetchEmailServersettingsOperationCompleted = AddressOf Me.OnFetchEmailServersettingsOperationCompleted
            End If
            Me.InvokeAsync("FetchEmailServersettings", New Object() {companyid}, Me.FetchEmailServersettingsOperationCompleted, userState)
        End Sub
        
        Private Sub OnFetchEmailServersettingsOperationCompleted(ByVal arg As Object)
            If (Not (Me.FetchEmailServersettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FetchEmailServersettingsCompleted(Me, New FetchEmailServersettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertEmailSettings", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertEmailSettings(ByVal dataset As System.Data.DataSet) As Boolean
            ' Same request shape as the other DataSet insert: one DataSet argument and a Boolean
            ' reply taken from element 0.
            Dim results() As Object = Me.Invoke("InsertEmailSettings", New Object() {dataset})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub InsertEmailSettingsAsync(ByVal dataset As System.Data.DataSet)
            Me.InsertEmailSettingsAsync(dataset, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InsertEmailSettingsAsync(ByVal dataset As System.Data.DataSet, ByVal userState As Object)
            If (Me.InsertEmailSettingsOperationCompleted Is Nothing) Then
                Me.InsertEmailSettingsOperationCompleted = AddressOf Me.OnInsertEmailSettingsOperationCompleted
            End If
            ' Starts the non-blocking request. The outcome arrives only through the completed
            ' event, because this Sub returns nothing.
            Me.InvokeAsync("InsertEmailSettings", New Object() {dataset}, Me.InsertEmailSettingsOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertEmailSettingsOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertEmailSettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertEmailSettingsCompleted(Me, New InsertEmailSettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/inserttransctiondetail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function inserttransctiondetail(ByVal dataset As System.Data.DataSet) As Boolean
            ' The operation name must keep its exact spelling and case, because Invoke finds the
            ' method on this class by that string and the SOAP action in the attribute is built
            ' from the same spelling.
            Dim results() As Object = Me.Invoke("inserttransctiondetail", New Object() {dataset})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub inserttransctiondetailAsync(ByVal dataset As System.Data.DataSet)
            ' Supplies Nothing as the user state so callers without a tracking object can use the
            ' shorter overload.
            Me.inserttransctiondetailAsync(dataset, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub inserttransctiondetailAsync(ByVal dataset As System.Data.DataSet, ByVal userState As Object)
            If (Me.inserttransctiondetailOperationCompleted Is Nothing) Then
                Me.inserttransctiondetailOperationCompleted = AddressOf Me.OninserttransctiondetailOperationCompleted
            End If
            ' The argument array here must stay in step with the blocking version so both send the
            ' same request.
            Me.InvokeAsync("inserttransctiondetail", New Object() {dataset}, Me.inserttransctiondetailOperationCompleted, userState)
        End Sub
        
        Private Sub OninserttransctiondetailOperationCompleted(ByVal arg As Object)
            If (Not (Me.inserttransctiondetailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent inserttransctiondetailCompleted(Me, New inserttransctiondetailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertsalesDetailsforcompany", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertsalesDetailsforcompany(ByVal responsedataset As System.Data.DataSet, ByVal strCollection() As String) As Object
            ' Two arguments are sent in order: the DataSet and then the string array, which is
            ' serialized as a repeated element list. A Nothing array is sent as an absent or nil
            ' element rather than an empty list.
            Dim results() As Object = Me.Invoke("InsertsalesDetailsforcompany", New Object() {responsedataset, strCollection})
            ' Unlike the other operations the reply is returned uncast, so its runtime type is
            ' whatever the deserializer produced for an untyped return, and callers must test or
            ' convert it themselves.
            Return results(0)
        End Function
        
        '''<remarks/>
        Public Overloads Sub InsertsalesDetailsforcompanyAsync(ByVal responsedataset As System.Data.DataSet, ByVal strCollection() As String)
            Me.InsertsalesDetailsforcompanyAsync(responsedataset, strCollection, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InsertsalesDetailsforcompanyAsync(ByVal responsedataset As System.Data.DataSet, ByVal strCollection() As String, ByVal userState As Object)
            If (Me.InsertsalesDetailsforcompanyOperationCompleted Is Nothing) Then
                Me.InsertsalesDetailsforcompanyOperationCompleted = AddressOf Me.OnInsertsalesDetailsforcompanyOperationCompleted
            End If
            ' The DataSet and string array are captured by reference in this array, so the caller
            ' should not change them until the completed event fires.
            Me.InvokeAsync("InsertsalesDetailsforcompany", New Object() {responsedataset, strCollection}, Me.InsertsalesDetailsforcompanyOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertsalesDetailsforcompanyOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertsalesDetailsforcompanyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertsalesDetailsforcompanyCompleted(Me, New InsertsalesDetailsforcompanyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertVoidTransaction", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertVoidTransaction(ByVal databaseName As String, ByVal companyID As String, ByVal txnID As String, ByVal username As String, ByVal authcode As String) As Boolean
            ' Five strings are sent in the order databaseName, companyID, txnID, username,
            ' authcode. Swapping two same-typed arguments at a call site compiles without error
            ' but sends the wrong values.
            Dim results() As Object = Me.Invoke("InsertVoidTransaction", New Object() {databaseName, companyID, txnID, username, authcode})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub InsertVoidTransactionAsync(ByVal databaseName As String, ByVal companyID As String, ByVal txnID As String, ByVal username As String, ByVal authcode As String)
            Me.InsertVoidTransactionAsync(databaseName, companyID, txnID, username, authcode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InsertVoidTransactionAsync(ByVal databaseName As String, ByVal companyID As String, ByVal txnID As String, ByVal username As String, ByVal authcode As String, ByVal userState As Object)
            If (Me.InsertVoidTransactionOperationCompleted Is Nothing) Then
                Me.InsertVoidTransactionOperationCompleted = AddressOf Me.OnInsertVoidTransactionOperationCompleted
            End If
            ' Uses the same five-element order as the blocking call, so the request body is
            ' identical whichever path is used.
            Me.InvokeAsync("InsertVoidTransaction", New Object() {databaseName, companyID, txnID, username, authcode}, Me.InsertVoidTransactionOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertVoidTransactionOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertVoidTransactionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertVoidTransactionCompleted(Me, New InsertVoidTransactionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertVoidTransactions", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertVoidTransactions(ByVal databaseName As String, ByVal companyID As String, ByVal txnID As String, ByVal username As String, ByVal authcode As String, ByVal strCollection() As String) As Boolean
            ' Adds the string array as a sixth argument after the five strings used by the
            ' single-transaction form. Index 5 of the array must stay the array parameter.
            Dim results() As Object = Me.Invoke("InsertVoidTransactions", New Object() {databaseName, companyID, txnID, username, authcode, strCollection})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub InsertVoidTransactionsAsync(ByVal databaseName As String, ByVal companyID As String, ByVal txnID As String, ByVal username As String, ByVal authcode As String, ByVal strCollection() As String)
            Me.InsertVoidTransactionsAsync(databaseName, companyID, txnID, username, authcode, strCollection, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InsertVoidTransactionsAsync(ByVal databaseName As String, ByVal companyID As String, ByVal txnID As String, ByVal username As String, ByVal authcode As String, ByVal strCollection() As String, ByVal userState As Object)
            If (Me.InsertVoidTransactionsOperationCompleted Is Nothing) Then
                Me.InsertVoidTransactionsOperationCompleted = AddressOf Me.OnInsertVoidTransactionsOperationCompleted
            End If
            ' The six-element array mirrors the blocking call. The shared delegate field for this
            ' operation is separate from the one used by the single-transaction form.
            Me.InvokeAsync("InsertVoidTransactions", New Object() {databaseName, companyID, txnID, username, authcode, strCollection}, Me.InsertVoidTransactionsOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertVoidTransactionsOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsertVoidTransactionsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InsertVoidTransactionsCompleted(Me, New InsertVoidTransactionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/salesdetails", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function salesdetails(ByVal comapnyid As String, ByVal dbname As String, ByVal txnmode As String) As System.Data.DataSet
            ' The three strings are sent in signature order. The first parameter name is used as
            ' it stands, because wrapped serialization names each element after its parameter.
            Dim results() As Object = Me.Invoke("salesdetails", New Object() {comapnyid, dbname, txnmode})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub salesdetailsAsync(ByVal comapnyid As String, ByVal dbname As String, ByVal txnmode As String)
            Me.salesdetailsAsync(comapnyid, dbname, txnmode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub salesdetailsAsync(ByVal comapnyid As String, ByVal dbname As String, ByVal txnmode As String, ByVal userState As Object)
            If (Me.salesdetailsOperationCompleted Is Nothing) Then
                Me.salesdetailsOperationCompleted = AddressOf Me.OnsalesdetailsOperationCompleted
            End If
            ' Starts the sales query without blocking; the DataSet arrives through the completed
            ' event's results, not as a return value.
            Me.InvokeAsync("salesdetails", New Object() {comapnyid, dbname, txnmode}, Me.salesdetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnsalesdetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.salesdetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent salesdetailsCompleted(Me, New salesdetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetTxndetails", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTxndetails(ByVal companyid As String, ByVal dbname As String) As System.Data.DataSet
            ' Sends two strings and expects a DataSet, which becomes Nothing if the reply carries
            ' no value.
            Dim results() As Object = Me.Invoke("GetTxndetails", New Object() {companyid, dbname})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetTxndetailsAsync(ByVal companyid As String, ByVal dbname As String)
            Me.GetTxndetailsAsync(companyid, dbname, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetTxndetailsAsync(ByVal companyid As String, ByVal dbname As String, ByVal userState As Object)
            If (Me.GetTxndetailsOperationCompleted Is Nothing) Then
                Me.GetTxndetailsOperationCompleted = AddressOf Me.OnGetTxndetailsOperationCompleted
            End If
            ' Same two-element array as the blocking call; the user state passes through unchanged
            ' to the completed event.
            Me.InvokeAsync("GetTxndetails", New Object() {companyid, dbname}, Me.GetTxndetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTxndetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetTxndetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetTxndetailsCompleted(Me, New GetTxndetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCarddatatokenvalue", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCarddatatokenvalue(ByVal companyid As String, ByVal dbname As String, ByVal cname As String) As String
            ' The three-string request returns a single string value rather than a DataSet.
            Dim results() As Object = Me.Invoke("GetCarddatatokenvalue", New Object() {companyid, dbname, cname})
            ' CType to String passes a string through as it is and gives Nothing when the reply
            ' has no value, so callers should check before using it.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCarddatatokenvalueAsync(ByVal companyid As String, ByVal dbname As String, ByVal cname As String)
            Me.GetCarddatatokenvalueAsync(companyid, dbname, cname, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCarddatatokenvalueAsync(ByVal companyid As String, ByVal dbname As String, ByVal cname As String, ByVal userState As Object)
            If (Me.GetCarddatatokenvalueOperationCompleted Is Nothing) Then
                Me.GetCarddatatokenvalueOperationCompleted = AddressOf Me.OnGetCarddatatokenvalueOperationCompleted
            End If
            ' The handler delegate is set only once per proxy instance before the request starts.
            Me.InvokeAsync("GetCarddatatokenvalue", New Object() {companyid, dbname, cname}, Me.GetCarddatatokenvalueOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCarddatatokenvalueOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCarddatatokenvalueCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCarddatatokenvalueCompleted(Me, New GetCarddatatokenvalueCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/updatestatus", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updatestatus(ByVal companyid As String, ByVal dbname As String, ByVal txnid As String, ByVal username As String, ByVal authcode As String) As Boolean
            ' Same five-string shape as the void operations, but the order here starts with
            ' companyid and then dbname, the reverse of InsertVoidTransaction, so arguments cannot
            ' be copied across unchanged.
            Dim results() As Object = Me.Invoke("updatestatus", New Object() {companyid, dbname, txnid, username, authcode})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updatestatusAsync(ByVal companyid As String, ByVal dbname As String, ByVal txnid As String, ByVal username As String, ByVal authcode As String)
            Me.updatestatusAsync(companyid, dbname, txnid, username, authcode, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updatestatusAsync(ByVal companyid As String, ByVal dbname As String, ByVal txnid As String, ByVal username As String, ByVal authcode As String, ByVal userState As Object)
            If (Me.updatestatusOperationCompleted Is Nothing) Then
                Me.updatestatusOperationCompleted = AddressOf Me.OnupdatestatusOperationCompleted
            End If
            ' Keeps the blocking call's argument order; a mismatch between the two paths would
            ' send different requests for the same call.
            Me.InvokeAsync("updatestatus", New Object() {companyid, dbname, txnid, username, authcode}, Me.updatestatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnupdatestatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.updatestatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updatestatusCompleted(Me, New updatestatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/updatesequencenumber", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updatesequencenumber(ByVal sequencenumber As String, ByVal seq As String, ByVal ptlsseq As String) As Boolean
            ' Three strings are sent in order; all are typed String, so the compiler cannot catch
            ' a swapped pair.
            Dim results() As Object = Me.Invoke("updatesequencenumber", New Object() {sequencenumber, seq, ptlsseq})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updatesequencenumberAsync(ByVal sequencenumber As String, ByVal seq As String, ByVal ptlsseq As String)
            Me.updatesequencenumberAsync(sequencenumber, seq, ptlsseq, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updatesequencenumberAsync(ByVal sequencenumber As String, ByVal seq As String, ByVal ptlsseq As String, ByVal userState As Object)
            If (Me.updatesequencenumberOperationCompleted Is Nothing) Then
                Me.updatesequencenumberOperationCompleted = AddressOf Me.OnupdatesequencenumberOperationCompleted
            End If
            ' Starts the update without blocking; the Boolean result is available only in the
            ' completed event.
            Me.InvokeAsync("updatesequencenumber", New Object() {sequencenumber, seq, ptlsseq}, Me.updatesequencenumberOperationCompleted, userState)
        End Sub
        
        Private Sub OnupdatesequencenumberOperationCompleted(ByVal arg As Object)
            If (Not (Me.updatesequencenumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updatesequencenumberCompleted(Me, New updatesequencenumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/updatecompanyversion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updatecompanyversion(ByVal companyname As String, ByVal version As String) As Boolean
            ' Two strings, name then version, are sent, and the Boolean reply is unboxed from
            ' element 0.
            Dim results() As Object = Me.Invoke("updatecompanyversion", New Object() {companyname, version})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updatecompanyversionAsync(ByVal companyname As String, ByVal version As String)
            Me.updatecompanyversionAsync(companyname, version, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updatecompanyversionAsync(ByVal companyname As String, ByVal version As String, ByVal userState As Object)
            If (Me.updatecompanyversionOperationCompleted Is Nothing) Then
                Me.updatecompanyversionOperationCompleted = AddressOf Me.OnupdatecompanyversionOperationCompleted
            End If
            ' Lazily stores and reuses this operation's completion delegate, as every other
            ' operation does.
            Me.InvokeAsync("updatecompanyversion", New Object() {companyname, version}, Me.updatecompanyversionOperationCompleted, userState)
        End Sub
        
        Private Sub OnupdatecompanyversionOperationCompleted(ByVal arg As Object)
            If (Not (Me.updatecompanyversionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent updatecompanyversionCompleted(Me, New updatecompanyversionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ValidateTxnumber", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidateTxnumber(ByVal companyid As String, ByVal dbname As String, ByVal txnnumber As String) As System.Data.DataTable
            ' This operation returns a DataTable rather than a DataSet; it is deserialized on its
            ' own, with the table's schema included in the reply.
            Dim results() As Object = Me.Invoke("ValidateTxnumber", New Object() {companyid, dbname, txnnumber})
            ' CType to DataTable throws InvalidCastException if the reply deserializes to another
            ' type, and yields Nothing for an empty reply.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ValidateTxnumberAsync(ByVal companyid As String, ByVal dbname As String, ByVal txnnumber As String)
            Me.ValidateTxnumberAsync(companyid, dbname, txnnumber, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ValidateTxnumberAsync(ByVal companyid As String, ByVal dbname As String, ByVal txnnumber As String, ByVal userState As Object)
            If (Me.ValidateTxnumberOperationCompleted Is Nothing) Then
                Me.ValidateTxnumberOperationCompleted = AddressOf Me.OnValidateTxnumberOperationCompleted
            End If
            ' The three strings go in the same order as in the blocking call, and the result
            ' reaches subscribers through the completed event.
            Me.InvokeAsync("ValidateTxnumber", New Object() {companyid, dbname, txnnumber}, Me.ValidateTxnumberOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidateTxnumberOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidateTxnumberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ValidateTxnumberCompleted(Me, New ValidateTxnumberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/checkInvoiceTxn", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function checkInvoiceTxn(ByVal companyid As String, ByVal dbname As String, ByVal Qbrefnum As String) As System.Data.DataSet
            ' Sends companyid, dbname and the reference number in that order and expects a DataSet
            ' in element 0.
            Dim results() As Object = Me.Invoke("checkInvoiceTxn", New Object() {companyid, dbname, Qbrefnum})
            ' As with the other DataSet replies, an empty reply gives Nothing, so the caller must
            ' check it before reading any table.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub checkInvoiceTxnAsync(ByVal companyid As String, ByVal dbname As String, ByVal Qbrefnum As String)
            ' Forwards to the overload that takes a user state, passing Nothing, so completions of
            ' this call cannot be told apart by state.
            Me.checkInvoiceTxnAsync(companyid, dbname, Qbrefnum, Nothing)
        End Sub
        
    End Class
    
End Namespace
