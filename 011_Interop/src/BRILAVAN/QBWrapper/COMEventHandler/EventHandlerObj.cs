using System;
using System.Runtime.InteropServices;

using BRILAVAN.CommonClasses;
using BRILAVAN.QBWrapper.Session_Framework;
using Interop.QBFC8;
using QBXML_Extensions;

namespace COMEventHandler
{
    /// <summary>
    /// The callback class the subscriptions name (Defaults.CLASS_ID is its Guid): QuickBooks
    /// creates it and calls inform with each event's XML, which it hands to HandleQBEvent.
    /// </summary>
    [ComVisible(true), Guid("e40c3364-7bd8-4684-b905-8ed6ebaeb839"), ProgId("BRILAVANWrapper.Wrapper")]
    [ClassInterface(ClassInterfaceType.None)]
    public class EventHandlerObj : IQBEventCallback
    {
        public void inform(string eventXML)
        {
            try
            {
                HandleQBEvent.handleEvent(QBXMLEvent.Parse(eventXML));
            }
            catch (Exception ex)
            {
                ApplicationLog.WriteToLog(Enumerations.LogType.Error, "Error in QuickBooks event. " + ex.Message + ex.StackTrace);
                Logger.getInstance().logCritical("EventHandlerObj.inform", ex.Message);
            }
        }
    }
}
