using System.Linq;
using System.Xml.Linq;

namespace QBXML_Extensions
{
    /// <summary>
    /// One event of the QBXMLEvents message QuickBooks calls the callback with: a menu click
    /// (UIExtensionEvent, with the item's EventTag), a data event (TxnEvent, with the transaction
    /// type, the operation and the TxnID) or a company file event (CompanyFileEvent).
    /// </summary>
    public class QBXMLEvent
    {
        public string EventType;
        public string CompanyFilePath;
        public string EventTag;
        public string ObjectType;
        public string Operation;
        public string TxnID;

        public static QBXMLEvent Parse(string eventXML)
        {
            XElement ev = XElement.Parse(eventXML).Element("QBXMLEvents").Descendants()
                .First(e => e.Name.LocalName.EndsWith("Event"));
            return new QBXMLEvent
            {
                EventType = ev.Name.LocalName,
                CompanyFilePath = (string)ev.Element("CompanyFilePath"),
                EventTag = (string)ev.Element("EventTag"),
                ObjectType = (string)ev.Elements().FirstOrDefault(e => e.Name.LocalName.EndsWith("EventType")),
                Operation = (string)ev.Elements().FirstOrDefault(e => e.Name.LocalName.EndsWith("Operation")),
                TxnID = (string)ev.Element("TxnID")
            };
        }

        public override string ToString()
        {
            if (this.EventTag != null)
                return this.EventType + " \"" + this.EventTag + "\" in " + this.CompanyFilePath;
            return this.EventType + " " + this.ObjectType + " " + this.Operation + " " + this.TxnID;
        }
    }
}
