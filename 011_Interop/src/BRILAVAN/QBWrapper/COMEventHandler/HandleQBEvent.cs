using System;
using System.Reflection;
using System.Runtime.InteropServices;
using Microsoft.Win32;

using BRILAVAN.CommonClasses;
using BRILAVAN.QBWrapper.Session_Framework;
using QBXML_Extensions;

namespace COMEventHandler
{
    /// <summary>
    /// The program's side of QuickBooks' calls: registers the callback class EventHandlerObj
    /// (CLSID, ProgID and this executable) for QuickBooks to create, offers it to QuickBooks while
    /// the event server runs, and receives the events QuickBooks calls it with.
    /// </summary>
    public static class HandleQBEvent
    {
        private static short _qbXMLMajor = 0;
        private static short _qbXMLMinor = 0;
        private static int _comCookie = 0;

        /// <summary>
        /// The last event received from QuickBooks.
        /// </summary>
        public static QBXMLEvent LastEvent { get; private set; }

        public static void embeddingOp(bool silent)
        {
            ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Started by QuickBooks to receive its events");
        }

        public static void regserverOp(bool silent)
        {
            string clsid = Defaults.CLASS_ID.ToString("B");
            string progId = Marshal.GenerateProgIdForType(typeof(EventHandlerObj));
            setClassesRootValue(@"CLSID\" + clsid, typeof(EventHandlerObj).FullName);
            setClassesRootValue(@"CLSID\" + clsid + @"\LocalServer32", Assembly.GetExecutingAssembly().Location);
            setClassesRootValue(@"CLSID\" + clsid + @"\ProgID", progId);
            setClassesRootValue(progId, typeof(EventHandlerObj).FullName);
            setClassesRootValue(progId + @"\CLSID", clsid);
            ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Registered " + progId + " " + clsid);
            if (!silent)
                ValidationProcess.ShowInfoMsg("BrilaVan event handler registered.");
        }

        public static void unregserverOp(bool silent)
        {
            string progId = Marshal.GenerateProgIdForType(typeof(EventHandlerObj));
            Registry.ClassesRoot.DeleteSubKeyTree(@"CLSID\" + Defaults.CLASS_ID.ToString("B"), false);
            Registry.ClassesRoot.DeleteSubKeyTree(progId, false);
            ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Unregistered " + progId);
            if (!silent)
                ValidationProcess.ShowInfoMsg("BrilaVan event handler unregistered.");
        }

        private static void setClassesRootValue(string path, string value)
        {
            using (RegistryKey key = Registry.ClassesRoot.CreateSubKey(path))
                key.SetValue("", value);
        }

        public static void setVersionInfo(short major, short minor)
        {
            _qbXMLMajor = major;
            _qbXMLMinor = minor;
        }

        /// <summary>
        /// Offers EventHandlerObj to COM clients while the event server runs. Only Windows has
        /// COM: elsewhere QuickBooks' stand-in creates the class in its own process.
        /// </summary>
        public static void StartCOM()
        {
            if (Environment.OSVersion.Platform == PlatformID.Win32NT)
                _comCookie = new RegistrationServices().RegisterTypeForComClients(typeof(EventHandlerObj), RegistrationClassContext.LocalServer, RegistrationConnectionType.MultipleUse);
            ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Event server started, qbXML " + _qbXMLMajor + "." + _qbXMLMinor);
        }

        public static void StopCOM()
        {
            if (_comCookie != 0)
                new RegistrationServices().UnregisterTypeForComClients(_comCookie);
            _comCookie = 0;
            ApplicationLog.WriteToLog(Enumerations.LogType.Info, "Event server stopped");
        }

        /// <summary>
        /// Receives one event from EventHandlerObj: a menu click opens the form of its tag, a
        /// sales receipt or received payment added or changed is offered for charging; both on the
        /// session of the company open in QuickBooks.
        /// </summary>
        public static void handleEvent(QBXMLEvent qbEvent)
        {
            LastEvent = qbEvent;
            ApplicationLog.WriteToLog(Enumerations.LogType.Info, "QuickBooks event: " + qbEvent);
            Logger.getInstance().logInfo("QuickBooks event: " + qbEvent);
            try
            {
                if (qbEvent.EventTag != null)
                {
                    AddOnSession.begin(qbEvent.CompanyFilePath);
                    AddOnSession.openMenuItem(qbEvent.EventTag);
                }
                else if (qbEvent.TxnID != null)
                {
                    AddOnSession.begin(qbEvent.CompanyFilePath);
                    AddOnSession.chargeTransaction(qbEvent.ObjectType, qbEvent.TxnID);
                }
            }
            catch (Exception ex)
            {
                ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message + ex.StackTrace);
                ValidationProcess.ShowErrMsg(ex.Message);
            }
        }
    }
}
