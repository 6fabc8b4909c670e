/*
 * Registers menu extension subscriptions for one subscriber GUID through the shared
 * SessionManager. A message set is created in the constructor. Each addMenuItem call appends one
 * UI extension add request to it, built from a MenuItemType or a SubMenuType. subscribe sends the
 * whole set and replaces it with a fresh one. getMenuSubscriptionList and deleteMenuSubscriptions
 * build their own message sets, so they leave items that were added but not yet subscribed in
 * place.
 */
using System;
using System.Linq;

// Project references
using BRILAVAN.QBWrapper.Session_Framework;
using QBXML_Extensions;

using Interop.QBFC8;

namespace BRILAVAN.QBWrapper.Subscription_Framework.Menu
{
    public class MenuSubscriptionManager
    {
        private SessionManager sessionMgr = SessionManager.getInstance();
        /// <summary>
        /// Pending set that collects one add request per addMenuItem call. The constructor fills
        /// it, and clearMenuSet renews it after each successful subscribe.
        /// </summary>
        private ISubscriptionMsgSetRequest _menuSet = null;
        private Guid _guid = Guid.Empty;
        private Guid _classId;
        private string _progId;

        private MenuSubscriptionManager()
        { }     //Default should not be used!!
        /// <summary>
        /// Chains to the ProgID constructor with a null ProgID, so validation and the first
        /// clearMenuSet run before the class ID is stored. The class ID is read only later, in
        /// addMenuItem.
        /// </summary>
        public MenuSubscriptionManager(Guid subscriberId, Guid classId) : this(subscriberId, (string)null)
        {
            this._classId = classId;
        }
        public MenuSubscriptionManager(Guid subscriberId, string progId)
        {
            this._guid = subscriberId;
            this._progId = progId;
            try
            {
                // Versions below 3.0 are rejected, for example 2.0; 3.0 itself passes.
                if (sessionMgr.QBsdkVersion < 3.0)
                {
                    Logger.getInstance().logError("MenuSubscriptionManager.MenuSubscriptionManager", "Backend is too old to support subscriptions!");
                    throw new MenuSubscriptionException("Opps! Your backend does not support subscriptions!");
                }

                if (this._guid == Guid.Empty)
                {
                    Logger.getInstance().logError("MenuSubscriptionManager.MenuSubscriptionManager", "A GUID for the application was not provided and is mandatory");
                    throw new MenuSubscriptionException("Opps! No GUID for the application was found!");
                }

                // The first message set is created here, so addMenuItem can append without a prior
                // setup call.
                this.clearMenuSet();
            }
            catch (Exception ex)
            {
                // Also catches the checks thrown above, so a failed check is logged as an error
                // and again as critical, then rethrown.
                Logger.getInstance().logCritical("MenuSubscriptionManager.MenuSubscriptionManager", ex.Message);
                throw ex;
            }
        }

        /// <summary>
        /// Sends a query for this subscriber's menu subscriptions and returns the response list the
        /// session manager holds afterwards. The error flag from doSubscriptionRequests is ignored
        /// here; only a null response list counts as failure, so callers must check each response's
        /// status themselves.
        /// </summary>
        public IResponseList getMenuSubscriptionList()
        {
            try
            {
                ISubscriptionMsgSetRequest subMsgSet = sessionMgr.getSubscriptionMsgSetRequest();
                IUIExtensionSubscriptionQuery query = subMsgSet.AppendUIExtensionSubscriptionQueryRq();
                query.SubscriberID.SetValue(this._guid.ToString("B"));
                sessionMgr.doSubscriptionRequests(ref subMsgSet);

                IResponseList responseList = sessionMgr.getSubscriptionResponseList();
                if (responseList == null)
                {
                    Logger.getInstance().logCritical("MenuSubscriptionManager.getMenuSubscriptionList", "Unable to retrieve the menu subscription list (null)");
                    throw new MenuSubscriptionException("Error: Unable to retrieve the menu subscription list");
                }

                return responseList;
            }
            catch (Exception ex)
            {
                Logger.getInstance().logCritical("MenuSubscriptionManager.getMenuSubscriptionList", ex.Message);
                throw ex;
            }
        }
        /// <summary>
        /// Deletes all menu subscriptions of this subscriber, but only after the query reports
        /// success. The first response's status is read, and any nonzero status returns quietly,
        /// without sending a delete or raising an error. The delete uses a local set, so _menuSet
        /// and its pending items are left untouched.
        /// </summary>
        public void deleteMenuSubscriptions()
        {
            try
            {
                IResponseList responseList = this.getMenuSubscriptionList();
                // Only the first response is examined; the query set built by
                // getMenuSubscriptionList holds a single request.
                IResponse response = responseList.GetAt(0);
                if (response.StatusCode != 0)
                {
                    return;
                }
                ISubscriptionMsgSetRequest subMsgSet = sessionMgr.getSubscriptionMsgSetRequest();
                ISubscriptionDel subDel = subMsgSet.AppendSubscriptionDelRq();
                subDel.SubscriberID.SetValue(this._guid.ToString("B"));
                subDel.SubscriptionType.SetValue(ENSubscriptionType.stUIExtension);
                if (sessionMgr.doSubscriptionRequests(ref subMsgSet))
                    throw new MenuSubscriptionException("Error encountered while attempting to delete Menu Subscriptions!");
            }
            catch (Exception ex)
            {
                Logger.getInstance().logCritical("MenuSubscriptionManager.deleteMenuSubscriptions", ex.Message);
                throw ex;
            }
        }
        /// <summary>
        /// Appends a separate add request to the pending set on each call, so several menu entries
        /// can be sent together by one subscribe. Nothing is sent here. The method returns true
        /// whenever it completes and throws otherwise.
        /// </summary>
        public bool addMenuItem(ENAddToMenu menuName, IMenuBuilder menu)
        {
            if (menu == null)
            {
                Logger.getInstance().logError("MenuSubscriptionManager.addMenuItem", "You must supply some form of menu object!");
                throw new MenuSubscriptionException("Error: You must supply some form of menu object!");
            }

            // The request is appended before the callback checks below. If neither a class ID nor
            // a ProgID was given, the throw leaves a partly filled request in _menuSet.
            IUIExtensionSubscriptionAdd _menuRequest = this._menuSet.AppendUIExtensionSubscriptionAddRq();
            _menuRequest.SubscriberID.SetValue(this._guid.ToString("B"));
            _menuRequest.COMCallbackInfo.AppName.SetValue(sessionMgr.AppName);
            // The class ID takes precedence; the ProgID is used only when the class ID is
            // Guid.Empty.
            if (this._classId != Guid.Empty)
            {
                _menuRequest.COMCallbackInfo.ORProgCLSID.CLSID.SetValue(this._classId.ToString("B"));
            }
            else
                if (this._progId != null)
                {
                    _menuRequest.COMCallbackInfo.ORProgCLSID.ProgID.SetValue(this._progId.ToString());
                }
                else
                {
                    Logger.getInstance().logError("MenuSubscriptionManager.addMenuItem", "Either the COM classID or COM progID must be provided!");
                    throw new MenuSubscriptionException("Error: Either the COM classID or COM progID must be provided!");
                }

            _menuRequest.MenuExtensionSubscription.AddToMenu.SetValue(menuName);

            // A MenuItemType becomes a single item with its own text, tag and conditions; any
            // other IMenuBuilder is cast to SubMenuType.
            if (menu is MenuItemType)
            {
                MenuItemType mit = (MenuItemType)menu;
                _menuRequest.MenuExtensionSubscription.ORMenuSubmenu.MenuItem.MenuText.SetValue(mit.MenuText);
                _menuRequest.MenuExtensionSubscription.ORMenuSubmenu.MenuItem.EventTag.SetValue(mit.EventTag);
                for (Int32 i = 0; i < mit.VisibleIf.Length; ++i)
                    _menuRequest.MenuExtensionSubscription.ORMenuSubmenu.MenuItem.DisplayCondition.VisibleIfList.Add(mit.VisibleIf[i]);

                for (Int32 i = 0; i < mit.VisibleIfNot.Length; ++i)
                    _menuRequest.MenuExtensionSubscription.ORMenuSubmenu.MenuItem.DisplayCondition.VisibleIfNotList.Add(mit.VisibleIfNot[i]);

                for (Int32 i = 0; i < mit.EnabledIf.Length; ++i)
                    _menuRequest.MenuExtensionSubscription.ORMenuSubmenu.MenuItem.DisplayCondition.EnabledIfList.Add(mit.EnabledIf[i]);

                for (Int32 i = 0; i < mit.EnabledIfNot.Length; ++i)
                    _menuRequest.MenuExtensionSubscription.ORMenuSubmenu.MenuItem.DisplayCondition.EnabledIfNotList.Add(mit.EnabledIfNot[i]);

            }
            else
            {
                // The submenu's own conditions are copied first. Then each MenuItemType in
                // MenuItems is appended as a child item with its text, tag and four condition
                // lists: for example, a submenu of three items yields three appended items in
                // array order.
                SubMenuType sb = (SubMenuType)menu;

                for (Int32 i = 0; i < sb.VisibleIf.Length; ++i)
                    _menuRequest.MenuExtensionSubscription.ORMenuSubmenu.Submenu.DisplayCondition.VisibleIfList.Add(sb.VisibleIf[i]);

                for (Int32 i = 0; i < sb.VisibleIfNot.Length; ++i)
                    _menuRequest.MenuExtensionSubscription.ORMenuSubmenu.Submenu.DisplayCondition.VisibleIfNotList.Add(sb.VisibleIfNot[i]);

                for (Int32 i = 0; i < sb.EnabledIf.Length; ++i)
                    _menuRequest.MenuExtensionSubscription.ORMenuSubmenu.Submenu.DisplayCondition.EnabledIfList.Add(sb.EnabledIf[i]);

                for (Int32 i = 0; i < sb.EnabledIfNot.Length; ++i)
                    _menuRequest.MenuExtensionSubscription.ORMenuSubmenu.Submenu.DisplayCondition.EnabledIfNotList.Add(sb.EnabledIfNot[i]);

                for (Int32 i = 0; i < sb.MenuItems.Length; ++i)
                {
                    IMenuItem mi = _menuRequest.MenuExtensionSubscription.ORMenuSubmenu.Submenu.MenuItemList.Append();
                    mi.MenuText.SetValue(sb.MenuItems[i].MenuText);
                    mi.EventTag.SetValue(sb.MenuItems[i].EventTag);
                    for (Int32 x = 0; x < sb.MenuItems[i].VisibleIf.Length; ++x)
                        mi.DisplayCondition.VisibleIfList.Add(sb.MenuItems[i].VisibleIf[x]);

                    for (Int32 x = 0; x < sb.MenuItems[i].VisibleIfNot.Length; ++x)
                        mi.DisplayCondition.VisibleIfNotList.Add(sb.MenuItems[i].VisibleIfNot[x]);

                    for (Int32 x = 0; x < sb.MenuItems[i].EnabledIf.Length; ++x)
                        mi.DisplayCondition.EnabledIfList.Add(sb.MenuItems[i].EnabledIf[x]);

                    for (Int32 x = 0; x < sb.MenuItems[i].EnabledIfNot.Length; ++x)
                        mi.DisplayCondition.EnabledIfNotList.Add(sb.MenuItems[i].EnabledIfNot[x]);
                }
            }

            return true;
        }
        /// <summary>
        /// Sends every add request collected since the last successful subscribe in one call.
        /// doSubscriptionRequests returns true on error; the pending set is then kept, so a retry
        /// resends it. On success, clearMenuSet starts an empty set.
        /// </summary>
        public void subscribe()
        {
            try
            {
                if (this._menuSet == null)
                {
                    Logger.getInstance().logCritical("MenuSubscriptionManager.subscribe", "You must setup menus before attempting to subscribe!");
                    throw new MenuSubscriptionException("Error: you must setup menus before attempting to subscribe!");
                }
                if (sessionMgr.doSubscriptionRequests(ref this._menuSet))
                    throw new MenuSubscriptionException("Error encountered while attempting to perform Menu Subscription!");

                this.clearMenuSet();
            }
            catch (Exception ex)
            {
                Logger.getInstance().logCritical("MenuSubscriptionManager.subscribe", ex.Message);
                throw ex;
            }
        }
        /// <summary>
        /// Replaces the pending set with a new empty one from the session manager, discarding any
        /// items added since the last subscribe. Being public, it can also be called to drop a
        /// batch before sending.
        /// </summary>
        public void clearMenuSet()
        {
            try
            {
                this._menuSet = sessionMgr.getSubscriptionMsgSetRequest();
            }
            catch (Exception ex)
            {
                Logger.getInstance().logCritical("MenuSubscriptionManager.clearMenuSet", ex.Message);
                throw ex;
            }
        }
    }
}
