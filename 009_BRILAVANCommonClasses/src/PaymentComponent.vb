Public Class PaymentComponent

    Public Shared gatewayNameVal As String
    Private assemblyNameVal As String
    Private classNameVal As String
    Private settingFrmNameVal As String
    Private gatewayURL1Val As String
    Private gatewayURL2Val As String
    Private logRequestResponseVal As String
    Private statusVal As String
    Private onlinepayment As String
    Private txnid As String
    Private dbname As String
    Private compId As String

    Public Shared onlineserviceobj As BRILAVAN.CommonClasses.fisoftonlineservice.Service
    Private echeckstatus As Boolean

    Public Property merchantid() As String
        Get
            Return _merchantid
        End Get
        Set(ByVal value As String)
            _merchantid = value
        End Set
    End Property
    Private keyid As String
    Private _merchantid As String
    Private seq_num As String
    Private lngptlsseq_num As String
    Private signcaptured As Boolean
    Private _devid As String
    Private _serviceprovider As String
    Private _originatorid As String
    Private ChargingUser As String
    Private ChargingPassword As String

    Public Property ChargingUsername() As String
        Get
            Return ChargingUser
        End Get
        Set(ByVal value As String)
            ChargingUser = value
        End Set
    End Property

    Public Property GatewayName() As String
        Get
            Return gatewayNameVal
        End Get
        Set(ByVal value As String)
            gatewayNameVal = value
        End Set
    End Property

    Public Property onlineserviceobject() As BRILAVAN.CommonClasses.fisoftonlineservice.Service
        Get
            Return onlineserviceobj
        End Get
        Set(ByVal value As BRILAVAN.CommonClasses.fisoftonlineservice.Service)
            onlineserviceobj = value
        End Set
    End Property

    Public Property keyidforcompany() As String
        Get
            Return keyid
        End Get
        Set(ByVal value As String)
            keyid = value
        End Set
    End Property

    Public Property AssemblyName() As String
        Get
            Return assemblyNameVal
        End Get
        Set(ByVal value As String)
            assemblyNameVal = value
        End Set
    End Property

    Public Property onlinepaymentURl() As String
        Get
            Return onlinepayment
        End Get
        Set(ByVal value As String)
            onlinepayment = value
        End Set
    End Property

    Public Property ClassName() As String
        Get
            Return classNameVal
        End Get
        Set(ByVal value As String)
            classNameVal = value
        End Set
    End Property

    Public Property SettingsFormClassName() As String
        Get
            Return settingFrmNameVal
        End Get
        Set(ByVal value As String)
            settingFrmNameVal = value
        End Set
    End Property

    Public Property GatewayUrl1() As String
        Get
            Return gatewayURL1Val
        End Get
        Set(ByVal value As String)
            gatewayURL1Val = value
        End Set
    End Property

    Public Property GatewayUrl2() As String
        Get
            Return gatewayURL2Val
        End Get
        Set(ByVal value As String)
            gatewayURL2Val = value
        End Set
    End Property

    Public Property LogRequestResponse() As String
        Get
            Return logRequestResponseVal
        End Get
        Set(ByVal value As String)
            logRequestResponseVal = value
        End Set
    End Property

    Public Property Status() As String
        Get
            Return statusVal
        End Get
        Set(ByVal value As String)
            statusVal = value
        End Set
    End Property

    Public Property settxnid() As String
        Get
            Return txnid
        End Get
        Set(ByVal value As String)
            txnid = value
        End Set
    End Property

    Public Property Databasename() As String
        Get
            Return dbname
        End Get
        Set(ByVal value As String)
            dbname = value
        End Set
    End Property
    Private loginVal As String
    ''' <summary>
    ''' Sets the User id for the company
    ''' </summary>
    ''' <value>gets the LoginID value for vantiv and securenet, Signature1 for USA epay and verifo, and  creds.UserId() for cardservice</value>
    ''' <returns>returns the LoginVal</returns>
    ''' <remarks></remarks>
    Public Property LoginID() As String
        Get
            Return loginVal
        End Get
        Set(ByVal value As String)
            loginVal = value
        End Set
    End Property
    Private passwordVal As String
    ''' <summary>
    ''' Sets the password for the company
    ''' </summary>
    ''' <value>gets the PasswordID value for vantiv, Password for securenet and signature2  creds values for USA epay and verifo</value>
    ''' <returns>returns the password</returns>
    ''' <remarks></remarks>
    Public Property PasswordID() As String
        Get
            Return passwordVal
        End Get
        Set(ByVal value As String)
            passwordVal = value
        End Set
    End Property
    Private currentpasswordValue As String
    ''' <summary>
    ''' Property is used to get the password information
    ''' </summary>
    ''' <value>Currentpassword (for Vantiv)</value>
    ''' <returns>Returns the password</returns>
    ''' <remarks></remarks>
    Public Property CurrentPassword() As String

        Get
            Return currentpasswordValue
        End Get
        Set(ByVal value As String)
            currentpasswordValue = value
        End Set
    End Property
    Private newpasswordValue As String
    ''' <summary>
    ''' Property is used to get the password information
    ''' </summary>
    ''' <value>Newpassword (for Vantiv)</value>
    ''' <returns>Returns the password</returns>
    ''' <remarks></remarks>
    Public Property NewPassword() As String

        Get
            Return newpasswordValue
        End Get
        Set(ByVal value As String)
            newpasswordValue = value
        End Set
    End Property
    Private signature1Val As String
    ''' <summary>
    ''' Sets the unique identification number for the USA epay
    ''' </summary>
    ''' <value>Signature1 identification</value>
    ''' <returns>returns the Signature1 number</returns>
    ''' <remarks></remarks>
    Public Property Signature1() As String
        Get
            Return signature1Val
        End Get
        Set(ByVal value As String)
            signature1Val = value
        End Set
    End Property
    Private signature2Val As String
    ''' <summary>
    ''' Sets the unique identification number for the USA epay
    ''' </summary>
    ''' <value>Signture2</value>
    ''' <returns>returns the signture2 number</returns>
    ''' <remarks></remarks>
    Public Property Signature2() As String
        Get
            Return signature2Val
        End Get
        Set(ByVal value As String)
            signature2Val = value
        End Set
    End Property
    Private companyNameVal As String
    Private keyNameVal As String

    Public Property KeyName() As String
        Get
            Return keyNameVal
        End Get
        Set(ByVal value As String)
            keyNameVal = value
        End Set
    End Property
    Public Property CompanyName() As String

        Get
            Return companyNameVal
        End Get
        Set(ByVal value As String)
            companyNameVal = value
        End Set
    End Property
    Private user_id As String
    Public Property Userid() As String

        Get
            Return user_id
        End Get
        Set(ByVal value As String)
            user_id = value
        End Set
    End Property
    Private password As String
    ''' <summary>
    ''' Sets the Password for ipcommerce
    ''' </summary>
    ''' <value>Password for ipcommerce</value>
    ''' <returns>returns the Password</returns>
    ''' <remarks></remarks>
    Public Property ipCommercepassword() As String

        Get
            Return password
        End Get
        Set(ByVal value As String)
            password = value
        End Set
    End Property
    Private iipf_Socketid As String
    ''' <summary>
    ''' Sets the Socket id for ip commerce
    ''' </summary>
    ''' <value>Socket is used for ipcommerce</value>
    ''' <returns>returns the Socket id for ipcommerce</returns>
    ''' <remarks></remarks>
    Public Property iipfSocketid() As String

        Get
            Return iipf_Socketid
        End Get
        Set(ByVal value As String)
            iipf_Socketid = value
        End Set
    End Property
    Private ptls_Socketid As String
    ''' <summary>
    ''' Sets the Socket id for ip commerce
    ''' </summary>
    ''' <value>Socket is used for ipcommerce</value>
    ''' <returns>returns the Socket id for ipcommerce</returns>
    ''' <remarks></remarks>
    Public Property ptlsSocketid() As String

        Get
            Return ptls_Socketid
        End Get
        Set(ByVal value As String)
            ptls_Socketid = value
        End Set
    End Property
    Private store_id As String
    ''' <summary>
    ''' Sets the store id for POS PROS
    ''' </summary>
    ''' <value>returns the store id for pospros gateway</value>
    ''' <returns>returns the store id for pospros gateway</returns>
    ''' <remarks></remarks>
    Public Property storeid() As String

        Get
            Return store_id
        End Get
        Set(ByVal value As String)
            store_id = value
        End Set
    End Property
    Private socket_no As String
    ''' <summary>
    ''' Sets the socket id for POS Pros
    ''' </summary>
    ''' <value>returns the socket id for pospros gateway</value>
    ''' <returns>returns the socket id for pospros gateway</returns>
    ''' <remarks></remarks>
    Public Property socketno() As String

        Get
            Return socket_no
        End Get
        Set(ByVal value As String)
            socket_no = value
        End Set
    End Property
    Private SIC As String
    ''' <summary>
    ''' Sets the SIC id for POS Pros
    ''' </summary>
    ''' <value>returns the SIC id for pospros gateway</value>
    ''' <returns>returns the SIC id for pospros gateway</returns>
    ''' <remarks></remarks>

    Public Property siccode() As String

        Get
            Return SIC
        End Get
        Set(ByVal value As String)
            SIC = value
        End Set
    End Property
    Private lang_code As String
    ''' <summary>
    ''' Sets the language code for POS Pros
    ''' </summary>
    ''' <value>returns the language code for pospros gateway</value>
    ''' <returns>returns the language code for pospros gateway</returns>
    ''' <remarks></remarks>
    Public Property Languagecode() As String

        Get
            Return lang_code
        End Get
        Set(ByVal value As String)
            lang_code = value
        End Set
    End Property
    Private merchant_name As String
    Private merchant_Phno As String
    ''' <summary>
    ''' Sets the industry type for pospros 
    ''' </summary>
    ''' <value>returns the Industry type for pospros pospros RefNum1 field</value>
    ''' <returns>returns the Industry Type for pospros pospros RefNum1 field</returns>
    ''' <remarks></remarks>

    Private industry_type As String
    ''' <summary>
    ''' Sets the merchant address
    ''' </summary>
    ''' <value>returns the merchant address for pospros pospros RefNum1 field</value>
    ''' <returns>returns the merchant address for pospros RefNum1 field</returns>
    ''' <remarks></remarks>
   Private merchant_address As String
    Private merchantstreet As String
    Private merchant_city As String
    Private merchant_state As String
    Private merchant_country As String
  
    Private postal_code As String
    Private App_name As String
    Private Socket_type As String
    Private location As String
    Private version As String
    Private version_no As String
    Private version_date As Date
    Private serial_no As String
    Private vendor_id As String
    Private pin_cap As String
    Private socket_cap As String
    Private term_attnd As String
    Private token_cap As String
    Private txncurr_code As String
    Private Comp_ID As String
    ''' <summary>
    ''' this is required to increment the runningSeqNumber in database
    ''' </summary>
    ''' <value>Sets the Sequence Number passed from Sales Page</value>
    ''' <returns>Gets the Sequence number from Global Settings</returns>
    ''' <remarks></remarks>
    Public Shared sequenceNumber As String

    Private cardreaderstatus As Boolean
#Region "HardwareVaraibles"


    Public Shared swiped As Boolean

    Public Shared trackdata As String

#End Region
    ''' <summary>
    ''' Sets the card type field
    ''' </summary>
    ''' <value>Holds the true/false value</value>
    ''' <returns>returns the value which indicates the card type</returns>
    ''' <remarks></remarks>
    Public Shared purchaseCardValue As Boolean

    Public Property merchant_phoneno() As String

        Get
            Return merchant_Phno
        End Get
        Set(ByVal value As String)
            merchant_Phno = value
        End Set
    End Property

    Public Property MerchantName() As String

        Get
            Return merchant_name
        End Get
        Set(ByVal value As String)
            merchant_name = value
        End Set
    End Property
    Public Property CompanyID() As String
        Get
            Return Comp_ID
        End Get
        Set(ByVal value As String)
            Comp_ID = value
        End Set
    End Property

    ''' <summary>
    ''' Property is used to get the Sequence information
    ''' </summary>
    ''' <value>Sequence Number</value>
    ''' <returns>Returns the seqNumber</returns>
    ''' <remarks></remarks>
    Public Property RunningSequenceNumber() As String
        Get
            Return sequenceNumber
        End Get
        Set(ByVal value As String)
            sequenceNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Property is used to get the Sequence information
    ''' </summary>
    ''' <value>Sequence Number</value>
    ''' <returns>Returns the seqNumber</returns>
    ''' <remarks></remarks>
    Public Property sequencenum() As String
        Get
            Return seq_num
        End Get
        Set(ByVal value As String)
            seq_num = value
        End Set
    End Property
    Public Property lngptlsseqnum() As String
        Get
            Return lngptlsseq_num
        End Get
        Set(ByVal value As String)
            lngptlsseq_num = value
        End Set
    End Property
    Public Property CardReader_Status() As Boolean
        Get
            Return cardreaderstatus
        End Get
        Set(ByVal value As Boolean)
            cardreaderstatus = value
        End Set
    End Property

    Public Property signaturecaptured() As Boolean
        Get
            Dim signcapturedval As Boolean
            signcapturedval = signcaptured
            Return signcapturedval
        End Get
        Set(ByVal value As Boolean)
            signcaptured = value
        End Set
    End Property

    Public Property Echeck_enablestatus() As Boolean
        Get
            Return echeckstatus
        End Get
        Set(ByVal value As Boolean)
            echeckstatus = value
        End Set
    End Property

    Public Shared Property Swiped_Data() As Boolean
        Get
            Return swiped
        End Get
        Set(ByVal value As Boolean)
            swiped = value
        End Set
    End Property

    Public Shared Property Track_Data() As String
        Get
            Return trackdata
        End Get
        Set(ByVal value As String)
            trackdata = value
        End Set
    End Property

    Public Shared Property Purchase_Card() As Boolean

        Get
            Return purchaseCardValue
        End Get
        Set(ByVal value As Boolean)
            purchaseCardValue = value
        End Set
    End Property

    Public Property TxnCurrencycode() As String
        Get
            Return txncurr_code
        End Get
        Set(ByVal value As String)
            txncurr_code = value
        End Set
    End Property

    Public Property TokenCap() As String
        Get
            Return token_cap
        End Get
        Set(ByVal value As String)
            token_cap = value
        End Set
    End Property

    Public Property TermAttnd() As String
        Get
            Return term_attnd
        End Get
        Set(ByVal value As String)
            term_attnd = value
        End Set
    End Property

    Public Property socketcap() As String
        Get
            Return socket_cap
        End Get
        Set(ByVal value As String)
            socket_cap = value
        End Set
    End Property

    Public Property pincap() As String
        Get
            Return pin_cap
        End Get
        Set(ByVal value As String)
            pin_cap = value
        End Set
    End Property

    Public Property Vendorid() As String
        Get
            Return vendor_id
        End Get
        Set(ByVal value As String)
            vendor_id = value
        End Set
    End Property

    Public Property Serialno() As String
        Get
            Return serial_no
        End Get
        Set(ByVal value As String)
            serial_no = value
        End Set
    End Property

    Public Property versionDate() As Date
        Get
            Return version_date
        End Get
        Set(ByVal value As Date)
            version_date = value
        End Set
    End Property

    Public Property AppVersion() As String
        Get
            Return version
        End Get
        Set(ByVal value As String)
            version = value
        End Set
    End Property

    Public Property Merchant_Location() As String
        Get
            Return location
        End Get
        Set(ByVal value As String)
            location = value
        End Set
    End Property

    Public Property SocketType() As String
        Get
            Return Socket_type
        End Get
        Set(ByVal value As String)
            Socket_type = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the Applicationname
    ''' </summary>
    ''' <value>Returns the Applicationname</value>
    ''' <returns>Returns the Applicationname</returns>
    ''' <remarks></remarks>
    Public Property Applicationname() As String
        Get
            Return App_name
        End Get
        Set(ByVal value As String)
            App_name = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the Postalcode for Merchant location
    ''' </summary>
    ''' <value>Returns the Postalcode for Merchant location</value>
    ''' <returns>Returns the Postalcode for Merchant location</returns>
    ''' <remarks></remarks>
    Public Property Postalcode() As String
        Get
            Return postal_code
        End Get
        Set(ByVal value As String)
            postal_code = value
        End Set
    End Property

    Public Property merchantCountry() As String
        Get
            Return merchant_country
        End Get
        Set(ByVal value As String)
            merchant_country = value
        End Set
    End Property

    Public Property merchantstate() As String
        Get
            Return merchant_state
        End Get
        Set(ByVal value As String)
            merchant_state = value
        End Set
    End Property

    Public Property merchantcity() As String
        Get
            Return merchant_city
        End Get
        Set(ByVal value As String)
            merchant_city = value
        End Set
    End Property

    Public Property merchanntstreet() As String
        Get
            Return merchantstreet
        End Get
        Set(ByVal value As String)
            merchantstreet = value
        End Set
    End Property

    Public Property merchantaddress() As String
        Get
            Return merchant_address
        End Get
        Set(ByVal value As String)
            merchant_address = value
        End Set
    End Property

    Public Property Industrytype() As String
        Get
            Return industry_type
        End Get
        Set(ByVal value As String)
            industry_type = value
        End Set
    End Property


    Public Property Devid() As String
        Get
            Return _devid
        End Get
        Set(ByVal value As String)
            _devid = value
        End Set
    End Property


    Public Property serviceprovider() As String
        Get
            Return _serviceprovider
        End Get
        Set(ByVal value As String)
            _serviceprovider = value
        End Set
    End Property
    Public Property originatorid() As String
        Get
            Return _originatorid
        End Get
        Set(ByVal value As String)
            _originatorid = value
        End Set
    End Property
End Class
