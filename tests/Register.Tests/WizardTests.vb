Imports BRILAVAN.Register
Imports Microsoft.Win32

' The installer's registration wizard (001) as the installer shows it, on the QuickBooks stand-in,
' the online service and the licence service (which refuses every registration).
Public Class WizardTests
    ''' <summary>
    ''' Returns every value under the licence key as "name=value" pairs joined by ";", or "" when
    ''' the key is absent. Tests compare this snapshot before and after a run.
    ''' </summary>
    Private Shared Function Licence() As String
        Using key = Registry.LocalMachine.OpenSubKey(ProgramsTests.LicenceKey)
            Return If(key Is Nothing, "", String.Join(";", key.GetValueNames().Select(Function(n) n & "=" & CStr(key.GetValue(n)))))
        End Using
    End Function

    <Fact>
    Public Sub LicenceRegistration_IsRefused_AndTheInstallFails()
        ' Company writes a fresh copy of the sample company file and points QB_COMPANY_FILE at it.
        ' Disposing it deletes the copy.
        Using company As New Company()
            Dim before = Licence()
            Dim shown As String = Nothing
            ' drive gets the wizard window once it shows. It walks the welcome, agreement and
            ' company-file pages, keeps the status label text, then closes the wizard.
            Dim drive = Sub(wizard As Form)
                Click(wizard, "btnNext")
                Click(wizard, "RBAccept")
                Click(wizard, "btnAgreementNext")
                Type(wizard, "txtQBCompanyFile", company.Path)
                Type(wizard, "txtActivationCode", "A1B2-C3D4")
                Type(wizard, "txtUserName", "admin")
                Click(wizard, "btnOriginalNext")
                shown = Find(Of Label)(wizard, "lblStatusOriginal").Text
                wizard.Close()
            End Sub
            ' Install runs inside Answering, so its wizard is driven and any message box is
            ' answered. When licence validation fails, Install throws a plain Exception that
            ' carries the reason.
            Dim failure = Assert.Throws(Of Exception)(Sub() Answering(Sub() Call New Installer().Install(New Hashtable()), drive))
            Assert.Equal("License validation process failed." & vbCrLf & "Detail:The licence service refuses this registration.", shown)
            Assert.Equal("Cannot continue installation process. " & vbCrLf & " Reason: License validation process failed.", failure.Message)
            ' A refused registration must leave the registry licence values as they were and leave
            ' Mean in RegisterSettings.xml empty.
            Assert.Equal(before, Licence())
            Assert.Equal("", XElement.Load(Path.Combine(Bin, "RegisterSettings.xml")).Descendants("Mean").Single().Value)
        End Using
    End Sub

    <Fact>
    Public Sub TrialRegistration_IsRefused_AndMarksTheInstallFailed()
        Dim before = Licence()
        ' setTabPage = 4 opens the wizard straight on the trial page, skipping the earlier pages.
        Dim wizard As New Registration_Process With {.setTabPage = 4}
        wizard.Show()
        Type(wizard, "txtCompanyNameTrial", "Sample Company Inc")
        Type(wizard, "txtLicenseeNameTrial", "Kim Lee")
        Type(wizard, "txtEmailIDTrial", "kim@example.com")
        Type(wizard, "txtQBVersionTrial", "2013")
        Type(wizard, "txtPhoneNoTrial", "217-555-0100")
        Answering(Sub() Click(wizard, "btnNextTrial"))
        Assert.Equal("License validation process failed." & vbCrLf & "Detail:The licence service refuses this registration.", Find(Of Label)(wizard, "lblResult").Text)
        ' GetInstallStatus is True here, marking the install failed; after a successful register
        ' below it is False. The wizard also moves on to tab 6.
        Assert.True(wizard.GetInstallStatus)
        Assert.Equal("License validation process failed.", wizard.GetErrorMessage)
        Assert.Equal(6, Find(Of TabControl)(wizard, "tcRegistrationWizard").SelectedIndex)
        Assert.Equal(before, Licence())
        wizard.Close()
    End Sub

    <Fact>
    Public Sub GatewaySelection_RegistersTheCompanyAndItsGatewayOnTheOnlineService()
        ' The random suffix keeps the name unique. The id starts with the name's first two
        ' characters and the two before its last one, so "Gateway Co 1a2b3c" gives "Gab3".
        Dim name = "Gateway Co " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Using company As New Company(name)
            Dim wizard As New Registration_Process With {.setTabPage = 5}
            wizard.Show()
            Type(wizard, "txtQBCompanyFile", company.Path)
            Find(Of ComboBox)(wizard, "cmbGatewayName").SelectedItem = "USAePay"
            Dim dialogs = Desktop.Dialogs.Count
            Answering(Sub() Click(wizard, "btnGatewaySelection"))
            ' Selecting the gateway must open no message box, so the count of noted dialogs stays
            ' the same.
            Assert.Equal(dialogs, Desktop.Dialogs.Count)
            Dim service As New Servicemanager()
            Dim id = New Encryption().decrypt(service.fetchcompanyid(name))
            Assert.StartsWith(name.Substring(0, 2) & name.Substring(name.Length - 3, 2), id)
            Dim gateway = service.GetAssemblyFile(Nothing, id)
            Assert.Equal("BRILAVAN.USAePay", gateway.AssemblyName)
            Assert.Equal("BRILAVAN.USAePay.UsaepayComponents", gateway.ClassName)
            Dim online As New Fisoftonlineservice.Service With {.Url = "http://" & File.ReadAllText(Path.Combine(Bin, "IPaddress.ini")).Trim() & "/BrilaVanOnLineServicenew/Service.asmx"}
            ' The online service also keeps the company file path given on the page, stored under
            ' the new id.
            Assert.Equal(company.Path, online.FetchQBFilePath(id))
            Assert.Equal(6, Find(Of TabControl)(wizard, "tcRegistrationWizard").SelectedIndex)
            wizard.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Register_WritesTheTempFileAndSubscribes_ThenUninstallUnregisters()
        Using company As New Company()
            Try
                ' Page 6 is where registration is started, and rbAdmin selects the administrator
                ' choice before btnRegister is clicked.
                Dim wizard As New Registration_Process With {.setTabPage = 6}
                wizard.Show()
                Click(wizard, "rbAdmin")
                Answering(Sub() Click(wizard, "btnRegister"))
                Assert.Equal("Registration completed.", Find(Of Label)(wizard, "lblStatus").Text)
                Assert.False(wizard.GetInstallStatus)
                ' The wrapper reads TempFile.txt ("true": the administrator's menu, 11 items) and
                ' deletes it.
                WaitFor(Function() company.Records("MenuItem").Count = 11 AndAlso Not File.Exists(Path.Combine(Bin, "TempFile.txt")))
                ' A single UI event subscription must also be written to the company file. WaitFor
                ' polls for up to 60 seconds before asserting.
                WaitFor(Function() company.Records("UIEventSubscriptionRet").Count = 1)
                ' The processes that registration started wait on a closing message box, so they
                ' are killed before the wizard closes.
                EndChildren()
                wizard.Close()

                ' During uninstall, this drive clicks unregister, waits until the company's
                ' Subscriptions element is empty, then finishes the page.
                Dim unregister = Sub(page As Form)
                                     Click(page, "btnUnRegister")
                                     WaitFor(Function() company.Records("Subscriptions").Single().IsEmpty)
                                     Click(page, "btnQBRegisterFinish")
                                 End Sub
                Answering(Sub() Call New Installer().Uninstall(New Hashtable()), unregister)
            Finally
                ' Child processes are ended again here, so a failure at any step does not leave
                ' them running.
                EndChildren()
            End Try
        End Using
    End Sub
End Class
