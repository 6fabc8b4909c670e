/*
 * Builds and sends data event subscription requests for one subscriber GUID through the shared
 * SessionManager instance. The add methods create one message set holding a single add request on
 * first use, and each call appends a list or transaction event entry to that request. subscribe
 * then writes the delivery options onto the request, sends the set, and on success drops both, so
 * the next add starts a fresh set. deleteDataSubscriptions sends its own delete set and also
 * discards any pending add request. The COM callback is identified by class ID when one is set,
 * otherwise by ProgID.
 */
using System;
using System.Linq;

// Project references
using BRILAVAN.QBWrapper.Session_Framework;
using QBXML_Extensions;

using Interop.QBFC8;

namespace BRILAVAN.QBWrapper.Subscription_Framework.Data
{
    class DataSubscriptionManager
    {
        private SessionManager sessionMgr = SessionManager.getInstance();
        /// <summary>
        /// Set holding the pending add request. It is null until the first add call, and null again
        /// after a successful subscribe or any delete.
        /// </summary>
        private ISubscriptionMsgSetRequest _msgSet = null;
        /// <summary>
        /// The single add request inside _msgSet; every add call appends its event entry to this
        /// same request.
        /// </summary>
        private IDataEventSubscriptionAdd _request = null;
        private Guid _guid = Guid.Empty;
        /// <summary>
        /// Stays Guid.Empty when the ProgID constructor is used, and takes precedence over _progId
        /// when the callback info is written.
        /// </summary>
        private Guid _classId;
        private string _progId;
        /// <summary>
        /// These three options are copied onto the request only in subscribe, so they can be
        /// changed at any time before that call.
        /// </summary>
        private ENDeliveryPolicy _deliveryPolicy = ENDeliveryPolicy.dpDeliverAlways;
        private ENTrackLostEvents _trackLostEvents = ENTrackLostEvents.tleNone;
        private bool _deliveryOwnEvents = true;
        private DataSubscriptionManager()
        { } 

        /// <summary>
        /// Chains to the ProgID constructor with a null ProgID, so the version and GUID checks run
        /// before the class ID is stored.
        /// </summary>
        public DataSubscriptionManager(Guid subscriberId, Guid classId)
            : this(subscriberId, (string)null)
        {
            this._classId = classId;
        }
        public DataSubscriptionManager(Guid subscriberId, string progId)
        {
            this._guid = subscriberId;
            this._progId = progId;

            try
            {
                // Versions below 3.0, such as 2.1, are rejected; 3.0 and above pass.
                if (sessionMgr.QBsdkVersion < 3.0)
                {
                    Logger.getInstance().logError("DataSubscriptionManager.DataSubscriptionManager", "Backend is too old to support subscriptions!");
                    throw new DataSubscriptionException("Opps! Your backend does not support subscriptions!");
                }

                if (this._guid == Guid.Empty)
                {
                    Logger.getInstance().logError("DataSubscriptionManager.DataSubscriptionManager", "A GUID for the application was not provided and is mandatory");
                    throw new DataSubscriptionException("Opps! No GUID for the application was found!");
                }
            }
            catch (Exception ex)
            {
                // This catch also receives the exceptions thrown just above, so each failed check
                // is logged as an error and again as critical before being rethrown.
                Logger.getInstance().logCritical("DataSubscriptionManager.DataSubscriptionManager", ex.Message);
                throw ex;
            }
        }

        /// <summary>
        /// Creates the message set and its add request on first use and returns the same request
        /// afterwards, so several add calls accumulate in one request. A new set always resets
        /// _request, so a request is never carried into another set. Subscriber ID and callback
        /// info are rewritten on every call with the same values.
        /// </summary>
        private IDataEventSubscriptionAdd getSubscriptionAddRq()
        {
            if (this._msgSet == null)
            {
                this._msgSet = sessionMgr.getSubscriptionMsgSetRequest();
                this._request = null;
            }

            if (this._request == null)
                this._request = this._msgSet.AppendDataEventSubscriptionAddRq();

            // The "B" format writes the GUID as 32 hex digits with hyphens, enclosed in braces.
            this._request.SubscriberID.SetValue(this._guid.ToString("B"));
            this._request.COMCallbackInfo.AppName.SetValue(sessionMgr.AppName);

            // The class ID wins when both are present; the ProgID is used only when no class ID
            // was given.
            if (this._classId != Guid.Empty)
            {
                this._request.COMCallbackInfo.ORProgCLSID.CLSID.SetValue(this._classId.ToString("B"));
            }
            else
                if (this._progId != null)
                {
                    this._request.COMCallbackInfo.ORProgCLSID.ProgID.SetValue(this._progId.ToString());
                }
                else
                {
                    // The set and request were already created before this throw, so they remain
                    // pending.
                    Logger.getInstance().logCritical("DataSubscriptionManager.getSubscriptionAddRq", "Either the COM classID or COM progID must be provided!");
                    throw new DataSubscriptionException("Error: Either the COM classID or COM progID must be provided!");
                }

            return this._request;
        }
        /// <summary>
        /// Forgetting both makes the next add call start a new set and a new request instead of
        /// appending to the one already sent.
        /// </summary>
        private void cleanUpSubscriptionAddRq()
        {
            this._request = null;
            this._msgSet = null;
        }

        /// <summary>
        /// Sends a standalone delete for all data subscriptions of this subscriber. Because _msgSet
        /// is replaced and then cleared, events added but not yet subscribed are dropped: the next
        /// add sees a null set and builds a new request.
        /// </summary>
        public void deleteDataSubscriptions()
        {
            try
            {
                this._msgSet = sessionMgr.getSubscriptionMsgSetRequest();
                ISubscriptionDel subDel = this._msgSet.AppendSubscriptionDelRq();

                subDel.SubscriberID.SetValue(this._guid.ToString("B"));
                subDel.SubscriptionType.SetValue(ENSubscriptionType.stData);
                // doSubscriptionRequests returns true on error. _msgSet is cleared before the
                // check, so it ends null whether or not the delete succeeded.
                bool bError = sessionMgr.doSubscriptionRequests(ref this._msgSet);
                this._msgSet = null;
                if (bError)
                    throw new DataSubscriptionException("Error encountered while attempting to delete Data Subscriptions!");
            }
            catch (Exception ex)
            {
                Logger.getInstance().logCritical("DataSubscriptionManager.deleteDataSubscriptions", ex.Message);
                throw ex;
            }
        }

        public ENDeliveryPolicy DeliveryPolicy
        {
            get 
            {
                return this._deliveryPolicy;
            }
            set
            {
                this._deliveryPolicy = value;
            }
        }
        public ENTrackLostEvents TrackLostEvents
        {
            get
            {
                return this._trackLostEvents;
            }
            set
            {
                this._trackLostEvents = value;
            }
        }

        public bool DeliveryOwnEvents
        {
            get
            {
                return this._deliveryOwnEvents;
            }
            set
            {
                this._deliveryOwnEvents = value;
            }
        }
        /// <summary>
        /// Dispatches on the runtime type: a ListEvent goes to the list path, and anything else is
        /// cast to TxnEvent.
        /// </summary>
        public void addDataSubscription(IEventBase eventDef)
        {
            if (eventDef is ListEvent)
                this.addDataListSubscription(((ListEvent)eventDef).EventType, ((ListEvent)eventDef).EventOperation);
            else
                this.addDataTxnSubscription(((TxnEvent)eventDef).EventType, ((TxnEvent)eventDef).EventOperation);
        }
        /// <summary>
        /// Each call appends one list entry holding all the given types and operations. For
        /// example, two types and one operation produce one entry with a two-item type list and a
        /// one-item operation list. Both arrays must be non-null and non-empty.
        /// </summary>
        public void addDataListSubscription(ENListEventType[] eventType, ENListEventOperation[] eventOp)
        {
            if (eventType.Length == 0 || eventOp.Length == 0)
            {
                Logger.getInstance().logCritical("DataSubscriptionManager.addDataListSubscription", "you must have at least one value in both Event Type and Event Operation");
                throw new DataSubscriptionException("Data Subscription Error: you must have at least one value in both Event Type and Event Operation");
            }

            // Called for its side effect of making sure _request exists; the request is then read
            // back from the field.
            this.getSubscriptionAddRq();
            IListEventSubscription lEvent = this._request.ListEventSubscriptionList.Append();
            foreach (ENListEventType temp in eventType)
                lEvent.ListEventTypeList.Add(temp);

            foreach (ENListEventOperation temp in eventOp)
                lEvent.ListEventOperationList.Add(temp);
        }
        /// <summary>
        /// Works like the list variant but appends a transaction entry to the same pending request,
        /// so list and transaction entries can be combined in one subscribe.
        /// </summary>
        public void addDataTxnSubscription(ENTxnEventType[] eventType, ENTxnEventOperation[] eventOp)
        {
            if (eventType.Length == 0 || eventOp.Length == 0)
            {
                Logger.getInstance().logCritical("DataSubscriptionManager.addDataTxnSubscription", "you must have at least one value in both Event Type and Event Operation");
                throw new DataSubscriptionException("Data Subscription Error: you must have at least one value in both Event Type and Event Operation");
            }

            this.getSubscriptionAddRq();
            ITxnEventSubscription lEvent = this._request.TxnEventSubscriptionList.Append();
            foreach (ENTxnEventType temp in eventType)
                lEvent.TxnEventTypeList.Add(temp);

            foreach (ENTxnEventOperation temp in eventOp)
                lEvent.TxnEventOperationList.Add(temp);
        }

        /// <summary>
        /// Needs at least one add call since the last subscribe or delete, because only the add
        /// calls create _msgSet and _request.
        /// </summary>
        public void subscribe()
        {
            try{
                if (this._msgSet == null || this._request == null)
                {
                    Logger.getInstance().logCritical("DataSubscriptionManager.addDataTxnSubscription", "you must have at least one value in both Event Type and Event Operation");
                    throw new Exception("Error: you must setup data events before attempting to subscribe!");
                }

                // The options are written here rather than when the request is built, so their
                // latest values are sent.
                this._request.TrackLostEvents.SetValue(this._trackLostEvents);
                this._request.DeliveryPolicy.SetValue(this._deliveryPolicy);
                this._request.DeliverOwnEvents.SetValue(this._deliveryOwnEvents);

                // On error the pending set is kept, so a later subscribe resends the same request;
                // only success clears it.
                if (sessionMgr.doSubscriptionRequests(ref this._msgSet))
                    throw new DataSubscriptionException("Error encountered while attempting to perform Data Subscription!");
                else
                    this.cleanUpSubscriptionAddRq();
            }
            catch (Exception ex)
            {
                Logger.getInstance().logCritical("DataSubscriptionManager.subscribe", ex.Message);
                throw ex;
            }
        }
    }
}
