// Stands in for the IPCommerce gateway's records: the transactions it approved, kept in
// <data folder>/Transactions.xml, the folder from env IPCOMMERCE_DATA, else IPCommerceData beside
// this assembly. Ids are numbered from that file.
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml.Linq;

namespace CTAExpressLane.TransactionProcessing
{
    internal class Record
    {
        public string Id, Class, Type, Card, Reference, ApprovalCode;
        public decimal Amount;
        public bool Voided;

        // The form SuccessArgs.Transaction hands out and a void brings back.
        public string Serialized
        {
            get { return Class + " " + Type + " " + Id; }
        }

        public static string IdOf(string serialized)
        {
            return (serialized ?? "").Trim().Split(' ').Last();
        }

        public static Record From(XElement t)
        {
            return new Record
            {
                Id = (string)t.Attribute("Id"), Class = (string)t.Attribute("Class"), Type = (string)t.Attribute("Type"),
                Card = (string)t.Attribute("Card"), Reference = (string)t.Attribute("Reference"), ApprovalCode = (string)t.Attribute("ApprovalCode"),
                Amount = decimal.Parse((string)t.Attribute("Amount"), CultureInfo.InvariantCulture), Voided = (bool)t.Attribute("Voided")
            };
        }
    }

    internal static class Store
    {
        private static readonly object gate = new object();

        private static string File
        {
            get
            {
                string folder = Environment.GetEnvironmentVariable("IPCOMMERCE_DATA");
                if (string.IsNullOrEmpty(folder)) folder = Path.Combine(Path.GetDirectoryName(typeof(Store).Assembly.Location), "IPCommerceData");
                Directory.CreateDirectory(folder);
                return Path.Combine(folder, "Transactions.xml");
            }
        }

        private static XElement Load()
        {
            return System.IO.File.Exists(File) ? XElement.Load(File) : new XElement("Transactions");
        }

        public static Record Find(string id)
        {
            lock (gate) return Load().Elements("T").Where(t => (string)t.Attribute("Id") == id).Select(Record.From).FirstOrDefault();
        }

        public static bool HasSale(string card)
        {
            lock (gate) return Load().Elements("T").Select(Record.From).Any(r => r.Card == card && r.Type == "AUTH" && !r.Voided);
        }

        public static Record Add(string txnClass, string txnType, decimal amount, string card, string reference)
        {
            lock (gate)
            {
                XElement root = Load();
                int number = root.Elements("T").Count() + 100001;
                var t = new XElement("T", new XAttribute("Id", number.ToString(CultureInfo.InvariantCulture)), new XAttribute("Class", txnClass), new XAttribute("Type", txnType),
                    new XAttribute("Amount", amount.ToString(CultureInfo.InvariantCulture)), new XAttribute("Card", card ?? ""), new XAttribute("Reference", reference ?? ""),
                    new XAttribute("ApprovalCode", (number * 7919 % 1000000).ToString("D6", CultureInfo.InvariantCulture)), new XAttribute("Voided", false),
                    new XAttribute("Date", DateTime.Now.ToString("s", CultureInfo.InvariantCulture)));
                root.Add(t);
                root.Save(File);
                return Record.From(t);
            }
        }

        public static void MarkVoided(string id)
        {
            lock (gate)
            {
                XElement root = Load();
                foreach (XElement t in root.Elements("T").Where(t => (string)t.Attribute("Id") == id)) t.SetAttributeValue("Voided", true);
                root.Save(File);
            }
        }
    }
}
