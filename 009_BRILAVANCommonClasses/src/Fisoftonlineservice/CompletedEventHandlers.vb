' Completion delegates of the online-service proxy's asynchronous calls (the generated file that held them is missing).
Namespace Fisoftonlineservice

    ''' <summary>
    ''' Each delegate here fixes the signature a handler method must have: a sender typed as Object,
    ''' which a handler that needs the raising object must cast, and a second parameter of one args
    ''' class named for this completion. A handler written for one of these completions cannot be
    ''' attached to another without changing that second parameter.
    ''' </summary>
    Public Delegate Sub isUserHasLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As isUserHasLicenseCompletedEventArgs)

    ''' <summary>
    ''' Delegates are multicast. When several handlers are attached, each runs in the order it was
    ''' added. An exception thrown by one stops the later ones from running, so a handler for a
    ''' write like this one should catch its own failures.
    ''' </summary>
    Public Delegate Sub InsertUserLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As InsertUserLicenseCompletedEventArgs)

    Public Delegate Sub UpdateuserCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateuserCompletedEventArgs)

    ''' <summary>
    ''' Visual Basic's relaxed delegate conversion lets AddressOf accept a method with no parameters
    ''' at all for this type. That suits a handler that only needs to know the call finished, but
    ''' such a handler cannot read anything carried in e.
    ''' </summary>
    Public Delegate Sub FetchTransactionDetailCompletedEventHandler(ByVal sender As Object, ByVal e As FetchTransactionDetailCompletedEventArgs)

    Public Delegate Sub FetchserverconfigCompletedEventHandler(ByVal sender As Object, ByVal e As FetchserverconfigCompletedEventArgs)

    Public Delegate Sub InsertPayGuardCompletedEventHandler(ByVal sender As Object, ByVal e As InsertPayGuardCompletedEventArgs)

    ''' <summary>
    ''' Visual Basic identifiers ignore case. A delegate named
    ''' GETCARDDATATOKENCOUNTCompletedEventHandler would be a duplicate of this one and fail to
    ''' compile, so names here must differ in their letters, not just their capitals, as this one
    ''' does from GetCarddatatokenvalue further down.
    ''' </summary>
    Public Delegate Sub GetCardDataTokenCountCompletedEventHandler(ByVal sender As Object, ByVal e As GetCardDataTokenCountCompletedEventArgs)

    Public Delegate Sub FetchCustomerDetailCompletedEventHandler(ByVal sender As Object, ByVal e As FetchCustomerDetailCompletedEventArgs)

    Public Delegate Sub UpdateQBFilePathCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateQBFilePathCompletedEventArgs)

    Public Delegate Sub FetchQBFilePathCompletedEventHandler(ByVal sender As Object, ByVal e As FetchQBFilePathCompletedEventArgs)

    Public Delegate Sub UpdateCompanyNametoDBCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCompanyNametoDBCompletedEventArgs)

    Public Delegate Sub FetchCompanyDetailsByActivationCodeCompletedEventHandler(ByVal sender As Object, ByVal e As FetchCompanyDetailsByActivationCodeCompletedEventArgs)

    Public Delegate Sub UpgradePayguardValuesCompletedEventHandler(ByVal sender As Object, ByVal e As UpgradePayguardValuesCompletedEventArgs)

    Public Delegate Sub UpgradeTRCValuesCompletedEventHandler(ByVal sender As Object, ByVal e As UpgradeTRCValuesCompletedEventArgs)

    Public Delegate Sub SendPaymentReceiptCompletedEventHandler(ByVal sender As Object, ByVal e As SendPaymentReceiptCompletedEventArgs)

    ''' <summary>
    ''' This is the one delegate that takes the plain System.ComponentModel.AsyncCompletedEventArgs
    ''' instead of a class of its own. Its handler therefore gets only Error, Cancelled and
    ''' UserState, with no result value, and must check Error before treating the send as
    ''' successful.
    ''' </summary>
    Public Delegate Sub SendEmailInvoceCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Apart from SendEmailInvoce above, a handler's second parameter is found by replacing
    ''' CompletedEventHandler with CompletedEventArgs in the delegate name. Here that gives
    ''' GetLicenseDetailsByActivationCodeCompletedEventArgs, with the operation's spelling kept
    ''' exactly.
    ''' </summary>
    Public Delegate Sub GetLicenseDetailsByActivationCodeCompletedEventHandler(ByVal sender As Object, ByVal e As GetLicenseDetailsByActivationCodeCompletedEventArgs)

    Public Delegate Sub GateCurrentDateFromServerCompletedEventHandler(ByVal sender As Object, ByVal e As GateCurrentDateFromServerCompletedEventArgs)

    Public Delegate Sub GateMD5HashCodeBrilaVanUpdateCompletedEventHandler(ByVal sender As Object, ByVal e As GateMD5HashCodeBrilaVanUpdateCompletedEventArgs)

    Public Delegate Sub GetlatestversionCompletedEventHandler(ByVal sender As Object, ByVal e As GetlatestversionCompletedEventArgs)

    Public Delegate Sub GetIpAddressCompletedEventHandler(ByVal sender As Object, ByVal e As GetIpAddressCompletedEventArgs)

    Public Delegate Sub GetEmailIdCompanyCompletedEventHandler(ByVal sender As Object, ByVal e As GetEmailIdCompanyCompletedEventArgs)

    Public Delegate Sub GetCompanyNameOnMailCompletedEventHandler(ByVal sender As Object, ByVal e As GetCompanyNameOnMailCompletedEventArgs)

    Public Delegate Sub HelloworldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloworldCompletedEventArgs)

    Public Delegate Sub GetTrcvalueCompletedEventHandler(ByVal sender As Object, ByVal e As GetTrcvalueCompletedEventArgs)

    Public Delegate Sub GetPayguardTransactionvalueCompletedEventHandler(ByVal sender As Object, ByVal e As GetPayguardTransactionvalueCompletedEventArgs)

    Public Delegate Sub GetETrcvalueCompletedEventHandler(ByVal sender As Object, ByVal e As GetETrcvalueCompletedEventArgs)

    ''' <summary>
    ''' updateTrcValue, UpgradeTRCValues above, and GetTrcvalue and updateETrcValue nearby are
    ''' separate types with separate args classes. One handler method cannot serve all of them; it
    ''' has to be written once for each signature.
    ''' </summary>
    Public Delegate Sub updateTrcValueCompletedEventHandler(ByVal sender As Object, ByVal e As updateTrcValueCompletedEventArgs)

    ''' <summary>
    ''' updatePayguardValues differs from updatepayguardvalue further down only by the trailing s,
    ''' and from UpgradePayguardValues by one word. They are distinct types, so picking the wrong
    ''' one gives a handler whose second parameter does not match the args class it is handed.
    ''' </summary>
    Public Delegate Sub updatePayguardValuesCompletedEventHandler(ByVal sender As Object, ByVal e As updatePayguardValuesCompletedEventArgs)

    Public Delegate Sub GetPayguardvaluesCompletedEventHandler(ByVal sender As Object, ByVal e As GetPayguardvaluesCompletedEventArgs)

    Public Delegate Sub UpdatePayguardTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As UpdatePayguardTransactionCompletedEventArgs)

    Public Delegate Sub CreatePayguardTransactionTableCompletedEventHandler(ByVal sender As Object, ByVal e As CreatePayguardTransactionTableCompletedEventArgs)

    Public Delegate Sub updateETrcValueCompletedEventHandler(ByVal sender As Object, ByVal e As updateETrcValueCompletedEventArgs)

    Public Delegate Sub GatewayDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As GatewayDetailsCompletedEventArgs)

    Public Delegate Sub FetchcompanyGatewaysettingsCompletedEventHandler(ByVal sender As Object, ByVal e As FetchcompanyGatewaysettingsCompletedEventArgs)

    Public Delegate Sub FetchIPcommerceGatewaysettingsCompletedEventHandler(ByVal sender As Object, ByVal e As FetchIPcommerceGatewaysettingsCompletedEventArgs)

    Public Delegate Sub CompanydbConnectionCompletedEventHandler(ByVal sender As Object, ByVal e As CompanydbConnectionCompletedEventArgs)

    Public Delegate Sub fetchdetailCompletedEventHandler(ByVal sender As Object, ByVal e As fetchdetailCompletedEventArgs)

    Public Delegate Sub DeleteinvoiceforcompanyCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteinvoiceforcompanyCompletedEventArgs)

    Public Delegate Sub InsertGatewaySettingsCompletedEventHandler(ByVal sender As Object, ByVal e As InsertGatewaySettingsCompletedEventArgs)

    Public Delegate Sub UpdateGatewaySettingsCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateGatewaySettingsCompletedEventArgs)

    Public Delegate Sub FetchGatewaySettingsCompletedEventHandler(ByVal sender As Object, ByVal e As FetchGatewaySettingsCompletedEventArgs)

    Public Delegate Sub GetKeyidCompletedEventHandler(ByVal sender As Object, ByVal e As GetKeyidCompletedEventArgs)

    Public Delegate Sub DeleteGatewaydetailCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteGatewaydetailCompletedEventArgs)

    Public Delegate Sub InsertGatewaySettingsofipcommerceCompletedEventHandler(ByVal sender As Object, ByVal e As InsertGatewaySettingsofipcommerceCompletedEventArgs)

    Public Delegate Sub FetchEmailServersettingsCompletedEventHandler(ByVal sender As Object, ByVal e As FetchEmailServersettingsCompletedEventArgs)

    Public Delegate Sub InsertEmailSettingsCompletedEventHandler(ByVal sender As Object, ByVal e As InsertEmailSettingsCompletedEventArgs)

    ''' <summary>
    ''' Nothing links a delegate to its subscribers except its identifier. Renaming one here, for
    ''' example to correct inserttransctiondetail, means renaming every AddHandler, Handles clause
    ''' and variable that names it.
    ''' </summary>
    Public Delegate Sub inserttransctiondetailCompletedEventHandler(ByVal sender As Object, ByVal e As inserttransctiondetailCompletedEventArgs)

    Public Delegate Sub InsertsalesDetailsforcompanyCompletedEventHandler(ByVal sender As Object, ByVal e As InsertsalesDetailsforcompanyCompletedEventArgs)

    Public Delegate Sub InsertVoidTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As InsertVoidTransactionCompletedEventArgs)

    ''' <summary>
    ''' InsertVoidTransaction just above and InsertVoidTransactions here differ only by the final s,
    ''' yet they are unrelated types. A handler built for one has a second parameter of the wrong
    ''' class for the other.
    ''' </summary>
    Public Delegate Sub InsertVoidTransactionsCompletedEventHandler(ByVal sender As Object, ByVal e As InsertVoidTransactionsCompletedEventArgs)

    Public Delegate Sub salesdetailsCompletedEventHandler(ByVal sender As Object, ByVal e As salesdetailsCompletedEventArgs)

    Public Delegate Sub GetTxndetailsCompletedEventHandler(ByVal sender As Object, ByVal e As GetTxndetailsCompletedEventArgs)

    Public Delegate Sub GetCarddatatokenvalueCompletedEventHandler(ByVal sender As Object, ByVal e As GetCarddatatokenvalueCompletedEventArgs)

    Public Delegate Sub updatestatusCompletedEventHandler(ByVal sender As Object, ByVal e As updatestatusCompletedEventArgs)

    Public Delegate Sub updatesequencenumberCompletedEventHandler(ByVal sender As Object, ByVal e As updatesequencenumberCompletedEventArgs)

    Public Delegate Sub updatecompanyversionCompletedEventHandler(ByVal sender As Object, ByVal e As updatecompanyversionCompletedEventArgs)

    ''' <summary>
    ''' Every delegate here is a Sub, so a handler cannot return a value to whoever invokes it. An
    ''' outcome such as the result of this validation must be stored somewhere by the handler itself
    ''' before other code can use it.
    ''' </summary>
    Public Delegate Sub ValidateTxnumberCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateTxnumberCompletedEventArgs)

    Public Delegate Sub checkInvoiceTxnCompletedEventHandler(ByVal sender As Object, ByVal e As checkInvoiceTxnCompletedEventArgs)

    Public Delegate Sub insertinvoicetrans_dataCompletedEventHandler(ByVal sender As Object, ByVal e As insertinvoicetrans_dataCompletedEventArgs)

    Public Delegate Sub insertemailtemplate_dataCompletedEventHandler(ByVal sender As Object, ByVal e As insertemailtemplate_dataCompletedEventArgs)

    Public Delegate Sub fetchemailtemplate_dataCompletedEventHandler(ByVal sender As Object, ByVal e As fetchemailtemplate_dataCompletedEventArgs)

    Public Delegate Sub DeleteInvoicesCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteInvoicesCompletedEventArgs)

    Public Delegate Sub FetchInvoice_By_QBReferenceCompletedEventHandler(ByVal sender As Object, ByVal e As FetchInvoice_By_QBReferenceCompletedEventArgs)

    Public Delegate Sub DownloadInvoicesCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadInvoicesCompletedEventArgs)

    Public Delegate Sub GetInvoiceTransactionTableStructureCompletedEventHandler(ByVal sender As Object, ByVal e As GetInvoiceTransactionTableStructureCompletedEventArgs)

    Public Delegate Sub updatepostedinvoiceCompletedEventHandler(ByVal sender As Object, ByVal e As updatepostedinvoiceCompletedEventArgs)

    Public Delegate Sub FetchNextcompanyidCompletedEventHandler(ByVal sender As Object, ByVal e As FetchNextcompanyidCompletedEventArgs)

    Public Delegate Sub checkcompanyexistsCompletedEventHandler(ByVal sender As Object, ByVal e As checkcompanyexistsCompletedEventArgs)

    Public Delegate Sub FetchcompanyidCompletedEventHandler(ByVal sender As Object, ByVal e As FetchcompanyidCompletedEventArgs)

    Public Delegate Sub FetchOldCompanyNameCompletedEventHandler(ByVal sender As Object, ByVal e As FetchOldCompanyNameCompletedEventArgs)

    Public Delegate Sub FetchDatabaseNameCompletedEventHandler(ByVal sender As Object, ByVal e As FetchDatabaseNameCompletedEventArgs)

    Public Delegate Sub CheckEMailInvoiceModuleCompletedEventHandler(ByVal sender As Object, ByVal e As CheckEMailInvoiceModuleCompletedEventArgs)

    Public Delegate Sub FetchmultiplepayguardforcustomerCompletedEventHandler(ByVal sender As Object, ByVal e As FetchmultiplepayguardforcustomerCompletedEventArgs)

    Public Delegate Sub FetchPayguardCustomersCompletedEventHandler(ByVal sender As Object, ByVal e As FetchPayguardCustomersCompletedEventArgs)

    Public Delegate Sub updatepayguardvalueCompletedEventHandler(ByVal sender As Object, ByVal e As updatepayguardvalueCompletedEventArgs)

    Public Delegate Sub FetchMultiplePayguardCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As FetchMultiplePayguardCustomerCompletedEventArgs)

    ''' <summary>
    ''' selctMultiplePayguardforCustomer, FetchMultiplePayguardCustomer and
    ''' Fetchmultiplepayguardforcustomer are three separate delegates whose names differ by a word
    ''' or a few letters. Because Visual Basic ignores case, only those letters tell them apart.
    ''' </summary>
    Public Delegate Sub selctMultiplePayguardforCustomerCompletedEventHandler(ByVal sender As Object, ByVal e As selctMultiplePayguardforCustomerCompletedEventArgs)

    Public Delegate Sub updatepaygurdtocompanydbCompletedEventHandler(ByVal sender As Object, ByVal e As updatepaygurdtocompanydbCompletedEventArgs)

    Public Delegate Sub updateipcommercePasswordCompletedEventHandler(ByVal sender As Object, ByVal e As updateipcommercePasswordCompletedEventArgs)

    Public Delegate Sub insertConfigDetialsCompletedEventHandler(ByVal sender As Object, ByVal e As insertConfigDetialsCompletedEventArgs)

    ''' <summary>
    ''' updataeconfigDetails, updateusersconfigDetails and insertConfigDetials above keep their
    ''' spelling as given. Correcting one name here alone leaves its args class and every subscriber
    ''' pointing at the old name.
    ''' </summary>
    Public Delegate Sub updataeconfigDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As updataeconfigDetailsCompletedEventArgs)

    Public Delegate Sub updateusersconfigDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As updateusersconfigDetailsCompletedEventArgs)

    Public Delegate Sub selectdataCompletedEventHandler(ByVal sender As Object, ByVal e As selectdataCompletedEventArgs)

    Public Delegate Sub selectdatafromusersconfigCompletedEventHandler(ByVal sender As Object, ByVal e As selectdatafromusersconfigCompletedEventArgs)

    Public Delegate Sub GetLoginDetailCompletedEventHandler(ByVal sender As Object, ByVal e As GetLoginDetailCompletedEventArgs)

    ''' <summary>
    ''' Because each completion type is an ordinary delegate, code can also hold one in a variable
    ''' and call Invoke directly, passing any Object as sender. A handler reached that way cannot
    ''' assume anything about what sender is.
    ''' </summary>
    Public Delegate Sub PaymentProcessCompletedEventHandler(ByVal sender As Object, ByVal e As PaymentProcessCompletedEventArgs)

    Public Delegate Sub GetUSAEPAYVoidTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As GetUSAEPAYVoidTransactionCompletedEventArgs)

    Public Delegate Sub GetUSAePayEcheckVoidTransactionCompletedEventHandler(ByVal sender As Object, ByVal e As GetUSAePayEcheckVoidTransactionCompletedEventArgs)

    Public Delegate Sub IPCommerceChangePasswordCompletedEventHandler(ByVal sender As Object, ByVal e As IPCommerceChangePasswordCompletedEventArgs)

    Public Delegate Sub CheckPDAUserValidationCompletedEventHandler(ByVal sender As Object, ByVal e As CheckPDAUserValidationCompletedEventArgs)

    Public Delegate Sub IsInvoiceNumberExistCompletedEventHandler(ByVal sender As Object, ByVal e As IsInvoiceNumberExistCompletedEventArgs)

    Public Delegate Sub FetchUserdetailCompletedEventHandler(ByVal sender As Object, ByVal e As FetchUserdetailCompletedEventArgs)

    Public Delegate Sub DeleteuserCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteuserCompletedEventArgs)

    Public Delegate Sub AdduserCompletedEventHandler(ByVal sender As Object, ByVal e As AdduserCompletedEventArgs)

    ''' <summary>
    ''' When several handlers are attached to one completion, each receives the same sender and e
    ''' objects in turn. Since the delegate returns nothing, they cannot combine results through the
    ''' invocation itself.
    ''' </summary>
    Public Delegate Sub FetchLoggedUsersCompletedEventHandler(ByVal sender As Object, ByVal e As FetchLoggedUsersCompletedEventArgs)

End Namespace
