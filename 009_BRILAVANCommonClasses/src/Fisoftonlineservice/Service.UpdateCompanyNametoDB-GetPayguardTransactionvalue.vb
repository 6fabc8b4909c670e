' Exposes a set of remote SOAP operations as ordinary .NET methods on a SoapHttpClientProtocol
' subclass, so callers pass plain strings, string arrays and DataSets and get back Booleans,
' strings or DataSets. Each operation comes in three forms. The blocking method hands its
' arguments to Invoke and casts element 0 of the reply. Two asynchronous overloads go through
' InvokeAsync with a per-operation completion delegate that is created once and then cached on the
' instance. That delegate's handler turns the untyped completion data into typed event args and
' raises the operation's Completed event, so a caller must subscribe before the call ends or the
' outcome is lost.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Fisoftonlineservice
    
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The attribute fixes the SOAP action and the request and response namespaces. Literal use
        ''' with the Wrapped style means the four arguments travel as child elements of one element
        ''' named after the operation, described by XML schema and not SOAP-encoded. The server must
        ''' expect exactly this shape for its parameters to bind.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateCompanyNametoDB", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateCompanyNametoDB(ByVal companyName As String, ByVal qbVersion As String, ByVal qbFilePath As String, ByVal activationCode As String) As Boolean
            ' Invoke looks up this method's metadata by the name string, so the string must match
            ' the .NET method name and the array must list the arguments in declared parameter
            ' order. A SOAP fault returned by the server surfaces here as a SoapException, not as
            ' a False result.
            Dim results() As Object = Me.Invoke("UpdateCompanyNametoDB", New Object() {companyName, qbVersion, qbFilePath, activationCode})
            ' The reply array holds the return value first, followed by any out parameters; this
            ' operation has none, so element 0 is the Boolean answer.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state. Use the other overload when several calls run at once
        ''' and their completions must be told apart.
        ''' </summary>
        Public Overloads Sub UpdateCompanyNametoDBAsync(ByVal companyName As String, ByVal qbVersion As String, ByVal qbFilePath As String, ByVal activationCode As String)
            Me.UpdateCompanyNametoDBAsync(companyName, qbVersion, qbFilePath, activationCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns immediately. The outcome arrives later through UpdateCompanyNametoDBCompleted,
        ''' posted to the synchronization context that was current when this overload ran; on a UI
        ''' thread, that is the UI thread.
        ''' </summary>
        Public Overloads Sub UpdateCompanyNametoDBAsync(ByVal companyName As String, ByVal qbVersion As String, ByVal qbFilePath As String, ByVal activationCode As String, ByVal userState As Object)
            ' The callback delegate is built on first use only and then reused by every later
            ' asynchronous call of this operation on the same instance.
            If (Me.UpdateCompanyNametoDBOperationCompleted Is Nothing) Then
                Me.UpdateCompanyNametoDBOperationCompleted = AddressOf Me.OnUpdateCompanyNametoDBOperationCompleted
            End If
            ' userState is handed back unchanged in the completion args and is the key CancelAsync
            ' uses to find this call.
            Me.InvokeAsync("UpdateCompanyNametoDB", New Object() {companyName, qbVersion, qbFilePath, activationCode}, Me.UpdateCompanyNametoDBOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs after the call ends, whether it returned, faulted or was cancelled. The protocol
        ''' passes its InvokeCompletedEventArgs as a plain Object, so it is cast back here.
        ''' </summary>
        Private Sub OnUpdateCompanyNametoDBOperationCompleted(ByVal arg As Object)
            ' UpdateCompanyNametoDBCompletedEvent is the event's backing delegate. With no
            ' subscribers the result, including any error, is discarded without notice.
            If (Not (Me.UpdateCompanyNametoDBCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the same untyped Results array that the blocking method
                ' reads, so a handler sees the same element 0, together with the error,
                ' cancellation flag and user state.
                RaiseEvent UpdateCompanyNametoDBCompleted(Me, New UpdateCompanyNametoDBCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The single activation code is the only element inside the request wrapper.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/FetchCompanyDetailsByActivationCode", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FetchCompanyDetailsByActivationCode(ByVal activationCode As String) As System.Data.DataSet
            ' Blocks until the reply arrives. Apart from its parameter and return type, it follows
            ' the same Invoke path as UpdateCompanyNametoDB.
            Dim results() As Object = Me.Invoke("FetchCompanyDetailsByActivationCode", New Object() {activationCode})
            ' A DataSet reply is rebuilt locally from its serialized schema and rows, so the
            ' caller gets a detached copy with no link to the server's data source.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state to the overload below.
        ''' </summary>
        Public Overloads Sub FetchCompanyDetailsByActivationCodeAsync(ByVal activationCode As String)
            Me.FetchCompanyDetailsByActivationCodeAsync(activationCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion is reported through FetchCompanyDetailsByActivationCodeCompleted; a handler
        ''' reading the DataSet must first check the error and cancellation fields of the args.
        ''' </summary>
        Public Overloads Sub FetchCompanyDetailsByActivationCodeAsync(ByVal activationCode As String, ByVal userState As Object)
            ' The delegate is cached so that repeated lookups reuse one callback.
            If (Me.FetchCompanyDetailsByActivationCodeOperationCompleted Is Nothing) Then
                Me.FetchCompanyDetailsByActivationCodeOperationCompleted = AddressOf Me.OnFetchCompanyDetailsByActivationCodeOperationCompleted
            End If
            ' The argument array here must match the blocking method's parameter list, because
            ' InvokeAsync resolves the operation by the same name.
            Me.InvokeAsync("FetchCompanyDetailsByActivationCode", New Object() {activationCode}, Me.FetchCompanyDetailsByActivationCodeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the protocol's completion data into the operation's own event args.
        ''' </summary>
        Private Sub OnFetchCompanyDetailsByActivationCodeOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the fetched DataSet is dropped.
            If (Not (Me.FetchCompanyDetailsByActivationCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args keep the raw Results array, so element 0 is the DataSet the blocking
                ' call would have returned.
                RaiseEvent FetchCompanyDetailsByActivationCodeCompleted(Me, New FetchCompanyDetailsByActivationCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' All four values, including payguardValue and companyID, are sent as strings; any numeric
        ''' meaning is left to the caller and the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpgradePayguardValues", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpgradePayguardValues(ByVal customerName As String, ByVal payguardValue As String, ByVal dbName As String, ByVal companyID As String) As Boolean
            ' Array order follows the signature: customerName, payguardValue, dbName, companyID.
            ' Reordering the parameters without reordering this array would send values under the
            ' wrong element names.
            Dim results() As Object = Me.Invoke("UpgradePayguardValues", New Object() {customerName, payguardValue, dbName, companyID})
            ' Element 0 holds the Boolean returned by the server.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no user state.
        ''' </summary>
        Public Overloads Sub UpgradePayguardValuesAsync(ByVal customerName As String, ByVal payguardValue As String, ByVal dbName As String, ByVal companyID As String)
            Me.UpgradePayguardValuesAsync(customerName, payguardValue, dbName, companyID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the upgrade without blocking; the Boolean outcome is delivered through
        ''' UpgradePayguardValuesCompleted.
        ''' </summary>
        Public Overloads Sub UpgradePayguardValuesAsync(ByVal customerName As String, ByVal payguardValue As String, ByVal dbName As String, ByVal companyID As String, ByVal userState As Object)
            ' Lazy creation keeps one delegate per instance for this operation.
            If (Me.UpgradePayguardValuesOperationCompleted Is Nothing) Then
                Me.UpgradePayguardValuesOperationCompleted = AddressOf Me.OnUpgradePayguardValuesOperationCompleted
            End If
            ' The same four values in the same order as the blocking call.
            Me.InvokeAsync("UpgradePayguardValues", New Object() {customerName, payguardValue, dbName, companyID}, Me.UpgradePayguardValuesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called on the captured synchronization context once the upgrade call finishes.
        ''' </summary>
        Private Sub OnUpgradePayguardValuesOperationCompleted(ByVal arg As Object)
            ' The event is raised only if a handler is attached.
            If (Not (Me.UpgradePayguardValuesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Packs the completion data into UpgradePayguardValuesCompletedEventArgs for typed
                ' access to the Boolean.
                RaiseEvent UpgradePayguardValuesCompleted(Me, New UpgradePayguardValuesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The whole DataSet, schema included, is serialized into the request body, so request size
        ''' grows with the number of rows it holds.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpgradeTRCValues", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpgradeTRCValues(ByVal dsPayGuards As System.Data.DataSet, ByVal dbName As String, ByVal companyID As String) As Boolean
            ' The DataSet object itself goes into the argument array and is read while the request
            ' is written, so its contents at that moment are what gets sent.
            Dim results() As Object = Me.Invoke("UpgradeTRCValues", New Object() {dsPayGuards, dbName, companyID})
            ' Element 0 is the server's Boolean reply.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub UpgradeTRCValuesAsync(ByVal dsPayGuards As System.Data.DataSet, ByVal dbName As String, ByVal companyID As String)
            Me.UpgradeTRCValuesAsync(dsPayGuards, dbName, companyID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Serialization of dsPayGuards happens during the asynchronous send, after this method has
        ''' returned, so changing the DataSet before completion can change what is sent.
        ''' </summary>
        Public Overloads Sub UpgradeTRCValuesAsync(ByVal dsPayGuards As System.Data.DataSet, ByVal dbName As String, ByVal companyID As String, ByVal userState As Object)
            ' The delegate is created once and then reused.
            If (Me.UpgradeTRCValuesOperationCompleted Is Nothing) Then
                Me.UpgradeTRCValuesOperationCompleted = AddressOf Me.OnUpgradeTRCValuesOperationCompleted
            End If
            ' Same three arguments, in the same order, as the blocking UpgradeTRCValues.
            Me.InvokeAsync("UpgradeTRCValues", New Object() {dsPayGuards, dbName, companyID}, Me.UpgradeTRCValuesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the TRC upgrade.
        ''' </summary>
        Private Sub OnUpgradeTRCValuesOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when no one has subscribed.
            If (Not (Me.UpgradeTRCValuesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the Boolean result and status in UpgradeTRCValuesCompletedEventArgs.
                RaiseEvent UpgradeTRCValuesCompleted(Me, New UpgradeTRCValuesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The string array is written as a repeated list of elements inside a single parameter
        ''' element, so entry order is kept on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendPaymentReceipt", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendPaymentReceipt(ByVal lstPaymentDetails() As String) As Boolean
            ' The explicit wrapper makes the String array one argument. Passing lstPaymentDetails
            ' directly would let array covariance treat it as the argument list itself, turning
            ' each string into a separate parameter.
            Dim results() As Object = Me.Invoke("SendPaymentReceipt", New Object() {lstPaymentDetails})
            ' Element 0 is the Boolean returned for the receipt request.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Overload without a user state.
        ''' </summary>
        Public Overloads Sub SendPaymentReceiptAsync(ByVal lstPaymentDetails() As String)
            Me.SendPaymentReceiptAsync(lstPaymentDetails, Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns immediately; the Boolean arrives through SendPaymentReceiptCompleted.
        ''' </summary>
        Public Overloads Sub SendPaymentReceiptAsync(ByVal lstPaymentDetails() As String, ByVal userState As Object)
            ' Creates and caches the completion delegate on first use.
            If (Me.SendPaymentReceiptOperationCompleted Is Nothing) Then
                Me.SendPaymentReceiptOperationCompleted = AddressOf Me.OnSendPaymentReceiptOperationCompleted
            End If
            ' The array is wrapped here in the same way as in the blocking call, for the same
            ' reason.
            Me.InvokeAsync("SendPaymentReceipt", New Object() {lstPaymentDetails}, Me.SendPaymentReceiptOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the receipt call completes, faults or is cancelled.
        ''' </summary>
        Private Sub OnSendPaymentReceiptOperationCompleted(ByVal arg As Object)
            ' Skipped when there is no subscriber.
            If (Not (Me.SendPaymentReceiptCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Exposes the raw results through SendPaymentReceiptCompletedEventArgs.
                RaiseEvent SendPaymentReceiptCompleted(Me, New SendPaymentReceiptCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Declared as a Sub, so the operation returns no value and a caller sees only success or
        ''' an exception.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendEmailInvoce", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SendEmailInvoce(ByVal customerMailID As String, ByVal ccAddress As String, ByVal mailBody As String, ByVal htmlContent As String, ByVal invoiceNumber As String, ByVal companyName As String)
            ' The reply array is ignored; reaching the next line only means no fault or transport
            ' error was thrown.
            Me.Invoke("SendEmailInvoce", New Object() {customerMailID, ccAddress, mailBody, htmlContent, invoiceNumber, companyName})
        End Sub
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub SendEmailInvoceAsync(ByVal customerMailID As String, ByVal ccAddress As String, ByVal mailBody As String, ByVal htmlContent As String, ByVal invoiceNumber As String, ByVal companyName As String)
            Me.SendEmailInvoceAsync(customerMailID, ccAddress, mailBody, htmlContent, invoiceNumber, companyName, Nothing)
        End Sub
        
        ''' <summary>
        ''' All six strings are sent in this order; a handler on SendEmailInvoceCompleted learns
        ''' only whether the call failed or was cancelled.
        ''' </summary>
        Public Overloads Sub SendEmailInvoceAsync(ByVal customerMailID As String, ByVal ccAddress As String, ByVal mailBody As String, ByVal htmlContent As String, ByVal invoiceNumber As String, ByVal companyName As String, ByVal userState As Object)
            ' The delegate is built once and reused afterwards.
            If (Me.SendEmailInvoceOperationCompleted Is Nothing) Then
                Me.SendEmailInvoceOperationCompleted = AddressOf Me.OnSendEmailInvoceOperationCompleted
            End If
            ' The argument order must stay aligned with the blocking SendEmailInvoce signature.
            Me.InvokeAsync("SendEmailInvoce", New Object() {customerMailID, ccAddress, mailBody, htmlContent, invoiceNumber, companyName}, Me.SendEmailInvoceOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the e-mail call, which has no result to deliver.
        ''' </summary>
        Private Sub OnSendEmailInvoceOperationCompleted(ByVal arg As Object)
            ' Raised only when a handler is attached.
            If (Not (Me.SendEmailInvoceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs is used because there is no return value; its
                ' error, cancellation and user-state fields are all the handler gets.
                RaiseEvent SendEmailInvoceCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A single activation code is sent, and a DataSet comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetLicenseDetailsByActivationCode", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLicenseDetailsByActivationCode(ByVal activationCode As String) As System.Data.DataSet
            ' Synchronous round trip with one argument.
            Dim results() As Object = Me.Invoke("GetLicenseDetailsByActivationCode", New Object() {activationCode})
            ' The DataSet is rebuilt locally from the reply XML.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' No user state is attached.
        ''' </summary>
        Public Overloads Sub GetLicenseDetailsByActivationCodeAsync(ByVal activationCode As String)
            Me.GetLicenseDetailsByActivationCodeAsync(activationCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' The license DataSet arrives through GetLicenseDetailsByActivationCodeCompleted.
        ''' </summary>
        Public Overloads Sub GetLicenseDetailsByActivationCodeAsync(ByVal activationCode As String, ByVal userState As Object)
            ' The delegate is cached after first use.
            If (Me.GetLicenseDetailsByActivationCodeOperationCompleted Is Nothing) Then
                Me.GetLicenseDetailsByActivationCodeOperationCompleted = AddressOf Me.OnGetLicenseDetailsByActivationCodeOperationCompleted
            End If
            ' The name and argument list must match the blocking method.
            Me.InvokeAsync("GetLicenseDetailsByActivationCode", New Object() {activationCode}, Me.GetLicenseDetailsByActivationCodeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of the license lookup.
        ''' </summary>
        Private Sub OnGetLicenseDetailsByActivationCodeOperationCompleted(ByVal arg As Object)
            ' Without subscribers, the result is lost.
            If (Not (Me.GetLicenseDetailsByActivationCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry the DataSet in element 0 of Results.
                RaiseEvent GetLicenseDetailsByActivationCodeCompleted(Me, New GetLicenseDetailsByActivationCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The query text is passed through unchanged, and the server's string reply is returned
        ''' unparsed, so its date format depends on the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GateCurrentDateFromServer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GateCurrentDateFromServer(ByVal query As String) As String
            ' Sends the single query argument.
            Dim results() As Object = Me.Invoke("GateCurrentDateFromServer", New Object() {query})
            ' Element 0 is the server's string; callers that need a date must parse it themselves.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GateCurrentDateFromServerAsync(ByVal query As String)
            Me.GateCurrentDateFromServerAsync(query, Nothing)
        End Sub
        
        ''' <summary>
        ''' The string reply is delivered through GateCurrentDateFromServerCompleted.
        ''' </summary>
        Public Overloads Sub GateCurrentDateFromServerAsync(ByVal query As String, ByVal userState As Object)
            ' One delegate is created per instance.
            If (Me.GateCurrentDateFromServerOperationCompleted Is Nothing) Then
                Me.GateCurrentDateFromServerOperationCompleted = AddressOf Me.OnGateCurrentDateFromServerOperationCompleted
            End If
            ' Mirrors the blocking call's single argument.
            Me.InvokeAsync("GateCurrentDateFromServer", New Object() {query}, Me.GateCurrentDateFromServerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the server-date request.
        ''' </summary>
        Private Sub OnGateCurrentDateFromServerOperationCompleted(ByVal arg As Object)
            ' Raised only when subscribed.
            If (Not (Me.GateCurrentDateFromServerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the string result with its status fields.
                RaiseEvent GateCurrentDateFromServerCompleted(Me, New GateCurrentDateFromServerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The operation takes no parameters, so the request wrapper element is empty.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GateMD5HashCodeBrilaVanUpdate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GateMD5HashCodeBrilaVanUpdate() As String
            ' New Object(-1) {} is a zero-length array (upper bound -1), matching the operation's
            ' zero parameters.
            Dim results() As Object = Me.Invoke("GateMD5HashCodeBrilaVanUpdate", New Object(-1) {})
            ' Element 0 is the string returned by the server.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Overload without a user state.
        ''' </summary>
        Public Overloads Sub GateMD5HashCodeBrilaVanUpdateAsync()
            Me.GateMD5HashCodeBrilaVanUpdateAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The string result arrives through GateMD5HashCodeBrilaVanUpdateCompleted.
        ''' </summary>
        Public Overloads Sub GateMD5HashCodeBrilaVanUpdateAsync(ByVal userState As Object)
            ' The delegate is created on first use only.
            If (Me.GateMD5HashCodeBrilaVanUpdateOperationCompleted Is Nothing) Then
                Me.GateMD5HashCodeBrilaVanUpdateOperationCompleted = AddressOf Me.OnGateMD5HashCodeBrilaVanUpdateOperationCompleted
            End If
            ' Uses the same empty argument array as the blocking call.
            Me.InvokeAsync("GateMD5HashCodeBrilaVanUpdate", New Object(-1) {}, Me.GateMD5HashCodeBrilaVanUpdateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of the hash request.
        ''' </summary>
        Private Sub OnGateMD5HashCodeBrilaVanUpdateOperationCompleted(ByVal arg As Object)
            ' Skipped when nobody listens.
            If (Not (Me.GateMD5HashCodeBrilaVanUpdateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string result and status are packed into typed args.
                RaiseEvent GateMD5HashCodeBrilaVanUpdateCompleted(Me, New GateMD5HashCodeBrilaVanUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A parameterless operation that returns a string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Getlatestversion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Getlatestversion() As String
            ' The empty array is sent because the operation has no arguments.
            Dim results() As Object = Me.Invoke("Getlatestversion", New Object(-1) {})
            ' The server's string is returned as is.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub GetlatestversionAsync()
            Me.GetlatestversionAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The result is reported through GetlatestversionCompleted.
        ''' </summary>
        Public Overloads Sub GetlatestversionAsync(ByVal userState As Object)
            ' The cached delegate is reused on every later call.
            If (Me.GetlatestversionOperationCompleted Is Nothing) Then
                Me.GetlatestversionOperationCompleted = AddressOf Me.OnGetlatestversionOperationCompleted
            End If
            ' Same empty argument list as the blocking method.
            Me.InvokeAsync("Getlatestversion", New Object(-1) {}, Me.GetlatestversionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the version request.
        ''' </summary>
        Private Sub OnGetlatestversionOperationCompleted(ByVal arg As Object)
            ' No event is raised without a handler.
            If (Not (Me.GetlatestversionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args expose the version string from Results.
                RaiseEvent GetlatestversionCompleted(Me, New GetlatestversionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The string returned here is computed by the server, not read from the local machine.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetIpAddress", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetIpAddress() As String
            ' No arguments are sent.
            Dim results() As Object = Me.Invoke("GetIpAddress", New Object(-1) {})
            ' Element 0 is the server's string reply.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' No user state is attached.
        ''' </summary>
        Public Overloads Sub GetIpAddressAsync()
            Me.GetIpAddressAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The string arrives through GetIpAddressCompleted.
        ''' </summary>
        Public Overloads Sub GetIpAddressAsync(ByVal userState As Object)
            ' The delegate is created once per instance.
            If (Me.GetIpAddressOperationCompleted Is Nothing) Then
                Me.GetIpAddressOperationCompleted = AddressOf Me.OnGetIpAddressOperationCompleted
            End If
            ' Same empty argument array as the blocking call.
            Me.InvokeAsync("GetIpAddress", New Object(-1) {}, Me.GetIpAddressOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of the address request.
        ''' </summary>
        Private Sub OnGetIpAddressOperationCompleted(ByVal arg As Object)
            ' Raised only with subscribers.
            If (Not (Me.GetIpAddressCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the string result with its status.
                RaiseEvent GetIpAddressCompleted(Me, New GetIpAddressCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CompanyId is sent as a string even if it is numeric on the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetEmailIdCompany", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetEmailIdCompany(ByVal CompanyId As String) As String
            ' Single-argument synchronous call.
            Dim results() As Object = Me.Invoke("GetEmailIdCompany", New Object() {CompanyId})
            ' Returns the server's string reply.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetEmailIdCompanyAsync(ByVal CompanyId As String)
            Me.GetEmailIdCompanyAsync(CompanyId, Nothing)
        End Sub
        
        ''' <summary>
        ''' The reply is reported through GetEmailIdCompanyCompleted.
        ''' </summary>
        Public Overloads Sub GetEmailIdCompanyAsync(ByVal CompanyId As String, ByVal userState As Object)
            ' The delegate is built once and reused.
            If (Me.GetEmailIdCompanyOperationCompleted Is Nothing) Then
                Me.GetEmailIdCompanyOperationCompleted = AddressOf Me.OnGetEmailIdCompanyOperationCompleted
            End If
            ' Mirrors the blocking method's argument.
            Me.InvokeAsync("GetEmailIdCompany", New Object() {CompanyId}, Me.GetEmailIdCompanyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for this lookup.
        ''' </summary>
        Private Sub OnGetEmailIdCompanyOperationCompleted(ByVal arg As Object)
            ' Results are dropped without a subscriber.
            If (Not (Me.GetEmailIdCompanyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry the reply string.
                RaiseEvent GetEmailIdCompanyCompleted(Me, New GetEmailIdCompanyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One string goes in and one string comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCompanyNameOnMail", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCompanyNameOnMail(ByVal Companyname As String) As String
            ' Sends Companyname as the only wrapped element.
            Dim results() As Object = Me.Invoke("GetCompanyNameOnMail", New Object() {Companyname})
            ' Element 0 is the string reply.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' No user state is attached.
        ''' </summary>
        Public Overloads Sub GetCompanyNameOnMailAsync(ByVal Companyname As String)
            Me.GetCompanyNameOnMailAsync(Companyname, Nothing)
        End Sub
        
        ''' <summary>
        ''' The result arrives through GetCompanyNameOnMailCompleted.
        ''' </summary>
        Public Overloads Sub GetCompanyNameOnMailAsync(ByVal Companyname As String, ByVal userState As Object)
            ' The delegate is cached after its first creation.
            If (Me.GetCompanyNameOnMailOperationCompleted Is Nothing) Then
                Me.GetCompanyNameOnMailOperationCompleted = AddressOf Me.OnGetCompanyNameOnMailOperationCompleted
            End If
            ' Same single argument as the blocking call.
            Me.InvokeAsync("GetCompanyNameOnMail", New Object() {Companyname}, Me.GetCompanyNameOnMailOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of this request.
        ''' </summary>
        Private Sub OnGetCompanyNameOnMailOperationCompleted(ByVal arg As Object)
            ' Raised only if a handler is attached.
            If (Not (Me.GetCompanyNameOnMailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Packs the reply into typed args.
                RaiseEvent GetCompanyNameOnMailCompleted(Me, New GetCompanyNameOnMailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a string array and returns one string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Helloworld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Helloworld(ByVal s() As String) As String
            ' The explicit wrapper keeps s as a single argument, for the same covariance reason as
            ' in SendPaymentReceipt.
            Dim results() As Object = Me.Invoke("Helloworld", New Object() {s})
            ' Returns element 0 as a string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub HelloworldAsync(ByVal s() As String)
            Me.HelloworldAsync(s, Nothing)
        End Sub
        
        ''' <summary>
        ''' The result is delivered through HelloworldCompleted.
        ''' </summary>
        Public Overloads Sub HelloworldAsync(ByVal s() As String, ByVal userState As Object)
            ' The delegate is created on first use.
            If (Me.HelloworldOperationCompleted Is Nothing) Then
                Me.HelloworldOperationCompleted = AddressOf Me.OnHelloworldOperationCompleted
            End If
            ' The array is wrapped exactly as in the blocking call.
            Me.InvokeAsync("Helloworld", New Object() {s}, Me.HelloworldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for this call.
        ''' </summary>
        Private Sub OnHelloworldOperationCompleted(ByVal arg As Object)
            ' Skipped without subscribers.
            If (Not (Me.HelloworldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Exposes the string result through typed args.
                RaiseEvent HelloworldCompleted(Me, New HelloworldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The three strings are sent in the order companyid, dbname, customername.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetTrcvalue", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTrcvalue(ByVal companyid As String, ByVal dbname As String, ByVal customername As String) As String
            ' The array order must match the signature, or values are sent under the wrong element
            ' names.
            Dim results() As Object = Me.Invoke("GetTrcvalue", New Object() {companyid, dbname, customername})
            ' The string reply is returned unparsed.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' No user state is attached.
        ''' </summary>
        Public Overloads Sub GetTrcvalueAsync(ByVal companyid As String, ByVal dbname As String, ByVal customername As String)
            Me.GetTrcvalueAsync(companyid, dbname, customername, Nothing)
        End Sub
        
        ''' <summary>
        ''' The result arrives through GetTrcvalueCompleted.
        ''' </summary>
        Public Overloads Sub GetTrcvalueAsync(ByVal companyid As String, ByVal dbname As String, ByVal customername As String, ByVal userState As Object)
            ' One delegate is kept per instance.
            If (Me.GetTrcvalueOperationCompleted Is Nothing) Then
                Me.GetTrcvalueOperationCompleted = AddressOf Me.OnGetTrcvalueOperationCompleted
            End If
            ' Same three arguments as the blocking method.
            Me.InvokeAsync("GetTrcvalue", New Object() {companyid, dbname, customername}, Me.GetTrcvalueOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the TRC lookup.
        ''' </summary>
        Private Sub OnGetTrcvalueOperationCompleted(ByVal arg As Object)
            ' Raised only when subscribed.
            If (Not (Me.GetTrcvalueCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the string result and its status.
                RaiseEvent GetTrcvalueCompleted(Me, New GetTrcvalueCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes four strings and returns a string; PayguardValue is sent as text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPayguardTransactionvalue", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPayguardTransactionvalue(ByVal companyid As String, ByVal dbname As String, ByVal customername As String, ByVal PayguardValue As String) As String
            ' Argument order follows the signature: companyid, dbname, customername,
            ' PayguardValue.
            Dim results() As Object = Me.Invoke("GetPayguardTransactionvalue", New Object() {companyid, dbname, customername, PayguardValue})
            ' Element 0 is the server's string reply.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub GetPayguardTransactionvalueAsync(ByVal companyid As String, ByVal dbname As String, ByVal customername As String, ByVal PayguardValue As String)
            Me.GetPayguardTransactionvalueAsync(companyid, dbname, customername, PayguardValue, Nothing)
        End Sub
        
        ''' <summary>
        ''' The reply is reported through GetPayguardTransactionvalueCompleted.
        ''' </summary>
        Public Overloads Sub GetPayguardTransactionvalueAsync(ByVal companyid As String, ByVal dbname As String, ByVal customername As String, ByVal PayguardValue As String, ByVal userState As Object)
            ' The delegate is created on first use and then reused.
            If (Me.GetPayguardTransactionvalueOperationCompleted Is Nothing) Then
                Me.GetPayguardTransactionvalueOperationCompleted = AddressOf Me.OnGetPayguardTransactionvalueOperationCompleted
            End If
            ' The four values are passed in the same order as the blocking call.
            Me.InvokeAsync("GetPayguardTransactionvalue", New Object() {companyid, dbname, customername, PayguardValue}, Me.GetPayguardTransactionvalueOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the payguard transaction request.
        ''' </summary>
        Private Sub OnGetPayguardTransactionvalueOperationCompleted(ByVal arg As Object)
            ' The result is discarded if there is no handler.
            If (Not (Me.GetPayguardTransactionvalueCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap Results, so element 0 is the string the blocking call would
                ' return.
                RaiseEvent GetPayguardTransactionvalueCompleted(Me, New GetPayguardTransactionvalueCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
