/*
 * Sets up, once per QuickBooks event, the session and company values the add-on's forms work with,
 * then opens the form or action the event asks for. begin must run first: it reuses or reopens
 * ERPDataManager.obj for the event's company file, reads the company's gateway settings from the
 * online service, and copies the company values into the static fields of CallBack and
 * ValidationProcess. openMenuItem and chargeTransaction then read ERPDataManager.obj and the
 * Services, Gateway and Factory properties begin left behind. HandleQBEvent.handleEvent calls
 * begin and then one of the other two, and shows any exception they throw.
 */
using System;
using System.IO;
using System.Windows.Forms;

using BRILAVAN.CCApplication;
using BRILAVAN.CommonClasses;
using BRILAVAN.QBWrapper.Session_Framework;
using Interop.QBFC8;

namespace COMEventHandler
{
    /// <summary>
    /// What every form of the add-on takes from its start: the QuickBooks session on the company
    /// open in QuickBooks (ERPDataManager.obj), the online service (Servicemanager), the
    /// company's gateway settings (PaymentComponent) with the factory of its plug-in, and the
    /// shared company values of CallBack and ValidationProcess.
    /// </summary>
    public static class AddOnSession
    {
        /// <summary>
        /// These three are null until a begin call has run to its end, and a begin that throws
        /// partway leaves the values of the previous company in place.
        /// </summary>
        public static Servicemanager Services { get; private set; }
        public static PaymentComponent Gateway { get; private set; }
        public static PaymentFactory Factory { get; private set; }

        /// <summary>
        /// Opens the QuickBooks session on the event's company file (again when another company
        /// is open now) and reads the company's settings from the online service; a company
        /// without gateway settings ends in GetAssemblyFile's message.
        /// </summary>
        public static void begin(string companyFile)
        {
            // The session is reused only when the stored path equals the event's path, with null
            // taken as "": with "A.qbw" open, an event for "B.qbw" ends and closes the old
            // session, and the block below opens a new one.
            if (ERPDataManager.obj != null && (string)ERPDataManager.obj.QBFilePath != (companyFile ?? ""))
            {
                // The session is ended before the connection is closed, and obj is set to null so
                // that the next check opens a fresh session.
                ERPDataManager.obj.EndSession();
                ERPDataManager.obj.CloseConnection();
                ERPDataManager.obj = null;
            }
            if (ERPDataManager.obj == null)
            {
                // omDontCare takes the company file in whatever open mode QuickBooks has it; the
                // qbXML version passed on is the highest one SessionManager found QuickBooks
                // accepts for subscriptions.
                QBSessionManager qbSession = new QBSessionManager();
                qbSession.OpenConnection("", ValidationProcess.APPLICATION_NAME);
                qbSession.BeginSession(companyFile ?? "", ENOpenMode.omDontCare);
                SessionManager versions = SessionManager.getInstance();
                ERPDataManager.GetInstance2(qbSession, versions.QBsdkMajorVersion, versions.QBsdkMinorVersion, "US");
                // The path is stored so that the next begin can compare it with its event's
                // company file.
                ERPDataManager.obj.QBFilePath = companyFile ?? "";
                ERPDataManager.isQBConnection = true;
                ERPDataManager.isQBSession = true;
            }
            Servicemanager services = new Servicemanager();
            string companyName = ERPDataManager.obj.GetCurrentCompany();
            // The id the service returns for the company name is decrypted, and the plain id is
            // the key for the gateway settings and the database name.
            string companyId = new Encryption().decrypt(services.fetchcompanyid(companyName));
            PaymentComponent gateway = services.GetAssemblyFiledetails(services.GetAssemblyFile(null, companyId), companyId);
            gateway.Databasename = services.FetchDatabaseName(companyId);
            // The login URL is the app setting named by the gateway name plus "LoginUrl", so a
            // gateway named "X" reads "XLoginUrl".
            gateway.GatewayUrl1 = ValidationProcess.GetAppSettings(gateway.GatewayName + "LoginUrl");
            PaymentComponent.gatewayNameVal = gateway.GatewayName;

            // IPaddress.ini is read from the folder of the assembly that holds Servicemanager; a
            // missing file throws here before any shared value below is set.
            string ipAddress = File.ReadAllText(Path.Combine(Path.GetDirectoryName(typeof(Servicemanager).Assembly.Location), "IPaddress.ini")).Trim();
            CallBack.companyid = companyId;
            CallBack.companyname = companyName;
            CallBack.databasename = gateway.Databasename;
            CallBack.ipaddress = ipAddress;
            CallBack.service_manager = services;
            ValidationProcess.companyid = companyId;
            ValidationProcess.companyname = companyName;
            ValidationProcess.databasename = gateway.Databasename;
            ValidationProcess.SERVERIPADDRESS = ipAddress;
            // The properties are assigned last, so they change only once every step above has
            // succeeded.
            Services = services;
            Factory = new PaymentFactory();
            Gateway = gateway;
        }

        /// <summary>
        /// Opens the form or does the action of a menu item of the add-on's submenu.
        /// </summary>
        public static void openMenuItem(string eventTag)
        {
            ERPDataManager erp = ERPDataManager.obj;
            switch (eventTag)
            {
                case ValidationProcess.SUB_MENU_BATCH_SALE:
                    frmBatchSale.GetInstance2(erp, Services, Gateway, Factory);
                    frmBatchSale.obj.Show();
                    break;
                case ValidationProcess.SUB_MENU_RECONCILIATION:
                    frmReconciliation.GetInstance2(erp, Services, Gateway, Factory);
                    frmReconciliation.obj.Show();
                    break;
                case ValidationProcess.SUB_MENU_REFUND:
                    frmRefund.GetInstance(erp, Services, Gateway, Factory);
                    frmRefund.myFrmRefund.Show();
                    break;
                case ValidationProcess.SUB_MENU_DOWNLOAD_MATCH_EMAIL_INVOICES:
                    frmDownloadInvoices.GetInstance2(erp, Services);
                    frmDownloadInvoices.obj.Show();
                    break;
                case ValidationProcess.SUB_MENU_BULK_EMAIL_INVOICE:
                    // The invoice to mail is the open QuickBooks invoice the person picks in the
                    // open-invoices pop-up (as Download Payments offers it): OK or a double click.
                    Form pick = new Form { Text = eventTag, AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink };
                    // The pop-up must contain the controls lvQBOpenInvoices, btnOk, btnCancel and
                    // btnClose, because each Find takes element [0] without checking.
                    QBOPENINVOICES popup = new QBOPENINVOICES();
                    ListView list = (ListView)popup.Controls.Find("lvQBOpenInvoices", true)[0];
                    IInvoiceRetList open = erp.GetOpenInvoices();
                    // A null list from GetOpenInvoices adds no rows; each row's Tag keeps its
                    // IInvoiceRet so that take can read the picked invoice.
                    for (int i = 0; open != null && i < open.Count; i++)
                    {
                        IInvoiceRet invoice = open.GetAt(i);
                        list.Items.Add(new ListViewItem(new[] { invoice.TxnID.GetValue(), invoice.RefNumber.GetValue(), invoice.BalanceRemaining.GetValue().ToString("N2"),
                            invoice.CustomerRef.FullName.GetValue(), invoice.TxnDate.GetValue().ToShortDateString() }) { Tag = invoice });
                    }
                    // OK and a double click share this handler, and with nothing selected it does
                    // nothing.
                    EventHandler take = (sender, e) =>
                    {
                        if (list.SelectedItems.Count == 0) return;
                        IInvoiceRet invoice = (IInvoiceRet)list.SelectedItems[0].Tag;
                        // The customer is looked up by full name, and the e-mail stays null when
                        // there is no such customer or no e-mail on it.
                        ICustomerRet customer = erp.GetCustomerGivenCustomerName(invoice.CustomerRef.FullName.GetValue());
                        frmEMailInvoice mail = new frmEMailInvoice(erp, Services)
                        {
                            Company = CallBack.companyname, Customer = invoice.CustomerRef.FullName.GetValue(),
                            CustomerEmail = customer?.Email?.GetValue(), InvoiceNumber = invoice.RefNumber.GetValue(),
                            InvoiceAmount = invoice.BalanceRemaining.GetValue().ToString("N2"), InvoiceTxnId = invoice.TxnID.GetValue()
                        };
                        pick.Close();
                        mail.Show();
                    };
                    popup.Controls.Find("btnOk", true)[0].Click += take;
                    list.ItemActivate += take;
                    popup.Controls.Find("btnCancel", true)[0].Click += (sender, e) => pick.Close();
                    popup.Controls.Find("btnClose", true)[0].Click += (sender, e) => pick.Close();
                    pick.Controls.Add(popup);
                    pick.Show();
                    break;
                case ValidationProcess.SUB_MENU_SETTINGS:
                    Factory.CreateSettingsForm(Gateway).Show();
                    break;
                case ValidationProcess.SUB_MENU_GATEWAY_LOGIN:
                    ValidationProcess.ExeculteURL(Gateway.GatewayUrl1);
                    break;
                case ValidationProcess.SUB_MENU_ME_PORTAL:
                    ValidationProcess.ExeculteURL(ValidationProcess.BRILAVAN_HOMEPAGE);
                    break;
                case ValidationProcess.SUB_MENU_USERCONFIGURATION:
                    new frmUserConfiguration(Services, Gateway).Show();
                    break;
                case ValidationProcess.SUB_MENU_UPGRADE:
                    // TempVersion is parsed with the invariant culture; with 2.1 running and 2.15
                    // latest, the message reads "Version 2.15 is available; this is version 2.1.".
                    double running = Convert.ToDouble(ValidationProcess.GetAppSettings("TempVersion"), System.Globalization.CultureInfo.InvariantCulture);
                    double latest = Services.Getlatestversion();
                    ValidationProcess.ShowInfoMsg(latest > running
                        ? "Version " + latest.ToString("0.0#") + " is available; this is version " + running.ToString("0.0#") + "."
                        : "This version " + running.ToString("0.0#") + " is the latest.");
                    break;
                case ValidationProcess.SUB_MENU_ABOUT:
                    Form about = new Form { Text = eventTag, AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink };
                    SYSTEMINFORMATION information = new SYSTEMINFORMATION();
                    // The host form closes when the information control turns invisible while the
                    // host is still shown.
                    information.VisibleChanged += (sender, e) => { if (about.Visible && !information.Visible) about.Close(); };
                    about.Controls.Add(information);
                    about.Show();
                    break;
                default:
                    // An unknown tag throws; handleEvent logs the exception and shows its message.
                    throw new ArgumentException("Unknown menu item " + eventTag);
            }
        }

        /// <summary>
        /// A sales receipt or received payment added or changed in QuickBooks: asks how to charge
        /// it, then opens the card or e-check form for it.
        /// </summary>
        public static void chargeTransaction(string objectType, string txnId)
        {
            ERPDataManager erp = ERPDataManager.obj;
            // Only the exact text "SalesReceipt" counts as a sales receipt, and any other object
            // type is looked up as a received payment.
            bool isSalesReceipt = objectType == "SalesReceipt";
            ISalesReceiptRet salesReceipt = isSalesReceipt ? erp.GetSalesReceiptGivenTxnID(txnId) : null;
            IReceivePaymentRet receivePayment = isSalesReceipt ? null : erp.GetReceivedPaymentsGivenTransactionID(txnId, false);
            if (salesReceipt == null && receivePayment == null)
                throw new ArgumentException("No " + objectType + " " + txnId + " in QuickBooks");
            using (frmPaymentMethod method = new frmPaymentMethod())
            {
                // Cancelling the dialog opens no form; the using block disposes the dialog on
                // every path.
                if (method.ShowDialog() != DialogResult.OK)
                    return;
                // Any payment mode other than CreditCard opens the e-check form.
                if (method.PaymentMode == Enumerations.PaymentMode.CreditCard)
                    new frmCCDetail(erp, Services, Gateway, txnId,
                        isSalesReceipt ? Enumerations.TransactionType.SalesReceipt : Enumerations.TransactionType.ReceivePayment,
                        salesReceipt, receivePayment, Factory).Show();
                else
                    new frmECheckDetails(erp, Services, Gateway, txnId,
                        isSalesReceipt ? frmECheckDetails.TransactionType.SalesReceipt : frmECheckDetails.TransactionType.ReceviedPayment,
                        salesReceipt, receivePayment, Factory).Show();
            }
        }
    }
}
