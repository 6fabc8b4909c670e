' Defines the SOAP-encoded data types for the urn:usaepay namespace, which XmlSerializer turns
' into message elements and reads back from them. The types are customer records with a billing
' Address and a PaymentMethod array, a customer transaction request with a TransactionDetail and
' LineItem array, batch search results holding BatchStatus rows, and a three-string search
' parameter. Each class is a set of private fields behind public get/set properties that do no
' work, so values pass through exactly as a caller or the deserializer stored them. Optional
' value-type members are paired with a SoapIgnore Boolean named after them plus Specified, and the
' serializer reads that Boolean to decide whether to write the member. Every class except
' SearchParam ends with a FieldValue array named ExtendedData.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace UsaepaySoap

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Public Class CustomerObject

        ''' <summary>
        ''' Amount has no Specified companion, so the serializer writes it on every call. A customer
        ''' whose amount was never set goes out with 0 rather than leaving the element out, which is
        ''' unlike Tax further down.
        ''' </summary>
        Private amountField As Double

        ''' <summary>
        ''' Holds a reference to a separate Address object. Edits made to that Address after
        ''' assignment show through this customer up to the moment it is serialized.
        ''' </summary>
        Private billingAddressField As Address

        ''' <summary>
        ''' An unset Date holds DateTime.MinValue. That default stays off the wire only because
        ''' createdFieldSpecified starts as False.
        ''' </summary>
        Private createdField As Date

        ''' <summary>
        ''' Companion flag for Created, and it must be True for Created to be written. The
        ''' deserializer sets it when an incoming message carries Created, so it also tells a reader
        ''' whether the value really arrived.
        ''' </summary>
        Private createdFieldSpecified As Boolean

        Private currencyField As String

        Private custNumField As String

        ''' <summary>
        ''' Like every String member in these classes, an unset CustKey stays Nothing, and no
        ''' Specified flag is needed because the serializer can tell Nothing from a value.
        ''' </summary>
        Private custKeyField As String

        Private customDataField As String

        ''' <summary>
        ''' The getter hands back this very array, not a copy. Replacing an element through it
        ''' changes this object's data, while assigning a new array swaps the whole set.
        ''' </summary>
        Private customFieldsField() As FieldValue

        Private customerIDField As String

        Private descriptionField As String

        ''' <summary>
        ''' Enabled has no Specified flag, so False is sent explicitly whenever a caller leaves it
        ''' alone. There is no way here to omit it.
        ''' </summary>
        Private enabledField As Boolean

        ''' <summary>
        ''' Failures is a fixed-range Int32. Its default of 0 is written only when FailuresSpecified
        ''' is True, which lets a caller tell a value that was not sent from a real zero.
        ''' </summary>
        Private failuresField As Integer

        Private failuresFieldSpecified As Boolean

        Private lookupCodeField As String

        ''' <summary>
        ''' Modified follows the same rule as Created: it has a DateTime.MinValue default and is
        ''' written only when modifiedFieldSpecified is True.
        ''' </summary>
        Private modifiedField As Date

        Private modifiedFieldSpecified As Boolean

        Private nextField As String

        Private notesField As String

        ''' <summary>
        ''' NumLeft is kept as text because its property is mapped to xs:integer, which has no fixed
        ''' size. A whole-number string such as "12" fits that type, while "12.5" or "" does not.
        ''' </summary>
        Private numLeftField As String

        Private orderIDField As String

        ''' <summary>
        ''' Each element is a complete PaymentMethod with its own ExtendedData. The array order is
        ''' the order written to the message, and nothing here sorts or checks it for duplicates.
        ''' </summary>
        Private paymentMethodsField() As PaymentMethod

        Private priceTierField As String

        Private receiptNoteField As String

        Private scheduleField As String

        ''' <summary>
        ''' SendReceipt, like Enabled, has no Specified flag, so an unset customer sends False.
        ''' </summary>
        Private sendReceiptField As Boolean

        Private sourceField As String

        ''' <summary>
        ''' Tax defaults to 0. Example: with Tax = 0 and TaxSpecified = False no tax element is
        ''' written, while setting TaxSpecified = True sends an explicit 0.
        ''' </summary>
        Private taxField As Double

        ''' <summary>
        ''' Flag paired with Tax. It is marked SoapIgnore on its property, so it steers output
        ''' without becoming an element itself.
        ''' </summary>
        Private taxFieldSpecified As Boolean

        Private taxClassField As String

        Private userField As String

        Private uRLField As String

        ''' <summary>
        ''' Extra FieldValue entries go here. Like the other arrays, Nothing and an empty array are
        ''' distinct values that a caller may need to handle separately.
        ''' </summary>
        Private extendedDataField() As FieldValue

        '''<remarks/>
        Public Property Amount() As Double
            Get
                ' These accessors do no validation or conversion. The value read back is exactly
                ' the last one stored, whether by caller code or by the deserializer.
                Return Me.amountField
            End Get
            Set
                Me.amountField = value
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
        Public Property Created() As Date
            Get
                ' The element name comes from the public property name and not the private field,
                ' so renaming any property here changes the message format.
                Return Me.createdField
            End Get
            Set
                Me.createdField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property CreatedSpecified() As Boolean
            Get
                ' SoapIgnore keeps this Boolean out of the message. It is serialization metadata
                ' only and controls whether Created is emitted.
                Return Me.createdFieldSpecified
            End Get
            Set
                Me.createdFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Currency() As String
            Get
                Return Me.currencyField
            End Get
            Set
                Me.currencyField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CustNum() As String
            Get
                Return Me.custNumField
            End Get
            Set
                Me.custNumField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CustKey() As String
            Get
                Return Me.custKeyField
            End Get
            Set
                Me.custKeyField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CustomData() As String
            Get
                Return Me.customDataField
            End Get
            Set
                Me.customDataField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CustomFields() As FieldValue()
            Get
                ' Returns the stored array reference, so two readers share one array and see each
                ' other's element changes.
                Return Me.customFieldsField
            End Get
            Set
                Me.customFieldsField = value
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
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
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
        Public Property Failures() As Integer
            Get
                Return Me.failuresField
            End Get
            Set
                Me.failuresField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property FailuresSpecified() As Boolean
            Get
                Return Me.failuresFieldSpecified
            End Get
            Set
                Me.failuresFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property LookupCode() As String
            Get
                Return Me.lookupCodeField
            End Get
            Set
                Me.lookupCodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Modified() As Date
            Get
                Return Me.modifiedField
            End Get
            Set
                Me.modifiedField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property ModifiedSpecified() As Boolean
            Get
                Return Me.modifiedFieldSpecified
            End Get
            Set
                Me.modifiedFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property [Next]() As String
            Get
                ' The brackets around Next in the property declaration escape a VB keyword. The
                ' member and its element are still called Next.
                Return Me.nextField
            End Get
            Set
                Me.nextField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Notes() As String
            Get
                Return Me.notesField
            End Get
            Set
                Me.notesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>
        Public Property NumLeft() As String
            Get
                ' The SoapElement DataType of integer makes the serializer treat this String as
                ' xs:integer instead of xs:string, so its text must be in integer form.
                Return Me.numLeftField
            End Get
            Set
                Me.numLeftField = value
            End Set
        End Property

        '''<remarks/>
        Public Property OrderID() As String
            Get
                Return Me.orderIDField
            End Get
            Set
                Me.orderIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PaymentMethods() As PaymentMethod()
            Get
                ' Any element of this array may be Nothing, and these accessors do not check for
                ' it.
                Return Me.paymentMethodsField
            End Get
            Set
                Me.paymentMethodsField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PriceTier() As String
            Get
                Return Me.priceTierField
            End Get
            Set
                Me.priceTierField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ReceiptNote() As String
            Get
                Return Me.receiptNoteField
            End Get
            Set
                Me.receiptNoteField = value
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
        Public Property SendReceipt() As Boolean
            Get
                Return Me.sendReceiptField
            End Get
            Set
                Me.sendReceiptField = value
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
        Public Property Tax() As Double
            Get
                Return Me.taxField
            End Get
            Set
                Me.taxField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property TaxSpecified() As Boolean
            Get
                ' Setting Tax alone is not enough to send it: TaxSpecified must also be True, in
                ' either order, before serialization.
                Return Me.taxFieldSpecified
            End Get
            Set
                Me.taxFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property TaxClass() As String
            Get
                Return Me.taxClassField
            End Get
            Set
                Me.taxClassField = value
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
        Public Property URL() As String
            Get
                ' The [Namespace] in the SoapType attribute above the class fixes urn:usaepay for
                ' this type, so the URL member is emitted in that namespace like every other.
                Return Me.uRLField
            End Get
            Set
                Me.uRLField = value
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
    Public Class Address

        ''' <summary>
        ''' Every member of Address is a reference type, so none needs a Specified flag. An unset
        ''' member stays Nothing.
        ''' </summary>
        Private cityField As String

        Private companyField As String

        ''' <summary>
        ''' Country is free text, and no code here maps it to a code list or checks its length.
        ''' </summary>
        Private countryField As String

        Private emailField As String

        Private faxField As String

        ''' <summary>
        ''' FirstName and LastName are stored separately. No combined name is built anywhere in this
        ''' class.
        ''' </summary>
        Private firstNameField As String

        Private lastNameField As String

        Private phoneField As String

        Private stateField As String

        Private streetField As String

        ''' <summary>
        ''' Street2 is separate from Street and is not joined to it here, so a caller that wants a
        ''' one-line address must combine them itself.
        ''' </summary>
        Private street2Field As String

        ''' <summary>
        ''' Zip is a String, so a value such as "01234" keeps its leading zero, which a numeric type
        ''' would drop.
        ''' </summary>
        Private zipField As String

        ''' <summary>
        ''' Address carries its own ExtendedData, independent of the ExtendedData of the
        ''' CustomerObject that holds it.
        ''' </summary>
        Private extendedDataField() As FieldValue

        '''<remarks/>
        Public Property City() As String
            Get
                ' The setter stores whatever string it receives, including Nothing or an empty
                ' string, with no trimming.
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Company() As String
            Get
                Return Me.companyField
            End Get
            Set
                Me.companyField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Fax() As String
            Get
                Return Me.faxField
            End Get
            Set
                Me.faxField = value
            End Set
        End Property

        '''<remarks/>
        Public Property FirstName() As String
            Get
                Return Me.firstNameField
            End Get
            Set
                Me.firstNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property LastName() As String
            Get
                Return Me.lastNameField
            End Get
            Set
                Me.lastNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Phone() As String
            Get
                Return Me.phoneField
            End Get
            Set
                Me.phoneField = value
            End Set
        End Property

        '''<remarks/>
        Public Property State() As String
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Street() As String
            Get
                Return Me.streetField
            End Get
            Set
                Me.streetField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Street2() As String
            Get
                Return Me.street2Field
            End Get
            Set
                Me.street2Field = value
            End Set
        End Property

        '''<remarks/>
        Public Property Zip() As String
            Get
                Return Me.zipField
            End Get
            Set
                Me.zipField = value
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
    Public Class PaymentMethod

        ''' <summary>
        ''' Card-named, account-named and balance/reload-named members sit side by side in one
        ''' class. No code here ties which of them are filled to the value of MethodType.
        ''' </summary>
        Private methodTypeField As String

        Private methodIDField As String

        ''' <summary>
        ''' MethodKey and MethodID are independent strings, and the class does not keep them in step
        ''' with each other.
        ''' </summary>
        Private methodKeyField As String

        Private methodNameField As String

        ''' <summary>
        ''' SecondarySort is mapped to xs:integer and held as text, so it takes whole-number strings
        ''' such as "2". Any ordering it drives happens outside these classes.
        ''' </summary>
        Private secondarySortField As String

        ''' <summary>
        ''' Created here belongs to the payment method and is separate from CustomerObject.Created.
        ''' It is written only when createdFieldSpecified is True.
        ''' </summary>
        Private createdField As Date

        Private createdFieldSpecified As Boolean

        ''' <summary>
        ''' Modified and its flag work like Created: an unset Date is kept off the wire by the False
        ''' flag.
        ''' </summary>
        Private modifiedField As Date

        Private modifiedFieldSpecified As Boolean

        ''' <summary>
        ''' Account and Routing are plain strings, so leading zeros survive. No digit or length
        ''' check runs here.
        ''' </summary>
        Private accountField As String

        Private accountTypeField As String

        Private driversLicenseField As String

        Private driversLicenseStateField As String

        ''' <summary>
        ''' RecordType is free text and is not checked against AccountType or MethodType.
        ''' </summary>
        Private recordTypeField As String

        Private routingField As String

        ''' <summary>
        ''' AvsStreet and AvsZip are separate from any Address object, and nothing copies values
        ''' between them.
        ''' </summary>
        Private avsStreetField As String

        Private avsZipField As String

        Private cardCodeField As String

        ''' <summary>
        ''' CardExpiration is a String. Whatever format the caller puts in is sent unchanged,
        ''' because nothing parses it as a date.
        ''' </summary>
        Private cardExpirationField As String

        Private cardHolderField As String

        ''' <summary>
        ''' CardNumber is stored and returned exactly as given. No formatting, masking or digit
        ''' check happens in this class.
        ''' </summary>
        Private cardNumberField As String

        Private cardTypeField As String

        ''' <summary>
        ''' CAVV is text. ECI, by contrast, is declared as xs:integer on its property.
        ''' </summary>
        Private cAVVField As String

        ''' <summary>
        ''' ECI holds an xs:integer value as text, so only whole-number strings such as "5" fit its
        ''' declared type.
        ''' </summary>
        Private eCIField As String

        ''' <summary>
        ''' Balance is a Double that is written only when balanceFieldSpecified is True. Example: a
        ''' fresh PaymentMethod sends no Balance even though the field reads 0.
        ''' </summary>
        Private balanceField As Double

        Private balanceFieldSpecified As Boolean

        ''' <summary>
        ''' MaxBalance has its own flag. Setting Balance does not turn on MaxBalanceSpecified or the
        ''' other way round.
        ''' </summary>
        Private maxBalanceField As Double

        Private maxBalanceFieldSpecified As Boolean

        ''' <summary>
        ''' AutoReload and the reload settings below are Strings, not Doubles like Balance. Example:
        ''' a threshold of "25.00" is sent as text and is never compared with Balance by any code
        ''' here.
        ''' </summary>
        Private autoReloadField As String

        Private reloadScheduleField As String

        Private reloadThresholdField As String

        Private reloadAmountField As String

        ''' <summary>
        ''' ReloadMethodID is a plain string, and nothing checks that it matches the MethodID of
        ''' another PaymentMethod.
        ''' </summary>
        Private reloadMethodIDField As String

        ''' <summary>
        ''' ExtendedData of one payment method, separate from the customer's ExtendedData.
        ''' </summary>
        Private extendedDataField() As FieldValue

        '''<remarks/>
        Public Property MethodType() As String
            Get
                Return Me.methodTypeField
            End Get
            Set
                Me.methodTypeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MethodID() As String
            Get
                Return Me.methodIDField
            End Get
            Set
                Me.methodIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MethodKey() As String
            Get
                Return Me.methodKeyField
            End Get
            Set
                Me.methodKeyField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MethodName() As String
            Get
                Return Me.methodNameField
            End Get
            Set
                Me.methodNameField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>
        Public Property SecondarySort() As String
            Get
                ' The integer DataType here works as on NumLeft: the String must hold a whole
                ' number for the declared type to fit.
                Return Me.secondarySortField
            End Get
            Set
                Me.secondarySortField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Created() As Date
            Get
                Return Me.createdField
            End Get
            Set
                Me.createdField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property CreatedSpecified() As Boolean
            Get
                ' Serialization metadata only. The serializer sets it to True when Created is
                ' present in a received message.
                Return Me.createdFieldSpecified
            End Get
            Set
                Me.createdFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Modified() As Date
            Get
                Return Me.modifiedField
            End Get
            Set
                Me.modifiedField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property ModifiedSpecified() As Boolean
            Get
                Return Me.modifiedFieldSpecified
            End Get
            Set
                Me.modifiedFieldSpecified = value
            End Set
        End Property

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
        Public Property CardHolder() As String
            Get
                Return Me.cardHolderField
            End Get
            Set
                Me.cardHolderField = value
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
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>
        Public Property ECI() As String
            Get
                ' ECI uses the same xs:integer mapping in this class and in
                ' CustomerTransactionRequest. The two copies are independent fields.
                Return Me.eCIField
            End Get
            Set
                Me.eCIField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Balance() As Double
            Get
                Return Me.balanceField
            End Get
            Set
                Me.balanceField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property BalanceSpecified() As Boolean
            Get
                ' When this flag is False, Balance is left out of outgoing messages no matter what
                ' number it holds.
                Return Me.balanceFieldSpecified
            End Get
            Set
                Me.balanceFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property MaxBalance() As Double
            Get
                Return Me.maxBalanceField
            End Get
            Set
                Me.maxBalanceField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property MaxBalanceSpecified() As Boolean
            Get
                Return Me.maxBalanceFieldSpecified
            End Get
            Set
                Me.maxBalanceFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property AutoReload() As String
            Get
                Return Me.autoReloadField
            End Get
            Set
                Me.autoReloadField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ReloadSchedule() As String
            Get
                Return Me.reloadScheduleField
            End Get
            Set
                Me.reloadScheduleField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ReloadThreshold() As String
            Get
                Return Me.reloadThresholdField
            End Get
            Set
                Me.reloadThresholdField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ReloadAmount() As String
            Get
                Return Me.reloadAmountField
            End Get
            Set
                Me.reloadAmountField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ReloadMethodID() As String
            Get
                Return Me.reloadMethodIDField
            End Get
            Set
                Me.reloadMethodIDField = value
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
    Public Class BatchSearchResult

        ''' <summary>
        ''' Batches holds the BatchStatus rows. Nothing ties its length to the counts carried
        ''' alongside it in this class.
        ''' </summary>
        Private batchesField() As BatchStatus

        ''' <summary>
        ''' BatchesMatched is xs:integer kept as text. Example: "40" can sit beside a Batches array
        ''' of length 10, because no check relates the two.
        ''' </summary>
        Private batchesMatchedField As String

        ''' <summary>
        ''' BatchesReturned is not recomputed from Batches.Length either, so a reader that needs the
        ''' true row count should use the array.
        ''' </summary>
        Private batchesReturnedField As String

        ''' <summary>
        ''' Limit and StartIndex are whole-number strings. No arithmetic, such as StartIndex plus
        ''' Limit, is done in this class.
        ''' </summary>
        Private limitField As String

        Private startIndexField As String

        ''' <summary>
        ''' ExtendedData of the result as a whole, separate from each BatchStatus's own
        ''' ExtendedData.
        ''' </summary>
        Private extendedDataField() As FieldValue

        '''<remarks/>
        Public Property Batches() As BatchStatus()
            Get
                Return Me.batchesField
            End Get
            Set
                Me.batchesField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>
        Public Property BatchesMatched() As String
            Get
                Return Me.batchesMatchedField
            End Get
            Set
                Me.batchesMatchedField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>
        Public Property BatchesReturned() As String
            Get
                Return Me.batchesReturnedField
            End Get
            Set
                Me.batchesReturnedField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>
        Public Property Limit() As String
            Get
                Return Me.limitField
            End Get
            Set
                Me.limitField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>
        Public Property StartIndex() As String
            Get
                Return Me.startIndexField
            End Get
            Set
                Me.startIndexField = value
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
    Public Class BatchStatus

        ''' <summary>
        ''' BatchRefNum and BatchKey are separate strings, and the class does not keep them
        ''' consistent.
        ''' </summary>
        Private batchRefNumField As String

        Private batchKeyField As String

        ''' <summary>
        ''' Closed is a String and not a Date, so its text is kept as received and never parsed.
        ''' </summary>
        Private closedField As String

        ''' <summary>
        ''' CreditsAmount has no Specified flag, so it is written on every serialization and an
        ''' unset row sends 0.
        ''' </summary>
        Private creditsAmountField As Double

        ''' <summary>
        ''' CreditsCount is an xs:integer string, while its paired amount is a Double. The two are
        ''' not checked against each other.
        ''' </summary>
        Private creditsCountField As String

        ''' <summary>
        ''' NetAmount is stored, not derived. Example: SalesAmount 100 and CreditsAmount 20 do not
        ''' make NetAmount 80 here, because it holds only what was set or received.
        ''' </summary>
        Private netAmountField As Double

        ''' <summary>
        ''' Opened, like Closed, is plain text, and no ordering of Opened before Closed is enforced.
        ''' </summary>
        Private openedField As String

        ''' <summary>
        ''' SalesAmount is a Double with no Specified flag, so 0 is sent when unset.
        ''' </summary>
        Private salesAmountField As Double

        Private salesCountField As String

        ''' <summary>
        ''' Scheduled is free text and is not parsed or compared with Opened or Closed.
        ''' </summary>
        Private scheduledField As String

        ''' <summary>
        ''' Sequence is an xs:integer string. Uniqueness across rows is not checked here.
        ''' </summary>
        Private sequenceField As String

        ''' <summary>
        ''' Status is free text, and no set of allowed values is enforced in this class.
        ''' </summary>
        Private statusField As String

        ''' <summary>
        ''' TransactionCount is not summed from the other counts. Example: SalesCount "5",
        ''' CreditsCount "2" and VoidsCount "1" leave TransactionCount at whatever it was given.
        ''' </summary>
        Private transactionCountField As String

        ''' <summary>
        ''' VoidsAmount is a Double that is written even when zero, as with the other amounts in
        ''' this class.
        ''' </summary>
        Private voidsAmountField As Double

        Private voidsCountField As String

        ''' <summary>
        ''' Per-row ExtendedData for this batch.
        ''' </summary>
        Private extendedDataField() As FieldValue

        '''<remarks/>
        Public Property BatchRefNum() As String
            Get
                Return Me.batchRefNumField
            End Get
            Set
                Me.batchRefNumField = value
            End Set
        End Property

        '''<remarks/>
        Public Property BatchKey() As String
            Get
                Return Me.batchKeyField
            End Get
            Set
                Me.batchKeyField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Closed() As String
            Get
                Return Me.closedField
            End Get
            Set
                Me.closedField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CreditsAmount() As Double
            Get
                Return Me.creditsAmountField
            End Get
            Set
                Me.creditsAmountField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>
        Public Property CreditsCount() As String
            Get
                Return Me.creditsCountField
            End Get
            Set
                Me.creditsCountField = value
            End Set
        End Property

        '''<remarks/>
        Public Property NetAmount() As Double
            Get
                Return Me.netAmountField
            End Get
            Set
                Me.netAmountField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Opened() As String
            Get
                Return Me.openedField
            End Get
            Set
                Me.openedField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SalesAmount() As Double
            Get
                Return Me.salesAmountField
            End Get
            Set
                Me.salesAmountField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>
        Public Property SalesCount() As String
            Get
                Return Me.salesCountField
            End Get
            Set
                Me.salesCountField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Scheduled() As String
            Get
                Return Me.scheduledField
            End Get
            Set
                Me.scheduledField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>
        Public Property Sequence() As String
            Get
                Return Me.sequenceField
            End Get
            Set
                Me.sequenceField = value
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
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>
        Public Property TransactionCount() As String
            Get
                Return Me.transactionCountField
            End Get
            Set
                Me.transactionCountField = value
            End Set
        End Property

        '''<remarks/>
        Public Property VoidsAmount() As Double
            Get
                Return Me.voidsAmountField
            End Get
            Set
                Me.voidsAmountField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>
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
    Public Class SearchParam

        ''' <summary>
        ''' SearchParam is the only class here with no ExtendedData and no value-type members. All
        ''' three members are strings that stay Nothing until set.
        ''' </summary>
        Private fieldField As String

        ''' <summary>
        ''' No code here checks Type against any list of values. The brackets on the property escape
        ''' a VB keyword, and the member and its element are still called Type.
        ''' </summary>
        Private typeField As String

        ''' <summary>
        ''' Value is always text, even when the field it refers to is numeric, so a number must be
        ''' formatted into a string by the caller.
        ''' </summary>
        Private valueField As String

        '''<remarks/>
        Public Property Field() As String
            Get
                Return Me.fieldField
            End Get
            Set
                ' The setter accepts any string, including one naming a field that does not exist.
                Me.fieldField = value
            End Set
        End Property

        '''<remarks/>
        Public Property [Type]() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Public Class CustomerTransactionRequest

        ''' <summary>
        ''' Command is free text, and this class does not validate it or choose other members based
        ''' on it.
        ''' </summary>
        Private commandField As String

        ''' <summary>
        ''' CardCode here is independent of PaymentMethod.CardCode, and neither is copied into the
        ''' other.
        ''' </summary>
        Private cardCodeField As String

        ''' <summary>
        ''' ClientIP is a String with no address parsing.
        ''' </summary>
        Private clientIPField As String

        ''' <summary>
        ''' CustomFields and ExtendedData are two separate FieldValue arrays, and neither is merged
        ''' into the other.
        ''' </summary>
        Private customFieldsField() As FieldValue

        ''' <summary>
        ''' CustReceipt is written only when CustReceiptSpecified is True. Leaving the flag False
        ''' omits the element, which is different from sending False.
        ''' </summary>
        Private custReceiptField As Boolean

        ''' <summary>
        ''' Flag for CustReceipt. It is set True on read when the element is present.
        ''' </summary>
        Private custReceiptFieldSpecified As Boolean

        ''' <summary>
        ''' CustReceiptEmail and CustReceiptName are sent whenever they are non-Nothing, whatever
        ''' the CustReceipt flag holds.
        ''' </summary>
        Private custReceiptEmailField As String

        Private custReceiptNameField As String

        ''' <summary>
        ''' MerchReceipt follows the same Specified pairing as CustReceipt, with its own independent
        ''' flag.
        ''' </summary>
        Private merchReceiptField As Boolean

        Private merchReceiptFieldSpecified As Boolean

        ''' <summary>
        ''' The merchant receipt address and name are separate from the customer receipt fields.
        ''' </summary>
        Private merchReceiptEmailField As String

        Private merchReceiptNameField As String

        ''' <summary>
        ''' Details holds a reference to one TransactionDetail, so amounts, tax and similar values
        ''' live in that object and not on the request itself.
        ''' </summary>
        Private detailsField As TransactionDetail

        ''' <summary>
        ''' IgnoreDuplicate is sent only if IgnoreDuplicateSpecified is True. Example:
        ''' IgnoreDuplicate = True with the flag left False sends nothing.
        ''' </summary>
        Private ignoreDuplicateField As Boolean

        Private ignoreDuplicateFieldSpecified As Boolean

        ''' <summary>
        ''' Installment is text and is not mapped to xs:integer, unlike ECI.
        ''' </summary>
        Private installmentField As String

        Private inventoryLocationField As String

        ''' <summary>
        ''' The property name starts with a lowercase i. Because the element name follows the
        ''' property name, the element is written as isRecurring.
        ''' </summary>
        Private isRecurringField As Boolean

        ''' <summary>
        ''' Companion flag for isRecurring. It keeps the lowercase form in its property name too.
        ''' </summary>
        Private isRecurringFieldSpecified As Boolean

        ''' <summary>
        ''' LineItems are separate objects from Details. No code here totals them into
        ''' Details.Amount or Subtotal.
        ''' </summary>
        Private lineItemsField() As LineItem

        ''' <summary>
        ''' Software is a plain string with no checks.
        ''' </summary>
        Private softwareField As String

        Private cAVVField As String

        ''' <summary>
        ''' ECI is an xs:integer string, so only whole-number text fits its declared type.
        ''' </summary>
        Private eCIField As String

        ''' <summary>
        ''' ExtendedData of the request, apart from the ExtendedData of Details and of each
        ''' LineItem.
        ''' </summary>
        Private extendedDataField() As FieldValue

        '''<remarks/>
        Public Property Command() As String
            Get
                ' Properties in this class only store and return values. Building a consistent
                ' request is left to the calling code.
                Return Me.commandField
            End Get
            Set
                Me.commandField = value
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
        Public Property ClientIP() As String
            Get
                Return Me.clientIPField
            End Get
            Set
                Me.clientIPField = value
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
                Me.custReceiptField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property CustReceiptSpecified() As Boolean
            Get
                Return Me.custReceiptFieldSpecified
            End Get
            Set
                Me.custReceiptFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CustReceiptEmail() As String
            Get
                Return Me.custReceiptEmailField
            End Get
            Set
                Me.custReceiptEmailField = value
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
        Public Property MerchReceipt() As Boolean
            Get
                Return Me.merchReceiptField
            End Get
            Set
                Me.merchReceiptField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property MerchReceiptSpecified() As Boolean
            Get
                Return Me.merchReceiptFieldSpecified
            End Get
            Set
                Me.merchReceiptFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property MerchReceiptEmail() As String
            Get
                Return Me.merchReceiptEmailField
            End Get
            Set
                Me.merchReceiptEmailField = value
            End Set
        End Property

        '''<remarks/>
        Public Property MerchReceiptName() As String
            Get
                Return Me.merchReceiptNameField
            End Get
            Set
                Me.merchReceiptNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Details() As TransactionDetail
            Get
                ' The getter returns the shared TransactionDetail reference, so changes made
                ' through it alter this request's details.
                Return Me.detailsField
            End Get
            Set
                Me.detailsField = value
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
        <System.Xml.Serialization.SoapIgnoreAttribute()>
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
        Public Property isRecurring() As Boolean
            Get
                ' The value is stored even while isRecurringSpecified is False, but it is not
                ' written until that flag is True.
                Return Me.isRecurringField
            End Get
            Set
                Me.isRecurringField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property isRecurringSpecified() As Boolean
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
                ' Returns the stored LineItem array itself. Its elements may be Nothing, which
                ' these accessors do not check.
                Return Me.lineItemsField
            End Get
            Set
                Me.lineItemsField = value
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
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>
        Public Property ECI() As String
            Get
                Return Me.eCIField
            End Get
            Set
                Me.eCIField = value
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
    Public Class TransactionDetail

        ''' <summary>
        ''' AllowPartialAuth is a Boolean that is written only with AllowPartialAuthSpecified True,
        ''' so an unset detail omits it instead of sending False.
        ''' </summary>
        Private allowPartialAuthField As Boolean

        Private allowPartialAuthFieldSpecified As Boolean

        ''' <summary>
        ''' Unlike CustomerObject.Amount, this Amount has a Specified flag. Example: Amount = 12.8
        ''' with AmountSpecified False sends no amount at all.
        ''' </summary>
        Private amountField As Double

        ''' <summary>
        ''' Set this flag together with Amount. Subtotal, Tax, Shipping, Discount and Tip do not set
        ''' it.
        ''' </summary>
        Private amountFieldSpecified As Boolean

        ''' <summary>
        ''' CashBack is a String, while Tip is a Double, so the two are written in different forms.
        ''' </summary>
        Private cashBackField As String

        ''' <summary>
        ''' Clerk is free text, with no link to Terminal or LaneID in this class.
        ''' </summary>
        Private clerkField As String

        ''' <summary>
        ''' Currency here is independent of CustomerObject.Currency.
        ''' </summary>
        Private currencyField As String

        Private descriptionField As String

        ''' <summary>
        ''' Comments and Description are two separate strings, and neither is filled from the other.
        ''' </summary>
        Private commentsField As String

        ''' <summary>
        ''' DigitalGoods is a String despite the yes/no sense its name suggests. It is sent as given
        ''' and not mapped to xs:boolean.
        ''' </summary>
        Private digitalGoodsField As String

        ''' <summary>
        ''' Discount is a Double that is written only when DiscountSpecified is True, and it is not
        ''' subtracted from any total here.
        ''' </summary>
        Private discountField As Double

        Private discountFieldSpecified As Boolean

        ''' <summary>
        ''' Duty follows the same Specified pairing and is likewise not added into Amount.
        ''' </summary>
        Private dutyField As Double

        Private dutyFieldSpecified As Boolean

        ''' <summary>
        ''' The two voucher strings are stored as given and are not checked against each other.
        ''' </summary>
        Private eBTVoucherSerialField As String

        Private eBTVoucherApprovalCodeField As String

        ''' <summary>
        ''' Invoice, OrderID and PONum are separate strings with no checks between them.
        ''' </summary>
        Private invoiceField As String

        Private laneIDField As String

        ''' <summary>
        ''' NonTax is a Boolean with a Specified flag. Setting NonTax True does not clear Tax or
        ''' TaxSpecified.
        ''' </summary>
        Private nonTaxField As Boolean

        Private nonTaxFieldSpecified As Boolean

        Private orderIDField As String

        Private pONumField As String

        ''' <summary>
        ''' SessionID is plain text.
        ''' </summary>
        Private sessionIDField As String

        ''' <summary>
        ''' ShipFromZip is a String, so leading zeros such as in "01234" are kept.
        ''' </summary>
        Private shipFromZipField As String

        ''' <summary>
        ''' Shipping is sent only when ShippingSpecified is True.
        ''' </summary>
        Private shippingField As Double

        Private shippingFieldSpecified As Boolean

        ''' <summary>
        ''' Subtotal is stored, not computed. Example: Subtotal 10, Tax 0.80 and Shipping 2.00 do
        ''' not produce an Amount of 12.80, which must be set with AmountSpecified.
        ''' </summary>
        Private subtotalField As Double

        Private subtotalFieldSpecified As Boolean

        ''' <summary>
        ''' Table is free text, and no numeric form is enforced.
        ''' </summary>
        Private tableField As String

        ''' <summary>
        ''' Tax is written only when TaxSpecified is True, so an explicit zero tax needs the flag
        ''' set.
        ''' </summary>
        Private taxField As Double

        Private taxFieldSpecified As Boolean

        ''' <summary>
        ''' Terminal is a plain string.
        ''' </summary>
        Private terminalField As String

        ''' <summary>
        ''' Tip is a Double with its own flag. Setting Tip leaves Amount unchanged.
        ''' </summary>
        Private tipField As Double

        Private tipFieldSpecified As Boolean

        ''' <summary>
        ''' ExtendedData of the detail block, separate from the request's ExtendedData.
        ''' </summary>
        Private extendedDataField() As FieldValue

        '''<remarks/>
        Public Property AllowPartialAuth() As Boolean
            Get
                Return Me.allowPartialAuthField
            End Get
            Set
                Me.allowPartialAuthField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property AllowPartialAuthSpecified() As Boolean
            Get
                Return Me.allowPartialAuthFieldSpecified
            End Get
            Set
                Me.allowPartialAuthFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Amount() As Double
            Get
                ' The getter returns the stored Double even while AmountSpecified is False, so
                ' reading it alone does not say whether it will be sent.
                Return Me.amountField
            End Get
            Set
                Me.amountField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property AmountSpecified() As Boolean
            Get
                Return Me.amountFieldSpecified
            End Get
            Set
                ' The deserializer sets this flag to True when an amount element is present in a
                ' received message.
                Me.amountFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property CashBack() As String
            Get
                Return Me.cashBackField
            End Get
            Set
                Me.cashBackField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Clerk() As String
            Get
                Return Me.clerkField
            End Get
            Set
                Me.clerkField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Currency() As String
            Get
                Return Me.currencyField
            End Get
            Set
                Me.currencyField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Comments() As String
            Get
                Return Me.commentsField
            End Get
            Set
                Me.commentsField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DigitalGoods() As String
            Get
                Return Me.digitalGoodsField
            End Get
            Set
                Me.digitalGoodsField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Discount() As Double
            Get
                Return Me.discountField
            End Get
            Set
                Me.discountField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property DiscountSpecified() As Boolean
            Get
                Return Me.discountFieldSpecified
            End Get
            Set
                Me.discountFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Duty() As Double
            Get
                Return Me.dutyField
            End Get
            Set
                Me.dutyField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property DutySpecified() As Boolean
            Get
                Return Me.dutyFieldSpecified
            End Get
            Set
                Me.dutyFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property EBTVoucherSerial() As String
            Get
                Return Me.eBTVoucherSerialField
            End Get
            Set
                Me.eBTVoucherSerialField = value
            End Set
        End Property

        '''<remarks/>
        Public Property EBTVoucherApprovalCode() As String
            Get
                Return Me.eBTVoucherApprovalCodeField
            End Get
            Set
                Me.eBTVoucherApprovalCodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Invoice() As String
            Get
                Return Me.invoiceField
            End Get
            Set
                Me.invoiceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property LaneID() As String
            Get
                Return Me.laneIDField
            End Get
            Set
                Me.laneIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property NonTax() As Boolean
            Get
                Return Me.nonTaxField
            End Get
            Set
                Me.nonTaxField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property NonTaxSpecified() As Boolean
            Get
                Return Me.nonTaxFieldSpecified
            End Get
            Set
                Me.nonTaxFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property OrderID() As String
            Get
                Return Me.orderIDField
            End Get
            Set
                Me.orderIDField = value
            End Set
        End Property

        '''<remarks/>
        Public Property PONum() As String
            Get
                Return Me.pONumField
            End Get
            Set
                Me.pONumField = value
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
        Public Property ShipFromZip() As String
            Get
                Return Me.shipFromZipField
            End Get
            Set
                Me.shipFromZipField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Shipping() As Double
            Get
                Return Me.shippingField
            End Get
            Set
                Me.shippingField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property ShippingSpecified() As Boolean
            Get
                Return Me.shippingFieldSpecified
            End Get
            Set
                Me.shippingFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Subtotal() As Double
            Get
                Return Me.subtotalField
            End Get
            Set
                Me.subtotalField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property SubtotalSpecified() As Boolean
            Get
                Return Me.subtotalFieldSpecified
            End Get
            Set
                Me.subtotalFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Table() As String
            Get
                Return Me.tableField
            End Get
            Set
                Me.tableField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Tax() As Double
            Get
                Return Me.taxField
            End Get
            Set
                Me.taxField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property TaxSpecified() As Boolean
            Get
                Return Me.taxFieldSpecified
            End Get
            Set
                Me.taxFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property Terminal() As String
            Get
                Return Me.terminalField
            End Get
            Set
                Me.terminalField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Tip() As Double
            Get
                Return Me.tipField
            End Get
            Set
                Me.tipField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property TipSpecified() As Boolean
            Get
                Return Me.tipFieldSpecified
            End Get
            Set
                Me.tipFieldSpecified = value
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
    Public Class LineItem

        ''' <summary>
        ''' ProductRefNum and SKU are separate identifiers. Neither is checked or filled from the
        ''' other.
        ''' </summary>
        Private productRefNumField As String

        Private sKUField As String

        ''' <summary>
        ''' CommodityCode is free text.
        ''' </summary>
        Private commodityCodeField As String

        ''' <summary>
        ''' ProductName and Description are two separate strings.
        ''' </summary>
        Private productNameField As String

        Private descriptionField As String

        ''' <summary>
        ''' DiscountAmount and DiscountRate are both Strings, and nothing here converts a rate into
        ''' an amount or the other way round.
        ''' </summary>
        Private discountAmountField As String

        Private discountRateField As String

        ''' <summary>
        ''' UnitOfMeasure is text and is not tied to the form of Qty.
        ''' </summary>
        Private unitOfMeasureField As String

        ''' <summary>
        ''' UnitPrice is a String, not a Double. Example: UnitPrice "4.50" and Qty "3" are sent as
        ''' text, and no line total of 13.50 is worked out here.
        ''' </summary>
        Private unitPriceField As String

        ''' <summary>
        ''' Qty is plain text, not mapped to xs:integer, so a fractional quantity such as "1.5" is
        ''' carried as written.
        ''' </summary>
        Private qtyField As String

        ''' <summary>
        ''' Taxable is written only when TaxableSpecified is True, so an unset line item leaves it
        ''' out instead of sending False.
        ''' </summary>
        Private taxableField As Boolean

        ''' <summary>
        ''' Flag for Taxable. It is kept out of the message by SoapIgnore.
        ''' </summary>
        Private taxableFieldSpecified As Boolean

        ''' <summary>
        ''' TaxAmount and TaxRate are Strings. Example: TaxRate "8" on a line is not applied to
        ''' UnitPrice, and TaxAmount holds only what was set.
        ''' </summary>
        Private taxAmountField As String

        Private taxRateField As String

        ''' <summary>
        ''' ExtendedData of a single line, separate from the request's ExtendedData.
        ''' </summary>
        Private extendedDataField() As FieldValue

        '''<remarks/>
        Public Property ProductRefNum() As String
            Get
                ' These accessors store and return the string as given, so empty and Nothing
                ' values pass through unchanged.
                Return Me.productRefNumField
            End Get
            Set
                Me.productRefNumField = value
            End Set
        End Property

        '''<remarks/>
        Public Property SKU() As String
            Get
                Return Me.sKUField
            End Get
            Set
                Me.sKUField = value
            End Set
        End Property

        '''<remarks/>
        Public Property CommodityCode() As String
            Get
                Return Me.commodityCodeField
            End Get
            Set
                Me.commodityCodeField = value
            End Set
        End Property

        '''<remarks/>
        Public Property ProductName() As String
            Get
                Return Me.productNameField
            End Get
            Set
                Me.productNameField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DiscountAmount() As String
            Get
                Return Me.discountAmountField
            End Get
            Set
                Me.discountAmountField = value
            End Set
        End Property

        '''<remarks/>
        Public Property DiscountRate() As String
            Get
                Return Me.discountRateField
            End Get
            Set
                Me.discountRateField = value
            End Set
        End Property

        '''<remarks/>
        Public Property UnitOfMeasure() As String
            Get
                Return Me.unitOfMeasureField
            End Get
            Set
                Me.unitOfMeasureField = value
            End Set
        End Property

        '''<remarks/>
        Public Property UnitPrice() As String
            Get
                Return Me.unitPriceField
            End Get
            Set
                Me.unitPriceField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Qty() As String
            Get
                Return Me.qtyField
            End Get
            Set
                Me.qtyField = value
            End Set
        End Property

        '''<remarks/>
        Public Property Taxable() As Boolean
            Get
                Return Me.taxableField
            End Get
            Set
                Me.taxableField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>
        Public Property TaxableSpecified() As Boolean
            Get
                ' Serialization metadata only. The deserializer sets it when Taxable arrives in a
                ' message.
                Return Me.taxableFieldSpecified
            End Get
            Set
                Me.taxableFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property TaxAmount() As String
            Get
                Return Me.taxAmountField
            End Get
            Set
                Me.taxAmountField = value
            End Set
        End Property

        '''<remarks/>
        Public Property TaxRate() As String
            Get
                Return Me.taxRateField
            End Get
            Set
                Me.taxRateField = value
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

End Namespace
