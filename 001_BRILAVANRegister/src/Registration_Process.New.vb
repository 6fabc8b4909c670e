Imports BRILAVAN.CommonClasses
Partial Public Class Registration_Process
    Inherits System.Windows.Forms.Form

    Private WithEvents btnBrowsQBFile As System.Windows.Forms.Button

    Private erpmanager As New ERPDataManager
    Private processLogStr As String = String.Empty
    Private errorMessage As String = String.Empty
    Private setIndex As Integer = 0
    Public Sub New()

        ' This call is required by the designer.
        Try
            InitializeComponent()
            serviceObj = New BrilaVan_Service.Service
            CommonClasses.ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Service Object initialized")
            _generatecompanyid = New Companyid.Generatecompanyid
            CommonClasses.ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Generate company id initialized")

            Dim myfile As System.IO.StreamReader
            ' GetExecutingAssembly is the assembly holding this form, so the settings file is
            ' looked up beside that assembly, not beside whatever process loaded it.
            Dim info As New System.IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
            CommonClasses.ApplicationLog.WriteToLog(Enumerations.LogType.INFO, info.Directory.FullName)
            Dim installpath As String = info.Directory.FullName + "\IPaddress.ini"
            CommonClasses.ApplicationLog.WriteToLog(Enumerations.LogType.INFO, installpath)
            ' If the file is missing, IPAddress stays Nothing: the licence-service URL takes the
            ' fixed fallback address below, and the online-service URL is left with no host.
            If IO.File.Exists(installpath) Then
                myfile = New System.IO.StreamReader(installpath)
                ' The file text, less any trailing line break, becomes the host part of both
                ' service URLs, so the file should hold only the address.
                IPAddress = myfile.ReadToEnd().TrimEnd(ControlChars.Cr, ControlChars.Lf)
                myfile.Close()
            End If
            CommonClasses.ApplicationLog.WriteToLog(Enumerations.LogType.INFO, IPAddress)
            ' A failure while setting the Url is logged and replaced by a fixed fallback address,
            ' so construction continues.
            Try

                If IPAddress IsNot Nothing Then
                    serviceObj.Url = "http://<IP>/brilavanService/Service.asmx".Replace("<IP>", IPAddress)
                Else
                    serviceObj.Url = "http://<IP>/brilavanService/Service.asmx".Replace("<IP>", "120.0.0.1")
                End If

            Catch ex As Exception
                CommonClasses.ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
                serviceObj.Url = "http://<IP>/brilavanService/Service.asmx".Replace("<IP>", "120.0.0.1")
            Finally

            End Try
            ' Unlike the block above, an exception here is not logged before the fallback address
            ' is applied.
            Try

                onlineServiceobj.Url = "http://<IP>/BrilaVanOnLineServicenew/Service.asmx".Replace("<IP>", IPAddress)

            Catch ex As Exception
                onlineServiceobj.Url = "http://<IP>/BrilaVanOnLineServicenew/Service.asmx".Replace("<IP>", "203.0.113.10")
            End Try

        Catch ex As Exception
            CommonClasses.ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
        End Try
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Get the install status
    ''' </summary>
    Public ReadOnly Property GetInstallStatus() As Boolean
        Get
            Return isFailed
        End Get
    End Property

    ''' <summary>
    ''' The untyped value is converted to Integer on assignment, so a non-numeric value throws here.
    ''' </summary>
    Public WriteOnly Property setTabPage
        Set(ByVal value)
            setIndex = value
        End Set
    End Property
    Public ReadOnly Property GetErrorMessage
        Get
            Return errorMessage
        End Get
    End Property

    ''' <summary>
    ''' After this call, GetErrorMessage returns an empty string until a new message is set.
    ''' </summary>
    Public Sub ClearErrorMessage()
        errorMessage = String.Empty

    End Sub

End Class
