' Gives callers a typed WCF client for the ueSoapServerPortType contract. Each operation is a
' one-line method that passes its arguments, unchanged and in the same order, to the channel that
' ClientBase builds from the chosen endpoint, and returns whatever that channel returns. Every
' operation comes as a blocking method and an Async counterpart that returns the channel's Task
' without awaiting it, so both kinds share one channel and one endpoint. The constructors decide
' where that endpoint comes from: the application configuration, or a Binding and address supplied
' in code. Beyond what ClientBase holds, no state is kept, and nothing here validates, retries or
' reshapes data, so faults and communication errors come straight from the channel. Once the
' channel faults, ClientBase does not recover it, so the instance has to be aborted and a new one
' built.
Option Strict On
Option Explicit On


Namespace UsaepaySoapNew
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these pass-through bodies, so stepping into
    ''' a call never stops inside this class; break in the caller instead. Because the class both
    ''' inherits ClientBase(Of ueSoapServerPortType) and implements that interface, callers can
    ''' depend on the interface alone and receive this client or any other implementation.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ueSoapServerPortTypeClient
        Inherits System.ServiceModel.ClientBase(Of BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType)
        Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType
        
        ''' <summary>
        ''' Uses the one client endpoint in the application configuration whose contract is
        ''' ueSoapServerPortType. ClientBase throws when it finds none, or more than one, so this
        ''' overload only suits a configuration with exactly one such endpoint.
        ''' </summary>
        Public Sub New()
            ' The endpoint configuration is loaded during construction, so a missing or ambiguous
            ' endpoint fails here, when the client is created, rather than at the first operation
            ' call.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint element from configuration, which is how a configuration
        ''' holding several endpoints for this contract is disambiguated; the binding and the
        ''' address both come from that element.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes binding and behaviors from the named endpoint but replaces its configured address
        ''' with the given string, so one configuration entry can serve several servers. The string
        ''' must parse as an absolute URI, or building the EndpointAddress fails.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Works like the string overload, but takes a ready EndpointAddress, which can carry an
        ''' identity and headers along with the URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Skips configuration entirely: the caller's Binding object and address define the whole
        ''' endpoint. This suits hosts without a config file, or settings that are only known at run
        ''' time.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Sends the whole CustomerObject together with the token. The result is a String, the same
        ''' type the CustNum parameters of getCustomer, updateCustomer and deleteCustomer take;
        ''' nothing in this class links the two, so keeping that value is up to the caller.
        ''' </summary>
        Public Function addCustomer(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustomerData As BRILAVAN.USAePay.UsaepaySoapNew.CustomerObject) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.addCustomer
            ' First use of MyBase.Channel creates the channel from the factory, and the first call
            ' opens it implicitly if Open was never called. The blocking form holds the calling
            ' thread until the reply arrives or the binding's send timeout expires.
            Return MyBase.Channel.addCustomer(Token, CustomerData)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task(Of String) directly instead of awaiting it, so no extra state
        ''' machine is created here, and remote failures are observed by whoever awaits the returned
        ''' task.
        ''' </summary>
        Public Function addCustomerAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustomerData As BRILAVAN.USAePay.UsaepaySoapNew.CustomerObject) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.addCustomerAsync
            Return MyBase.Channel.addCustomerAsync(Token, CustomerData)
        End Function
        
        ''' <summary>
        ''' Five values go across in a fixed order: token, CustNum, PaymentMethod, MakeDefault,
        ''' Verify. The two Booleans sit side by side, so swapping them at a call site still
        ''' compiles and silently changes the request; named arguments at call sites prevent that.
        ''' </summary>
        Public Function addCustomerPaymentMethod(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal PaymentMethod As BRILAVAN.USAePay.UsaepaySoapNew.PaymentMethod, ByVal MakeDefault As Boolean, ByVal Verify As Boolean) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.addCustomerPaymentMethod
            Return MyBase.Channel.addCustomerPaymentMethod(Token, CustNum, PaymentMethod, MakeDefault, Verify)
        End Function
        
        ''' <summary>
        ''' Same argument order as the blocking version, including the two adjacent Booleans; the
        ''' task completes with the String the service returns.
        ''' </summary>
        Public Function addCustomerPaymentMethodAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal PaymentMethod As BRILAVAN.USAePay.UsaepaySoapNew.PaymentMethod, ByVal MakeDefault As Boolean, ByVal Verify As Boolean) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.addCustomerPaymentMethodAsync
            Return MyBase.Channel.addCustomerPaymentMethodAsync(Token, CustNum, PaymentMethod, MakeDefault, Verify)
        End Function
        
        ''' <summary>
        ''' Sends the Product object whole. The String result has the same type as the ProductRefNum
        ''' parameter that getProduct, updateProduct, deleteProduct and quickUpdateProduct take.
        ''' </summary>
        Public Function addProduct(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Product As BRILAVAN.USAePay.UsaepaySoapNew.Product) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.addProduct
            Return MyBase.Channel.addProduct(Token, Product)
        End Function
        
        ''' <summary>
        ''' The signature has no CancellationToken, so this task can only be cut short by the
        ''' binding's timeouts or by aborting the client, which also ends every other call using the
        ''' same channel.
        ''' </summary>
        Public Function addProductAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Product As BRILAVAN.USAePay.UsaepaySoapNew.Product) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.addProductAsync
            Return MyBase.Channel.addProductAsync(Token, Product)
        End Function
        
        ''' <summary>
        ''' Returns a String of the same type as the ProductCategoryRefNum key that
        ''' getProductCategory, updateProductCategory and deleteProductCategory accept.
        ''' </summary>
        Public Function addProductCategory(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductCategory As BRILAVAN.USAePay.UsaepaySoapNew.ProductCategory) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.addProductCategory
            Return MyBase.Channel.addProductCategory(Token, ProductCategory)
        End Function
        
        ''' <summary>
        ''' Shares the channel with every other call on this instance, so several of these tasks can
        ''' be in flight on one client at the same time.
        ''' </summary>
        Public Function addProductCategoryAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductCategory As BRILAVAN.USAePay.UsaepaySoapNew.ProductCategory) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.addProductCategoryAsync
            Return MyBase.Channel.addProductCategoryAsync(Token, ProductCategory)
        End Function
        
        ''' <summary>
        ''' Returns a String. The matching getter, getProductInventoryLocation, names its key
        ''' parameter InventoryLocation rather than a RefNum, though it has the same String type.
        ''' </summary>
        Public Function addProductInventoryLocation(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductInventoryLocation As BRILAVAN.USAePay.UsaepaySoapNew.ProductInventoryLocation) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.addProductInventoryLocation
            Return MyBase.Channel.addProductInventoryLocation(Token, ProductInventoryLocation)
        End Function
        
        ''' <summary>
        ''' Returns the channel's task unawaited; the String arrives when the task completes.
        ''' </summary>
        Public Function addProductInventoryLocationAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductInventoryLocation As BRILAVAN.USAePay.UsaepaySoapNew.ProductInventoryLocation) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.addProductInventoryLocationAsync
            Return MyBase.Channel.addProductInventoryLocationAsync(Token, ProductInventoryLocation)
        End Function
        
        ''' <summary>
        ''' Returns a String. getReceipt, updateReceipt and deleteReceipt take a ReceiptRefNum,
        ''' while getReceiptByName and the ByName render and email calls locate a receipt by its
        ''' name instead.
        ''' </summary>
        Public Function addReceipt(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Receipt As BRILAVAN.USAePay.UsaepaySoapNew.Receipt) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.addReceipt
            Return MyBase.Channel.addReceipt(Token, Receipt)
        End Function
        
        ''' <summary>
        ''' Hands back the channel's Task(Of String) as it is; continuation context is decided by
        ''' the caller's await, not here.
        ''' </summary>
        Public Function addReceiptAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Receipt As BRILAVAN.USAePay.UsaepaySoapNew.Receipt) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.addReceiptAsync
            Return MyBase.Channel.addReceiptAsync(Token, Receipt)
        End Function
        
        ''' <summary>
        ''' Sends an array of ProductInventory for the product named by ProductRefNum and gets an
        ''' array of the same element type back. Nothing here checks for Nothing or an empty array;
        ''' both are forwarded and the service decides the outcome.
        ''' </summary>
        Public Function adjustInventory(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductRefNum As String, ByVal Inventory() As BRILAVAN.USAePay.UsaepaySoapNew.ProductInventory) As BRILAVAN.USAePay.UsaepaySoapNew.ProductInventory() Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.adjustInventory
            Return MyBase.Channel.adjustInventory(Token, ProductRefNum, Inventory)
        End Function
        
        ''' <summary>
        ''' The task's result is an array of ProductInventory, the same element type
        ''' getProductInventory returns, so the two results can be handled by the same code.
        ''' </summary>
        Public Function adjustInventoryAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductRefNum As String, ByVal Inventory() As BRILAVAN.USAePay.UsaepaySoapNew.ProductInventory) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.ProductInventory()) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.adjustInventoryAsync
            Return MyBase.Channel.adjustInventoryAsync(Token, ProductRefNum, Inventory)
        End Function
        
        ''' <summary>
        ''' One call converts many amounts between the same pair of currency strings. Amounts are
        ''' Double, so a value such as 0.1 travels as its nearest binary floating-point value, and
        ''' no rounding to a currency's minor unit happens in this layer. The result array holds the
        ''' same CurrencyConversion type as the single-amount call.
        ''' </summary>
        Public Function bulkCurrencyConversion(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal FromCurrency As String, ByVal ToCurrency As String, ByVal Amounts() As Double) As BRILAVAN.USAePay.UsaepaySoapNew.CurrencyConversion() Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.bulkCurrencyConversion
            Return MyBase.Channel.bulkCurrencyConversion(Token, FromCurrency, ToCurrency, Amounts)
        End Function
        
        ''' <summary>
        ''' Same four arguments as the blocking form; the array of CurrencyConversion arrives
        ''' through the task.
        ''' </summary>
        Public Function bulkCurrencyConversionAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal FromCurrency As String, ByVal ToCurrency As String, ByVal Amounts() As Double) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.CurrencyConversion()) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.bulkCurrencyConversionAsync
            Return MyBase.Channel.bulkCurrencyConversionAsync(Token, FromCurrency, ToCurrency, Amounts)
        End Function
        
        ''' <summary>
        ''' Takes the RefNum of an earlier transaction, an Amount as Double and IfAuthExpired as
        ''' free text. None of these is checked here, so an Amount of 0 or an unrecognised
        ''' IfAuthExpired value reaches the service exactly as given; the TransactionResponse
        ''' reports what happened.
        ''' </summary>
        Public Function captureTransaction(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal Amount As Double, ByVal IfAuthExpired As String) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.captureTransaction
            Return MyBase.Channel.captureTransaction(Token, RefNum, Amount, IfAuthExpired)
        End Function
        
        ''' <summary>
        ''' The TransactionResponse arrives through the task; awaiting it is the point at which a
        ''' failed capture surfaces as an exception, if the channel raised one.
        ''' </summary>
        Public Function captureTransactionAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal Amount As Double, ByVal IfAuthExpired As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.captureTransactionAsync
            Return MyBase.Channel.captureTransactionAsync(Token, RefNum, Amount, IfAuthExpired)
        End Function
        
        ''' <summary>
        ''' Only a Boolean comes back, with no TransactionResponse as the run calls return, so any
        ''' detail beyond true or false can only arrive as an exception from the channel.
        ''' </summary>
        Public Function queueTransaction(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.queueTransaction
            Return MyBase.Channel.queueTransaction(Token, RefNum)
        End Function
        
        ''' <summary>
        ''' Async form of queueTransaction, with the same RefNum key and a Task(Of Boolean) result.
        ''' </summary>
        Public Function queueTransactionAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.queueTransactionAsync
            Return MyBase.Channel.queueTransactionAsync(Token, RefNum)
        End Function

        ''' <summary>
        ''' Acts on the batch named by BatchRefNum and returns a Boolean; getBatchStatus and
        ''' getBatchTransactions take the same kind of String key.
        ''' </summary>
        Public Function closeBatch(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal BatchRefNum As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.closeBatch
            Return MyBase.Channel.closeBatch(Token, BatchRefNum)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task(Of Boolean) without awaiting it.
        ''' </summary>
        Public Function closeBatchAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal BatchRefNum As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.closeBatchAsync
            Return MyBase.Channel.closeBatchAsync(Token, BatchRefNum)
        End Function
        
        ''' <summary>
        ''' A stored payment method is named by the pair CustNum and MethodID, both Strings, so
        ''' passing them in reverse order compiles. The CreditCardToken result has the same type
        ''' that getCreditCardToken, lookupCardToken and saveCard return.
        ''' </summary>
        Public Function convertPaymentMethodToToken(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal MethodID As String) As BRILAVAN.USAePay.UsaepaySoapNew.CreditCardToken Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.convertPaymentMethodToToken
            Return MyBase.Channel.convertPaymentMethodToToken(Token, CustNum, MethodID)
        End Function
        
        ''' <summary>
        ''' Same string pair as the blocking version; the CreditCardToken comes through the task.
        ''' </summary>
        Public Function convertPaymentMethodToTokenAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal MethodID As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.CreditCardToken) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.convertPaymentMethodToTokenAsync
            Return MyBase.Channel.convertPaymentMethodToTokenAsync(Token, CustNum, MethodID)
        End Function
        
        ''' <summary>
        ''' Takes a transaction RefNum and a FieldValue array and returns a String, the same kind of
        ''' result addCustomer gives. An empty or Nothing UpdateData is forwarded unchanged.
        ''' </summary>
        Public Function convertTranToCust(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal UpdateData() As BRILAVAN.USAePay.UsaepaySoapNew.FieldValue) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.convertTranToCust
            Return MyBase.Channel.convertTranToCust(Token, RefNum, UpdateData)
        End Function
        
        ''' <summary>
        ''' Forwards RefNum and the FieldValue array unchanged to the channel's asynchronous
        ''' operation.
        ''' </summary>
        Public Function convertTranToCustAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal UpdateData() As BRILAVAN.USAePay.UsaepaySoapNew.FieldValue) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.convertTranToCustAsync
            Return MyBase.Channel.convertTranToCustAsync(Token, RefNum, UpdateData)
        End Function
        
        ''' <summary>
        ''' RefNum, CustNum and MethodName are all Strings in a row, so the compiler cannot catch
        ''' them being passed out of order; MakeDefault follows as the only non-string argument.
        ''' </summary>
        Public Function convertTranToPayMethod(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal CustNum As String, ByVal MethodName As String, ByVal MakeDefault As Boolean) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.convertTranToPayMethod
            Return MyBase.Channel.convertTranToPayMethod(Token, RefNum, CustNum, MethodName, MakeDefault)
        End Function
        
        ''' <summary>
        ''' Keeps the same order of three Strings and one Boolean as the blocking form.
        ''' </summary>
        Public Function convertTranToPayMethodAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal CustNum As String, ByVal MethodName As String, ByVal MakeDefault As Boolean) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.convertTranToPayMethodAsync
            Return MyBase.Channel.convertTranToPayMethodAsync(Token, RefNum, CustNum, MethodName, MakeDefault)
        End Function
        
        ''' <summary>
        ''' Along with moveCustomer, the only operation here that takes two security tokens:
        ''' CopyFromToken comes first, CopyToToken last, with CustNum between them. Swapping the
        ''' tokens still compiles and reverses the direction of the copy.
        ''' </summary>
        Public Function copyCustomer(ByVal CopyFromToken As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal CopyToToken As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.copyCustomer
            Return MyBase.Channel.copyCustomer(CopyFromToken, CustNum, CopyToToken)
        End Function
        
        ''' <summary>
        ''' The source token must still be first and the destination token last; the task carries
        ''' the String the service returns.
        ''' </summary>
        Public Function copyCustomerAsync(ByVal CopyFromToken As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal CopyToToken As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.copyCustomerAsync
            Return MyBase.Channel.copyCustomerAsync(CopyFromToken, CustNum, CopyToToken)
        End Function
        
        ''' <summary>
        ''' Token plus seven values, forwarded in order: FileName, AutoStart, Format, Encoding,
        ''' Fields, Data, OverrideDuplicates. Format and Encoding are free-form strings and Fields
        ''' is an array; all of them reach the service as passed. The BatchUploadStatus result has
        ''' the same type getBatchUploadStatus returns, while runBatchUpload, pauseBatchUpload and
        ''' getBatchUploadTransactions take an UploadRefNum string.
        ''' </summary>
        Public Function createBatchUpload(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal FileName As String, ByVal AutoStart As Boolean, ByVal Format As String, ByVal Encoding As String, ByVal Fields() As String, ByVal Data As String, ByVal OverrideDuplicates As Boolean) As BRILAVAN.USAePay.UsaepaySoapNew.BatchUploadStatus Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.createBatchUpload
            Return MyBase.Channel.createBatchUpload(Token, FileName, AutoStart, Format, Encoding, Fields, Data, OverrideDuplicates)
        End Function
        
        ''' <summary>
        ''' Sends the whole Data string in one request, like the blocking form, so the binding's
        ''' message size limits apply to the full upload.
        ''' </summary>
        Public Function createBatchUploadAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal FileName As String, ByVal AutoStart As Boolean, ByVal Format As String, ByVal Encoding As String, ByVal Fields() As String, ByVal Data As String, ByVal OverrideDuplicates As Boolean) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.BatchUploadStatus) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.createBatchUploadAsync
            Return MyBase.Channel.createBatchUploadAsync(Token, FileName, AutoStart, Format, Encoding, Fields, Data, OverrideDuplicates)
        End Function
        
        ''' <summary>
        ''' Converts a single Double amount between two currency strings and returns one
        ''' CurrencyConversion; bulkCurrencyConversion does the same for an array in a single round
        ''' trip.
        ''' </summary>
        Public Function currencyConversion(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal FromCurrency As String, ByVal ToCurrency As String, ByVal Amount As Double) As BRILAVAN.USAePay.UsaepaySoapNew.CurrencyConversion Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.currencyConversion
            Return MyBase.Channel.currencyConversion(Token, FromCurrency, ToCurrency, Amount)
        End Function
        
        ''' <summary>
        ''' Four arguments forwarded unchanged; the CurrencyConversion comes back through the task.
        ''' </summary>
        Public Function currencyConversionAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal FromCurrency As String, ByVal ToCurrency As String, ByVal Amount As Double) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.CurrencyConversion) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.currencyConversionAsync
            Return MyBase.Channel.currencyConversionAsync(Token, FromCurrency, ToCurrency, Amount)
        End Function
        
        ''' <summary>
        ''' Keyed by CustNum alone; the Boolean result is the whole answer, with any error detail
        ''' arriving as a channel exception.
        ''' </summary>
        Public Function deleteCustomer(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.deleteCustomer
            Return MyBase.Channel.deleteCustomer(Token, CustNum)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task(Of Boolean) for the delete.
        ''' </summary>
        Public Function deleteCustomerAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.deleteCustomerAsync
            Return MyBase.Channel.deleteCustomerAsync(Token, CustNum)
        End Function
        
        ''' <summary>
        ''' Takes CustNum plus PaymentMethodID. The same identifier is named MethodID in
        ''' getCustomerPaymentMethod, setDefaultPaymentMethod and convertPaymentMethodToToken.
        ''' </summary>
        Public Function deleteCustomerPaymentMethod(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal PaymentMethodID As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.deleteCustomerPaymentMethod
            Return MyBase.Channel.deleteCustomerPaymentMethod(Token, CustNum, PaymentMethodID)
        End Function
        
        ''' <summary>
        ''' Same two string keys, passed in the same order, as the blocking version.
        ''' </summary>
        Public Function deleteCustomerPaymentMethodAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal PaymentMethodID As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.deleteCustomerPaymentMethodAsync
            Return MyBase.Channel.deleteCustomerPaymentMethodAsync(Token, CustNum, PaymentMethodID)
        End Function
        
        ''' <summary>
        ''' Removes by ProductRefNum, the same key addProduct returns as its String result, and
        ''' reports success as a Boolean.
        ''' </summary>
        Public Function deleteProduct(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductRefNum As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.deleteProduct
            Return MyBase.Channel.deleteProduct(Token, ProductRefNum)
        End Function
        
        ''' <summary>
        ''' Task(Of Boolean) form of deleteProduct.
        ''' </summary>
        Public Function deleteProductAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductRefNum As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.deleteProductAsync
            Return MyBase.Channel.deleteProductAsync(Token, ProductRefNum)
        End Function
        
        ''' <summary>
        ''' Keyed by ProductCategoryRefNum, the String addProductCategory returns.
        ''' </summary>
        Public Function deleteProductCategory(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductCategoryRefNum As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.deleteProductCategory
            Return MyBase.Channel.deleteProductCategory(Token, ProductCategoryRefNum)
        End Function
        
        ''' <summary>
        ''' Returns the channel's task for the category delete unawaited.
        ''' </summary>
        Public Function deleteProductCategoryAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductCategoryRefNum As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.deleteProductCategoryAsync
            Return MyBase.Channel.deleteProductCategoryAsync(Token, ProductCategoryRefNum)
        End Function
        
        ''' <summary>
        ''' Keyed by ReceiptRefNum; there is no by-name delete, so a receipt known only by name has
        ''' to be fetched with getReceiptByName first to learn its key.
        ''' </summary>
        Public Function deleteReceipt(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ReceiptRefNum As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.deleteReceipt
            Return MyBase.Channel.deleteReceipt(Token, ReceiptRefNum)
        End Function
        
        ''' <summary>
        ''' Task(Of Boolean) form of deleteReceipt.
        ''' </summary>
        Public Function deleteReceiptAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ReceiptRefNum As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.deleteReceiptAsync
            Return MyBase.Channel.deleteReceiptAsync(Token, ReceiptRefNum)
        End Function
        
        ''' <summary>
        ''' Paired with enableCustomer: both take only CustNum and return a Boolean, so toggling a
        ''' customer is two separate calls with no shared state in this class.
        ''' </summary>
        Public Function disableCustomer(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.disableCustomer
            Return MyBase.Channel.disableCustomer(Token, CustNum)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of disableCustomer with the same single key.
        ''' </summary>
        Public Function disableCustomerAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.disableCustomerAsync
            Return MyBase.Channel.disableCustomerAsync(Token, CustNum)
        End Function
        
        ''' <summary>
        ''' Three Strings follow the token in order, RefNum, ReceiptRefNum and Email, so a mix-up
        ''' compiles. The ByName variant differs only in taking a receipt name in the second
        ''' position.
        ''' </summary>
        Public Function emailTransactionReceipt(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal ReceiptRefNum As String, ByVal Email As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.emailTransactionReceipt
            Return MyBase.Channel.emailTransactionReceipt(Token, RefNum, ReceiptRefNum, Email)
        End Function
        
        ''' <summary>
        ''' Same three-string order as the blocking call; the Boolean arrives through the task.
        ''' </summary>
        Public Function emailTransactionReceiptAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal ReceiptRefNum As String, ByVal Email As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.emailTransactionReceiptAsync
            Return MyBase.Channel.emailTransactionReceiptAsync(Token, RefNum, ReceiptRefNum, Email)
        End Function
        
        ''' <summary>
        ''' Works like emailTransactionReceipt, but the second string is a receipt name rather than
        ''' a ReceiptRefNum.
        ''' </summary>
        Public Function emailTransactionReceiptByName(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal ReceiptName As String, ByVal Email As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.emailTransactionReceiptByName
            Return MyBase.Channel.emailTransactionReceiptByName(Token, RefNum, ReceiptName, Email)
        End Function
        
        ''' <summary>
        ''' Asynchronous by-name variant; arguments forwarded unchanged.
        ''' </summary>
        Public Function emailTransactionReceiptByNameAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal ReceiptName As String, ByVal Email As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.emailTransactionReceiptByNameAsync
            Return MyBase.Channel.emailTransactionReceiptByNameAsync(Token, RefNum, ReceiptName, Email)
        End Function
        
        ''' <summary>
        ''' Counterpart of disableCustomer, keyed by the same CustNum.
        ''' </summary>
        Public Function enableCustomer(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.enableCustomer
            Return MyBase.Channel.enableCustomer(Token, CustNum)
        End Function
        
        ''' <summary>
        ''' Task(Of Boolean) form of enableCustomer.
        ''' </summary>
        Public Function enableCustomerAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.enableCustomerAsync
            Return MyBase.Channel.enableCustomerAsync(Token, CustNum)
        End Function
        
        ''' <summary>
        ''' Needs nothing but the token, which makes it a simple first call to check that the
        ''' endpoint and credentials work before running business operations.
        ''' </summary>
        Public Function getAccountDetails(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As BRILAVAN.USAePay.UsaepaySoapNew.AccountDetails Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getAccountDetails
            Return MyBase.Channel.getAccountDetails(Token)
        End Function
        
        ''' <summary>
        ''' Token-only asynchronous call returning AccountDetails through the task.
        ''' </summary>
        Public Function getAccountDetailsAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.AccountDetails) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getAccountDetailsAsync
            Return MyBase.Channel.getAccountDetailsAsync(Token)
        End Function
        
        ''' <summary>
        ''' Looks a batch up by BatchRefNum, the same key closeBatch and getBatchTransactions take.
        ''' </summary>
        Public Function getBatchStatus(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal BatchRefNum As String) As BRILAVAN.USAePay.UsaepaySoapNew.BatchStatus Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getBatchStatus
            Return MyBase.Channel.getBatchStatus(Token, BatchRefNum)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task(Of BatchStatus) as produced.
        ''' </summary>
        Public Function getBatchStatusAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal BatchRefNum As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.BatchStatus) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getBatchStatusAsync
            Return MyBase.Channel.getBatchStatusAsync(Token, BatchRefNum)
        End Function
        
        ''' <summary>
        ''' Returns an array of TransactionObject, the same element type as getTransaction and
        ''' getBatchUploadTransactions, so one handler can process all three results.
        ''' </summary>
        Public Function getBatchTransactions(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal BatchRefNum As String) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionObject() Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getBatchTransactions
            Return MyBase.Channel.getBatchTransactions(Token, BatchRefNum)
        End Function
        
        ''' <summary>
        ''' The array of TransactionObject arrives through the task; the whole array comes in one
        ''' reply.
        ''' </summary>
        Public Function getBatchTransactionsAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal BatchRefNum As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionObject()) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getBatchTransactionsAsync
            Return MyBase.Channel.getBatchTransactionsAsync(Token, BatchRefNum)
        End Function
        
        ''' <summary>
        ''' Keyed by the UploadRefNum string and returns the same BatchUploadStatus type
        ''' createBatchUpload returns, so a caller can poll it repeatedly with no state kept here.
        ''' </summary>
        Public Function getBatchUploadStatus(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal UploadRefNum As String) As BRILAVAN.USAePay.UsaepaySoapNew.BatchUploadStatus Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getBatchUploadStatus
            Return MyBase.Channel.getBatchUploadStatus(Token, UploadRefNum)
        End Function
        
        ''' <summary>
        ''' Each await of a fresh call makes a new round trip; nothing is cached between polls.
        ''' </summary>
        Public Function getBatchUploadStatusAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal UploadRefNum As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.BatchUploadStatus) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getBatchUploadStatusAsync
            Return MyBase.Channel.getBatchUploadStatusAsync(Token, UploadRefNum)
        End Function
        
        ''' <summary>
        ''' Lists the transactions of one upload by UploadRefNum, as an array of TransactionObject.
        ''' </summary>
        Public Function getBatchUploadTransactions(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal UploadRefNum As String) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionObject() Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getBatchUploadTransactions
            Return MyBase.Channel.getBatchUploadTransactions(Token, UploadRefNum)
        End Function
        
        ''' <summary>
        ''' Asynchronous form; the array comes back through the task.
        ''' </summary>
        Public Function getBatchUploadTransactionsAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal UploadRefNum As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionObject()) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getBatchUploadTransactionsAsync
            Return MyBase.Channel.getBatchUploadTransactionsAsync(Token, UploadRefNum)
        End Function
        
        ''' <summary>
        ''' Looks up a CheckTrace by transaction RefNum.
        ''' </summary>
        Public Function getCheckTrace(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String) As BRILAVAN.USAePay.UsaepaySoapNew.CheckTrace Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCheckTrace
            Return MyBase.Channel.getCheckTrace(Token, RefNum)
        End Function
        
        ''' <summary>
        ''' Task(Of CheckTrace) form of getCheckTrace.
        ''' </summary>
        Public Function getCheckTraceAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.CheckTrace) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCheckTraceAsync
            Return MyBase.Channel.getCheckTraceAsync(Token, RefNum)
        End Function
        
        ''' <summary>
        ''' Fetches a CreditCardToken by the CardRef string; lookupCardToken takes a differently
        ''' named Lookup string and returns the same type.
        ''' </summary>
        Public Function getCreditCardToken(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CardRef As String) As BRILAVAN.USAePay.UsaepaySoapNew.CreditCardToken Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCreditCardToken
            Return MyBase.Channel.getCreditCardToken(Token, CardRef)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task(Of CreditCardToken) unawaited.
        ''' </summary>
        Public Function getCreditCardTokenAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CardRef As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.CreditCardToken) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCreditCardTokenAsync
            Return MyBase.Channel.getCreditCardTokenAsync(Token, CardRef)
        End Function
        
        ''' <summary>
        ''' Returns a CustomerObject, the same type addCustomer and updateCustomer accept, so a
        ''' read, modify and write round trip needs no conversion in between.
        ''' </summary>
        Public Function getCustomer(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String) As BRILAVAN.USAePay.UsaepaySoapNew.CustomerObject Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCustomer
            Return MyBase.Channel.getCustomer(Token, CustNum)
        End Function
        
        ''' <summary>
        ''' Asynchronous read of one customer by CustNum.
        ''' </summary>
        Public Function getCustomerAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.CustomerObject) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCustomerAsync
            Return MyBase.Channel.getCustomerAsync(Token, CustNum)
        End Function
        
        ''' <summary>
        ''' Returns a TransactionSearchResult, the same type searchTransactions returns, so customer
        ''' history and general searches can share result handling.
        ''' </summary>
        Public Function getCustomerHistory(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionSearchResult Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCustomerHistory
            Return MyBase.Channel.getCustomerHistory(Token, CustNum)
        End Function
        
        ''' <summary>
        ''' Task form of getCustomerHistory.
        ''' </summary>
        Public Function getCustomerHistoryAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionSearchResult) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCustomerHistoryAsync
            Return MyBase.Channel.getCustomerHistoryAsync(Token, CustNum)
        End Function
        
        ''' <summary>
        ''' Fetches one PaymentMethod by CustNum and MethodID; the plural getCustomerPaymentMethods
        ''' takes only CustNum and returns an array.
        ''' </summary>
        Public Function getCustomerPaymentMethod(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal MethodID As String) As BRILAVAN.USAePay.UsaepaySoapNew.PaymentMethod Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCustomerPaymentMethod
            Return MyBase.Channel.getCustomerPaymentMethod(Token, CustNum, MethodID)
        End Function
        
        ''' <summary>
        ''' Same pair of string keys as the blocking call.
        ''' </summary>
        Public Function getCustomerPaymentMethodAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal MethodID As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.PaymentMethod) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCustomerPaymentMethodAsync
            Return MyBase.Channel.getCustomerPaymentMethodAsync(Token, CustNum, MethodID)
        End Function
        
        ''' <summary>
        ''' Returns every stored PaymentMethod for a CustNum as one array in a single reply.
        ''' </summary>
        Public Function getCustomerPaymentMethods(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String) As BRILAVAN.USAePay.UsaepaySoapNew.PaymentMethod() Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCustomerPaymentMethods
            Return MyBase.Channel.getCustomerPaymentMethods(Token, CustNum)
        End Function
        
        ''' <summary>
        ''' Task form of getCustomerPaymentMethods.
        ''' </summary>
        Public Function getCustomerPaymentMethodsAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.PaymentMethod()) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCustomerPaymentMethodsAsync
            Return MyBase.Channel.getCustomerPaymentMethodsAsync(Token, CustNum)
        End Function
        
        ''' <summary>
        ''' Report name, a FieldValue array of options and a Format string go across; the result is
        ''' a single String. This class does no parsing, so the caller interprets it according to
        ''' the Format it asked for. The signature matches getReport exactly.
        ''' </summary>
        Public Function getCustomerReport(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Report As String, ByVal Options() As BRILAVAN.USAePay.UsaepaySoapNew.FieldValue, ByVal Format As String) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCustomerReport
            Return MyBase.Channel.getCustomerReport(Token, Report, Options, Format)
        End Function
        
        ''' <summary>
        ''' Asynchronous report call; the String arrives through the task.
        ''' </summary>
        Public Function getCustomerReportAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Report As String, ByVal Options() As BRILAVAN.USAePay.UsaepaySoapNew.FieldValue, ByVal Format As String) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCustomerReportAsync
            Return MyBase.Channel.getCustomerReportAsync(Token, Report, Options, Format)
        End Function
        
        ''' <summary>
        ''' Token only; returns a FieldValue array, the same name and value type used for the
        ''' options and update arrays elsewhere in this client.
        ''' </summary>
        Public Function getCustomFields(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As BRILAVAN.USAePay.UsaepaySoapNew.FieldValue() Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCustomFields
            Return MyBase.Channel.getCustomFields(Token)
        End Function
        
        ''' <summary>
        ''' Task form of getCustomFields.
        ''' </summary>
        Public Function getCustomFieldsAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.FieldValue()) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getCustomFieldsAsync
            Return MyBase.Channel.getCustomFieldsAsync(Token)
        End Function
        
        ''' <summary>
        ''' Fetches a Product by the ProductRefNum key that addProduct returns.
        ''' </summary>
        Public Function getProduct(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductRefNum As String) As BRILAVAN.USAePay.UsaepaySoapNew.Product Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getProduct
            Return MyBase.Channel.getProduct(Token, ProductRefNum)
        End Function
        
        ''' <summary>
        ''' Task(Of Product) form of getProduct.
        ''' </summary>
        Public Function getProductAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductRefNum As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.Product) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getProductAsync
            Return MyBase.Channel.getProductAsync(Token, ProductRefNum)
        End Function
        
        ''' <summary>
        ''' Fetches one ProductCategory by its key; getProductCategories lists all of them with the
        ''' token alone.
        ''' </summary>
        Public Function getProductCategory(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductCategoryRefNum As String) As BRILAVAN.USAePay.UsaepaySoapNew.ProductCategory Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getProductCategory
            Return MyBase.Channel.getProductCategory(Token, ProductCategoryRefNum)
        End Function
        
        ''' <summary>
        ''' Task form of getProductCategory.
        ''' </summary>
        Public Function getProductCategoryAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductCategoryRefNum As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.ProductCategory) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getProductCategoryAsync
            Return MyBase.Channel.getProductCategoryAsync(Token, ProductCategoryRefNum)
        End Function
        
        ''' <summary>
        ''' Token-only call returning every category as an array.
        ''' </summary>
        Public Function getProductCategories(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As BRILAVAN.USAePay.UsaepaySoapNew.ProductCategory() Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getProductCategories
            Return MyBase.Channel.getProductCategories(Token)
        End Function
        
        ''' <summary>
        ''' Task form of getProductCategories.
        ''' </summary>
        Public Function getProductCategoriesAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.ProductCategory()) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getProductCategoriesAsync
            Return MyBase.Channel.getProductCategoriesAsync(Token)
        End Function
        
        ''' <summary>
        ''' Returns the same ProductInventory array type that adjustInventory accepts and returns,
        ''' for the product named by ProductRefNum.
        ''' </summary>
        Public Function getProductInventory(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductRefNum As String) As BRILAVAN.USAePay.UsaepaySoapNew.ProductInventory() Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getProductInventory
            Return MyBase.Channel.getProductInventory(Token, ProductRefNum)
        End Function
        
        ''' <summary>
        ''' Task form of getProductInventory.
        ''' </summary>
        Public Function getProductInventoryAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductRefNum As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.ProductInventory()) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getProductInventoryAsync
            Return MyBase.Channel.getProductInventoryAsync(Token, ProductRefNum)
        End Function
        
        ''' <summary>
        ''' Its single key is named InventoryLocation, a String.
        ''' </summary>
        Public Function getProductInventoryLocation(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal InventoryLocation As String) As BRILAVAN.USAePay.UsaepaySoapNew.ProductInventoryLocation Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getProductInventoryLocation
            Return MyBase.Channel.getProductInventoryLocation(Token, InventoryLocation)
        End Function
        
        ''' <summary>
        ''' Task form of getProductInventoryLocation.
        ''' </summary>
        Public Function getProductInventoryLocationAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal InventoryLocation As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.ProductInventoryLocation) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getProductInventoryLocationAsync
            Return MyBase.Channel.getProductInventoryLocationAsync(Token, InventoryLocation)
        End Function
        
        ''' <summary>
        ''' Token-only call listing all inventory locations as one array.
        ''' </summary>
        Public Function getProductInventoryLocations(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As BRILAVAN.USAePay.UsaepaySoapNew.ProductInventoryLocation() Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getProductInventoryLocations
            Return MyBase.Channel.getProductInventoryLocations(Token)
        End Function
        
        ''' <summary>
        ''' Task form of getProductInventoryLocations.
        ''' </summary>
        Public Function getProductInventoryLocationsAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.ProductInventoryLocation()) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getProductInventoryLocationsAsync
            Return MyBase.Channel.getProductInventoryLocationsAsync(Token)
        End Function
        
        ''' <summary>
        ''' Fetches a Receipt by ReceiptRefNum; the result type matches what addReceipt and
        ''' updateReceipt take.
        ''' </summary>
        Public Function getReceipt(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ReceiptRefNum As String) As BRILAVAN.USAePay.UsaepaySoapNew.Receipt Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getReceipt
            Return MyBase.Channel.getReceipt(Token, ReceiptRefNum)
        End Function
        
        ''' <summary>
        ''' Task form of getReceipt.
        ''' </summary>
        Public Function getReceiptAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ReceiptRefNum As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.Receipt) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getReceiptAsync
            Return MyBase.Channel.getReceiptAsync(Token, ReceiptRefNum)
        End Function
        
        ''' <summary>
        ''' Finds a receipt by its Name string instead of its ReceiptRefNum.
        ''' </summary>
        Public Function getReceiptByName(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Name As String) As BRILAVAN.USAePay.UsaepaySoapNew.Receipt Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getReceiptByName
            Return MyBase.Channel.getReceiptByName(Token, Name)
        End Function
        
        ''' <summary>
        ''' Task form of getReceiptByName.
        ''' </summary>
        Public Function getReceiptByNameAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Name As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.Receipt) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getReceiptByNameAsync
            Return MyBase.Channel.getReceiptByNameAsync(Token, Name)
        End Function
        
        ''' <summary>
        ''' Returns an array of Receipt filtered by the Target string, which is forwarded as free
        ''' text.
        ''' </summary>
        Public Function getReceipts(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Target As String) As BRILAVAN.USAePay.UsaepaySoapNew.Receipt() Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getReceipts
            Return MyBase.Channel.getReceipts(Token, Target)
        End Function
        
        ''' <summary>
        ''' Task form of getReceipts.
        ''' </summary>
        Public Function getReceiptsAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Target As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.Receipt()) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getReceiptsAsync
            Return MyBase.Channel.getReceiptsAsync(Token, Target)
        End Function
        
        ''' <summary>
        ''' Same shape as getCustomerReport: report name, FieldValue options and Format in, one
        ''' String out.
        ''' </summary>
        Public Function getReport(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Report As String, ByVal Options() As BRILAVAN.USAePay.UsaepaySoapNew.FieldValue, ByVal Format As String) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getReport
            Return MyBase.Channel.getReport(Token, Report, Options, Format)
        End Function
        
        ''' <summary>
        ''' Task form of getReport.
        ''' </summary>
        Public Function getReportAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Report As String, ByVal Options() As BRILAVAN.USAePay.UsaepaySoapNew.FieldValue, ByVal Format As String) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getReportAsync
            Return MyBase.Channel.getReportAsync(Token, Report, Options, Format)
        End Function
        
        ''' <summary>
        ''' Token-only call returning a TransactionSession object.
        ''' </summary>
        Public Function getSession(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionSession Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getSession
            Return MyBase.Channel.getSession(Token)
        End Function
        
        ''' <summary>
        ''' Task form of getSession.
        ''' </summary>
        Public Function getSessionAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionSession) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getSessionAsync
            Return MyBase.Channel.getSessionAsync(Token)
        End Function
        
        ''' <summary>
        ''' Token-only call; the CurrencyObject array it returns is a source of the currency strings
        ''' the conversion calls take.
        ''' </summary>
        Public Function getSupportedCurrencies(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As BRILAVAN.USAePay.UsaepaySoapNew.CurrencyObject() Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getSupportedCurrencies
            Return MyBase.Channel.getSupportedCurrencies(Token)
        End Function
        
        ''' <summary>
        ''' Task form of getSupportedCurrencies.
        ''' </summary>
        Public Function getSupportedCurrenciesAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.CurrencyObject()) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getSupportedCurrenciesAsync
            Return MyBase.Channel.getSupportedCurrenciesAsync(Token)
        End Function
        
        ''' <summary>
        ''' Reads the log for ObjectName from FromPosition. getSyncLogCurrentPosition returns a
        ''' String of the same type as FromPosition, so a caller can store it and pass it back on
        ''' the next read to continue from there.
        ''' </summary>
        Public Function getSyncLog(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ObjectName As String, ByVal FromPosition As String) As BRILAVAN.USAePay.UsaepaySoapNew.SyncLog() Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getSyncLog
            Return MyBase.Channel.getSyncLog(Token, ObjectName, FromPosition)
        End Function
        
        ''' <summary>
        ''' Task form of getSyncLog, with both strings forwarded unchanged.
        ''' </summary>
        Public Function getSyncLogAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ObjectName As String, ByVal FromPosition As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.SyncLog()) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getSyncLogAsync
            Return MyBase.Channel.getSyncLogAsync(Token, ObjectName, FromPosition)
        End Function
        
        ''' <summary>
        ''' Returns the current position for ObjectName as a String, which fits the FromPosition
        ''' argument of getSyncLog.
        ''' </summary>
        Public Function getSyncLogCurrentPosition(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ObjectName As String) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getSyncLogCurrentPosition
            Return MyBase.Channel.getSyncLogCurrentPosition(Token, ObjectName)
        End Function
        
        ''' <summary>
        ''' Task form of getSyncLogCurrentPosition.
        ''' </summary>
        Public Function getSyncLogCurrentPositionAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ObjectName As String) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getSyncLogCurrentPositionAsync
            Return MyBase.Channel.getSyncLogCurrentPositionAsync(Token, ObjectName)
        End Function
        
        ''' <summary>
        ''' Token-only call returning a SystemInfo object.
        ''' </summary>
        Public Function getSystemInfo(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As BRILAVAN.USAePay.UsaepaySoapNew.SystemInfo Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getSystemInfo
            Return MyBase.Channel.getSystemInfo(Token)
        End Function
        
        ''' <summary>
        ''' Task form of getSystemInfo.
        ''' </summary>
        Public Function getSystemInfoAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.SystemInfo) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getSystemInfoAsync
            Return MyBase.Channel.getSystemInfoAsync(Token)
        End Function
        
        ''' <summary>
        ''' Returns the full TransactionObject for a RefNum; getTransactionCustom returns only the
        ''' named fields.
        ''' </summary>
        Public Function getTransaction(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionObject Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getTransaction
            Return MyBase.Channel.getTransaction(Token, RefNum)
        End Function
        
        ''' <summary>
        ''' Task form of getTransaction.
        ''' </summary>
        Public Function getTransactionAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionObject) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getTransactionAsync
            Return MyBase.Channel.getTransactionAsync(Token, RefNum)
        End Function
        
        ''' <summary>
        ''' Fields is an array of field names, and the reply is a FieldValue array of names and
        ''' values; the list is forwarded as given, with no check against getCustomFields.
        ''' </summary>
        Public Function getTransactionCustom(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal Fields() As String) As BRILAVAN.USAePay.UsaepaySoapNew.FieldValue() Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getTransactionCustom
            Return MyBase.Channel.getTransactionCustom(Token, RefNum, Fields)
        End Function
        
        ''' <summary>
        ''' Task form of getTransactionCustom.
        ''' </summary>
        Public Function getTransactionCustomAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal Fields() As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.FieldValue()) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getTransactionCustomAsync
            Return MyBase.Channel.getTransactionCustomAsync(Token, RefNum, Fields)
        End Function
        
        ''' <summary>
        ''' Fetches a TransactionProfile by RefNum.
        ''' </summary>
        Public Function getTransactionProfile(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionProfile Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getTransactionProfile
            Return MyBase.Channel.getTransactionProfile(Token, RefNum)
        End Function
        
        ''' <summary>
        ''' Task form of getTransactionProfile.
        ''' </summary>
        Public Function getTransactionProfileAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionProfile) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getTransactionProfileAsync
            Return MyBase.Channel.getTransactionProfileAsync(Token, RefNum)
        End Function
        
        ''' <summary>
        ''' StartDate and EndDate are Strings, so no DateTime formatting happens in this layer; the
        ''' caller must build the date text the service expects, and an unparseable date is only
        ''' detected remotely.
        ''' </summary>
        Public Function getTransactionReport(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal StartDate As String, ByVal EndDate As String, ByVal Report As String, ByVal Format As String) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getTransactionReport
            Return MyBase.Channel.getTransactionReport(Token, StartDate, EndDate, Report, Format)
        End Function
        
        ''' <summary>
        ''' Task form of getTransactionReport; all five arguments forwarded in order.
        ''' </summary>
        Public Function getTransactionReportAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal StartDate As String, ByVal EndDate As String, ByVal Report As String, ByVal Format As String) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getTransactionReportAsync
            Return MyBase.Channel.getTransactionReportAsync(Token, StartDate, EndDate, Report, Format)
        End Function
        
        ''' <summary>
        ''' Returns a TransactionResponse for an existing RefNum, the same type the run calls
        ''' return, so status checks and new transactions can share result handling.
        ''' </summary>
        Public Function getTransactionStatus(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getTransactionStatus
            Return MyBase.Channel.getTransactionStatus(Token, RefNum)
        End Function
        
        ''' <summary>
        ''' Task form of getTransactionStatus.
        ''' </summary>
        Public Function getTransactionStatusAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.getTransactionStatusAsync
            Return MyBase.Channel.getTransactionStatusAsync(Token, RefNum)
        End Function
        
        ''' <summary>
        ''' Same argument layout as copyCustomer, MoveFromToken first and MoveToToken last; swapping
        ''' them compiles and reverses the move.
        ''' </summary>
        Public Function moveCustomer(ByVal MoveFromToken As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal MoveToToken As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.moveCustomer
            Return MyBase.Channel.moveCustomer(MoveFromToken, CustNum, MoveToToken)
        End Function
        
        ''' <summary>
        ''' Asynchronous move with the same token order as the blocking call.
        ''' </summary>
        Public Function moveCustomerAsync(ByVal MoveFromToken As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal MoveToToken As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.moveCustomerAsync
            Return MyBase.Channel.moveCustomerAsync(MoveFromToken, CustNum, MoveToToken)
        End Function
        
        ''' <summary>
        ''' Resolves a CreditCardToken from the Lookup string, which is forwarded as free text.
        ''' </summary>
        Public Function lookupCardToken(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Lookup As String) As BRILAVAN.USAePay.UsaepaySoapNew.CreditCardToken Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.lookupCardToken
            Return MyBase.Channel.lookupCardToken(Token, Lookup)
        End Function
        
        ''' <summary>
        ''' Task form of lookupCardToken.
        ''' </summary>
        Public Function lookupCardTokenAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Lookup As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.CreditCardToken) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.lookupCardTokenAsync
            Return MyBase.Channel.lookupCardTokenAsync(Token, Lookup)
        End Function
        
        ''' <summary>
        ''' Keyed by UploadRefNum like runBatchUpload, which takes the same key; each returns a
        ''' Boolean.
        ''' </summary>
        Public Function pauseBatchUpload(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal UploadRefNum As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.pauseBatchUpload
            Return MyBase.Channel.pauseBatchUpload(Token, UploadRefNum)
        End Function
        
        ''' <summary>
        ''' Task form of pauseBatchUpload.
        ''' </summary>
        Public Function pauseBatchUploadAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal UploadRefNum As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.pauseBatchUploadAsync
            Return MyBase.Channel.pauseBatchUploadAsync(Token, UploadRefNum)
        End Function
        
        ''' <summary>
        ''' Takes a TransactionRequestObject and returns a TransactionResponse, the same shape as
        ''' runSale, runAuthOnly, runCredit, runCheckSale, runCheckCredit and runTransaction; which
        ''' remote operation runs is the only difference.
        ''' </summary>
        Public Function postAuth(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Params As BRILAVAN.USAePay.UsaepaySoapNew.TransactionRequestObject) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.postAuth
            Return MyBase.Channel.postAuth(Token, Params)
        End Function
        
        ''' <summary>
        ''' Task form of postAuth; the request object is passed through untouched.
        ''' </summary>
        Public Function postAuthAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Params As BRILAVAN.USAePay.UsaepaySoapNew.TransactionRequestObject) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.postAuthAsync
            Return MyBase.Channel.postAuthAsync(Token, Params)
        End Function
        
        ''' <summary>
        ''' Sends only a FieldValue array of changes for one CustNum, while updateCustomer sends a
        ''' whole CustomerObject.
        ''' </summary>
        Public Function quickUpdateCustomer(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal UpdateData() As BRILAVAN.USAePay.UsaepaySoapNew.FieldValue) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.quickUpdateCustomer
            Return MyBase.Channel.quickUpdateCustomer(Token, CustNum, UpdateData)
        End Function
        
        ''' <summary>
        ''' Task form of quickUpdateCustomer.
        ''' </summary>
        Public Function quickUpdateCustomerAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal UpdateData() As BRILAVAN.USAePay.UsaepaySoapNew.FieldValue) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.quickUpdateCustomerAsync
            Return MyBase.Channel.quickUpdateCustomerAsync(Token, CustNum, UpdateData)
        End Function
        
        ''' <summary>
        ''' Field-level counterpart of updateProduct, keyed by ProductRefNum.
        ''' </summary>
        Public Function quickUpdateProduct(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductRefNum As String, ByVal UpdateData() As BRILAVAN.USAePay.UsaepaySoapNew.FieldValue) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.quickUpdateProduct
            Return MyBase.Channel.quickUpdateProduct(Token, ProductRefNum, UpdateData)
        End Function
        
        ''' <summary>
        ''' Task form of quickUpdateProduct.
        ''' </summary>
        Public Function quickUpdateProductAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductRefNum As String, ByVal UpdateData() As BRILAVAN.USAePay.UsaepaySoapNew.FieldValue) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.quickUpdateProductAsync
            Return MyBase.Channel.quickUpdateProductAsync(Token, ProductRefNum, UpdateData)
        End Function
        
        ''' <summary>
        ''' RefNum names the original transaction and Amount is a Double sent as given; no check
        ''' here compares it with the original amount or rejects 0 or negative values.
        ''' </summary>
        Public Function refundTransaction(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal Amount As Double) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.refundTransaction
            Return MyBase.Channel.refundTransaction(Token, RefNum, Amount)
        End Function
        
        ''' <summary>
        ''' Task form of refundTransaction; the TransactionResponse arrives when the task completes.
        ''' </summary>
        Public Function refundTransactionAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal Amount As Double) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.refundTransactionAsync
            Return MyBase.Channel.refundTransactionAsync(Token, RefNum, Amount)
        End Function
        
        ''' <summary>
        ''' ContentType is a free-text string forwarded as is; the rendered receipt comes back as
        ''' one String for the caller to display or store.
        ''' </summary>
        Public Function renderReceipt(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal ReceiptRefNum As String, ByVal ContentType As String) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.renderReceipt
            Return MyBase.Channel.renderReceipt(Token, RefNum, ReceiptRefNum, ContentType)
        End Function
        
        ''' <summary>
        ''' Task form of renderReceipt.
        ''' </summary>
        Public Function renderReceiptAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal ReceiptRefNum As String, ByVal ContentType As String) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.renderReceiptAsync
            Return MyBase.Channel.renderReceiptAsync(Token, RefNum, ReceiptRefNum, ContentType)
        End Function
        
        ''' <summary>
        ''' Same as renderReceipt, with a receipt name in place of ReceiptRefNum.
        ''' </summary>
        Public Function renderReceiptByName(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal ReceiptName As String, ByVal ContentType As String) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.renderReceiptByName
            Return MyBase.Channel.renderReceiptByName(Token, RefNum, ReceiptName, ContentType)
        End Function
        
        ''' <summary>
        ''' Task form of renderReceiptByName.
        ''' </summary>
        Public Function renderReceiptByNameAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal ReceiptName As String, ByVal ContentType As String) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.renderReceiptByNameAsync
            Return MyBase.Channel.renderReceiptByNameAsync(Token, RefNum, ReceiptName, ContentType)
        End Function
        
        ''' <summary>
        ''' Starts or resumes the upload named by UploadRefNum; pauseBatchUpload takes the same key.
        ''' </summary>
        Public Function runBatchUpload(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal UploadRefNum As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runBatchUpload
            Return MyBase.Channel.runBatchUpload(Token, UploadRefNum)
        End Function
        
        ''' <summary>
        ''' Task form of runBatchUpload.
        ''' </summary>
        Public Function runBatchUploadAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal UploadRefNum As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runBatchUploadAsync
            Return MyBase.Channel.runBatchUploadAsync(Token, UploadRefNum)
        End Function
        
        ''' <summary>
        ''' One of the request-object calls that share the TransactionRequestObject and
        ''' TransactionResponse pair.
        ''' </summary>
        Public Function runCredit(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Params As BRILAVAN.USAePay.UsaepaySoapNew.TransactionRequestObject) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runCredit
            Return MyBase.Channel.runCredit(Token, Params)
        End Function
        
        ''' <summary>
        ''' Task form of runCredit.
        ''' </summary>
        Public Function runCreditAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Params As BRILAVAN.USAePay.UsaepaySoapNew.TransactionRequestObject) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runCreditAsync
            Return MyBase.Channel.runCreditAsync(Token, Params)
        End Function

        ''' <summary>
        ''' Its parameters omit ByVal, but Visual Basic passes by value by default, so it behaves
        ''' like the other methods.
        ''' </summary>
        Public Function runCheckCredit(Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, Params As BRILAVAN.USAePay.UsaepaySoapNew.TransactionRequestObject) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runCheckCredit
            Return MyBase.Channel.runCheckCredit(Token, Params)
        End Function

        ''' <summary>
        ''' Task form of runCheckCredit; the unqualified Task here plays the same role as the fully
        ''' qualified one elsewhere.
        ''' </summary>
        Public Function runCheckCreditAsync(Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, Params As BRILAVAN.USAePay.UsaepaySoapNew.TransactionRequestObject) As Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runCheckCreditAsync
            Return MyBase.Channel.runCheckCreditAsync(Token, Params)
        End Function

        ''' <summary>
        ''' Uses a CustomerTransactionRequest, not the TransactionRequestObject the other run calls
        ''' take, and picks the stored method with CustNum and PaymentMethodID.
        ''' </summary>
        Public Function runCustomerTransaction(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal PaymentMethodID As String, ByVal Parameters As BRILAVAN.USAePay.UsaepaySoapNew.CustomerTransactionRequest) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runCustomerTransaction
            Return MyBase.Channel.runCustomerTransaction(Token, CustNum, PaymentMethodID, Parameters)
        End Function
        
        ''' <summary>
        ''' Task form of runCustomerTransaction, with all four arguments forwarded in order.
        ''' </summary>
        Public Function runCustomerTransactionAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal PaymentMethodID As String, ByVal Parameters As BRILAVAN.USAePay.UsaepaySoapNew.CustomerTransactionRequest) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runCustomerTransactionAsync
            Return MyBase.Channel.runCustomerTransactionAsync(Token, CustNum, PaymentMethodID, Parameters)
        End Function
        
        ''' <summary>
        ''' Builds on an earlier transaction's RefNum with a TransactionDetail; AuthOnly is the
        ''' trailing Boolean and the only difference from runQuickCredit's argument list.
        ''' </summary>
        Public Function runQuickSale(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal Details As BRILAVAN.USAePay.UsaepaySoapNew.TransactionDetail, ByVal AuthOnly As Boolean) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runQuickSale
            Return MyBase.Channel.runQuickSale(Token, RefNum, Details, AuthOnly)
        End Function
        
        ''' <summary>
        ''' Task form of runQuickSale.
        ''' </summary>
        Public Function runQuickSaleAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal Details As BRILAVAN.USAePay.UsaepaySoapNew.TransactionDetail, ByVal AuthOnly As Boolean) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runQuickSaleAsync
            Return MyBase.Channel.runQuickSaleAsync(Token, RefNum, Details, AuthOnly)
        End Function
        
        ''' <summary>
        ''' Same as runQuickSale but with no AuthOnly flag.
        ''' </summary>
        Public Function runQuickCredit(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal Details As BRILAVAN.USAePay.UsaepaySoapNew.TransactionDetail) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runQuickCredit
            Return MyBase.Channel.runQuickCredit(Token, RefNum, Details)
        End Function
        
        ''' <summary>
        ''' Task form of runQuickCredit.
        ''' </summary>
        Public Function runQuickCreditAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String, ByVal Details As BRILAVAN.USAePay.UsaepaySoapNew.TransactionDetail) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runQuickCreditAsync
            Return MyBase.Channel.runQuickCreditAsync(Token, RefNum, Details)
        End Function
        
        ''' <summary>
        ''' Shares the request and response types of runSale; the remote operation is the only
        ''' difference.
        ''' </summary>
        Public Function runAuthOnly(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Params As BRILAVAN.USAePay.UsaepaySoapNew.TransactionRequestObject) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runAuthOnly
            Return MyBase.Channel.runAuthOnly(Token, Params)
        End Function
        
        ''' <summary>
        ''' Task form of runAuthOnly.
        ''' </summary>
        Public Function runAuthOnlyAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Params As BRILAVAN.USAePay.UsaepaySoapNew.TransactionRequestObject) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runAuthOnlyAsync
            Return MyBase.Channel.runAuthOnlyAsync(Token, Params)
        End Function
        
        ''' <summary>
        ''' Takes the TransactionRequestObject as built by the caller; nothing here fills in
        ''' defaults.
        ''' </summary>
        Public Function runSale(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Params As BRILAVAN.USAePay.UsaepaySoapNew.TransactionRequestObject) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runSale
            Return MyBase.Channel.runSale(Token, Params)
        End Function
        
        ''' <summary>
        ''' Task form of runSale.
        ''' </summary>
        Public Function runSaleAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Params As BRILAVAN.USAePay.UsaepaySoapNew.TransactionRequestObject) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runSaleAsync
            Return MyBase.Channel.runSaleAsync(Token, Params)
        End Function

        ''' <summary>
        ''' Parameters without ByVal are still passed by value.
        ''' </summary>
        Public Function runCheckSale(Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, Params As BRILAVAN.USAePay.UsaepaySoapNew.TransactionRequestObject) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runCheckSale
            Return MyBase.Channel.runCheckSale(Token, Params)
        End Function

        ''' <summary>
        ''' Task form of runCheckSale.
        ''' </summary>
        Public Function runCheckSaleAsync(Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, Params As BRILAVAN.USAePay.UsaepaySoapNew.TransactionRequestObject) As Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runCheckSaleAsync
            Return MyBase.Channel.runCheckSaleAsync(Token, Params)
        End Function

        ''' <summary>
        ''' Its parameter is named Parameters rather than Params, but it takes the same
        ''' TransactionRequestObject type.
        ''' </summary>
        Public Function runTransaction(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Parameters As BRILAVAN.USAePay.UsaepaySoapNew.TransactionRequestObject) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runTransaction
            Return MyBase.Channel.runTransaction(Token, Parameters)
        End Function
        
        ''' <summary>
        ''' Task form of runTransaction.
        ''' </summary>
        Public Function runTransactionAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Parameters As BRILAVAN.USAePay.UsaepaySoapNew.TransactionRequestObject) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runTransactionAsync
            Return MyBase.Channel.runTransactionAsync(Token, Parameters)
        End Function
        
        ''' <summary>
        ''' Takes a loose FieldValue array instead of a typed request, so field names and values go
        ''' unchecked at compile time.
        ''' </summary>
        Public Function runTransactionAPI(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Parameters() As BRILAVAN.USAePay.UsaepaySoapNew.FieldValue) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runTransactionAPI
            Return MyBase.Channel.runTransactionAPI(Token, Parameters)
        End Function
        
        ''' <summary>
        ''' Task form of runTransactionAPI.
        ''' </summary>
        Public Function runTransactionAPIAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Parameters() As BRILAVAN.USAePay.UsaepaySoapNew.FieldValue) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionResponse) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.runTransactionAPIAsync
            Return MyBase.Channel.runTransactionAPIAsync(Token, Parameters)
        End Function
        
        ''' <summary>
        ''' Sends one CreditCardData and gets one CreditCardToken back.
        ''' </summary>
        Public Function saveCard(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CreditCardData As BRILAVAN.USAePay.UsaepaySoapNew.CreditCardData) As BRILAVAN.USAePay.UsaepaySoapNew.CreditCardToken Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.saveCard
            Return MyBase.Channel.saveCard(Token, CreditCardData)
        End Function
        
        ''' <summary>
        ''' Task form of saveCard.
        ''' </summary>
        Public Function saveCardAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CreditCardData As BRILAVAN.USAePay.UsaepaySoapNew.CreditCardData) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.CreditCardToken) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.saveCardAsync
            Return MyBase.Channel.saveCardAsync(Token, CreditCardData)
        End Function
        
        ''' <summary>
        ''' Array form of saveCard in one round trip; this client does not split large arrays, so
        ''' the binding's message size limit applies to the whole batch.
        ''' </summary>
        Public Function saveCards(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CreditCards() As BRILAVAN.USAePay.UsaepaySoapNew.CreditCardData) As BRILAVAN.USAePay.UsaepaySoapNew.CreditCardToken() Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.saveCards
            Return MyBase.Channel.saveCards(Token, CreditCards)
        End Function
        
        ''' <summary>
        ''' Task form of saveCards.
        ''' </summary>
        Public Function saveCardsAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CreditCards() As BRILAVAN.USAePay.UsaepaySoapNew.CreditCardData) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.CreditCardToken()) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.saveCardsAsync
            Return MyBase.Channel.saveCardsAsync(Token, CreditCards)
        End Function
        
        ''' <summary>
        ''' Search is an array of SearchParam, MatchAll is a Boolean, and Start, Limit and Sort are
        ''' Strings, so paging values such as "0" and "100" are text and are not range-checked here.
        ''' </summary>
        Public Function searchBatches(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As BRILAVAN.USAePay.UsaepaySoapNew.BatchSearchResult Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchBatches
            Return MyBase.Channel.searchBatches(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Task form of searchBatches.
        ''' </summary>
        Public Function searchBatchesAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.BatchSearchResult) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchBatchesAsync
            Return MyBase.Channel.searchBatchesAsync(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Same arguments and the same BatchSearchResult return type as searchBatches; only the
        ''' remote operation differs.
        ''' </summary>
        Public Function searchBatchesCount(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As BRILAVAN.USAePay.UsaepaySoapNew.BatchSearchResult Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchBatchesCount
            Return MyBase.Channel.searchBatchesCount(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Task form of searchBatchesCount.
        ''' </summary>
        Public Function searchBatchesCountAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.BatchSearchResult) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchBatchesCountAsync
            Return MyBase.Channel.searchBatchesCountAsync(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Takes a CustID String and returns a String, the same type the CustNum parameters take.
        ''' </summary>
        Public Function searchCustomerID(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustID As String) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchCustomerID
            Return MyBase.Channel.searchCustomerID(Token, CustID)
        End Function
        
        ''' <summary>
        ''' Task form of searchCustomerID.
        ''' </summary>
        Public Function searchCustomerIDAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustID As String) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchCustomerIDAsync
            Return MyBase.Channel.searchCustomerIDAsync(Token, CustID)
        End Function
        
        ''' <summary>
        ''' Follows the same search pattern as searchBatches, returning a CustomerSearchResult.
        ''' </summary>
        Public Function searchCustomers(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As BRILAVAN.USAePay.UsaepaySoapNew.CustomerSearchResult Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchCustomers
            Return MyBase.Channel.searchCustomers(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Task form of searchCustomers.
        ''' </summary>
        Public Function searchCustomersAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.CustomerSearchResult) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchCustomersAsync
            Return MyBase.Channel.searchCustomersAsync(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Same arguments and return type as searchCustomers; only the remote operation differs.
        ''' </summary>
        Public Function searchCustomersCount(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As BRILAVAN.USAePay.UsaepaySoapNew.CustomerSearchResult Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchCustomersCount
            Return MyBase.Channel.searchCustomersCount(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Task form of searchCustomersCount.
        ''' </summary>
        Public Function searchCustomersCountAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.CustomerSearchResult) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchCustomersCountAsync
            Return MyBase.Channel.searchCustomersCountAsync(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Same search pattern, returning a ProductSearchResult.
        ''' </summary>
        Public Function searchProducts(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As BRILAVAN.USAePay.UsaepaySoapNew.ProductSearchResult Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchProducts
            Return MyBase.Channel.searchProducts(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Task form of searchProducts.
        ''' </summary>
        Public Function searchProductsAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.ProductSearchResult) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchProductsAsync
            Return MyBase.Channel.searchProductsAsync(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Same signature as searchProducts; only the remote operation differs.
        ''' </summary>
        Public Function searchProductsCount(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As BRILAVAN.USAePay.UsaepaySoapNew.ProductSearchResult Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchProductsCount
            Return MyBase.Channel.searchProductsCount(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Task form of searchProductsCount.
        ''' </summary>
        Public Function searchProductsCountAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.ProductSearchResult) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchProductsCountAsync
            Return MyBase.Channel.searchProductsCountAsync(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Adds FieldList and Format to the usual search arguments, between Limit and Sort, and
        ''' returns one String instead of a typed result; the field list is forwarded unchecked.
        ''' </summary>
        Public Function searchProductsCustom(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal FieldList() As String, ByVal Format As String, ByVal Sort As String) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchProductsCustom
            Return MyBase.Channel.searchProductsCustom(Token, Search, MatchAll, Start, Limit, FieldList, Format, Sort)
        End Function
        
        ''' <summary>
        ''' Task form of searchProductsCustom; the eight arguments keep the same order.
        ''' </summary>
        Public Function searchProductsCustomAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal FieldList() As String, ByVal Format As String, ByVal Sort As String) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchProductsCustomAsync
            Return MyBase.Channel.searchProductsCustomAsync(Token, Search, MatchAll, Start, Limit, FieldList, Format, Sort)
        End Function
        
        ''' <summary>
        ''' Same search pattern, returning a TransactionSearchResult, the type getCustomerHistory
        ''' also returns.
        ''' </summary>
        Public Function searchTransactions(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionSearchResult Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchTransactions
            Return MyBase.Channel.searchTransactions(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Task form of searchTransactions.
        ''' </summary>
        Public Function searchTransactionsAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionSearchResult) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchTransactionsAsync
            Return MyBase.Channel.searchTransactionsAsync(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Same signature as searchTransactions.
        ''' </summary>
        Public Function searchTransactionsCount(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As BRILAVAN.USAePay.UsaepaySoapNew.TransactionSearchResult Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchTransactionsCount
            Return MyBase.Channel.searchTransactionsCount(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Task form of searchTransactionsCount.
        ''' </summary>
        Public Function searchTransactionsCountAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal Sort As String) As System.Threading.Tasks.Task(Of BRILAVAN.USAePay.UsaepaySoapNew.TransactionSearchResult) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchTransactionsCountAsync
            Return MyBase.Channel.searchTransactionsCountAsync(Token, Search, MatchAll, Start, Limit, Sort)
        End Function
        
        ''' <summary>
        ''' Custom form with FieldList and Format placed between Limit and Sort; the result is one
        ''' String.
        ''' </summary>
        Public Function searchTransactionsCustom(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal FieldList() As String, ByVal Format As String, ByVal Sort As String) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchTransactionsCustom
            Return MyBase.Channel.searchTransactionsCustom(Token, Search, MatchAll, Start, Limit, FieldList, Format, Sort)
        End Function
        
        ''' <summary>
        ''' Task form of searchTransactionsCustom.
        ''' </summary>
        Public Function searchTransactionsCustomAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, ByVal MatchAll As Boolean, ByVal Start As String, ByVal Limit As String, ByVal FieldList() As String, ByVal Format As String, ByVal Sort As String) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchTransactionsCustomAsync
            Return MyBase.Channel.searchTransactionsCustomAsync(Token, Search, MatchAll, Start, Limit, FieldList, Format, Sort)
        End Function

        ''' <summary>
        ''' Customer version of the custom search, with the same argument order as the product and
        ''' transaction versions.
        ''' </summary>
        Public Function searchCustomersCustom(Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, MatchAll As Boolean, Start As String, Limit As String, FieldList() As String, Format As String, Sort As String) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchCustomersCustom
            Return MyBase.Channel.searchCustomersCustom(Token, Search, MatchAll, Start, Limit, FieldList, Format, Sort)
        End Function

        ''' <summary>
        ''' Task form of searchCustomersCustom.
        ''' </summary>
        Public Function searchCustomersCustomAsync(Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, Search() As BRILAVAN.USAePay.UsaepaySoapNew.SearchParam, MatchAll As Boolean, Start As String, Limit As String, FieldList() As String, Format As String, Sort As String) As Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.searchCustomersCustomAsync
            Return MyBase.Channel.searchCustomersCustomAsync(Token, Search, MatchAll, Start, Limit, FieldList, Format, Sort)
        End Function

        ''' <summary>
        ''' CustNum then MethodID, both Strings; reversing them compiles.
        ''' </summary>
        Public Function setDefaultPaymentMethod(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal MethodID As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.setDefaultPaymentMethod
            Return MyBase.Channel.setDefaultPaymentMethod(Token, CustNum, MethodID)
        End Function
        
        ''' <summary>
        ''' Task form of setDefaultPaymentMethod.
        ''' </summary>
        Public Function setDefaultPaymentMethodAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal MethodID As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.setDefaultPaymentMethodAsync
            Return MyBase.Channel.setDefaultPaymentMethodAsync(Token, CustNum, MethodID)
        End Function
        
        ''' <summary>
        ''' Sends a whole CustomerObject for CustNum; quickUpdateCustomer is the field-level
        ''' alternative.
        ''' </summary>
        Public Function updateCustomer(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal CustomerData As BRILAVAN.USAePay.UsaepaySoapNew.CustomerObject) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.updateCustomer
            Return MyBase.Channel.updateCustomer(Token, CustNum, CustomerData)
        End Function
        
        ''' <summary>
        ''' Task form of updateCustomer.
        ''' </summary>
        Public Function updateCustomerAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal CustNum As String, ByVal CustomerData As BRILAVAN.USAePay.UsaepaySoapNew.CustomerObject) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.updateCustomerAsync
            Return MyBase.Channel.updateCustomerAsync(Token, CustNum, CustomerData)
        End Function
        
        ''' <summary>
        ''' Unlike addCustomerPaymentMethod it takes no CustNum; only the token, the PaymentMethod
        ''' object and Verify are sent.
        ''' </summary>
        Public Function updateCustomerPaymentMethod(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal PaymentMethod As BRILAVAN.USAePay.UsaepaySoapNew.PaymentMethod, ByVal Verify As Boolean) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.updateCustomerPaymentMethod
            Return MyBase.Channel.updateCustomerPaymentMethod(Token, PaymentMethod, Verify)
        End Function
        
        ''' <summary>
        ''' Task form of updateCustomerPaymentMethod.
        ''' </summary>
        Public Function updateCustomerPaymentMethodAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal PaymentMethod As BRILAVAN.USAePay.UsaepaySoapNew.PaymentMethod, ByVal Verify As Boolean) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.updateCustomerPaymentMethodAsync
            Return MyBase.Channel.updateCustomerPaymentMethodAsync(Token, PaymentMethod, Verify)
        End Function
        
        ''' <summary>
        ''' Sends a whole Product for ProductRefNum; quickUpdateProduct sends only the changed
        ''' fields.
        ''' </summary>
        Public Function updateProduct(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductRefNum As String, ByVal Product As BRILAVAN.USAePay.UsaepaySoapNew.Product) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.updateProduct
            Return MyBase.Channel.updateProduct(Token, ProductRefNum, Product)
        End Function
        
        ''' <summary>
        ''' Task form of updateProduct.
        ''' </summary>
        Public Function updateProductAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductRefNum As String, ByVal Product As BRILAVAN.USAePay.UsaepaySoapNew.Product) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.updateProductAsync
            Return MyBase.Channel.updateProductAsync(Token, ProductRefNum, Product)
        End Function
        
        ''' <summary>
        ''' Whole-object update of a category by its key.
        ''' </summary>
        Public Function updateProductCategory(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductCategoryRefNum As String, ByVal ProductCategory As BRILAVAN.USAePay.UsaepaySoapNew.ProductCategory) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.updateProductCategory
            Return MyBase.Channel.updateProductCategory(Token, ProductCategoryRefNum, ProductCategory)
        End Function
        
        ''' <summary>
        ''' Task form of updateProductCategory.
        ''' </summary>
        Public Function updateProductCategoryAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ProductCategoryRefNum As String, ByVal ProductCategory As BRILAVAN.USAePay.UsaepaySoapNew.ProductCategory) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.updateProductCategoryAsync
            Return MyBase.Channel.updateProductCategoryAsync(Token, ProductCategoryRefNum, ProductCategory)
        End Function
        
        ''' <summary>
        ''' Returns a String rather than the Boolean the other update calls return.
        ''' </summary>
        Public Function updateReceipt(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ReceiptRefNum As String, ByVal Receipt As BRILAVAN.USAePay.UsaepaySoapNew.Receipt) As String Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.updateReceipt
            Return MyBase.Channel.updateReceipt(Token, ReceiptRefNum, Receipt)
        End Function
        
        ''' <summary>
        ''' Task(Of String) form of updateReceipt.
        ''' </summary>
        Public Function updateReceiptAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ReceiptRefNum As String, ByVal Receipt As BRILAVAN.USAePay.UsaepaySoapNew.Receipt) As System.Threading.Tasks.Task(Of String) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.updateReceiptAsync
            Return MyBase.Channel.updateReceiptAsync(Token, ReceiptRefNum, Receipt)
        End Function
        
        ''' <summary>
        ''' Five Strings follow the token, ExistingProducts, DefaultCategory, DefaultWarehouse,
        ''' Columns and Data, so an out-of-order call compiles; Data carries the whole file in one
        ''' message.
        ''' </summary>
        Public Function uploadProductFile(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ExistingProducts As String, ByVal DefaultCategory As String, ByVal DefaultWarehouse As String, ByVal Columns As String, ByVal Data As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.uploadProductFile
            Return MyBase.Channel.uploadProductFile(Token, ExistingProducts, DefaultCategory, DefaultWarehouse, Columns, Data)
        End Function
        
        ''' <summary>
        ''' Task form of uploadProductFile.
        ''' </summary>
        Public Function uploadProductFileAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal ExistingProducts As String, ByVal DefaultCategory As String, ByVal DefaultWarehouse As String, ByVal Columns As String, ByVal Data As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.uploadProductFileAsync
            Return MyBase.Channel.uploadProductFileAsync(Token, ExistingProducts, DefaultCategory, DefaultWarehouse, Columns, Data)
        End Function
        
        ''' <summary>
        ''' Keyed by RefNum alone; success is reported as a Boolean.
        ''' </summary>
        Public Function voidTransaction(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.voidTransaction
            Return MyBase.Channel.voidTransaction(Token, RefNum)
        End Function
        
        ''' <summary>
        ''' Task form of voidTransaction.
        ''' </summary>
        Public Function voidTransactionAsync(ByVal Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, ByVal RefNum As String) As System.Threading.Tasks.Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.voidTransactionAsync
            Return MyBase.Channel.voidTransactionAsync(Token, RefNum)
        End Function

        ''' <summary>
        ''' Sends a free-text Reason along with the RefNum.
        ''' </summary>
        Public Function overrideTransaction(Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, RefNum As String, Reason As String) As Boolean Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.overrideTransaction
            Return MyBase.Channel.overrideTransaction(Token, RefNum, Reason)
        End Function

        ''' <summary>
        ''' Task form of overrideTransaction; all three arguments are forwarded unchanged.
        ''' </summary>
        Public Function overrideTransactionAsync(Token As BRILAVAN.USAePay.UsaepaySoapNew.ueSecurityToken, RefNum As String, Reason As String) As Task(Of Boolean) Implements BRILAVAN.USAePay.UsaepaySoapNew.ueSoapServerPortType.overrideTransactionAsync
            Return MyBase.Channel.overrideTransactionAsync(Token, RefNum, Reason)
        End Function
    End Class
End Namespace
