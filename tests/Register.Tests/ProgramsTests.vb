Imports Microsoft.Win32

' The small programs: 001's register/unregister form, 005 License Register, 006 ClientTest.
Public Class ProgramsTests
    ' Spelled as the code spells it: Mono's registry tells "...\Merchant Edition\" apart from
    ' "...\Merchant Edition" until the key is written to disk.
    Public Const LicenceKey As String = "SOFTWARE\BrilaVan\Merchant Edition\"

    <Fact>
    Public Sub Form1_RegisterMakesTheSubscriptionsAndECheck_UnregisterRemovesThemAndTheTRCField()
        Using company As New Company()
            Dim file = XElement.Load(company.Path)
            file.Elements("PaymentMethodRet").Single(Function(p) p.Element("Name").Value = "E-Check").Remove()
            file.Save(company.Path)
            Dim form As New BRILAVAN.Register.Form1()
            form.Show()
            Click(form, "Button1")
            Assert.Equal({"{704ad4f7-1fb8-45d8-8ea9-a831d2bbdeea}", "{19f8aac1-fec4-4b0a-aa9f-0ab1e77a539b}", "{45b3eb23-9fc4-4033-b564-2281e967c44f}"}, company.Subscribers())
            Assert.Equal({"Gateway Settings", "Reconcile Payments", "Payment Gateway Login"}, company.Records("MenuText").Select(Function(m) m.Value))
            Assert.Single(company.Records("PaymentMethodRet").Where(Function(p) p.Element("Name").Value = "E-Check"))
            Click(form, "Button2")
            Assert.Empty(company.Subscribers())
            Assert.DoesNotContain("TRC", company.Records("DataExtDefRet").Select(Function(d) d.Element("DataExtName").Value))
            Assert.Equal("Uninstallation completed.", Find(Of Label)(form, "lblStatus").Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LicenseRegister_CopiesTheRegisterSettingsIntoTheRegistry()
        Dim settings = Path.Combine(Bin, "RegisterSettings.xml")
        Dim shipped = File.ReadAllText(settings)
        Try
            Dim file = XElement.Parse(shipped)
            Dim node = file.Element("regSettings")
            node.SetElementValue("Mean", "mean-1")
            node.SetElementValue("UPGDate", "date-1")
            node.SetElementValue("ASD", "date-2")
            file.Save(settings)
            Dim form As New BRILAVAN.LicenseRegister.frmLicenseRegistartion()
            form.Show()
            Answering(Sub() Click(form, "btnLicenseregister"))
            Assert.Contains("License registration process completed successfully.", Dialogs)
            Using key = Registry.LocalMachine.OpenSubKey(LicenceKey)
                Assert.Equal({"mean-1", "date-1", "*421IRG--", "date-2"}, {"Mean", "UPGDate", "Type", "ASD#"}.Select(Function(n) CStr(key.GetValue(n))))
            End Using
            form.Close()
        Finally
            File.WriteAllText(settings, shipped)
            ' Mono keeps the key's changed values until its handle is flushed, and a deleted key
            ' must not have any left to write.
            Registry.LocalMachine.OpenSubKey(LicenceKey)?.Flush()
            Registry.LocalMachine.DeleteSubKeyTree(LicenceKey, False)
        End Try
    End Sub

    <Fact>
    Public Sub ClientTest_QueriesRunOnTheSampleCompany()
        Using company As New Company()
            Dim form As New ClientTest.SampleFunctions()
            form.Show()
            Click(form, "btnCreateInstance")
            Dim dialogs = Desktop.Dialogs.Count
            ' Not "Get Invoices list": on this company its lookup finds nothing and it ends in a
            ' NullReferenceException (SampleFunctions.vb:139).
            Answering(Sub() Array.ForEach({"btnGetInvoice", "btnGetSalesReceipt", "btnGetCreditMemo", "btnGetInvoiceTxn", "btnGetCustomer", "btnGetCustomerTxn", "btnGetSalesReceipts",
                                           "btnGetReceivePayments", "btnReceivepmtDateRange", "Button1", "Button2", "Button3", "Button4", "Button5", "Button6", "Button7", "Button8"}, Sub(b) Click(form, b)))
            Assert.Equal(dialogs, Desktop.Dialogs.Count)
            ' Button6 voids the invoice that the undeposited payment 3001 paid.
            Assert.StartsWith("VOID:", company.Records("InvoiceRet").Single(Function(i) i.Element("TxnID").Value = "I1000-1").Element("Memo").Value)
            ' The buttons keep what they fetch to themselves; the instance they set up answers so.
            Dim erp = ERPDataManager.obj
            erp.OpenConnection()
            erp.BeginSession()
            Assert.Equal({"3001"}, Enumerable.Range(0, erp.GetReceivedPaymentsAll(False).Count).Select(Function(i) erp.GetReceivedPaymentsAll(False).GetAt(i).RefNumber.GetValue()))
            Assert.Equal("Sales", erp.GetAccounts(Interop.QBFC8.ENAccountType.atIncome).GetAt(0).FullName.GetValue())
            erp.EndSession()
            erp.CloseConnection()
            form.Close()
        End Using
    End Sub
End Class
