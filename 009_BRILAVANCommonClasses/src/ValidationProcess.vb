' Process-wide constants and shared state sit alongside stateless helper routines that screens and
' batch code call directly, with no instance. The shared state includes company, user and mode
' flags, registry paths and menu names. Helpers read and write key/value pairs in an XML file
' beside the executable. Others sort ListView columns, map payment types to one-letter codes and
' back, split space-separated reference strings, and parse card-reader swipe text into
' CreditCardInformation. The rest query the registry and WMI, and check pay-guard values against
' DataTable rows. Shared fields are common to the whole process, so a value one caller assigns is
' seen by every other caller. BuildDatabaseName is the one member that needs an instance.
#Region " Imports "

Imports System.Web
Imports System.IO
Imports System.Xml
Imports System.Drawing
Imports System.Net
Imports System.Management
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Text
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

#End Region

''' <summary>
''' Validation Process Class
''' </summary>
Public Class ValidationProcess


#Region " Declaration "
    ' constants for all menus
    Public Const SUB_MENU_SETTINGS As String = "GatewaySettings"
    Public Const SUB_MENU_EMAIL_SETTINGS As String = "E-Mail Settings"
    Public Const SUB_MENU_BATCH_SALE As String = "Batch Sale"
    Public Const SUB_MENU_REFUND As String = "Refund"
    Public Const SUB_MENU_RECONCILIATION As String = "Reconciliation"
    Public Const SUB_MENU_HELP As String = "Help"
    Public Const SUB_MENU_GATEWAY_LOGIN As String = "Payment Gateway Login"
    Public Const SUB_MENU_UPGRADE As String = "Upgrade"
    Public Const SUB_MENU_ME_PORTAL As String = "BrilaVan Merchant Edition Portal"
    Public Const SUB_MENU_ABOUT As String = "About Merchant Edition"
    Public Const SUB_MENU_USERCONFIGURATION As String = "User Configuration"
    Public Const SUB_MENU_DOWNLOAD_MATCH_EMAIL_INVOICES As String = "Download Email Invoices"
    Public Const SUB_MENU_BULK_EMAIL_INVOICE As String = "BulkEmailInvoice"
    ''' <summary>
    ''' Mutable shared transaction-mode names, so any caller can read or reassign them for the whole
    ''' process.
    ''' </summary>
    Public Shared CCTxnMode As String = "CreditCard"
    Public Shared AchTxnMode As String = "ACH"
    
    ''' <summary>
    ''' Shared session values that start empty or unset here and are filled in by other code at run
    ''' time.
    ''' </summary>
    Public Shared SERVERIPADDRESS As String = String.Empty
    Public Shared databasename As String
    Public Const gateWayname As String = "IPCommerce"
    Public Shared companyid As String
    Public Shared companyname As String
    Public Shared isCancelChangePWD As Boolean = False
    ''' <summary>
    ''' Standard numeric format string for two decimals with group separators, e.g. 1234.5 formats
    ''' as "1,234.50" under an en-US culture.
    ''' </summary>
    Public Const FORMAT2DEC As String = "N2"
    ''' <summary>
    ''' Used as the caption by ShowErrMsg and ShowInfoMsg.
    ''' </summary>
    Public Const APPLICATION_NAME As String = "BrilaVan Merchant Edition SP"
    ' constants for custom fields
    Public Const CUSTOMFIELD_TRC As String = "TRC"
    Public Const CUSTOMFIELD_ETRC As String = "ETRC"
    Public Const CUSTOMFIELD_EMailInvoice As String = "EMailInvoice"
    Public Const CUSTOMFIELD_BATCHPROCESS As String = "Batch Process"
    Public Const TRC_VALUE_NOT_FOUND As String = "TRC value not found."
    Public Const BRILAVAN_HOMEPAGE As String = "http://www.brilaVan.com"

    Public Const SERVICE_URL = "http://<IP>/brilavanService/Service.asmx"
    Public Const ONLINESERVICE_URL = "http://<IP>/BrilaVanOnLineServicenew/Service.asmx"
    Public Const EMAIL_SERVICE_URL = "http://<IP>/BrilaVanOnlinePayment/ChargingService/ChargingService.asmx"
    Public Const IP As String = "<IP>"
    ''' <summary>
    ''' WMI query over adapters that have IP enabled; GetMACAddress runs it and reads the MacAddress
    ''' property.
    ''' </summary>
    Public Const strQuery = "SELECT * FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = True"

    Public Shared serverIP As String = String.Empty
    Public Shared staticIP As String = String.Empty

    ' declaration of regestry keys        
    Public Const KEY_PATH As String = "SOFTWARE\BrilaVan\Merchant Edition\"
    ''' <summary>
    ''' KEY_PATH is opened under HKEY_LOCAL_MACHINE by GetActivationCode and GetProductType.
    ''' </summary>
    Public Const DELETE_KEY_PATH As String = "SOFTWARE\BRILAVAN\Merchant Edition\Key"
    Public Const KEY_UPGRADE_DATE As String = "SOFTWARE\BrilaVan\Merchant Edition\"
    Public Const DELETE_KEY_UPGRADE_DATE As String = "SOFTWARE\BRILAVAN\Merchant Edition\UpgradeDate"
    Public Const EmailTemplateTypeEmailInvoice As String = "E-Mail Invoice"
    Public Shared ChragingPassword As String
    Public Shared username As String = String.Empty
    Public Shared useraccountstatus As Boolean = True
    Public Shared isProductActiveState As Boolean = True
    Public Shared isAdminMode As Boolean = True
    ''' <summary>
    ''' KEY and PRODUCTTYPE are value names read from the KEY_PATH registry key.
    ''' </summary>
    Public Const KEY As String = "Mean"
    Public Const UPGRADEDATE As String = "UPGDate"
    Public Const PRODUCTTYPE As String = "Type"
    Public Const TRAIL As String = "*124ART-"
    Public Const ORIGINAL As String = "*421IRG--"
    Public Const VALIDATEDATE As String = "ASD#"
    Public Shared userselection As Boolean = False
    Public Const TRAIL_VALIDATE_PERIOD As Double = 2
    Public Const ORIGINAL_VALIDATE_PERIOD As Double = 14
    ''' <summary>
    ''' The pattern has no ^ or $ anchors, so a regex match succeeds when an address-shaped run
    ''' appears anywhere inside a longer string.
    ''' </summary>
    Public Const EMAIL_EXPRESSION As String = "\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*"
    ''' <summary>
    ''' A single character class; the commas are literal members too, so a match means the text
    ''' holds at least one letter or one of the listed punctuation marks.
    ''' </summary>
    Public Const TELEPHONE_EXPRESSION As String = "([a-z,A-Z,~,`,!,@,#,$,%,&,_,=,+,|,;,:,',{,},<,>,/,?,*,^,.,])"
    Dim dataconversion As New Encryption

#End Region

#Region " Public Functions "
    ''' <summary>
    ''' Masks all but the last four digits of a credit card number.
    ''' </summary>
    Public Shared Function ShieldCreditCardNumber(ByVal CreditCardNo As String) As String

        ' Walks from the last character backwards, keeping the first four it meets and prefixing
        ' "X" for every earlier one, so "1234567890" becomes "XXXXXX7890"; a string of four or
        ' fewer characters comes back unchanged.
        Dim strCreditCardNo = String.Empty
        Dim len = CreditCardNo.Length - 1
        Dim count = 0
        For index = len To 0 Step -1
            If (count < 4) Then
                strCreditCardNo = CreditCardNo.Chars(index) + strCreditCardNo
            Else
                strCreditCardNo = "X" + strCreditCardNo
            End If
            count += 1
        Next
        Return strCreditCardNo

    End Function

    Public Shared Function GetApplicationPath() As String
        Dim appPath As String = ""

        Return appPath
    End Function
    ''' <summary>
    ''' Reads a value from AppSettings.xml.
    ''' </summary>
    Public Shared Function GetAppSettings(ByVal key As String) As String

        ' Loads AppSettings.xml from the executable's folder and scans every add element. The
        ' first attribute is compared with key and the second is returned, matched by position
        ' rather than by name. The first match wins, no match gives an empty string, and load or
        ' parse errors go back to the caller.
        Try
            Dim doc As New XmlDocument()
            doc.Load(New FileInfo(Application.ExecutablePath).Directory.FullName & "\AppSettings.xml")
            Dim nodes As XmlNodeList = doc.GetElementsByTagName("add")
            For i = 0 To nodes.Count - 1
                If nodes.Item(i).Attributes(0).Value = key Then
                    Return nodes.Item(i).Attributes(1).Value
                End If
            Next
            Return String.Empty
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Writes a value to AppSettings.xml.
    ''' </summary>
    Public Shared Sub SetAppSettings(ByVal key As String, ByVal value As String)

        ' Rewrites the second attribute of every add element whose first attribute equals key. A
        ' missing key adds nothing, and the file is saved again even when no element matched.
        Try
            Dim doc As New XmlDocument()
            doc.Load(New FileInfo(Application.ExecutablePath).Directory.FullName & "\AppSettings.xml")
            Dim nodes As XmlNodeList = doc.GetElementsByTagName("add")
            For i = 0 To nodes.Count - 1
                If nodes.Item(i).Attributes(0).Value = key Then
                    nodes.Item(i).Attributes(1).Value = value
                End If
            Next
            doc.Save(New FileInfo(Application.ExecutablePath).Directory.FullName & "\AppSettings.xml")
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Function shows message box.
    ''' </summary>
    Public Shared Sub ShowMessageBox(ByVal msg As String, ByVal caption As String, ByVal MessageBoxIcon As MessageBoxIcon)

        MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon)

    End Sub
    ''' <summary>
    ''' SortColumnClick.
    ''' </summary>
    Public Shared Sub SortColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)

        ' Has the ListView.ColumnClick handler signature so it can be wired to a list directly; it
        ' only forwards to SortList.
        ValidationProcess.SortList(sender, e)

    End Sub
    ''' <summary>
    ''' Sort items in the list
    ''' </summary>
    Public Shared Sub SortList(ByVal sender As Object, ByVal e As ColumnClickEventArgs)

        ' Each click flips the column's ascending flag, so repeated clicks alternate the order.
        ' The sender must be a ListView whose column headers are ListViewSort.ColHeader; otherwise
        ' the cast fails and the error is only logged.
        Try
            Dim n As Integer = 0
            Dim lvlength As Integer = 0
            Dim lvi As ListViewItem

            Dim len As Integer = 0
            Dim i As Integer = 0

            Dim sortarray As New System.Collections.ArrayList

            Dim lv As ListView = CType(sender, ListView)
            lvlength = lv.Items.Count
            Dim ColInfo As ListViewSort.ColHeader = lv.Columns(e.Column)
            ColInfo.ascending = Not ColInfo.ascending

            ' BeginUpdate holds repainting until EndUpdate, so clearing and refilling the items
            ' shows as a single redraw.
            lv.BeginUpdate()

            For n = 0 To lvlength - 1
                ' Each item is wrapped with the clicked column index and that column's data type
                ' so the comparer can compare values by type.
                sortarray.Add(New ListViewSort.SortWrapper(lv.Items(n), e.Column, ColInfo.datatype))
            Next

            sortarray.Sort(0, sortarray.Count, New ListViewSort.SortWrapper.SortComparer(ColInfo.ascending))

            ' The items are cleared and re-added in sorted order, since the wrappers keep
            ' references to the same ListViewItem objects.
            lv.Items.Clear()
            For i = 0 To lvlength - 1
                lvi = CType(sortarray(i), ListViewSort.SortWrapper).sortItem
                lv.Items.Add(lvi)
            Next

            lv.EndUpdate()
        Catch ex As Exception
            ' Failures are logged and not rethrown, so the click handler never raises to the form.
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Opens the gateway login URL.
    ''' </summary>
    Public Shared Sub ExeculteURL(ByVal URL As String)

        ' Nothing or an empty string reports "not found", and any failure to build an absolute Uri
        ' reports "not valid". A relative string such as "login.aspx" makes the Uri constructor
        ' throw, and the generic catch turns that into "not valid". The outer catches show every
        ' message in an error box, so no exception reaches the caller.
        Try
            If Not URL Is Nothing Then
                If URL.Length > 0 Then

                    Try
                        Dim url1 As New System.Uri(URL)
                        If url1.IsAbsoluteUri Then
                            ' The URL is passed to Process.Start as the file name, with "IExplore"
                            ' as the argument string.
                            System.Diagnostics.Process.Start(URL, "IExplore")
                        Else
                            Throw New Exception("Gateway login URL is not valid.")
                        End If
                    Catch webEx As WebException
                        Throw New Exception("Gateway login URL is not valid.")
                    Catch ex As Exception
                        Throw New Exception("Gateway login URL is not valid.")
                    End Try
                Else
                    Throw New Exception("Gateway login URL is not found.")
                End If
            Else
                Throw New Exception("Gateway login URL is not found.")
            End If

        Catch e As COMException
            ShowErrMsg("Run IExplore Error:" & e.Message)
        Catch ex As Exception
            ShowErrMsg("Run IExplore Error:" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Checking Ip address is Valid or Not.
    ''' </summary>
    Public Shared Function IsValidIP(ByVal strIP As String) As Boolean

        ' Nothing or an empty string gives False. Anything else is accepted in any form
        ' IPAddress.TryParse accepts, IPv6 included, and the parsed address itself is discarded.
        Dim ip As Net.IPAddress = Nothing, result As Boolean = False

        If String.IsNullOrEmpty(strIP) Then
            result = False
        Else
            result = Net.IPAddress.TryParse(strIP, ip)
        End If

        Return result

    End Function
    ''' <summary>
    ''' Error Message.
    ''' </summary>
    Public Shared Sub ShowErrMsg(ByVal msg As String)

        MsgBox(msg, MsgBoxStyle.Critical, APPLICATION_NAME)

    End Sub
    ''' <summary>
    ''' Information Message.
    ''' </summary>
    Public Shared Sub ShowInfoMsg(ByVal msg As String)

        MsgBox(msg, MsgBoxStyle.Information, APPLICATION_NAME)

    End Sub
    ''' <summary>
    ''' Returns a Random string.
    ''' </summary>
    Public Shared Function RandomString(ByVal size As Integer, ByVal lowerCase As Boolean) As String

        ' Random.Next(0, 26) excludes 26, so adding 65 gives codes 65 to 90, the letters A to Z.
        ' With lowerCase the result is lowered, and a size of zero or less returns an empty
        ' string.
        Dim builder As New System.Text.StringBuilder()
        Dim random As New Random()
        Dim ch As Char
        Dim i As Integer
        For i = 0 To size - 1
            ch = Convert.ToChar(random.Next(0, 26) + 65)
            builder.Append(ch)
        Next
        If lowerCase Then
            Return builder.ToString().ToLower()
        End If
        Return builder.ToString()

    End Function
    ''' <summary>
    ''' Returns a string of random digits.
    ''' </summary>
    Public Shared Function GetRand(ByVal count As Integer) As String

        ' Each position gets a digit from 0 to 9 with Next's upper bound excluded, so leading
        ' zeros can occur. A count of zero or less returns an empty string.
        Dim RandomChars As String = String.Empty
        Dim random As New Random()

        For index = 0 To count - 1
            RandomChars += Convert.ToString(random.[Next](0, 10))
        Next
        Return RandomChars

    End Function
    ''' <summary>
    ''' Accept the correct character.
    ''' </summary>
    Public Shared Function IsAcceptableCharacter(ByRef e As KeyPressEventArgs) As Boolean

        ' Returns False for numeric characters, judged by Char.IsNumber which also counts
        ' non-ASCII numerals, and for Backspace. It returns True for everything else, and e itself
        ' is not modified.
        Dim c As Char = e.KeyChar
        If Char.IsNumber(c) Or c.Equals(ControlChars.Back) Then
            IsAcceptableCharacter = False
        Else
            IsAcceptableCharacter = True
        End If

    End Function  'IsAcceptableCharacter

    ''' <summary>
    ''' Upper-cases the input and removes spaces, hyphens and any other whitespace, then compares it
    ''' with upper-cased CreditCardTypes names. For example, "Master Card" becomes "MASTERCARD",
    ''' giving "M", and "e-Check" becomes "ECHECK", giving "E". An empty or unmatched value gives
    ''' "O", and Nothing throws on the Length check.
    ''' </summary>
    Public Shared Function GetPaymentTypeLetter(ByVal paymentTypeValue As String) As String

        Dim paymentTypeLetter As String
        If paymentTypeValue.Length > 0 Then
            Dim replacedPmtMethod As String = paymentTypeValue.ToUpper()
            replacedPmtMethod = replacedPmtMethod.Replace(" ", "")
            replacedPmtMethod = replacedPmtMethod.Replace("-", "")
            Dim regX As Regex = New Regex("\s")
            replacedPmtMethod = regX.Replace(replacedPmtMethod, String.Empty)

            paymentTypeLetter = String.Empty
            Select Case replacedPmtMethod
                Case Enumerations.CreditCardTypes.AmericanExpress.ToString().ToUpper
                    paymentTypeLetter = "A"
                Case Enumerations.CreditCardTypes.MasterCard.ToString().ToUpper
                    paymentTypeLetter = "M"
                Case Enumerations.CreditCardTypes.Discover.ToString().ToUpper
                    paymentTypeLetter = "D"
                Case Enumerations.CreditCardTypes.Visa.ToString().ToUpper
                    paymentTypeLetter = "V"
                Case Enumerations.CreditCardTypes.ECheck.ToString.ToUpper
                    paymentTypeLetter = "E"
                Case Else
                    paymentTypeLetter = "O"
            End Select
            Return paymentTypeLetter
        Else
            Return "O"
        End If
    End Function

    ''' <summary>
    ''' Reverse of GetPaymentTypeLetter: "v" becomes "V" and maps to "VISA". Only spaces and hyphens
    ''' are stripped here, and empty or unknown input gives "O". The round trip
    ''' GetPaymentMethod(GetPaymentTypeLetter("Visa")) yields "VISA".
    ''' </summary>
    Public Shared Function GetPaymentMethod(ByVal paymentTypeValue As String) As String

        Dim strPaymentMethod As String
        If paymentTypeValue.Length > 0 Then
            Dim replacedPmtMethod As String = paymentTypeValue.ToUpper()
            replacedPmtMethod = replacedPmtMethod.Replace(" ", "")
            replacedPmtMethod = replacedPmtMethod.Replace("-", "")

            strPaymentMethod = String.Empty
            Select Case replacedPmtMethod
                Case "A"
                    strPaymentMethod = Enumerations.CreditCardTypes.AmericanExpress.ToString().ToUpper
                Case "M"
                    strPaymentMethod = Enumerations.CreditCardTypes.MasterCard.ToString().ToUpper
                Case "D"
                    strPaymentMethod = Enumerations.CreditCardTypes.Discover.ToString().ToUpper
                Case "V"
                    strPaymentMethod = Enumerations.CreditCardTypes.Visa.ToString().ToUpper
                Case "E"
                    strPaymentMethod = Enumerations.CreditCardTypes.ECheck.ToString().ToUpper
                Case Else
                    strPaymentMethod = "O"
            End Select
            Return strPaymentMethod
        Else
            Return "O"
        End If
    End Function

    ''' <summary>
    ''' Splits the reference on single spaces. Part 0 returns the first token. Any other part maps
    ''' the first letter of the second token to a CreditCardTypes name in its declared casing, for
    ''' example "123 V45" with part 1 gives "Visa". Fewer than two tokens, an empty second token, or
    ''' an unlisted letter leave strPmtMethod unassigned, so Nothing is returned.
    ''' </summary>
    Public Shared Function parseAndGetReceivePmtMethod(ByVal txnRefNo As String, ByVal part As Integer) As String

        Dim strPmtMethod As String

        Try
            Dim TRCElements As String() = txnRefNo.Split(" ")

            If part = 0 AndAlso Not TRCElements(0) Is Nothing Then
                Return TRCElements(0)
            ElseIf TRCElements.Length >= 2 Then
                Dim paymentMethodCode As String = TRCElements(1)
                If Not TRCElements(1) Is Nothing AndAlso TRCElements(1).Length > 0 Then
                    Dim paymentTypeLetter As String = Convert.ToString(TRCElements(1).Chars(0))

                    Select Case paymentTypeLetter.ToUpper()
                        Case "M"
                            strPmtMethod = Enumerations.CreditCardTypes.MasterCard.ToString()
                        Case "D"
                            strPmtMethod = Enumerations.CreditCardTypes.Discover.ToString()
                        Case "V"
                            strPmtMethod = Enumerations.CreditCardTypes.Visa.ToString()
                        Case "A"
                            strPmtMethod = Enumerations.CreditCardTypes.AmericanExpress.ToString()
                        Case "O"
                            ' Unlike GetPaymentMethod, "O" maps to OtherCreditCard rather than
                            ' staying "O".
                            strPmtMethod = Enumerations.CreditCardTypes.OtherCreditCard.ToString()
                        Case "E"
                            strPmtMethod = Enumerations.CreditCardTypes.ECheck.ToString()
                    End Select
                End If
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
            strPmtMethod = String.Empty
        End Try

        Return strPmtMethod

    End Function

    ''' <summary>
    ''' Tokens come from splitting on single spaces. Parts 0 and 1 strip every occurrence of the
    ''' gateway name's first character, case-sensitively: with GatewayName "Gate", "G12G3 V45" part
    ''' 0 gives "123". Part 2 prefers the third token and falls back to the second when there are
    ''' exactly two tokens.
    ''' </summary>
    Public Shared Function GetParsedTRCValue(ByVal TRCValue As String, ByVal GatewayName As String, part As Integer) As String

        Dim _trcCode As String
        Try

            Dim TRCElements As String() = TRCValue.Split(" ")
            If Not TRCElements Is Nothing Then

                Select Case part
                    Case 0  ' part 1 
                        If Not TRCElements(0) Is Nothing Then
                            _trcCode = TRCElements(0).Replace(GatewayName.Chars(0), "")
                            Return _trcCode
                        End If

                    Case 1  ' part 2 
                        ' With a one-token value, TRCElements(1) throws IndexOutOfRangeException,
                        ' which the catch logs before returning an empty string.
                        If Not TRCElements(1) Is Nothing Then
                            _trcCode = TRCElements(1).Replace(GatewayName.Chars(0), "")
                            Return _trcCode
                        End If

                    Case 2  ' part 3
                        If TRCElements.Length > 2 Then
                            If Not String.IsNullOrEmpty(TRCElements(2)) Then
                                Return TRCElements(2)
                            End If
                        ElseIf TRCElements.Length = 2 Then
                            If Not String.IsNullOrEmpty(TRCElements(1)) Then
                                Return TRCElements(1)
                            End If
                        End If

                End Select

            End If

            ' Any other part number, or a part whose token is empty, ends here with an empty
            ' string.
            Return String.Empty

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Same first-token handling as GetParsedTRCValue. Part 1 returns the second token unchanged,
    ''' with no character stripped, or an empty string when there is only one token; any other part
    ''' gives an empty string.
    ''' </summary>
    Public Shared Function GetParsedEcheckTRCValue(ByVal TRCValue As String, ByVal GatewayName As String, part As Integer) As String

        Dim _trcCode As String
        Try

            Dim TRCElements As String() = TRCValue.Split(" ")
            If Not TRCElements Is Nothing Then

                Select Case part
                    Case 0  ' part 1 
                        If Not TRCElements(0) Is Nothing Then
                            _trcCode = TRCElements(0).Replace(GatewayName.Chars(0), "")
                            Return _trcCode
                        End If

                    Case 1  ' part 2 
                        If TRCElements.Length > 1 Then
                            If Not TRCElements(1) Is Nothing Then
                                Return TRCElements(1)
                            End If
                        Else
                            Return String.Empty
                        End If
                End Select

            End If

            Return String.Empty

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Returns the MacAddress of the first IP-enabled adapter in WMI's enumeration order. No
    ''' adapter, a null property or a query error all give an empty string, with errors logged. The
    ''' Finally block disposes the collection and the searcher on every path.
    ''' </summary>
    Public Shared Function GetMACAddress() As String

        Dim result As String = ""
        Dim objCIMOSQuery As ManagementObjectSearcher = Nothing
        Dim objCIMOSQueryCollective As ManagementObjectCollection = Nothing
        Dim objCIMOSQueryItem As ManagementObject

        Try
            objCIMOSQuery = New ManagementObjectSearcher(strQuery)
            objCIMOSQueryCollective = objCIMOSQuery.Get()

            For Each objCIMOSQueryItem In objCIMOSQueryCollective

                result = objCIMOSQueryItem.Item("MacAddress").ToString

                Exit For

            Next

        Catch ex As Exception

            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message & ex.StackTrace)
            result = String.Empty

        Finally

            If Not objCIMOSQueryCollective Is Nothing Then
                objCIMOSQueryCollective.Dispose()
            End If
            If Not objCIMOSQuery Is Nothing Then
                objCIMOSQuery.Dispose()
            End If

        End Try

        Return result

    End Function

    ''' <summary>
    ''' Reads the KEY value under HKEY_LOCAL_MACHINE\KEY_PATH. A missing key or value gives ""
    ''' instead of Nothing, so callers can compare the result without a null check.
    ''' </summary>
    Public Shared Function GetActivationCode() As String

        Dim activatedKey As String = String.Empty
        Dim local As RegistryKey = Registry.LocalMachine
        Dim softKey = local.OpenSubKey(ValidationProcess.KEY_PATH)
        If Not softKey Is Nothing Then
            activatedKey = softKey.GetValue(ValidationProcess.KEY)
        Else
            activatedKey = String.Empty
        End If
        If Not activatedKey Is Nothing Then
            Return activatedKey
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Same registry lookup as GetActivationCode, but for the PRODUCTTYPE value, with the same ""
    ''' fallback.
    ''' </summary>
    Public Shared Function GetProductType() As String

        Dim productType As String = String.Empty
        Dim local As RegistryKey = Registry.LocalMachine
        Dim softKey = local.OpenSubKey(ValidationProcess.KEY_PATH)
        If Not softKey Is Nothing Then
            productType = softKey.GetValue(ValidationProcess.PRODUCTTYPE)
        Else
            productType = String.Empty
        End If
        If Not productType Is Nothing Then
            Return productType
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Expects two-track swipe text where "?;" separates the tracks and "=" separates the second
    ''' track's card number from its data. Without both markers, an empty CreditCardInformation is
    ''' returned. For example, "%B123456^DOE/JOHN^2512101?;123456=2512101?" gives card "123456",
    ''' name "DOE/JOHN", month "12" and a year of the current century's two digits plus "25".
    ''' </summary>
    Public Shared Function ParseCreditCardData(cardReaderValue As String) As CreditCardInformation

        Dim ccData As String = String.Empty
        Dim expireData As String = String.Empty
        Dim cardHolderData As String = String.Empty
        Dim _creditCardInformation As CreditCardInformation = Nothing

        _creditCardInformation = New CreditCardInformation()
        If cardReaderValue.Contains("?;") Then
            If cardReaderValue.Contains("=") Then
                ' With "/^" present, the name is the text between the first "^" and "/^", trimmed,
                ' so "%B1^DOE/^25?;1=25" gives "DOE". Otherwise the name runs from after the first
                ' "^" to the next "^", or to "?;" when there is none.
                If cardReaderValue.Contains("/^") Then
                    cardHolderData = cardReaderValue.Substring(0, cardReaderValue.IndexOf("/^"))
                    _creditCardInformation.CardHolderName = cardHolderData.Substring(cardHolderData.IndexOf("^") + 1).Trim
                Else
                    cardHolderData = cardReaderValue.Substring(cardReaderValue.IndexOf("^") + 1).Trim
                    If cardHolderData.Contains("^") Then
                        _creditCardInformation.CardHolderName = cardHolderData.Substring(0, cardHolderData.IndexOf("^"))
                    Else
                        _creditCardInformation.CardHolderName = cardHolderData.Substring(0, cardHolderData.IndexOf("?;"))
                    End If
                End If
                ccData = cardReaderValue.Substring(cardReaderValue.IndexOf("?;") + 2)
                ' The data after "=" starts YYMM, so characters 0 to 1 are the year and 2 to 3 are
                ' the month. The century comes from the current clock year.
                expireData = ccData.Substring(ccData.IndexOf("=") + 1)
                _creditCardInformation.CreditCardNo = ccData.Substring(0, ccData.IndexOf("="))
                _creditCardInformation.ExpMonth = expireData.Substring(2, 2)
                _creditCardInformation.ExpYear = DateTime.Now.Date.Year.ToString().Substring(0, 2) & expireData.Substring(0, 2)
            End If
        End If

        Return _creditCardInformation

    End Function


    ''' <summary>
    ''' Takes the text between the first and second ";" and splits it on "=". The part before "=" is
    ''' the card number; the part after starts YYMM, so "x?;123456=2512?" gives card "123456", month
    ''' "12" and year century+"25". No cardholder name is set. Input without "?" returns an empty
    ''' CreditCardInformation.
    ''' </summary>
    Public Shared Function ParseCreditCardDatachipcardNew(cardReaderValue As String) As CreditCardInformation


        Dim cardholderElements As String()
        Dim cardInformationElements As String()

        Dim _creditCardInformation As CreditCardInformation = Nothing

        _creditCardInformation = New CreditCardInformation()
        If cardReaderValue.Contains("?") Then

            cardholderElements = cardReaderValue.Split(";")
            Dim CardInfo As String = cardholderElements(1).ToString()
            cardInformationElements = CardInfo.Split("=")

            _creditCardInformation.CreditCardNo = cardInformationElements(0)
            Dim Info As String = cardInformationElements(1)
            _creditCardInformation.ExpMonth = Info.Substring(2, 2)
            _creditCardInformation.ExpYear = DateTime.Now.Date.Year.ToString().Substring(0, 2) & Info.Substring(0, 2)
        End If

        Return _creditCardInformation

    End Function

    ''' <summary>
    ''' Turns each pair of hex digits into one character by code point, so "414243" becomes "ABC".
    ''' Each pair is at most FF, so every value is a valid code point for ConvertFromUtf32.
    ''' </summary>
    Public Shared Function HexStringToString(ByVal HexString As String) As String
        Dim Text As String = ""
        For a As Integer = 0 To HexString.Length / 2 - 1
            Dim s As String = HexString.Substring(a * 2, 2)
            Dim i As Integer = Convert.ToInt32(s, 16)
            Text += Char.ConvertFromUtf32(i)
        Next
        Return Text
    End Function


    ''' <summary>
    ''' Single-track variant keyed on "%B" and "?". The name is found as in ParseCreditCardData, but
    ''' with "?" as the fallback terminator. The card number runs from two characters past the first
    ''' "%" up to the first "^". Expiry data follows the last "^", so "%B123456^DOE/JOHN^2512101?"
    ''' gives card "123456", month "12" and year century+"25".
    ''' </summary>
    Public Shared Function ParseCreditCardDataNew(cardReaderValue As String) As CreditCardInformation

        Dim ccData As String = String.Empty
        Dim expireData As String = String.Empty
        Dim cardHolderData As String = String.Empty
        Dim _creditCardInformation As CreditCardInformation = Nothing

        _creditCardInformation = New CreditCardInformation()

        If cardReaderValue.Contains("%B") Then
            If cardReaderValue.Contains("?") Then
                If cardReaderValue.Contains("/^") Then
                    cardHolderData = cardReaderValue.Substring(0, cardReaderValue.IndexOf("/^"))
                    _creditCardInformation.CardHolderName = cardHolderData.Substring(cardHolderData.IndexOf("^") + 1).Trim
                Else
                    cardHolderData = cardReaderValue.Substring(cardReaderValue.IndexOf("^") + 1).Trim
                    If cardHolderData.Contains("^") Then
                        _creditCardInformation.CardHolderName = cardHolderData.Substring(0, cardHolderData.IndexOf("^"))
                    Else
                        _creditCardInformation.CardHolderName = cardHolderData.Substring(0, cardHolderData.IndexOf("?"))
                    End If
                End If
                ccData = cardReaderValue.Substring(cardReaderValue.IndexOf("%") + 2)
                expireData = ccData.Substring(ccData.LastIndexOf("^") + 1)
                _creditCardInformation.CreditCardNo = ccData.Substring(0, ccData.IndexOf("^"))
                _creditCardInformation.ExpMonth = expireData.Substring(2, 2)
                _creditCardInformation.ExpYear = DateTime.Now.Date.Year.ToString().Substring(0, 2) & expireData.Substring(0, 2)
            End If
        End If
        Return _creditCardInformation

    End Function


#End Region

#Region " Private Functions "

    ''' <summary>
    ''' Fetches the database name for the company.
    ''' </summary>
    Public Function BuildDatabaseName(ByVal Companyname As String, ByVal Companyid As String, ByVal servicemgr As Servicemanager) As String

        ' Instance method that hands Companyid to servicemgr.FetchDatabaseName and returns its
        ' result; any exception goes back to the caller.
        Try

            Return servicemgr.FetchDatabaseName(Companyid)

        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' True at once when payGuardValue equals the default value. Otherwise it scans only row 0 of
    ''' the table, skipping the first and last columns, and looks for a non-empty exact match. For
    ''' example, with five columns it checks columns 1, 2 and 3, and a table with fewer than three
    ''' columns never matches. Nothing or an empty table gives False.
    ''' </summary>
    Public Shared Function IsValidPayGuardForCustomer(ByVal dtPayGaurd As DataTable, ByVal payGaurdValue As String, defaultPayGaurdValue As String) As Boolean

        Dim isPresent As Boolean = False
        Dim isOtherPayGaurdValue As String
        Dim count As Integer

        If (payGaurdValue = defaultPayGaurdValue) Then
            isPresent = True
        Else
            If Not dtPayGaurd Is Nothing AndAlso dtPayGaurd.Rows.Count > 0 Then
                For count = 1 To dtPayGaurd.Columns.Count - 2
                    isOtherPayGaurdValue = dtPayGaurd.Rows(0).Item(count).ToString()
                    If Not String.IsNullOrEmpty(isOtherPayGaurdValue) Then
                        If (isOtherPayGaurdValue = payGaurdValue) Then
                            isPresent = True
                            Exit For
                        End If
                    End If
                Next

            End If
        End If
        Return isPresent

    End Function

    ''' <summary>
    ''' Scans row 0 of the customer table first and returns True on the first non-empty exact match.
    ''' It then applies the same scan to row 0 of the default table. Both scans skip the first and
    ''' last columns, as in IsValidPayGuardForCustomer.
    ''' </summary>
    Public Shared Function IsValidPayGuardForCustomerInBatchSale(ByVal dtPayGaurd As DataTable, ByVal payGaurdValue As String, dtPayGaurdDefault As DataTable) As Boolean

        Dim isPresent As Boolean = False
        Dim isOtherPayGaurdValue As String
        Dim count As Integer

        If Not dtPayGaurd Is Nothing AndAlso dtPayGaurd.Rows.Count > 0 Then
            For count = 1 To dtPayGaurd.Columns.Count - 2
                isOtherPayGaurdValue = dtPayGaurd.Rows(0).Item(count).ToString()
                If Not String.IsNullOrEmpty(isOtherPayGaurdValue) Then
                    If (isOtherPayGaurdValue = payGaurdValue) Then
                        Return True
                    End If
                End If
            Next

        End If

        If Not dtPayGaurdDefault Is Nothing AndAlso dtPayGaurdDefault.Rows.Count > 0 Then
            For count = 1 To dtPayGaurdDefault.Columns.Count - 2
                isOtherPayGaurdValue = dtPayGaurdDefault.Rows(0).Item(count).ToString()
                If Not String.IsNullOrEmpty(isOtherPayGaurdValue) Then
                    If (isOtherPayGaurdValue = payGaurdValue) Then
                        isPresent = True
                        Exit For
                    End If
                End If
            Next

        End If
        Return isPresent

    End Function

    ''' <summary>
    ''' Doubles each single quote, so "O'Neil" becomes "O''Neil", the form in which one quote is
    ''' written inside a single-quoted literal; Nothing throws.
    ''' </summary>
    Public Shared Function FormatText(ByVal dataToFormat As String) As String

        Return dataToFormat.Replace("'", "''")

    End Function


#End Region

#Region "GetTable Structure"


    ''' <summary>
    ''' Builds an empty DataTable named "Invoice" with fifteen columns. Each column is created by
    ''' name only, so its type is String, and callers must fill the rows with text. Any failure
    ''' while building returns Nothing instead of throwing.
    ''' </summary>
    Public Shared Function GetInvoiceTransactionTableStructure() As DataTable
        Dim dtExportTran As DataTable

        Try

            dtExportTran = New DataTable("Invoice")
            dtExportTran.Columns.Add(New DataColumn("QBTxnID"))
            dtExportTran.Columns.Add(New DataColumn("QBRefNumber"))
            dtExportTran.Columns.Add(New DataColumn("GatewayRefNo"))
            dtExportTran.Columns.Add(New DataColumn("AuthCode"))
            dtExportTran.Columns.Add(New DataColumn("TotalAmount"))
            dtExportTran.Columns.Add(New DataColumn("Description"))
            dtExportTran.Columns.Add(New DataColumn("PaymentMethod"))
            dtExportTran.Columns.Add(New DataColumn("CreditCardName"))
            dtExportTran.Columns.Add(New DataColumn("CardHolder"))
            dtExportTran.Columns.Add(New DataColumn("CCReference"))
            dtExportTran.Columns.Add(New DataColumn("ChargeStatus"))
            dtExportTran.Columns.Add(New DataColumn("StatusMsg"))
            dtExportTran.Columns.Add(New DataColumn("Customer"))
            dtExportTran.Columns.Add(New DataColumn("CompanyName"))
            dtExportTran.Columns.Add(New DataColumn("TxnDate"))

            Return dtExportTran

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region

End Class
