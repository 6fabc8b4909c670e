// Stand-in for the QuickBooks SDK (QBFC): one object answers for every SDK interface the add-on
// uses. It stands over an element of a request being built or of an answer, and each call works
// by the member's name: a property is the child element of that name (a request creates it when
// it is first read), GetValue/SetValue read and write the element's text, GetAt/Count/Add/Append
// work on its children, AppendXxxRq adds an "XxxRq" request.
using System;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using System.Xml.Linq;

namespace Interop.QBFC8
{
    internal sealed class QBObject : RealProxy, IRemotingTypeInfo
    {
        internal readonly XElement Element;
        private readonly bool building;

        private QBObject(Type type, XElement element, bool building) : base(type)
        {
            Element = element;
            this.building = building;
        }

        internal static object Wrap(Type type, XElement element, bool building = false)
        {
            return element == null ? null : new QBObject(type, element, building).GetTransparentProxy();
        }

        internal static XElement ElementOf(object sdkObject)
        {
            return ((QBObject)RemotingServices.GetRealProxy(sdkObject)).Element;
        }

        public string TypeName { get { return GetProxiedType().FullName; } set { } }

        // Like the SDK's objects, an answer's Detail may be cast to the interface of what it holds
        // (IInvoiceRetList, for instance), and to no other Ret.
        public bool CanCastTo(Type fromType, object o)
        {
            if (!fromType.IsInterface || fromType.Assembly != typeof(QBObject).Assembly) return false;
            string ret = (string)Element.Attribute("Ret");
            return ret == null || fromType == typeof(IQBBase) || fromType.Name == "I" + ret;
        }

        public override IMessage Invoke(IMessage msg)
        {
            var call = (IMethodCallMessage)msg;
            try
            {
                return new ReturnMessage(Call((MethodInfo)call.MethodBase, call.InArgs), null, 0, call.LogicalCallContext, call);
            }
            catch (Exception ex)
            {
                return new ReturnMessage(ex, call);
            }
        }

        private object Call(MethodInfo method, object[] args)
        {
            Type type = method.ReturnType;
            string name = method.Name;
            if (method.DeclaringType == typeof(object))
            {
                if (name == "Equals") return args[0] != null && RemotingServices.IsTransparentProxy(args[0]) && ElementOf(args[0]) == Element;
                if (name == "GetHashCode") return Element.GetHashCode();
                return Element.ToString();
            }
            switch (name)
            {
                case "GetValue": return Value.From(Element.Value, type);
                case "SetValue": Element.Value = Value.Text(args[0]); return null;
                case "IsEmpty": return Element.Value.Length == 0;
                case "get_Count": return Element.Elements().Count();
                case "Add": Element.Add(new XElement("Item", Value.Text(args[0]))); return null;
                case "Append": return Child(type.Name.Substring(1), type);
                case "ToXMLString": return Element.ToString();
                case "GetAt":
                    XElement item = Element.Elements().ElementAtOrDefault((int)args[0]);
                    if (item == null) throw new IndexOutOfRangeException("Index " + args[0] + " is out of range.");
                    return type.IsInterface ? Wrap(type, item, building) : Value.From(item.Value, type);
            }
            if (name.StartsWith("Append") && name.EndsWith("Rq")) return Child(name.Substring(6), type);
            if (name.StartsWith("get_"))
            {
                XElement field = Element.Element(name.Substring(4));
                // QBFC leaves a request field out until it is given a value, but this stub adds
                // the element as soon as the property is read, so ToXMLString shows an empty
                // element for a field that was only read.
                if (field == null && building) Element.Add(field = new XElement(name.Substring(4)));
                if (field == null) return type.IsValueType ? Activator.CreateInstance(type) : null;
                return type.IsInterface ? Wrap(type, field, building) : Value.From(field.Value, type);
            }
            if (name.StartsWith("set_"))
            {
                Element.SetElementValue(name.Substring(4), Value.Text(args[0]));
                return null;
            }
            throw new NotSupportedException("The QuickBooks stand-in has no " + method.DeclaringType.Name + "." + name + ".");
        }

        private object Child(string elementName, Type type)
        {
            var child = new XElement(elementName);
            Element.Add(child);
            return Wrap(type, child, true);
        }
    }

    /// <summary>How the stand-in writes values as text and reads them back.</summary>
    internal static class Value
    {
        internal static string Text(object value)
        {
            if (value is DateTime) return ((DateTime)value).ToString("yyyy-MM-dd");
            if (value is bool) return (bool)value ? "true" : "false";
            if (value is double) return ((double)value).ToString("0.00", CultureInfo.InvariantCulture);
            // Enums are written by member name with its prefix, e.g. pmtCash, while QBFC writes
            // the bare qbXML value (Cash); From reads them back only by those same names.
            if (value is Enum)
                return value.GetType().GetFields(BindingFlags.Public | BindingFlags.Static).First(f => f.GetValue(null).Equals(value)).Name;
            return Convert.ToString(value, CultureInfo.InvariantCulture);
        }

        internal static object From(string text, Type type)
        {
            if (type == typeof(string)) return text;
            if (type == typeof(bool)) return text == "true";
            if (type == typeof(DateTime)) return DateTime.Parse(text, CultureInfo.InvariantCulture);
            if (type.IsEnum) return Enum.IsDefined(type, text) ? Enum.Parse(type, text) : Activator.CreateInstance(type);
            return Convert.ChangeType(text, type, CultureInfo.InvariantCulture);
        }

        internal static double Amount(XElement record, string field)
        {
            XElement e = record.Element(field);
            return e == null || e.Value == "" ? 0 : double.Parse(e.Value, CultureInfo.InvariantCulture);
        }
    }
}
