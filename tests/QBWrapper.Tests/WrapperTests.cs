/*
 * Runs the wrapper's private static Main by reflection with its command-line switches, and
 * QBHost's Main the same way, then reads the temp company file to see which subscriptions were
 * written. Each test gets its own temp folder with company.xml copied from the sample, or a
 * minimal one if there is no sample, named in QB_COMPANY_FILE. Subscribe writes the admin-mode
 * flag into TempFile.txt beside the assemblies before calling -subscribe. Dispose resets
 * VistaTools.instance, the flag file, the variable and the folder.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;
using BRILAVAN.CommonClasses;
using COMEventHandler;
using Xunit;

namespace QBWrapper.Tests
{
    // Runs BRILAVAN.QBWrapper.exe's Main as its switches do, against a temp copy of the company.
    public class WrapperTests : IDisposable
    {
        private readonly string dir = Path.Combine(Path.GetTempPath(), "qbwrapper-" + Guid.NewGuid().ToString("N"));
        private readonly string company;
        /// <summary>
        /// Beside the assemblies, not in the temp folder; Subscribe writes "true" or "false" into
        /// it.
        /// </summary>
        private readonly string tempFile = Path.Combine(Path.GetDirectoryName(typeof(ApplicationLog).Assembly.Location), "TempFile.txt");

        public WrapperTests()
        {
            Directory.CreateDirectory(dir);
            company = Path.Combine(dir, "company.xml");
            string sample = Path.Combine(Path.GetDirectoryName(typeof(ApplicationLog).Assembly.Location), "SampleCompany.xml");
            if (File.Exists(sample)) File.Copy(sample, company);
            else File.WriteAllText(company, "<QBCompany><CompanyRet><CompanyName>Test</CompanyName></CompanyRet></QBCompany>");
            Environment.SetEnvironmentVariable("QB_COMPANY_FILE", company);
        }

        public void Dispose()
        {
            VistaTools.instance = null;
            File.Delete(tempFile);
            Environment.SetEnvironmentVariable("QB_COMPANY_FILE", null);
            Directory.Delete(dir, true);
        }

        private static void Wrapper(params string[] args)
        {
            // The Program type is looked up in the assembly that holds HandleQBEvent.
            typeof(HandleQBEvent).Assembly.GetType("BRILAVAN.QBWrapper.Program")
                .GetMethod("Main", BindingFlags.NonPublic | BindingFlags.Static).Invoke(null, new object[] { args });
        }

        private static int Host(params string[] args)
        {
            // Returns Main's exit code: 0 when the click was delivered and 1 after -unregserver,
            // as the tests expect.
            return (int)Type.GetType("QuickBooks.Host, QBHost").GetMethod("Main", BindingFlags.NonPublic | BindingFlags.Static).Invoke(null, new object[] { args });
        }

        private void Subscribe(string adminMode)
        {
            File.WriteAllText(tempFile, adminMode);
            Wrapper("-subscribe", "-silent");
        }

        private XElement Subscriptions()
        {
            // A company with no Subscriptions element yields an empty one, so Assert.Empty still
            // works.
            return XElement.Load(company).Element("Subscriptions") ?? new XElement("Subscriptions");
        }

        /// <summary>
        /// Admin mode gives eleven items starting with Batch Sale; non-admin gives eight, in a
        /// different order, and the join makes order count.
        /// </summary>
        [Theory]
        [InlineData("true", "Batch Sale|Reconcile Payments|Refund/Void|Download Payments|E-Mail Invoice|Payment Gateway Login|Payment Gateway Settings|User Configuration|BrilaVan Merchant Edition Portal|Update|About Merchant Edition")]
        [InlineData("false", "E-Mail Invoice|Refund/Void|Payment Gateway Login|Payment Gateway Settings|User Configuration|BrilaVan Merchant Edition Portal|Update|About Merchant Edition")]
        public void Subscribe_RecordsTheModesMenuUnderCustomersWithDataAndUiEvents(string adminMode, string menu)
        {
            Subscribe(adminMode);
            XElement menuSubscription = Subscriptions().Element("UIExtensionSubscriptionRet");
            Assert.Equal("atmCustomers", (string)menuSubscription.Descendants("AddToMenu").Single());
            Assert.Equal(menu, string.Join("|", menuSubscription.Descendants("MenuText").Select(t => t.Value)));
            // The menu, data and UI subscriptions, in that order.
            Assert.Equal(new[] { "stUIExtension", "stData", "stUI" }, Subscriptions().Elements().Select(s => (string)s.Attribute("Type")));
        }

        [Fact]
        public void Unsubscribe_RemovesMenuDataAndUiSubscriptions()
        {
            Subscribe("true");
            Wrapper("-unsubscribe", "-silent");
            Assert.Empty(Subscriptions().Elements());
        }

        [Fact]
        public void Click_AfterRegserver_DeliversTheItemsTagToTheHandler_AndNotAfterUnregserver()
        {
            Subscribe("true");
            Wrapper("-regserver", "-silent");
            // The menu text "Reconcile Payments" arrives as tag "Reconciliation"; Dialogs closes
            // the window the click opens.
            Dialogs.Answer(() => Assert.Equal(0, Host("click", "Reconcile Payments")));
            Assert.Equal("Reconciliation", HandleQBEvent.LastEvent.EventTag);
            Assert.Equal(company, HandleQBEvent.LastEvent.CompanyFilePath);

            Wrapper("-unregserver", "-silent");
            // After -unregserver Host returns 1 and LastEvent still holds the earlier tag.
            Assert.Equal(1, Host("click", "Refund/Void"));
            Assert.Equal("Reconciliation", HandleQBEvent.LastEvent.EventTag);
        }

        private class Elevating : VistaTools
        {
            /// <summary>
            /// Always returns true, which makes -subscribe stop before writing anything.
            /// </summary>
            public override bool vistaModeCheck(bool registration, string[] args) { return true; }
        }

        [Fact]
        public void Subscribe_StopsWhenVistaModeCheckAsksTo()
        {
            // Replaces the shared instance; Dispose sets it back to null.
            VistaTools.instance = new Elevating();
            Subscribe("true");
            Assert.Empty(Subscriptions().Elements());
        }
    }
}
