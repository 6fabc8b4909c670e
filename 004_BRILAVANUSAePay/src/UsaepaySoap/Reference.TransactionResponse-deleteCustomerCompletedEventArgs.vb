' Holds the SOAP-encoded data shapes for the urn:usaepay service, and the completion arguments
' returned by its asynchronous calls. XmlSerializer fills these objects through their public
' properties when a response is read and reads them back when a request is written. AccountDetails
' nests a CurrencyObject array, and every data class carries a FieldValue array for extra
' name/value data. Each event-args class receives the call's result array, any exception, a cancel
' flag and the caller's state, and hands out element 0 only after checking for failure. Option
' Strict Off lets the casts on Object results convert values implicitly.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace UsaepaySoap
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class TransactionResponse
        
        ''' <summary>
        ''' Each private field is the only storage behind the property of the same name. The
        ''' serializer works through the public properties, so a field can be renamed freely, but
        ''' renaming a property changes the element name on the wire.
        ''' </summary>
        Private acsUrlField As String
        
        ''' <summary>
        ''' Double with no Specified companion, so an unset amount keeps its default of 0 and reads
        ''' exactly like an amount of zero.
        ''' </summary>
        Private authAmountField As Double
        
        Private authCodeField As String
        
        ''' <summary>
        ''' The result text and its code are kept in two separate fields. Nothing in this class
        ''' keeps them consistent with each other.
        ''' </summary>
        Private avsResultField As String
        
        Private avsResultCodeField As String
        
        ''' <summary>
        ''' The batch number, batch reference number and batch key are three independent strings.
        ''' Setting one neither fills nor checks the others.
        ''' </summary>
        Private batchNumField As String
        
        Private batchRefNumField As String
        
        Private batchKeyField As String
        
        Private cardCodeResultField As String
        
        Private cardCodeResultCodeField As String
        
        ''' <summary>
        ''' The card reference and the masked number are stored as they arrive. This class does no
        ''' masking or formatting of its own.
        ''' </summary>
        Private cardRefField As String
        
        Private maskedCardNumberField As String
        
        Private cardTypeField As String
        
        Private cardLevelResultField As String
        
        Private cardLevelResultCodeField As String
        
        ''' <summary>
        ''' The rate and converted amount are stored values, not computed ones. ConvertedAmount is
        ''' never derived here from AuthAmount times ConversionRate.
        ''' </summary>
        Private conversionRateField As Double
        
        Private convertedAmountField As Double
        
        Private convertedAmountCurrencyField As String
        
        Private custNumField As String
        
        Private custKeyField As String
        
        ''' <summary>
        ''' Backs the bracketed Error property. The brackets escape the Visual Basic keyword, so the
        ''' member and its element are still named Error.
        ''' </summary>
        Private errorField As String
        
        ''' <summary>
        ''' Kept as a String even though the wire type is an integer, so digits outside the range of
        ''' .NET integer types arrive without overflow.
        ''' </summary>
        Private errorCodeField As String
        
        ''' <summary>
        ''' Booleans default to False and have no Specified flag, so an absent element and an
        ''' explicit False look the same after reading.
        ''' </summary>
        Private isDuplicateField As Boolean
        
        Private payloadField As String
        
        Private profilerScoreField As String
        
        Private profilerResponseField As String
        
        Private profilerReasonField As String
        
        Private refNumField As String
        
        Private transKeyField As String
        
        ''' <summary>
        ''' Paired with remainingBalanceFieldSpecified below. Without that flag, a balance of 0 and
        ''' a missing balance could not be told apart.
        ''' </summary>
        Private remainingBalanceField As Double
        
        ''' <summary>
        ''' Set by the serializer when the balance element is present on read. On write, it decides
        ''' whether the balance element is emitted at all.
        ''' </summary>
        Private remainingBalanceFieldSpecified As Boolean
        
        Private resultField As String
        
        Private resultCodeField As String
        
        Private statusField As String
        
        Private statusCodeField As String
        
        Private vpasResultCodeField As String
        
        ''' <summary>
        ''' Nothing until it is assigned or deserialized. Callers must test for Nothing before
        ''' reading Length or looping over it.
        ''' </summary>
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property AcsUrl() As String
            Get
                ' The getters and setters only read and write the field, with no checks. Nothing,
                ' empty text or any other value passes through unchanged.
                Return Me.acsUrlField
            End Get
            Set
                Me.acsUrlField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AuthAmount() As Double
            Get
                ' The Double is returned as stored, with no rounding. Any formatting for display
                ' or currency precision is left to the caller.
                Return Me.authAmountField
            End Get
            Set
                Me.authAmountField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AuthCode() As String
            Get
                Return Me.authCodeField
            End Get
            Set
                Me.authCodeField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AvsResult() As String
            Get
                Return Me.avsResultField
            End Get
            Set
                Me.avsResultField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AvsResultCode() As String
            Get
                ' Independent of AvsResult. Updating one property does not touch the other.
                Return Me.avsResultCodeField
            End Get
            Set
                Me.avsResultCodeField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BatchNum() As String
            Get
                Return Me.batchNumField
            End Get
            Set
                Me.batchNumField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BatchRefNum() As String
            Get
                Return Me.batchRefNumField
            End Get
            Set
                Me.batchRefNumField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property BatchKey() As String
            Get
                Return Me.batchKeyField
            End Get
            Set
                Me.batchKeyField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CardCodeResult() As String
            Get
                Return Me.cardCodeResultField
            End Get
            Set
                Me.cardCodeResultField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CardCodeResultCode() As String
            Get
                ' Independent of CardCodeResult. The code and the text can disagree if a caller
                ' sets only one of them.
                Return Me.cardCodeResultCodeField
            End Get
            Set
                Me.cardCodeResultCodeField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CardRef() As String
            Get
                Return Me.cardRefField
            End Get
            Set
                Me.cardRefField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MaskedCardNumber() As String
            Get
                ' Returns whatever string was stored. The class does not check that digits are
                ' actually masked.
                Return Me.maskedCardNumberField
            End Get
            Set
                Me.maskedCardNumberField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CardType() As String
            Get
                Return Me.cardTypeField
            End Get
            Set
                Me.cardTypeField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CardLevelResult() As String
            Get
                Return Me.cardLevelResultField
            End Get
            Set
                Me.cardLevelResultField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CardLevelResultCode() As String
            Get
                ' Independent of CardLevelResult, just like the other result and code pairs in
                ' this class.
                Return Me.cardLevelResultCodeField
            End Get
            Set
                Me.cardLevelResultCodeField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ConversionRate() As Double
            Get
                Return Me.conversionRateField
            End Get
            Set
                Me.conversionRateField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ConvertedAmount() As Double
            Get
                ' Returns the stored value even when ConversionRate is 0. No consistency check
                ' runs between the two.
                Return Me.convertedAmountField
            End Get
            Set
                Me.convertedAmountField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ConvertedAmountCurrency() As String
            Get
                ' Plain text with no validation. Any currency designation the service sends is
                ' accepted as is.
                Return Me.convertedAmountCurrencyField
            End Get
            Set
                Me.convertedAmountCurrencyField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustNum() As String
            Get
                Return Me.custNumField
            End Get
            Set
                Me.custNumField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustKey() As String
            Get
                Return Me.custKeyField
            End Get
            Set
                Me.custKeyField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property [Error]() As String
            Get
                ' The brackets are needed because Error is a reserved word. Callers in Visual
                ' Basic must write the brackets too, for example resp.[Error].
                Return Me.errorField
            End Get
            Set
                Me.errorField = Value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property ErrorCode() As String
            Get
                ' Callers must parse this text themselves. Expect Nothing when the element is
                ' absent: Integer.Parse(Nothing) throws, while Integer.TryParse returns False.
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property isDuplicate() As Boolean
            Get
                ' The lowercase name is also the element name, because no explicit element name is
                ' given. Renaming it to match the other properties would change the wire contract.
                Return Me.isDuplicateField
            End Get
            Set
                Me.isDuplicateField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Payload() As String
            Get
                ' Stored as an opaque string. No parsing or decoding happens here.
                Return Me.payloadField
            End Get
            Set
                Me.payloadField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProfilerScore() As String
            Get
                Return Me.profilerScoreField
            End Get
            Set
                Me.profilerScoreField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProfilerResponse() As String
            Get
                Return Me.profilerResponseField
            End Get
            Set
                Me.profilerResponseField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProfilerReason() As String
            Get
                Return Me.profilerReasonField
            End Get
            Set
                Me.profilerReasonField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RefNum() As String
            Get
                ' RefNum and TransKey are separate fields. Neither property is looked up or
                ' derived from the other.
                Return Me.refNumField
            End Get
            Set
                Me.refNumField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TransKey() As String
            Get
                Return Me.transKeyField
            End Get
            Set
                Me.transKeyField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RemainingBalance() As Double
            Get
                ' Reading this without checking RemainingBalanceSpecified returns 0 when the
                ' element was absent. Test the flag first.
                Return Me.remainingBalanceField
            End Get
            Set
                Me.remainingBalanceField = Value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property RemainingBalanceSpecified() As Boolean
            Get
                ' SoapIgnore keeps the flag itself out of the message. For example, with
                ' RemainingBalance = 0 and RemainingBalanceSpecified = False, no balance element
                ' is written; setting the flag to True writes a 0.
                Return Me.remainingBalanceFieldSpecified
            End Get
            Set
                Me.remainingBalanceFieldSpecified = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Result() As String
            Get
                ' Result, ResultCode, Status and StatusCode are four independent strings. None of
                ' them is derived from the others here.
                Return Me.resultField
            End Get
            Set
                Me.resultField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ResultCode() As String
            Get
                Return Me.resultCodeField
            End Get
            Set
                Me.resultCodeField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StatusCode() As String
            Get
                Return Me.statusCodeField
            End Get
            Set
                Me.statusCodeField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VpasResultCode() As String
            Get
                ' Stored and returned as text with no validation.
                Return Me.vpasResultCodeField
            End Get
            Set
                Me.vpasResultCodeField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                ' Returns the same array instance, not a copy. Changing an element through the
                ' returned array changes this object's data.
                Return Me.extendedDataField
            End Get
            Set
                ' Stores the caller's array reference directly. Later changes the caller makes to
                ' that array show up here.
                Me.extendedDataField = Value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class CurrencyObject
        
        ''' <summary>
        ''' Currency and TextCode are separate strings. The class does not relate either one to
        ''' NumericCode.
        ''' </summary>
        Private currencyField As String
        
        Private decimalPlacesField As String
        
        Private numericCodeField As String
        
        ''' <summary>
        ''' Double with no Specified flag, so a missing rate reads as 0. Guard any division by it.
        ''' </summary>
        Private rateField As Double
        
        Private textCodeField As String
        
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property Currency() As String
            Get
                Return Me.currencyField
            End Get
            Set
                Me.currencyField = Value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property DecimalPlaces() As String
            Get
                ' Text that holds an xsd:integer. Convert it before use: a value of "2" must be
                ' parsed to the number 2 before it can drive rounding, and Nothing must be handled
                ' separately.
                Return Me.decimalPlacesField
            End Get
            Set
                Me.decimalPlacesField = Value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property NumericCode() As String
            Get
                ' Also an integer on the wire but held as a String. Leading zeros and other
                ' formatting are whatever the serializer produces.
                Return Me.numericCodeField
            End Get
            Set
                Me.numericCodeField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Rate() As Double
            Get
                ' Returned as stored. Nothing here multiplies or divides with it.
                Return Me.rateField
            End Get
            Set
                Me.rateField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TextCode() As String
            Get
                Return Me.textCodeField
            End Get
            Set
                Me.textCodeField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                ' Returns the live array reference, and Nothing when no extended data was sent.
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = Value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class AccountDetails
        
        ''' <summary>
        ''' Every string in this class is stored as it arrives, with no validation or fixed list of
        ''' allowed values.
        ''' </summary>
        Private cardholderAuthenticationField As String
        
        Private checkPlatformField As String
        
        Private creditCardPlatformField As String
        
        ''' <summary>
        ''' Defaults to False and has no Specified flag, so a missing element reads as no support.
        ''' </summary>
        Private debitCardSupportField As Boolean
        
        Private directPayPlatformField As String
        
        Private industryField As String
        
        ''' <summary>
        ''' Each CurrencyObject in this array is serialized as its own SOAP-encoded object. Nothing
        ''' means none were sent; a zero-length array means an empty list.
        ''' </summary>
        Private supportedCurrenciesField() As CurrencyObject
        
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property CardholderAuthentication() As String
            Get
                Return Me.cardholderAuthenticationField
            End Get
            Set
                Me.cardholderAuthenticationField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CheckPlatform() As String
            Get
                Return Me.checkPlatformField
            End Get
            Set
                Me.checkPlatformField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CreditCardPlatform() As String
            Get
                Return Me.creditCardPlatformField
            End Get
            Set
                Me.creditCardPlatformField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DebitCardSupport() As Boolean
            Get
                Return Me.debitCardSupportField
            End Get
            Set
                Me.debitCardSupportField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DirectPayPlatform() As String
            Get
                Return Me.directPayPlatformField
            End Get
            Set
                Me.directPayPlatformField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Industry() As String
            Get
                Return Me.industryField
            End Get
            Set
                Me.industryField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SupportedCurrencies() As CurrencyObject()
            Get
                ' Returns the stored array itself. Sorting or editing it in place changes this
                ' object.
                Return Me.supportedCurrenciesField
            End Get
            Set
                ' Takes the caller's array by reference. Each element may itself be Nothing; no
                ' check is made.
                Me.supportedCurrenciesField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                ' Same live-reference behavior as SupportedCurrencies.
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = Value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class BatchUploadStatus
        
        ''' <summary>
        ''' Approved, Declined, Errors, Remaining and Transactions are integers on the wire but held
        ''' as String. UploadRefNum, Started, Finished and Status have no datatype override and stay
        ''' plain strings.
        ''' </summary>
        Private approvedField As String
        
        Private uploadRefNumField As String
        
        Private declinedField As String
        
        Private errorsField As String
        
        ''' <summary>
        ''' Plain text, not Date. The serializer does no date conversion, so callers must parse any
        ''' time value themselves.
        ''' </summary>
        Private finishedField As String
        
        Private remainingField As String
        
        Private startedField As String
        
        Private statusField As String
        
        Private transactionsField As String
        
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property Approved() As String
            Get
                ' Parse before doing arithmetic. Adding two of these String counts with +
                ' concatenates them, so "3" + "4" gives "34".
                Return Me.approvedField
            End Get
            Set
                Me.approvedField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UploadRefNum() As String
            Get
                Return Me.uploadRefNumField
            End Get
            Set
                Me.uploadRefNumField = Value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property Declined() As String
            Get
                ' Like Approved, this count arrives as integer text and may be Nothing when the
                ' element is absent.
                Return Me.declinedField
            End Get
            Set
                Me.declinedField = Value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property Errors() As String
            Get
                ' Integer text, held as a String so large values arrive without overflow.
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Finished() As String
            Get
                Return Me.finishedField
            End Get
            Set
                Me.finishedField = Value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property Remaining() As String
            Get
                ' No rule is enforced linking Remaining to Transactions, Approved, Declined or
                ' Errors. Each count is stored separately.
                Return Me.remainingField
            End Get
            Set
                Me.remainingField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Started() As String
            Get
                ' A free-form string. The class does not check its order against Finished.
                Return Me.startedField
            End Get
            Set
                Me.startedField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = Value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapElementAttribute(DataType:="integer")>  _
        Public Property Transactions() As String
            Get
                ' Integer text like the other counts. Convert it with Long.TryParse or similar
                ' before comparing it to other counts.
                Return Me.transactionsField
            End Get
            Set
                Me.transactionsField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                ' Live array reference. It is Nothing when no extended fields came back.
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = Value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class CreditCardToken
        
        ''' <summary>
        ''' Each field holds what the service returned or what the caller assigned. The class
        ''' derives none of them.
        ''' </summary>
        Private cardRefField As String
        
        Private cardExpirationField As String
        
        ''' <summary>
        ''' The card number text is kept exactly as given, with no masking or length check.
        ''' </summary>
        Private cardNumberField As String
        
        Private cardTypeField As String
        
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property CardRef() As String
            Get
                Return Me.cardRefField
            End Get
            Set
                Me.cardRefField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CardExpiration() As String
            Get
                ' Plain text with no format rule enforced. Parsing it into a date is left to the
                ' caller.
                Return Me.cardExpirationField
            End Get
            Set
                Me.cardExpirationField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CardNumber() As String
            Get
                Return Me.cardNumberField
            End Get
            Set
                Me.cardNumberField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CardType() As String
            Get
                Return Me.cardTypeField
            End Get
            Set
                ' Independent of CardNumber. No card type is inferred from the number here.
                Me.cardTypeField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                ' Returns the stored array, not a copy.
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = Value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class CurrencyConversion
        
        ''' <summary>
        ''' Amount, FromAmount and Rate are separate Doubles with no Specified flags. Any of them
        ''' reads as 0 when the element is absent.
        ''' </summary>
        Private amountField As Double
        
        Private currencyField As String
        
        Private fromAmountField As Double
        
        Private fromCurrencyField As String
        
        ''' <summary>
        ''' Not used to compute Amount. A response can carry any combination of the three values.
        ''' </summary>
        Private rateField As Double
        
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property Amount() As Double
            Get
                Return Me.amountField
            End Get
            Set
                Me.amountField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Currency() As String
            Get
                ' Currency and FromCurrency are plain strings with no validation against a list.
                Return Me.currencyField
            End Get
            Set
                Me.currencyField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FromAmount() As Double
            Get
                ' Stored as received. The class does no arithmetic linking FromAmount, Rate and
                ' Amount.
                Return Me.fromAmountField
            End Get
            Set
                Me.fromAmountField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FromCurrency() As String
            Get
                Return Me.fromCurrencyField
            End Get
            Set
                Me.fromCurrencyField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Rate() As Double
            Get
                Return Me.rateField
            End Get
            Set
                Me.rateField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                ' Live array reference, which is Nothing when there is no extended data.
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = Value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class Receipt
        
        ''' <summary>
        ''' Every field is plain text stored without checks. The class does no rendering of the
        ''' templates.
        ''' </summary>
        Private receiptRefNumField As String
        
        Private nameField As String
        
        Private subjectField As String
        
        Private fromEmailField As String
        
        Private targetField As String
        
        Private contentTypeField As String
        
        ''' <summary>
        ''' The HTML and text templates are held separately. Setting one does not fill or change the
        ''' other.
        ''' </summary>
        Private templateHTMLField As String
        
        Private templateTextField As String
        
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property ReceiptRefNum() As String
            Get
                Return Me.receiptRefNumField
            End Get
            Set
                Me.receiptRefNumField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Subject() As String
            Get
                Return Me.subjectField
            End Get
            Set
                Me.subjectField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FromEmail() As String
            Get
                ' No address format check is made here.
                Return Me.fromEmailField
            End Get
            Set
                Me.fromEmailField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Target() As String
            Get
                Return Me.targetField
            End Get
            Set
                Me.targetField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ContentType() As String
            Get
                ' Free text. Nothing in this class limits which of the two templates it refers to.
                Return Me.contentTypeField
            End Get
            Set
                Me.contentTypeField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TemplateHTML() As String
            Get
                Return Me.templateHTMLField
            End Get
            Set
                Me.templateHTMLField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TemplateText() As String
            Get
                Return Me.templateTextField
            End Get
            Set
                Me.templateTextField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                ' Returns the live array. It is Nothing when absent.
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = Value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class ProductInventoryLocation
        
        ''' <summary>
        ''' InventoryLocation and InventoryLocationKey are two separate strings. Neither is derived
        ''' from the other.
        ''' </summary>
        Private inventoryLocationField As String
        
        Private inventoryLocationKeyField As String
        
        Private locationNameField As String
        
        Private descriptionField As String
        
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property InventoryLocation() As String
            Get
                Return Me.inventoryLocationField
            End Get
            Set
                Me.inventoryLocationField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property InventoryLocationKey() As String
            Get
                ' Stored as given, with no lookup or format check.
                Return Me.inventoryLocationKeyField
            End Get
            Set
                Me.inventoryLocationKeyField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LocationName() As String
            Get
                Return Me.locationNameField
            End Get
            Set
                Me.locationNameField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                ' Same shared-reference array behavior as the other data classes.
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = Value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:usaepay")>  _
    Partial Public Class ProductCategory
        
        ''' <summary>
        ''' The reference number and the key are independent strings. Name is free text.
        ''' </summary>
        Private productCategoryRefNumField As String
        
        Private productCategoryKeyField As String
        
        Private nameField As String
        
        ''' <summary>
        ''' A Date field defaults to Date.MinValue, so it is paired with createdFieldSpecified to
        ''' mark whether a creation time was actually sent.
        ''' </summary>
        Private createdField As Date
        
        ''' <summary>
        ''' Set by the serializer on read when a Created element exists. On write, False suppresses
        ''' the element.
        ''' </summary>
        Private createdFieldSpecified As Boolean
        
        Private modifiedField As Date
        
        ''' <summary>
        ''' Independent of createdFieldSpecified. A category can carry Modified without Created, or
        ''' the reverse.
        ''' </summary>
        Private modifiedFieldSpecified As Boolean
        
        Private extendedDataField() As FieldValue
        
        '''<remarks/>
        Public Property ProductCategoryRefNum() As String
            Get
                Return Me.productCategoryRefNumField
            End Get
            Set
                Me.productCategoryRefNumField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProductCategoryKey() As String
            Get
                Return Me.productCategoryKeyField
            End Get
            Set
                Me.productCategoryKeyField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Created() As Date
            Get
                ' When CreatedSpecified is False, this returns Date.MinValue rather than a real
                ' timestamp. Check the flag before displaying the date.
                Return Me.createdField
            End Get
            Set
                Me.createdField = Value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property CreatedSpecified() As Boolean
            Get
                ' SoapIgnore keeps this flag off the wire. Assigning Created alone does not set
                ' it, so a caller that wants the date sent must also set CreatedSpecified = True.
                Return Me.createdFieldSpecified
            End Get
            Set
                Me.createdFieldSpecified = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Modified() As Date
            Get
                ' Same Date.MinValue default as Created. Read it only when ModifiedSpecified is
                ' True.
                Return Me.modifiedField
            End Get
            Set
                Me.modifiedField = Value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.SoapIgnoreAttribute()>  _
        Public Property ModifiedSpecified() As Boolean
            Get
                ' Controls only the Modified element on write. It has no effect on Created.
                Return Me.modifiedFieldSpecified
            End Get
            Set
                Me.modifiedFieldSpecified = Value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExtendedData() As FieldValue()
            Get
                ' Returns the stored array instance.
                Return Me.extendedDataField
            End Get
            Set
                Me.extendedDataField = Value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class addCustomerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the values unpacked from the SOAP response. Element 0 is the method's return
        ''' value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can build these arguments. The exception,
        ''' cancel flag and user state go to the base class, which exposes them as Error, Cancelled
        ''' and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps the caller's array reference rather than a copy. If results is Nothing or
            ' empty, reading Result below throws instead of returning.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' If an exception was passed in, or the call was cancelled, this throws instead of
                ' returning. Check Error and Cancelled first to avoid an exception in the handler.
                Me.RaiseExceptionIfNecessary
                ' CType on a String result keeps Nothing as Nothing, so an absent return value
                ' comes back as Nothing rather than an empty string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class addCustomerPaymentMethodCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as the other completion arguments: element 0 of this array is the only value
        ''' that Result reads.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Receives the completion data for addCustomerPaymentMethod. Any further elements in the
        ''' array are stored but never read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Guards the cast below, so a failed or cancelled call throws here rather than
                ' yielding a misleading value.
                Me.RaiseExceptionIfNecessary
                ' If element 0 holds a non-String object, Option Strict Off lets CType try a
                ' conversion, and it throws InvalidCastException when none applies.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class addProductCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The result array is kept by reference, exactly as passed in by the constructor.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws on error or cancellation before any element is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class addProductCategoryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stores the response values for addProductCategory. Only index 0 is used.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result after a failure rethrows the failure, wrapped, instead of
                ' returning Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class addProductInventoryLocationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The array reference is kept as is. An empty array makes Result throw
        ''' IndexOutOfRangeException.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The error and cancel check runs on every read of Result, not just the first.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class addReceiptCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response values for addReceipt. The String result at index 0 is returned
        ''' unchanged.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws instead of returning when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class adjustInventoryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is expected to be a ProductInventory array for this call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ProductInventory()
            Get
                ' Throws on error or cancellation before the array cast is attempted.
                Me.RaiseExceptionIfNecessary
                ' The cast returns the array itself, not a copy. It is Nothing when element 0 is
                ' Nothing, so check before looping.
                Return CType(Me.results(0),ProductInventory())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class bulkCurrencyConversionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is expected to hold a CurrencyConversion array, one entry per converted item.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CurrencyConversion()
            Get
                ' A failed or cancelled bulk conversion throws here rather than returning a
                ' partial array.
                Me.RaiseExceptionIfNecessary
                ' Returns the same array instance on every read, so changes made through one read
                ' are visible on the next.
                Return CType(Me.results(0),CurrencyConversion())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class captureTransactionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is expected to be a whole TransactionResponse object.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As TransactionResponse
            Get
                ' Network or SOAP faults surface here as a wrapped exception. Result codes inside
                ' a successful response are not checked.
                Me.RaiseExceptionIfNecessary
                ' Returns the shared TransactionResponse object, so every handler that reads
                ' Result sees the same instance.
                Return CType(Me.results(0),TransactionResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class queueTransactionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is expected to be a Boolean for this call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws when the call failed, so an error never reads as False.
                Me.RaiseExceptionIfNecessary
                ' CType of Nothing to Boolean yields False in Visual Basic, so a missing value
                ' reads as False rather than throwing.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class closeBatchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the Boolean result of closeBatch at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws on error or cancellation before the Boolean is read.
                Me.RaiseExceptionIfNecessary
                ' Under Option Strict Off, CType also converts a string such as "True" to True, so
                ' the result need not be a boxed Boolean.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class convertPaymentMethodToTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is expected to be a CreditCardToken object.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CreditCardToken
            Get
                ' A failed call throws here, so a handler never sees a half-built token.
                Me.RaiseExceptionIfNecessary
                ' Returns the token object itself. It is Nothing when the response carried no
                ' value.
                Return CType(Me.results(0),CreditCardToken)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class convertTranToCustCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stores the response values for convertTranToCust. Only index 0 is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws on error or cancellation before element 0 is cast.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class convertTranToPayMethodCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the String result of convertTranToPayMethod at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The same failure check runs on every read of Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class copyCustomerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the String result of copyCustomer at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws on error or cancellation instead of returning Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class createBatchUploadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is expected to be a BatchUploadStatus object, whose count fields are still
        ''' text.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As BatchUploadStatus
            Get
                ' Throws on failure before the status object is handed out.
                Me.RaiseExceptionIfNecessary
                ' The returned object is shared, so edits made by one handler are visible to the
                ' others.
                Return CType(Me.results(0),BatchUploadStatus)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class currencyConversionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is expected to be a single CurrencyConversion object.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CurrencyConversion
            Get
                ' Throws on failure before the object is returned.
                Me.RaiseExceptionIfNecessary
                ' Returns Nothing when the response carried no value. A wrong object type throws
                ' InvalidCastException.
                Return CType(Me.results(0),CurrencyConversion)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class deleteCustomerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the Boolean result of deleteCustomer at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws when the delete call failed or was cancelled, so a failure is never
                ' reported as False.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element converts to False rather than throwing. Only an exception from
                ' the line above marks an actual failure.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
End Namespace
