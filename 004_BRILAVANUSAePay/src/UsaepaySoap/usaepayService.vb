Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace UsaepaySoap
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ueSoapServerBinding", [Namespace]:="urn:usaepay"),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(SearchParam)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(SyncLog)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(LineItem)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(CurrencyObject)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(PriceTier)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(ProductInventory)),  _
     System.Xml.Serialization.SoapIncludeAttribute(GetType(FieldValue))>  _
    Partial Public Class usaepayService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' A SendOrPostCallback is a delegate that SynchronizationContext.Post or Send runs on the
        ''' context it belongs to. Under Windows Forms that context is the UI thread, so code run
        ''' through one of these callbacks can touch controls directly.
        ''' </summary>
        Private addCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The fields from here down to overrideTransactionOperationCompleted give each remote
        ''' operation its own SendOrPostCallback slot, and each slot pairs by name with the public
        ''' event declared further down, such as addCustomerPaymentMethodOperationCompleted with
        ''' addCustomerPaymentMethodCompleted. In this part of the class, the matching names are the
        ''' only link between a slot and its event, so renaming one side should rename the other so
        ''' the pairing stays easy to follow.
        ''' </summary>
        Private addCustomerPaymentMethodOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' None of these fields has an initializer, so each one holds Nothing until code in some
        ''' part of this partial class assigns it. Calling Invoke on a slot that is still Nothing
        ''' throws a NullReferenceException, so any code that uses a slot must assign it first or
        ''' test it with IsNot Nothing.
        ''' </summary>
        Private addProductOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Because the field is Private, every part of the partial class usaepayService can reach
        ''' it. Callers and classes that inherit from usaepayService cannot, so a subclass cannot
        ''' swap in its own callback directly.
        ''' </summary>
        Private addProductCategoryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' A SendOrPostCallback target must be a Sub that takes a single Object argument. The state
        ''' passed to Post or Send arrives there untyped, so the receiving method has to cast it
        ''' back to the type it expects.
        ''' </summary>
        Private addProductInventoryLocationOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Each field is an instance member rather than Shared. Two usaepayService objects
        ''' therefore keep separate callbacks, and finishing an operation on one proxy has no path
        ''' to the other proxy's slot.
        ''' </summary>
        Private addReceiptOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The fields are not ReadOnly, so they can be filled lazily on first use and replaced
        ''' later. A delegate value cannot change, so assigning a new one swaps the reference and
        ''' leaves the old callback untouched.
        ''' </summary>
        Private adjustInventoryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' bulkCurrencyConversion and currencyConversion each have a slot of their own, so a
        ''' completion for one never lands in the other's callback even though their names share a
        ''' stem.
        ''' </summary>
        Private bulkCurrencyConversionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The base class SoapHttpClientProtocol has an InvokeAsync overload that takes a
        ''' SendOrPostCallback and a user state object. Slots of this type fit that parameter
        ''' directly, with no wrapping.
        ''' </summary>
        Private captureTransactionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' queueTransaction sits between captureTransaction and closeBatch rather than in
        ''' alphabetical order. Nothing shown here depends on the order in which these fields are
        ''' declared.
        ''' </summary>
        Private queueTransactionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private closeBatchOperationCompleted As System.Threading.SendOrPostCallback
        
        Private convertPaymentMethodToTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' convertTranToCust and convertTranToPayMethod use separate slots, so callers can have
        ''' both in flight on one proxy and still tell their completions apart by which callback
        ''' runs.
        ''' </summary>
        Private convertTranToCustOperationCompleted As System.Threading.SendOrPostCallback
        
        Private convertTranToPayMethodOperationCompleted As System.Threading.SendOrPostCallback
        
        Private copyCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SynchronizationContext.Post queues the callback and returns at once, while Send blocks
        ''' until the callback has run. A callback reached through Post therefore runs after the
        ''' code that queued it has moved on.
        ''' </summary>
        Private createBatchUploadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private currencyConversionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Outside Windows Forms or another UI context, the base SynchronizationContext runs Post
        ''' callbacks on a thread-pool thread. Under that context, a callback that touches state
        ''' shared with other threads needs its own locking.
        ''' </summary>
        Private deleteCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteCustomerPaymentMethodOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteProductOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' An exception thrown inside a callback run through Post surfaces on whichever thread runs
        ''' the callback. Under Windows Forms that is the UI thread's message loop, not the method
        ''' that started the work.
        ''' </summary>
        Private deleteProductCategoryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deleteReceiptOperationCompleted As System.Threading.SendOrPostCallback
        
        Private disableCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' emailTransactionReceipt and emailTransactionReceiptByName are kept apart here, as are
        ''' getReceipt and getReceiptByName further down. Each ByName form has its own slot and its
        ''' own event.
        ''' </summary>
        Private emailTransactionReceiptOperationCompleted As System.Threading.SendOrPostCallback
        
        Private emailTransactionReceiptByNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private enableCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Visual Basic allows RaiseEvent only inside the class that declares the event. So
        ''' getAccountDetailsCompleted and its sibling events can be fired only by code in
        ''' usaepayService, never by a subscriber.
        ''' </summary>
        Private getAccountDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBatchStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBatchTransactionsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' RaiseEvent on an event with no attached handlers does nothing and throws nothing. Code
        ''' that raises these completion events needs no null check of its own.
        ''' </summary>
        Private getBatchUploadStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBatchUploadTransactionsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCheckTraceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCreditCardTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' When several handlers are attached to one of the events below, a single RaiseEvent calls
        ''' them one after another in the order they were attached. If one handler throws, the
        ''' handlers after it do not run.
        ''' </summary>
        Private getCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCustomerHistoryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCustomerPaymentMethodOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Attaching a handler to one of the events below stores a reference to the subscribing
        ''' object in the proxy. While the proxy stays reachable, that subscriber is kept alive
        ''' until RemoveHandler detaches it.
        ''' </summary>
        Private getCustomerPaymentMethodsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCustomerReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getCustomFieldsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Subscribers can attach with AddHandler, or declare the proxy WithEvents and mark methods
        ''' with Handles. Either way, a handler's signature has to match the event's delegate type,
        ''' such as getProductCompletedEventHandler.
        ''' </summary>
        Private getProductOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getProductCategoryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getProductCategoriesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getProductInventoryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' getProductInventoryLocation and getProductInventoryLocations are distinct slots, one
        ''' letter apart in name. When editing, watch that a change meant for one does not land on
        ''' the other.
        ''' </summary>
        Private getProductInventoryLocationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getProductInventoryLocationsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getReceiptOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getReceiptByNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getReceiptsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The SoapInclude attributes on the class register SearchParam, SyncLog, LineItem,
        ''' CurrencyObject, PriceTier, ProductInventory and FieldValue with XmlSerializer's
        ''' SOAP-encoded mapping. Values of those types can then be written and read where the
        ''' declared type alone would not name them.
        ''' </summary>
        Private getReportOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Because the class carries DebuggerStepThrough, a debugger steps over code in
        ''' usaepayService instead of stopping inside it. To trace how a callback or event fires,
        ''' put breakpoints in the handlers instead.
        ''' </summary>
        Private getSessionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSupportedCurrenciesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSyncLogOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSyncLogCurrentPositionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSystemInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' getTransaction, getTransactionCustom, getTransactionProfile, getTransactionReport and
        ''' getTransactionStatus each keep their own slot, so a callback assigned for one variant is
        ''' never reused by another.
        ''' </summary>
        Private getTransactionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTransactionCustomOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTransactionProfileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTransactionReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTransactionStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private moveCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private lookupCardTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private pauseBatchUploadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The WebServiceBinding attribute on the class names the binding ueSoapServerBinding in
        ''' the namespace urn:usaepay. Those two values identify the binding the attribute declares,
        ''' so they should stay as they are.
        ''' </summary>
        Private postAuthOperationCompleted As System.Threading.SendOrPostCallback
        
        Private quickUpdateCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private quickUpdateProductOperationCompleted As System.Threading.SendOrPostCallback
        
        Private refundTransactionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private renderReceiptOperationCompleted As System.Threading.SendOrPostCallback
        
        Private renderReceiptByNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private runBatchUploadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The run operations, from runCredit through runTransactionAPI, each have a distinct slot.
        ''' Completions from different kinds of run calls on the same proxy reach different
        ''' callbacks and different events.
        ''' </summary>
        Private runCreditOperationCompleted As System.Threading.SendOrPostCallback
        
        Private runCheckCreditOperationCompleted As System.Threading.SendOrPostCallback
        
        Private runCustomerTransactionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private runQuickSaleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private runQuickCreditOperationCompleted As System.Threading.SendOrPostCallback
        
        Private runAuthOnlyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private runSaleOperationCompleted As System.Threading.SendOrPostCallback
        
        Private runCheckSaleOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' runTransaction and runTransactionAPI differ only by a suffix, yet they pair with
        ''' separate events, runTransactionCompleted and runTransactionAPICompleted. A handler
        ''' attached to one is not called for the other.
        ''' </summary>
        Private runTransactionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private runTransactionAPIOperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveCardOperationCompleted As System.Threading.SendOrPostCallback
        
        Private saveCardsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' searchBatches and searchBatchesCount are separate, as are the Count forms for customers,
        ''' products and transactions below. Each count variant has its own callback and its own
        ''' completion event.
        ''' </summary>
        Private searchBatchesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchBatchesCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchCustomerIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchCustomersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchCustomersCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchProductsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchProductsCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchProductsCustomOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' searchTransactions, searchTransactionsCount and searchTransactionsCustom form a group of
        ''' three slots with three matching events. searchProducts and searchProducts variants
        ''' follow the same layout just above.
        ''' </summary>
        Private searchTransactionsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchTransactionsCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchTransactionsCustomOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' searchCustomersCustom is declared after searchTransactionsCustom, away from
        ''' searchCustomers and searchCustomersCount. Its paired event appears at the same place in
        ''' the event list further down.
        ''' </summary>
        Private searchCustomersCustomOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The DesignerCategory attribute with the value code makes Visual Studio open this class
        ''' in the code editor. Without it, the designer surface would be used, since the base class
        ''' derives from Component.
        ''' </summary>
        Private setDefaultPaymentMethodOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateCustomerPaymentMethodOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateProductOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateProductCategoryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateReceiptOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' uploadProductFile has its own slot like every other operation here. An upload's
        ''' completion never shares a callback with the product update operations just above it.
        ''' </summary>
        Private uploadProductFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private voidTransactionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is the last SendOrPostCallback slot. The Boolean that follows holds a different
        ''' kind of state, and the public completion events start after it, in the same sequence as
        ''' these fields.
        ''' </summary>
        Private overrideTransactionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field has no initializer, so it starts False, the default for a Boolean field in
        ''' Visual Basic.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Event addCustomerCompleted As addCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event addCustomerPaymentMethodCompleted As addCustomerPaymentMethodCompletedEventHandler
        
        '''<remarks/>
        Public Event addProductCompleted As addProductCompletedEventHandler
        
        '''<remarks/>
        Public Event addProductCategoryCompleted As addProductCategoryCompletedEventHandler
        
        '''<remarks/>
        Public Event addProductInventoryLocationCompleted As addProductInventoryLocationCompletedEventHandler
        
        '''<remarks/>
        Public Event addReceiptCompleted As addReceiptCompletedEventHandler
        
        '''<remarks/>
        Public Event adjustInventoryCompleted As adjustInventoryCompletedEventHandler
        
        '''<remarks/>
        Public Event bulkCurrencyConversionCompleted As bulkCurrencyConversionCompletedEventHandler
        
        '''<remarks/>
        Public Event captureTransactionCompleted As captureTransactionCompletedEventHandler
        
        '''<remarks/>
        Public Event queueTransactionCompleted As queueTransactionCompletedEventHandler
        
        '''<remarks/>
        Public Event closeBatchCompleted As closeBatchCompletedEventHandler
        
        '''<remarks/>
        Public Event convertPaymentMethodToTokenCompleted As convertPaymentMethodToTokenCompletedEventHandler
        
        '''<remarks/>
        Public Event convertTranToCustCompleted As convertTranToCustCompletedEventHandler
        
        '''<remarks/>
        Public Event convertTranToPayMethodCompleted As convertTranToPayMethodCompletedEventHandler
        
        '''<remarks/>
        Public Event copyCustomerCompleted As copyCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event createBatchUploadCompleted As createBatchUploadCompletedEventHandler
        
        '''<remarks/>
        Public Event currencyConversionCompleted As currencyConversionCompletedEventHandler
        
        '''<remarks/>
        Public Event deleteCustomerCompleted As deleteCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event deleteCustomerPaymentMethodCompleted As deleteCustomerPaymentMethodCompletedEventHandler
        
        '''<remarks/>
        Public Event deleteProductCompleted As deleteProductCompletedEventHandler
        
        '''<remarks/>
        Public Event deleteProductCategoryCompleted As deleteProductCategoryCompletedEventHandler
        
        '''<remarks/>
        Public Event deleteReceiptCompleted As deleteReceiptCompletedEventHandler
        
        '''<remarks/>
        Public Event disableCustomerCompleted As disableCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event emailTransactionReceiptCompleted As emailTransactionReceiptCompletedEventHandler
        
        '''<remarks/>
        Public Event emailTransactionReceiptByNameCompleted As emailTransactionReceiptByNameCompletedEventHandler
        
        '''<remarks/>
        Public Event enableCustomerCompleted As enableCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event getAccountDetailsCompleted As getAccountDetailsCompletedEventHandler
        
        '''<remarks/>
        Public Event getBatchStatusCompleted As getBatchStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event getBatchTransactionsCompleted As getBatchTransactionsCompletedEventHandler
        
        '''<remarks/>
        Public Event getBatchUploadStatusCompleted As getBatchUploadStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event getBatchUploadTransactionsCompleted As getBatchUploadTransactionsCompletedEventHandler
        
        '''<remarks/>
        Public Event getCheckTraceCompleted As getCheckTraceCompletedEventHandler
        
        '''<remarks/>
        Public Event getCreditCardTokenCompleted As getCreditCardTokenCompletedEventHandler
        
        '''<remarks/>
        Public Event getCustomerCompleted As getCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event getCustomerHistoryCompleted As getCustomerHistoryCompletedEventHandler
        
        '''<remarks/>
        Public Event getCustomerPaymentMethodCompleted As getCustomerPaymentMethodCompletedEventHandler
        
        '''<remarks/>
        Public Event getCustomerPaymentMethodsCompleted As getCustomerPaymentMethodsCompletedEventHandler
        
        '''<remarks/>
        Public Event getCustomerReportCompleted As getCustomerReportCompletedEventHandler
        
        '''<remarks/>
        Public Event getCustomFieldsCompleted As getCustomFieldsCompletedEventHandler
        
        '''<remarks/>
        Public Event getProductCompleted As getProductCompletedEventHandler
        
        '''<remarks/>
        Public Event getProductCategoryCompleted As getProductCategoryCompletedEventHandler
        
        '''<remarks/>
        Public Event getProductCategoriesCompleted As getProductCategoriesCompletedEventHandler
        
        '''<remarks/>
        Public Event getProductInventoryCompleted As getProductInventoryCompletedEventHandler
        
        '''<remarks/>
        Public Event getProductInventoryLocationCompleted As getProductInventoryLocationCompletedEventHandler
        
        '''<remarks/>
        Public Event getProductInventoryLocationsCompleted As getProductInventoryLocationsCompletedEventHandler
        
        '''<remarks/>
        Public Event getReceiptCompleted As getReceiptCompletedEventHandler
        
        '''<remarks/>
        Public Event getReceiptByNameCompleted As getReceiptByNameCompletedEventHandler
        
        '''<remarks/>
        Public Event getReceiptsCompleted As getReceiptsCompletedEventHandler
        
        '''<remarks/>
        Public Event getReportCompleted As getReportCompletedEventHandler
        
        '''<remarks/>
        Public Event getSessionCompleted As getSessionCompletedEventHandler
        
        '''<remarks/>
        Public Event getSupportedCurrenciesCompleted As getSupportedCurrenciesCompletedEventHandler
        
        '''<remarks/>
        Public Event getSyncLogCompleted As getSyncLogCompletedEventHandler
        
        '''<remarks/>
        Public Event getSyncLogCurrentPositionCompleted As getSyncLogCurrentPositionCompletedEventHandler
        
        '''<remarks/>
        Public Event getSystemInfoCompleted As getSystemInfoCompletedEventHandler
        
        '''<remarks/>
        Public Event getTransactionCompleted As getTransactionCompletedEventHandler
        
        '''<remarks/>
        Public Event getTransactionCustomCompleted As getTransactionCustomCompletedEventHandler
        
        '''<remarks/>
        Public Event getTransactionProfileCompleted As getTransactionProfileCompletedEventHandler
        
        '''<remarks/>
        Public Event getTransactionReportCompleted As getTransactionReportCompletedEventHandler
        
        '''<remarks/>
        Public Event getTransactionStatusCompleted As getTransactionStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event moveCustomerCompleted As moveCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event lookupCardTokenCompleted As lookupCardTokenCompletedEventHandler
        
        '''<remarks/>
        Public Event pauseBatchUploadCompleted As pauseBatchUploadCompletedEventHandler
        
        '''<remarks/>
        Public Event postAuthCompleted As postAuthCompletedEventHandler
        
        '''<remarks/>
        Public Event quickUpdateCustomerCompleted As quickUpdateCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event quickUpdateProductCompleted As quickUpdateProductCompletedEventHandler
        
        '''<remarks/>
        Public Event refundTransactionCompleted As refundTransactionCompletedEventHandler
        
        '''<remarks/>
        Public Event renderReceiptCompleted As renderReceiptCompletedEventHandler
        
        '''<remarks/>
        Public Event renderReceiptByNameCompleted As renderReceiptByNameCompletedEventHandler
        
        '''<remarks/>
        Public Event runBatchUploadCompleted As runBatchUploadCompletedEventHandler
        
        '''<remarks/>
        Public Event runCreditCompleted As runCreditCompletedEventHandler
        
        '''<remarks/>
        Public Event runCheckCreditCompleted As runCheckCreditCompletedEventHandler
        
        '''<remarks/>
        Public Event runCustomerTransactionCompleted As runCustomerTransactionCompletedEventHandler
        
        '''<remarks/>
        Public Event runQuickSaleCompleted As runQuickSaleCompletedEventHandler
        
        '''<remarks/>
        Public Event runQuickCreditCompleted As runQuickCreditCompletedEventHandler
        
        '''<remarks/>
        Public Event runAuthOnlyCompleted As runAuthOnlyCompletedEventHandler
        
        '''<remarks/>
        Public Event runSaleCompleted As runSaleCompletedEventHandler
        
        '''<remarks/>
        Public Event runCheckSaleCompleted As runCheckSaleCompletedEventHandler
        
        '''<remarks/>
        Public Event runTransactionCompleted As runTransactionCompletedEventHandler
        
        '''<remarks/>
        Public Event runTransactionAPICompleted As runTransactionAPICompletedEventHandler
        
        '''<remarks/>
        Public Event saveCardCompleted As saveCardCompletedEventHandler
        
        '''<remarks/>
        Public Event saveCardsCompleted As saveCardsCompletedEventHandler
        
        '''<remarks/>
        Public Event searchBatchesCompleted As searchBatchesCompletedEventHandler
        
        '''<remarks/>
        Public Event searchBatchesCountCompleted As searchBatchesCountCompletedEventHandler
        
        '''<remarks/>
        Public Event searchCustomerIDCompleted As searchCustomerIDCompletedEventHandler
        
        '''<remarks/>
        Public Event searchCustomersCompleted As searchCustomersCompletedEventHandler
        
        '''<remarks/>
        Public Event searchCustomersCountCompleted As searchCustomersCountCompletedEventHandler
        
        '''<remarks/>
        Public Event searchProductsCompleted As searchProductsCompletedEventHandler
        
        '''<remarks/>
        Public Event searchProductsCountCompleted As searchProductsCountCompletedEventHandler
        
        '''<remarks/>
        Public Event searchProductsCustomCompleted As searchProductsCustomCompletedEventHandler
        
        '''<remarks/>
        Public Event searchTransactionsCompleted As searchTransactionsCompletedEventHandler
        
        '''<remarks/>
        Public Event searchTransactionsCountCompleted As searchTransactionsCountCompletedEventHandler
        
        '''<remarks/>
        Public Event searchTransactionsCustomCompleted As searchTransactionsCustomCompletedEventHandler
        
        '''<remarks/>
        Public Event searchCustomersCustomCompleted As searchCustomersCustomCompletedEventHandler
        
        '''<remarks/>
        Public Event setDefaultPaymentMethodCompleted As setDefaultPaymentMethodCompletedEventHandler
        
        '''<remarks/>
        Public Event updateCustomerCompleted As updateCustomerCompletedEventHandler
        
        '''<remarks/>
        Public Event updateCustomerPaymentMethodCompleted As updateCustomerPaymentMethodCompletedEventHandler
        
        '''<remarks/>
        Public Event updateProductCompleted As updateProductCompletedEventHandler
        
        '''<remarks/>
        Public Event updateProductCategoryCompleted As updateProductCategoryCompletedEventHandler
        
        '''<remarks/>
        Public Event updateReceiptCompleted As updateReceiptCompletedEventHandler
        
        '''<remarks/>
        Public Event uploadProductFileCompleted As uploadProductFileCompletedEventHandler
        
        '''<remarks/>
        Public Event voidTransactionCompleted As voidTransactionCompletedEventHandler
        
        '''<remarks/>
        Public Event overrideTransactionCompleted As overrideTransactionCompletedEventHandler
        
    End Class
    
End Namespace
