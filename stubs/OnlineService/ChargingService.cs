// Stand-in for the vendor's e-mail-invoice website service
// (BrilaVanOnlinePayment/ChargingService/ChargingService.asmx): the one method the code calls
// (008 frmDownloadInvoices), over the online service's Invoices table.
using System.Linq;
using System.Web.Services;
using System.Data;

namespace OnlineService
{
    [WebService(Namespace = "http://tempuri.org/")]
    [WebServiceBinding(Name = "ChargingServiceSoap", Namespace = "http://tempuri.org/")]
    public class ChargingService : WebService
    {
        // The company's invoices not yet posted, in a download's columns.
        [WebMethod]
        public DataSet DownloadInvoices(string companyName)
        {
            return Store.Read(d => Store.Answer(Store.Result("Invoice",
                Store.Rows(d.Tables["Invoices"], "CompanyName", companyName).Where(r => Store.Text(r["IsPosted"]) != "True"),
                Service.DownloadColumns)));
        }
    }
}
