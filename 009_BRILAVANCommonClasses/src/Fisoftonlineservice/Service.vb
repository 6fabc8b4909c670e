Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Fisoftonlineservice
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each field holds a SendOrPostCallback, which takes a single Object argument, so anything
        ''' a completion needs must be carried in that one object. Each field name is an operation
        ''' name plus "OperationCompleted", and each pairs one-to-one with an event below. When an
        ''' operation is added or removed, change both lists together. The class is Partial and
        ''' marked as generated, so members added directly here are lost when the web reference is
        ''' updated. Put them in a separate Partial Class Service declaration in the same namespace.
        ''' </summary>
        Private isUserHasLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Like every field in this list, this one is a reference-type field with no initializer.
        ''' It therefore holds Nothing when a Service is constructed, until some code assigns a
        ''' delegate to it.
        ''' </summary>
        Private InsertUserLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Visual Basic matches identifiers regardless of case, so UpdateUserOperationCompleted and
        ''' updateuserOperationCompleted both reach this same field. The exact capitalization only
        ''' matters to case-sensitive tools such as reflection lookups.
        ''' </summary>
        Private UpdateuserOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' FetchTransactionDetail, inserttransctiondetail and GetTxndetails each have their own
        ''' field here and their own event below. Code that chains them must wait on each Completed
        ''' event separately; there is no shared signal.
        ''' </summary>
        Private FetchTransactionDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SoapHttpClientProtocol.InvokeAsync takes a SendOrPostCallback for completion. The
        ''' framework posts that callback through the synchronization context captured when the call
        ''' starts, so a call begun on a Windows Forms UI thread completes back on that thread.
        ''' </summary>
        Private FetchserverconfigOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' InsertPayGuard, UpgradePayguardValues, updatePayguardValues, updatepayguardvalue and
        ''' GetPayguardvalues are five separate entries. Each keeps its own completion field and its
        ''' own event.
        ''' </summary>
        Private InsertPayGuardOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetCardDataTokenCount and GetCarddatatokenvalue share a stem but differ after it. They
        ''' stay distinct members even under Visual Basic's case-insensitive rules.
        ''' </summary>
        Private GetCardDataTokenCountOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FetchCustomerDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdateQBFilePath and FetchQBFilePath below complete independently. When both are started
        ''' at once, their completions arrive in the order the replies come back, not the order the
        ''' calls were made.
        ''' </summary>
        Private UpdateQBFilePathOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FetchQBFilePathOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateCompanyNametoDBOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' FetchCompanyDetailsByActivationCode and GetLicenseDetailsByActivationCode share a suffix
        ''' but not a prefix. They are separate members with separate events.
        ''' </summary>
        Private FetchCompanyDetailsByActivationCodeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpgradePayguardValuesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpgradeTRCValues, updateTrcValue and updateETrcValue are three distinct identifiers.
        ''' Compared without case, "Upgrade" still differs from "update", and "TRCValues" ends in
        ''' "s" where "TrcValue" does not.
        ''' </summary>
        Private UpgradeTRCValuesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendPaymentReceiptOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SendEmailInvoceOperationCompleted and the event SendEmailInvoceCompleted use the same
        ''' letters. The link between a field and its event is only a naming convention, which the
        ''' compiler does not check. Renaming one therefore needs the other renamed by hand, along
        ''' with every AddHandler that names the event.
        ''' </summary>
        Private SendEmailInvoceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLicenseDetailsByActivationCodeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GateCurrentDateFromServer and GateMD5HashCodeBrilaVanUpdate below keep the "Gate" prefix
        ''' in their event names as well. A text search for members starting with "Get" will not
        ''' find them.
        ''' </summary>
        Private GateCurrentDateFromServerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GateMD5HashCodeBrilaVanUpdateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetlatestversionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetIpAddressOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetEmailIdCompanyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCompanyNameOnMailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HelloworldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetTrcvalue and GetETrcvalue differ by one inserted letter, not by case, so both can be
        ''' declared. Adding or dropping that letter in code still compiles, but it binds to the
        ''' other member instead of failing.
        ''' </summary>
        Private GetTrcvalueOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPayguardTransactionvalueOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetETrcvalueOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' updateTrcValue pairs with updateETrcValue further down in the same way GetTrcvalue pairs
        ''' with GetETrcvalue. Together they give four separate completion fields and four separate
        ''' events.
        ''' </summary>
        Private updateTrcValueOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updatePayguardValuesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetPayguardvaluesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' UpdatePayguardTransaction and CreatePayguardTransactionTable below have separate
        ''' completion fields, so nothing orders one after the other. If one must finish first,
        ''' start the second from the first one's Completed handler.
        ''' </summary>
        Private UpdatePayguardTransactionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreatePayguardTransactionTableOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateETrcValueOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GatewayDetails, FetchcompanyGatewaysettings, FetchIPcommerceGatewaysettings and
        ''' FetchGatewaySettings are four different entries. Visual Basic ignores the differing
        ''' capitalization of "settings", but the words before it differ, so the names do not
        ''' collide.
        ''' </summary>
        Private GatewayDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FetchcompanyGatewaysettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FetchIPcommerceGatewaysettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CompanydbConnectionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private fetchdetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteinvoiceforcompanyOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' InsertGatewaySettingsofipcommerce further down is a fourth, separate entry beside
        ''' InsertGatewaySettings, UpdateGatewaySettings and FetchGatewaySettings. Fields and events
        ''' cannot be overloaded, so every operation needs a name of its own.
        ''' </summary>
        Private InsertGatewaySettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateGatewaySettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FetchGatewaySettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetKeyidOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteGatewaydetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertGatewaySettingsofipcommerceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FetchEmailServersettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertEmailSettingsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Keep inserttransctiondetail spelled exactly as it is in both the field and the event
        ''' inserttransctiondetailCompleted. A change made to only one of them silently splits the
        ''' pair.
        ''' </summary>
        Private inserttransctiondetailOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' InsertsalesDetailsforcompany and salesdetails below are unrelated entries as far as this
        ''' class is concerned. Each has its own field and its own event.
        ''' </summary>
        Private InsertsalesDetailsforcompanyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsertVoidTransactionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field and InsertVoidTransactionOperationCompleted belong to two separate
        ''' operations. Each has its own Completed event, so a handler on
        ''' InsertVoidTransactionCompleted is never told when InsertVoidTransactions finishes, and
        ''' the reverse.
        ''' </summary>
        Private InsertVoidTransactionsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private salesdetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetTxndetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCarddatatokenvalueOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' WebClientProtocol tracks pending asynchronous calls by their user-state object. Starting
        ''' a call with a non-null user state that is still pending raises an ArgumentException, so
        ''' overlapping calls on one Service, such as updatestatus and updatesequencenumber, each
        ''' need a distinct state object or Nothing.
        ''' </summary>
        Private updatestatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updatesequencenumberOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updatecompanyversionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ValidateTxnumber, checkInvoiceTxn and IsInvoiceNumberExist further down are three
        ''' separate entries. Each completion reaches only the handlers attached to its own event.
        ''' </summary>
        Private ValidateTxnumberOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkInvoiceTxnOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The underscore is part of the identifier. The field is
        ''' insertinvoicetrans_dataOperationCompleted, with the underscore kept before "data", and
        ''' insertemailtemplate_data and fetchemailtemplate_data below follow the same form.
        ''' </summary>
        Private insertinvoicetrans_dataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private insertemailtemplate_dataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private fetchemailtemplate_dataOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' DeleteInvoices and Deleteinvoiceforcompany above are distinct names, not a case variant
        ''' of one name, so each has its own completion field.
        ''' </summary>
        Private DeleteInvoicesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FetchInvoice_By_QBReferenceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DownloadInvoicesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInvoiceTransactionTableStructureOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updatepostedinvoiceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' FetchNextcompanyid and Fetchcompanyid differ only by the inserted "Next". Code that
        ''' picks the wrong one still compiles.
        ''' </summary>
        Private FetchNextcompanyidOperationCompleted As System.Threading.SendOrPostCallback
        
        Private checkcompanyexistsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FetchcompanyidOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FetchOldCompanyNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FetchDatabaseNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckEMailInvoiceModuleOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Fetchmultiplepayguardforcustomer, FetchMultiplePayguardCustomer and
        ''' selctMultiplePayguardforCustomer are three similar names that do not collide. The first
        ''' two differ by "for", and the third differs by its prefix.
        ''' </summary>
        Private FetchmultiplepayguardforcustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FetchPayguardCustomersOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Visual Basic identifiers ignore letter case, so this field can sit beside
        ''' updatePayguardValuesOperationCompleted only because that name ends in "s". Any new
        ''' operation whose name matches an existing one apart from case would be a duplicate
        ''' declaration here and again in the event list.
        ''' </summary>
        Private updatepayguardvalueOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is separate from FetchmultiplepayguardforcustomerOperationCompleted above, even
        ''' though the two names differ only by "for". Each pairs with its own Completed event, so
        ''' subscribing to one does not cover the other.
        ''' </summary>
        Private FetchMultiplePayguardCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The prefix "selct" is part of the identifier, and the event
        ''' selctMultiplePayguardforCustomerCompleted uses the same letters. A search for "select"
        ''' finds neither of them.
        ''' </summary>
        Private selctMultiplePayguardforCustomerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updatepaygurdtocompanydbOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' updateipcommercePassword and IPCommerceChangePassword further down are separate
        ''' operations with separate completion fields. Handling one does not cover the other.
        ''' </summary>
        Private updateipcommercePasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' insertConfigDetials, updataeconfigDetails and updateusersconfigDetails are spelled
        ''' differently in their middles. A case-insensitive search for "configDetails" finds the
        ''' last two and misses insertConfigDetials.
        ''' </summary>
        Private insertConfigDetialsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updataeconfigDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private updateusersconfigDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' selectdata is a prefix of selectdatafromusersconfig below. A search or IntelliSense
        ''' filter on "selectdata" lists both, so check the full name before wiring a handler.
        ''' </summary>
        Private selectdataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private selectdatafromusersconfigOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLoginDetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PaymentProcessOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUSAEPAYVoidTransactionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUSAePayEcheckVoidTransactionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IPCommerceChangePasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckPDAUserValidationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsInvoiceNumberExistOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' FetchUserdetail, Deleteuser, Adduser and FetchLoggedUsers, together with Updateuser near
        ''' the top, each have their own field. They share no completion between them.
        ''' </summary>
        Private FetchUserdetailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteuserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AdduserOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' FetchLoggedUsersOperationCompleted ends the list of completion fields. Its event
        ''' FetchLoggedUsersCompleted likewise ends the event list, which keeps the two lists in the
        ''' same order.
        ''' </summary>
        Private FetchLoggedUsersOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' A Boolean field starts as False, so until something in the class assigns it, this reads
        ''' as not set explicitly.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Each event name is its operation name plus "Completed", and its handler type adds
        ''' "EventHandler" to that. Only code inside Service, including its other partial
        ''' declarations, can raise these events; callers can only attach or detach handlers. This
        ''' Service instance holds each handler attached with AddHandler until RemoveHandler runs. A
        ''' form that subscribes to a longer-lived instance therefore stays reachable after it
        ''' closes. RaiseEvent with no handler attached does nothing. If one handler throws, the
        ''' handlers attached after it are not called for that raise.
        ''' </summary>
        Public Event isUserHasLicenseCompleted As isUserHasLicenseCompletedEventHandler
        
        ''' <summary>
        ''' Attach a handler with AddHandler and AddressOf. A Handles clause works only when the
        ''' Service is held in a variable declared WithEvents.
        ''' </summary>
        Public Event InsertUserLicenseCompleted As InsertUserLicenseCompletedEventHandler
        
        ''' <summary>
        ''' Adding the same handler twice makes it run twice for each raise. RemoveHandler takes
        ''' away one of those attachments, and removing a handler that was never attached does
        ''' nothing.
        ''' </summary>
        Public Event UpdateuserCompleted As UpdateuserCompletedEventHandler
        
        Public Event FetchTransactionDetailCompleted As FetchTransactionDetailCompletedEventHandler
        
        ''' <summary>
        ''' Events belong to each instance. A handler attached on one Service object is not called
        ''' when a different Service object raises the same event.
        ''' </summary>
        Public Event FetchserverconfigCompleted As FetchserverconfigCompletedEventHandler
        
        Public Event InsertPayGuardCompleted As InsertPayGuardCompletedEventHandler
        
        ''' <summary>
        ''' Handlers attached to one event run in the order they were added. Code that relies on one
        ''' handler seeing another's side effects depends on that attachment order.
        ''' </summary>
        Public Event GetCardDataTokenCountCompleted As GetCardDataTokenCountCompletedEventHandler
        
        Public Event FetchCustomerDetailCompleted As FetchCustomerDetailCompletedEventHandler
        
        Public Event UpdateQBFilePathCompleted As UpdateQBFilePathCompletedEventHandler
        
        Public Event FetchQBFilePathCompleted As FetchQBFilePathCompletedEventHandler
        
        Public Event UpdateCompanyNametoDBCompleted As UpdateCompanyNametoDBCompletedEventHandler
        
        Public Event FetchCompanyDetailsByActivationCodeCompleted As FetchCompanyDetailsByActivationCodeCompletedEventHandler
        
        Public Event UpgradePayguardValuesCompleted As UpgradePayguardValuesCompletedEventHandler
        
        Public Event UpgradeTRCValuesCompleted As UpgradeTRCValuesCompletedEventHandler
        
        Public Event SendPaymentReceiptCompleted As SendPaymentReceiptCompletedEventHandler
        
        ''' <summary>
        ''' SendEmailInvoceCompleted uses the same spelling as its completion field. A caller must
        ''' write it that way, in any letter case.
        ''' </summary>
        Public Event SendEmailInvoceCompleted As SendEmailInvoceCompletedEventHandler
        
        Public Event GetLicenseDetailsByActivationCodeCompleted As GetLicenseDetailsByActivationCodeCompletedEventHandler
        
        Public Event GateCurrentDateFromServerCompleted As GateCurrentDateFromServerCompletedEventHandler
        
        Public Event GateMD5HashCodeBrilaVanUpdateCompleted As GateMD5HashCodeBrilaVanUpdateCompletedEventHandler
        
        Public Event GetlatestversionCompleted As GetlatestversionCompletedEventHandler
        
        Public Event GetIpAddressCompleted As GetIpAddressCompletedEventHandler
        
        Public Event GetEmailIdCompanyCompleted As GetEmailIdCompanyCompletedEventHandler
        
        Public Event GetCompanyNameOnMailCompleted As GetCompanyNameOnMailCompletedEventHandler
        
        Public Event HelloworldCompleted As HelloworldCompletedEventHandler
        
        Public Event GetTrcvalueCompleted As GetTrcvalueCompletedEventHandler
        
        Public Event GetPayguardTransactionvalueCompleted As GetPayguardTransactionvalueCompletedEventHandler
        
        ''' <summary>
        ''' GetETrcvalueCompleted differs from GetTrcvalueCompleted by one letter. An AddHandler
        ''' that drops the "E" compiles and attaches to the other event.
        ''' </summary>
        Public Event GetETrcvalueCompleted As GetETrcvalueCompletedEventHandler
        
        Public Event updateTrcValueCompleted As updateTrcValueCompletedEventHandler
        
        Public Event updatePayguardValuesCompleted As updatePayguardValuesCompletedEventHandler
        
        Public Event GetPayguardvaluesCompleted As GetPayguardvaluesCompletedEventHandler
        
        Public Event UpdatePayguardTransactionCompleted As UpdatePayguardTransactionCompletedEventHandler
        
        Public Event CreatePayguardTransactionTableCompleted As CreatePayguardTransactionTableCompletedEventHandler
        
        Public Event updateETrcValueCompleted As updateETrcValueCompletedEventHandler
        
        Public Event GatewayDetailsCompleted As GatewayDetailsCompletedEventHandler
        
        Public Event FetchcompanyGatewaysettingsCompleted As FetchcompanyGatewaysettingsCompletedEventHandler
        
        Public Event FetchIPcommerceGatewaysettingsCompleted As FetchIPcommerceGatewaysettingsCompletedEventHandler
        
        Public Event CompanydbConnectionCompleted As CompanydbConnectionCompletedEventHandler
        
        ''' <summary>
        ''' Because Visual Basic ignores case, callers may write FetchDetailCompleted or
        ''' fetchdetailCompleted, and both attach to this same event.
        ''' </summary>
        Public Event fetchdetailCompleted As fetchdetailCompletedEventHandler
        
        Public Event DeleteinvoiceforcompanyCompleted As DeleteinvoiceforcompanyCompletedEventHandler
        
        Public Event InsertGatewaySettingsCompleted As InsertGatewaySettingsCompletedEventHandler
        
        Public Event UpdateGatewaySettingsCompleted As UpdateGatewaySettingsCompletedEventHandler
        
        Public Event FetchGatewaySettingsCompleted As FetchGatewaySettingsCompletedEventHandler
        
        Public Event GetKeyidCompleted As GetKeyidCompletedEventHandler
        
        Public Event DeleteGatewaydetailCompleted As DeleteGatewaydetailCompletedEventHandler
        
        Public Event InsertGatewaySettingsofipcommerceCompleted As InsertGatewaySettingsofipcommerceCompletedEventHandler
        
        Public Event FetchEmailServersettingsCompleted As FetchEmailServersettingsCompletedEventHandler
        
        Public Event InsertEmailSettingsCompleted As InsertEmailSettingsCompletedEventHandler
        
        Public Event inserttransctiondetailCompleted As inserttransctiondetailCompletedEventHandler
        
        Public Event InsertsalesDetailsforcompanyCompleted As InsertsalesDetailsforcompanyCompletedEventHandler
        
        ''' <summary>
        ''' InsertVoidTransactionCompleted and InsertVoidTransactionsCompleted below are raised
        ''' independently. A handler on one never runs for the other.
        ''' </summary>
        Public Event InsertVoidTransactionCompleted As InsertVoidTransactionCompletedEventHandler
        
        Public Event InsertVoidTransactionsCompleted As InsertVoidTransactionsCompletedEventHandler
        
        Public Event salesdetailsCompleted As salesdetailsCompletedEventHandler
        
        Public Event GetTxndetailsCompleted As GetTxndetailsCompletedEventHandler
        
        Public Event GetCarddatatokenvalueCompleted As GetCarddatatokenvalueCompletedEventHandler
        
        Public Event updatestatusCompleted As updatestatusCompletedEventHandler
        
        Public Event updatesequencenumberCompleted As updatesequencenumberCompletedEventHandler
        
        Public Event updatecompanyversionCompleted As updatecompanyversionCompletedEventHandler
        
        Public Event ValidateTxnumberCompleted As ValidateTxnumberCompletedEventHandler
        
        Public Event checkInvoiceTxnCompleted As checkInvoiceTxnCompletedEventHandler
        
        ''' <summary>
        ''' The underscore in insertinvoicetrans_dataCompleted is required. Leaving it out names a
        ''' different, undeclared identifier and fails to compile.
        ''' </summary>
        Public Event insertinvoicetrans_dataCompleted As insertinvoicetrans_dataCompletedEventHandler
        
        Public Event insertemailtemplate_dataCompleted As insertemailtemplate_dataCompletedEventHandler
        
        Public Event fetchemailtemplate_dataCompleted As fetchemailtemplate_dataCompletedEventHandler
        
        Public Event DeleteInvoicesCompleted As DeleteInvoicesCompletedEventHandler
        
        Public Event FetchInvoice_By_QBReferenceCompleted As FetchInvoice_By_QBReferenceCompletedEventHandler
        
        Public Event DownloadInvoicesCompleted As DownloadInvoicesCompletedEventHandler
        
        Public Event GetInvoiceTransactionTableStructureCompleted As GetInvoiceTransactionTableStructureCompletedEventHandler
        
        Public Event updatepostedinvoiceCompleted As updatepostedinvoiceCompletedEventHandler
        
        Public Event FetchNextcompanyidCompleted As FetchNextcompanyidCompletedEventHandler
        
        Public Event checkcompanyexistsCompleted As checkcompanyexistsCompletedEventHandler
        
        Public Event FetchcompanyidCompleted As FetchcompanyidCompletedEventHandler
        
        Public Event FetchOldCompanyNameCompleted As FetchOldCompanyNameCompletedEventHandler
        
        Public Event FetchDatabaseNameCompleted As FetchDatabaseNameCompletedEventHandler
        
        Public Event CheckEMailInvoiceModuleCompleted As CheckEMailInvoiceModuleCompletedEventHandler
        
        Public Event FetchmultiplepayguardforcustomerCompleted As FetchmultiplepayguardforcustomerCompletedEventHandler
        
        Public Event FetchPayguardCustomersCompleted As FetchPayguardCustomersCompletedEventHandler
        
        ''' <summary>
        ''' An AddHandler that drops the trailing "s" from updatePayguardValuesCompleted still
        ''' compiles, but it attaches to this event. The two are raised for different operations.
        ''' </summary>
        Public Event updatepayguardvalueCompleted As updatepayguardvalueCompletedEventHandler
        
        ''' <summary>
        ''' FetchMultiplePayguardCustomerCompleted, FetchmultiplepayguardforcustomerCompleted and
        ''' selctMultiplePayguardforCustomerCompleted are three separate events. Attaching to the
        ''' wrong one compiles without warning.
        ''' </summary>
        Public Event FetchMultiplePayguardCustomerCompleted As FetchMultiplePayguardCustomerCompletedEventHandler
        
        Public Event selctMultiplePayguardforCustomerCompleted As selctMultiplePayguardforCustomerCompletedEventHandler
        
        Public Event updatepaygurdtocompanydbCompleted As updatepaygurdtocompanydbCompletedEventHandler
        
        Public Event updateipcommercePasswordCompleted As updateipcommercePasswordCompletedEventHandler
        
        Public Event insertConfigDetialsCompleted As insertConfigDetialsCompletedEventHandler
        
        ''' <summary>
        ''' updataeconfigDetailsCompleted keeps the letters of its completion field. A handler
        ''' attached under any other spelling does not bind to it.
        ''' </summary>
        Public Event updataeconfigDetailsCompleted As updataeconfigDetailsCompletedEventHandler
        
        Public Event updateusersconfigDetailsCompleted As updateusersconfigDetailsCompletedEventHandler
        
        Public Event selectdataCompleted As selectdataCompletedEventHandler
        
        Public Event selectdatafromusersconfigCompleted As selectdatafromusersconfigCompletedEventHandler
        
        Public Event GetLoginDetailCompleted As GetLoginDetailCompletedEventHandler
        
        ''' <summary>
        ''' A PaymentProcessCompleted handler runs once for each attachment and each raise. A
        ''' handler attached twice can therefore act twice on a single completion.
        ''' </summary>
        Public Event PaymentProcessCompleted As PaymentProcessCompletedEventHandler
        
        ''' <summary>
        ''' This event and GetUSAePayEcheckVoidTransactionCompleted below belong to two different
        ''' operations. Code that must react to both kinds of void has to subscribe to each one.
        ''' </summary>
        Public Event GetUSAEPAYVoidTransactionCompleted As GetUSAEPAYVoidTransactionCompletedEventHandler
        
        Public Event GetUSAePayEcheckVoidTransactionCompleted As GetUSAePayEcheckVoidTransactionCompletedEventHandler
        
        Public Event IPCommerceChangePasswordCompleted As IPCommerceChangePasswordCompletedEventHandler
        
        Public Event CheckPDAUserValidationCompleted As CheckPDAUserValidationCompletedEventHandler
        
        ''' <summary>
        ''' IsInvoiceNumberExistCompleted is raised independently of checkInvoiceTxnCompleted and
        ''' ValidateTxnumberCompleted. Code awaiting all three must count each completion itself.
        ''' </summary>
        Public Event IsInvoiceNumberExistCompleted As IsInvoiceNumberExistCompletedEventHandler
        
        Public Event FetchUserdetailCompleted As FetchUserdetailCompletedEventHandler
        
        Public Event DeleteuserCompleted As DeleteuserCompletedEventHandler
        
        Public Event AdduserCompleted As AdduserCompletedEventHandler
        
        ''' <summary>
        ''' When a subscriber is done, remove its handler from this and every other event it joined.
        ''' Otherwise the Service keeps the subscriber alive.
        ''' </summary>
        Public Event FetchLoggedUsersCompleted As FetchLoggedUsersCompletedEventHandler
        
    End Class
    
End Namespace
