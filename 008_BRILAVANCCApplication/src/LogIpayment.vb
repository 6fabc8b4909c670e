Imports BRILAVAN.CommonClasses
Imports System.Net

''' <summary>
''' Builds a multi-line text snapshot of a payment object and writes it to the application log as a
''' single Information entry. Every field always gets a line "Label :value", and an absent value
''' leaves the text after the colon empty, so the set and order of lines never changes.
''' </summary>
Public Class LogIpayment
    ''' <summary>
    ''' Only WebException is caught here. Any other exception raised while reading the properties or
    ''' writing the log reaches the caller.
    ''' </summary>
    Public Sub GetPaymentInformation(ByVal ePayComponent As IPayment)
        ' ePayComponent must not be Nothing, since reading its first property would raise a
        ' NullReferenceException that this Try does not catch. The Information write is the last
        ' statement inside the Try, so a WebException raised at any earlier point means no
        ' snapshot is written, and only the Error entry from the Catch appears.
        Try
            ' Each field gets its own local, and both branches of the If that follows assign it,
            ' so every variable holds a complete line before the concatenation further down reads
            ' it.
            Dim strAddr1 As String
            ' In VB, comparing a String to Nothing with = is true for both Nothing and "", so an
            ' empty address is logged the same way as a missing one. This holds for every string
            ' field below.
            If Not ePayComponent.addr1 = Nothing Then
                ' In VB, comparison binds tighter than Not, so this reads as Not (addr1 =
                ' Nothing). With addr1 set to "12 Main St" the line becomes "Address1 :12 Main
                ' St". There is no space after the colon, so the value follows it directly.
                strAddr1 = "Address1 :" & ePayComponent.addr1
            Else
                strAddr1 = "Address1 :" + String.Empty
            End If
            Dim strAddr2 As String
            If Not ePayComponent.addr2 = Nothing Then
                ' addr2 is tested on its own, so a payment with only a second address line logs
                ' Address1 empty and Address2 filled.
                strAddr2 = "Address2 :" & ePayComponent.addr2
            Else
                strAddr2 = "Address2 :" + String.Empty
            End If
            Dim strBankAcctName As String
            If Not ePayComponent.BankAccountName = Nothing Then
                strBankAcctName = "Bank Account Name :" & ePayComponent.BankAccountName
            Else
                strBankAcctName = "Bank Account Name :" + String.Empty
            End If
            Dim strBankAcctNumber As String
            If Not ePayComponent.BankAccountNumber = Nothing Then
                ' Only the last four characters stay visible, so "123456789" logs as "*****6789".
                ' The Nothing check above is what keeps MaskSecret from receiving Nothing.
                strBankAcctNumber = "Bank Account No :" & MaskSecret(ePayComponent.BankAccountNumber, 4)
            Else
                ' An absent account number skips MaskSecret entirely, so the line shows no
                ' asterisks and an empty number cannot be mistaken for a masked one.
                strBankAcctNumber = "Bank Account No :" + String.Empty
            End If
            Dim strBankAcctTyp As String
            If Not ePayComponent.BankAccountType = Nothing Then
                strBankAcctTyp = "Bank Account Type :" & ePayComponent.BankAccountType
            Else
                strBankAcctTyp = "Bank Account Type :" + String.Empty
            End If
            Dim strBankName As String
            If Not ePayComponent.BankName = Nothing Then
                strBankName = "Bank Name :" & ePayComponent.BankName
            Else
                strBankName = "Bank Name :" + String.Empty
            End If
            Dim strBARoutingNum As String
            If Not ePayComponent.BARoutingNumber = Nothing Then
                ' The routing number is not passed through MaskSecret, so it is written in full,
                ' unlike the account number two fields above.
                strBARoutingNum = "BARouting No :" & ePayComponent.BARoutingNumber
            Else
                strBARoutingNum = "BARouting No :" + String.Empty
            End If
            Dim strCardHolderName As String
            If Not ePayComponent.CardHolderName = Nothing Then
                strCardHolderName = "CardHolderName :" & ePayComponent.CardHolderName
            Else
                strCardHolderName = "CardHolderName :" + String.Empty
            End If
            Dim strIsCardPresent As String
            ' Where a property is not a String, = Nothing compares it against that type's default
            ' value. A default such as 0 or False therefore also takes the empty branch.
            If Not ePayComponent.CardPresent = Nothing Then
                strIsCardPresent = "IsCardPresent :" & ePayComponent.CardPresent.ToString
            Else
                ' If CardPresent is a Boolean, a False value lands in this branch because of the
                ' default-value test above, so it logs with an empty value exactly like an unset
                ' flag.
                strIsCardPresent = "IsCardPresent :" + String.Empty
            End If
            Dim strCheckNumber As String
            If Not ePayComponent.CheckNumber = Nothing Then
                strCheckNumber = "Check Number :" & ePayComponent.CheckNumber
            Else
                strCheckNumber = "Check Number :" + String.Empty
            End If
            Dim strCity As String
            ' VB matches identifiers without regard to case, so lowercase names such as city and
            ' addr1 bind to the interface members however their declarations are cased.
            If Not ePayComponent.city = Nothing Then
                strCity = "City :" & ePayComponent.city
            Else
                strCity = "City :" + String.Empty
            End If
            Dim strCountry As String
            If Not ePayComponent.country = Nothing Then
                strCountry = "Country :" & ePayComponent.country
            Else
                strCountry = "Country :" + String.Empty
            End If
            Dim strCCNum As String
            If Not ePayComponent.CreditCardNumber = Nothing Then
                ' A 16-character number such as "1234567890123456" is logged as
                ' "************3456", which is twelve asterisks followed by the last four
                ' characters.
                strCCNum = "CreditCardNumber :" & MaskSecret(ePayComponent.CreditCardNumber, 4)
            Else
                strCCNum = "CreditCardNumber :" + String.Empty
            End If
            Dim strCCTyp As String
            If Not ePayComponent.CreditCardType = Nothing Then
                strCCTyp = "CreditCardType :" & ePayComponent.CreditCardType
            Else
                strCCTyp = "CreditCardType :" + String.Empty
            End If
            Dim strCCVerificationNumber As String
            If Not ePayComponent.CreditCardVerificationNumber = Nothing Then
                ' With zero visible characters every character is masked, but the length is kept,
                ' so "123" logs as "***".
                strCCVerificationNumber = "CreditCardVerficationNumber :" & MaskSecret(ePayComponent.CreditCardVerificationNumber, 0)
            Else
                ' An absent verification number leaves nothing after the label. A present one
                ' always shows at least one asterisk, because MaskSecret with zero visible
                ' characters keeps the full length and empty strings never reach it.
                strCCVerificationNumber = "CreditCardVerficationNumber :" + String.Empty
            End If
            Dim strDescription As String
            If Not ePayComponent.Description = Nothing Then
                ' The description is written as it is, so one that contains line breaks spans
                ' several physical lines of the entry, and the one-line-per-field layout no longer
                ' holds for that entry.
                strDescription = "Description :" & ePayComponent.Description
            Else
                strDescription = "Description :" + String.Empty
            End If
            Dim strDlDob As String
            If Not ePayComponent.DLDOB = Nothing Then
                strDlDob = "DLDOB :" & ePayComponent.DLDOB
            Else
                strDlDob = "DLDOB :" + String.Empty
            End If
            Dim strDlNumber As String
            If Not ePayComponent.DLNumber = Nothing Then
                strDlNumber = "DLNumber :" & ePayComponent.DLNumber
            Else
                strDlNumber = "DLNumber :" + String.Empty
            End If
            Dim strDlState As String
            If Not ePayComponent.DLState = Nothing Then
                strDlState = "DLState :" & ePayComponent.DLState
            Else
                strDlState = "DLState :" + String.Empty
            End If
            Dim strEcheckType As String
            If Not ePayComponent.ECheckType = Nothing Then
                strEcheckType = "ECheckType :" & ePayComponent.ECheckType
            Else
                strEcheckType = "ECheckType :" + String.Empty
            End If
            Dim strExpMonth As String
            ' The & operator converts a non-String operand to text by itself, so this line works
            ' without ToString whatever type ExpMonth has. If it is numeric, a single-digit month
            ' is written without a leading zero, so 3 logs as "ExpMonth :3".
            If Not ePayComponent.ExpMonth = Nothing Then
                strExpMonth = "ExpMonth :" & ePayComponent.ExpMonth
            Else
                strExpMonth = "ExpMonth :" + String.Empty
            End If
            Dim strExpYear As String
            If Not ePayComponent.ExpYear = Nothing Then
                strExpYear = "ExpYear :" & ePayComponent.ExpYear
            Else
                strExpYear = "ExpYear :" + String.Empty
            End If
            Dim strInvoiceNum As String
            If Not ePayComponent.InvoiceNumber = Nothing Then
                strInvoiceNum = "InvoiceNumber :" & ePayComponent.InvoiceNumber
            Else
                strInvoiceNum = "InvoiceNumber :" + String.Empty
            End If

            ' The label text, not the variable name, is what appears in the log. Anything that
            ' searches the log must match "IpCommerceCardType :" exactly, including the space
            ' before the colon.
            Dim strIpCommercardTyp As String
            If Not ePayComponent.IPcommerceCardType = Nothing Then
                strIpCommercardTyp = "IpCommerceCardType :" & ePayComponent.IPcommerceCardType
            Else
                strIpCommercardTyp = "IpCommerceCardType :" + String.Empty
            End If
            Dim strOrganizationTyp As String
            If Not ePayComponent.OrganizationType = Nothing Then
                strOrganizationTyp = "Organization Type :" & ePayComponent.OrganizationType.ToString
            Else
                strOrganizationTyp = "Organization Type :" + String.Empty
            End If
            Dim strPayercity As String
            If Not ePayComponent.PayerCity = Nothing Then
                ' On a String, ToString returns the same text, so these Payer lines read the same
                ' as the plain & form used for the earlier fields. ToString on Nothing would
                ' throw, but the test above sends Nothing to the Else branch before the call is
                ' reached.
                strPayercity = "PayerCity :" & ePayComponent.PayerCity.ToString
            Else
                strPayercity = "PayerCity :" + String.Empty
            End If

            Dim strPayercompany As String
            If Not ePayComponent.PayerCompany = Nothing Then
                strPayercompany = "PayerCompany :" & ePayComponent.PayerCompany.ToString
            Else
                strPayercompany = "PayerCompany :" + String.Empty
            End If
            Dim strPayercountry As String
            If Not ePayComponent.PayerCountry = Nothing Then
                strPayercountry = "PayerCountry :" & ePayComponent.PayerCountry.ToString
            Else
                strPayercountry = "PayerCountry :" + String.Empty
            End If
            Dim strPayercountryCode As String
            If Not ePayComponent.PayerCountryCode = Nothing Then
                strPayercountryCode = "PayerCountryCode :" & ePayComponent.PayerCountryCode.ToString
            Else
                strPayercountryCode = "PayerCountryCode :" + String.Empty
            End If
            Dim strPayerEmail As String
            If Not ePayComponent.PayerEMail = Nothing Then
                strPayerEmail = "PayerEmail :" & ePayComponent.PayerEMail.ToString
            Else
                strPayerEmail = "PayerEmail :" + String.Empty
            End If
            Dim strPayerFirstName As String
            If Not ePayComponent.PayerFirstName = Nothing Then
                strPayerFirstName = "PayerFirstName :" & ePayComponent.PayerFirstName.ToString
            Else
                strPayerFirstName = "PayerFirstName :" + String.Empty
            End If
            Dim strPayerId As String
            If Not ePayComponent.PayerID = Nothing Then
                strPayerId = "PayerID :" & ePayComponent.PayerID.ToString
            Else
                strPayerId = "PayerID :" + String.Empty
            End If
            Dim strPayerIpAddressId As String
            If Not ePayComponent.PayerIPAddress = Nothing Then
                strPayerIpAddressId = "PayerIPAddress :" & ePayComponent.PayerIPAddress.ToString
            Else
                strPayerIpAddressId = "PayerIPAddress :" + String.Empty
            End If
            Dim strPayerLastName As String
            If Not ePayComponent.PayerLastName = Nothing Then
                strPayerLastName = "PayerLastName :" & ePayComponent.PayerLastName.ToString
            Else
                strPayerLastName = "PayerLastName :" + String.Empty
            End If
            Dim strPayermiddleName As String
            If Not ePayComponent.Payermiddlename = Nothing Then
                strPayermiddleName = "PayerMiddleName :" & ePayComponent.Payermiddlename.ToString
            Else
                strPayermiddleName = "PayerMiddleName :" + String.Empty
            End If
            Dim strPayerPhone As String
            If Not ePayComponent.PayerPhone = Nothing Then
                strPayerPhone = "PayerPhone :" & ePayComponent.PayerPhone.ToString
            Else
                strPayerPhone = "PayerPhone :" + String.Empty
            End If
            Dim strPayerPostalCode As String
            If Not ePayComponent.PayerPostalCode = Nothing Then
                strPayerPostalCode = "PayerPostalCode :" & ePayComponent.PayerPostalCode.ToString
            Else
                strPayerPostalCode = "PayerPostalCode :" + String.Empty
            End If
            Dim strPayerState As String
            If Not ePayComponent.PayerState = Nothing Then
                strPayerState = "PayerState :" & ePayComponent.PayerState.ToString
            Else
                strPayerState = "PayerState :" + String.Empty
            End If
            Dim strPayerStreet1 As String
            If Not ePayComponent.PayerStreet1 = Nothing Then
                strPayerStreet1 = "PayerStreet1 :" & ePayComponent.PayerStreet1.ToString
            Else
                strPayerStreet1 = "PayerStreet1 :" + String.Empty
            End If
            Dim strPayerStreet2 As String
            If Not ePayComponent.PayerStreet2 = Nothing Then
                strPayerStreet2 = "PayerStreet2 :" & ePayComponent.PayerStreet2.ToString
            Else
                strPayerStreet2 = "PayerStreet2 :" + String.Empty
            End If
            Dim strSsn As String
            ' MaskSecret counts characters, not digits, so an SSN written with dashes, such as
            ' "123-45-6789", keeps them in the count. Its eleven characters become seven asterisks
            ' followed by "6789", so the dashes are masked as well.
            If Not ePayComponent.SSN = Nothing Then
                ' The last four characters of the SSN stay visible, in the same way as the card
                ' and account numbers.
                strSsn = "SSN :" & MaskSecret(ePayComponent.SSN.ToString, 4)
            Else
                strSsn = "SSN :" + String.Empty
            End If
            Dim strSwipedData As String
            If Not ePayComponent.SwipedData = Nothing Then
                ' Swiped data is fully masked, as are Track1 and Track2 below. Only the length of
                ' each value remains visible in the log.
                strSwipedData = "Swiped Data :" & MaskSecret(ePayComponent.SwipedData.ToString, 0)
            Else
                strSwipedData = "Swiped Data :" + String.Empty
            End If
            Dim strTaxId As String
            If Not ePayComponent.TaxID = Nothing Then
                ' As with the SSN, separators count toward the length: a ten-character
                ' "12-3456789" becomes "******6789".
                strTaxId = "Tax Id :" & MaskSecret(ePayComponent.TaxID.ToString, 4)
            Else
                strTaxId = "Tax Id :" + String.Empty
            End If
            Dim strTrack1 As String
            If Not ePayComponent.Track1 = Nothing Then
                ' With zero visible characters, any non-empty value passes MaskSecret's first test
                ' and becomes Length asterisks plus Substring(Length), which is empty. A
                ' 40-character track therefore logs as 40 asterisks.
                strTrack1 = "Track1 :" & MaskSecret(ePayComponent.Track1.ToString, 0)
            Else
                strTrack1 = "Track1 :" + String.Empty
            End If

            Dim strTrack2 As String
            If Not ePayComponent.Track2 = Nothing Then
                strTrack2 = "Track2 :" & MaskSecret(ePayComponent.Track2.ToString, 0)
            Else
                strTrack2 = "Track2 :" + String.Empty
            End If
            Dim strTrc As String
            If Not ePayComponent.TRC = Nothing Then
                ' TRC and TRCValue go through ToString without masking, so their full text appears
                ' in the entry.
                strTrc = "Trc :" & ePayComponent.TRC.ToString
            Else
                strTrc = "Trc :" + String.Empty
            End If
            Dim strTrcValue As String
            If Not ePayComponent.TRCValue = Nothing Then
                strTrcValue = "Trc Value :" & ePayComponent.TRCValue.ToString
            Else
                strTrcValue = "Trc Value :" + String.Empty
            End If

            ' The order of the lines here is the order they appear in the log entry. Every line,
            ' including the last, ends with vbNewLine.
            Dim TransactionObject As String = strAddr1 & vbNewLine & _
            strAddr2 & vbNewLine & _
            strBankAcctName & vbNewLine & _
            strBankAcctNumber & vbNewLine & _
            strBankAcctTyp & vbNewLine & _
            strBankName & vbNewLine & _
            strBARoutingNum & vbNewLine & _
            strCardHolderName & vbNewLine & _
            strIsCardPresent & vbNewLine & _
            strCheckNumber & vbNewLine & _
            strCity & vbNewLine & _
            strCountry & vbNewLine & _
            strCCNum & vbNewLine & _
            strCCTyp & vbNewLine & _
            strCCVerificationNumber & vbNewLine & _
            strDescription & vbNewLine & _
            strDlDob & vbNewLine & _
            strDlNumber & vbNewLine & _
            strDlState & vbNewLine & _
            strEcheckType & vbNewLine & _
            strExpMonth & vbNewLine & _
            strExpYear & vbNewLine & _
            strInvoiceNum & vbNewLine & _
            strIpCommercardTyp & vbNewLine & _
            strOrganizationTyp & vbNewLine & _
            strPayercity & vbNewLine & _
            strPayercompany & vbNewLine & _
            strPayercountry & vbNewLine & _
            strPayercountryCode & vbNewLine & _
            strPayerEmail & vbNewLine & _
            strPayerFirstName & vbNewLine & _
            strPayerId & vbNewLine & _
            strPayerIpAddressId & vbNewLine & _
            strPayerLastName & vbNewLine & _
            strPayermiddleName & vbNewLine & _
            strPayerPhone & vbNewLine & _
            strPayerPostalCode & vbNewLine & _
            strPayerState & vbNewLine & _
            strPayerStreet1 & vbNewLine & _
            strPayerStreet2 & vbNewLine & _
            strSsn & vbNewLine & _
            strSwipedData & vbNewLine & _
            strTaxId & vbNewLine & _
            strTrack1 & vbNewLine & _
            strTrack2 & vbNewLine & _
            strTrc & vbNewLine & _
            strTrcValue & vbNewLine

            ' The whole snapshot goes out as one entry, so the fields of one payment stay together
            ' in the log.
            ApplicationLog.WriteToLog(Enumerations.LogType.Information, TransactionObject)
        Catch exweb As WebException
            ' Message and StackTrace are joined with no separator, and this Error entry takes the
            ' place of the snapshot rather than adding to it. The exception is not rethrown, so
            ' the caller returns normally and gets no signal from this method that logging failed.
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, exweb.Message & exweb.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Logs a payment request in the same "Label :value" layout, one line per field, as a single
    ''' Information entry. As above, only WebException is caught.
    ''' </summary>
    Public Sub GetPaymentRequestInformation(ByVal paymentRequest As PaymentRequest)
        ' paymentRequest must not be Nothing. Reading suffix would raise a NullReferenceException,
        ' which goes to the caller because only WebException is caught.
        Try
            Dim sSuffix As String
            If Not paymentRequest.suffix = Nothing Then
                sSuffix = "Suffix :" & paymentRequest.suffix
            Else
                sSuffix = "Suffix :" + String.Empty
            End If
            Dim strSaletaxAmount As String
            ' Numeric amounts are tested against 0, so a zero sales tax or amount logs an empty
            ' value that looks the same as an unset one.
            If Not paymentRequest.SaleTaxAmount = 0 Then
                ' If SaleTaxAmount is a Decimal or Double, ToString with no arguments formats it
                ' with the current culture. So 12.5 can log as "12,5" on a machine whose decimal
                ' separator is a comma.
                strSaletaxAmount = "Sales Tax Amount :" & paymentRequest.SaleTaxAmount.ToString
            Else
                strSaletaxAmount = "Sales Tax Amount :" + String.Empty
            End If
            Dim strAmount As String
            ' Only exactly 0 is suppressed. A negative amount such as -5 is non-zero and logs as
            ' "Amount :-5".
            If Not paymentRequest.Amount = 0 Then
                strAmount = "Amount :" & paymentRequest.Amount.ToString
            Else
                strAmount = "Amount :" + String.Empty
            End If
            Dim strCurrency As String
            If Not paymentRequest.Currency = Nothing Then
                strCurrency = "Currency :" & paymentRequest.Currency.ToString
            Else
                strCurrency = "Currency :" + String.Empty
            End If
            If Not paymentRequest.Currency = Nothing Then
                strCurrency = "Currency :" & paymentRequest.Currency.ToString
            Else
                strCurrency = "Currency :" + String.Empty
            End If
            Dim strTransactionId As String
            If Not paymentRequest.TransactionId = Nothing Then
                strTransactionId = "TransactionId :" & paymentRequest.TransactionId.ToString
            Else
                strTransactionId = "TransactionId :" + String.Empty
            End If
            Dim strCompanyId As String
            If Not paymentRequest.companyid = Nothing Then
                strCompanyId = "CompanyId :" & paymentRequest.companyid.ToString
            Else
                strCompanyId = "CompanyId :" + String.Empty
            End If
            Dim strDBName As String
            ' The database name is logged in full. Only GetPaymentInformation passes values
            ' through MaskSecret.
            If Not paymentRequest.dbName = Nothing Then
                strDBName = "DBName :" & paymentRequest.dbName.ToString
            Else
                strDBName = "DBName :" + String.Empty
            End If
            Dim strCustomerName As String
            If Not paymentRequest.customername = Nothing Then
                strCustomerName = "CustomerName :" & paymentRequest.customername.ToString
            Else
                strCustomerName = "CustomerName :" + String.Empty
            End If
            Dim strPrefix As String
            If Not paymentRequest.prefix = Nothing Then
                strPrefix = "Prefix :" & paymentRequest.prefix.ToString
            Else
                strPrefix = "Prefix :" + String.Empty
            End If
            Dim strTRCUpdationindex As String
            ' If TRCUpdationindex is numeric, an index of 0 compares equal to Nothing and logs
            ' empty, while an index of 1 logs as "TRCUpdationIndex :1".
            If Not paymentRequest.TRCUpdationindex = Nothing Then
                strTRCUpdationindex = "TRCUpdationIndex :" & paymentRequest.TRCUpdationindex.ToString
            Else
                strTRCUpdationindex = "TRCUpdationIndex :" + String.Empty
            End If
            ' This entry has ten lines, each ending with vbNewLine. Suffix comes first and
            ' TRCUpdationIndex last, and none of the values pass through MaskSecret.
            Dim tranactionObject As String = sSuffix & vbNewLine & _
            strSaletaxAmount & vbNewLine & _
            strAmount & vbNewLine & _
            strCurrency & vbNewLine & _
            strTransactionId & vbNewLine & _
            strCompanyId & vbNewLine & _
            strDBName & vbNewLine & _
            strCustomerName & vbNewLine & _
            strPrefix & vbNewLine & _
            strTRCUpdationindex & vbNewLine

            ' As in GetPaymentInformation, the Information write is the final step in the Try, so
            ' a WebException raised earlier leaves only the Error entry from the Catch below.
            ApplicationLog.WriteToLog(Enumerations.LogType.Information, tranactionObject)
        Catch exweb As WebException
            ' After logging, the exception is swallowed, so GetPaymentRequestInformation returns
            ' normally to its caller.
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, exweb.Message & exweb.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces all but the last visibleChars characters with '*' and keeps the original length. A
    ''' value no longer than visibleChars is fully masked rather than shown, so "123" with 4 gives
    ''' "***". value must not be Nothing, because Length would throw. visibleChars must not be
    ''' negative, because Substring would then start past the end.
    ''' </summary>
    Private Shared Function MaskSecret(ByVal value As String, ByVal visibleChars As Integer) As String
        ' An empty value returns an empty string here, because its length of 0 is never more than
        ' a non-negative visibleChars. The callers never pass one, since an empty string takes
        ' their Else branch.
        If value.Length <= visibleChars Then Return New String("*"c, value.Length)
        ' Tracing "ABCDEFG" with visibleChars 2: the length of 7 exceeds 2, so five asterisks are
        ' followed by Substring(5). Substring with one argument returns the characters from index
        ' 5 to the end, giving "*****FG".
        Return New String("*"c, value.Length - visibleChars) & value.Substring(value.Length - visibleChars)
    End Function
End Class
