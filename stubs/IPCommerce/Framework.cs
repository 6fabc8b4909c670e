// Stands in for the IPCommerce SDK's framework (SecurePayments.Framework.*): the payment
// solution a logon gives, its settings, kept only through the two ISettingsPersistence handlers
// the application gives it (instance settings: socket, configuration, master key; user settings:
// the security file's users), and the exceptions of its password rules.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Xml.Linq;
using SecurePayments.Framework.Configuration;
using SecurePayments.Framework.Persistence;

namespace SecurePayments.Framework.Persistence
{
    public interface ISettingsPersistence
    {
        string InstanceId { get; }
        bool IsInitialized { get; }
        void Initialize();
        void SaveSettings(byte[] settings);
        byte[] LoadSettings();
    }
}

namespace SecurePayments.Framework.Exceptions
{
    public class SecurePaymentUserAccountLockoutException : Exception
    {
        public SecurePaymentUserAccountLockoutException(string message) : base(message) { }
    }

    public class SecurePaymentUserAccountPasswordExpiredException : Exception
    {
        public SecurePaymentUserAccountPasswordExpiredException(string message) : base(message) { }
    }

    public class SecurePaymentPasswordChangeRequiredException : Exception
    {
        public SecurePaymentPasswordChangeRequiredException(string message) : base(message) { }
    }

    public class SecurePaymentMasterKeyExpiredException : Exception
    {
        public SecurePaymentMasterKeyExpiredException(string message) : base(message) { }
    }

    public class SecurePaymentPasswordComplexityException : Exception
    {
        public SecurePaymentPasswordComplexityException(string message) : base(message) { }
    }
}

namespace SecurePayments.Framework.Security
{
    public static class Authentication
    {
        // True when the last payment solution set up has instance settings stored.
        public static bool IsConfigurationInitialized()
        {
            PaymentSolution solution = PaymentSolution.Last;
            return solution != null && solution.Instance.IsInitialized;
        }
    }
}

namespace SecurePayments.Framework
{
    // Offline and Unknown: no one logged on; OfflineNeedSocketConfig and Identify: logged on, the
    // IPPF socket not yet set; Online and SocketConfigured: ready for transactions.
    public enum PaymentSolutionStatus
    {
        Offline = 0, Unknown = 0,
        OfflineNeedSocketConfig = 1, Identify = 1,
        Online = 2, SocketConfigured = 2,
        OnlineDefaultSet = 3, Authenticated = 3,
        OnlineUpdateAvailable = 4, UpdatesAreWaiting = 4
    }

    public class ApplicationDefinition
    {
        public string Name, Description, ExecutionPath, HelpFileLocation;
        public bool ShowInList;
    }

    public class TxnClassTypePair
    {
        public TxnClassTypePair(string txnClass, string txnType)
        {
            TxnClass = txnClass.ToUpperInvariant();
            TxnType = txnType.ToUpperInvariant();
        }

        public string TxnClass { get; }
        public string TxnType { get; }

        public override string ToString()
        {
            return TxnClass + "/" + TxnType;
        }
    }

    public class OCDSData
    {
        public string Token;
    }

    public class SuccessArgs
    {
        public string SocketTxnId, Transaction, ApprovalCode;
        public decimal Amt;
        public OCDSData OCDSData = new OCDSData();
    }

    public class SPErrorArgs
    {
        public string TxnStatusMessage;
    }

    // Name/value settings, stored through a handler as XML bytes.
    internal class Props
    {
        public readonly Dictionary<string, string> Values = new Dictionary<string, string>();

        public static Props Load(ISettingsPersistence handler)
        {
            var props = new Props();
            byte[] bytes = handler.LoadSettings();
            if (bytes != null && bytes.Length > 0)
                foreach (XElement v in XElement.Parse(Encoding.UTF8.GetString(bytes)).Elements("v"))
                    props.Values[(string)v.Attribute("k")] = v.Value;
            return props;
        }

        public void Save(ISettingsPersistence handler)
        {
            var root = new XElement("settings", Values.Select(p => new XElement("v", new XAttribute("k", p.Key), p.Value)));
            handler.SaveSettings(Encoding.UTF8.GetBytes(root.ToString()));
        }

        public string this[string key]
        {
            get { string v; return Values.TryGetValue(key, out v) ? v : ""; }
            set { Values[key] = value ?? ""; }
        }
    }

    public class PaymentSolution
    {
        private static readonly Dictionary<string, PaymentSolution> latest = new Dictionary<string, PaymentSolution>();
        internal static PaymentSolution Last;
        internal readonly ApplicationDefinition App;
        internal readonly List<TxnClassTypePair> Expectations;
        internal readonly ISettingsPersistence Instance, Users;
        internal string User;
        internal bool IsAdmin;
        private Props cache;

        public PaymentSolution(ApplicationDefinition app, List<TxnClassTypePair> expectations, ISettingsPersistence instanceHandler, ISettingsPersistence usersHandler)
        {
            App = app;
            Expectations = expectations;
            Instance = instanceHandler;
            Users = usersHandler;
            ApplicationSession = new ApplicationSession(this);
            lock (latest) latest[app.Name] = Last = this;
        }

        internal static PaymentSolution ForApplication(string name)
        {
            PaymentSolution solution;
            lock (latest) latest.TryGetValue(name, out solution);
            if (solution == null) throw new InvalidOperationException("No payment solution is set up for " + name + ".");
            return solution;
        }

        public PaymentSolutionStatus Status { get; internal set; }

        public ApplicationSession ApplicationSession { get; }

        // The instance settings; read again on each use unless the settings cache is on.
        internal Props Settings()
        {
            if (cache != null && ApplicationSession.Settings.UseSettingsCache) return cache;
            return cache = Props.Load(Instance);
        }

        internal void SaveSettings(Props props)
        {
            props.Save(Instance);
            cache = props;
        }

        internal void RequireLogon()
        {
            if (User == null) throw new InvalidOperationException("No user is logged on.");
        }

        // The status after a logon: online once an IPPF socket with transactions is configured.
        internal void SetOnline()
        {
            Status = SupportedTransactions.Count > 0 ? PaymentSolutionStatus.Online : PaymentSolutionStatus.OfflineNeedSocketConfig;
        }

        public List<TxnClassTypePair> SupportedTransactions
        {
            get
            {
                return Settings()["Supported"].Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries)
                    .Select(s => new TxnClassTypePair(s.Split('/')[0], s.Split('/')[1])).ToList();
            }
        }

        internal bool Supports(string txnClass, string txnType = null)
        {
            return SupportedTransactions.Any(t => t.TxnClass == txnClass.ToUpperInvariant() && (txnType == null || t.TxnType == txnType));
        }

        // Adds a user to the security file; only the administrator may.
        public void AddUser(byte[] principal, byte[] credential, bool mustChangePassword)
        {
            RequireLogon();
            if (!IsAdmin) throw new UnauthorizedAccessException("Only the administrator adds users.");
            CTAExpressLane.AuthenticationAndSetup.SetupProcessor.AddUser(this, Encoding.UTF8.GetString(principal), Encoding.UTF8.GetString(credential), false, mustChangePassword);
        }

        // Updates are waiting when the application expects transactions the gateway offers
        // that the configured socket does not hold yet.
        public void UpdateConfiguration(bool apply)
        {
            RequireLogon();
            List<TxnClassTypePair> offered = CTAExpressLane.AuthenticationAndSetup.SetupProcessor.Offered(Expectations);
            bool waiting = offered.Any(o => !Supports(o.TxnClass, o.TxnType));
            if (waiting && apply)
            {
                Props props = Settings();
                props["Supported"] = string.Join(",", offered);
                SaveSettings(props);
                waiting = false;
            }
            if (Status != PaymentSolutionStatus.OfflineNeedSocketConfig)
                Status = waiting ? PaymentSolutionStatus.OnlineUpdateAvailable : PaymentSolutionStatus.Online;
        }
    }

    public class ApplicationSession
    {
        private readonly PaymentSolution solution;

        internal ApplicationSession(PaymentSolution solution)
        {
            this.solution = solution;
            Settings = new ApplicationSettings(solution);
        }

        public ApplicationSettings Settings { get; }

        public SecurePayments.Schema.Messaging.Service.ElectronicChecking.AutomatedClearingHouse.ACHAction GetACHActionBuilder(string ippfServiceId)
        {
            if (!Settings.GetServices("ACH").Any(s => s.IppfServiceId == ippfServiceId))
                throw new ArgumentException("No ACH service " + ippfServiceId + " on this socket.");
            return new SecurePayments.Schema.Messaging.Service.ElectronicChecking.AutomatedClearingHouse.ACHAction(ippfServiceId);
        }
    }

    public class ApplicationSettings
    {
        private readonly PaymentSolution solution;

        internal ApplicationSettings(PaymentSolution solution)
        {
            this.solution = solution;
        }

        public bool UseSettingsCache { get; set; }

        public string IppfSocketId
        {
            get { return solution.Settings()["IppfSocketId"]; }
        }

        // The settings read without a logon. One service per transaction class the socket holds.
        public List<Service> GetServices(string txnClass)
        {
            var services = new List<Service>();
            if (solution.Supports(txnClass))
                services.Add(new Service { IppfServiceId = IppfSocketId + "-" + txnClass.ToUpperInvariant() });
            return services;
        }

        // The configuration data saved for the transaction class.
        public List<CommonConfigurationDataItem> GetCommonConfigurationData(string txnClass)
        {
            string prefix = "config/" + txnClass.ToUpperInvariant() + "/";
            return solution.Settings().Values.Where(p => p.Key.StartsWith(prefix))
                .Select(p => new CommonConfigurationDataItem { NodeName = p.Key.Substring(p.Key.LastIndexOf('/') + 1), DefaultValue = p.Value }).ToList();
        }
    }
}

namespace SecurePayments.Framework.Configuration
{
    public enum DataType { Common, Merchant }

    public enum DefaultMessageType { Response, IpServiceResponse }

    public class CommonConfigurationSocketData
    {
        public string AppName, SerialNum, SoftwareVer, VendorId, DevId;
        public DateTime SoftwareVerDate;
        public SecurePayments.Schema.Messaging.Service.ElectronicChecking.ECKDom.SocketCap ECKSocketCap;
        public SecurePayments.Schema.Messaging.Service.BankCard.BCPDom.PINCap PINCap;
        public SecurePayments.Schema.Messaging.Service.BankCard.BCPDom.SocketCap SocketCap;
        public SecurePayments.Schema.Messaging.Service.BankCard.BCPDom.SocketLocation SocketLocation;
        public SecurePayments.Schema.Messaging.Service.BankCard.BCPDom.SocketType SocketType;
        public SecurePayments.Schema.Messaging.Service.BankCard.BCPDom.TermAttnd TermAttnd;
        public SecurePayments.Schema.Messaging.Service.BankCard.BCPDom.TokenCap TokenCap;
    }

    public class CommonConfigurationDataItem
    {
        public bool IsRequired { get; set; }
        public string NodeName { get; set; }
        public string DefaultValue { get; set; }
    }

    public class NumberRanges
    {
        public long SeqNumRange = 999999;
    }

    public class BankcardConfiguration
    {
        public NumberRanges NumberRanges = new NumberRanges();
    }

    public class Service
    {
        public string IppfServiceId;
        public BankcardConfiguration BankcardConfiguration = new BankcardConfiguration();
    }

    // The sockets whose responses the application takes; transactions need one registered.
    public static class MessageHandler
    {
        private static readonly Dictionary<string, byte[]> registered = new Dictionary<string, byte[]>();

        public static void RegisterForMessageType(string messageType, string ippfSocketId, byte[] ptlsSocket)
        {
            if (!Enum.IsDefined(typeof(DefaultMessageType), messageType)) throw new ArgumentException("Unknown message type " + messageType + ".");
            lock (registered) registered[ippfSocketId] = ptlsSocket;
        }

        internal static bool IsRegistered(string ippfSocketId)
        {
            lock (registered) return registered.ContainsKey(ippfSocketId);
        }
    }
}
