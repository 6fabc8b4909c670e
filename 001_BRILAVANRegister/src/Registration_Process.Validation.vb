' Drives the registration wizard form through two paths: a trial path and a full-license path.
' Each path validates the entered fields, calls a remote registration service with the first
' IP-enabled MAC address, and on success stores encrypted registration and expiry dates. The trial
' path writes them as values under a local-machine registry key. The full path first needs a live
' connection to the QB company file, writes its values into RegisterSettings.xml beside the
' executing assembly, then reports the company name and QB version to a second service. Both paths
' share class-level state (regkey, regSub, isFailed, errorMessage) and usually finish by moving
' the wizard's tab control, with Application.DoEvents between blocking calls so the labels and
' bars repaint.
Imports System.Management
Imports BRILAVAN.CommonClasses
Imports System.Net

Imports Interop.QBFC8
Imports System.IO
Imports System.Xml
Imports System.ComponentModel
Imports BRILAVAN.QBWrapper
Imports BRILAVAN.QBWrapper.Session_Framework
Imports System.Text
Imports System.Security.Cryptography
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices
Imports Microsoft.Win32


Partial Public Class Registration_Process
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Get the trial version information from our window service.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnNextTrial_Click(sender As Object, e As EventArgs) Handles btnNextTrial.Click
        ' bCanCheckSubKey is assigned only once, to True, so the later comparison with it reduces
        ' to the service's flag being True.
        Dim bCanCheckSubKey As Boolean = True
        lblStatusTrail.Text = "Connecting to BrilaVan server.."
        Application.DoEvents()
        Dim TimestampNow As DateTime
        Dim mac As String = ""
        Dim regData As Object = New Object()
        Dim originalDate As String = String.Empty
        Dim entry As IPHostEntry
        entry = Dns.GetHostEntry(Dns.GetHostName())
        Dim result As String
        Try
            'Process Bar Starts
            UpdateProgressBar(pbForTrail, True, 0)
            lblStatusTrail.Text = "Processing request.."
            UpdateProgressBar(pbForTrail, True, 5)

            Application.DoEvents()
            ApplicationLog.WriteToLog(Enumerations.LogType.Information, "Started to BrilaVan Registeration process")

            UpdateProgressBar(pbForTrail, True, 8)

            ' And does not short-circuit in VB, so ValidateTypeForTrial runs even when a
            ' blank-field check fails, and the user can see a message from each.
            If ValidationForTrial() And ValidateTypeForTrial() Then 'Validate before process registration
                regData = Nothing
                regkey = Registry.LocalMachine 'To read data from registry
                ' If GetMACAddress fails it shows the error and returns an empty string, as it
                ' does with no IP-enabled adapter; the empty string is sent.
                mac = GetMACAddress().ToString()
                ' The timestamp sent to the service is the local clock converted to UTC, while the
                ' dates stored below come from the local DateTime.Now.
                TimestampNow = TimeZone.CurrentTimeZone.ToUniversalTime(Now())
                lblStatusTrail.Text = "Waiting for response.."
                UpdateProgressBar(pbForTrail, True, 15)
                Application.DoEvents()
                ApplicationLog.WriteToLog(Enumerations.LogType.Information, "Serveice URL - " + serviceObj.Url.ToString())
                ' Apostrophes are stripped from every text field before sending. regData comes
                ' back indexable: element 0 is the success flag, and element 1 is either the
                ' failure message or, on success, the value stored as "Mean".
                regData = serviceObj.TrialVersionRegistration(txtCompanyNameTrial.Text.Replace("'", ""), txtLicenseeNameTrial.Text.Replace("'", ""), txtQBVersionTrial.Text.Replace("'", ""), txtPhoneNoTrial.Text.Replace("'", ""), txtEmailIDTrial.Text.Replace("'", ""), mac, TimestampNow)
                ApplicationLog.WriteToLog(Enumerations.LogType.Information, "Conected with our serveice. URL - " + serviceObj.Url.ToString)
                'Process Bar updated
                UpdateProgressBar(pbForTrail, True, 35)

                ' A False flag with a Nothing message throws nothing, so control falls through to
                ' Finally, the label shows "Completed." and the tab stays where it is.
                If CBool(regData(0)) = False Then   'hear regData(0) - isvalied[ex:TRUE]
                    If Not IsNothing(regData(1)) Then   'hear regData(1) - is not empty in failed case
                        Throw New Exception(regData(1))
                    End If
                Else
                    If CBool(regData(0)) = bCanCheckSubKey Then  'hear regData(0) - isvalied[ex:TRUE]
                        ApplicationLog.WriteToLog(Enumerations.LogType.Information, "started the registry process..")

                        ' regSub is opened before any value is written, so the test further down
                        ' sees whether the key existed before this registration; OpenSubKey gives
                        ' Nothing when it does not.
                        regSub = regkey.OpenSubKey("SOFTWARE\BrilaVan\Merchant Edition\") ' Open Sub Register BrilaVan\Merchant Edition
                        ' If Registration is successful 
                        ' Write the registration key in Process-Locked
                        ' Write the REG date in Process-Locked
                        Try
                            'Process bar updated
                            UpdateProgressBar(pbForTrail, True, 40)
                            'Reg Date Encoded and add to Registry
                            Dim regDate As DateTime = DateTime.Now
                            ' Dates are stored as encrypted short-date strings, so their text
                            ' follows the current culture's date format, and reading them back
                            ' needs the same passphrase and that format.
                            Dim encRegDate As String = DataEncryption.Encrypt(regDate.ToShortDateString(), "BrilaVan Merchant Edition SP")

                            'Process bar updated
                            UpdateProgressBar(pbForTrail, True, 55)
                            ' CreateSubKey opens the key when it exists and creates it otherwise,
                            ' so the writes also work on a first run; a refused write under the
                            ' local-machine hive reaches the outer handlers.
                            regkey.CreateSubKey("SOFTWARE\BrilaVan\Merchant Edition\").SetValue("UPGDate", encRegDate) ' Write REG Date
                            regkey.CreateSubKey("SOFTWARE\BrilaVan\Merchant Edition\").SetValue("Type", "*124ART-") ' Write REG Type
                            'Reg EXP. Date is now+2 days

                            encRegDate = String.Empty
                            regDate = DateTime.Now
                            ' The trial expiry is two days after today: registering on day D
                            ' stores D as UPGDate and D plus two days as ASD#, with AddDays
                            ' rolling over month and year ends.
                            regDate = regDate.AddDays(2)
                            encRegDate = DataEncryption.Encrypt(regDate.ToShortDateString(), "BrilaVan Merchant Edition SP")
                            regkey.CreateSubKey("SOFTWARE\BrilaVan\Merchant Edition\").SetValue("ASD#", encRegDate) ' Write REG EXP. Date
                            'Process bar updated
                            UpdateProgressBar(pbForTrail, True, 60)
                        Catch ex As Exception
                            ' Rethrowing hands registry failures to the outer handlers, which log
                            ' them and switch to the failure tab.
                            Throw ex
                        End Try


                        'Process bar updat
                        UpdateProgressBar(pbForTrail, True, 65)

                        ' Mean is written only when the key was absent or held no Mean value, so
                        ' an existing value survives a repeat trial registration.
                        If regSub Is Nothing Then
                            'Registration Authority
                            regkey.CreateSubKey("SOFTWARE\BrilaVan\Merchant Edition\").SetValue("Mean", regData(1).ToString)
                        Else
                            If regSub.GetValue("Mean") Is Nothing Then
                                regkey.CreateSubKey("SOFTWARE\BrilaVan\Merchant Edition\").SetValue("Mean", regData(1).ToString)
                            End If
                        End If

                        'Process Bar Ends
                        UpdateProgressBar(pbForTrail, True, 100)
                        ' On success the wizard moves to tab 5; both failure handlers below move
                        ' to tab 6 instead.
                        ValidationProcess.ShowInfoMsg("License registration process completed successfully.")
                        tcRegistrationWizard.SelectedIndex = 5

                    End If
                End If
            End If ' /Validation End
        Catch ex As COMException
            ' Both handlers do the same work: log the message and stack, put the detail on
            ' lblResult, set the shared errorMessage and isFailed, and show tab 6.
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message + ex.StackTrace)
            lblResult.Text = "License validation process failed." + vbCrLf + "Detail:" + ex.Message
            errorMessage = "License validation process failed."
            isFailed = True
            tcRegistrationWizard.SelectedIndex = 6
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message + ex.StackTrace)
            lblResult.Text = "License validation process failed." + vbCrLf + "Detail:" + ex.Message
            errorMessage = "License validation process failed."
            isFailed = True
            tcRegistrationWizard.SelectedIndex = 6
        Finally
            ' Finally runs on every path through this method, so the status ends as "Completed."
            ' and the bar is hidden, even after a failure.
            lblStatusTrail.Text = "Completed."
            Application.DoEvents()
            UpdateProgressBar(pbForTrail, False, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Update the given progress bar with visibility and its value
    ''' </summary>
    ''' <param name="pBar">The Progress Bar to modify</param>
    ''' <param name="visible">The show/hide attribute</param>
    ''' <param name="pBarVal">The value to show in progress bar</param>
    ''' <remarks></remarks>
    Private Sub UpdateProgressBar(ByRef pBar As ProgressBar, visible As Boolean, pBarVal As Integer)
        ' Value must lie between the bar's Minimum and Maximum or the setter throws; every call in
        ' this file passes a value from 0 to 100.
        pBar.Visible = visible
        pBar.Value = pBarVal
    End Sub

    Private Sub CreateUpgradeDateREgKey()
        Dim regKey As RegistryKey
        Dim regSub As RegistryKey

        regKey = Registry.LocalMachine
        regSub = regKey.OpenSubKey("SOFTWARE\BrilaVan\Merchant Edition\")
    End Sub

    ''' <summary>
    ''' Get the customer details from our window service.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOriginalNext_Click(sender As Object, e As EventArgs) Handles btnOriginalNext.Click
        lblStatusOriginal.Text = "Connecting to BrilaVan server.."
        ' The colour is set back to black because a failed attempt leaves this label red.
        lblStatusOriginal.ForeColor = Color.Black
        Application.DoEvents()
        ApplicationLog.WriteToLog(Enumerations.LogType.Information, "Started to BrilaVan Registeration process")
        Dim mac As String = ""
        Dim regData As Object = New Object()
        Dim originalDate As String = String.Empty
        Dim entry As IPHostEntry
        entry = Dns.GetHostEntry(Dns.GetHostName())
        Dim result As String
        Dim companyName As String = String.Empty
        Dim machineID As String = String.Empty
        Dim quickbookversion As Double
        Dim apiresponse As ICompanyRet
        ' Fetching System Information
        Try
            'Process Bar Starts
            UpdateProgressBar(pbForOriginal, True, 0)
            lblStatusOriginal.Text = "Processing request.."
            UpdateProgressBar(pbForOriginal, True, 5)
            Application.DoEvents()

            UpdateProgressBar(pbForOriginal, True, 15)

            ' Only blank fields are checked here; after that the code requires a working
            ' connection to the company file before it contacts the registration service.
            If ValidationForOriginal() Then 'Validate before process registration
                'to check weather connected to quickbook or not
                If erpmanager.TestConnection(APP_NAME, txtQBCompanyFile.Text.Trim()) Then
                    'quickbook version
                    quickbookversion = erpmanager.QBFCLatestVersion(APP_NAME, txtQBCompanyFile.Text.Trim())
                    ' When GetCompanydetails gives Nothing, companyName stays empty and that empty
                    ' name is sent to both services.
                    apiresponse = GetCompanydetails()
                    If (Not apiresponse Is Nothing) Then
                        companyName = apiresponse.CompanyName.GetValue().ToString
                    End If
                    regData = Nothing
                    ' On this path regkey is used only in the log line below; the results are
                    ' stored in the XML file rather than the registry.
                    regkey = Registry.LocalMachine 'To read data from registry
                    mac = GetMACAddress().ToString()
                    machineID = Dns.GetHostName()
                    ApplicationLog.WriteToLog(Enumerations.LogType.Information, String.Format("MAC Address - {0}. Host Name - {1}. Reg Key - {2}.", mac, machineID, regkey.ToString()))

                    UpdateProgressBar(pbForOriginal, True, 35)
                    lblStatusOriginal.Text = "Waiting for response.."
                    Application.DoEvents()
                    UpdateProgressBar(pbForOriginal, True, 35)
                    ApplicationLog.WriteToLog(Enumerations.LogType.Information, "Serveice URL - " + serviceObj.Url.ToString)
                    ' The activation code loses its apostrophes, but the user name is only
                    ' trimmed. The reply has the same shape as on the trial path, with element 1
                    ' holding the Mean value on success.
                    regData = serviceObj.LicenseRegistration(companyName.Replace("'", ""), txtActivationCode.Text.Replace("'", ""), mac, txtUserName.Text.Trim(), machineID)
                    ApplicationLog.WriteToLog(Enumerations.LogType.Information, "Conected with our serveice. URL - " + serviceObj.Url.ToString)

                    UpdateProgressBar(pbForOriginal, True, 55)

                    ' Here the flag is compared with the text "True", unlike the CBool test on the
                    ' trial path.
                    If regData(0) = "True" Then
                        'onlne serveice update company name along with quickbookversion
                        Dim d As DateTime
                        Dim path As String = String.Empty
                        Dim assem As Assembly = Assembly.GetExecutingAssembly()
                        Dim xmlDoc As New XmlDocument()
                        Dim fi As New FileInfo(assem.Location)
                        ' The settings file is looked up in the folder of the executing assembly;
                        ' if that assembly file is not found on disk, nothing is written, but the
                        ' online update below still runs.
                        If (fi.Exists) Then
                            xmlDoc.Load(fi.Directory.FullName + "\\RegisterSettings.xml")
                            Dim Nodes As XmlNodeList = xmlDoc.SelectNodes("//regSettings")
                            ' Every regSettings element gets the same values, and the document is
                            ' saved after each one. A missing child node makes SelectSingleNode
                            ' return Nothing, and the assignment then throws into the catch below
                            ' after the service has already accepted the code.
                            For Each Node As XmlElement In Nodes
                                Node.SelectSingleNode(Id).InnerText = "1"
                                Node.SelectSingleNode(QBPath).InnerText = txtQBCompanyFile.Text.Trim()
                                Node.SelectSingleNode(CName).InnerText = companyName.Replace("'", "")
                                Node.SelectSingleNode("Mean").InnerText = regData(1).ToString
                                d = DateTime.Now
                                originalDate = DataEncryption.Encrypt(d.ToShortDateString(), "BrilaVan Merchant Edition SP") ' Write REG Date AES Encrypt
                                Node.SelectSingleNode("UPGDate").InnerText = originalDate
                                Node.SelectSingleNode("Type").InnerText = "*421IRG--"
                                'Reg EXP. Date is now+14 days
                                d = DateTime.Now
                                ' The expiry written under VALIDATEDATEREG is fourteen days after
                                ' today, against two days on the trial path; both use the same
                                ' passphrase.
                                d = d.AddDays(14)
                                originalDate = DataEncryption.Encrypt(d.ToShortDateString(), "BrilaVan Merchant Edition SP") ' Write REG Date AES Encrypt
                                Node.SelectSingleNode(VALIDATEDATEREG).InnerText = originalDate
                                xmlDoc.Save(fi.Directory.FullName + "\\RegisterSettings.xml")
                            Next
                        End If
                        ApplicationLog.WriteToLog(Enumerations.LogType.Information, "Onlione Serveice URL - " + onlineServiceobj.Url.ToString)
                        ' The version is formatted with one decimal, so 13 becomes "13.0", with
                        ' the separator taken from the current culture. A False reply is shown as
                        ' a duplicate company, and the form stays on this tab although the
                        ' settings file has already been updated.
                        If onlineServiceobj.UpdateCompanyNametoDB(companyName, quickbookversion.ToString("N1"), txtQBCompanyFile.Text.Trim(), txtActivationCode.Text.Replace("'", "")) Then
                            ApplicationLog.WriteToLog(Enumerations.LogType.Information, "Conected with our onlione Serveice. URL - " + onlineServiceobj.Url.ToString)
                            If Not IsNothing(regData(1)) Then
                                UpdateProgressBar(pbForOriginal, True, 100)
                            End If
                            ' isUpdateClicked suppresses the move to tab 6. The flag is cleared
                            ' just after this block, but only on paths that do not throw.
                            If Not isUpdateClicked Then
                                tcRegistrationWizard.SelectedIndex = 6
                            End If

                        Else
                            lblStatusOriginal.Text = "This QB Company already exist."
                            ValidationProcess.ShowErrMsg("This QB Company already exist. Change the company name in QuickBooks.")


                        End If
                        'End isSuccessful is true do this
                    Else
                        If Not IsNothing(regData(1)) Then
                            Throw New Exception(regData(1))
                        End If
                    End If
                    'End IF Quickbook connection
                Else
                    ValidationProcess.ShowInfoMsg("Start QuickBooks and open the specified company file")
                End If
            End If
            isUpdateClicked = False
        Catch ex As COMException
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message + ex.StackTrace)
            lblResult.Text = "License validation process failed." + vbCrLf + "Detail:" + ex.Message
            lblStatusOriginal.Text = "License validation process failed." + vbCrLf + "Detail:" + ex.Message
            lblStatusOriginal.ForeColor = Color.Red
            errorMessage = "License validation process failed."
            isFailed = True
            ' Failures on this path send the wizard back to tab 3 and also show the detail in red
            ' on the status label.
            tcRegistrationWizard.SelectedIndex = 3
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message + ex.StackTrace)
            lblResult.Text = "License validation process failed." + vbCrLf + "Detail:" + ex.Message
            lblStatusOriginal.Text = "License validation process failed." + vbCrLf + "Detail:" + ex.Message
            lblStatusOriginal.ForeColor = Color.Red
            errorMessage = "License validation process failed."
            isFailed = True
            tcRegistrationWizard.SelectedIndex = 3
        Finally
            ' In this file isFailed is only ever set to True, so once any attempt has failed,
            ' later runs leave the label with its last text instead of "Completed.".
            If Not isFailed Then
                lblStatusOriginal.Text = "Completed."
                lblStatusOriginal.ForeColor = Color.Black
            End If
            Application.DoEvents()
            UpdateProgressBar(pbForOriginal, False, 0)
        End Try
    End Sub

    Private Function GetMACAddress() As String
        Try
            Dim mac As String = ""
            Dim mo As ManagementObject
            ' Takes the first IP-enabled adapter in the order WMI returns them. On a WMI error it
            ' shows the message and returns an empty string.
            Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = True")
            Dim moc As ManagementObjectCollection = searcher.Get()
            For Each mo In moc
                ' An adapter whose MacAddress is Nothing makes ToString throw, so the catch runs
                ' and the result is an empty string.
                mac = mo("MacAddress").ToString()
                Exit For
            Next
            Return mac
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message + ex.StackTrace)
            MsgBox(ex.Message)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Validate the given contents,for new registration
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidationForOriginal() As Boolean
        ' The checks run in order and stop at the first blank field, which gets focus. Only
        ' exactly empty text fails, so spaces pass. If an exception is logged, the function ends
        ' without a Return and yields False.
        Try
            If txtQBCompanyFile.Text = String.Empty Then
                txtQBCompanyFile.Focus()
                ValidationProcess.ShowInfoMsg("QB Company File should not be blank")
                Return False
            ElseIf txtActivationCode.Text = String.Empty Then
                txtActivationCode.Focus()
                ValidationProcess.ShowInfoMsg("Activation Code should not be blank")
                Return False
            ElseIf txtUserName.Text = String.Empty Then
                txtUserName.Focus()
                MsgBox("User Name should not be blank")
                Return False
            Else : Return True
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message + ex.StackTrace)
        End Try
    End Function


    ''' <summary>
    ''' Validate the contents 
    ''' </summary>
    ''' <returns>in ther order of Company name,Licensee name,email id,phone number,QB version validation.when fail return false</returns>
    ''' <remarks>it will contine with application when it get return value is true</remarks>
    Private Function ValidationForTrial() As Boolean
        ' A failing branch shows its message and reaches the end without a Return, so the function
        ' yields its default False; a logged exception does the same. For example, a nine-digit
        ' phone number passes the blank test but fails the length test.
        Try
            If txtCompanyNameTrial.Text = String.Empty Then
                txtCompanyNameTrial.Focus()
                MsgBox("Company Name should not be blank")
            ElseIf txtLicenseeNameTrial.Text = String.Empty Then
                txtLicenseeNameTrial.Focus()
                MsgBox("Licensee Name should not be blank")
            ElseIf txtEmailIDTrial.Text = String.Empty Then
                txtEmailIDTrial.Focus()
                MsgBox("Email ID should not be blank")
            ElseIf txtQBVersionTrial.Text = String.Empty Then
                txtQBVersionTrial.Focus()
                MsgBox("QB Version should not be blank")
            ElseIf txtPhoneNoTrial.Text = String.Empty Then
                txtPhoneNoTrial.Focus()
                MsgBox("Phone Number should not be blank")
            ElseIf txtPhoneNoTrial.Text.Length < 10 Then
                txtPhoneNoTrial.Focus()
                MsgBox("Phone Number should be at least ten digits")
            Else : Return True
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message + ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Itine the contents in ther order validated<c>ValidatePhoneNo</c> and <c>ValidateEmail</c> methods 
    ''' </summary>
    ''' <returns>Return value type of boolen for phone number and Email check</returns>
    ''' <remarks> type boolean passed</remarks>
    Private Function ValidateTypeForTrial() As Boolean
        ' The phone pattern is one character class of letters and punctuation, with its commas
        ' taken literally, and a single such character anywhere makes the number invalid. Digits,
        ' spaces, hyphens and parentheses are outside the class, so "(555) 123-4567" passes while
        ' "555-123-456x" fails.
        If ValidatePhoneNo("([a-z,A-Z,~,`,!,@,#,$,%,&,_,=,+,|,;,:,',{,},<,>,/,?,*,^,.,])", txtPhoneNoTrial.Text) = False Then
            txtPhoneNoTrial.Focus()
            MsgBox("Invalid Phone Number")
            Return False
        ElseIf ValidateEmail("\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*", txtEmailIDTrial.Text) = False Then
            txtEmailIDTrial.Focus()
            Return False
        Else : Return True
        End If
    End Function


    ''' <summary>
    ''' Itine the contents in ther order validated<c>ValidateEmail</c> and method 
    ''' </summary>
    ''' <returns>Return value type of boolen for Email check</returns>
    ''' <remarks> type boolean passed</remarks>
    Private Function ValidateTypeForOriginal() As Boolean
        ' Applies the same email pattern as the trial path, but to txtOriginalEmailID.
        If ValidateEmail("\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*", txtOriginalEmailID.Text) = False Then
            txtOriginalEmailID.Focus()
            Return False
        End If
        Return True

    End Function


    ''' <summary>
    ''' Validate the Email ID using regular expression by <c>Regex</c>
    ''' </summary>
    ''' <param name="Expression">reqular expression for email id will be passed</param>
    ''' <param name="text">email id will be passes</param>
    ''' <returns>return boolena true</returns>
    ''' <remarks></remarks>
    Private Function ValidateEmail(ByVal Expression As String, ByVal text As String)
        Dim contain As Boolean
        Dim reg As New System.Text.RegularExpressions.Regex(Expression)
        contain = reg.IsMatch(text)
        If contain = False Then
            MsgBox("Invalid Email ID")
        End If
        Return contain
    End Function

    ''' <summary>
    ''' Check the phone number against the given expression
    ''' </summary>
    ''' <returns>false when the phone number contains a match of the expression, otherwise true</returns>
    ''' <remarks>return bolean vallue true or false</remarks>
    Public Function ValidatePhoneNo(ByVal Expression As String, ByVal text As String)
        ' True means no character matching the pattern occurs anywhere in the text; an empty
        ' string therefore gives True.
        Dim reg As New System.Text.RegularExpressions.Regex(Expression)
        Dim lMatch As System.Text.RegularExpressions.Match = reg.Match(text)
        If lMatch.Success Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' To Close the Session and Connection when clicking the finish button.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>Clicking on finish butoon  close session and connection properly</remarks>
    Private Sub btnQBRegisterFinish_Click(sender As Object, e As EventArgs) Handles btnQBRegisterFinish.Click
        Try
            ' Disposing the shared session instance releases the connection before the form
            ' closes; an error there is only logged, so Me.Close still runs.
            SessionManager.getInstance().Dispose()
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message + ex.StackTrace)
        End Try
        Me.Close()
    End Sub

    ''' <summary>
    ''' Doesn't allow the user to input the data directly
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RichTextBox1_KeyPress(ByVal sender As System.Object, _
          ByVal e As System.Windows.Forms.KeyPressEventArgs) _
          Handles RichTextBox1.KeyPress
        ' Marking every key press as handled keeps typed characters out of the box.
        e.Handled = True

    End Sub

    ''' <summary>
    ''' This method has no Handles clause; Load attaches it to the five cancel buttons. Answering
    ''' Yes records the cancellation in errorMessage and isFailed before the form closes, and No
    ''' leaves everything unchanged.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs)
        Try
            Select Case MessageBox.Show("Are you sure you want to close?", "BrilaVan Registration Process", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                Case DialogResult.Yes
                    errorMessage = "Registration process disconnected."
                    isFailed = True
                    Me.Close()
                Case DialogResult.No
                    Exit Try
            End Select
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message + ex.StackTrace)
        End Try
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        Dim index As Integer
        Try
            ' index is a new local starting at 0, so it is 1 here, and the click selects tab 1
            ' whenever the control has at least two tabs.
            index += 1
            If tcRegistrationWizard.TabPages.Count - 1 < index Then
                Exit Sub
            Else
                tcRegistrationWizard.SelectedIndex = index
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message + ex.StackTrace)
        End Try

    End Sub

    Private Sub Registration_Process_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Application.Exit closes the forms and then returns, so the rest of Load still runs after
        ' the message.
        If String.IsNullOrEmpty(IPAddress) Then
            MsgBox("Invalid IP Address given")
            System.Windows.Forms.Application.Exit()
        End If

        ' Setting index 0 requires the combo box to hold at least one item; otherwise the setter
        ' throws.
        cmbGatewayName.SelectedIndex = 0
        AddHandler btnCancelWelcome.Click, AddressOf btnCancel_Click
        AddHandler btnCancelAgreement.Click, AddressOf btnCancel_Click
        AddHandler btnCancelActivation.Click, AddressOf btnCancel_Click
        AddHandler btnCancelForOriginal.Click, AddressOf btnCancel_Click
        AddHandler btnCancelForTrail.Click, AddressOf btnCancel_Click
        ' setIndex chooses the page the wizard opens on.
        tcRegistrationWizard.SelectedIndex = setIndex
        AddHandler lnkIntregratedPayroll0.LinkClicked, AddressOf BrilaVanHomePageLink
        AddHandler lnkIntregratedPayroll1.LinkClicked, AddressOf BrilaVanHomePageLink
        AddHandler lnkIntregratedPayroll2.LinkClicked, AddressOf BrilaVanHomePageLink
        AddHandler lnkIntregratedPayroll3.LinkClicked, AddressOf BrilaVanHomePageLink
        AddHandler lnkIntregratedPayroll4.LinkClicked, AddressOf BrilaVanHomePageLink
        AddHandler lnkIntregratedPayroll5.LinkClicked, AddressOf BrilaVanHomePageLink
        AddHandler lnkIntregratedPayroll6.LinkClicked, AddressOf BrilaVanHomePageLink

        AddHandler lnkQBLiveTraining0.LinkClicked, AddressOf BrilaVanHomePageLink
        AddHandler lnkQBLiveTraining1.LinkClicked, AddressOf BrilaVanHomePageLink
        AddHandler lnkQBLiveTraining2.LinkClicked, AddressOf BrilaVanHomePageLink
        AddHandler lnkQBLiveTraining3.LinkClicked, AddressOf BrilaVanHomePageLink
        AddHandler lnkQBLiveTraining4.LinkClicked, AddressOf BrilaVanHomePageLink
        AddHandler lnkQBLiveTraining5.LinkClicked, AddressOf BrilaVanHomePageLink
        AddHandler lnkQBLiveTraining6.LinkClicked, AddressOf BrilaVanHomePageLink

        ' Activate and BringToFront raise the wizard above other windows when it opens.
        Me.Activate()
        Me.BringToFront()

    End Sub


    ''' <summary>
    ''' Load attaches all fourteen link labels to this one handler, so each of them opens the same
    ''' home page.
    ''' </summary>
    Private Sub BrilaVanHomePageLink(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        ' Navigate to the home page.
        ValidationProcess.ExeculteURL("http://www.brilaVan.com")

    End Sub

    Private Sub btnAgreementNext_Click(sender As Object, e As EventArgs) Handles btnAgreementNext.Click
        Dim index As Integer
        Try
            index = tcRegistrationWizard.SelectedIndex

            If tcRegistrationWizard.TabPages.Count - 1 < index Then
                Exit Sub
            Else
                ' The wizard moves two tabs ahead of the current one, passing over the page that
                ' directly follows it.
                tcRegistrationWizard.SelectedIndex = index + 2
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message + ex.StackTrace)
        End Try


    End Sub


End Class
