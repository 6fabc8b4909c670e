// Stand-in for the USAePay .NET client library (USAePayAPI.USAePay and BatchStatus): the transaction
// fields, calls, results and StatusChange event that 004 UsaepayComponents uses, worked against the
// stand-in's transaction store (Store.cs) instead of the gateway's servers.
using System;
using System.Globalization;
using System.Linq;
using USAePayAPI.Gateway;

namespace USAePayAPI
{
    public delegate void StatusChangeEventHandler(bool done, string status);

    public class BatchStatus
    {
        public string BatchID { get; set; }
        public int TransactionCount { get; set; }
        public string Status { get; set; }
        public decimal Total { get; set; }
    }

    public class USAePay
    {
        public event StatusChangeEventHandler StatusChange;

        public string SourceKey { get; set; }
        public string Pin { get; set; }
        public string Invoice { get; set; }
        public decimal Amount { get; set; }
        public decimal Tax { get; set; }
        public string Description { get; set; }
        public string CardHolder { get; set; }
        public string CardNumber { get; set; }
        public string CustID { get; set; }
        public string PoNum { get; set; }
        public string RefNum { get; set; }
        public string CardExp { get; set; }
        public string Cvv2 { get; set; }
        public string AvsStreet { get; set; }
        public string AvsZip { get; set; }
        public bool CustReceipt { get; set; }
        public string CustEmail { get; set; }
        public string MagStripe { get; set; }
        public bool CardPresent { get; set; }
        public bool IgnoreDupe { get; set; }
        public string BillingFirstName { get; set; }
        public string BillingPhone { get; set; }
        public string CheckRouting { get; set; }
        public string CheckAccount { get; set; }
        public string SSN { get; set; }
        public string DLnum { get; set; }
        public string DLstate { get; set; }

        /// <summary>
        /// Gives the file URI of the transaction store rather than a gateway web address, and it
        /// cannot be set.
        /// </summary>
        public string GatewayURL => new Uri(Store.Open().FilePath).AbsoluteUri;
        public string ACSUrl { get; private set; }
        public string ResultCode { get; private set; }
        public string AuthCode { get; private set; }
        public string ResultRefNum { get; private set; }
        // The stand-in checks no address: the AVS result is empty, never missing.
        public string AvsResult { get; private set; } = "";
        public string Cvv2Result { get; private set; }
        public string ErrorCode { get; private set; }
        public string ErrorMesg { get; private set; }

        object[] Details() => new object[] { Store.A("invoice", Invoice), Store.A("description", Description), Store.A("ponum", PoNum), Store.A("custid", CustID), Store.A("tax", Tax) };
        object[] Card() => new object[] { Store.A("holder", CardHolder), Store.A("card", Store.Mask(CardNumber)), Store.A("cardtype", Store.CardType(CardNumber)), Store.A("exp", CardExp), Details() };
        object[] Check() => new object[] { Store.A("holder", BillingFirstName), Store.A("account", Store.Mask(CheckAccount)), Details() };

        /// <summary>
        /// Pin, Cvv2, AvsStreet, AvsZip, MagStripe, CardPresent, IgnoreDupe, CustReceipt and
        /// CustEmail are never read by these calls, so they change no outcome here, unlike the real
        /// library, which sends them to the gateway.
        /// </summary>
        public void Sale() => Run("Sale", s => s.Run(SourceKey, "S", Amount, Store.CardDecline(Amount, CardNumber, CardExp), Store.A("acct", Store.Hash(CardNumber)), Card()));
        public void QuickSale(string refNum) => Run("Sale", s => s.OnToken(SourceKey, refNum, false, Amount, Details()));
        public void Credit() => Run("Credit", s => s.Credit(SourceKey, "C", Amount, Store.CardDecline(Amount, CardNumber, CardExp), Store.Hash(CardNumber), Card()));
        public void eCheckCredit() => Run("Check credit", s => s.Credit(SourceKey, "KC", Amount, Store.CheckDecline(CheckRouting), Store.Hash(CheckRouting + CheckAccount), Check()));
        public void Void(string refNum) => Run("Void", s => s.Void(SourceKey, refNum));

        void Run(string what, Func<Store, Outcome> call)
        {
            StatusChange?.Invoke(false, what + " in progress");
            var outcome = call(Store.Open());
            // ErrorCode is never set and stays null, while the real library fills it when the
            // gateway reports an error; Cvv2Result and ACSUrl also stay null.
            ResultCode = outcome.Code;
            ResultRefNum = outcome.RefNum;
            AuthCode = outcome.AuthCode;
            ErrorMesg = outcome.Error;
            StatusChange?.Invoke(true, what + (outcome.Code == "A" ? " approved" : ": " + outcome.Error));
        }

        // "0" is the open batch.
        public USAePayAPI.BatchStatus BatchStatus(string batchId)
        {
            var store = Store.Open();
            int id = batchId == "0" ? store.Batch : int.Parse(batchId);
            var batch = store.All.Where(t => (int)t.Attribute("batch") == id).ToList();
            return new USAePayAPI.BatchStatus
            {
                BatchID = id.ToString(),
                TransactionCount = batch.Count,
                Status = id == store.Batch ? "Open" : "Closed",
                Total = batch.Where(t => (string)t.Attribute("status") != "V")
                    .Sum(t => decimal.Parse((string)t.Attribute("amount"), CultureInfo.InvariantCulture) * (((string)t.Attribute("type")).EndsWith("C") ? -1 : 1))
            };
        }

        public USAePayAPI.BatchStatus BatchSummary(string batchId) => BatchStatus(batchId);

        public USAePayAPI.BatchStatus CloseBatch(string batchId)
        {
            var store = Store.Open();
            string id = batchId == "0" ? store.Batch.ToString() : batchId;
            if (id == store.Batch.ToString()) store.CloseBatch();
            return BatchStatus(id);
        }
    }
}
