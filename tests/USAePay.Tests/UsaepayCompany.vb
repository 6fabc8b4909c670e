Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Linq

' A QuickBooks company set up for USAePay as the program does it: registered with its gateway on
' the online service (as 001's wizard does), its keys saved through the gateway's settings form,
' and its PaymentComponent loaded back through the Servicemanager. Starts the USAePay gateway
' stand-in (bin/USAePayGateway.exe) unless one already answers on its port, and stops it after.
Public Class UsaepayCompany
    Implements IDisposable

    ''' <summary>
    ''' The company name is written into the copied company file, looked up for an existing ID and
    ''' sent in the registration row, so all three must agree.
    ''' </summary>
    Public Const Name As String = "USAePay Test Company"
    ''' <summary>
    ''' Set once in the constructor to the decrypted ID that the Servicemanager already holds for
    ''' Name; when that comes back empty or Nothing, it is "USTe" followed by the next ID the
    ''' Servicemanager hands out.
    ''' </summary>
    Public ReadOnly CompanyID As String
    ''' <summary>
    ''' Stays Nothing when a gateway already answers on the port, which is how Dispose knows not to
    ''' stop a process this fixture did not start.
    ''' </summary>
    Private ReadOnly host As Process

    Public Sub New()
        Dim bin = AppDomain.CurrentDomain.BaseDirectory
        ' The sample company file is copied with only its name changed, saved to a fixed temp path
        ' and published through QB_COMPANY_FILE in this process's environment.
        Dim company = XDocument.Load(Path.Combine(bin, "SampleCompany.xml"))
        company.Root.Element("CompanyRet").Element("CompanyName").Value = Name
        Dim companyFile = Path.Combine(Path.GetTempPath(), "usaepay-tests-company.xml")
        company.Save(companyFile)
        Environment.SetEnvironmentVariable("QB_COMPANY_FILE", companyFile)

        Dim services As New Servicemanager()
        CompanyID = New Encryption().decrypt(services.fetchcompanyid(Name))
        If String.IsNullOrEmpty(CompanyID) Then CompanyID = "USTe" & services.Fetchnextcompanyid()
        ' The online service's host comes from IPaddress.ini beside the test binaries, with
        ' surrounding whitespace and line breaks trimmed away.
        Dim online As New Fisoftonlineservice.Service With {.Url = "http://" & File.ReadAllText(Path.Combine(bin, "IPaddress.ini")).Trim() & "/BrilaVanOnLineServicenew/Service.asmx"}
        Dim registration As New DataTable()
        ' Seven unnamed columns, filled by position from the seven values of the row added below.
        For i = 0 To 6
            registration.Columns.Add()
        Next
        registration.Rows.Add("USAePay", CompanyID, "BRILAVAN.USAePay", "BRILAVAN.USAePay.UsaepayComponents", "BRILAVAN.USAePay.frmSettings", Name, "1.0")
        Dim details As New DataSet()
        details.Tables.Add(registration)
        online.GatewayDetails(details)
        ' An unexpected status fails the constructor, and with it every test in any class that
        ' uses this fixture.
        Assert.Equal("Records updated successfully.", SaveSettings("Front desk", "_Test_SourceKey_1", "1234"))

        ' Uses the value of the first add element whose key is "Port"; First throws when
        ' USAePay.config has no such entry.
        Dim port = CInt(XDocument.Load(Path.Combine(bin, "USAePay.config")).Root.Elements("add").First(Function(a) a.@key = "Port").@value)
        If Answers(port) Then Return
        host = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(bin, "USAePayGateway.exe") & """") With {.UseShellExecute = False})
        ' Polls up to 100 times with 100 ms between tries, so the process gets about ten seconds
        ' to start listening.
        For i = 1 To 100
            If Answers(port) Then Return
            Threading.Thread.Sleep(100)
        Next
        Throw New InvalidOperationException("The USAePay gateway stand-in did not start on port " & port)
    End Sub

    ' The gateway's settings form as PaymentFactory opens it, the company's saved settings in it.
    Public Shared Function SettingsForm() As Form
        ' The form is shown before it is returned, and the caller owns it and must dispose of it,
        ' as SaveSettings does with Using.
        Dim form = New PaymentFactory().CreateSettingsForm(New PaymentComponent With {.AssemblyName = "BRILAVAN.USAePay", .SettingsFormClassName = "BRILAVAN.USAePay.frmSettings"})
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Fills the three text boxes, clicks Save and returns whatever the status label then shows;
    ''' callers compare it against "Records updated successfully."
    ''' </summary>
    Public Shared Function SaveSettings(keyName As String, sourceKey As String, pin As String) As String
        Using form = SettingsForm()
            form.Controls("txtKeyName").Text = keyName
            form.Controls("txtSourceKey").Text = sourceKey
            form.Controls("txtPin").Text = pin
            DirectCast(form.Controls("btnSave"), Button).PerformClick()
            Return form.Controls("lblStatus").Text
        End Using
    End Function

    Public Function Settings() As PaymentComponent
        Dim services As New Servicemanager()
        ' Resolves the company's assembly file by CompanyID and then its details; the database
        ' name is not among them and is fetched separately below.
        Dim component = services.GetAssemblyFiledetails(services.GetAssemblyFile(Nothing, CompanyID), CompanyID)
        component.Databasename = services.FetchDatabaseName(CompanyID)
        Return component
    End Function

    Private Shared Function Answers(port As Integer) As Boolean
        Try
            Using client As New Net.Sockets.TcpClient("127.0.0.1", port)
                Return True
            End Using
        Catch ex As Net.Sockets.SocketException
            Return False
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A process that has already exited, or a gateway that was running before, is left alone.
        If host IsNot Nothing AndAlso Not host.HasExited Then host.Kill()
    End Sub
End Class
