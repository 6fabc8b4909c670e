// Stands in for the IPCommerce SDK's transaction processing (CTAExpressLane.TransactionProcessing.*)
// and the gateway behind it. A card is approved when the amount is above 0, the number passes the
// Luhn check and the expiry is not past; a check when the routing number has 9 digits and passes
// the ABA checksum; a sale or return on a token (the id of an earlier transaction) when that
// transaction is recorded; a return by card number when a sale on that card is recorded; a void
// when it names a recorded, unvoided transaction of its class. Otherwise declined with a reason.
using System;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using SecurePayments.Framework;
using SecurePayments.Framework.Configuration;
using SecurePayments.Schema.Messaging.Service.BankCard.BCPDom;
using SecurePayments.Schema.Messaging.Service.BankCard.Credit;
using SecurePayments.Schema.Messaging.Service.ElectronicChecking.ECKDom;

namespace CTAExpressLane.TransactionProcessing
{
    internal static class Gateway
    {
        // Runs one transaction: the decision gives null (approved) or the reason of the decline.
        internal static void Run(PaymentSolution solution, string txnClass, string txnType, string serviceId, decimal amount, string card, string reference, Func<string> decide, ref SuccessArgs success, ref SPErrorArgs error)
        {
            success = null;
            error = null;
            string reason;
            if (solution.Status != PaymentSolutionStatus.Online) reason = "The payment solution is not online.";
            else if (!solution.Supports(txnClass, txnType)) reason = txnClass + " " + txnType + " is not configured on this socket.";
            else if (serviceId != null && !solution.ApplicationSession.Settings.GetServices(txnClass).Any(s => s.IppfServiceId == serviceId)) reason = "Unknown service " + serviceId + ".";
            else if (!MessageHandler.IsRegistered(solution.ApplicationSession.Settings.IppfSocketId)) reason = "No message handler is registered for the socket.";
            else reason = decide();
            if (reason != null)
            {
                error = new SPErrorArgs { TxnStatusMessage = "Declined: " + reason };
                return;
            }
            Record record = Store.Add(txnClass, txnType, amount, card, reference);
            success = new SuccessArgs { SocketTxnId = record.Id, Transaction = record.Serialized, Amt = amount, ApprovalCode = record.ApprovalCode };
            success.OCDSData.Token = record.Id;
        }

        // The card's fingerprint, so the store keeps no card number.
        internal static string CardHash(string pan)
        {
            using (var sha = SHA256.Create())
                return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(pan)));
        }

        internal static bool Luhn(string number)
        {
            if (number.Length < 12 || !number.All(char.IsDigit)) return false;
            int sum = 0;
            for (int i = 0; i < number.Length; i++)
            {
                int d = number[number.Length - 1 - i] - '0';
                if (i % 2 == 1) d = d * 2 > 9 ? d * 2 - 9 : d * 2;
                sum += d;
            }
            return sum % 10 == 0;
        }

        // MMYY or MMYYYY; valid through the end of its month.
        internal static bool NotExpired(string expiration)
        {
            if (expiration == null || (expiration.Length != 4 && expiration.Length != 6) || !expiration.All(char.IsDigit)) return false;
            int month = int.Parse(expiration.Substring(0, 2)), year = int.Parse(expiration.Substring(2));
            if (year < 100) year += 2000;
            return month >= 1 && month <= 12 && new DateTime(year, month, 1).AddMonths(1) > DateTime.Today;
        }

        internal static bool Aba(string routing)
        {
            if (routing == null || routing.Length != 9 || !routing.All(char.IsDigit)) return false;
            int[] w = { 3, 7, 1 };
            return routing.Select((c, i) => (c - '0') * w[i % 3]).Sum() % 10 == 0;
        }

        // The transaction a token or a serialized transaction names, when recorded.
        internal static string Recorded(string id, string txnClass)
        {
            Record record = Store.Find(id);
            if (record == null || record.Class != txnClass) return "No recorded " + txnClass + " transaction " + id + ".";
            return record.Voided ? "Transaction " + id + " is voided." : null;
        }

        internal static void Void(PaymentSolution solution, string txnClass, string serializedTransaction, ref SuccessArgs success, ref SPErrorArgs error)
        {
            string id = Record.IdOf(serializedTransaction);
            Record original = Store.Find(id);
            Run(solution, txnClass, "VOID", null, original == null ? 0 : original.Amount, original == null ? "" : original.Card, id, () => Recorded(id, txnClass), ref success, ref error);
            if (success != null) Store.MarkVoided(id);
        }
    }

    namespace CreditCardProcessing
    {
        public class CCPaymentData
        {
            public decimal Amt;
            public RetailData RetailData;
            public string PAN, Expiration, CVData, TrackData, TransactionId, OrderId, Token;
            public TypeCardType CardType;
            public bool SigCaptured;
            public CVDataInd CVDataInd;
            public POSEntryMode POSEntryMode;

            // The card number, from the track data when the card was swiped.
            internal string Number()
            {
                if (string.IsNullOrEmpty(TrackData)) return PAN ?? "";
                string track = TrackData.TrimStart('%', ';', 'B');
                return new string(track.TakeWhile(char.IsDigit).ToArray());
            }

            internal string CardReason()
            {
                if (Amt <= 0) return "The amount must be above 0.";
                if (!Gateway.Luhn(Number())) return "Invalid card number.";
                return Gateway.NotExpired(Expiration) ? null : "The card has expired.";
            }
        }

        public class VoidFromAuth
        {
            public string SocketTxnId;
        }

        public static class CCSettlementProcessor
        {
            public static bool IsBankcardSettlementSupported(PaymentSolution solution)
            {
                return solution.Supports("BANKCARD");
            }
        }

        public static class CCPaymentProcessor
        {
            public static bool IsCreditSupported(PaymentSolution solution)
            {
                return solution.Supports("CREDIT");
            }

            public static void ProcessAuth(CCPaymentData data, CREDITAUTHMerchantData merchant, PaymentSolution solution, string serviceId, long sequence, long ptlsSequence, ref SuccessArgs success, ref SPErrorArgs error)
            {
                Charge(data, solution, serviceId, "AUTH", ref success, ref error);
            }

            public static void ProcessAuth(CCPaymentData data, PaymentSolution solution, ref SuccessArgs success, ref SPErrorArgs error)
            {
                Charge(data, solution, null, "AUTH", ref success, ref error);
            }

            public static void ProcessReturn(CCPaymentData data, CREDITRETURNMerchantData merchant, PaymentSolution solution, string serviceId, long sequence, long ptlsSequence, ref SuccessArgs success, ref SPErrorArgs error)
            {
                Charge(data, solution, serviceId, "RETURN", ref success, ref error);
            }

            public static void ProcessVoid(string serializedTransaction, VoidFromAuth voidFromAuth, string idtAuthToken, PaymentSolution solution, ref SuccessArgs success, ref SPErrorArgs error)
            {
                Gateway.Void(solution, "CREDIT", serializedTransaction, ref success, ref error);
            }

            private static void Charge(CCPaymentData data, PaymentSolution solution, string serviceId, string txnType, ref SuccessArgs success, ref SPErrorArgs error)
            {
                string token = data.Token;
                Record earlier = string.IsNullOrEmpty(token) ? null : Store.Find(token);
                string card = earlier != null ? earlier.Card : Gateway.CardHash(data.Number());
                Func<string> decide;
                if (!string.IsNullOrEmpty(token)) decide = () => Gateway.Recorded(token, "CREDIT");
                else if (txnType == "RETURN") decide = () => data.CardReason() ?? (Store.HasSale(card) ? null : "No recorded sale on this card.");
                else decide = data.CardReason;
                Gateway.Run(solution, "CREDIT", txnType, serviceId, data.Amt, card, token, decide, ref success, ref error);
            }
        }
    }

    namespace ACHProcessing
    {
        public class ACHPaymentData
        {
            public string AccountNumber, CheckNumber, RoutingNumber, PostalCode, TransactionId;
            public decimal Amount;
            public UseType UseType;
            public Name Name;
            public Address Address;
            public ContactInfo ContactInfo;
            public OwnerType OwnerType;
            public SECCode SECCode;
        }

        public class ReversalOrVoidFromCheck
        {
            public string SocketTxnId;
        }

        public static class ACHProcessor
        {
            public static void ProcessCheck(ACHPaymentData data, PaymentSolution solution, ref SuccessArgs success, ref SPErrorArgs error)
            {
                Gateway.Run(solution, "ACH", "CHECK", null, data.Amount, Gateway.CardHash(data.RoutingNumber + "/" + data.AccountNumber), null,
                    () => Gateway.Aba(data.RoutingNumber) ? null : "Invalid routing number.", ref success, ref error);
            }

            public static void ProcessVoid(string serializedTransaction, ReversalOrVoidFromCheck reversal, PaymentSolution solution, ref SuccessArgs success, ref SPErrorArgs error)
            {
                Gateway.Void(solution, "ACH", serializedTransaction, ref success, ref error);
            }
        }
    }

    namespace RDCProcessing
    {
        public static class RDCProcessor
        {
            public static bool IsRDCSupported(PaymentSolution solution)
            {
                return solution.Supports("RDC");
            }
        }
    }

    namespace PINDEBITProcessing
    {
        public static class PINDEBITPaymentProcessor
        {
            public static bool IsPinDebitSupported(PaymentSolution solution)
            {
                return solution.Supports("PINDEBIT");
            }
        }
    }
}
