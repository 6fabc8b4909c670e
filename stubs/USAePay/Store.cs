// Stand-in for the USAePay gateway's own records: the one transaction store behind both the client
// library (USAePayAPI) and the gateway host (USAePayGateway): transactions.xml in the folder named by
// the setting DataFolder (USAePay.config beside the assembly, or env USAEPAY_DATAFOLDER), with the
// approval rule of the README's section "Stand-ins". Types: S card sale, C card credit, K check sale, KC check
// credit; status: P in the open batch, S settled (batch closed), V voided.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Xml.Linq;

namespace USAePayAPI.Gateway
{
    internal sealed class Outcome
    {
        public string Code, RefNum = "", AuthCode = "", Error = "";
    }

    internal sealed class Store
    {
        static readonly string AppDir = Path.GetDirectoryName(typeof(Store).Assembly.Location);
        static readonly string[] Copied = { "holder", "card", "cardtype", "exp", "account", "acct" };
        readonly XDocument doc;
        public readonly string FilePath;

        // Reference numbers have nine digits, as the gateway's do: the add-on takes characters from
        // the end of a stored reference (a PayGuard refund the fourth and fifth from the end).
        Store(string path)
        {
            FilePath = path;
            doc = File.Exists(path) ? XDocument.Load(path)
                : new XDocument(new XElement("gateway", new XAttribute("next", 100000000), new XAttribute("batch", 1)));
        }

        public static string Setting(string key, string fallback)
        {
            string env = Environment.GetEnvironmentVariable("USAEPAY_" + key.ToUpperInvariant());
            if (!string.IsNullOrEmpty(env)) return env;
            string file = Path.Combine(AppDir, "USAePay.config");
            var add = File.Exists(file) ? XDocument.Load(file).Root.Elements("add").FirstOrDefault(a => (string)a.Attribute("key") == key) : null;
            return (string)add?.Attribute("value") ?? fallback;
        }

        public static Store Open()
        {
            string dir = Path.Combine(AppDir, Setting("DataFolder", "USAePayData"));
            Directory.CreateDirectory(dir);
            return new Store(Path.Combine(dir, "transactions.xml"));
        }

        public int Batch => (int)doc.Root.Attribute("batch");
        public IEnumerable<XElement> All => doc.Root.Elements("t");
        public XElement Find(string refNum) => All.FirstOrDefault(t => (string)t.Attribute("ref") == refNum);
        void Save() => doc.Save(FilePath);

        public static XAttribute A(string name, object value) => value == null ? null : new XAttribute(name, value);
        public static string Mask(string number) => number == null ? null : new string('X', Math.Max(0, number.Length - 4)) + number.Substring(Math.Max(0, number.Length - 4));
        public static string Hash(string text) => string.Concat(SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(text ?? "")).Select(b => b.ToString("x2")));
        public static string CardType(string number) =>
            string.IsNullOrEmpty(number) ? "" : number[0] == '4' ? "V" : number[0] == '5' ? "M" : number.StartsWith("34") || number.StartsWith("37") ? "A" : number[0] == '6' ? "DS" : "";

        public static string CardDecline(decimal amount, string number, string exp)
        {
            if (amount <= 0) return "Amount must be greater than 0";
            if (number == null || number.Length < 12 || !number.All(char.IsDigit)) return "Invalid card number";
            int sum = 0;
            for (int i = 0; i < number.Length; i++)
            {
                int d = number[number.Length - 1 - i] - '0';
                if (i % 2 == 1 && (d *= 2) > 9) d -= 9;
                sum += d;
            }
            if (sum % 10 != 0) return "Invalid card number";
            if (exp == null || (exp.Length != 4 && exp.Length != 6) || !exp.All(char.IsDigit)) return "Invalid expiration date";
            int month = int.Parse(exp.Substring(0, 2)), year = int.Parse(exp.Substring(2));
            if (month < 1 || month > 12) return "Invalid expiration date";
            if (new DateTime(year < 100 ? 2000 + year : year, month, 1).AddMonths(1) <= DateTime.Today) return "Card expired";
            return null;
        }

        public static string CheckDecline(string routing)
        {
            if (routing == null || routing.Length != 9 || !routing.All(char.IsDigit)) return "Routing number must have 9 digits";
            int[] weight = { 3, 7, 1 };
            int sum = 0;
            for (int i = 0; i < 9; i++) sum += (routing[i] - '0') * weight[i % 3];
            return sum % 10 == 0 ? null : "Invalid routing number";
        }

        // Records an approved transaction in the open batch, or answers the decline.
        public Outcome Run(string key, string type, decimal amount, string decline, params object[] fields)
        {
            if (string.IsNullOrEmpty(key)) return new Outcome { Code = "E", Error = "Source key missing" };
            if (decline != null) return new Outcome { Code = "D", Error = decline };
            int refNum = (int)doc.Root.Attribute("next");
            string auth = new Random().Next(100000, 999999).ToString();
            doc.Root.SetAttributeValue("next", refNum + 1);
            doc.Root.Add(new XElement("t", A("ref", refNum), A("type", type), A("status", "P"), A("batch", Batch),
                A("created", DateTime.Now.ToString("s")), A("amount", amount.ToString(CultureInfo.InvariantCulture)), A("auth", auth), fields));
            Save();
            return new Outcome { Code = "A", RefNum = refNum.ToString(), AuthCode = auth };
        }

        // A sale or credit on the card or account of an earlier transaction (its reference number).
        public Outcome OnToken(string key, string refNum, bool credit, decimal amount, params object[] fields)
        {
            var from = Find(refNum);
            if (from == null) return Run(key, null, amount, "Transaction " + refNum + " not found");
            bool check = ((string)from.Attribute("type")).StartsWith("K");
            string type = check ? (credit ? "KC" : "K") : (credit ? "C" : "S");
            return Run(key, type, amount, null, from.Attributes().Where(a => Copied.Contains(a.Name.LocalName)).Select(a => new XAttribute(a)), fields);
        }

        // A credit must name a recorded sale: the one on the same card or bank account.
        public Outcome Credit(string key, string type, decimal amount, string decline, string acct, params object[] fields)
        {
            string sale = type == "C" ? "S" : "K";
            if (decline == null && !All.Any(t => (string)t.Attribute("type") == sale && (string)t.Attribute("acct") == acct))
                decline = "No recorded sale on this " + (sale == "S" ? "card" : "account");
            return Run(key, type, amount, decline, A("acct", acct), fields);
        }

        public Outcome Void(string key, string refNum)
        {
            var t = Find(refNum);
            if (string.IsNullOrEmpty(key)) return new Outcome { Code = "E", Error = "Source key missing" };
            if (t == null) return new Outcome { Code = "D", Error = "Transaction " + refNum + " not found" };
            if ((string)t.Attribute("status") == "V") return new Outcome { Code = "D", Error = "Transaction " + refNum + " already voided" };
            t.SetAttributeValue("status", "V");
            Save();
            return new Outcome { Code = "A", RefNum = refNum, AuthCode = (string)t.Attribute("auth") };
        }

        // Settles the open batch's transactions and opens the next batch.
        public void CloseBatch()
        {
            foreach (var t in All.Where(t => (int)t.Attribute("batch") == Batch && (string)t.Attribute("status") == "P"))
                t.SetAttributeValue("status", "S");
            doc.Root.SetAttributeValue("batch", Batch + 1);
            Save();
        }
    }
}
