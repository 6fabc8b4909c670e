using System;
using System.Globalization;

using Interop.QBFC8;

namespace BRILAVAN.QBWrapper.Session_Framework
{
    /// <summary>
    /// The program's one connection to QuickBooks (QBFC's QBSessionManager), opened with the
    /// Defaults. The subscription managers send their message sets through it, at the highest
    /// qbXML version QuickBooks takes for subscriptions. Subscriptions need no company session:
    /// QuickBooks files them in the open company.
    /// </summary>
    public class SessionManager : IDisposable
    {
        private static SessionManager instance = null;
        private QBSessionManager _session;
        private ISubscriptionMsgSetResponse _lastResponse = null;
        private double _sdkVersion = 0;
        private short _sdkMajor = 0;
        private short _sdkMinor = 0;

        private SessionManager()
        {
            this._session = new QBSessionManager();
            this._session.OpenConnection2(Defaults.APPID, this.AppName, Defaults.CONNECTION_TYPE);
            foreach (string version in (Array)this._session.QBXMLVersionsForSubscription)
            {
                double value = double.Parse(version, CultureInfo.InvariantCulture);
                if (value > this._sdkVersion)
                {
                    string[] parts = version.Split('.');
                    this._sdkVersion = value;
                    this._sdkMajor = short.Parse(parts[0]);
                    this._sdkMinor = parts.Length > 1 ? short.Parse(parts[1]) : (short)0;
                }
            }
        }

        public static SessionManager getInstance()
        {
            if (instance == null)
                instance = new SessionManager();
            return instance;
        }

        public double QBsdkVersion
        {
            get { return this._sdkVersion; }
        }

        public short QBsdkMajorVersion
        {
            get { return this._sdkMajor; }
        }

        public short QBsdkMinorVersion
        {
            get { return this._sdkMinor; }
        }

        public string AppName
        {
            get { return Defaults.APPNAME; }
        }

        public ISubscriptionMsgSetRequest getSubscriptionMsgSetRequest()
        {
            return this._session.CreateSubscriptionMsgSetRequest(this._sdkMajor, this._sdkMinor);
        }

        /// <summary>
        /// Sends the set; true means it failed: QuickBooks could not be reached or answered a
        /// request with an error. A warning (nothing found to delete, say) is no failure.
        /// </summary>
        public bool doSubscriptionRequests(ref ISubscriptionMsgSetRequest msgSet)
        {
            this._lastResponse = null;
            try
            {
                this._lastResponse = this._session.DoSubscriptionRequests(msgSet);
                for (int i = 0; i < this._lastResponse.ResponseList.Count; i++)
                {
                    IResponse response = this._lastResponse.ResponseList.GetAt(i);
                    if (response.StatusSeverity == "Error")
                    {
                        Logger.getInstance().logError("SessionManager.doSubscriptionRequests", response.StatusMessage);
                        return true;
                    }
                }
                return false;
            }
            catch (Exception ex)
            {
                Logger.getInstance().logError("SessionManager.doSubscriptionRequests", ex.Message);
                return true;
            }
        }

        /// <summary>
        /// The answers to the last set sent, null when it failed to reach QuickBooks.
        /// </summary>
        public IResponseList getSubscriptionResponseList()
        {
            return this._lastResponse == null ? null : this._lastResponse.ResponseList;
        }

        public void Dispose()
        {
            this._session.CloseConnection();
            instance = null;
        }
    }
}
