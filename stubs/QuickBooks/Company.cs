// Stand-in for a QuickBooks company file and for QuickBooks' answers to the requests made on it.
// The company is an XML file: under its root stand the records (CustomerRet, InvoiceRet,
// SalesReceiptRet, ReceivePaymentRet, CreditMemoRet, PaymentMethodRet, AccountRet, DepositRet,
// ARRefundCreditCardRet, DataExtDefRet, CompanyRet), each with the fields that the SDK's Ret
// interface names, and the Subscriptions that add-ons made. Queries filter the records, Add, Mod,
// Void and Del change them and save the file.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;

namespace Interop.QBFC8
{
    internal sealed class Company
    {
        private const string UndepositedFunds = "Undeposited Funds";
        private static readonly string[] TxnKinds = { "Invoice", "SalesReceipt", "ReceivePayment", "CreditMemo", "Deposit", "ARRefundCreditCard" };
        private readonly string path;
        private XElement file;

        internal Company(string path)
        {
            this.path = path;
        }

        private sealed class RequestError : Exception
        {
            internal readonly int Code;
            internal RequestError(int code, string message) : base(message) { Code = code; }
        }

        /// <summary>Answers a message set; the file is read before and saved after, so that sessions
        /// on the same company see each other's changes.</summary>
        internal XElement Process(XElement requests)
        {
            file = XElement.Load(path);
            XElement onError = requests.Element("Attributes")?.Element("OnError");
            bool stopOnError = onError == null || onError.Value == "roeStop";
            var responses = new XElement("ResponseList");
            foreach (XElement request in requests.Elements().Where(e => e.Name.LocalName.EndsWith("Rq")))
            {
                XElement response = Answer(request);
                responses.Add(response);
                if (stopOnError && (int)response.Element("StatusCode") >= 1000) break;
            }
            file.Save(path);
            return new XElement("MsgsRs", responses);
        }

        private XElement Answer(XElement request)
        {
            string name = request.Name.LocalName;
            name = name.Substring(0, name.Length - 2);
            try
            {
                if (name.EndsWith("Query"))
                {
                    string kind = name.Substring(0, name.Length - 5);
                    if (kind == "Host") return Response(name, 0, Host());
                    if (kind == "Company") return Response(name, 0, file.Element("CompanyRet"));
                    if (kind == "UIExtensionSubscription") return QuerySubscriptions(request);
                    List<XElement> found = Query(kind, request);
                    return Response(name, found.Count == 0 ? 1 : 0, new XElement("Detail", new XAttribute("Ret", kind + "RetList"), found));
                }
                if (name.EndsWith("SubscriptionAdd")) return Response(name, 0, Subscribe(name.Substring(0, name.Length - 15), request));
                if (name == "SubscriptionDel") return DeleteSubscriptions(request);
                if (name == "TxnVoid") return Response(name, 0, Void(request));
                if (name == "TxnDel") return Response(name, 0, Delete(request));
                if (name == "DataExtMod") return Response(name, 0, SetDataExt(request));
                if (name == "DataExtDefDel") return Response(name, 0, DeleteDataExtDef(request));
                if (name.EndsWith("Mod")) return Response(name, 0, Modify(name.Substring(0, name.Length - 3), request));
                if (name.EndsWith("Add")) return Response(name, 0, Add(name.Substring(0, name.Length - 3), request));
                throw new RequestError(3040, "The request " + request.Name + " is not supported by QuickBooks.");
            }
            catch (RequestError ex)
            {
                return Response(name, ex.Code, null, ex.Message);
            }
        }

        private static XElement Response(string name, int code, XElement detail, string message = null)
        {
            var response = new XElement("Response",
                new XElement("StatusCode", code),
                new XElement("StatusSeverity", code == 0 ? "Info" : code < 1000 ? "Warn" : "Error"),
                new XElement("StatusMessage", message ?? (code == 0 ? "Status OK" : "A query request did not find a matching object in QuickBooks")),
                new XElement("Type", "rt" + name + "Rs"));
            if (detail != null && code == 0)
                response.Add(detail.Name == "Detail" ? detail : new XElement("Detail", new XAttribute("Ret", detail.Name.LocalName), detail.Elements()));
            return response;
        }

        private static XElement Host()
        {
            // ProductName is a fixed text in this stub, whereas QuickBooks reports the name of its
            // own installed edition. The supported versions come from the session manager stub's
            // list, not from any installed QuickBooks.
            return new XElement("HostRet", new XElement("ProductName", "QuickBooks stand-in"),
                new XElement("SupportedQBXMLVersionList", QBSessionManagerClass.SupportedVersions.Select(v => new XElement("Item", v))));
        }

        private static string Field(XElement record, string name)
        {
            return (string)record.Element(name);
        }

        private static string Id(XElement record)
        {
            return Field(record, "TxnID") ?? Field(record, "ListID");
        }

        private static string Stamp()
        {
            return DateTime.Now.Ticks.ToString(CultureInfo.InvariantCulture);
        }

        private string NewId()
        {
            int next = (int?)file.Attribute("nextID") ?? 1;
            file.SetAttributeValue("nextID", next + 1);
            return next.ToString("X") + "-" + (DateTime.Now.Ticks / 10000000).ToString(CultureInfo.InvariantCulture);
        }

        private static void SetField(XElement record, string name, object value)
        {
            record.SetElementValue(name, value is string ? value : Value.Text(value));
        }

        // ---- queries ----

        private static List<string> Items(XElement request, string list)
        {
            return request.Descendants(list)
                .Where(l => !l.Ancestors().Any(a => a.Name == "EntityFilter" || a.Name == "AccountFilter"))
                .SelectMany(l => l.Elements()).Select(e => e.Value).ToList();
        }

        private static string Text(XElement request, string name)
        {
            return (string)request.Descendants(name).FirstOrDefault();
        }

        private static bool Matches(string value, string criterion, string pattern)
        {
            value = (value ?? "").ToUpperInvariant();
            pattern = pattern.ToUpperInvariant();
            if (criterion == "mcStartsWith") return value.StartsWith(pattern);
            if (criterion == "mcEndsWith") return value.EndsWith(pattern);
            if (criterion == "mcContains") return value.Contains(pattern);
            return value == pattern;
        }

        private static int CompareRefNumbers(string a, string b)
        {
            long x, y;
            if (long.TryParse(a, out x) && long.TryParse(b, out y)) return x.CompareTo(y);
            return string.CompareOrdinal(a, b);
        }

        private IEnumerable<XElement> Records(string kind)
        {
            if (kind == "Transaction")
                return TxnKinds.SelectMany(k => file.Elements(k + "Ret")).Select(Transaction);
            if (kind == "ReceivePaymentToDeposit")
                return file.Elements().Where(r => (r.Name == "ReceivePaymentRet" || r.Name == "SalesReceiptRet")
                    && (string)r.Element("DepositToAccountRef")?.Element("FullName") == UndepositedFunds
                    && r.Element("DepositTxnID") == null && Value.Amount(r, "TotalAmount") != 0).Select(ToDeposit);
            return file.Elements(kind + "Ret");
        }

        private List<XElement> Query(string kind, XElement request)
        {
            IEnumerable<XElement> found = Records(kind);
            List<string> ids = Items(request, "TxnIDList").Concat(Items(request, "ListIDList")).ToList();
            if (ids.Count > 0) found = found.Where(r => ids.Contains(Id(r)));
            List<string> refs = Items(request, "RefNumberList");
            if (refs.Count > 0) found = found.Where(r => refs.Contains(Field(r, "RefNumber")));
            List<string> names = Items(request, "FullNameList");
            if (names.Count > 0) found = found.Where(r => names.Contains(Field(r, "FullName") ?? Field(r, "Name"), StringComparer.OrdinalIgnoreCase));
            XElement nameFilter = request.Descendants("NameFilter").FirstOrDefault();
            if (nameFilter != null)
                found = found.Where(r => Matches(Field(r, "FullName") ?? Field(r, "Name"), Text(nameFilter, "MatchCriterion"), Text(nameFilter, "Name") ?? ""));
            XElement refFilter = request.Descendants("RefNumberFilter").FirstOrDefault();
            if (refFilter != null)
                found = found.Where(r => Matches(Field(r, "RefNumber"), Text(refFilter, "MatchCriterion"), Text(refFilter, "RefNumber") ?? ""));
            string fromRef = Text(request, "FromRefNumber"), toRef = Text(request, "ToRefNumber");
            if (!string.IsNullOrEmpty(fromRef)) found = found.Where(r => Field(r, "RefNumber") != null && CompareRefNumbers(Field(r, "RefNumber"), fromRef) >= 0);
            if (!string.IsNullOrEmpty(toRef)) found = found.Where(r => Field(r, "RefNumber") != null && CompareRefNumbers(Field(r, "RefNumber"), toRef) <= 0);
            string fromDate = Text(request, "FromTxnDate"), toDate = Text(request, "ToTxnDate");
            if (!string.IsNullOrEmpty(fromDate)) found = found.Where(r => string.CompareOrdinal(Field(r, "TxnDate"), fromDate) >= 0);
            if (!string.IsNullOrEmpty(toDate)) found = found.Where(r => string.CompareOrdinal(Field(r, "TxnDate"), toDate) <= 0);
            string paid = Text(request, "PaidStatus");
            if (paid == "psNotPaidOnly") found = found.Where(r => Field(r, "IsPaid") != "true");
            if (paid == "psPaidOnly") found = found.Where(r => Field(r, "IsPaid") == "true");
            XElement entity = request.Descendants("EntityFilter").FirstOrDefault();
            if (entity != null)
            {
                List<string> wanted = entity.Descendants().Where(e => !e.HasElements).Select(e => e.Value).ToList();
                found = found.Where(r => r.Element("CustomerRef") != null && r.Element("CustomerRef").Elements().Any(e => wanted.Contains(e.Value, StringComparer.OrdinalIgnoreCase)));
            }
            XElement account = request.Descendants("AccountFilter").FirstOrDefault();
            if (account != null)
            {
                List<string> wanted = account.Descendants().Where(e => !e.HasElements).Select(e => e.Value).ToList();
                found = found.Where(r => r.Elements().Any(e => e.Name.LocalName.EndsWith("AccountRef") && e.Elements().Any(f => wanted.Contains(f.Value, StringComparer.OrdinalIgnoreCase))));
            }
            List<string> accountTypes = Items(request, "AccountTypeList");
            string accountType = Text(request, "AccountType");
            if (accountType != null) accountTypes.Add(accountType);
            if (accountTypes.Count > 0) found = found.Where(r => accountTypes.Contains(Field(r, "AccountType")));

            bool linked = Text(request, "IncludeLinkedTxns") == "true";
            bool lines = Text(request, "IncludeLineItems") == "true";
            bool dataExt = Items(request, "OwnerIDList").Count > 0;
            var result = new List<XElement>();
            foreach (XElement record in found)
            {
                var copy = new XElement(record);
                if (!linked) copy.Elements("LinkedTxnList").Remove();
                if (!lines) copy.Elements().Where(e => e.Name.LocalName.EndsWith("LineRetList") || e.Name == "AppliedToTxnRetList").Remove();
                if (!dataExt) copy.Elements("DataExtRetList").Remove();
                copy.Elements("DepositTxnID").Remove();
                result.Add(copy);
            }
            string max = Text(request, "MaxReturned");
            return max == null ? result : result.Take(int.Parse(max)).ToList();
        }

        private static double Total(XElement record)
        {
            if (record.Name == "DepositRet") return Value.Amount(record, "DepositTotal");
            if (record.Name == "ARRefundCreditCardRet") return Value.Amount(record, "TotalAmount");
            return record.Element("TotalAmount") != null ? Value.Amount(record, "TotalAmount")
                : Value.Amount(record, "Subtotal") + Value.Amount(record, "SalesTaxTotal");
        }

        private static XElement Transaction(XElement record)
        {
            string kind = record.Name.LocalName.Substring(0, record.Name.LocalName.Length - 3);
            return new XElement("TransactionRet", new XElement("TxnType", "tt" + kind), record.Element("TxnID"),
                record.Element("TxnDate"), record.Element("RefNumber"), record.Element("CustomerRef"),
                new XElement("Amount", Value.Text(Total(record))), record.Element("Memo"));
        }

        private static XElement ToDeposit(XElement record)
        {
            string kind = record.Name.LocalName.Substring(0, record.Name.LocalName.Length - 3);
            return new XElement("ReceivePaymentToDepositRet", record.Element("TxnID"), new XElement("TxnType", "tt" + kind),
                record.Element("CustomerRef"), record.Element("TxnDate"), record.Element("RefNumber"),
                new XElement("Amount", Value.Text(Total(record))));
        }

        // ---- changes ----

        private XElement Find(string kind, string id)
        {
            XElement record = file.Elements(kind + "Ret").FirstOrDefault(r => Id(r) == id);
            if (record == null) throw new RequestError(3120, "Object \"" + id + "\" specified in the request cannot be found.");
            return record;
        }

        private static readonly Dictionary<string, string> RefLists = new Dictionary<string, string>
        {
            { "CustomerRef", "Customer" }, { "EntityRef", "Customer" }, { "PaymentMethodRef", "PaymentMethod" },
            { "ARAccountRef", "Account" }, { "DepositToAccountRef", "Account" }, { "RefundFromAccountRef", "Account" }, { "AccountRef", "Account" },
            { "ListObjRef", "Customer" }
        };

        /// <summary>Fills a reference's ListID and FullName from the list it names.</summary>
        private XElement Resolve(XElement reference)
        {
            string list;
            if (!RefLists.TryGetValue(reference.Name.LocalName, out list)) return reference;
            string listId = Field(reference, "ListID"), fullName = Field(reference, "FullName");
            XElement target = file.Elements(list + "Ret").FirstOrDefault(r => listId != null ? Field(r, "ListID") == listId
                : string.Equals(Field(r, "FullName") ?? Field(r, "Name"), fullName, StringComparison.OrdinalIgnoreCase));
            if (target == null)
                throw new RequestError(3140, "There is an invalid reference to QuickBooks " + list + " \"" + (listId ?? fullName) + "\" in the request.");
            return new XElement(reference.Name, new XElement("ListID", Field(target, "ListID")), new XElement("FullName", Field(target, "FullName") ?? Field(target, "Name")));
        }

        private XElement Modify(string kind, XElement request)
        {
            XElement record = Find(kind, Field(request, "TxnID") ?? Field(request, "ListID"));
            if (Field(request, "EditSequence") != Field(record, "EditSequence"))
                throw new RequestError(3200, "The provided edit sequence \"" + Field(request, "EditSequence") + "\" is out-of-date.");
            foreach (XElement field in request.Elements().Where(e => e.Name != "TxnID" && e.Name != "ListID" && e.Name != "EditSequence"))
            {
                XElement value = field.Name.LocalName.EndsWith("Ref") ? Resolve(field) : new XElement(field);
                XElement old = record.Element(field.Name);
                if (old != null) old.ReplaceWith(value); else record.Add(value);
            }
            SetField(record, "EditSequence", Stamp());
            SetField(record, "TimeModified", DateTime.Now.ToString("s"));
            return new XElement(record);
        }

        private XElement Add(string kind, XElement request)
        {
            bool isList = kind == "Customer" || kind == "PaymentMethod" || kind == "Account" || kind == "DataExtDef";
            var record = new XElement(kind + "Ret");
            if (kind != "DataExtDef") record.Add(new XElement(isList ? "ListID" : "TxnID", NewId()));
            record.Add(new XElement("TimeCreated", DateTime.Now.ToString("s")), new XElement("EditSequence", Stamp()));
            foreach (XElement field in request.Elements())
                record.Add(field.Name.LocalName.EndsWith("Ref") ? Resolve(field) : new XElement(field));
            string name = Field(record, kind == "DataExtDef" ? "DataExtName" : "Name");
            if (isList && name != null)
            {
                if (file.Elements(kind + "Ret").Any(r => string.Equals(Field(r, "Name") ?? Field(r, "DataExtName"), name, StringComparison.OrdinalIgnoreCase)))
                    throw new RequestError(3100, "The name \"" + name + "\" of the list element is already in use.");
                if (record.Element("FullName") == null) SetField(record, "FullName", name);
            }
            if (!isList && record.Element("TxnDate") == null) SetField(record, "TxnDate", DateTime.Today);
            if (kind == "ReceivePayment") ApplyPayment(record);
            if (kind == "Deposit") Deposit(record);
            if (kind == "ARRefundCreditCard") Refund(record);
            file.Add(record);
            return new XElement(record);
        }

        private void ApplyPayment(XElement payment)
        {
            if (payment.Element("DepositToAccountRef") == null)
                payment.Add(Resolve(new XElement("DepositToAccountRef", new XElement("FullName", UndepositedFunds))));
            var applied = new XElement("AppliedToTxnRetList");
            // Only explicit AppliedToTxnAdd entries move invoice balances here. An IsAutoApply
            // flag in the request is copied in as a plain field and applies nothing, whereas
            // QuickBooks applies the payment to the customer's open invoices itself when that flag
            // is true.
            foreach (XElement add in payment.Descendants("AppliedToTxnAdd").ToList())
            {
                XElement invoice = Find("Invoice", Field(add, "TxnID"));
                double amount = Value.Amount(add, "PaymentAmount");
                double balance = Math.Round(Value.Amount(invoice, "BalanceRemaining") - amount, 2);
                if (amount <= 0 || balance < 0)
                    throw new RequestError(3250, "The payment amount " + Value.Text(amount) + " is not valid for invoice " + Field(invoice, "RefNumber") + ".");
                SetField(invoice, "BalanceRemaining", balance);
                SetField(invoice, "IsPaid", balance == 0);
                Link(invoice, "ttReceivePayment", payment, amount);
                applied.Add(new XElement("AppliedToTxnRet", invoice.Element("TxnID"), new XElement("TxnType", "ttInvoice"),
                    invoice.Element("TxnDate"), invoice.Element("RefNumber"), new XElement("BalanceRemaining", Value.Text(balance)),
                    new XElement("Amount", Value.Text(amount))));
            }
            payment.Elements().Where(e => e.Descendants("AppliedToTxnAdd").Any() || e.Name == "AppliedToTxnAdd").Remove();
            payment.Add(applied);
            if (payment.Element("TotalAmount") == null) SetField(payment, "TotalAmount", applied.Elements().Sum(a => Value.Amount(a, "Amount")));
        }

        private static void Link(XElement target, string txnType, XElement source, double amount)
        {
            XElement links = target.Element("LinkedTxnList");
            if (links == null) target.Add(links = new XElement("LinkedTxnList"));
            links.Add(new XElement("LinkedTxn", source.Element("TxnID"), new XElement("TxnType", txnType),
                source.Element("TxnDate"), source.Element("RefNumber"), new XElement("Amount", Value.Text(amount))));
        }

        /// <summary>Takes back what a payment did to the invoices it paid.</summary>
        private void Unapply(XElement payment)
        {
            foreach (XElement applied in payment.Descendants("AppliedToTxnRet"))
            {
                XElement invoice = file.Elements("InvoiceRet").FirstOrDefault(r => Id(r) == Field(applied, "TxnID"));
                if (invoice == null) continue;
                double balance = Value.Amount(invoice, "BalanceRemaining") + Value.Amount(applied, "Amount");
                SetField(invoice, "BalanceRemaining", balance);
                SetField(invoice, "IsPaid", balance == 0);
                invoice.Descendants("LinkedTxn").Where(l => Field(l, "TxnID") == Id(payment)).Remove();
            }
            payment.Elements("AppliedToTxnRetList").Remove();
        }

        private void Deposit(XElement deposit)
        {
            var lines = new XElement("DepositLineRetList");
            foreach (XElement paymentLine in deposit.Descendants("PaymentLine").ToList())
            {
                string id = Field(paymentLine, "PaymentTxnID");
                XElement payment = Records("ReceivePaymentToDeposit").FirstOrDefault(r => Id(r) == id);
                if (payment == null) throw new RequestError(3120, "Payment \"" + id + "\" is not waiting for deposit.");
                file.Elements().First(r => Id(r) == id).Add(new XElement("DepositTxnID", Field(deposit, "TxnID")));
                lines.Add(new XElement("DepositLineRet", new XElement("TxnID", id), payment.Element("TxnType"), payment.Element("Amount")));
            }
            deposit.Elements("DepositLineAddList").Remove();
            deposit.Add(lines);
            SetField(deposit, "DepositTotal", lines.Elements().Sum(l => Value.Amount(l, "Amount")));
        }

        private void Refund(XElement refund)
        {
            double total = 0;
            foreach (XElement add in refund.Descendants("RefundAppliedToTxnAdd").ToList())
            {
                XElement memo = Find("CreditMemo", Field(add, "TxnID"));
                double amount = Value.Amount(add, "RefundAmount");
                double remaining = Math.Round(Value.Amount(memo, "CreditRemaining") - amount, 2);
                if (amount <= 0 || remaining < 0)
                    throw new RequestError(3250, "The refund amount " + Value.Text(amount) + " is more than the credit remaining on " + Field(memo, "RefNumber") + ".");
                SetField(memo, "CreditRemaining", remaining);
                Link(memo, "ttARRefundCreditCard", refund, amount);
                total += amount;
            }
            if (refund.Element("TotalAmount") == null) SetField(refund, "TotalAmount", total);
        }

        private static string KindOf(string typeName, string prefix)
        {
            return typeName.StartsWith(prefix) ? typeName.Substring(prefix.Length) : typeName;
        }

        private XElement Void(XElement request)
        {
            XElement record = Find(KindOf(Field(request, "TxnVoidType"), "tvt"), Field(request, "TxnID"));
            Unapply(record);
            foreach (string amount in new[] { "TotalAmount", "Subtotal", "SalesTaxTotal", "BalanceRemaining", "DepositTotal", "CreditRemaining" })
                if (record.Element(amount) != null) SetField(record, amount, 0.0);
            SetField(record, "Memo", "VOID: " + Field(record, "Memo"));
            SetField(record, "EditSequence", Stamp());
            return new XElement("TxnVoidRet", request.Element("TxnVoidType"), request.Element("TxnID"));
        }

        private XElement Delete(XElement request)
        {
            XElement record = Find(KindOf(Field(request, "TxnDelType"), "tdt"), Field(request, "TxnID"));
            Unapply(record);
            record.Remove();
            return new XElement("TxnDelRet", request.Element("TxnDelType"), request.Element("TxnID"), new XElement("TimeDeleted", DateTime.Now.ToString("s")));
        }

        private XElement SetDataExt(XElement request)
        {
            string name = Text(request, "DataExtName");
            if (!file.Elements("DataExtDefRet").Any(d => Field(d, "DataExtName") == name))
                throw new RequestError(3120, "The custom field \"" + name + "\" is not defined.");
            XElement reference = Resolve(request.Descendants("ListObjRef").First());
            // The owner is always looked up among Customer records, whatever list type the request
            // names. QuickBooks also accepts custom fields on other list types, such as vendors,
            // employees and items.
            XElement record = Find("Customer", Field(reference, "ListID"));
            XElement list = record.Element("DataExtRetList");
            if (list == null) record.Add(list = new XElement("DataExtRetList"));
            list.Elements("DataExtRet").Where(d => Field(d, "DataExtName") == name).Remove();
            // DataExtType is always STR255TYPE in this stub, whereas QuickBooks reports the type
            // given in the field's definition.
            var dataExt = new XElement("DataExtRet", new XElement("OwnerID", Text(request, "OwnerID")), new XElement("DataExtName", name),
                new XElement("DataExtType", "STR255TYPE"), new XElement("DataExtValue", Text(request, "DataExtValue")));
            list.Add(dataExt);
            return dataExt;
        }

        private XElement DeleteDataExtDef(XElement request)
        {
            string name = Text(request, "DataExtName");
            XElement definition = file.Elements("DataExtDefRet").FirstOrDefault(d => Field(d, "DataExtName") == name);
            if (definition == null) throw new RequestError(3120, "The custom field \"" + name + "\" is not defined.");
            definition.Remove();
            file.Descendants("DataExtRet").Where(d => Field(d, "DataExtName") == name).Remove();
            return new XElement("DataExtDefRet", new XElement("OwnerID", Text(request, "OwnerID")), new XElement("DataExtName", name));
        }

        // ---- subscriptions ----

        private XElement Subscriptions()
        {
            XElement subscriptions = file.Element("Subscriptions");
            if (subscriptions == null) file.Add(subscriptions = new XElement("Subscriptions"));
            return subscriptions;
        }

        private static string Subscriber(XElement request)
        {
            Guid id;
            string text = Text(request, "SubscriberID");
            if (!Guid.TryParse(text, out id) || id == Guid.Empty)
                throw new RequestError(3010, "The subscriber ID \"" + text + "\" is not valid.");
            return id.ToString("B");
        }

        private XElement Subscribe(string kind, XElement request)
        {
            string type = kind == "DataEvent" ? "stData" : kind == "UIEvent" ? "stUI" : "stUIExtension";
            string subscriber = Subscriber(request);
            if (type != "stUIExtension" && Subscriptions().Elements().Any(s => (string)s.Attribute("Type") == type && Field(s, "SubscriberID") == subscriber))
                throw new RequestError(3100, "A subscription of type " + type + " already exists for subscriber " + subscriber + ".");
            var subscription = new XElement(kind + "SubscriptionRet", new XAttribute("Type", type), request.Elements());
            subscription.SetElementValue("SubscriberID", subscriber);
            Subscriptions().Add(subscription);
            return subscription;
        }

        private XElement QuerySubscriptions(XElement request)
        {
            string subscriber = Subscriber(request);
            List<XElement> found = Subscriptions().Elements().Where(s => (string)s.Attribute("Type") == "stUIExtension" && Field(s, "SubscriberID") == subscriber).ToList();
            return Response("UIExtensionSubscriptionQuery", found.Count == 0 ? 1 : 0, new XElement("Detail", new XAttribute("Ret", "UIExtensionSubscriptionRetList"), found.Select(s => new XElement(s))));
        }

        private XElement DeleteSubscriptions(XElement request)
        {
            string subscriber = Subscriber(request), type = Text(request, "SubscriptionType");
            List<XElement> found = Subscriptions().Elements().Where(s => (string)s.Attribute("Type") == type && Field(s, "SubscriberID") == subscriber).ToList();
            if (found.Count == 0) return Response("SubscriptionDel", 1, null, "No subscription of type " + type + " was found for subscriber " + subscriber + ".");
            found.ForEach(s => s.Remove());
            return Response("SubscriptionDel", 0, new XElement("SubscriptionDelRet", new XElement("SubscriberID", subscriber), new XElement("SubscriptionType", type)));
        }
    }
}
