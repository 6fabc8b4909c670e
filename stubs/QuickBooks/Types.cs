// Stand-in for the QuickBooks SDK (QBFC) interop assembly: the SDK's types that the add-on calls
// and that 011_Interop/src/Interop/QBFC8 does not declare, with only the members its callers use.
// Every interface here is served by QBObject (QBObject.cs); QBSessionManagerClass plays QuickBooks.
using System;
using System.Runtime.InteropServices;

namespace Interop.QBFC8
{
    public interface IQBBase { }
    public interface IBasicPropertyType { bool IsEmpty(); }

    // Field wrappers
    public interface IQBIDType : IBasicPropertyType { string GetValue(); void SetValue(string val); }
    public interface IQBDateType : IBasicPropertyType { DateTime GetValue(); void SetValue(DateTime val); }
    public interface IQBAmountType : IBasicPropertyType { double GetValue(); void SetValue(double val); }
    public interface IQBIntType : IBasicPropertyType { int GetValue(); void SetValue(int val); }
    public interface IQBENPaymentMethodTypeType : IBasicPropertyType { ENPaymentMethodType GetValue(); void SetValue(ENPaymentMethodType val); }
    public interface IQBENPaidStatusType : IBasicPropertyType { void SetValue(ENPaidStatus val); }
    public interface IQBENMatchCriterionType : IBasicPropertyType { void SetValue(ENMatchCriterion val); }
    public interface IQBENListDataExtTypeType : IBasicPropertyType { void SetValue(ENListDataExtType val); }
    public interface IQBENTxnDelTypeType : IBasicPropertyType { void SetValue(ENTxnDelType val); }
    public interface IQBENTxnVoidTypeType : IBasicPropertyType { void SetValue(ENTxnVoidType val); }
    public interface IQBENTxnTypeType : IBasicPropertyType { ENTxnType GetValue(); }
    public interface IQBENResponseTypeType : IBasicPropertyType { ENResponseType GetValue(); }
    public interface IQBENAccountTypeType : IBasicPropertyType { ENAccountType GetValue(); void SetValue(ENAccountType val); }
    public interface IQBBaseRef : IQBBase { IQBIDType ListID { get; } IQBStringType FullName { get; } }
    public interface IBSTRList : IQBBase { int Count { get; } string GetAt(int index); void Add(string val); }

    // Session and message sets
    [ComImport, Guid("7BD1E3D5-5D5B-4A4F-9C63-3A0B5E1D7C01"), CoClass(typeof(QBSessionManagerClass))]
    public interface QBSessionManager : IQBSessionManager { }
    public interface IQBSessionManager
    {
        void OpenConnection(string appID, string appName);
        void OpenConnection2(string appID, string appName, ENConnectionType connType);
        void BeginSession(string qbFile, ENOpenMode openMode);
        void EndSession();
        void CloseConnection();
        IMsgSetRequest CreateMsgSetRequest(string country, short qbXMLMajorVersion, short qbXMLMinorVersion);
        IMsgSetResponse DoRequests(IMsgSetRequest request);
        ISubscriptionMsgSetRequest CreateSubscriptionMsgSetRequest(short qbXMLMajorVersion, short qbXMLMinorVersion);
        ISubscriptionMsgSetResponse DoSubscriptionRequests(ISubscriptionMsgSetRequest request);
        object QBXMLVersionsForSubscription { get; }
        IQBAuthPreferences QBAuthPreferences { get; }
        IEventsMsgSet ToEventsMsgSet(string xml, short qbXMLMajorVersion, short qbXMLMinorVersion);
    }
    public interface IQBAuthPreferences { void PutPersonalDataPref(ENPersonalDataPrefType pref); }
    public interface IAttributes { ENRqOnError OnError { get; set; } }
    public interface IHostQuery : IQBBase { }
    public interface IEventsMsgSet : IQBBase { string ToXMLString(); }
    // The callback an add-on registers for its subscriptions; QuickBooks calls it with the event XML.
    public interface IQBEventCallback { void inform(string eventXML); }
    public interface ISubscriptionMsgSetRequest
    {
        string ToXMLString();
        IDataEventSubscriptionAdd AppendDataEventSubscriptionAddRq();
        IUIEventSubscriptionAdd AppendUIEventSubscriptionAddRq();
        IUIExtensionSubscriptionAdd AppendUIExtensionSubscriptionAddRq();
        IUIExtensionSubscriptionQuery AppendUIExtensionSubscriptionQueryRq();
        ISubscriptionDel AppendSubscriptionDelRq();
    }

    // Subscriptions
    public interface IDataEventSubscriptionAdd : IQBBase
    {
        IQBGUIDType SubscriberID { get; }
        ICOMCallbackInfo COMCallbackInfo { get; }
        IQBENDeliveryPolicyType DeliveryPolicy { get; }
        IQBENTrackLostEventsType TrackLostEvents { get; }
        IQBBoolType DeliverOwnEvents { get; }
        IListEventSubscriptionList ListEventSubscriptionList { get; }
        ITxnEventSubscriptionList TxnEventSubscriptionList { get; }
    }
    public interface ICOMCallbackInfo : IQBBase { IQBStringType AppName { get; } IORProgCLSID ORProgCLSID { get; } }
    public interface ICompanyFileEventSubscription : IQBBase { IENCompanyFileEventOperationList CompanyFileEventOperationList { get; } }
    public interface IENCompanyFileEventOperationList : IQBBase { void Add(ENCompanyFileEventOperation addValue); }
    public interface IENListEventTypeList : IQBBase { void Add(ENListEventType addValue); }
    public interface IENListEventOperationList : IQBBase { void Add(ENListEventOperation addValue); }
    public interface IENEnabledIfList : IQBBase { void Add(ENEnabledIf addValue); }
    public interface IENEnabledIfNotList : IQBBase { void Add(ENEnabledIfNot addValue); }
    public interface IDisplayCondition : IQBBase
    {
        IENVisibleIfList VisibleIfList { get; }
        IENVisibleIfNotList VisibleIfNotList { get; }
        IENEnabledIfList EnabledIfList { get; }
        IENEnabledIfNotList EnabledIfNotList { get; }
    }

    // Query requests
    public interface ICompanyQuery : IQBBase { IBSTRList OwnerIDList { get; } }
    public interface INameFilter : IQBBase { IQBENMatchCriterionType MatchCriterion { get; } IQBStringType Name { get; } }
    public interface IORNameFilter : IQBBase { INameFilter NameFilter { get; } }
    public interface ICustomerListFilter : IQBBase { IORNameFilter ORNameFilter { get; } }
    public interface IORCustomerListQuery : IQBBase { ICustomerListFilter CustomerListFilter { get; } IBSTRList ListIDList { get; } IBSTRList FullNameList { get; } }
    public interface ICustomerQuery : IQBBase { IORCustomerListQuery ORCustomerListQuery { get; } IBSTRList OwnerIDList { get; } }
    public interface IPaymentMethodListFilter : IQBBase { IORNameFilter ORNameFilter { get; } }
    public interface IORPaymentMethodListQuery : IQBBase { IPaymentMethodListFilter PaymentMethodListFilter { get; } }
    public interface IPaymentMethodQuery : IQBBase { IORPaymentMethodListQuery ORPaymentMethodListQuery { get; } }
    public interface ITxnDateFilter : IQBBase { IQBDateType FromTxnDate { get; } IQBDateType ToTxnDate { get; } }
    public interface IORTxnDateRangeFilter : IQBBase { ITxnDateFilter TxnDateFilter { get; } }
    public interface ITxnDateRangeFilter : IQBBase { IORTxnDateRangeFilter ORTxnDateRangeFilter { get; } }
    public interface IORDateRangeFilter : IQBBase { ITxnDateRangeFilter TxnDateRangeFilter { get; } }
    public interface IRefNumberRangeFilter : IQBBase { IQBStringType FromRefNumber { get; } IQBStringType ToRefNumber { get; } }
    public interface IORRefNumberFilter : IQBBase { IRefNumberRangeFilter RefNumberRangeFilter { get; } IRefNumberFilter RefNumberFilter { get; } }
    public interface IRefNumberFilter : IQBBase { IQBENMatchCriterionType MatchCriterion { get; } IQBStringType RefNumber { get; } }
    public interface IOREntityFilter : IQBBase { IBSTRList FullNameList { get; } IBSTRList ListIDList { get; } }
    public interface IEntityFilter : IQBBase { IOREntityFilter OREntityFilter { get; } }
    public interface IORAccountFilter : IQBBase { IBSTRList FullNameList { get; } }
    public interface IAccountFilter : IQBBase { IORAccountFilter ORAccountFilter { get; } }
    public interface ITxnFilter : IQBBase
    {
        IORDateRangeFilter ORDateRangeFilter { get; }
        IEntityFilter EntityFilter { get; }
        IAccountFilter AccountFilter { get; }
        IORRefNumberFilter ORRefNumberFilter { get; }
    }
    public interface IInvoiceFilter : IQBBase
    {
        IORDateRangeFilter ORDateRangeFilter { get; }
        IORRefNumberFilter ORRefNumberFilter { get; }
        IQBENPaidStatusType PaidStatus { get; }
        IEntityFilter EntityFilter { get; }
    }
    public interface IORInvoiceQuery : IQBBase { IInvoiceFilter InvoiceFilter { get; } IBSTRList RefNumberList { get; } IBSTRList TxnIDList { get; } }
    public interface IInvoiceQuery : IQBBase { IQBBoolType IncludeLinkedTxns { get; } IORInvoiceQuery ORInvoiceQuery { get; } IBSTRList OwnerIDList { get; } }
    public interface IORTxnQuery : IQBBase { IBSTRList RefNumberList { get; } IBSTRList TxnIDList { get; } ITxnFilter TxnFilter { get; } }
    public interface IReceivePaymentQuery : IQBBase { IQBBoolType IncludeLineItems { get; } IORTxnQuery ORTxnQuery { get; } }
    public interface ISalesReceiptQuery : IQBBase { IORTxnQuery ORTxnQuery { get; } }
    public interface ICreditMemoQuery : IQBBase { IORTxnQuery ORTxnQuery { get; } IQBBoolType IncludeLinkedTxns { get; } }
    public interface IAccountListFilter : IQBBase { IQBENAccountTypeType AccountType { get; } }
    public interface IORAccountListQuery : IQBBase { IBSTRList FullNameList { get; } IAccountListFilter AccountListFilter { get; } }
    public interface IAccountQuery : IQBBase { IORAccountListQuery ORAccountListQuery { get; } }
    public interface IReceivePaymentToDepositQuery : IQBBase { }
    public interface IORTransactionQuery : IQBBase { IBSTRList TxnIDList { get; } }
    public interface ITransactionQuery : IQBBase { IORTransactionQuery ORTransactionQuery { get; } }

    // Add, mod, void and delete requests
    public interface IPaymentMethodAdd : IQBBase { IQBStringType Name { get; } IQBBoolType IsActive { get; } IQBENPaymentMethodTypeType PaymentMethodType { get; } }
    public interface ICustomerMod : IQBBase { IQBIDType ListID { get; } IQBStringType EditSequence { get; } IQBStringType FirstName { get; } IQBBaseRef PreferredPaymentMethodRef { get; } }
    public interface IInvoiceMod : IQBBase { IQBIDType TxnID { get; } IQBStringType EditSequence { get; } IQBBaseRef CustomerRef { get; } IQBBoolType IsPending { get; } IQBStringType Memo { get; } }
    public interface ISalesReceiptMod : IQBBase { IQBIDType TxnID { get; } IQBStringType EditSequence { get; } IQBBaseRef CustomerRef { get; } IQBBoolType IsPending { get; } IQBStringType Memo { get; } IQBBaseRef PaymentMethodRef { get; } }
    public interface IReceivePaymentMod : IQBBase { IQBIDType TxnID { get; } IQBStringType EditSequence { get; } IQBBaseRef CustomerRef { get; } IQBStringType RefNumber { get; } IQBBaseRef PaymentMethodRef { get; } }
    public interface IListDataExt : IQBBase { IQBENListDataExtTypeType ListDataExtType { get; } IQBBaseRef ListObjRef { get; } }
    public interface IORListTxn : IQBBase { IListDataExt ListDataExt { get; } }
    public interface IDataExtMod : IQBBase { IQBGUIDType OwnerID { get; } IQBStringType DataExtName { get; } IORListTxn ORListTxn { get; } IQBStringType DataExtValue { get; } }
    public interface IDataExtDefDel : IQBBase { IQBGUIDType OwnerID { get; } IQBStringType DataExtName { get; } }
    public interface IPaymentLine : IQBBase { IQBIDType PaymentTxnID { get; } }
    public interface IORDepositLineAdd : IQBBase { IPaymentLine PaymentLine { get; } }
    public interface IDepositLineAdd : IQBBase { IORDepositLineAdd ORDepositLineAdd { get; } }
    public interface IDepositLineAddList : IQBBase { IDepositLineAdd Append(); }
    public interface IDepositAdd : IQBBase { IQBDateType TxnDate { get; } IQBBaseRef DepositToAccountRef { get; } IQBStringType Memo { get; } IDepositLineAddList DepositLineAddList { get; } }
    public interface IAppliedToTxnAdd : IQBBase { IQBIDType TxnID { get; } IQBAmountType PaymentAmount { get; } }
    public interface IAppliedToTxnAddList : IQBBase { IAppliedToTxnAdd Append(); }
    public interface IORApplyPayment : IQBBase { IAppliedToTxnAddList AppliedToTxnAddList { get; } }
    public interface IReceivePaymentAdd : IQBBase
    {
        IQBBaseRef CustomerRef { get; }
        IQBBaseRef ARAccountRef { get; }
        IQBDateType TxnDate { get; }
        IQBStringType RefNumber { get; }
        IQBAmountType TotalAmount { get; }
        IQBBaseRef PaymentMethodRef { get; }
        IQBStringType Memo { get; }
        IORApplyPayment ORApplyPayment { get; }
    }
    public interface IRefundAppliedToTxnAdd : IQBBase { IQBIDType TxnID { get; } IQBAmountType RefundAmount { get; } }
    public interface IRefundAppliedToTxnAddList : IQBBase { IRefundAppliedToTxnAdd Append(); }
    public interface IARRefundCreditCardAdd : IQBBase
    {
        IQBBaseRef CustomerRef { get; }
        IQBBaseRef RefundFromAccountRef { get; }
        IQBBaseRef ARAccountRef { get; }
        IQBDateType TxnDate { get; }
        IQBStringType RefNumber { get; }
        IQBBaseRef PaymentMethodRef { get; }
        IQBStringType Memo { get; }
        IRefundAppliedToTxnAddList RefundAppliedToTxnAddList { get; }
    }
    public interface ICreditMemoMod : IQBBase { IQBIDType TxnID { get; } IQBStringType EditSequence { get; } IQBBaseRef CustomerRef { get; } IQBStringType Memo { get; } }
    public interface ITxnDel : IQBBase { IQBENTxnDelTypeType TxnDelType { get; } IQBIDType TxnID { get; } }
    public interface ITxnVoid : IQBBase { IQBENTxnVoidTypeType TxnVoidType { get; } IQBIDType TxnID { get; } }

    // Returned records
    public interface ICompanyRet : IQBBase { IQBStringType CompanyName { get; } IAddress Address { get; } IQBStringType Phone { get; } IQBStringType Email { get; } }
    public interface IAddress : IQBBase { IQBStringType Addr1 { get; } IQBStringType Addr2 { get; } IQBStringType City { get; } IQBStringType State { get; } IQBStringType PostalCode { get; } IQBStringType Country { get; } }
    public interface ICreditCardInfo : IQBBase
    {
        IQBStringType CreditCardNumber { get; }
        IQBIntType ExpirationMonth { get; }
        IQBIntType ExpirationYear { get; }
        IQBStringType NameOnCard { get; }
        IQBStringType CreditCardAddress { get; }
        IQBStringType CreditCardPostalCode { get; }
    }
    public interface IDataExtRet : IQBBase { IQBStringType DataExtName { get; } IQBStringType DataExtValue { get; } }
    public interface IDataExtRetList : IQBBase { int Count { get; } IDataExtRet GetAt(int index); }
    public interface ICustomerRet : IQBBase
    {
        IQBIDType ListID { get; }
        IQBStringType EditSequence { get; }
        IQBStringType FullName { get; }
        IQBStringType FirstName { get; }
        IQBStringType LastName { get; }
        IAddress BillAddress { get; }
        IQBStringType Phone { get; }
        IQBStringType Email { get; }
        IQBBaseRef PreferredPaymentMethodRef { get; }
        ICreditCardInfo CreditCardInfo { get; }
        IDataExtRetList DataExtRetList { get; }
        IQBStringType MiddleName { get; }
    }
    public interface ICustomerRetList : IQBBase { int Count { get; } ICustomerRet GetAt(int index); }
    public interface IInvoiceRet : IQBBase
    {
        IQBIDType TxnID { get; }
        IQBStringType EditSequence { get; }
        IQBStringType RefNumber { get; }
        IQBDateType TxnDate { get; }
        IQBBaseRef CustomerRef { get; }
        IQBBaseRef ARAccountRef { get; }
        IQBStringType PONumber { get; }
        IQBAmountType SalesTaxTotal { get; }
        IQBAmountType BalanceRemaining { get; }
        IDataExtRetList DataExtRetList { get; }
    }
    public interface IInvoiceRetList : IQBBase { int Count { get; } IInvoiceRet GetAt(int index); }
    public interface ISalesReceiptRet : IQBBase
    {
        IQBIDType TxnID { get; }
        IQBStringType EditSequence { get; }
        IQBStringType RefNumber { get; }
        IQBDateType TxnDate { get; }
        IQBBaseRef CustomerRef { get; }
        IQBBaseRef PaymentMethodRef { get; }
        IQBBoolType IsPending { get; }
        IQBStringType Memo { get; }
        IQBStringType Other { get; }
        IQBAmountType SalesTaxTotal { get; }
        IQBAmountType TotalAmount { get; }
    }
    public interface ISalesReceiptRetList : IQBBase { int Count { get; } ISalesReceiptRet GetAt(int index); }
    public interface IAppliedToTxnRet : IQBBase { IQBIDType TxnID { get; } IQBENTxnTypeType TxnType { get; } IQBStringType RefNumber { get; } }
    public interface IAppliedToTxnRetList : IQBBase { int Count { get; } IAppliedToTxnRet GetAt(int index); }
    public interface IReceivePaymentRet : IQBBase
    {
        IQBIDType TxnID { get; }
        IQBStringType EditSequence { get; }
        IQBStringType RefNumber { get; }
        IQBDateType TxnDate { get; }
        IQBBaseRef CustomerRef { get; }
        IQBBaseRef PaymentMethodRef { get; }
        IQBAmountType TotalAmount { get; }
        IAppliedToTxnRetList AppliedToTxnRetList { get; }
    }
    public interface IReceivePaymentRetList : IQBBase { int Count { get; } IReceivePaymentRet GetAt(int index); }
    public interface IReceivePaymentToDepositRet : IQBBase
    {
        IQBIDType TxnID { get; }
        IQBENTxnTypeType TxnType { get; }
        IQBBaseRef CustomerRef { get; }
        IQBDateType TxnDate { get; }
        IQBStringType RefNumber { get; }
        IQBAmountType Amount { get; }
    }
    public interface IReceivePaymentToDepositRetList : IQBBase { int Count { get; } IReceivePaymentToDepositRet GetAt(int index); }
    public interface ICreditMemoRet : IQBBase
    {
        IQBIDType TxnID { get; }
        IQBStringType EditSequence { get; }
        IQBBaseRef CustomerRef { get; }
        IQBDateType TxnDate { get; }
        IQBStringType Memo { get; }
        IQBStringType RefNumber { get; }
        IQBBaseRef ARAccountRef { get; }
        IQBBaseRef TemplateRef { get; }
        IQBDateType ShipDate { get; }
        IQBStringType PONumber { get; }
        IQBAmountType SalesTaxTotal { get; }
        IQBAmountType TotalAmount { get; }
        IQBAmountType CreditRemaining { get; }
    }
    public interface ICreditMemoRetList : IQBBase { int Count { get; } ICreditMemoRet GetAt(int index); }
    public interface IPaymentMethodRet : IQBBase { IQBStringType Name { get; } IQBENPaymentMethodTypeType PaymentMethodType { get; } }
    public interface IPaymentMethodRetList : IQBBase { int Count { get; } IPaymentMethodRet GetAt(int index); }
    public interface IAccountRet : IQBBase { IQBIDType ListID { get; } IQBStringType FullName { get; } IQBENAccountTypeType AccountType { get; } }
    public interface IAccountRetList : IQBBase { int Count { get; } IAccountRet GetAt(int index); }
    public interface ITransactionRet : IQBBase { IQBAmountType Amount { get; } IQBStringType Memo { get; } }
    public interface ITransactionRetList : IQBBase { int Count { get; } ITransactionRet GetAt(int index); }

    // Enumerations. Where two parts of the add-on spell one member differently, both names stand.
    public enum ENOpenMode { omSingleUser, omMultiUser, omDontCare }
    public enum ENConnectionType { ctUnknown, ctLocalQBD, ctLocalQBDLaunchUI, ctRemoteQBD, ctRemoteQBOE }
    public enum ENEdition { edUS, edCA, edUK }
    public enum ENRqOnError { roeStop, roeContinue, roeRollback }
    public enum ENPersonalDataPrefType { pdpNotNeeded, pdpOptional, pdpRequired }
    /// <summary>
    /// In this stub a field's text becomes one of these only if it matches a member name exactly.
    /// Other text, such as qbXML's Cash, gives pmtAmericanExpress, the zero member, where the SDK
    /// would give pmtCash.
    /// </summary>
    public enum ENPaymentMethodType { pmtAmericanExpress, pmtCash, pmtCheck, pmtDebitCard, pmtDiscover, pmtECheck, pmtGiftCard, pmtMasterCard, pmtOther, pmtOtherCreditCard, pmtVisa }
    public enum ENMatchCriterion { mcStartsWith, mcContains, mcEndsWith }
    public enum ENPaidStatus { psAll, psPaidOnly, psNotPaidOnly }
    public enum ENListDataExtType { ldetAccount, ldetCustomer, ldetEmployee, ldetItem, ldetOtherName, ldetVendor }
    /// <summary>
    /// The SDK also has account types missing here, such as atNonPosting; in this stub an account
    /// of a missing type reads back as atAccountsPayable, the zero member.
    /// </summary>
    public enum ENAccountType { atAccountsPayable, atAccountsReceivable, atBank, atCostOfGoodsSold, atCreditCard, atEquity, atExpense, atFixedAsset, atIncome, atLongTermLiability, atOtherAsset, atOtherCurrentAsset, atOtherCurrentLiability, atOtherExpense, atOtherIncome }
    public enum ENTxnDelType { tdtCreditMemo, tdtDeposit, tdtInvoice, tdtReceivePayment, tdtSalesReceipt }
    public enum ENTxnVoidType { tvtCreditMemo, tvtDeposit, tvtInventoryAdjustment, tvtInvoice, tvtSalesReceipt }
    /// <summary>
    /// Only five transaction types exist here, while the SDK lists every kind QuickBooks holds; any
    /// other TxnType read from an answer becomes ttCreditMemo, the zero member.
    /// </summary>
    public enum ENTxnType { ttCreditMemo, ttDeposit, ttInvoice, ttReceivePayment, ttSalesReceipt }
    /// <summary>
    /// Only these response types exist here; any other response type reads back as rtUnknown, the
    /// zero member, while the SDK names each one.
    /// </summary>
    public enum ENResponseType { rtUnknown, rtCustomerQueryRs, rtPaymentMethodQueryRs, rtReceivePaymentQueryRs }
    public enum ENSubscriptionType { stData, stUI, stUIExtension, stQBEventNotification = stData, stUIEventNotification = stUI, stUIExtensionNotification = stUIExtension }
    public enum ENDeliveryPolicy { dpDeliverAlways, dpDeliverOnlyIfRunning, dpDeliverOnce }
    public enum ENTrackLostEvents { tleAll, tleNone, tleLastOnly }
    /// <summary>
    /// Only three event types exist here, so a data subscription can name only invoices, received
    /// payments and sales receipts, while the SDK's list covers more transaction kinds.
    /// </summary>
    public enum ENTxnEventType { tetInvoice, tetReceivePayment, tetSalesReceipt, teINVOICE = tetInvoice, teSALESRECEIPT = tetSalesReceipt }
    public enum ENTxnEventOperation { teoAdd, teoModify, teoDelete, teoVoid, teOpCreate = teoAdd, teOpVoided = teoVoid }
    public enum ENCompanyFileEventOperation { cfeoOpen, cfeoClose, cfeoPreferencesChanged, fsFileClosed = cfeoClose, fsPreferencesChanged = cfeoPreferencesChanged }
    public enum ENAddToMenu { atmFile, atmCompany, atmCustomers, atmVendors, atmEmployees, atmBanking, atmReports, mAddtoCompanyMenu = atmCompany }
    /// <summary>
    /// These six enums have no members in this stub, while the SDK's name the display conditions
    /// and list event kinds, so there is no named value to pass to their Add.
    /// </summary>
    public enum ENVisibleIf { }
    public enum ENVisibleIfNot { }
    public enum ENEnabledIf { }
    public enum ENEnabledIfNot { }
    public enum ENListEventType { }
    public enum ENListEventOperation { }
}
