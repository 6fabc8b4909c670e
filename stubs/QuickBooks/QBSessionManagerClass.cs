// Stand-in for QuickBooks' QBFC session manager (QBSessionManager / QBSessionManagerClass): the
// connection, the session on a company file and the message sets sent to QuickBooks. The company
// is an XML file (Company.cs); "" opens the company that is open in QuickBooks, named by the
// setting QB_COMPANY_FILE (environment), else SampleCompany.xml beside this assembly.
using System;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Xml.Linq;

namespace Interop.QBFC8
{
    public class QBSessionManagerClass : QBSessionManager, IQBAuthPreferences
    {
        internal static readonly string[] SupportedVersions = { "1.0", "2.0", "3.0", "4.0", "5.0", "6.0", "7.0", "8.0" };
        private bool connected;
        private Company company;

        internal static string OpenCompanyFile
        {
            get
            {
                return Environment.GetEnvironmentVariable("QB_COMPANY_FILE")
                    ?? Path.Combine(Path.GetDirectoryName(typeof(QBSessionManagerClass).Assembly.Location), "SampleCompany.xml");
            }
        }

        internal static COMException Error(string message)
        {
            // Every failure from this stub carries this one HRESULT, while the SDK's errors carry
            // codes that differ by cause.
            return new COMException(message, unchecked((int)0x80040400));
        }

        public void OpenConnection(string appID, string appName)
        {
            if (string.IsNullOrEmpty(appName)) throw Error("An application name is required to open a connection to QuickBooks.");
            connected = true;
        }

        public void OpenConnection2(string appID, string appName, ENConnectionType connType)
        {
            OpenConnection(appID, appName);
        }

        public void BeginSession(string qbFile, ENOpenMode openMode)
        {
            if (!connected) throw Error("BeginSession method has been called before OpenConnection.");
            if (company != null) throw Error("A session is already begun on this connection.");
            string path = string.IsNullOrEmpty(qbFile) ? OpenCompanyFile : qbFile;
            if (!File.Exists(path)) throw Error("Could not find the QuickBooks company data file " + path + ".");
            company = new Company(path);
        }

        public void EndSession()
        {
            company = null;
        }

        public void CloseConnection()
        {
            company = null;
            connected = false;
        }

        /// <summary>
        /// The country is ignored in this stub, while the SDK uses it to pick the edition of
        /// QuickBooks the request is for.
        /// </summary>
        public IMsgSetRequest CreateMsgSetRequest(string country, short qbXMLMajorVersion, short qbXMLMinorVersion)
        {
            return (IMsgSetRequest)QBObject.Wrap(typeof(IMsgSetRequest), MessageSet("QBXMLMsgsRq", qbXMLMajorVersion, qbXMLMinorVersion), true);
        }

        public ISubscriptionMsgSetRequest CreateSubscriptionMsgSetRequest(short qbXMLMajorVersion, short qbXMLMinorVersion)
        {
            return (ISubscriptionMsgSetRequest)QBObject.Wrap(typeof(ISubscriptionMsgSetRequest), MessageSet("QBXMLSubscriptionMsgsRq", qbXMLMajorVersion, qbXMLMinorVersion), true);
        }

        private static XElement MessageSet(string name, short major, short minor)
        {
            string version = major + "." + minor;
            if (!SupportedVersions.Contains(version)) throw Error("This version of QuickBooks does not support qbXML version " + version + ".");
            return new XElement(name, new XAttribute("version", version));
        }

        public IMsgSetResponse DoRequests(IMsgSetRequest request)
        {
            if (company == null) throw Error("DoRequests method has been called without a session begun.");
            return (IMsgSetResponse)QBObject.Wrap(typeof(IMsgSetResponse), company.Process(QBObject.ElementOf(request)));
        }

        public ISubscriptionMsgSetResponse DoSubscriptionRequests(ISubscriptionMsgSetRequest request)
        {
            if (!connected) throw Error("DoSubscriptionRequests method has been called before OpenConnection.");
            Company target = company ?? new Company(OpenCompanyFile);
            return (ISubscriptionMsgSetResponse)QBObject.Wrap(typeof(ISubscriptionMsgSetResponse), target.Process(QBObject.ElementOf(request)));
        }

        public object QBXMLVersionsForSubscription
        {
            // This stub gives a fixed list, while the SDK reports the versions that the installed
            // QuickBooks supports.
            get { return SupportedVersions.Skip(1).ToArray(); }
        }

        public IQBAuthPreferences QBAuthPreferences
        {
            get { return this; }
        }

        /// <summary>
        /// This stub drops the preference, while the SDK keeps it for the user's authorization of
        /// the add-on.
        /// </summary>
        public void PutPersonalDataPref(ENPersonalDataPrefType pref)
        {
        }

        public IEventsMsgSet ToEventsMsgSet(string xml, short qbXMLMajorVersion, short qbXMLMinorVersion)
        {
            return (IEventsMsgSet)QBObject.Wrap(typeof(IEventsMsgSet), XElement.Parse(xml));
        }
    }
}
