// Stand-in for QuickBooks' part in a menu click or a data event. It finds the add-on's recorded
// subscription in the open company (QB_COMPANY_FILE, else SampleCompany.xml beside it), reads the
// server registration of the callback class it names (HKCR\CLSID\{CLSID}\LocalServer32, or the
// ProgID's CLSID), loads that executable in this process and creates the class, as this machine's
// CreateObject does in place of COM, and calls it with the event XML QuickBooks sends:
//   QBHost click "<menu text or event tag>"      a UIExtensionEvent with the item's EventTag
//   QBHost data <TxnType> <Operation> <TxnID>     a TxnEvent, e.g. data SalesReceipt Add 1A-123
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml.Linq;
using Interop.QBFC8;
using Microsoft.Win32;

namespace QuickBooks
{
    static class Host
    {
        [STAThread]
        static int Main(string[] args)
        {
            try
            {
                string company = Environment.GetEnvironmentVariable("QB_COMPANY_FILE")
                    ?? Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleCompany.xml");
                XElement subscriptions = XElement.Load(company).Element("Subscriptions") ?? new XElement("Subscriptions");
                XElement subscription, qbEvent;
                if (args.Length == 2 && args[0] == "click")
                {
                    XElement item = subscriptions.Elements("UIExtensionSubscriptionRet").Descendants("MenuItem")
                        .FirstOrDefault(m => (string)m.Element("MenuText") == args[1] || (string)m.Element("EventTag") == args[1]);
                    if (item == null) throw new InvalidOperationException("No menu item \"" + args[1] + "\" is subscribed in " + company + ".");
                    subscription = item.Ancestors("UIExtensionSubscriptionRet").First();
                    qbEvent = new XElement("UIExtensionEvent", new XElement("CompanyFilePath", company), item.Element("EventTag"));
                }
                else if (args.Length == 4 && args[0] == "data")
                {
                    subscription = subscriptions.Elements("DataEventSubscriptionRet").FirstOrDefault(s => s.Descendants("TxnEventSubscription").Any(t =>
                        t.Element("TxnEventTypeList").Elements().Any(i => i.Value == "tet" + args[1])
                        && t.Element("TxnEventOperationList").Elements().Any(i => i.Value == "teo" + args[2])));
                    if (subscription == null) throw new InvalidOperationException("No subscription for " + args[1] + " " + args[2] + " events in " + company + ".");
                    qbEvent = new XElement("DataEventList", new XElement("TxnEvent", new XElement("TxnEventType", args[1]),
                        new XElement("TxnEventOperation", args[2]), new XElement("TxnID", args[3])));
                }
                else
                {
                    Console.Error.WriteLine("usage: QBHost click \"<menu item>\" | QBHost data <TxnType> <Operation> <TxnID>");
                    return 2;
                }

                string clsid = (string)subscription.Descendants("CLSID").FirstOrDefault()
                    ?? ClassesRootValue((string)subscription.Descendants("ProgID").First() + @"\CLSID");
                string server = ClassesRootValue(@"CLSID\" + clsid + @"\LocalServer32");
                if (server == null) throw new InvalidOperationException("Class not registered: " + clsid + ".");
                Type type = Assembly.LoadFrom(server).GetTypes().First(t => t.IsClass && t.GUID == new Guid(clsid));
                var callback = (IQBEventCallback)Activator.CreateInstance(type);

                string eventXML = "<?xml version=\"1.0\"?>\n<?qbxml version=\"8.0\"?>\n"
                    + new XElement("QBXML", new XElement("QBXMLEvents", qbEvent));
                Console.WriteLine("Calling " + type.FullName + " (" + server + ") with:\n" + eventXML);
                callback.inform(eventXML);
                // Forms the handler left open run here until they are closed.
                Form open;
                while ((open = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Visible)) != null)
                    Application.Run(open);
                return 0;
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine("QBHost: " + ex.Message);
                return 1;
            }
        }

        private static string ClassesRootValue(string path)
        {
            using (RegistryKey key = Registry.ClassesRoot.OpenSubKey(path))
                return key == null ? null : (string)key.GetValue("");
        }
    }
}
