// Stand-in for the USAePay gateway's SOAP server (rpc/encoded, namespace urn:usaepay): answers on
// 127.0.0.1, at the port of the setting Port (USAePay.config), the calls that 004's own UsaepaySoap
// proxy makes (runTransaction with the command "check", runQuickSale, runQuickCredit), against the
// stand-in's transaction store (Store.cs), the same one the client library uses.
using System;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Xml.Linq;
using USAePayAPI.Gateway;

static class Program
{
    static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/", Xsi = "http://www.w3.org/2001/XMLSchema-instance", Tns = "urn:usaepay";

    static void Main()
    {
        string prefix = "http://127.0.0.1:" + Store.Setting("Port", "8790") + "/";
        var listener = new HttpListener();
        listener.Prefixes.Add(prefix);
        listener.Start();
        Console.WriteLine("USAePay gateway stand-in on " + prefix + ", store " + Store.Open().FilePath);
        while (true)
        {
            var context = listener.GetContext();
            XElement body;
            try
            {
                body = XDocument.Load(context.Request.InputStream).Root.Elements(Soap + "Body").Single();
                string method = body.Elements().First().Name.LocalName;
                Reply(context, 200, new XElement(Tns + (method + "Response"), Answer(body, method)));
            }
            catch (Exception ex)
            {
                Reply(context, 500, new XElement(Soap + "Fault", new XElement("faultcode", "soap:Server"), new XElement("faultstring", ex.Message)));
            }
        }
    }

    // The call's member of that name, following the href of an encoded multi-reference.
    static XElement Arg(XElement body, XElement parent, string name)
    {
        var e = parent?.Elements().FirstOrDefault(x => x.Name.LocalName == name);
        string href = (string)e?.Attribute("href");
        return href == null ? e : body.Elements().Single(x => (string)x.Attribute("id") == href.TrimStart('#'));
    }

    static XElement Answer(XElement body, string method)
    {
        var call = body.Elements().First();
        Func<XElement, string, XElement> arg = (parent, name) => Arg(body, parent, name);
        // Any non-empty SourceKey is accepted and the PinHash is never read, whereas the real
        // gateway rejects a key it does not know.
        string key = (string)arg(arg(call, "Token"), "SourceKey");
        var parameters = arg(call, "Parameters");
        var details = arg(method == "runTransaction" ? parameters : call, "Details");
        decimal amount = decimal.Parse((string)arg(details, "Amount") ?? "0", CultureInfo.InvariantCulture);
        var fields = new[] { "Invoice", "Description", "PONum", "Tax" }.Select(f => Store.A(f.ToLowerInvariant(), (string)arg(details, f))).ToArray();
        var store = Store.Open();
        Outcome outcome;
        switch (method)
        {
            case "runTransaction":
                var check = arg(parameters, "CheckData");
                string command = (string)arg(parameters, "Command"), routing = (string)arg(check, "Routing"), account = (string)arg(check, "Account");
                // Only the check command is served here, while the real runTransaction also takes
                // card commands such as sale and credit; any other command comes back as a SOAP
                // fault.
                if (command != "check") throw new NotSupportedException("Command not supported: " + command);
                outcome = store.Run(key, "K", amount, Store.CheckDecline(routing), fields, Store.A("holder", (string)arg(parameters, "AccountHolder")),
                    Store.A("custid", (string)arg(parameters, "CustomerID")), Store.A("account", Store.Mask(account)), Store.A("acct", Store.Hash(routing + account)));
                break;
            case "runQuickSale":
            case "runQuickCredit":
                outcome = store.OnToken(key, (string)arg(call, "RefNum"), method == "runQuickCredit", amount, fields);
                break;
            default:
                throw new NotSupportedException("Method not supported: " + method);
        }
        // No address is checked: AvsResult is empty.
        Func<string, string, XElement> text = (name, value) => new XElement(name, new XAttribute(Xsi + "type", "xsd:string"), value);
        // The reply carries only these six members, fewer than the real TransactionResponse, which
        // also reports values such as the batch number and the card code result.
        return new XElement(method + "Return", new XAttribute(Xsi + "type", "tns:TransactionResponse"),
            text("ResultCode", outcome.Code), text("Result", outcome.Code == "A" ? "Approved" : outcome.Code == "D" ? "Declined" : "Error"),
            text("AuthCode", outcome.AuthCode), text("RefNum", outcome.RefNum), text("Error", outcome.Error), text("AvsResult", ""));
    }

    static void Reply(HttpListenerContext context, int status, XElement content)
    {
        var envelope = new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap), new XAttribute(XNamespace.Xmlns + "xsi", Xsi),
            new XAttribute(XNamespace.Xmlns + "xsd", "http://www.w3.org/2001/XMLSchema"), new XAttribute(XNamespace.Xmlns + "tns", Tns),
            new XElement(Soap + "Body", new XAttribute(Soap + "encodingStyle", "http://schemas.xmlsoap.org/soap/encoding/"), content));
        context.Response.StatusCode = status;
        context.Response.ContentType = "text/xml; charset=utf-8";
        envelope.Save(context.Response.OutputStream);
        context.Response.Close();
    }
}
