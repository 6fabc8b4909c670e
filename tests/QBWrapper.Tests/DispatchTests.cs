/*
 * Sends QBXML event strings to the add-on's event handler and checks, through Dialogs.Answer,
 * which windows and messages they bring up. Each test instance writes its own copy of the sample
 * company with a unique name, points QB_COMPANY_FILE at it, and registers a gateway for that name
 * and a random company id on the online service whose address comes from IPaddress.ini. The tests
 * then read the static state the handler leaves behind (CallBack.companyid,
 * ValidationProcess.companyname, AddOnSession.Gateway). They also clear the forms' static instance
 * fields, so a form opened by one click does not carry into the next test.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using BRILAVAN.CCApplication;
using BRILAVAN.CommonClasses;
using COMEventHandler;
using Xunit;

namespace QBWrapper.Tests
{
    // QuickBooks' calls of the add-on's callback class (as QBHost makes them) on a company that
    // the wizard registered with the USAePay gateway on the online-service stand-in.
    public class DispatchTests : IDisposable
    {
        /// <summary>
        /// Folder of the assembly holding ApplicationLog, where SampleCompany.xml and IPaddress.ini
        /// are read from.
        /// </summary>
        private static readonly string bin = Path.GetDirectoryName(typeof(ApplicationLog).Assembly.Location);
        /// <summary>
        /// xUnit builds a new instance for each test, so every test gets its own file path and
        /// company name.
        /// </summary>
        private readonly string company = Path.Combine(Path.GetTempPath(), "dispatch-" + Guid.NewGuid().ToString("N") + ".xml");
        private readonly string companyName = "Dispatch Test " + Guid.NewGuid().ToString("N").Substring(0, 6);
        private readonly string companyId;

        public DispatchTests()
        {
            XElement file = XElement.Load(Path.Combine(bin, "SampleCompany.xml"));
            file.Element("CompanyRet").SetElementValue("CompanyName", companyName);
            file.Save(company);
            Environment.SetEnvironmentVariable("QB_COMPANY_FILE", company);
            // "DiTe" plus four hex digits, for example "DiTe3fa1", so the gateway registered here
            // is told apart from other runs.
            companyId = "DiTe" + Guid.NewGuid().ToString("N").Substring(0, 4);
            var gateway = new DataTable();
            // Seven unnamed columns, which get the default names Column1 to Column7.
            for (int i = 0; i < 7; i++) gateway.Columns.Add();
            // Row layout for GatewayDetails: gateway name, company id, assembly, components class,
            // settings form, company name, version.
            gateway.Rows.Add("USAePay", companyId, "BRILAVAN.USAePay", "BRILAVAN.USAePay.UsaepayComponents", "BRILAVAN.USAePay.frmSettings", companyName, "1.0");
            var details = new DataSet();
            details.Tables.Add(gateway);
            Online().GatewayDetails(details);
            // The same table is reused with an eighth column, and its single row is overwritten in
            // place in the layout UpdateGatewaySettings takes: the company id moves to fifth place
            // and three further values follow.
            gateway.Columns.Add();
            gateway.Rows[0].ItemArray = new object[] { "USAePay", "BRILAVAN.USAePay", "BRILAVAN.USAePay.UsaepayComponents", "BRILAVAN.USAePay.frmSettings", companyId, "Front desk", "_Test_SourceKey_1", "1234" };
            Online().UpdateGatewaySettings(details);
        }

        public void Dispose()
        {
            Environment.SetEnvironmentVariable("QB_COMPANY_FILE", null);
            File.Delete(company);
        }

        /// <summary>
        /// Builds a fresh proxy on each call; the address in IPaddress.ini is trimmed so that a
        /// trailing newline does not end up in the URL.
        /// </summary>
        private static BRILAVAN.CommonClasses.Fisoftonlineservice.Service Online()
        {
            return new BRILAVAN.CommonClasses.Fisoftonlineservice.Service { Url = "http://" + File.ReadAllText(Path.Combine(bin, "IPaddress.ini")).Trim() + "/BrilaVanOnLineServicenew/Service.asmx" };
        }

        /// <summary>
        /// Wraps a file path and tag in the UIExtensionEvent shape the host sends for a menu click
        /// and hands the string to inform.
        /// </summary>
        private static void Click(string file, string tag)
        {
            new EventHandlerObj().inform(new XElement("QBXML", new XElement("QBXMLEvents", new XElement("UIExtensionEvent",
                new XElement("CompanyFilePath", file), new XElement("EventTag", tag)))).ToString());
        }

        /// <summary>
        /// tag is the EventTag sent and form is the type name expected among the windows Dialogs
        /// notes; "Form" covers tags whose window is a plain Form.
        /// </summary>
        [Theory]
        [InlineData("Batch Sale", "frmBatchSale")]
        [InlineData("Reconciliation", "frmReconciliation")]
        [InlineData("Refund", "frmRefund")]
        [InlineData("Download Email Invoices", "frmDownloadInvoices")]
        [InlineData("BulkEmailInvoice", "Form")]
        [InlineData("GatewaySettings", "frmSettings")]
        [InlineData("About Merchant Edition", "Form")]
        public void MenuClick_OpensTheFormOfItsTag_OnTheCompanysSession(string tag, string form)
        {
            // Contains rather than Equal, since other windows or messages may come up alongside
            // the expected form.
            Assert.Contains(form, Dialogs.Answer(() => Click(company, tag)));
            Assert.Equal(companyId, CallBack.companyid);
            Assert.Equal(companyName, ValidationProcess.companyname);
            Assert.Equal("BRILAVAN.USAePay.UsaepayComponents", AddOnSession.Gateway.ClassName);
            // These statics keep a form between clicks; clearing them means the next test's click
            // gets a new form.
            frmBatchSale.obj = null;
            frmReconciliation.obj = null;
            frmRefund.myFrmRefund = null;
            frmDownloadInvoices.obj = null;
        }

        [Fact]
        public void DataEvent_AsksHowToChargeItsSalesReceipt()
        {
            // A SalesReceipt Add event; answer clicks Cancel on frmPaymentMethod and returns true
            // so Dialogs does not close it again, while any other window returns false and is
            // closed.
            var seen = Dialogs.Answer(() => new EventHandlerObj().inform(new XElement("QBXML", new XElement("QBXMLEvents", new XElement("DataEventList",
                new XElement("TxnEvent", new XElement("TxnEventType", "SalesReceipt"), new XElement("TxnEventOperation", "Add"), new XElement("TxnID", "S2001-1"))))).ToString()),
                f => { if (f is frmPaymentMethod) ((Button)f.Controls.Find("btnCancel", true)[0]).PerformClick(); return f is frmPaymentMethod; });
            // Exactly one entry, so no message box or other window came up besides the
            // payment-method form.
            Assert.Equal(new[] { "frmPaymentMethod" }, seen);
        }

        [Fact]
        public void UserAddedInUserConfiguration_IsTheOneTheBatchSaleChargesAs()
        {
            // Adds user "clerk" with 4321 through the form's own Add button; returning false lets
            // Dialogs close the form afterwards.
            Dialogs.Answer(() => Click(company, "User Configuration"), f =>
            {
                if (!(f is frmUserConfiguration)) return false;
                f.Controls.Find("txtUserName", true)[0].Text = "clerk";
                f.Controls.Find("txtPin", true)[0].Text = "4321";
                ((Button)f.Controls.Find("btnAdd", true)[0]).PerformClick();
                return false;
            });
            frmBatchSale.obj = null;
            // Choosing "clerk" in the batch sale's user list is what sets
            // ValidationProcess.ChragingPassword, checked below.
            Dialogs.Answer(() => Click(company, "Batch Sale"), f =>
            {
                if (!(f is frmBatchSale)) return false;
                var users = (ComboBox)f.Controls.Find("cmbUserName", true)[0];
                users.SelectedItem = "clerk";
                return false;
            });
            frmBatchSale.obj = null;
            Assert.Equal("4321", ValidationProcess.ChragingPassword);
        }

        [Fact]
        public void Upgrade_SaysWhetherTheOnlineServiceHasANewerVersion()
        {
            string data = Path.Combine(Environment.GetEnvironmentVariable("ONLINE_SERVICE_DATA"), "OnlineService.xml");
            XElement online = XElement.Load(data);
            online.Elements("Settings").Remove();
            online.Add(new XElement("Settings", new XElement("Name", "LatestVersion"), new XElement("Value", "1.2")));
            online.Save(data);
            // The message compares the 1.2 set above with the running version of 1.0.
            Assert.Equal(new[] { "Version 1.2 is available; this is version 1.0." }, Dialogs.Answer(() => Click(company, "Upgrade")));
        }

        [Fact]
        public void ClickForACompanyWithoutGatewaySettings_GetsTheMessage()
        {
            // A copy of the company under a name no gateway was registered for, so a click on it
            // should bring only the one message.
            XElement file = XElement.Load(company);
            file.Element("CompanyRet").SetElementValue("CompanyName", "Not Registered Co");
            string other = company + ".other.xml";
            file.Save(other);
            Assert.Equal(new[] { "Gateway settings for company is not available" }, Dialogs.Answer(() => Click(other, "Batch Sale")));
            File.Delete(other);
        }
    }
}
