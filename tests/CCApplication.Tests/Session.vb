Imports COMEventHandler

''' <summary>
''' The session the add-on's start builds for its forms (AddOnSession), on a fresh copy of the
''' sample company registered on the online-service stand-in with the USAePay gateway and its keys
''' (or the IPCommerce gateway with its user, temporary password and socket), as the registration
''' wizard and the gateway's settings form leave it.
''' </summary>
Public Class Session
    Implements IDisposable

    Public ReadOnly Company As Company
    Public ReadOnly CompanyID As String = "SeTe" & Guid.NewGuid().ToString("N").Substring(0, 6)
    Private ReadOnly encrypt As New Encryption

    Public Sub New(Optional gatewayName As String = "USAePay")
        Company = New Company("Session Test " & CompanyID)
        Dim gateway As New DataTable()
        For i = 0 To 6
            gateway.Columns.Add()
        Next
        gateway.Rows.Add(gatewayName, CompanyID, "BRILAVAN." & gatewayName, "BRILAVAN." & gatewayName & If(gatewayName = "USAePay", ".UsaepayComponents", ".IPCommerceComponents"), "BRILAVAN." & gatewayName & ".frmSettings", "Session Test " & CompanyID, "1.0")
        Dim details As New DataSet()
        details.Tables.Add(gateway)
        Online.GatewayDetails(details)
        If gatewayName = "USAePay" Then
            gateway.Columns.Add()
            gateway.Rows(0).ItemArray = {"USAePay", "BRILAVAN.USAePay", "BRILAVAN.USAePay.UsaepayComponents", "BRILAVAN.USAePay.frmSettings", CompanyID, "Front desk", "_Test_SourceKey_1", "1234"}
            Online.UpdateGatewaySettings(details)
        Else
            ' 010 frmSettings' row: user, temporary password, a socket of this company's own, merchant data.
            Dim settings As New DataTable()
            For i = 0 To 22
                settings.Columns.Add()
            Next
            settings.Rows.Add("merchant", "Temp0001", "IPPF-" & CompanyID, "12", "3", "5999", "Session Test", "217 5550100", "1", "100 Market Street", "Market Street", "Springfield", "IL", "62701", "0", "V100", "S-1", CompanyID, "M-4455", "Session Test " & CompanyID, "D-1", "First Data", "O-1")
            Dim data As New DataSet()
            data.Tables.Add(settings)
            Online.InsertGatewaySettingsofipcommerce(data)
        End If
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
