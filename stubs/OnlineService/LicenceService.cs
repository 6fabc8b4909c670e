// Stand-in for the vendor's licence service (brilavanService/Service.asmx): it refuses every
// registration. The answer is the array the callers read (001 Registration_Process.4.vb):
// item 0 the success flag, item 1 the reason.
using System;
using System.Web.Services;

namespace OnlineService
{
    [WebService(Namespace = "http://tempuri.org/")]
    [WebServiceBinding(Name = "ServiceSoap", Namespace = "http://tempuri.org/")]
    public class LicenceService : WebService
    {
        private const string Reason = "The licence service refuses this registration.";

        [WebMethod]
        public object[] TrialVersionRegistration(string companyName, string LicenseeName, string QBVersion, string PhoneNo, string emailID, string macAddress, DateTime sysDate)
        {
            return new object[] { false, Reason };
        }

        [WebMethod]
        public object[] LicenseRegistration(string companyName, string activationCode, string macAddress, string userName, string hostName)
        {
            return new object[] { false, Reason };
        }
    }
}
