// Stand-in for the USAePay client library's own SOAP proxy (USAePayAPI.com.usaepay.www): the
// transaction search and the types that 004 UsaepayComponents reads, answered from the stand-in's
// transaction store (Store.cs).
using System;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;
using USAePayAPI.Gateway;

namespace USAePayAPI.com.usaepay.www
{
    public class ueHash
    {
        public string Seed { get; set; }
        public string Type { get; set; }
        public string HashValue { get; set; }
    }

    public class ueSecurityToken
    {
        public string SourceKey { get; set; }
        public ueHash PinHash { get; set; }
    }

    public class SearchParam
    {
        public string Field { get; set; }
        public string Type { get; set; }
        public string Value { get; set; }
    }

    public class TransactionResponse
    {
        public string RefNum { get; set; }
        public string AuthCode { get; set; }
        public string BatchNum { get; set; }
    }

    public class TransactionDetail
    {
        public string Invoice { get; set; }
        public double Amount { get; set; }
    }

    public class CreditCardData
    {
        public string CardNumber { get; set; }
        public string CardType { get; set; }
    }

    public class TransactionObject
    {
        public TransactionResponse Response { get; set; }
        public string DateTime { get; set; }
        public TransactionDetail Details { get; set; }
        public string Status { get; set; }
        public string CustomerID { get; set; }
        public string AccountHolder { get; set; }
        public CreditCardData CreditCardData { get; set; }
    }

    public class TransactionSearchResult
    {
        public TransactionObject[] Transactions { get; set; }
    }

    public class usaepayService
    {
        // Search fields and the store's attribute each one reads.
        static string Attribute(string field)
        {
            // Only these four fields can be searched here and any other throws ArgumentException,
            // whereas the real searchTransactions accepts many more fields.
            switch (field.ToLowerInvariant())
            {
                case "batchid": return "batch";
                case "type": return "type";
                case "status": return "status";
                case "created": return "created";
                default: throw new ArgumentException("Unknown search field " + field);
            }
        }

        static bool Matches(XElement t, SearchParam p)
        {
            string name = Attribute(p.Field), value = (string)t.Attribute(name);
            int c = name == "created"
                ? System.DateTime.Parse(value, CultureInfo.InvariantCulture).CompareTo(System.DateTime.Parse(p.Value, CultureInfo.InvariantCulture))
                : string.Compare(value, p.Value, StringComparison.OrdinalIgnoreCase);
            // Only eq, gt and lt are known here; the real service also takes other comparison
            // types, which throw in this stub.
            switch (p.Type.ToLowerInvariant())
            {
                case "eq": return c == 0;
                case "gt": return c > 0;
                case "lt": return c < 0;
                default: throw new ArgumentException("Unknown search type " + p.Type);
            }
        }

        // Checks carry their masked account number in CreditCardData, with no card type.
        public TransactionSearchResult searchTransactions(ueSecurityToken Token, SearchParam[] Search, bool MatchAll, string Start, string Limit)
        {
            // Only the key's presence is checked, not whether the gateway knows it.
            if (string.IsNullOrEmpty(Token?.SourceKey)) throw new ArgumentException("Source key missing");
            var search = Search.Where(p => p != null).ToList();
            var found = Store.Open().All.Where(t => MatchAll ? search.All(p => Matches(t, p)) : search.Any(p => Matches(t, p)));
            return new TransactionSearchResult
            {
                Transactions = found.Skip(int.Parse(Start)).Take(int.Parse(Limit)).Select(t => new TransactionObject
                {
                    Response = new TransactionResponse { RefNum = (string)t.Attribute("ref"), AuthCode = (string)t.Attribute("auth"), BatchNum = (string)t.Attribute("batch") },
                    DateTime = System.DateTime.Parse((string)t.Attribute("created"), CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss"),
                    Details = new TransactionDetail { Invoice = (string)t.Attribute("invoice"), Amount = (double)t.Attribute("amount") },
                    Status = (string)t.Attribute("status"),
                    CustomerID = (string)t.Attribute("custid"),
                    AccountHolder = (string)t.Attribute("holder"),
                    CreditCardData = new CreditCardData { CardNumber = (string)t.Attribute("card") ?? (string)t.Attribute("account"), CardType = (string)t.Attribute("cardtype") ?? "" }
                }).ToArray()
            };
        }
    }
}
