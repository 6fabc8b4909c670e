' The rules that the payment jobs rest on: card-swipe and PayGuard token parsing, the encryption
' round trips, the gateway factory's errors and the TempFile handshake between 001 and 011.
Public Class ValidationProcessTests

    <Fact>
    Public Sub ParseCreditCardData_ReadsTrackTwoNumberExpiryAndName()
        ' The number and the expiry come from track two, after the ';'. Its "2512" is read as year
        ' 25, month 12. The name comes from track one, between the carets.
        Dim card = ValidationProcess.ParseCreditCardData("%B4111111111111111^DOE/JOHN^2512101?;4111111111111111=25121010000?")
        Assert.Equal("4111111111111111", card.CreditCardNo)
        Assert.Equal("12", card.ExpMonth)
        ' The two-digit year is widened with the century digits of DateTime.Now.Year, so in any
        ' year 20xx "25" becomes "2025".
        Assert.Equal(DateTime.Now.Year.ToString().Substring(0, 2) & "25", card.ExpYear)
        Assert.Equal("DOE/JOHN", card.CardHolderName)
    End Sub

    <Fact>
    Public Sub ParseCreditCardData_WithoutTrackTwoGivesNoCard()
        Dim card = ValidationProcess.ParseCreditCardData("%B4111111111111111^DOE/JOHN^2512101?")
        ' With only track one present, this parser gives an empty card number rather than
        ' throwing.
        Assert.Equal("", card.CreditCardNo)
    End Sub

    <Fact>
    Public Sub ParseCreditCardDataNew_ReadsTrackOneAndTheNameBeforeSlashCaret()
        ' This parser reads everything from track one. Here "2611" gives year 26, month 11, and
        ' the name stops before "/^", so "SMITH/" yields "SMITH".
        Dim card = ValidationProcess.ParseCreditCardDataNew("%B5500000000000004^SMITH/^2611101?")
        Assert.Equal("5500000000000004", card.CreditCardNo)
        Assert.Equal("11", card.ExpMonth)
        Assert.Equal(DateTime.Now.Year.ToString().Substring(0, 2) & "26", card.ExpYear)
        Assert.Equal("SMITH", card.CardHolderName)
    End Sub

    <Fact>
    Public Sub GetParsedTRCValue_SplitsTheTokenAndDropsTheGatewayLetter()
        ' The token is split on spaces and the index picks a part. A leading "U" is dropped from
        ' parts that have it, and "789" comes back unchanged.
        Assert.Equal("123", ValidationProcess.GetParsedTRCValue("U123 U456 789", "USAePay", 0))
        Assert.Equal("456", ValidationProcess.GetParsedTRCValue("U123 U456 789", "USAePay", 1))
        Assert.Equal("789", ValidationProcess.GetParsedTRCValue("U123 U456 789", "USAePay", 2))
        ' With only two parts, index 2 still returns the last part "789", so a missing middle part
        ' neither shifts the result nor fails.
        Assert.Equal("789", ValidationProcess.GetParsedTRCValue("U123 789", "USAePay", 2))
    End Sub

    <Fact>
    Public Sub Encryption_DecryptsWhatItEncrypted()
        Dim crypt As New Encryption()
        Dim secret = crypt.encrypt("smtp-password")
        ' The cipher text must differ from the input, and decrypting it with the same instance
        ' must restore it exactly.
        Assert.NotEqual("smtp-password", secret)
        Assert.Equal("smtp-password", crypt.decrypt(secret))
    End Sub

    <Fact>
    Public Sub DataEncryption_DecryptsWithTheSamePassword()
        Dim secret = DataEncryption.Encrypt("2026-12-15", "first password")
        Assert.NotEqual("2026-12-15", secret)
        ' Decrypt is given the same password as Encrypt, and the round trip must return the
        ' original text.
        Assert.Equal("2026-12-15", DataEncryption.Decrypt(secret, "first password"))
    End Sub

    <Fact>
    Public Sub PaymentFactory_FailsForAnUnknownAssemblyOrClass()
        Dim factory As New PaymentFactory()
        Dim unknownAssembly As New PaymentComponent() With {.AssemblyName = "BRILAVAN.NoSuchGateway", .ClassName = "BRILAVAN.NoSuchGateway.Gateway"}
        ' An assembly that cannot be found surfaces as an IOException or a subtype, hence
        ' ThrowsAny. A known assembly with an unknown class instead gives a plain Exception whose
        ' message names the class.
        Assert.ThrowsAny(Of IO.IOException)(Function() factory.CreatePaymentComponent(unknownAssembly))
        Dim unknownClass As New PaymentComponent() With {.AssemblyName = "BRILAVAN.CommonClasses", .ClassName = "BRILAVAN.CommonClasses.NoSuchGateway"}
        Dim ex = Assert.Throws(Of Exception)(Function() factory.CreatePaymentComponent(unknownClass))
        Assert.Contains("NoSuchGateway", ex.Message)
    End Sub

    <Fact>
    Public Sub TempFile_HandsTheRegistrationResultOnOnce()
        ' The first ReadTemp returns the value just written. Any later read returns "true", so the
        ' written result is handed on once only.
        LogProcess.WriteTempFile("false")
        Assert.Equal("false", LogProcess.ReadTemp())
        Assert.Equal("true", LogProcess.ReadTemp())
    End Sub
End Class
