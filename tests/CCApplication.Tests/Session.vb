Imports COMEventHandler

''' <summary>
''' The session the add-on's start builds for its forms (AddOnSession), on a fresh copy of the
''' sample company registered on the online-service stand-in with the USAePay gateway and its keys,
''' as the registration wizard and the gateway's settings form leave it.
''' </summary>
Public Class Session
    Implements IDisposable

    Public ReadOnly Company As Company
    Public ReadOnly CompanyID As String = "SeTe" & Guid.NewGuid().ToString("N").Substring(0, 6)
    Private ReadOnly encrypt As New Encryption

    Public Sub New()
        Company = New Company("Session Test " & CompanyID)
        Dim gateway As New DataTable()
        For i = 0 To 6
            gateway.Columns.Add()
        Next
        gateway.Rows.Add("USAePay", CompanyID, "BRILAVAN.USAePay", "BRILAVAN.USAePay.UsaepayComponents", "BRILAVAN.USAePay.frmSettings", "Session Test " & CompanyID, "1.0")
        Dim details As New DataSet()
        details.Tables.Add(gateway)
        Online.GatewayDetails(details)
        gateway.Columns.Add()
        gateway.Rows(0).ItemArray = {"USAePay", "BRILAVAN.USAePay", "BRILAVAN.USAePay.UsaepayComponents", "BRILAVAN.USAePay.frmSettings", CompanyID, "Front desk", "_Test_SourceKey_1", "1234"}
        Online.UpdateGatewaySettings(details)
        AddOnSession.begin(Company.Path)
    End Sub

    Public ReadOnly Property Online As Fisoftonlineservice.Service
        Get
            Return New Fisoftonlineservice.Service With {.Url = "http://" & File.ReadAllText(Path.Combine(Bin, "IPaddress.ini")).Trim() & "/BrilaVanOnLineServicenew/Service.asmx"}
        End Get
    End Property

    Public ReadOnly Property Erp As ERPDataManager
        Get
            Return ERPDataManager.obj
        End Get
    End Property

    Public ReadOnly Property Services As Servicemanager
        Get
            Return AddOnSession.Services
        End Get
    End Property

    Public ReadOnly Property Gateway As PaymentComponent
        Get
            Return AddOnSession.Gateway
        End Get
    End Property

    Public ReadOnly Property Factory As PaymentFactory
        Get
            Return AddOnSession.Factory
        End Get
    End Property

    ''' <summary>A user of the company with a PIN, as User Configuration stores one.</summary>
    Public Sub AddUser(name As String, pin As String)
        Online.Adduser(CompanyID, Gateway.Databasename, encrypt.encrypt(name), encrypt.encrypt(pin))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Company.Dispose()
    End Sub
End Class
