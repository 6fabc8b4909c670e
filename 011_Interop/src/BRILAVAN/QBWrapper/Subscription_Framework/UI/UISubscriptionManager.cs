/*
 * Subscribes one subscriber GUID to company file open and close operations through the shared
 * SessionManager. The caller sets OpeningEvent, ClosingEvent and optionally DeliveryPolicy.
 * subscribe then builds a single UI event add request, adds one operation for each chosen event,
 * sends it and on success discards the set. deleteUISubscriptions sends its own delete set. Steps
 * and failures are written both to ApplicationLog, at debug or error level, and to Logger.
 */
using System;

// Project references
using BRILAVAN.QBWrapper.Session_Framework;
using QBXML_Extensions;

using Interop.QBFC8;

namespace BRILAVAN.QBWrapper.Subscription_Framework.UI
{
    internal class UISubscriptionManager
    {
        /// <summary>
        /// Both flags default to false; subscribe needs at least one of them true and adds one
        /// company file operation for each true flag.
        /// </summary>
        private bool _bOnOpening;
        private bool _bOnClosing;
        private SessionManager sessionMgr = SessionManager.getInstance();
        /// <summary>
        /// Message set and request built by getSubscriptionAddRq during subscribe. Both are cleared
        /// after a successful send, and the set is also cleared by a delete.
        /// </summary>
        private ISubscriptionMsgSetRequest _msgSet = null;
        private IUIEventSubscriptionAdd _request = null;
        private Guid _guid = Guid.Empty;
        private Guid _classId;
        private string _progId;
        /// <summary>
        /// Written onto the request in subscribe, so a value set any time before that call is the
        /// one sent.
        /// </summary>
        private ENDeliveryPolicy _deliveryPolicy = ENDeliveryPolicy.dpDeliverOnlyIfRunning;

        private UISubscriptionManager()
        {
        } 

        /// <summary>
        /// Chains to the ProgID constructor with a null ProgID, so logging and validation run
        /// before the class ID is stored.
        /// </summary>
        public UISubscriptionManager(Guid subscriberId, Guid classId) : this(subscriberId, (string)null)
        {
            this._classId = classId;
        }
        public UISubscriptionManager(Guid subscriberId, string progId)
        {
            // These debug lines run before any validation, so a failing constructor still records
            // its inputs. On the class ID path progId is null and logs as an empty string.
            BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Debug, "UISubscriptionManager constructor started");
            BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Debug, "subscriberId " + subscriberId.ToString());
            BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Debug, "progId " + progId);
            BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Debug, String.Format("sessionMgr.QBsdkVersion {0}", sessionMgr.QBsdkVersion));

            this._guid = subscriberId;
            this._progId = progId;

            try
            {
                // Versions below 3.0 are rejected, for example 2.1; 3.0 and later pass.
                if (sessionMgr.QBsdkVersion < 3.0)
                {
                    Logger.getInstance().logError("UISubscriptionManager.UISubscriptionManager", "Backend is too old to support subscriptions!");
                    throw new UISubscriptionException("Opps! Your backend does not support subscriptions!");
                }

                if (this._guid == Guid.Empty)
                {
                    Logger.getInstance().logError("UISubscriptionManager.UISubscriptionManager", "A GUID for the application was not provided and is mandatory");
                    throw new UISubscriptionException("Opps! No GUID for the application was found!");
                }
            }
            catch (Exception ex)
            {
                // The checks above throw inside this try, so each failure is logged as an error
                // and again as critical, then rethrown.
                Logger.getInstance().logCritical("UISubscriptionManager.UISubscriptionManager", ex.Message);
                throw ex;
            }
            BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Debug, "UISubscriptionManager constructor completed");
        }

        /// <summary>
        /// Creates the set and request on first use and returns the existing request afterwards; a
        /// new set always resets _request. Subscriber ID and callback info are rewritten on each
        /// call.
        /// </summary>
        private IUIEventSubscriptionAdd getSubscriptionAddRq()
        {
            if (this._msgSet == null)
            {
                this._msgSet = sessionMgr.getSubscriptionMsgSetRequest();
                this._request = null;
            }

            if (this._request == null)
                this._request = this._msgSet.AppendUIEventSubscriptionAddRq();

            this._request.SubscriberID.SetValue(this._guid.ToString("B"));
            this._request.COMCallbackInfo.AppName.SetValue(sessionMgr.AppName);

            // The class ID wins when both are present; the ProgID is used only when the class ID
            // is Guid.Empty.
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
                    // The set and request already exist at this point and remain pending after the
                    // throw.
                    Logger.getInstance().logError("UISubscriptionManager.getSubscriptionAddRq", "Either the COM classID or COM progID must be provided!");
                    throw new UISubscriptionException("Error: Either the COM classID or COM progID must be provided!");
                }

            return this._request;
        }
        /// <summary>
        /// Dropping both references makes the next getSubscriptionAddRq start a new set and
        /// request.
        /// </summary>
        private void cleanUpSubscriptionAddRq()
        {
            this._request = null;
            this._msgSet = null;
        }

        /// <summary>
        /// Sends a standalone delete of this subscriber's UI subscriptions, using a fresh set that
        /// replaces any pending one.
        /// </summary>
        public void deleteUISubscriptions()
        {
            try
            {
                this._msgSet = sessionMgr.getSubscriptionMsgSetRequest();
                ISubscriptionDel subDel = this._msgSet.AppendSubscriptionDelRq();

                subDel.SubscriberID.SetValue(this._guid.ToString("B"));
                subDel.SubscriptionType.SetValue(ENSubscriptionType.stUI);
                // doSubscriptionRequests returns true on error. _msgSet is cleared before the
                // check, so it ends null whether or not the delete succeeded.
                bool bError = sessionMgr.doSubscriptionRequests(ref this._msgSet);
                this._msgSet = null;
                if (bError)
                    throw new UISubscriptionException("Error encountered while attempting to delete UI Subscriptions!");
            }
            catch (Exception ex)
            {
                Logger.getInstance().logCritical("UISubscriptionManager.deleteUISubscriptions", ex.Message);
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

        public bool ClosingEvent
        {
            get
            {
                return this._bOnClosing;
            }
            set
            {
                this._bOnClosing = value;
            }
        }
        public bool OpeningEvent
        {
            get
            {
                return this._bOnOpening;
            }
            set
            {
                this._bOnOpening = value;
            }
        }

        /// <summary>
        /// No earlier setup call is needed. The request is built here, checked, filled from the
        /// current flags and delivery policy, and sent.
        /// </summary>
        public void subscribe()
        {
            BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Debug, "UISubscriptionManager subscribe started");
            try
            {
                // Builds the set and request, or reuses them if a previous call left them pending.
                getSubscriptionAddRq();
                
                if (this._msgSet == null || this._request == null)
                {
                    Logger.getInstance().logCritical("UISubscriptionManager.subscribe", "You must setup UI events before attempting to subscribe!");
                    BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Error, "Error: you must setup UI events before attempting to subscribe!");
                    throw new UISubscriptionException("Error: you must setup UI events before attempting to subscribe!");
                }
                // Checked after the request exists, so when both flags are false the throw leaves
                // the set and request pending for a later call.
                if (!this.ClosingEvent && !this.OpeningEvent)
                {
                    Logger.getInstance().logCritical("UISubscriptionManager.subscribe", "Either an opening event or a closing event must be specified (see the OSR)!");
                    BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Error, "Error: either an opening event or a closing event must be specified (see the OSR)!");
                    throw new UISubscriptionException("Error: either an opening event or a closing event must be specified (see the OSR)!");
                }

                this._request.DeliveryPolicy.SetValue(this._deliveryPolicy);
                // Each true flag adds one operation. For example, both flags true give the list
                // cfeoOpen followed by cfeoClose; only OpeningEvent true gives just cfeoOpen.
                if (this.OpeningEvent)
                {
                    BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Debug, "UISubscriptionManager CompanyFileEventOperationList cfeoOpen started");
                    this._request.CompanyFileEventSubscription.CompanyFileEventOperationList.Add(ENCompanyFileEventOperation.cfeoOpen);
                    BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Debug, "UISubscriptionManager CompanyFileEventOperationList cfeoOpen completed");
                }
                if (this.ClosingEvent)
                {
                    BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Debug, "UISubscriptionManager CompanyFileEventOperationList cfeoClose started");
                    this._request.CompanyFileEventSubscription.CompanyFileEventOperationList.Add(ENCompanyFileEventOperation.cfeoClose);
                    BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Debug, "UISubscriptionManager CompanyFileEventOperationList cfeoClose completed");
                }

                // doSubscriptionRequests returns true on error, and the set is then kept; only
                // success clears it through cleanUpSubscriptionAddRq.
                if (sessionMgr.doSubscriptionRequests(ref this._msgSet))
                {
                    BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Error, "Error encountered while attempting to perform UI Subscription!");
                    throw new UISubscriptionException("Error encountered while attempting to perform UI Subscription!");
                }
                else
                {
                    BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Debug, "UISubscriptionManager cleanUpSubscriptionAddRq started");
                    cleanUpSubscriptionAddRq();
                    BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Debug, "UISubscriptionManager cleanUpSubscriptionAddRq completed");
                }
            }
            catch (Exception ex)
            {
                // Every failure above, including the flag and setup checks, is written to
                // ApplicationLog and Logger before the rethrow, so the completion line below is
                // logged only on success.
                BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Error, "UISubscriptionManager subscribe " + ex.Message);
                Logger.getInstance().logCritical("UISubscriptionManager.subscribe", ex.Message);
                throw ex;
            }

            BRILAVAN.CommonClasses.ApplicationLog.WriteToLog(BRILAVAN.CommonClasses.Enumerations.LogType.Debug, "UISubscriptionManager subscribe completed");
        }
    }
}
