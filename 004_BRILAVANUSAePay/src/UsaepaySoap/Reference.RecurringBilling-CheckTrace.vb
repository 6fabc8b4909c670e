' Defines plain data classes that XmlSerializer writes to and reads from SOAP-encoded messages in
' the urn:usaepay namespace. A request is built by filling a TransactionRequestObject and
' attaching CheckData, CreditCardData, LodgingDetails and RecurringBilling objects to it. Results
' come back as TransactionObject instances, singly or in the Transactions array of a
' TransactionSearchResult, with CheckTrace nested inside. Every property only reads or writes its
' private backing field, so the classes hold no logic, validation or shared state and need no
' particular call order. The two places where wire format and .NET values differ are Booleans
' paired with a Specified property and xsd:integer values carried as strings.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace UsaepaySoap
    
    ''' <summary>
    ''' The attributes make the class usable on the wire. SoapType maps it to the encoded SOAP type
    ''' of the same name in urn:usaepay, so renaming the class or a public property changes the XML
    ''' the service receives. Serializable lets runtime serialization copy the private fields by
    ''' name. DebuggerStepThrough makes the debugger step over the accessors, and
    ''' DesignerCategory("code") keeps Visual Studio from opening the file in a designer. The class
    ''' holds the repeat settings attached through TransactionRequestObject.RecurringBilling.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Public Class RecurringBilling
        
        ''' <summary>
        ''' Amount is a Double, a value type with no AmountSpecified companion, so the serializer
        ''' always writes it; an instance that is never given an amount sends 0.
        ''' </summary>
        Private amountField As Double
        
        ''' <summary>
        ''' Enabled also has no Specified flag, so False is sent whenever the caller leaves it
        ''' unset. The optional Booleans on TransactionRequestObject work differently.
        ''' </summary>
        Private enabledField As Boolean
        
        ''' <summary>
        ''' Expire, Next and Schedule are plain text. This class neither parses nor checks their
        ''' format, so whatever string the caller supplies goes out unchanged.
        ''' </summary>
        Private expireField As String
        
        Private nextField As String
        
        ''' <summary>
        ''' NumLeft is kept as a String because its schema type, xsd:integer, has no size limit.
        ''' Parse it with Decimal or BigInteger rather than Integer before doing arithmetic, because
        ''' a value above 2147483647 would overflow Int32.
        ''' </summary>
        Private numLeftField As String
        
        Private scheduleField As String
        
        ''' <summary>
        ''' This is an array reference that stays Nothing until set. The getter returns this same
        ''' array, so changing its elements after assignment changes what this object serializes.
        ''' </summary>
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property Amount() As Double
            Get
                ' Here and throughout the file, getters and setters pass the field straight
                ' through, with no copying, null check or range check.
                Return Me.amountField
            End Get
            Set
                ' The setter accepts any Double, including negative values, NaN and infinity;
                ' nothing here limits the amount.
                Me.amountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Enabled() As Boolean
            Get
                Return Me.enabledField
            End Get
            Set
                Me.enabledField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Expire() As String
            Get
                Return Me.expireField
            End Get
            Set
                Me.expireField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property [Next]() As String
            Get
                ' Next is bracketed because Next is a Visual Basic keyword. Callers still write
                ' obj.Next, and the serialized member name stays Next.
                Return Me.nextField
            End Get
            Set
                Me.nextField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property NumLeft() As String
            Get
                Return Me.numLeftField
            End Get
            Set
                ' The setter stores the string without checking that it holds only digits. Passing
                ' "ten" is accepted here.
                Me.numLeftField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Schedule() As String
            Get
                Return Me.scheduleField
            End Get
            Set
                Me.scheduleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Public Class TransactionRequestObject
        
        ''' <summary>
        ''' TransactionRequestObject carries one transaction request. Payment details live in the
        ''' nested CheckData or CreditCardData object. Nothing in this class requires either one,
        ''' checks that only one is set, or validates Command. It uses the same attribute set as
        ''' RecurringBilling, so renaming a property changes the wire format in the same way.
        ''' </summary>
        Private accountHolderField As String
        
        Private authCodeField As String
        
        Private authExpireDaysField As String
        
        Private billingAddressField As Address
        
        ''' <summary>
        ''' CheckData and CreditCardData are each Nothing until assigned. Each property has the same
        ''' name as its type, which Visual Basic allows. Inside an expression in this class,
        ''' however, the bare name CheckData or CreditCardData refers to the property, not the type.
        ''' </summary>
        Private checkDataField As CheckData
        
        Private clientIPField As String
        
        ''' <summary>
        ''' Command is free text; this class does not limit it to any set of values.
        ''' </summary>
        Private commandField As String
        
        Private creditCardDataField As CreditCardData
        
        Private customerIDField As String
        
        ''' <summary>
        ''' CustomFields uses the same FieldValue element type as the ExtendedData arrays on other
        ''' classes. As with them, the getter returns the stored array itself, not a copy.
        ''' </summary>
        Private customFieldsField() As FieldValue
        
        ''' <summary>
        ''' CustReceipt, IgnoreDuplicate, IsRecurring and SaveCard each pair with a Specified flag.
        ''' The serializer writes the Boolean only when its flag is True, and it sets the flag when
        ''' it reads the element. Setting CustReceipt = True on its own therefore sends nothing;
        ''' CustReceiptSpecified = True is needed as well.
        ''' </summary>
        Private custReceiptField As Boolean
        
        ''' <summary>
        ''' The flag defaults to False, which leaves the option out of the message entirely rather
        ''' than sending False.
        ''' </summary>
        Private custReceiptFieldSpecified As Boolean
        
        Private custReceiptNameField As String
        
        Private detailsField As TransactionDetail
        
        Private ifAuthExpiredField As String
        
        ''' <summary>
        ''' IgnoreDuplicate follows the same rule. True combined with IgnoreDuplicateSpecified =
        ''' False looks the same on the wire as never setting it.
        ''' </summary>
        Private ignoreDuplicateField As Boolean
        
        Private ignoreDuplicateFieldSpecified As Boolean
        
        Private installmentField As String
        
        Private inventoryLocationField As String
        
        ''' <summary>
        ''' IsRecurring is separate from the RecurringBilling object below. Nothing here ties them
        ''' together, so assigning RecurringBilling does not set IsRecurring or
        ''' IsRecurringSpecified.
        ''' </summary>
        Private isRecurringField As Boolean
        
        Private isRecurringFieldSpecified As Boolean
        
        Private lineItemsField() As LineItem
        
        Private lodgingDetailsField As LodgingDetails
        
        ''' <summary>
        ''' RecurringBilling.Amount and RecurringBilling.Enabled have no Specified flags. Attaching
        ''' a RecurringBilling instance therefore always sends those two values, even at their
        ''' defaults of 0 and False.
        ''' </summary>
        Private recurringBillingField As RecurringBilling
        
        ''' <summary>
        ''' RefNum and TransKey are both plain strings with no format check here.
        ''' </summary>
        Private refNumField As String
        
        Private transKeyField As String
        
        ''' <summary>
        ''' SaveCard is sent only when SaveCardSpecified is also True, exactly as with CustReceipt.
        ''' </summary>
        Private saveCardField As Boolean
        
        Private saveCardFieldSpecified As Boolean
        
        Private shippingAddressField As Address
        
        ''' <summary>
        ''' Each public property becomes a serialized member under its own name. Adding or renaming
        ''' one changes the encoded type, so names must stay in step with the service's type
        ''' definition.
        ''' </summary>
        Private softwareField As String
        
        '''<remarks/>
        Public Property AccountHolder() As String
            Get
                Return Me.accountHolderField
            End Get
            Set
                Me.accountHolderField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AuthCode() As String
            Get
                Return Me.authCodeField
            End Get
            Set
                Me.authCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AuthExpireDays() As String
            Get
                Return Me.authExpireDaysField
            End Get
            Set
                Me.authExpireDaysField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BillingAddress() As Address
            Get
                Return Me.billingAddressField
            End Get
            Set
                Me.billingAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CheckData() As CheckData
            Get
                Return Me.checkDataField
            End Get
            Set
                Me.checkDataField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ClientIP() As String
            Get
                Return Me.clientIPField
            End Get
            Set
                Me.clientIPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Command() As String
            Get
                Return Me.commandField
            End Get
            Set
                Me.commandField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CreditCardData() As CreditCardData
            Get
                Return Me.creditCardDataField
            End Get
            Set
                Me.creditCardDataField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustomerID() As String
            Get
                Return Me.customerIDField
            End Get
            Set
                Me.customerIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustomFields() As FieldValue()
            Get
                Return Me.customFieldsField
            End Get
            Set
                Me.customFieldsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustReceipt() As Boolean
            Get
                Return Me.custReceiptField
            End Get
            Set
                ' Setting CustReceipt does not touch CustReceiptSpecified; the two are stored
                ' independently, and the caller must set both.
                Me.custReceiptField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property CustReceiptSpecified() As Boolean
            Get
                ' SoapIgnore keeps this flag itself off the wire. The serializer only consults it
                ' to decide whether CustReceipt is written.
                Return Me.custReceiptFieldSpecified
            End Get
            Set
                Me.custReceiptFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustReceiptName() As String
            Get
                Return Me.custReceiptNameField
            End Get
            Set
                Me.custReceiptNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Details() As TransactionDetail
            Get
                Return Me.detailsField
            End Get
            Set
                Me.detailsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IfAuthExpired() As String
            Get
                Return Me.ifAuthExpiredField
            End Get
            Set
                Me.ifAuthExpiredField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IgnoreDuplicate() As Boolean
            Get
                Return Me.ignoreDuplicateField
            End Get
            Set
                Me.ignoreDuplicateField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property IgnoreDuplicateSpecified() As Boolean
            Get
                Return Me.ignoreDuplicateFieldSpecified
            End Get
            Set
                Me.ignoreDuplicateFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Installment() As String
            Get
                Return Me.installmentField
            End Get
            Set
                Me.installmentField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InventoryLocation() As String
            Get
                Return Me.inventoryLocationField
            End Get
            Set
                Me.inventoryLocationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsRecurring() As Boolean
            Get
                Return Me.isRecurringField
            End Get
            Set
                ' As with CustReceipt, assigning IsRecurring leaves IsRecurringSpecified
                ' unchanged.
                Me.isRecurringField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property IsRecurringSpecified() As Boolean
            Get
                Return Me.isRecurringFieldSpecified
            End Get
            Set
                Me.isRecurringFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LineItems() As LineItem()
            Get
                Return Me.lineItemsField
            End Get
            Set
                Me.lineItemsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LodgingDetails() As LodgingDetails
            Get
                Return Me.lodgingDetailsField
            End Get
            Set
                Me.lodgingDetailsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RecurringBilling() As RecurringBilling
            Get
                Return Me.recurringBillingField
            End Get
            Set
                Me.recurringBillingField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RefNum() As String
            Get
                Return Me.refNumField
            End Get
            Set
                Me.refNumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TransKey() As String
            Get
                Return Me.transKeyField
            End Get
            Set
                Me.transKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SaveCard() As Boolean
            Get
                Return Me.saveCardField
            End Get
            Set
                ' Assigning SaveCard leaves SaveCardSpecified unchanged, so a True value set here
                ' is dropped unless the flag is also set.
                Me.saveCardField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property SaveCardSpecified() As Boolean
            Get
                Return Me.saveCardFieldSpecified
            End Get
            Set
                Me.saveCardFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ShippingAddress() As Address
            Get
                Return Me.shippingAddressField
            End Get
            Set
                Me.shippingAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Software() As String
            Get
                Return Me.softwareField
            End Get
            Set
                Me.softwareField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Public Class CheckData
        
        ''' <summary>
        ''' CheckData holds bank-account data for a check payment, reached through
        ''' TransactionRequestObject.CheckData and TransactionObject.CheckData. Every member except
        ''' the ExtendedData array is a String, so all fields default to Nothing and none is
        ''' validated in this class.
        ''' </summary>
        Private accountField As String
        
        Private accountTypeField As String
        
        ''' <summary>
        ''' CheckNumber carries the xsd:integer type as text. A value such as "001024" is stored
        ''' exactly as given, and this class does nothing to strip leading zeros or reject letters.
        ''' </summary>
        Private checkNumberField As String
        
        Private driversLicenseField As String
        
        Private driversLicenseStateField As String
        
        ''' <summary>
        ''' SSN, DriversLicense and Account are stored and returned exactly as set, with no masking
        ''' or trimming.
        ''' </summary>
        Private sSNField As String
        
        Private recordTypeField As String
        
        Private routingField As String
        
        ''' <summary>
        ''' MICR and AuxOnUS are further text fields. This class does not derive Routing, Account or
        ''' CheckNumber from MICR, and it does not check that they agree.
        ''' </summary>
        Private mICRField As String
        
        Private auxOnUSField As String
        
        Private epcCodeField As String
        
        ''' <summary>
        ''' FrontImage and BackImage are strings, so any image must already be text-encoded before
        ''' assignment. ImageEncoding travels alongside as another string, and nothing here encodes
        ''' or decodes the images.
        ''' </summary>
        Private frontImageField As String
        
        Private backImageField As String
        
        Private imageEncodingField As String
        
        ''' <summary>
        ''' Like every array property in this file, ExtendedData is returned by reference and
        ''' defaults to Nothing.
        ''' </summary>
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property Account() As String
            Get
                Return Me.accountField
            End Get
            Set
                Me.accountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AccountType() As String
            Get
                Return Me.accountTypeField
            End Get
            Set
                Me.accountTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property CheckNumber() As String
            Get
                Return Me.checkNumberField
            End Get
            Set
                Me.checkNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DriversLicense() As String
            Get
                Return Me.driversLicenseField
            End Get
            Set
                Me.driversLicenseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DriversLicenseState() As String
            Get
                Return Me.driversLicenseStateField
            End Get
            Set
                Me.driversLicenseStateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SSN() As String
            Get
                Return Me.sSNField
            End Get
            Set
                Me.sSNField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RecordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set
                Me.recordTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Routing() As String
            Get
                Return Me.routingField
            End Get
            Set
                Me.routingField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MICR() As String
            Get
                Return Me.mICRField
            End Get
            Set
                Me.mICRField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AuxOnUS() As String
            Get
                Return Me.auxOnUSField
            End Get
            Set
                Me.auxOnUSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EpcCode() As String
            Get
                Return Me.epcCodeField
            End Get
            Set
                Me.epcCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FrontImage() As String
            Get
                Return Me.frontImageField
            End Get
            Set
                Me.frontImageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BackImage() As String
            Get
                Return Me.backImageField
            End Get
            Set
                Me.backImageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ImageEncoding() As String
            Get
                Return Me.imageEncodingField
            End Get
            Set
                Me.imageEncodingField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Public Class CreditCardData
        
        ''' <summary>
        ''' CreditCardData holds card details for a request or a returned transaction. Most members
        ''' are strings passed through untouched. CardPresent and InternalCardAuth are the two
        ''' Booleans, each gated by a Specified flag, and ECI is an integer carried as text.
        ''' </summary>
        Private avsStreetField As String
        
        Private avsZipField As String
        
        Private cardCodeField As String
        
        Private cardExpirationField As String
        
        ''' <summary>
        ''' CardNumber, CardCode and MagStripe are stored exactly as the caller sets them. This
        ''' class does no Luhn check, trimming or masking.
        ''' </summary>
        Private cardNumberField As String
        
        ''' <summary>
        ''' CardPresent is written only while CardPresentSpecified is True. False with the flag True
        ''' sends an explicit false, which differs from leaving the flag off and omitting the
        ''' member.
        ''' </summary>
        Private cardPresentField As Boolean
        
        Private cardPresentFieldSpecified As Boolean
        
        Private cardTypeField As String
        
        Private cAVVField As String
        
        Private contactlessField As String
        
        Private dataSourceField As String
        
        Private dUKPTField As String
        
        ''' <summary>
        ''' ECI's xsd:integer type is why it is a String here. Values such as "5" and "05" both pass
        ''' through unchanged and are not normalized.
        ''' </summary>
        Private eCIField As String
        
        Private entryModeField As String
        
        ''' <summary>
        ''' InternalCardAuth follows the same pairing: set InternalCardAuthSpecified = True, or the
        ''' value is left out of the message.
        ''' </summary>
        Private internalCardAuthField As Boolean
        
        Private internalCardAuthFieldSpecified As Boolean
        
        Private magStripeField As String
        
        Private magSupportField As String
        
        ''' <summary>
        ''' Pares, CAVV, XID, DUKPT and Signature are opaque strings to this class; none is parsed
        ''' or length-checked.
        ''' </summary>
        Private paresField As String
        
        Private signatureField As String
        
        Private termTypeField As String
        
        Private xIDField As String
        
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property AvsStreet() As String
            Get
                Return Me.avsStreetField
            End Get
            Set
                Me.avsStreetField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AvsZip() As String
            Get
                Return Me.avsZipField
            End Get
            Set
                Me.avsZipField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CardCode() As String
            Get
                Return Me.cardCodeField
            End Get
            Set
                Me.cardCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CardExpiration() As String
            Get
                Return Me.cardExpirationField
            End Get
            Set
                Me.cardExpirationField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CardNumber() As String
            Get
                Return Me.cardNumberField
            End Get
            Set
                Me.cardNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CardPresent() As Boolean
            Get
                Return Me.cardPresentField
            End Get
            Set
                Me.cardPresentField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property CardPresentSpecified() As Boolean
            Get
                ' SoapIgnore keeps this flag off the wire; only the serializer reads it.
                Return Me.cardPresentFieldSpecified
            End Get
            Set
                Me.cardPresentFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CardType() As String
            Get
                Return Me.cardTypeField
            End Get
            Set
                Me.cardTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CAVV() As String
            Get
                Return Me.cAVVField
            End Get
            Set
                Me.cAVVField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Contactless() As String
            Get
                Return Me.contactlessField
            End Get
            Set
                Me.contactlessField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataSource() As String
            Get
                Return Me.dataSourceField
            End Get
            Set
                Me.dataSourceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DUKPT() As String
            Get
                Return Me.dUKPTField
            End Get
            Set
                Me.dUKPTField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property ECI() As String
            Get
                Return Me.eCIField
            End Get
            Set
                Me.eCIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EntryMode() As String
            Get
                Return Me.entryModeField
            End Get
            Set
                Me.entryModeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InternalCardAuth() As Boolean
            Get
                Return Me.internalCardAuthField
            End Get
            Set
                ' Assigning InternalCardAuth does not set InternalCardAuthSpecified; the two
                ' fields change independently.
                Me.internalCardAuthField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property InternalCardAuthSpecified() As Boolean
            Get
                Return Me.internalCardAuthFieldSpecified
            End Get
            Set
                Me.internalCardAuthFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MagStripe() As String
            Get
                Return Me.magStripeField
            End Get
            Set
                Me.magStripeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MagSupport() As String
            Get
                Return Me.magSupportField
            End Get
            Set
                Me.magSupportField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Pares() As String
            Get
                Return Me.paresField
            End Get
            Set
                Me.paresField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Signature() As String
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TermType() As String
            Get
                Return Me.termTypeField
            End Get
            Set
                Me.termTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property XID() As String
            Get
                Return Me.xIDField
            End Get
            Set
                Me.xIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Public Class LodgingDetails
        
        ''' <summary>
        ''' LodgingDetails carries hotel-stay fields, reached through
        ''' TransactionRequestObject.LodgingDetails and TransactionObject.LodgingDetails. Every
        ''' scalar member is a String, including rates, amounts, night counts and dates. The class
        ''' does no arithmetic and cannot check, for example, that Nights agrees with CheckInDate
        ''' and CheckOutDate, or that RoomTaxAmount matches RoomRate times RoomTaxRate.
        ''' </summary>
        Private folioField As String
        
        ''' <summary>
        ''' RoomRate, RoomTaxRate, RoomTaxAmount and NonRoomCharges hold numbers as text, so the
        ''' caller chooses the formatting. Calling ToString() under a culture that uses a decimal
        ''' comma turns 89.5 into "89,5", while ToString(CultureInfo.InvariantCulture) gives "89.5".
        ''' </summary>
        Private roomRateField As String
        
        ''' <summary>
        ''' Nights and LengthOfStay are separate strings, and nothing here relates one to the other.
        ''' </summary>
        Private nightsField As String
        
        ''' <summary>
        ''' CheckInDate, CheckOutDate, ArrivalTime and DepartureTime are text, so the caller picks
        ''' the date and time format; no parsing happens in this class.
        ''' </summary>
        Private checkInDateField As String
        
        Private checkOutDateField As String
        
        Private extraChargeReasonsField As String
        
        Private roomNumberField As String
        
        Private customerCodeField As String
        
        Private lengthOfStayField As String
        
        Private roomTaxRateField As String
        
        Private nonRoomChargesField As String
        
        Private roomTaxAmountField As String
        
        Private preferredCustomerField As String
        
        Private chargeTypeField As String
        
        Private departureTimeField As String
        
        Private arrivalTimeField As String
        
        ''' <summary>
        ''' ExtendedData starts as Nothing and is returned by reference, so code adding entries must
        ''' build a new array and assign it.
        ''' </summary>
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property Folio() As String
            Get
                Return Me.folioField
            End Get
            Set
                Me.folioField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RoomRate() As String
            Get
                Return Me.roomRateField
            End Get
            Set
                Me.roomRateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Nights() As String
            Get
                Return Me.nightsField
            End Get
            Set
                Me.nightsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CheckInDate() As String
            Get
                Return Me.checkInDateField
            End Get
            Set
                Me.checkInDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CheckOutDate() As String
            Get
                Return Me.checkOutDateField
            End Get
            Set
                Me.checkOutDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtraChargeReasons() As String
            Get
                Return Me.extraChargeReasonsField
            End Get
            Set
                Me.extraChargeReasonsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RoomNumber() As String
            Get
                Return Me.roomNumberField
            End Get
            Set
                Me.roomNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustomerCode() As String
            Get
                Return Me.customerCodeField
            End Get
            Set
                Me.customerCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LengthOfStay() As String
            Get
                Return Me.lengthOfStayField
            End Get
            Set
                Me.lengthOfStayField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RoomTaxRate() As String
            Get
                Return Me.roomTaxRateField
            End Get
            Set
                Me.roomTaxRateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NonRoomCharges() As String
            Get
                Return Me.nonRoomChargesField
            End Get
            Set
                Me.nonRoomChargesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RoomTaxAmount() As String
            Get
                Return Me.roomTaxAmountField
            End Get
            Set
                Me.roomTaxAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PreferredCustomer() As String
            Get
                Return Me.preferredCustomerField
            End Get
            Set
                Me.preferredCustomerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ChargeType() As String
            Get
                Return Me.chargeTypeField
            End Get
            Set
                Me.chargeTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DepartureTime() As String
            Get
                Return Me.departureTimeField
            End Get
            Set
                Me.departureTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ArrivalTime() As String
            Get
                Return Me.arrivalTimeField
            End Get
            Set
                Me.arrivalTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Public Class TransactionProfile
        
        ''' <summary>
        ''' TransactionProfile groups identifier strings, scoring text and three FieldValue arrays:
        ''' ProfileData, Scoring and ExtendedData. Each array is independent and stays Nothing until
        ''' set.
        ''' </summary>
        Private deviceIDField As String
        
        Private policyField As String
        
        Private profileDataField() As FieldValue
        
        Private riskRatingField As String
        
        ''' <summary>
        ''' Score and RiskRating are strings, so comparing them directly is alphabetic: "9" sorts
        ''' after "10". Parse them before any numeric comparison.
        ''' </summary>
        Private scoreField As String
        
        Private sessionIDField As String
        
        Private statusField As String
        
        ''' <summary>
        ''' Scoring and ProfileData are separate arrays; the class keeps no link between their
        ''' entries.
        ''' </summary>
        Private scoringField() As FieldValue
        
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property DeviceID() As String
            Get
                Return Me.deviceIDField
            End Get
            Set
                Me.deviceIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Policy() As String
            Get
                Return Me.policyField
            End Get
            Set
                Me.policyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProfileData() As FieldValue()
            Get
                Return Me.profileDataField
            End Get
            Set
                Me.profileDataField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RiskRating() As String
            Get
                Return Me.riskRatingField
            End Get
            Set
                Me.riskRatingField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Score() As String
            Get
                Return Me.scoreField
            End Get
            Set
                Me.scoreField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SessionID() As String
            Get
                Return Me.sessionIDField
            End Get
            Set
                Me.sessionIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Scoring() As FieldValue()
            Get
                Return Me.scoringField
            End Get
            Set
                Me.scoringField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Public Class SystemInfo
        
        ''' <summary>
        ''' SystemInfo holds four descriptive strings. Because Environment and Time are property
        ''' names here, a bare Environment inside this class means this property rather than
        ''' System.Environment, and the latter must be fully qualified if code in the class needs
        ''' it.
        ''' </summary>
        Private apiVersionField As String
        
        Private environmentField As String
        
        Private datacenterField As String
        
        ''' <summary>
        ''' Time is text, not a Date, so any comparison needs parsing with a known format first.
        ''' </summary>
        Private timeField As String
        
        '''<remarks/>
        Public Property ApiVersion() As String
            Get
                Return Me.apiVersionField
            End Get
            Set
                Me.apiVersionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Environment() As String
            Get
                Return Me.environmentField
            End Get
            Set
                Me.environmentField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Datacenter() As String
            Get
                Return Me.datacenterField
            End Get
            Set
                Me.datacenterField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Time() As String
            Get
                Return Me.timeField
            End Get
            Set
                Me.timeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Public Class SyncLog
        
        ''' <summary>
        ''' SyncLog is one change-log entry. SyncPosition is an xsd:integer kept as text, ChangeDate
        ''' is a Date, and the other members are plain strings.
        ''' </summary>
        Private syncPositionField As String
        
        Private objectNameField As String
        
        Private refNumField As String
        
        ''' <summary>
        ''' Date is a value type without a Specified flag, so a SyncLog built in code and never
        ''' given a date carries Date.MinValue. Comparing against Date.MinValue is the only way to
        ''' tell an unset value apart.
        ''' </summary>
        Private changeDateField As Date
        
        Private actionField As String
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property SyncPosition() As String
            Get
                ' Because SyncPosition is text, sorting entries by it as strings misorders them:
                ' "10" sorts before "9". Parse it to a number first, using Decimal or BigInteger
                ' for large positions.
                Return Me.syncPositionField
            End Get
            Set
                Me.syncPositionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ObjectName() As String
            Get
                Return Me.objectNameField
            End Get
            Set
                Me.objectNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RefNum() As String
            Get
                Return Me.refNumField
            End Get
            Set
                Me.refNumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ChangeDate() As Date
            Get
                Return Me.changeDateField
            End Get
            Set
                Me.changeDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Action() As String
            Get
                Return Me.actionField
            End Get
            Set
                Me.actionField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Public Class TransactionSession
        
        ''' <summary>
        ''' TransactionSession holds just two strings. No link to TransactionProfile.SessionID is
        ''' enforced in this class.
        ''' </summary>
        Private orgIDField As String
        
        Private sessionIDField As String
        
        '''<remarks/>
        Public Property OrgID() As String
            Get
                Return Me.orgIDField
            End Get
            Set
                Me.orgIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SessionID() As String
            Get
                Return Me.sessionIDField
            End Get
            Set
                Me.sessionIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Public Class TransactionSearchResult
        
        ''' <summary>
        ''' TransactionSearchResult summarises a search with per-category totals, counts, Limit,
        ''' StartIndex and the matching TransactionObject array. Amounts are Single, while counts,
        ''' Limit and StartIndex are xsd:integer strings, so no value can be computed from the other
        ''' members without parsing.
        ''' </summary>
        Private authOnlyAmountField As Single
        
        ''' <summary>
        ''' AuthOnlyCount and the other Count members are numeric text. Adding two of them directly
        ''' concatenates in Visual Basic: "3" + "4" yields "34", so parse each one first.
        ''' </summary>
        Private authOnlyCountField As String
        
        ''' <summary>
        ''' Single keeps about seven significant digits, so large totals lose cents. 123456.78
        ''' stored as Single reads back as 123456.78125, and 1234567.89 becomes 1234567.875. Convert
        ''' to Decimal and round to two places before display or comparison.
        ''' </summary>
        Private creditsAmountField As Single
        
        Private creditsCountField As String
        
        Private declinesAmountField As Single
        
        Private declinesCountField As String
        
        Private errorsAmountField As Single
        
        Private errorsCountField As String
        
        ''' <summary>
        ''' Limit and StartIndex are stored exactly as sent or received; nothing here checks them
        ''' against the Transactions array.
        ''' </summary>
        Private limitField As String
        
        Private salesAmountField As Single
        
        Private salesCountField As String
        
        Private startIndexField As String
        
        ''' <summary>
        ''' Transactions stays Nothing unless something assigns it. Its length and
        ''' TransactionsReturned are independent values here, so use the array's own length when
        ''' indexing it.
        ''' </summary>
        Private transactionsField() As TransactionObject
        
        ''' <summary>
        ''' TransactionsMatched and TransactionsReturned are two separate counts, and this class
        ''' keeps no relation between them.
        ''' </summary>
        Private transactionsMatchedField As String
        
        Private transactionsReturnedField As String
        
        ''' <summary>
        ''' VoidsAmount has the same Single precision limit as the other amount members.
        ''' </summary>
        Private voidsAmountField As Single
        
        Private voidsCountField As String
        
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property AuthOnlyAmount() As Single
            Get
                Return Me.authOnlyAmountField
            End Get
            Set
                Me.authOnlyAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property AuthOnlyCount() As String
            Get
                Return Me.authOnlyCountField
            End Get
            Set
                Me.authOnlyCountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CreditsAmount() As Single
            Get
                Return Me.creditsAmountField
            End Get
            Set
                Me.creditsAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property CreditsCount() As String
            Get
                Return Me.creditsCountField
            End Get
            Set
                Me.creditsCountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DeclinesAmount() As Single
            Get
                Return Me.declinesAmountField
            End Get
            Set
                Me.declinesAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property DeclinesCount() As String
            Get
                Return Me.declinesCountField
            End Get
            Set
                Me.declinesCountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErrorsAmount() As Single
            Get
                Return Me.errorsAmountField
            End Get
            Set
                Me.errorsAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property ErrorsCount() As String
            Get
                Return Me.errorsCountField
            End Get
            Set
                Me.errorsCountField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property Limit() As String
            Get
                Return Me.limitField
            End Get
            Set
                Me.limitField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SalesAmount() As Single
            Get
                Return Me.salesAmountField
            End Get
            Set
                Me.salesAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property SalesCount() As String
            Get
                Return Me.salesCountField
            End Get
            Set
                Me.salesCountField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property StartIndex() As String
            Get
                Return Me.startIndexField
            End Get
            Set
                Me.startIndexField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Transactions() As TransactionObject()
            Get
                ' The getter returns the stored array itself, so sorting it in place also reorders
                ' this result's Transactions.
                Return Me.transactionsField
            End Get
            Set
                Me.transactionsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property TransactionsMatched() As String
            Get
                Return Me.transactionsMatchedField
            End Get
            Set
                Me.transactionsMatchedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property TransactionsReturned() As String
            Get
                Return Me.transactionsReturnedField
            End Get
            Set
                Me.transactionsReturnedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VoidsAmount() As Single
            Get
                Return Me.voidsAmountField
            End Get
            Set
                Me.voidsAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property VoidsCount() As String
            Get
                Return Me.voidsCountField
            End Get
            Set
                Me.voidsCountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Public Class TransactionObject
        
        ''' <summary>
        ''' TransactionObject describes a stored transaction. It has the same address, check, card,
        ''' line-item and lodging members as TransactionRequestObject, plus Response, CheckTrace and
        ''' text members such as Status, Source, User, ServerIP and DateTime. It has no Boolean
        ''' members, so none of its members depends on a Specified flag.
        ''' </summary>
        Private accountHolderField As String
        
        Private billingAddressField As Address
        
        Private checkDataField As CheckData
        
        ''' <summary>
        ''' CheckTrace has no default instance. Code reading it must check for Nothing before
        ''' touching its members.
        ''' </summary>
        Private checkTraceField As CheckTrace
        
        Private clientIPField As String
        
        Private creditCardDataField As CreditCardData
        
        Private customerIDField As String
        
        Private customFieldsField() As FieldValue
        
        ''' <summary>
        ''' DateTime is text, not a Date, so parse it with an explicit format. Because the property
        ''' is named DateTime, a bare DateTime inside an expression in this class refers to the
        ''' property; use Date or System.DateTime for the structure.
        ''' </summary>
        Private dateTimeField As String
        
        Private detailsField As TransactionDetail
        
        Private lineItemsField() As LineItem
        
        Private lodgingDetailsField As LodgingDetails
        
        ''' <summary>
        ''' Response is Nothing until set, like every reference-type member in this class.
        ''' </summary>
        Private responseField As TransactionResponse
        
        Private serverIPField As String
        
        Private shippingAddressField As Address
        
        Private sourceField As String
        
        ''' <summary>
        ''' Status and TransactionType are free text. With the default Option Compare Binary,
        ''' comparing them with = is case-sensitive.
        ''' </summary>
        Private statusField As String
        
        Private transactionTypeField As String
        
        Private userField As String
        
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property AccountHolder() As String
            Get
                Return Me.accountHolderField
            End Get
            Set
                Me.accountHolderField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BillingAddress() As Address
            Get
                Return Me.billingAddressField
            End Get
            Set
                Me.billingAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CheckData() As CheckData
            Get
                Return Me.checkDataField
            End Get
            Set
                Me.checkDataField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CheckTrace() As CheckTrace
            Get
                Return Me.checkTraceField
            End Get
            Set
                Me.checkTraceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ClientIP() As String
            Get
                Return Me.clientIPField
            End Get
            Set
                Me.clientIPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CreditCardData() As CreditCardData
            Get
                Return Me.creditCardDataField
            End Get
            Set
                Me.creditCardDataField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustomerID() As String
            Get
                Return Me.customerIDField
            End Get
            Set
                Me.customerIDField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustomFields() As FieldValue()
            Get
                Return Me.customFieldsField
            End Get
            Set
                Me.customFieldsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DateTime() As String
            Get
                Return Me.dateTimeField
            End Get
            Set
                Me.dateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Details() As TransactionDetail
            Get
                Return Me.detailsField
            End Get
            Set
                Me.detailsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LineItems() As LineItem()
            Get
                Return Me.lineItemsField
            End Get
            Set
                Me.lineItemsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LodgingDetails() As LodgingDetails
            Get
                Return Me.lodgingDetailsField
            End Get
            Set
                Me.lodgingDetailsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Response() As TransactionResponse
            Get
                Return Me.responseField
            End Get
            Set
                Me.responseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ServerIP() As String
            Get
                Return Me.serverIPField
            End Get
            Set
                Me.serverIPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ShippingAddress() As Address
            Get
                Return Me.shippingAddressField
            End Get
            Set
                Me.shippingAddressField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Source() As String
            Get
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TransactionType() As String
            Get
                Return Me.transactionTypeField
            End Get
            Set
                Me.transactionTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property User() As String
            Get
                Return Me.userField
            End Get
            Set
                Me.userField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Public Class CheckTrace
        
        ''' <summary>
        ''' CheckTrace holds a follow-up record for a check transaction, reached through
        ''' TransactionObject.CheckTrace. All ten scalar members are strings, including Effective,
        ''' Processed, Returned and Settled, so the class does no date or status parsing.
        ''' </summary>
        Private statusField As String
        
        ''' <summary>
        ''' Status and StatusCode are independent strings, as are ReturnCode and Reason. Nothing
        ''' here derives one from the other, so check each one for Nothing separately.
        ''' </summary>
        Private statusCodeField As String
        
        Private bankNoteField As String
        
        ''' <summary>
        ''' Effective, Processed, Returned and Settled are plain text. An empty string and Nothing
        ''' are distinct states here, and String.IsNullOrEmpty treats both as absent.
        ''' </summary>
        Private effectiveField As String
        
        Private processedField As String
        
        Private returnedField As String
        
        Private returnCodeField As String
        
        Private reasonField As String
        
        Private settledField As String
        
        Private trackingNumField As String
        
        ''' <summary>
        ''' Each instance holds its own ExtendedData reference. Two objects share an array only if
        ''' the caller assigns the same array to both.
        ''' </summary>
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StatusCode() As String
            Get
                Return Me.statusCodeField
            End Get
            Set
                Me.statusCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BankNote() As String
            Get
                Return Me.bankNoteField
            End Get
            Set
                Me.bankNoteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Effective() As String
            Get
                Return Me.effectiveField
            End Get
            Set
                Me.effectiveField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Processed() As String
            Get
                Return Me.processedField
            End Get
            Set
                Me.processedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Returned() As String
            Get
                Return Me.returnedField
            End Get
            Set
                Me.returnedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ReturnCode() As String
            Get
                Return Me.returnCodeField
            End Get
            Set
                Me.returnCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Reason() As String
            Get
                Return Me.reasonField
            End Get
            Set
                Me.reasonField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Settled() As String
            Get
                Return Me.settledField
            End Get
            Set
                Me.settledField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TrackingNum() As String
            Get
                Return Me.trackingNumField
            End Get
            Set
                Me.trackingNumField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                ' As everywhere in this file, the getter hands back the stored array without
                ' copying it.
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = value
            End Set
        End Property
    End Class
    
End Namespace
