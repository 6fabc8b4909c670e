/*
 * Acts on the process's command-line switches: it registers or unregisters a COM server, adds or
 * removes QuickBooks menu, data and UI event subscriptions, or deletes a registry key. With no
 * switch that turns it off, it hosts the COM server behind a Windows Forms message loop. Each
 * argument is matched in one loop. The doCOM flag records whether any management switch was seen,
 * and only when it stays true does the server path run afterwards. Calls that need the QuickBooks
 * SDK version first go through setupQBEventObject, which sends that version to HandleQBEvent at
 * most once per process. Any exception ends in one catch block that logs it and shows an error
 * box.
 */
using System;
using System.Windows.Forms;
using Interop.QBFC8;
using BRILAVAN.QBWrapper.Subscription_Framework.Menu;
using BRILAVAN.QBWrapper.Subscription_Framework.UI;
using BRILAVAN.QBWrapper.Subscription_Framework.Data;
using BRILAVAN.QBWrapper.Session_Framework;
using BRILAVAN.CommonClasses;
using static BRILAVAN.CommonClasses.Enumerations;
using COMEventHandler;

namespace BRILAVAN.QBWrapper
{
    static class Program
    {
        /// <summary>
        /// Becomes true after setupQBEventObject has passed the SDK version to HandleQBEvent, so
        /// repeated calls do not fetch the session again.
        /// </summary>
        static private bool bSetupHandler = false;
        [STAThread]
        static void Main(string[] args)
        {
            VistaTools vistaController; 

            try
            {
                // "-silent" is recognised only when exactly two arguments are given, in either
                // position. For example, "-subscribe -silent" suppresses the message boxes, but
                // "-silent" alone or with two other switches does not.
                bool silentFlag = false;
                ApplicationLog.WriteToLog(LogType.Info, "Main started...");
                vistaController = VistaTools.getInstance();
                // Stays true for "-embedding" and for unknown arguments, so those runs fall
                // through to hosting the COM server. Every management switch sets it to false.
                bool doCOM = true;
                ApplicationLog.WriteToLog(LogType.Info, "VistaTools.getInstance initiated...");
                if (args.Length == 2)
                {
                    if (args[0] == "-silent" || args[1] == "-silent")
                        silentFlag = true;
                }
             
                ApplicationLog.WriteToLog(LogType.Info, "args length = " + (args == null ? null : args.Length.ToString()));
                for (int i = 0; i < args.Length; i++)
                {
                    ApplicationLog.WriteToLog(LogType.Info, string.Format("args({0}) = {1}, total=" , i , args[i]) + (args == null ? null : args.Length.ToString()));
                    // Each argument is matched on its own. "-silent" matches no case and is
                    // skipped here because it was read before the loop.
                    switch (args[i])
                    {
                        case "-embedding":
                            ApplicationLog.WriteToLog(LogType.Info, "-loaded with embedding and checking vistaMode");
                            HandleQBEvent.embeddingOp(silentFlag);
                            break;
                        case "-regserver":
                        case "/regserver":
                            doCOM = false;
                            ApplicationLog.WriteToLog(LogType.Info, "-loaded with regserver and checking vistaMode");
                            // For registration and unregistration, vistaModeCheck is called with
                            // true and its result is not used, so the HandleQBEvent operation runs
                            // either way.
                            vistaController.vistaModeCheck(true, args);
                            HandleQBEvent.regserverOp(silentFlag);                     
                            break;
                        case "-subscribe":
                            doCOM = false;
                            ApplicationLog.WriteToLog(LogType.Info, "-loaded with subscribe and checking vistaMode");
                            // When the check returns true, subscribing is skipped. The break
                            // leaves only the switch, so the loop goes on with the next argument.
                            if (vistaController.vistaModeCheck(false, args))
                            {
                                ApplicationLog.WriteToLog(LogType.Info, "vistaMode stop loading");
                                break;
                            }
                            else
                            {
                                ApplicationLog.WriteToLog(LogType.Info, "vistaMode checking completed");
                                ApplicationLog.WriteToLog(LogType.Info, "subscribeMenuItems started");
                                // Menu subscriptions are removed inside subscribeMenuItems. Data
                                // and UI subscriptions are deleted here and again inside their own
                                // subscribe methods before being re-created.
                                subscribeMenuItems();
                                ApplicationLog.WriteToLog(LogType.Info, "subscribeMenuItems completed");
                                new DataSubscriptionManager(Defaults.SUBSCRIBER_ID, Defaults.CLASS_ID).deleteDataSubscriptions();
                                new UISubscriptionManager(Defaults.SUBSCRIBER_ID, Defaults.CLASS_ID).deleteUISubscriptions();
                                ApplicationLog.WriteToLog(LogType.Info, "subscribeDataEvents started");
                                subscribeDataEvents();
                                ApplicationLog.WriteToLog(LogType.Info, "subscribeDataEvents completed");
                                ApplicationLog.WriteToLog(LogType.Info, "subscribeUiEvents started");
                                subscribeUiEvents();
                                ApplicationLog.WriteToLog(LogType.Info, "subscribeUiEvents completed");
                                if (!silentFlag)
                                {
                                    ApplicationLog.WriteToLog(LogType.Info, "!silentFlag");
                                    // The message depends on isVista. On Vista it lists the extra
                                    // restart steps, and the same text is written to the log.
                                    if (vistaController.isVista())
                                    {
                                        ValidationProcess.ShowInfoMsg("BrilaVan registration successful.\n\nNext Required Actions:\n   1. Close QuickBooks.\n   2. Right click on the QB icon and select “Run As Administrator”.\n      Open your QB company  file.\n   3. Close QuickBooks again and open normally to finish setup.");
                                        ApplicationLog.WriteToLog(LogType.Info, "BrilaVan registration successful.\n\nNext Required Actions:\n   1. Close QuickBooks.\n   2. Right click on the QB icon and select “Run As Administrator”.\n      Open your QB company  file.\n   3. Close QuickBooks again and open normally to finish setup.");
                                    }
                                    else                                                                           
                                    {
                                        ValidationProcess.ShowInfoMsg("BrilaVan registration successful. QuickBooks must now be restarted!"); 
                                        ApplicationLog.WriteToLog(LogType.Info, "BrilaVan registration successful. QuickBooks must now be restarted!");
                                    }
                                }
                                else
                                {
                                    ApplicationLog.WriteToLog(LogType.Info, "silentFlag");
                                }
                                break;
                            }
                        case "/unregserver":
                        case "-unregserver":
                            doCOM = false;
                            ApplicationLog.WriteToLog(LogType.Info, "-loaded with unregserver and checking vistaMode");
                            vistaController.vistaModeCheck(true, args);
                            HandleQBEvent.unregserverOp(silentFlag);
                            break;
                        case "-unsubscribe":
                            doCOM = false;
                            ApplicationLog.WriteToLog(LogType.Info, "-loaded with unsubscribe and checking vistaMode");
                            if (vistaController.vistaModeCheck(false, args))
                            {
                                break;
                            }
                            else
                            {
                                // Unlike "-subscribe", this path sets up the version info first
                                // and then removes all three kinds of subscription: menu, data and
                                // UI.
                                setupQBEventObject();
                                new MenuSubscriptionManager(Defaults.SUBSCRIBER_ID, Defaults.CLASS_ID).deleteMenuSubscriptions();
                                new DataSubscriptionManager(Defaults.SUBSCRIBER_ID, Defaults.CLASS_ID).deleteDataSubscriptions();
                                new UISubscriptionManager(Defaults.SUBSCRIBER_ID, Defaults.CLASS_ID).deleteUISubscriptions();
                                if (!silentFlag)
                                {
                                    if (vistaController.isVista())
                                        ValidationProcess.ShowInfoMsg("BrilaVan unregistration successful.\n\nNext Required Actions:\n   1. Close QuickBooks.\n   2. Right click on the QB icon and select “Run As Administrator”.\n      Open your QB company  file.\n   3. Close QuickBooks again and open normally to finish setup.");
                                    else
                                        ValidationProcess.ShowInfoMsg("BrilaVan unregistration successful. Quickbooks must now be restarted!");
                                }
                                break;
                            }
                        case "-clearregistry":
                            doCOM = false;
                            ApplicationLog.WriteToLog(LogType.Info, "-loaded with clearregistry and checking vistaMode");
                            if (!vistaController.vistaModeCheck(false, args))
                            {
                                setupQBEventObject();
                                // Passing false means a missing key does not throw. A key that
                                // still has subkeys makes DeleteSubKey throw
                                // InvalidOperationException, which reaches the catch block below.
                                Microsoft.Win32.Registry.CurrentUser.DeleteSubKey(@"Software\BrilaVan\BrilaVan Merchant Edition SP", false);
                                if (!silentFlag)
                                    ValidationProcess.ShowInfoMsg("Registry data has been removed");
                                break;
                            }
                            break;
                    }
                }
                // vistaModeCheck is called again here with false, so a plain start or "-embedding"
                // can still be stopped before the server starts.
                if (doCOM && !vistaController.vistaModeCheck(false,args))
                {
                    ApplicationLog.WriteToLog(LogType.Info, "Program doCOM started");
                    // The order is fixed: the SDK version goes to HandleQBEvent, then the COM
                    // server starts, then the form's message loop runs. Application.Run blocks
                    // until Form1 closes, and only then is StopCOM called.
                    setupQBEventObject();
                    HandleQBEvent.StartCOM();

                    // Both calls must come before the first window is created.
                    // SetCompatibleTextRenderingDefault throws InvalidOperationException once any
                    // window exists.
                    Application.EnableVisualStyles();
                    Application.SetCompatibleTextRenderingDefault(false);
                    ApplicationLog.WriteToLog(LogType.Info, "Program.Main() started");
                    Application.Run(new Form1());
                    ApplicationLog.WriteToLog(LogType.Info, "Program.Main() completed");

                    HandleQBEvent.StopCOM();
                    Logger.getInstance().logInfo("Application is closing normally");
                    ApplicationLog.WriteToLog(LogType.Info, "Program doCOM completed");
                }
            }
            catch (Exception e)
            {
                // The exception is written to both logs and shown to the user, and Main then
                // returns normally.
                ApplicationLog.WriteToLog(LogType.Error, "Error in Wrapper. " + e.Message + e.StackTrace);
                Logger logger = Logger.getInstance();
                logger.logCritical("Program.Main", e.Message);
                logger.logCritical("Program.Main", "Application Terminating");
                ValidationProcess.ShowErrMsg("An error requires the application to close:\nException Caught: \n   " + e.Message);
            }

        }
        /// <summary>
        /// Reads the SDK major and minor version from the SessionManager singleton and hands them
        /// to HandleQBEvent. The flag turns later calls into no-ops; with "-unsubscribe
        /// -clearregistry", for example, only the first switch fetches the session.
        /// </summary>
        private static void setupQBEventObject()
        {
                if (!bSetupHandler)
                {
                    SessionManager sm = SessionManager.getInstance();
                    HandleQBEvent.setVersionInfo(sm.QBsdkMajorVersion, sm.QBsdkMinorVersion);
                    bSetupHandler = true;
                }
        }

        /// <summary>
        /// Removes existing menu subscriptions, then adds one submenu under the Customers menu and
        /// subscribes it. The items depend on LogProcess.ReadTemp: the string "true" gives 11
        /// items, and anything else gives 8, leaving out Batch Sale, Reconcile Payments and
        /// Download Payments.
        /// </summary>
        public static void subscribeMenuItems()
        {
            MenuSubscriptionManager menuSubscriptionManager = new MenuSubscriptionManager(Defaults.SUBSCRIBER_ID,
                                                                                          Defaults.CLASS_ID);
            menuSubscriptionManager.deleteMenuSubscriptions();

            MenuItemType[] menuItems = null;
            SubMenuType portalMenu = null;

            string regStatus = LogProcess.ReadTemp();
            ApplicationLog.WriteToLog(LogType.Info, "Wrapper menus Register mode: " + regStatus);
            // Equals is an ordinal, case-sensitive match, so "True" or " true" takes the 8-item
            // branch. A null result throws NullReferenceException here.
            if (regStatus.Equals("true"))
            {
                menuItems = new MenuItemType[11];
                menuItems[0] = createMenuItem("Batch Sale", "Batch Sale");
                menuItems[1] = createMenuItem("Reconcile Payments", "Reconciliation");
                menuItems[2] = createMenuItem("Refund/Void", "Refund");
                menuItems[3] = createMenuItem("Download Payments", "Download Email Invoices");
                menuItems[4] = createMenuItem("E-Mail Invoice", "BulkEmailInvoice");
                menuItems[5] = createMenuItem("Payment Gateway Login", "Payment Gateway Login");
                menuItems[6] = createMenuItem("Payment Gateway Settings", "GatewaySettings");
                menuItems[7] = createMenuItem("User Configuration", "User Configuration");
                menuItems[8] = createMenuItem("BrilaVan Merchant Edition Portal", "BrilaVan Merchant Edition Portal");
                menuItems[9] = createMenuItem("Update", "Upgrade");
                menuItems[10] = createMenuItem("About Merchant Edition", "About Merchant Edition");
            }
            else
            {
                menuItems = new MenuItemType[8];
                menuItems[0] = createMenuItem("E-Mail Invoice", "BulkEmailInvoice");
                menuItems[1] = createMenuItem("Refund/Void", "Refund");
                menuItems[2] = createMenuItem("Payment Gateway Login", "Payment Gateway Login");
                menuItems[3] = createMenuItem("Payment Gateway Settings", "GatewaySettings");
                menuItems[4] = createMenuItem("User Configuration", "User Configuration");
                menuItems[5] = createMenuItem("BrilaVan Merchant Edition Portal", "BrilaVan Merchant Edition Portal");
                menuItems[6] = createMenuItem("Update", "Upgrade");
                menuItems[7] = createMenuItem("About Merchant Edition", "About Merchant Edition");
            }

            // The submenu's four condition arrays are set to empty arrays rather than left unset,
            // the same as each item in createMenuItem.
            portalMenu = new SubMenuType(menuItems);
            portalMenu.VisibleIf = new ENVisibleIf[0];
            portalMenu.VisibleIfNot = new ENVisibleIfNot[0];
            portalMenu.EnabledIf = new ENEnabledIf[0];
            portalMenu.EnabledIfNot = new ENEnabledIfNot[0];

            menuSubscriptionManager.addMenuItem(ENAddToMenu.atmCustomers, portalMenu);

            // Subscribing comes last, after the submenu has been added, so the whole menu is
            // registered in one request.
            menuSubscriptionManager.subscribe();
        }

        /// <summary>
        /// Builds one menu item. The first argument is the text shown and the second is the command
        /// name stored on the item. All four condition arrays are set to empty arrays.
        /// </summary>
        private static MenuItemType createMenuItem(string displayName, string commandName)
        {
            MenuItemType item = new MenuItemType(displayName, commandName);
            item.VisibleIf = new ENVisibleIf[0];
            item.VisibleIfNot = new ENVisibleIfNot[0];
            item.EnabledIf = new ENEnabledIf[0];
            item.EnabledIfNot = new ENEnabledIfNot[0];
            return item;
        }

        /// <summary>
        /// Replaces this subscriber's data subscriptions with two: add and modify events for sales
        /// receipts, and add and modify events for received payments. Events are delivered always,
        /// lost events are not tracked, and the program's own changes also produce events.
        /// </summary>
        public static void subscribeDataEvents()
        {
            DataSubscriptionManager dsm = new DataSubscriptionManager(Defaults.SUBSCRIBER_ID,
                                                                      Defaults.CLASS_ID);
            dsm.deleteDataSubscriptions();
            dsm.DeliveryPolicy = ENDeliveryPolicy.dpDeliverAlways;
            dsm.TrackLostEvents = ENTrackLostEvents.tleNone;
            dsm.DeliveryOwnEvents = true;

            //Transactions
            dsm.addDataTxnSubscription(new ENTxnEventType[1] { ENTxnEventType.tetSalesReceipt },
                                       new ENTxnEventOperation[2] { ENTxnEventOperation.teoAdd,
                                                                    ENTxnEventOperation.teoModify });

            // The event types go in separate calls, each with its own add and modify operation
            // list.
            dsm.addDataTxnSubscription(new ENTxnEventType[1] { ENTxnEventType.tetReceivePayment },
                                       new ENTxnEventOperation[2] { ENTxnEventOperation.teoAdd,
                                                                    ENTxnEventOperation.teoModify });

            // Subscribing comes only after both transaction subscriptions have been added, so both
            // are included.
            dsm.subscribe();
        }

        /// <summary>
        /// Replaces this subscriber's UI subscription with one that asks for both opening and
        /// closing events, delivered always. Existing UI subscriptions are deleted first, as in the
        /// other subscribe methods.
        /// </summary>
        public static void subscribeUiEvents()
        {
            UISubscriptionManager usm = new UISubscriptionManager(Defaults.SUBSCRIBER_ID, Defaults.CLASS_ID);
            usm.deleteUISubscriptions();
            usm.DeliveryPolicy = ENDeliveryPolicy.dpDeliverAlways;
            usm.OpeningEvent = true;
            usm.ClosingEvent = true;
            usm.subscribe();
        }
    }
}
