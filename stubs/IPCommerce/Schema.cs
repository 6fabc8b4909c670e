// Stands in for the IPCommerce SDK's message schema (SecurePayments.Schema.Messaging.*): the
// enums and data classes 010 fills. Where 010's two gateway classes name one value differently,
// both names are here.
namespace SecurePayments.Schema.Messaging.Service.BankCard.BCPDom
{
    public enum IndustryType { Not_Set, Retail, Restaurant, Ecommerce, Direct_Marketing }
    public enum SocketType { Card, Inter_linked }
    public enum SocketLocation { CardPresent, Internal_POS_Device }
    public enum SocketCap { MSR, ManualEntry, SwipeOnly }
    public enum PINCap { OnlinePIN, No_PIN_Pad_Available }
    public enum TermAttnd { AttendedByClerk, Merchandiser_Attended }
    public enum TokenCap { ClientSideTokenCapability, Yes_I_can_receive_a_credential_on_file_token_in_a_host_response_message }
    public enum CVDataInd { Present, Provided }
    public enum POSEntryMode { MagStripeRead, KeyEntry, CardNotPresent, Swiped_magnetic_stripe, KeyedEntryOnlyWithEnhancedAVSInfo, Manual_entry_subject_to_AVS }
    public enum TypeCardType { AMEX, DINERS, DISCOV, EBT, JAL, MC, NC, OTHERNC, OTHERV, VISA, Diners_Club, Discover, enRoute, Master_Card }

    public class CTypeAddress
    {
        public string Street1, City, StateProv, PostalCode, CntryCode;
    }

    public class RetailData
    {
        public string ClerkId, ShiftId;
    }

    public class Order
    {
        public bool PreviousInd = true;
    }
}

namespace SecurePayments.Schema.Messaging.Service.BankCard.Credit
{
    using SecurePayments.Schema.Messaging.Service.BankCard.BCPDom;

    public class CreditAuth { }

    public class CREDITAUTHMerchantData
    {
        public string SIC, SocketNum, StoreId, CntryCode, LangInd, MerchName, TimeZoneDifferential, CustServicePhone, MerchId;
        public IndustryType IndustryType;
        public CTypeAddress MerchAddress;
    }

    public class CREDITRETURNMerchantData : CREDITAUTHMerchantData { }
}

namespace SecurePayments.Schema.Messaging.Service.ElectronicChecking.ECKDom
{
    public enum SocketCap { FrontEndAuth, Touchtone }
    public enum UseType { ECK, Check_Conversion }
    public enum OwnerType { Business, Consumer }
    public enum SECCode { IATEntry, Telephone_Initiated_Entry }

    public class Name
    {
        public string FirstName, LastName, MiddleName;
    }

    public class Address
    {
        public string Addr1, Addr2, City, CntryCode, State, PostalCode;
    }

    public class ContactInfo
    {
        public string Telephone;
    }
}

namespace SecurePayments.Schema.Messaging.Service.ElectronicChecking.AutomatedClearingHouse
{
    using SecurePayments.Schema.Messaging.Service.ElectronicChecking.ECKDom;

    public class ACHCHECKMerchantData
    {
        public string OriginatorId;
    }

    public class ControlParams
    {
        public SECCode SECCode;
    }

    public class ACHRequest
    {
        public ControlParams ControlParams = new ControlParams();
    }

    public class ACHCheck
    {
        public string IppfServiceId;
        public ACHRequest Request = new ACHRequest();
    }

    // Builds the ACH messages of one service of the socket.
    public class ACHAction
    {
        private readonly string serviceId;

        public ACHAction(string serviceId)
        {
            this.serviceId = serviceId;
        }

        public ACHCheck BuildCheck()
        {
            return new ACHCheck { IppfServiceId = serviceId };
        }
    }
}
