// Stand-in for the vendor's online service (…OnLineServicenew/Service.asmx), the web methods that
// the project's code calls through its Fisoftonlineservice proxy, with that proxy's element names.
// Results are built from what earlier calls (or the data file) stored; see Store.Tables.
using System;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Web.Configuration;
using System.Web.Services;

namespace OnlineService
{
    [WebService(Namespace = "http://tempuri.org/")]
    [WebServiceBinding(Name = "ServiceSoap", Namespace = "http://tempuri.org/")]
    public class Service : WebService
    {
        private static string Now()
        {
            return DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture);
        }

        private static string Flag(bool value)
        {
            return value ? "True" : "False";
        }

        // ---- Companies (001 registration, 007 company id, 009 Servicemanager) ----

        [WebMethod]
        public string FetchNextcompanyid()
        {
            return Store.Write(d =>
            {
                DataRow row = Store.Upsert(d.Tables["Settings"], "Name", "NextCompanyID");
                int last;
                int.TryParse(Store.Text(row["Value"]), out last);
                row["Value"] = (last + 1).ToString(CultureInfo.InvariantCulture);
                return (string)row["Value"];
            });
        }

        [WebMethod]
        public bool checkcompanyexists(string companyname)
        {
            return Store.Read(d => Store.Row(d.Tables["Companies"], "CompanyName", companyname) != null);
        }

        [WebMethod]
        public string Fetchcompanyid(string companyname)
        {
            return Encrypt(Store.Read(d => Store.Value(d.Tables["Companies"], "CompanyID", "CompanyName", companyname)));
        }

        // The company id, the e-mail settings and the latest version travel encrypted as the
        // add-on's Encryption class does it (3DES, ECB, MD5 of the shared key); a company id comes
        // back encrypted from the callers that took it from Fetchcompanyid, plain from the others.
        private static TripleDESCryptoServiceProvider Cipher()
        {
            string key = WebConfigurationManager.AppSettings["EncryptionKey"];
            return new TripleDESCryptoServiceProvider { Key = new MD5CryptoServiceProvider().ComputeHash(Encoding.ASCII.GetBytes(key)), Mode = CipherMode.ECB };
        }

        private static string Encrypt(string text)
        {
            if (string.IsNullOrEmpty(text)) return text;
            byte[] bytes = Encoding.ASCII.GetBytes(text);
            return Convert.ToBase64String(Cipher().CreateEncryptor().TransformFinalBlock(bytes, 0, bytes.Length));
        }

        private static string CompanyId(string sent)
        {
            try
            {
                byte[] bytes = Convert.FromBase64String(sent);
                return Encoding.ASCII.GetString(Cipher().CreateDecryptor().TransformFinalBlock(bytes, 0, bytes.Length));
            }
            catch (Exception)
            {
                return sent;
            }
        }

        [WebMethod]
        public bool updatecompanyversion(string companyname, string version)
        {
            return Store.Write(d =>
            {
                DataRow row = Store.Row(d.Tables["Companies"], "CompanyName", companyname);
                if (row != null) row["AppVersion"] = version;
                return row != null;
            });
        }

        // Registers the company with its gateway: one row, unnamed columns 0 gateway, 1 company id,
        // 2 assembly, 3 class, 4 settings form, 5 company name, 6 application version.
        [WebMethod]
        public string GatewayDetails(DataSet gatewayDetail)
        {
            return Store.Write(d =>
            {
                foreach (DataRow sent in gatewayDetail.Tables[0].Rows)
                {
                    string id = Store.Cell(sent, 1), name = Store.Cell(sent, 5);
                    DataRow company = Store.Row(d.Tables["Companies"], "CompanyID", id) ?? Store.Upsert(d.Tables["Companies"], "CompanyName", name);
                    company["CompanyID"] = id;
                    company["CompanyName"] = name;
                    company["AppVersion"] = Store.Cell(sent, 6);
                    // The database name is built as the client's ERPDataManager.BuildDatabaseName does.
                    if (Store.Text(company["DatabaseName"]).Length == 0)
                        company["DatabaseName"] = "BrilaVan" + name + id.Substring(0, Math.Min(3, id.Length));
                    DataRow gateway = Store.Upsert(d.Tables["Gateways"], "CompanyID", id);
                    if (Store.Text(gateway["KeyID"]).Length == 0) gateway["KeyID"] = NextKey(d);
                    gateway["GatewayName"] = Store.Cell(sent, 0);
                    gateway["AssemblyName"] = Store.Cell(sent, 2);
                    gateway["ClassName"] = Store.Cell(sent, 3);
                    gateway["SettingsFormClassName"] = Store.Cell(sent, 4);
                }
                return Flag(gatewayDetail.Tables[0].Rows.Count > 0);
            });
        }

        // False when the name is already registered under another activation code.
        [WebMethod]
        public bool UpdateCompanyNametoDB(string companyName, string qbVersion, string qbFilePath, string activationCode)
        {
            return Store.Write(d =>
            {
                DataRow row = Store.Row(d.Tables["Companies"], "CompanyName", companyName);
                if (row != null && Store.Text(row["ActivationCode"]).Length > 0 && Store.Text(row["ActivationCode"]) != activationCode) return false;
                if (row == null) row = Store.Upsert(d.Tables["Companies"], "CompanyName", companyName);
                row["QBVersion"] = qbVersion;
                row["QBFilePath"] = qbFilePath;
                row["ActivationCode"] = activationCode;
                return true;
            });
        }

        [WebMethod]
        public bool UpdateQBFilePath(string qbFile, string companyID)
        {
            return Store.Write(d =>
            {
                DataRow row = Store.Row(d.Tables["Companies"], "CompanyID", CompanyId(companyID));
                if (row != null) row["QBFilePath"] = qbFile;
                return row != null;
            });
        }

        [WebMethod]
        public string FetchQBFilePath(string companyID)
        {
            return Store.Read(d => Store.Value(d.Tables["Companies"], "QBFilePath", "CompanyID", companyID));
        }

        [WebMethod]
        public string FetchDatabaseName(string companyID)
        {
            return Store.Read(d => Store.Value(d.Tables["Companies"], "DatabaseName", "CompanyID", companyID));
        }

        [WebMethod]
        public string FetchOldCompanyName(string newcompanyname)
        {
            return Store.Read(d => Store.Value(d.Tables["Companies"], "OldCompanyName", "CompanyName", newcompanyname));
        }

        [WebMethod]
        public string CheckEMailInvoiceModule(string companyID)
        {
            return Store.Read(d => Store.Value(d.Tables["Companies"], "EmailInvoiceModule", "CompanyID", companyID));
        }

        [WebMethod]
        public string GetEmailIdCompany(string CompanyId)
        {
            return Store.Read(d => Store.Value(d.Tables["Companies"], "EmailID", "CompanyID", CompanyId));
        }

        [WebMethod]
        public string GetCompanyNameOnMail(string Companyname)
        {
            return Store.Read(d => Store.Value(d.Tables["Companies"], "CompanyNameOnMail", "CompanyName", Companyname));
        }

        // ---- Gateways (Servicemanager.GetAssemblyFile, GetAssemblyFiledetails) ----

        private static int LastKey(DataSet d)
        {
            int max = 0;
            foreach (DataRow row in d.Tables["Gateways"].Rows)
            {
                int key;
                if (int.TryParse(Store.Text(row["KeyID"]), out key) && key > max) max = key;
            }
            return max;
        }

        private static string NextKey(DataSet d)
        {
            return (LastKey(d) + 1).ToString(CultureInfo.InvariantCulture);
        }

        // Items 0..4: GatewayName, AssemblyName, ClassName, SettingsFormClassName, CompanyID.
        [WebMethod]
        public DataSet FetchcompanyGatewaysettings(string companyid)
        {
            return Store.Read(d => Store.Answer(Store.Result("Gateways", Store.Rows(d.Tables["Gateways"], "CompanyID", companyid),
                "GatewayName", "AssemblyName", "ClassName", "SettingsFormClassName", "CompanyID")));
        }

        // The sent row holds the same items, in the same order, as FetchcompanyGatewaysettings answers.
        [WebMethod]
        public bool InsertGatewaySettings(DataSet dataset)
        {
            return Store.Write(d =>
            {
                foreach (DataRow sent in dataset.Tables[0].Rows)
                {
                    Store.Add(d.Tables["Gateways"], NextKey(d), Store.Cell(sent, 4), Store.Cell(sent, 0), Store.Cell(sent, 1), Store.Cell(sent, 2), Store.Cell(sent, 3));
                    Keys(d, sent);
                }
                return dataset.Tables[0].Rows.Count > 0;
            });
        }

        [WebMethod]
        public bool UpdateGatewaySettings(DataSet dsGatewaySettings)
        {
            return Store.Write(d =>
            {
                bool found = dsGatewaySettings.Tables[0].Rows.Count > 0;
                foreach (DataRow sent in dsGatewaySettings.Tables[0].Rows)
                {
                    DataRow row = Store.Row(d.Tables["Gateways"], "CompanyID", Store.Cell(sent, 4));
                    if (row == null) { found = false; continue; }
                    row["GatewayName"] = Store.Cell(sent, 0);
                    row["AssemblyName"] = Store.Cell(sent, 1);
                    row["ClassName"] = Store.Cell(sent, 2);
                    row["SettingsFormClassName"] = Store.Cell(sent, 3);
                    Keys(d, sent);
                }
                return found;
            });
        }

        // A gateway's key name, key and PIN (columns 5-7), read back by GetAssemblyFiledetails.
        private static void Keys(DataSet d, DataRow sent)
        {
            if (sent.Table.Columns.Count < 8) return;
            DataRow row = Store.Upsert(d.Tables["IPCommerceSettings"], "CompanyID", Store.Cell(sent, 4));
            row["keyvalue"] = Store.Cell(sent, 5);
            row["username"] = Store.Cell(sent, 6);
            row["password"] = Store.Cell(sent, 7);
        }

        [WebMethod]
        public string GetKeyid()
        {
            return Store.Read(d => d.Tables["Gateways"].Rows.Count == 0 ? "" : LastKey(d).ToString(CultureInfo.InvariantCulture));
        }

        [WebMethod]
        public bool DeleteGatewaydetail(string keyid)
        {
            return Store.Write(d =>
            {
                var rows = Store.Rows(d.Tables["Gateways"], "KeyID", keyid);
                foreach (DataRow row in rows) row.Delete();
                return rows.Count > 0;
            });
        }

        // Table 0 items 0..15, "keyvalue", "username", "password", 19 company name, 20..24;
        // table 1 items 0..2: running sequence number, sequence number, PTLS sequence number.
        [WebMethod]
        public DataSet FetchIPcommerceGatewaysettings(string companyid)
        {
            return Store.Read(d =>
            {
                DataTable settings = d.Tables["IPCommerceSettings"];
                string[] columns = settings.Columns.Cast<DataColumn>().Select(c => c.ColumnName).ToArray();
                return Store.Answer(Store.Result("IPCommerceSettings", Store.Rows(settings, "CompanyID", companyid), columns),
                    Store.Result("Sequence", d.Tables["Sequence"].Rows.Cast<DataRow>(), "RunningSequenceNumber", "SequenceNumber", "PTLSSequenceNumber"));
            });
        }

        // The row of 010 frmSettings: 0 user, 1 password, 2 socket id, 3 store, 4 socket number,
        // 5 SIC, 6 merchant name, 7 phone, 8 industry, 9 address, 10 street, 11 city, 12 state,
        // 13 postal code, 14 socket type, 15 vendor, 16 serial, 17 company id, 18 merchant id,
        // 19 company name, 20 dev id, 21 service provider, 22 originator id.
        [WebMethod]
        public bool InsertGatewaySettingsofipcommerce(DataSet dataset)
        {
            return Store.Write(d =>
            {
                foreach (DataRow sent in dataset.Tables[0].Rows)
                {
                    DataRow row = Store.Upsert(d.Tables["IPCommerceSettings"], "CompanyID", Store.Cell(sent, 17));
                    string[] columns = { "username", "password", "IPPFSocketID", "StoreNumber", "SocketNumber", "IndustryCode", "MerchantName", "Phone", "IndustryID", "Address", "Street", "City", "State", "PostalCode", "SocketTypeID", "VendorID", "SerialNumber", "CompanyID", "MerchantID", "CompanyName", "DevID", "ServiceProviderName", "OriginatorID" };
                    for (int i = 0; i < columns.Length; i++) row[columns[i]] = Store.Cell(sent, i);
                }
                return dataset.Tables[0].Rows.Count > 0;
            });
        }

        [WebMethod]
        public bool updateipcommercePassword(string companyid, string username, string password)
        {
            return Store.Write(d =>
            {
                DataRow row = Store.Row(d.Tables["IPCommerceSettings"], "CompanyID", companyid);
                if (row == null) return false;
                row["username"] = username;
                row["password"] = password;
                return true;
            });
        }

        [WebMethod]
        public bool updatesequencenumber(string sequencenumber, string seq, string ptlsseq)
        {
            return Store.Write(d =>
            {
                DataTable table = d.Tables["Sequence"];
                DataRow row = table.Rows.Count > 0 ? table.Rows[0] : table.Rows.Add();
                row["RunningSequenceNumber"] = sequencenumber;
                row["SequenceNumber"] = seq;
                row["PTLSSequenceNumber"] = ptlsseq;
                return true;
            });
        }

        // ---- IPCommerce configuration blobs per socket (010 MyLocalSettingsPersistence) ----

        [WebMethod]
        public bool insertConfigDetials(string socketid)
        {
            return Store.Write(d =>
            {
                bool isNew = Store.Row(d.Tables["SocketConfigs"], "SocketID", socketid) == null;
                Store.Upsert(d.Tables["SocketConfigs"], "SocketID", socketid);
                return isNew;
            });
        }

        private static bool SaveBlob(string column, byte[] settings, string socketid)
        {
            return Store.Write(d =>
            {
                DataRow row = Store.Row(d.Tables["SocketConfigs"], "SocketID", socketid);
                if (row != null) row[column] = Convert.ToBase64String(settings ?? new byte[0]);
                return row != null;
            });
        }

        // An empty array when nothing is stored: the caller reads its Length.
        private static byte[] LoadBlob(string column, string socketid)
        {
            return Convert.FromBase64String(Store.Read(d => Store.Value(d.Tables["SocketConfigs"], column, "SocketID", socketid)));
        }

        [WebMethod]
        public bool updataeconfigDetails(byte[] settings, string ippfsocketid) { return SaveBlob("Config", settings, ippfsocketid); }

        [WebMethod]
        public bool updateusersconfigDetails(byte[] settings, string ippfsocketid) { return SaveBlob("UsersConfig", settings, ippfsocketid); }

        [WebMethod]
        public byte[] selectdata(string socketid) { return LoadBlob("Config", socketid); }

        [WebMethod]
        public byte[] selectdatafromusersconfig(string socketid) { return LoadBlob("UsersConfig", socketid); }

        // ---- Users and PINs (008 user selection, Servicemanager.ValidateAsActiveUser) ----

        // Column 0 "UserID" and column 1 the PIN, as stored; locked users are left out.
        [WebMethod]
        public DataSet FetchUserdetail(string companyid)
        {
            return Store.Read(d => Store.Answer(Store.Result("Users",
                Store.Rows(d.Tables["Users"], "CompanyID", companyid).Where(r => Store.Text(r["Locked"]) != "True"),
                "UserID", "Password", "CompanyID", "DatabaseName")));
        }

        [WebMethod]
        public bool Adduser(string companyID, string databaseName, string username, string password)
        {
            return Store.Write(d =>
            {
                if (Store.Row(d.Tables["Users"], "CompanyID", companyID, "UserID", username) != null) return false;
                Store.Add(d.Tables["Users"], username, password, companyID, databaseName, "False");
                return true;
            });
        }

        [WebMethod]
        public bool Deleteuser(string username)
        {
            return Store.Write(d =>
            {
                var rows = Store.Rows(d.Tables["Users"], "UserID", username);
                foreach (DataRow row in rows) row.Delete();
                return rows.Count > 0;
            });
        }

        // Locks the user (after too many wrong PINs). The forms send the name as they show it, while
        // User Configuration stores it encrypted: either matches.
        [WebMethod]
        public bool Updateuser(string username)
        {
            return Store.Write(d =>
            {
                var rows = Store.Rows(d.Tables["Users"], "UserID", username).Concat(Store.Rows(d.Tables["Users"], "UserID", Encrypt(username))).ToList();
                foreach (DataRow row in rows) row["Locked"] = "True";
                return rows.Count > 0;
            });
        }

        // ---- PayGuard (TRC/ETRC) values per customer ----

        [WebMethod]
        public string GetTrcvalue(string companyid, string dbname, string customername)
        {
            return Store.Read(d => Store.Value(d.Tables["Customers"], "TRC", "CompanyID", companyid, "DatabaseName", dbname, "CustomerName", customername));
        }

        [WebMethod]
        public string GetETrcvalue(string companyid, string dbname, string customername)
        {
            return Store.Read(d => Store.Value(d.Tables["Customers"], "ETRC", "CompanyID", companyid, "DatabaseName", dbname, "CustomerName", customername));
        }

        private static string SetValue(string table, string column, string dbname, string companyid, string customername, string value)
        {
            return Store.Write(d =>
            {
                Store.Upsert(d.Tables[table], "CompanyID", companyid, "DatabaseName", dbname, "CustomerName", customername)[column] = value;
                return "True";
            });
        }

        [WebMethod]
        public string updateTrcValue(string dbname, string companyid, string customername, string newtrcvalue)
        {
            return SetValue("Customers", "TRC", dbname, companyid, customername, newtrcvalue);
        }

        [WebMethod]
        public string updateETrcValue(string dbname, string companyid, string customername, string newtrcvalue)
        {
            return SetValue("Customers", "ETRC", dbname, companyid, customername, newtrcvalue);
        }

        // PayguardType is "TRC" or "ETRC".
        [WebMethod]
        public string GetPayguardvalues(string companyid, string dbname, string customername, string PayguardType)
        {
            if (PayguardType != "TRC" && PayguardType != "ETRC") return "";
            return Store.Read(d => Store.Value(d.Tables["PayGuards"], PayguardType, "CompanyID", companyid, "DatabaseName", dbname, "CustomerName", customername));
        }

        [WebMethod]
        public string updatePayguardValues(string dbname, string companyid, string customername, string newtrcvalue, string PayguardType)
        {
            if (PayguardType != "TRC" && PayguardType != "ETRC") return "False";
            return SetValue("PayGuards", PayguardType, dbname, companyid, customername, newtrcvalue);
        }

        // One row for the customer: column 0 the name, then the values, last the latest
        // transaction type (the callers skip the first and last columns).
        [WebMethod]
        public DataSet Fetchmultiplepayguardforcustomer(string companydbname, string companyid, string customername)
        {
            return Store.Read(d => Store.Answer(Store.Result("PayGuards",
                Store.Rows(d.Tables["PayGuards"], "CompanyID", companyid, "DatabaseName", companydbname, "CustomerName", customername),
                "CustomerName", "TRC", "ETRC", "LastCreditCardTransaction")));
        }

        [WebMethod]
        public DataSet FetchPayguardCustomers(string companydbname, string companyid)
        {
            return Store.Read(d => Store.Answer(Store.Result("PayGuards",
                Store.Rows(d.Tables["PayGuards"], "CompanyID", companyid, "DatabaseName", companydbname),
                "CustomerName", "TRC", "ETRC", "LastCreditCardTransaction")));
        }

        // The transaction type kept for a PayGuard value, and the customer's latest type.
        [WebMethod]
        public string UpdatePayguardTransaction(string dbname, string companyid, string customername, string payguard, string TransactionType)
        {
            return Store.Write(d =>
            {
                Store.Upsert(d.Tables["PayguardTransactions"], "CompanyID", companyid, "DatabaseName", dbname, "CustomerName", customername, "Payguard", payguard)["TransactionType"] = TransactionType;
                Store.Upsert(d.Tables["PayGuards"], "CompanyID", companyid, "DatabaseName", dbname, "CustomerName", customername)["LastCreditCardTransaction"] = TransactionType;
                return "True";
            });
        }

        [WebMethod]
        public string GetPayguardTransactionvalue(string companyid, string dbname, string customername, string PayguardValue)
        {
            return Store.Read(d => Store.Value(d.Tables["PayguardTransactions"], "TransactionType",
                "CompanyID", companyid, "DatabaseName", dbname, "CustomerName", customername, "Payguard", PayguardValue));
        }

        // The transaction types live in the one PayguardTransactions table: nothing to create.
        [WebMethod]
        public string CreatePayguardTransactionTable(string dbname, string comnayid)
        {
            return "True";
        }

        // ---- Transactions ----

        // One table, unnamed columns: 0 database name, 1 company id, 2 gateway transaction id,
        // 3 type ("SalesReceipt"/"ReceviedPayment"), 4 status, 5 QuickBooks TxnID.
        [WebMethod]
        public bool inserttransctiondetail(DataSet dataset)
        {
            return Store.Write(d =>
            {
                foreach (DataRow sent in dataset.Tables[0].Rows)
                    Store.Add(d.Tables["TransactionDetails"], Enumerable.Range(0, 6).Select(i => Store.Cell(sent, i)).ToArray());
                return dataset.Tables[0].Rows.Count > 0;
            });
        }

        // "processtxnid", then item 1 the QuickBooks TxnID and item 2 the type.
        // Answered encrypted: the forms decrypt the table (decryptDatatable) before they read it.
        private static DataTable TransactionDetails(DataSet d, string companyid, string dbname)
        {
            DataTable details = Store.Result("TransactionDetails", Store.Rows(d.Tables["TransactionDetails"], "CompanyID", companyid, "DatabaseName", dbname),
                "processtxnid", "QBTxnID", "TransactionType", "Status");
            foreach (DataRow row in details.Rows)
                for (int i = 0; i < row.ItemArray.Length; i++) row[i] = Encrypt(row[i].ToString());
            return details;
        }

        [WebMethod]
        public DataSet GetTxndetails(string companyid, string dbname)
        {
            return Store.Read(d => Store.Answer(TransactionDetails(d, companyid, dbname)));
        }

        // Table 0: the company's sales not voided (of the mode, when given), items 0..4 = id,
        // date, transaction, amount, card holder; table 1: as GetTxndetails.
        [WebMethod]
        public DataSet salesdetails(string comapnyid, string dbname, string txnmode)
        {
            return Store.Read(d =>
            {
                var voided = Store.Rows(d.Tables["VoidTransactions"], "CompanyID", comapnyid, "DatabaseName", dbname).Select(r => Store.Text(r["TxnID"])).ToList();
                var sales = Store.Rows(d.Tables["SalesDetails"], "CompanyID", comapnyid, "DatabaseName", dbname)
                    .Where(r => (string.IsNullOrEmpty(txnmode) || Store.Text(r["TxnMode"]) == txnmode) && !voided.Contains(Store.Text(r["TransactionID"])));
                DataTable open = Store.Result("SalesDetails", sales, "TransactionID", "TranDate", "Transaction", "Amount", "CardHolder");
                open.Columns[0].ColumnName = "processtxnid";
                return Store.Answer(open, TransactionDetails(d, comapnyid, dbname));
            });
        }

        // One table, 13 unnamed columns: database name, company id, transaction id, date,
        // transaction, amount, card holder, customer, detail, mode, user, auth code, type;
        // strCollection: server date, action, ...
        [WebMethod]
        public object InsertsalesDetailsforcompany(DataSet responsedataset, string[] strCollection)
        {
            return Store.Write(d =>
            {
                foreach (DataRow sent in responsedataset.Tables[0].Rows)
                {
                    var values = Enumerable.Range(0, 13).Select(i => Store.Cell(sent, i)).ToList();
                    values.Add(strCollection != null && strCollection.Length > 0 ? strCollection[0] : "");
                    values.Add(strCollection != null && strCollection.Length > 1 ? strCollection[1] : "");
                    Store.Add(d.Tables["SalesDetails"], values.ToArray());
                }
                return responsedataset.Tables[0].Rows.Count > 0;
            });
        }

        // Marks the recorded transaction void.
        [WebMethod]
        public bool updatestatus(string companyid, string dbname, string txnid, string username, string authcode)
        {
            return Store.Write(d =>
            {
                var rows = Store.Rows(d.Tables["TransactionDetails"], "CompanyID", companyid, "DatabaseName", dbname, "processtxnid", txnid);
                foreach (DataRow row in rows) row["Status"] = "Void";
                return rows.Count > 0;
            });
        }

        [WebMethod]
        public bool InsertVoidTransaction(string databaseName, string companyID, string txnID, string username, string authcode)
        {
            return InsertVoidTransactions(databaseName, companyID, txnID, username, authcode, new string[0]);
        }

        [WebMethod]
        public bool InsertVoidTransactions(string databaseName, string companyID, string txnID, string username, string authcode, string[] strCollection)
        {
            return Store.Write(d =>
            {
                Store.Add(d.Tables["VoidTransactions"], databaseName, companyID, txnID, username, authcode,
                    strCollection != null && strCollection.Length > 0 ? strCollection[0] : Now(),
                    strCollection != null && strCollection.Length > 1 ? strCollection[1] : "");
                return true;
            });
        }

        // The server's clock; the SQL text sent is not run.
        [WebMethod]
        public string GateCurrentDateFromServer(string query)
        {
            return Now();
        }

        // ---- Invoices for download and posting (008 frmDownloadInvoices) ----

        // The columns of ValidationProcess.GetInvoiceTransactionTableStructure, in its order.
        internal static readonly string[] InvoiceColumns = { "QBTxnID", "QBRefNumber", "GatewayRefNo", "AuthCode", "TotalAmount", "Description", "PaymentMethod", "CreditCardName", "CardHolder", "CCReference", "ChargeStatus", "StatusMsg", "Customer", "CompanyName", "TxnDate" };
        // A download's columns, where frmDownloadInvoices reads them by position (its list's column
        // headers): 8 the payment's reference, 9 its charge status, 13 its date.
        internal static readonly string[] DownloadColumns = { "QBTxnID", "QBRefNumber", "GatewayRefNo", "AuthCode", "TotalAmount", "Description", "PaymentMethod", "CreditCardName", "CCReference", "ChargeStatus", "StatusMsg", "Customer", "CompanyName", "TxnDate", "CardHolder" };

        [WebMethod]
        public DataSet DownloadInvoices(string companyid, string databasename, string companyname)
        {
            return Store.Read(d => Store.Answer(Store.Result("Invoice",
                Store.Rows(d.Tables["Invoices"], "CompanyID", companyid, "DatabaseName", databasename).Where(r => Store.Text(r["IsPosted"]) != "True"),
                DownloadColumns)));
        }

        [WebMethod]
        public DataSet FetchInvoice_By_QBReference(string companyid, string databasename, string QBRef)
        {
            return Store.Read(d => Store.Answer(Store.Result("Invoice",
                Store.Rows(d.Tables["Invoices"], "CompanyID", companyid, "DatabaseName", databasename, "QBRefNumber", QBRef), InvoiceColumns)));
        }

        [WebMethod]
        public bool updatepostedinvoice(string companyid, string companydbname, string refnum, bool isposted)
        {
            return Store.Write(d =>
            {
                var rows = Store.Rows(d.Tables["Invoices"], "CompanyID", companyid, "DatabaseName", companydbname, "QBRefNumber", refnum);
                foreach (DataRow row in rows) row["IsPosted"] = Flag(isposted);
                return rows.Count > 0;
            });
        }

        // Deletes each sent invoice (rows of the invoice structure) by its QBRefNumber.
        [WebMethod]
        public bool DeleteInvoices(string companyid, string databasename, DataSet Invoice, string[] StrCollection)
        {
            return Store.Write(d =>
            {
                int deleted = 0;
                foreach (DataRow sent in Invoice.Tables[0].Rows)
                {
                    var rows = Store.Rows(d.Tables["Invoices"], "CompanyID", companyid, "DatabaseName", databasename, "QBRefNumber", Store.Text(sent["QBRefNumber"]));
                    foreach (DataRow row in rows) row.Delete();
                    if (rows.Count > 0) deleted++;
                }
                return deleted > 0 && deleted == Invoice.Tables[0].Rows.Count;
            });
        }

        // ---- E-mail: server settings, templates, and what was sent (kept, not mailed) ----

        // Items 0..4: server, port, user name, password, credential flag, stored as sent, answered encrypted.
        [WebMethod]
        public DataSet FetchEmailServersettings(string companyid)
        {
            DataSet settings = Store.Read(d => Store.Answer(Store.Result("EmailSettings", Store.Rows(d.Tables["EmailSettings"], "CompanyID", CompanyId(companyid)),
                "SMTPServer", "Port", "UserName", "Password", "EnableCredential")));
            foreach (DataRow row in settings.Tables[0].Rows)
                for (int i = 0; i < row.ItemArray.Length; i++) row[i] = Encrypt(row[i].ToString());
            return settings;
        }

        // One row, unnamed columns: 0 server, 1 port, 2 user name, 3 password, 4 flag, 5 company id.
        [WebMethod]
        public bool InsertEmailSettings(DataSet dataset)
        {
            return Store.Write(d =>
            {
                foreach (DataRow sent in dataset.Tables[0].Rows)
                {
                    DataRow row = Store.Upsert(d.Tables["EmailSettings"], "CompanyID", Store.Cell(sent, 5));
                    for (int i = 0; i < 5; i++) row[i] = Store.Cell(sent, i);
                }
                return dataset.Tables[0].Rows.Count > 0;
            });
        }

        [WebMethod]
        public DataSet fetchemailtemplate_data(string companyid, string databasename, string companyname, string EmailTemplateType)
        {
            return Store.Read(d => Store.Answer(Store.Result("EmailTemplates",
                Store.Rows(d.Tables["EmailTemplates"], "CompanyID", companyid, "DatabaseName", databasename, "EmailTemplateType", EmailTemplateType),
                "CompanyID", "DatabaseName", "CompanyName", "EmailTemplateType", "Subject", "Body")));
        }

        // 0 customer, 1 reference number, 2 amount, 3 e-mail address, 4 company name, 5 account,
        // 6 payment mode, 7 transaction type, 8 description, 9 auth code.
        [WebMethod]
        public bool SendPaymentReceipt(string[] lstPaymentDetails)
        {
            return Store.Write(d =>
            {
                var values = Enumerable.Range(0, 10).Select(i => lstPaymentDetails != null && i < lstPaymentDetails.Length ? lstPaymentDetails[i] : "").ToList();
                values.Add(Now());
                Store.Add(d.Tables["PaymentReceipts"], values.ToArray());
                return true;
            });
        }

        [WebMethod]
        public void SendEmailInvoce(string customerMailID, string ccAddress, string mailBody, string htmlContent, string invoiceNumber, string companyName)
        {
            Store.Write(d => Store.Add(d.Tables["EmailInvoices"], customerMailID, ccAddress, mailBody, htmlContent, invoiceNumber, companyName, Now()));
        }

        [WebMethod]
        public void SaveEmailToHistory(string companyName, string invoiceNo, string subject, string body, string fromAddress, string toAddress, string emailType, string status)
        {
            Store.Write(d => Store.Add(d.Tables["EmailHistory"], companyName, invoiceNo, subject, body, fromAddress, toAddress, emailType, status, Now()));
        }

        // ---- Server facts ----

        // The value an administrator stored (the client decrypts it); empty when none.
        [WebMethod]
        public string Getlatestversion()
        {
            return Encrypt(Store.Read(d => Store.Value(d.Tables["Settings"], "Value", "Name", "LatestVersion")));
        }

        // The address this server answers on.
        [WebMethod]
        public string GetIpAddress()
        {
            return Context.Request.ServerVariables["LOCAL_ADDR"];
        }
    }
}
