' Completion delegates of the USAePay proxy's asynchronous calls (the generated file that held them is missing).
Namespace UsaepaySoap

    ''' <summary>
    ''' Every delegate below has this same two-argument shape. The proxy's completion callbacks
    ''' raise the matching event with sender set to the proxy instance itself and e set to a new
    ''' typed args object. That object is built from the Results, Error, Cancelled and UserState
    ''' fields of InvokeCompletedEventArgs, so a handler with this signature receives exactly those
    ''' four values for one finished call.
    ''' </summary>
    Public Delegate Sub addCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As addCustomerCompletedEventArgs)

    ''' <summary>
    ''' A handler should check e.Error and e.Cancelled before reading the result. A SOAP fault or
    ''' network failure from an Async call reaches the caller only through Error, never as an
    ''' exception on the thread that started the call.
    ''' </summary>
    Public Delegate Sub addCustomerPaymentMethodCompletedEventHandler(ByVal sender As Object, ByVal e As addCustomerPaymentMethodCompletedEventArgs)

    Public Delegate Sub addProductCompletedEventHandler(ByVal sender As Object, ByVal e As addProductCompletedEventArgs)

    Public Delegate Sub addProductCategoryCompletedEventHandler(ByVal sender As Object, ByVal e As addProductCategoryCompletedEventArgs)

    Public Delegate Sub addProductInventoryLocationCompletedEventHandler(ByVal sender As Object, ByVal e As addProductInventoryLocationCompletedEventArgs)

    Public Delegate Sub addReceiptCompletedEventHandler(ByVal sender As Object, ByVal e As addReceiptCompletedEventArgs)

    Public Delegate Sub adjustInventoryCompletedEventHandler(ByVal sender As Object, ByVal e As adjustInventoryCompletedEventArgs)

    ''' <summary>
    ''' The typed args class named in e decides how Results is read. The delegate only fixes which
    ''' args type a handler must accept, so a handler written for one operation's args cannot be
    ''' attached to another operation's event.
    ''' </summary>
    Public Delegate Sub bulkCurrencyConversionCompletedEventHandler(ByVal sender As Object, ByVal e As bulkCurrencyConversionCompletedEventArgs)

    Public Delegate Sub captureTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As captureTransactionCompletedEventArgs)

    Public Delegate Sub queueTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As queueTransactionCompletedEventArgs)

    Public Delegate Sub closeBatchCompletedEventHandler(ByVal sender As Object, ByVal e As closeBatchCompletedEventArgs)

    Public Delegate Sub convertPaymentMethodToTokenCompletedEventHandler(ByVal sender As Object, ByVal e As convertPaymentMethodToTokenCompletedEventArgs)

    Public Delegate Sub convertTranToCustCompletedEventHandler(ByVal sender As Object, ByVal e As convertTranToCustCompletedEventArgs)

    Public Delegate Sub convertTranToPayMethodCompletedEventHandler(ByVal sender As Object, ByVal e As convertTranToPayMethodCompletedEventArgs)

    Public Delegate Sub copyCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As copyCustomerCompletedEventArgs)

    Public Delegate Sub createBatchUploadCompletedEventHandler(ByVal sender As Object, ByVal e As createBatchUploadCompletedEventArgs)

    Public Delegate Sub currencyConversionCompletedEventHandler(ByVal sender As Object, ByVal e As currencyConversionCompletedEventArgs)

    Public Delegate Sub deleteCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As deleteCustomerCompletedEventArgs)

    Public Delegate Sub deleteCustomerPaymentMethodCompletedEventHandler(ByVal sender As Object, ByVal e As deleteCustomerPaymentMethodCompletedEventArgs)

    Public Delegate Sub deleteProductCompletedEventHandler(ByVal sender As Object, ByVal e As deleteProductCompletedEventArgs)

    Public Delegate Sub deleteProductCategoryCompletedEventHandler(ByVal sender As Object, ByVal e As deleteProductCategoryCompletedEventArgs)

    Public Delegate Sub deleteReceiptCompletedEventHandler(ByVal sender As Object, ByVal e As deleteReceiptCompletedEventArgs)

    Public Delegate Sub disableCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As disableCustomerCompletedEventArgs)

    Public Delegate Sub emailTransactionReceiptCompletedEventHandler(ByVal sender As Object, ByVal e As emailTransactionReceiptCompletedEventArgs)

    Public Delegate Sub emailTransactionReceiptByNameCompletedEventHandler(ByVal sender As Object, ByVal e As emailTransactionReceiptByNameCompletedEventArgs)

    Public Delegate Sub enableCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As enableCustomerCompletedEventArgs)

    Public Delegate Sub getAccountDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As getAccountDetailsCompletedEventArgs)

    Public Delegate Sub getBatchStatusCompletedEventHandler(ByVal sender As Object, ByVal e As getBatchStatusCompletedEventArgs)

    Public Delegate Sub getBatchTransactionsCompletedEventHandler(ByVal sender As Object, ByVal e As getBatchTransactionsCompletedEventArgs)

    Public Delegate Sub getBatchUploadStatusCompletedEventHandler(ByVal sender As Object, ByVal e As getBatchUploadStatusCompletedEventArgs)

    Public Delegate Sub getBatchUploadTransactionsCompletedEventHandler(ByVal sender As Object, ByVal e As getBatchUploadTransactionsCompletedEventArgs)

    Public Delegate Sub getCheckTraceCompletedEventHandler(ByVal sender As Object, ByVal e As getCheckTraceCompletedEventArgs)

    Public Delegate Sub getCreditCardTokenCompletedEventHandler(ByVal sender As Object, ByVal e As getCreditCardTokenCompletedEventArgs)

    Public Delegate Sub getCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As getCustomerCompletedEventArgs)

    Public Delegate Sub getCustomerHistoryCompletedEventHandler(ByVal sender As Object, ByVal e As getCustomerHistoryCompletedEventArgs)

    Public Delegate Sub getCustomerPaymentMethodCompletedEventHandler(ByVal sender As Object, ByVal e As getCustomerPaymentMethodCompletedEventArgs)

    Public Delegate Sub getCustomerPaymentMethodsCompletedEventHandler(ByVal sender As Object, ByVal e As getCustomerPaymentMethodsCompletedEventArgs)

    Public Delegate Sub getCustomerReportCompletedEventHandler(ByVal sender As Object, ByVal e As getCustomerReportCompletedEventArgs)

    Public Delegate Sub getCustomFieldsCompletedEventHandler(ByVal sender As Object, ByVal e As getCustomFieldsCompletedEventArgs)

    Public Delegate Sub getProductCompletedEventHandler(ByVal sender As Object, ByVal e As getProductCompletedEventArgs)

    Public Delegate Sub getProductCategoryCompletedEventHandler(ByVal sender As Object, ByVal e As getProductCategoryCompletedEventArgs)

    Public Delegate Sub getProductCategoriesCompletedEventHandler(ByVal sender As Object, ByVal e As getProductCategoriesCompletedEventArgs)

    Public Delegate Sub getProductInventoryCompletedEventHandler(ByVal sender As Object, ByVal e As getProductInventoryCompletedEventArgs)

    Public Delegate Sub getProductInventoryLocationCompletedEventHandler(ByVal sender As Object, ByVal e As getProductInventoryLocationCompletedEventArgs)

    Public Delegate Sub getProductInventoryLocationsCompletedEventHandler(ByVal sender As Object, ByVal e As getProductInventoryLocationsCompletedEventArgs)

    Public Delegate Sub getReceiptCompletedEventHandler(ByVal sender As Object, ByVal e As getReceiptCompletedEventArgs)

    Public Delegate Sub getReceiptByNameCompletedEventHandler(ByVal sender As Object, ByVal e As getReceiptByNameCompletedEventArgs)

    Public Delegate Sub getReceiptsCompletedEventHandler(ByVal sender As Object, ByVal e As getReceiptsCompletedEventArgs)

    Public Delegate Sub getReportCompletedEventHandler(ByVal sender As Object, ByVal e As getReportCompletedEventArgs)

    Public Delegate Sub getSessionCompletedEventHandler(ByVal sender As Object, ByVal e As getSessionCompletedEventArgs)

    Public Delegate Sub getSupportedCurrenciesCompletedEventHandler(ByVal sender As Object, ByVal e As getSupportedCurrenciesCompletedEventArgs)

    Public Delegate Sub getSyncLogCompletedEventHandler(ByVal sender As Object, ByVal e As getSyncLogCompletedEventArgs)

    Public Delegate Sub getSyncLogCurrentPositionCompletedEventHandler(ByVal sender As Object, ByVal e As getSyncLogCurrentPositionCompletedEventArgs)

    ''' <summary>
    ''' CancelAsync on the base class picks a call by its userState. A call started through an
    ''' overload without userState passes Nothing, so it cannot be picked out, and a cancelled call
    ''' is reported with e.Cancelled set to True.
    ''' </summary>
    Public Delegate Sub getSystemInfoCompletedEventHandler(ByVal sender As Object, ByVal e As getSystemInfoCompletedEventArgs)

    Public Delegate Sub getTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As getTransactionCompletedEventArgs)

    Public Delegate Sub getTransactionCustomCompletedEventHandler(ByVal sender As Object, ByVal e As getTransactionCustomCompletedEventArgs)

    Public Delegate Sub getTransactionProfileCompletedEventHandler(ByVal sender As Object, ByVal e As getTransactionProfileCompletedEventArgs)

    Public Delegate Sub getTransactionReportCompletedEventHandler(ByVal sender As Object, ByVal e As getTransactionReportCompletedEventArgs)

    Public Delegate Sub getTransactionStatusCompletedEventHandler(ByVal sender As Object, ByVal e As getTransactionStatusCompletedEventArgs)

    Public Delegate Sub moveCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As moveCustomerCompletedEventArgs)

    Public Delegate Sub lookupCardTokenCompletedEventHandler(ByVal sender As Object, ByVal e As lookupCardTokenCompletedEventArgs)

    Public Delegate Sub pauseBatchUploadCompletedEventHandler(ByVal sender As Object, ByVal e As pauseBatchUploadCompletedEventArgs)

    Public Delegate Sub postAuthCompletedEventHandler(ByVal sender As Object, ByVal e As postAuthCompletedEventArgs)

    Public Delegate Sub quickUpdateCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As quickUpdateCustomerCompletedEventArgs)

    Public Delegate Sub quickUpdateProductCompletedEventHandler(ByVal sender As Object, ByVal e As quickUpdateProductCompletedEventArgs)

    Public Delegate Sub refundTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As refundTransactionCompletedEventArgs)

    Public Delegate Sub renderReceiptCompletedEventHandler(ByVal sender As Object, ByVal e As renderReceiptCompletedEventArgs)

    Public Delegate Sub renderReceiptByNameCompletedEventHandler(ByVal sender As Object, ByVal e As renderReceiptByNameCompletedEventArgs)

    Public Delegate Sub runBatchUploadCompletedEventHandler(ByVal sender As Object, ByVal e As runBatchUploadCompletedEventArgs)

    Public Delegate Sub runCreditCompletedEventHandler(ByVal sender As Object, ByVal e As runCreditCompletedEventArgs)

    Public Delegate Sub runCheckCreditCompletedEventHandler(ByVal sender As Object, ByVal e As runCheckCreditCompletedEventArgs)

    Public Delegate Sub runCustomerTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As runCustomerTransactionCompletedEventArgs)

    Public Delegate Sub runQuickSaleCompletedEventHandler(ByVal sender As Object, ByVal e As runQuickSaleCompletedEventArgs)

    Public Delegate Sub runQuickCreditCompletedEventHandler(ByVal sender As Object, ByVal e As runQuickCreditCompletedEventArgs)

    Public Delegate Sub runAuthOnlyCompletedEventHandler(ByVal sender As Object, ByVal e As runAuthOnlyCompletedEventArgs)

    Public Delegate Sub runSaleCompletedEventHandler(ByVal sender As Object, ByVal e As runSaleCompletedEventArgs)

    Public Delegate Sub runCheckSaleCompletedEventHandler(ByVal sender As Object, ByVal e As runCheckSaleCompletedEventArgs)

    Public Delegate Sub runTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As runTransactionCompletedEventArgs)

    ''' <summary>
    ''' Paired with runTransactionAPIAsync. The handler runs only if it was attached when
    ''' OnrunTransactionAPIOperationCompleted executes. With nothing attached, both the result and
    ''' any error from the call are dropped.
    ''' </summary>
    Public Delegate Sub runTransactionAPICompletedEventHandler(ByVal sender As Object, ByVal e As runTransactionAPICompletedEventArgs)

    ''' <summary>
    ''' Used by saveCardAsync. e.UserState is the userState given to the three-argument overload, or
    ''' Nothing from the two-argument one. Concurrent saves can be told apart in the handler only
    ''' when each call supplies its own state object.
    ''' </summary>
    Public Delegate Sub saveCardCompletedEventHandler(ByVal sender As Object, ByVal e As saveCardCompletedEventArgs)

    ''' <summary>
    ''' Used by saveCardsAsync. The whole token array arrives in one completion, and nothing on this
    ''' side checks its length against the CreditCards array that was sent.
    ''' </summary>
    Public Delegate Sub saveCardsCompletedEventHandler(ByVal sender As Object, ByVal e As saveCardsCompletedEventArgs)

    ''' <summary>
    ''' Used by searchBatchesAsync, which sends Token, Search, MatchAll, Start, Limit and Sort in
    ''' that order. The args object carries no copy of the request, so a handler that must know
    ''' which Start and Limit produced a page has to get them from UserState.
    ''' </summary>
    Public Delegate Sub searchBatchesCompletedEventHandler(ByVal sender As Object, ByVal e As searchBatchesCompletedEventArgs)

    ''' <summary>
    ''' searchBatchesCount returns the same BatchSearchResult type as searchBatches, so
    ''' result-reading code can be shared. The two args classes and delegates remain separate types,
    ''' and each event needs its own handler subscription.
    ''' </summary>
    Public Delegate Sub searchBatchesCountCompletedEventHandler(ByVal sender As Object, ByVal e As searchBatchesCountCompletedEventArgs)

    ''' <summary>
    ''' The result behind this event is the xsd:integer return carried as a String. Check it for
    ''' Nothing before parsing. For example, Long.Parse(Nothing) throws ArgumentNullException
    ''' instead of giving zero.
    ''' </summary>
    Public Delegate Sub searchCustomerIDCompletedEventHandler(ByVal sender As Object, ByVal e As searchCustomerIDCompletedEventArgs)

    ''' <summary>
    ''' Same pattern as the batch searches, with CustomerSearchResult as the result type. Start and
    ''' Limit stay strings end to end, so a handler sees no numeric conversion errors from them.
    ''' </summary>
    Public Delegate Sub searchCustomersCompletedEventHandler(ByVal sender As Object, ByVal e As searchCustomersCompletedEventArgs)

    ''' <summary>
    ''' Shares CustomerSearchResult with searchCustomers. Only the operation name sent to the server
    ''' differs between the two.
    ''' </summary>
    Public Delegate Sub searchCustomersCountCompletedEventHandler(ByVal sender As Object, ByVal e As searchCustomersCountCompletedEventArgs)

    ''' <summary>
    ''' Products counterpart of the batch and customer searches, with ProductSearchResult as the
    ''' result type.
    ''' </summary>
    Public Delegate Sub searchProductsCompletedEventHandler(ByVal sender As Object, ByVal e As searchProductsCompletedEventArgs)

    Public Delegate Sub searchProductsCountCompletedEventHandler(ByVal sender As Object, ByVal e As searchProductsCountCompletedEventArgs)

    ''' <summary>
    ''' The result for searchProductsCustom is a raw String laid out by the Format sent with the
    ''' request. The args object does not echo Format or FieldList, so a handler that parses the
    ''' text needs them passed in through UserState.
    ''' </summary>
    Public Delegate Sub searchProductsCustomCompletedEventHandler(ByVal sender As Object, ByVal e As searchProductsCustomCompletedEventArgs)

    ''' <summary>
    ''' Transactions counterpart of the other searches, with TransactionSearchResult as the result
    ''' type.
    ''' </summary>
    Public Delegate Sub searchTransactionsCompletedEventHandler(ByVal sender As Object, ByVal e As searchTransactionsCompletedEventArgs)

    ''' <summary>
    ''' Shares TransactionSearchResult with searchTransactions, so the same reading code fits both
    ''' events.
    ''' </summary>
    Public Delegate Sub searchTransactionsCountCompletedEventHandler(ByVal sender As Object, ByVal e As searchTransactionsCountCompletedEventArgs)

    ''' <summary>
    ''' As with the products custom search, the result is unparsed text whose layout depends on the
    ''' Format and FieldList of the request.
    ''' </summary>
    Public Delegate Sub searchTransactionsCustomCompletedEventHandler(ByVal sender As Object, ByVal e As searchTransactionsCustomCompletedEventArgs)

    ''' <summary>
    ''' Customers variant of the custom searches. Its async call keeps the argument order FieldList,
    ''' Format, Sort, which differs from the plain searches where Sort follows Limit.
    ''' </summary>
    Public Delegate Sub searchCustomersCustomCompletedEventHandler(ByVal sender As Object, ByVal e As searchCustomersCustomCompletedEventArgs)

    Public Delegate Sub setDefaultPaymentMethodCompletedEventHandler(ByVal sender As Object, ByVal e As setDefaultPaymentMethodCompletedEventArgs)

    Public Delegate Sub updateCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As updateCustomerCompletedEventArgs)

    Public Delegate Sub updateCustomerPaymentMethodCompletedEventHandler(ByVal sender As Object, ByVal e As updateCustomerPaymentMethodCompletedEventArgs)

    Public Delegate Sub updateProductCompletedEventHandler(ByVal sender As Object, ByVal e As updateProductCompletedEventArgs)

    Public Delegate Sub updateProductCategoryCompletedEventHandler(ByVal sender As Object, ByVal e As updateProductCategoryCompletedEventArgs)

    Public Delegate Sub updateReceiptCompletedEventHandler(ByVal sender As Object, ByVal e As updateReceiptCompletedEventArgs)

    Public Delegate Sub uploadProductFileCompletedEventHandler(ByVal sender As Object, ByVal e As uploadProductFileCompletedEventArgs)

    ''' <summary>
    ''' Under the event-based async pattern, InvokeAsync raises completion on the
    ''' SynchronizationContext that was current when the Async method was called. In a UI
    ''' application the handler can therefore touch controls, but long work inside it blocks that
    ''' thread.
    ''' </summary>
    Public Delegate Sub voidTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As voidTransactionCompletedEventArgs)

    ''' <summary>
    ''' Each delegate follows the naming rule of the operation name plus CompletedEventHandler,
    ''' taking the operation name plus CompletedEventArgs. Adding an operation to the proxy calls
    ''' for a delegate here together with its args class, event, callback field and callback method,
    ''' all using the same operation name.
    ''' </summary>
    Public Delegate Sub overrideTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As overrideTransactionCompletedEventArgs)

End Namespace
