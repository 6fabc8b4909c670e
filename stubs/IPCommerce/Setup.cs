// Stands in for the IPCommerce SDK's logon, user and socket setup, configuration data and key
// rotation (CTAExpressLane.AuthenticationAndSetup, .CommonConfiguration, .DataRotation). The
// security file's users live in the users handler's settings; the socket, configuration data and
// master key in the instance handler's. Password rules: the administrator's first logon with the
// provisioned (temporary) password must change it; a new password needs 7 characters with
// letters and digits and must differ from the old; 6 failed logons lock the user out for 30
// minutes; the administrator's password expires after 90 days and the master key after 365.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using SecurePayments.Framework;
using SecurePayments.Framework.Configuration;
using SecurePayments.Framework.Exceptions;
using SecurePayments.Framework.Persistence;
using SecurePayments.Schema.Messaging.Service.ElectronicChecking.ECKDom;

namespace CTAExpressLane.AuthenticationAndSetup
{
    public class OfflineSession
    {
        private readonly PaymentSolution solution;

        internal OfflineSession(PaymentSolution solution)
        {
            this.solution = solution;
        }

        public void RotateKey()
        {
            CTAExpressLane.DataRotation.DataRotationProcessor.NewKey(solution);
        }
    }

    public static class SetupProcessor
    {
        private const int MaxFailures = 6, LockoutMinutes = 30, PasswordDays = 90, KeyDays = 365;
        // What the gateway behind the stand-in carries out.
        private static readonly string[] offered = { "CREDIT/AUTH", "CREDIT/RETURN", "CREDIT/VOID", "ACH/CHECK", "ACH/VOID" };

        internal static List<TxnClassTypePair> Offered(List<TxnClassTypePair> expectations)
        {
            return expectations.Where(e => offered.Contains(e.ToString())).ToList();
        }

        private static IEnumerable<string> UserNames(Props users)
        {
            return users.Values.Keys.Where(k => k.EndsWith("/hash")).Select(k => k.Substring(5, k.Length - 10));
        }

        private static string Hash(string salt, string password)
        {
            using (var sha = SHA256.Create())
                return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(salt + password)));
        }

        private static DateTime Date(string value)
        {
            return value == "" ? DateTime.MinValue : DateTime.Parse(value, null, System.Globalization.DateTimeStyles.RoundtripKind);
        }

        internal static void AddUser(PaymentSolution solution, string login, string password, bool admin, bool mustChange)
        {
            Props users = Props.Load(solution.Users);
            string salt = Guid.NewGuid().ToString("N"), key = "user/" + login + "/";
            users[key + "salt"] = salt;
            users[key + "hash"] = Hash(salt, password);
            users[key + "admin"] = admin.ToString();
            users[key + "mustchange"] = mustChange.ToString();
            users[key + "set"] = DateTime.UtcNow.ToString("o");
            users[key + "failures"] = "0";
            users.Save(solution.Users);
        }

        // Checks the password, counting failures towards the lockout.
        private static Props Authenticate(PaymentSolution solution, string login, string password)
        {
            Props users = Props.Load(solution.Users);
            string key = "user/" + login + "/";
            if (users[key + "hash"] == "") throw new UnauthorizedAccessException("Unknown user name or wrong password.");
            if (Date(users[key + "locked"]) > DateTime.UtcNow)
                throw new SecurePaymentUserAccountLockoutException("The user account " + login + " is locked out.");
            if (Hash(users[key + "salt"], password) != users[key + "hash"])
            {
                int failures = int.Parse(users[key + "failures"]) + 1;
                bool locked = failures >= MaxFailures;
                users[key + "failures"] = locked ? "0" : failures.ToString();
                if (locked) users[key + "locked"] = DateTime.UtcNow.AddMinutes(LockoutMinutes).ToString("o");
                users.Save(solution.Users);
                if (locked) throw new SecurePaymentUserAccountLockoutException("The user account " + login + " is locked out.");
                throw new UnauthorizedAccessException("Unknown user name or wrong password.");
            }
            users[key + "failures"] = "0";
            users.Save(solution.Users);
            return users;
        }

        private static void LogOn(PaymentSolution solution, string login, Props users)
        {
            solution.User = login;
            solution.IsAdmin = users["user/" + login + "/admin"] == bool.TrueString;
            solution.SetOnline();
        }

        public static bool IsFirstUser(string applicationName)
        {
            return !UserNames(Props.Load(PaymentSolution.ForApplication(applicationName).Users)).Any();
        }

        public static void Logout(PaymentSolution solution)
        {
            solution.User = null;
            solution.IsAdmin = false;
            solution.Status = PaymentSolutionStatus.Offline;
        }

        public static PaymentSolution Logon(byte[] principal, byte[] credential, ApplicationDefinition application, List<TxnClassTypePair> expectations, ISettingsPersistence instanceHandler, ISettingsPersistence usersHandler, ref int daysUntilKeyExpires, ref int daysUntilPasswordExpires, bool tokenized)
        {
            return Logon(Encoding.UTF8.GetString(principal), Encoding.UTF8.GetString(credential), application, expectations, instanceHandler, usersHandler, ref daysUntilKeyExpires, ref daysUntilPasswordExpires, tokenized);
        }

        // Logs on; the first administrator logon of an empty security file provisions the
        // administrator with the password given, which must then be changed.
        public static PaymentSolution Logon(string login, string password, ApplicationDefinition application, List<TxnClassTypePair> expectations, ISettingsPersistence instanceHandler, ISettingsPersistence usersHandler, ref int daysUntilKeyExpires, ref int daysUntilPasswordExpires, bool tokenized)
        {
            var solution = new PaymentSolution(application, expectations, instanceHandler, usersHandler);
            Props settings = solution.Settings();
            if (settings["KeyDate"] == "")
                CTAExpressLane.DataRotation.DataRotationProcessor.NewKey(solution);
            if (!tokenized && IsFirstUser(application.Name))
            {
                AddUser(solution, login, password, true, true);
                throw new SecurePaymentPasswordChangeRequiredException("The temporary password must be changed.");
            }
            Props users = Authenticate(solution, login, password);
            string key = "user/" + login + "/";
            if (users[key + "mustchange"] == bool.TrueString)
                throw new SecurePaymentPasswordChangeRequiredException("The password must be changed.");
            daysUntilPasswordExpires = PasswordDays - (int)(DateTime.UtcNow - Date(users[key + "set"])).TotalDays;
            daysUntilKeyExpires = KeyDays - (int)(DateTime.UtcNow - Date(solution.Settings()["KeyDate"])).TotalDays;
            if (daysUntilPasswordExpires <= 0 && users[key + "admin"] == bool.TrueString)
                throw new SecurePaymentUserAccountPasswordExpiredException("The password has expired.");
            if (daysUntilKeyExpires <= 0)
                throw new SecurePaymentMasterKeyExpiredException("The master encryption key has expired.");
            LogOn(solution, login, users);
            return solution;
        }

        // Changes the password and logs the user on to the solution given.
        public static PaymentSolution Logon(string login, string currentPassword, string newPassword, PaymentSolution solution, int daysKeyRotation, int daysPassword, bool tokenized)
        {
            Authenticate(solution, login, currentPassword);
            if (newPassword == null || newPassword.Length < 7 || !newPassword.Any(char.IsLetter) || !newPassword.Any(char.IsDigit))
                throw new SecurePaymentPasswordComplexityException("A password needs at least 7 characters, letters and digits.");
            if (newPassword == currentPassword)
                throw new SecurePaymentPasswordComplexityException("The new password must differ from the current one.");
            Props users = Props.Load(solution.Users);
            string key = "user/" + login + "/";
            users[key + "hash"] = Hash(users[key + "salt"], newPassword);
            users[key + "mustchange"] = bool.FalseString;
            users[key + "set"] = DateTime.UtcNow.ToString("o");
            users.Save(solution.Users);
            LogOn(solution, login, users);
            return solution;
        }

        // A session of the administrator without the socket, for rotating the master key.
        public static OfflineSession GetOfflineSession(string login, string password, string applicationName, string merchantProfileId)
        {
            PaymentSolution solution = PaymentSolution.ForApplication(applicationName);
            Props users = Authenticate(solution, login, password);
            if (users["user/" + login + "/admin"] != bool.TrueString) throw new UnauthorizedAccessException("Only the administrator rotates the key.");
            return new OfflineSession(solution);
        }

        // Stores the PTLS socket (Base64, as the socket file holds it).
        public static void SetupSocket(PaymentSolution solution, string ptlsSocketId, ref bool continueConfiguration, ref List<TxnClassTypePair> actualTransactions)
        {
            solution.RequireLogon();
            byte[] socket = Convert.FromBase64String(ptlsSocketId.Trim());
            if (socket.Length == 0) throw new ArgumentException("The PTLS socket id is empty.");
            Props settings = solution.Settings();
            settings["PtlsSocket"] = Convert.ToBase64String(socket);
            solution.SaveSettings(settings);
            actualTransactions = solution.SupportedTransactions;
            continueConfiguration = settings["IppfSocketId"] == "";
            solution.SetOnline();
        }

        // Sets the IPPF socket; it holds those of the expected transactions the gateway offers.
        public static PaymentSolution ChangeIppfSocketId(string ippfSocketId, List<TxnClassTypePair> expectations, PaymentSolution solution, ref bool continueConfiguration, ref List<TxnClassTypePair> actualTransactions)
        {
            solution.RequireLogon();
            Props settings = solution.Settings();
            if (settings["PtlsSocket"] == "") throw new InvalidOperationException("The PTLS socket is not set up.");
            if (string.IsNullOrWhiteSpace(ippfSocketId)) throw new ArgumentException("An IPPF socket id is needed.");
            actualTransactions = Offered(expectations);
            settings["IppfSocketId"] = ippfSocketId;
            settings["Supported"] = string.Join(",", actualTransactions);
            solution.SaveSettings(settings);
            continueConfiguration = false;
            solution.SetOnline();
            return solution;
        }

        // The SEC code the socket's ACH service takes.
        public static SECCode GetACHSecCode()
        {
            return SECCode.Telephone_Initiated_Entry;
        }
    }
}

namespace CTAExpressLane.DataRotation
{
    public static class DataRotationProcessor
    {
        public static void RotateKey(PaymentSolution solution)
        {
            solution.RequireLogon();
            NewKey(solution);
        }

        internal static void NewKey(PaymentSolution solution)
        {
            Props settings = Props.Load(solution.Instance);
            var key = new byte[32];
            using (var random = RandomNumberGenerator.Create()) random.GetBytes(key);
            settings["MasterKey"] = Convert.ToBase64String(key);
            settings["KeyDate"] = DateTime.UtcNow.ToString("o");
            solution.SaveSettings(settings);
        }
    }
}

namespace CTAExpressLane.CommonConfiguration
{
    // The merchant data the gateway needs per transaction class, kept in the instance settings
    // under config/<class>/<node>.
    public static class DataSetupProcessor
    {
        private static readonly string[] creditNodes = { "CustServicePhone", "Street1", "City", "StateProv", "PostalCode", "CntryCode", "MerchId", "SIC", "LangInd", "MerchName", "CurrencyCode", "IndustryType", "SocketNum" };

        private static string[] Nodes(string txnClass)
        {
            switch (txnClass.ToUpperInvariant())
            {
                case "CREDIT": case "BANKCARD": return creditNodes;
                case "ACH": return new[] { "OriginatorId" };
                default: return new string[0];
            }
        }

        public static List<CommonConfigurationDataItem> GetConfigurationData(string txnClass, DataType dataType, PaymentSolution solution, string merchantProfileId, bool provisioned, bool all)
        {
            solution.RequireLogon();
            Props settings = solution.Settings();
            return Nodes(txnClass).Select(n => new CommonConfigurationDataItem { NodeName = n, IsRequired = true, DefaultValue = settings["config/" + txnClass.ToUpperInvariant() + "/" + n] }).ToList();
        }

        public static bool IsValid(List<CommonConfigurationDataItem> data, DataType dataType, out Dictionary<string, List<string>> warnings)
        {
            warnings = data.Where(d => d.IsRequired && string.IsNullOrEmpty(d.DefaultValue))
                .ToDictionary(d => d.NodeName, d => new List<string> { "A value is required." });
            return warnings.Count == 0;
        }

        public static void SaveConfigurationData(List<CommonConfigurationDataItem> data, DataType dataType, string txnClass, List<TxnClassTypePair> supported, PaymentSolution solution, string merchantProfileId)
        {
            solution.RequireLogon();
            Dictionary<string, List<string>> warnings;
            if (!IsValid(data, dataType, out warnings)) throw new ArgumentException("Configuration data missing: " + string.Join(", ", warnings.Keys));
            Props settings = solution.Settings();
            foreach (CommonConfigurationDataItem item in data)
                settings["config/" + txnClass.ToUpperInvariant() + "/" + item.NodeName] = item.DefaultValue;
            solution.SaveSettings(settings);
        }

        public static void SaveCommonConfigurationSocketData(string txnClass, CommonConfigurationSocketData data, List<TxnClassTypePair> supported, PaymentSolution solution, string merchantProfileId)
        {
            solution.RequireLogon();
            Props settings = solution.Settings();
            string key = "socket/" + txnClass.ToUpperInvariant() + "/";
            settings[key + "AppName"] = data.AppName;
            settings[key + "SerialNum"] = data.SerialNum;
            settings[key + "VendorId"] = data.VendorId;
            settings[key + "DevId"] = data.DevId;
            settings[key + "SoftwareVer"] = data.SoftwareVer;
            solution.SaveSettings(settings);
        }

        public static void UpdateCommonConfigurationDataWithProvisionedData(List<CommonConfigurationDataItem> data, string txnClass, PaymentSolution solution)
        {
            Props settings = solution.Settings();
            foreach (CommonConfigurationDataItem item in data.Where(d => string.IsNullOrEmpty(d.DefaultValue)))
                item.DefaultValue = settings["config/" + txnClass.ToUpperInvariant() + "/" + item.NodeName];
        }
    }
}
