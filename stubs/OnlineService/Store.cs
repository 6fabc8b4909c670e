// Stand-in for the vendor's databases behind its web services: every table in one DataSet, kept
// as plain XML in the data file (see Host.cs). All columns hold text.
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;

namespace OnlineService
{
    public static class Store
    {
        public static string DataFile;
        private static readonly object Gate = new object();

        // Table name first, then its columns. Where a caller reads a result by position, the
        // order here is the order it reads.
        public static readonly string[][] Tables =
        {
            new[] { "Companies", "CompanyID", "CompanyName", "OldCompanyName", "DatabaseName", "QBVersion", "QBFilePath", "ActivationCode", "AppVersion", "EmailID", "CompanyNameOnMail", "EmailInvoiceModule" },
            new[] { "Gateways", "KeyID", "CompanyID", "GatewayName", "AssemblyName", "ClassName", "SettingsFormClassName" },
            new[] { "IPCommerceSettings", "IPPFSocketID", "StoreNumber", "SocketNumber", "IndustryCode", "MerchantName", "Phone", "IndustryID", "Address", "Street", "City", "State", "PostalCode", "SocketTypeID", "SerialNumber", "VendorID", "CompanyID", "keyvalue", "username", "password", "CompanyName", "Status", "MerchantID", "DevID", "ServiceProviderName", "OriginatorID" },
            new[] { "Sequence", "RunningSequenceNumber", "SequenceNumber", "PTLSSequenceNumber" },
            new[] { "SocketConfigs", "SocketID", "Config", "UsersConfig" },
            new[] { "Users", "UserID", "Password", "CompanyID", "DatabaseName", "Locked" },
            new[] { "Customers", "CompanyID", "DatabaseName", "CustomerName", "TRC", "ETRC" },
            new[] { "PayGuards", "CompanyID", "DatabaseName", "CustomerName", "TRC", "ETRC", "LastCreditCardTransaction" },
            new[] { "PayguardTransactions", "CompanyID", "DatabaseName", "CustomerName", "Payguard", "TransactionType" },
            new[] { "TransactionDetails", "DatabaseName", "CompanyID", "processtxnid", "TransactionType", "Status", "QBTxnID" },
            new[] { "SalesDetails", "DatabaseName", "CompanyID", "TransactionID", "TranDate", "Transaction", "Amount", "CardHolder", "CustomerName", "TransDetail", "TxnMode", "UserName", "AuthCode", "GatewayTxnType", "ServerDate", "Action" },
            new[] { "VoidTransactions", "DatabaseName", "CompanyID", "TxnID", "UserName", "AuthCode", "ServerDate", "Action" },
            new[] { "EmailSettings", "SMTPServer", "Port", "UserName", "Password", "EnableCredential", "CompanyID" },
            new[] { "EmailTemplates", "CompanyID", "DatabaseName", "CompanyName", "EmailTemplateType", "Subject", "Body" },
            new[] { "Invoices", "QBTxnID", "QBRefNumber", "GatewayRefNo", "AuthCode", "TotalAmount", "Description", "PaymentMethod", "CreditCardName", "CardHolder", "CCReference", "ChargeStatus", "StatusMsg", "Customer", "CompanyName", "TxnDate", "CompanyID", "DatabaseName", "IsPosted" },
            new[] { "PaymentReceipts", "Customer", "RefNumber", "Amount", "EmailAddress", "CompanyName", "AccountNumber", "PaymentMode", "TransactionType", "Description", "AuthCode", "Sent" },
            new[] { "EmailInvoices", "CustomerMailID", "CcAddress", "MailBody", "HtmlContent", "InvoiceNumber", "CompanyName", "Sent" },
            new[] { "EmailHistory", "CompanyName", "InvoiceNo", "Subject", "Body", "FromAddress", "ToAddress", "EmailType", "Status", "Saved" },
            new[] { "Settings", "Name", "Value" },
        };

        public static T Read<T>(Func<DataSet, T> work)
        {
            lock (Gate) return work(Load());
        }

        public static T Write<T>(Func<DataSet, T> work)
        {
            lock (Gate)
            {
                DataSet data = Load();
                T result = work(data);
                Directory.CreateDirectory(Path.GetDirectoryName(DataFile));
                data.WriteXml(DataFile);
                return result;
            }
        }

        private static DataSet Load()
        {
            var data = new DataSet("OnlineService");
            foreach (string[] table in Tables)
            {
                DataTable t = data.Tables.Add(table[0]);
                foreach (string column in table.Skip(1)) t.Columns.Add(column, typeof(string));
            }
            if (File.Exists(DataFile)) data.ReadXml(DataFile, XmlReadMode.IgnoreSchema);
            // The service's own sequence numbers start at a first row.
            if (data.Tables["Sequence"].Rows.Count == 0) data.Tables["Sequence"].Rows.Add("1", "1", "1");
            return data;
        }

        public static string Text(object value)
        {
            return value == null ? "" : Convert.ToString(value);
        }

        // Rows whose columns equal the given values: pairs of column name and value.
        public static List<DataRow> Rows(DataTable table, params string[] where)
        {
            return table.Rows.Cast<DataRow>().Where(row =>
            {
                for (int i = 0; i + 1 < where.Length; i += 2)
                    if (Text(row[where[i]]) != Text(where[i + 1])) return false;
                return true;
            }).ToList();
        }

        public static DataRow Row(DataTable table, params string[] where)
        {
            return Rows(table, where).FirstOrDefault();
        }

        public static string Value(DataTable table, string column, params string[] where)
        {
            DataRow row = Row(table, where);
            return row == null ? "" : Text(row[column]);
        }

        // The row with these key values, added when there is none.
        public static DataRow Upsert(DataTable table, params string[] key)
        {
            DataRow row = Row(table, key);
            if (row != null) return row;
            row = table.NewRow();
            for (int i = 0; i + 1 < key.Length; i += 2) row[key[i]] = key[i + 1];
            table.Rows.Add(row);
            return row;
        }

        public static DataRow Add(DataTable table, params object[] values)
        {
            return table.Rows.Add(values.Select(v => (object)Text(v)).ToArray());
        }

        // A new table of the given columns (in that order) holding copies of the rows.
        public static DataTable Result(string name, IEnumerable<DataRow> rows, params string[] columns)
        {
            var result = new DataTable(name);
            foreach (string column in columns) result.Columns.Add(column, typeof(string));
            foreach (DataRow row in rows) result.Rows.Add(columns.Select(c => row[c]).ToArray());
            return result;
        }

        public static DataSet Answer(params DataTable[] tables)
        {
            var data = new DataSet("NewDataSet");
            foreach (DataTable table in tables) data.Tables.Add(table);
            return data;
        }

        // Cell i of a row a caller sent (unnamed columns, read by position), as text.
        public static string Cell(DataRow row, int i)
        {
            return i < row.Table.Columns.Count ? Text(row[i]) : "";
        }
    }
}
