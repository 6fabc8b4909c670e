Imports System.IO
Imports BRILAVAN.Companyid

' The online service as the add-on reaches it (Servicemanager, 007, the proxy), on the stand-in
' that tests/run-all starts at the address of IPaddress.ini.
Public Class OnlineServiceTests

    ''' <summary>
    ''' Builds a new web-service proxy on each call. Its Url is made from IPaddress.ini in the test
    ''' binaries folder, read fresh every time, so a test reaches whatever address the run has
    ''' written there.
    ''' </summary>
    Private Shared Function Proxy() As Fisoftonlineservice.Service
        Dim address = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IPaddress.ini"))
        Return New Fisoftonlineservice.Service() With {.Url = "http://" & address & "/BrilaVanOnLineServicenew/Service.asmx"}
    End Function

    ''' <summary>Registers a company and its gateway as the registration wizard does.</summary>
    Public Shared Function RegisterCompany(companyName As String, gateway As String, assemblyName As String, className As String) As String
        ' The id comes from Generatecompanyid, which the test below shows numbering ids per name,
        ' so registering the same name twice gives two ids.
        Dim companyID = New Generatecompanyid().generatecompanyid(companyName)
        Dim details As New DataTable()
        For i = 0 To 6
            details.Columns.Add()
        Next
        ' The seven untyped columns are filled in this order: gateway, company id, assembly,
        ' class, settings form type, company name, version.
        details.Rows.Add(gateway, companyID, assemblyName, className, assemblyName & ".frmSettings", companyName, "1.0")
        Dim ds As New DataSet()
        ds.Tables.Add(details)
        ' GatewayDetails takes a DataSet, so the one-row table is wrapped in one. Later lookups by
        ' GetAssemblyFile are keyed on the id returned here.
        Proxy().GatewayDetails(ds)
        Return companyID
    End Function

    <Fact>
    Public Sub RegisteredCompany_GetsItsGatewayBackIntoAPaymentComponent()
        ' Six hex characters of a new Guid make the name unique for this run, so fetchcompanyid by
        ' name can only find this registration.
        Dim name = "Gateway Test " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim companyID = RegisterCompany(name, "USAePay", "BRILAVAN.USAePay", "BRILAVAN.USAePay.UsaepayComponents")
        ' The address file as a text editor saves it, ending in a line break.
        Dim ipFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IPaddress.ini")
        Dim address = File.ReadAllText(ipFile)
        ' Servicemanager is built while the address file ends in a line break, so it must still
        ' reach the service. The Finally puts the original text back even if the constructor
        ' throws.
        File.WriteAllText(ipFile, address & Environment.NewLine)
        Dim service As Servicemanager
        Try
            service = New Servicemanager()
        Finally
            File.WriteAllText(ipFile, address)
        End Try
        ' fetchcompanyid returns the id encrypted, and Encryption.decrypt must give back exactly
        ' the id RegisterCompany produced.
        Assert.Equal(companyID, New Encryption().decrypt(service.fetchcompanyid(name)))
        Dim component = service.GetAssemblyFile(Nothing, companyID)
        Assert.Equal("BRILAVAN.USAePay", component.AssemblyName)
        Assert.Equal("BRILAVAN.USAePay.UsaepayComponents", component.ClassName)
        Assert.Equal(companyID, component.CompanyID)
        ' An unknown company id makes GetAssemblyFile throw a plain Exception with this exact
        ' message rather than return Nothing.
        Dim ex = Assert.Throws(Of Exception)(Function() service.GetAssemblyFile(Nothing, "NoSuchCompany"))
        Assert.Equal("Gateway settings for company is not available", ex.Message)
    End Sub

    <Fact>
    Public Sub Generatecompanyid_TakesTheNextNumberEachTime()
        Dim first = New Generatecompanyid().generatecompanyid("Sample Company Inc")
        Dim second = New Generatecompanyid().generatecompanyid("Sample Company Inc")
        Assert.StartsWith("SaIn", first)
        ' The number after the four-letter prefix grows by one per call for the same name, so for
        ' example SaIn7 is followed by SaIn8.
        Assert.Equal(CInt(first.Substring(4)) + 1, CInt(second.Substring(4)))
    End Sub

    <Fact>
    Public Sub AddedUser_IsListedForTheCompany()
        Dim companyID = "Users" & Guid.NewGuid().ToString("N").Substring(0, 6)
        ' The company id is random, so its user list holds only this one user and Rows(0) is the
        ' clerk just added.
        Assert.True(Proxy().Adduser(companyID, "Db1", "clerk", "1234"))
        Dim users = New Servicemanager().FetchallUsers(companyID).Tables(0)
        Assert.Equal("clerk", users.Rows(0)("UserID"))
    End Sub
End Class
