using COMEventHandler;
using Interop.QBFC8;
using System;
using System.Runtime.InteropServices;

namespace BRILAVAN.QBWrapper.Session_Framework
{
#region Helper classes
/// <summary>
/// Default strings if there is no specified or registry value.
/// </summary>
static class Defaults
{
    public const string TEMPLATE_VERSION = "7.0.1";
    public const ENConnectionType CONNECTION_TYPE = ENConnectionType.ctLocalQBD;
    public const ENOpenMode SESSION_MODE = ENOpenMode.omDontCare;
    public const ENEdition EDITION = ENEdition.edUS;
    public const string QBFILE = "";
    public const string PRODUCT_VERSION = "2.0";
    /// <summary>
    /// 102400 = 100 x 1024; the default below, 51200, is half of it.
    /// </summary>
    public const int MAX_LOG_FILESIZE = 102400;
    public const int DEFAULT_LOG_FILESIZE = 51200;
    public const ENLogLevel DEFAULT_LOG_LEVEL = ENLogLevel.CRITICAL;

    /// <summary>
    /// The add-on's own subscriber ID, under which QuickBooks files its menu, data and UI
    /// subscriptions; the managers refuse the empty GUID.
    /// </summary>
    public static readonly Guid SUBSCRIBER_ID = new Guid("{cdefbaf3-16d2-42b9-8da6-afec08dc93cf}");
    /// <summary>
    /// Taken from EventHandlerObj's Guid attribute, the CLSID that -regserver registers.
    /// </summary>
    public static readonly Guid CLASS_ID = Marshal.GenerateGuidForType(typeof(EventHandlerObj));
    public const string APPNAME = "Contoso Merchant Edition SP";
    public const string APPID = "";
    public const string REG_KEY = @"Software\BrilaVan\BrilaVan Merchant Edition SP";
}

#endregion // Helper Classes
} // namespace Session_Framework
