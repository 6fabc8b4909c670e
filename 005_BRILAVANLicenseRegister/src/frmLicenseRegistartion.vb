Imports Microsoft.Win32
Imports System.Net
Imports BRILAVAN.CommonClasses
Imports BRILAVAN.Register
Imports System.IO
Imports System.Xml
Imports System.Net.NetworkInformation
Imports System.Reflection
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports System.Management

Public Class frmLicenseRegistartion
    ''' <summary>
    ''' Holds the root of the LocalMachine hive. CreateUpgradeDateRegKey sets it during form load,
    ''' and registerkey uses it later without setting it again.
    ''' </summary>
    Dim regKey As RegistryKey
    Dim regSub As RegistryKey
    Public Const Id As String = "Id"
    Public Const QBPath As String = "QBPath"
    Public Const CName As String = "CompanyName"
    ''' <summary>
    ''' This constant is also the element name that registerkey looks up inside each regSettings
    ''' node of RegisterSettings.xml, and the value read there goes into ASD.
    ''' </summary>
    Public Const VALIDATEDATEREG As String = "ASD"
    ''' <summary>
    ''' registerkey fills Mean, Type, ASD and UPGDate from RegisterSettings.xml. If the file holds
    ''' several regSettings elements, each one overwrites the fields, so the last element's values
    ''' are the ones kept.
    ''' </summary>
    Public Mean As String
    Public Type As String
    Public ASD As String
    Public UPGDate As String
    Private Const ipfilename As String = "IPaddress.ini"
    ''' <summary>
    ''' Holds the whole text of the IP file, read in loadReg. The text is put into the service URLs
    ''' as the host with no trimming, so a trailing newline in the file goes into the URL too.
    ''' </summary>
    Public IPAddress As String
    ''' <summary>
    ''' Shared across all instances of the form. loadReg also replaces it with a fresh instance
    ''' before setting its Url.
    ''' </summary>
    Private Shared serviceObj As BrilaVan_Service.Service = New BrilaVan_Service.Service()
    Private Shared onlineServiceobj As New BRILAVAN.CommonClasses.fisoftonlineservice.Service()

    Private Sub frmLicenseRegistartion_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' This must run before loadReg and before any button click, because registerkey depends on
        ' regKey being set here.
        CreateUpgradeDateRegKey()
        loadReg()
    End Sub
    Private Sub CreateUpgradeDateRegKey()
        regKey = Registry.LocalMachine
        regSub = regKey.OpenSubKey("SOFTWARE\BrilaVan\Merchant Edition\")
    End Sub


    Private Sub registerkey()
        Dim registerSettingsPath As String = String.Empty
        Dim myObj As Assembly = Assembly.GetExecutingAssembly()
        Dim objXmlOrderDoc As XmlDocument = New XmlDocument()
        Dim objFileInfo As FileInfo = New FileInfo(myObj.Location)

        Try
            If objFileInfo.Exists Then
                ' The XML file is looked up in the folder of the executing assembly. A missing
                ' file or element is caught and logged, and the registry step below still runs
                ' with whatever values the fields already held.
                objXmlOrderDoc.Load(objFileInfo.Directory.FullName & "\\RegisterSettings.xml")

                Dim objNodeList As XmlNodeList = objXmlOrderDoc.SelectNodes("//regSettings")

                For Each xmlReportElement As XmlElement In objNodeList
                    Mean = xmlReportElement.SelectSingleNode("Mean").InnerText
                    UPGDate = xmlReportElement.SelectSingleNode("UPGDate").InnerText
                    Type = xmlReportElement.SelectSingleNode("Type").InnerText
                    ASD = xmlReportElement.SelectSingleNode(VALIDATEDATEREG).InnerText
                Next
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exception, ex.Message & ex.StackTrace)
        End Try


        ApplicationLog.WriteToLog(Enumerations.LogType.Trace, "started the registry process..")
        ' The subkey is opened read-only here only to test whether it exists.
        regSub = regKey.OpenSubKey("SOFTWARE\BrilaVan\Merchant Edition\")
        Try
            If (regSub Is Nothing) Then

                regKey.CreateSubKey("SOFTWARE\BrilaVan\Merchant Edition\").SetValue("Mean", Mean.ToString)

            Else
                ' Deleting and then recreating the subkey stops values from an earlier
                ' registration from surviving. DeleteSubKey throws if the key has child subkeys;
                ' that error is logged and Mean is not written.
                regKey.DeleteSubKey("SOFTWARE\BrilaVan\Merchant Edition\")
                regKey.CreateSubKey("SOFTWARE\BrilaVan\Merchant Edition\").SetValue("Mean", Mean.ToString)
            End If

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exception, ex.Message & ex.StackTrace)
        End Try


        Try

            ' CreateSubKey opens the existing key for writing when it is already present. So each
            ' of these calls reaches the same key that was recreated above.
            regKey.CreateSubKey("SOFTWARE\BrilaVan\Merchant Edition\").SetValue("UPGDate", Me.UPGDate)


            regKey.CreateSubKey("SOFTWARE\BrilaVan\Merchant Edition\").SetValue("Type", "*421IRG--")

            ' The value is stored under a name with a trailing '#', which differs from the XML
            ' element name used to read it.
            regKey.CreateSubKey("SOFTWARE\BrilaVan\Merchant Edition\").SetValue("ASD#", ASD)
            ApplicationLog.WriteToLog(Enumerations.LogType.Trace, "License registration process completed successfully")
            ' This message depends only on the three writes in this Try block succeeding. A
            ' failure in the earlier Mean block does not stop it from being shown.
            ValidationProcess.ShowInfoMsg("License registration process completed successfully.")
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exception, ex.Message & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the MAC address of the first IP-enabled adapter that WMI enumerates. It returns an
    ''' empty string when no such adapter exists, and Nothing after logging and showing a message
    ''' box when the query fails.
    ''' </summary>
    Private Function GetMACAddress() As String

        Try
            Dim mac As String = ""
            Dim mc As ManagementObjectSearcher = New ManagementObjectSearcher("SELECT * FROM Win32_NetworkAdapterConfiguration WHERE IPEnabled = True")
            Dim moc As ManagementObjectCollection = mc.[Get]()

            For Each mo As ManagementObject In moc
                mac = mo("MacAddress").ToString
                Exit For
            Next

            Return mac
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exception, ex.Message() & ex.StackTrace)
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    Private Sub btnLicenseregister_Click(sender As System.Object, e As System.EventArgs) Handles btnLicenseregister.Click
        ' The Boolean result is ignored, so registration goes ahead even when the permission
        ' change fails.
        GrantAccess()
        registerkey()
    End Sub
    Private Sub loadReg()
        serviceObj = New BrilaVan_Service.Service()
        Dim assemblyFile As FileInfo = New FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Dim ippath As String = assemblyFile.Directory.FullName & "\" & ipfilename
        If File.Exists(ippath) = True Then
            Dim ipsr As New StreamReader(ippath)
            IPAddress = ipsr.ReadToEnd()
        End If
        Try
            Try
                ' IPAddress stays Nothing only when the file is missing. An empty file gives an
                ' empty string, which passes this check and leaves the host blank.
                If Not IPAddress Is Nothing Then
                    serviceObj.Url = "http://<IP>/brilavanService/Service.asmx".Replace("<IP>", IPAddress)
                Else
                    serviceObj.Url = "http://<IP>/brilavanService/Service.asmx".Replace("<IP>", "120.0.0.1")

                End If
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.Exception, ex.Message & ex.StackTrace)
                serviceObj.Url = "http://<IP>/brilavanService/Service.asmx".Replace("<IP>", "120.0.0.1")
            End Try
        Finally

        End Try


        Try
            ' No Nothing check is made here. The Catch host is used only if building or assigning
            ' the URL throws.
            onlineServiceobj.Url = "http://<IP>/BrilaVanOnLineServicenew/Service.asmx".Replace("<IP>", IPAddress)
        Catch ex As Exception
            onlineServiceobj.Url = "http://<IP>/BrilaVanOnLineServicenew/Service.asmx".Replace("<IP>", "203.0.113.10")
        End Try
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Adds an allow rule giving the Everyone (World) SID full control to the assembly's folder and
    ''' to its parent. The rule is inherited by files and subfolders, but with NoPropagateInherit it
    ''' reaches only immediate children. Any failure, such as lacking rights to change the ACL, is
    ''' logged and returns False. If the parent succeeds and the current folder then fails, the
    ''' parent's change stays in place.
    ''' </summary>
    Public Shared Function GrantAccess() As Boolean
        Try
            Dim dInfo1 As FileInfo = New FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
            Dim ParentStr As String = dInfo1.Directory.Parent.FullName
            Dim CurrentStr As String = dInfo1.Directory.FullName
            Dim dInfo As DirectoryInfo = New DirectoryInfo(ParentStr)
            Dim dSecurity As DirectorySecurity = dInfo.GetAccessControl()
            dSecurity.AddAccessRule(New FileSystemAccessRule(New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing), FileSystemRights.FullControl, InheritanceFlags.ObjectInherit Or InheritanceFlags.ContainerInherit, PropagationFlags.NoPropagateInherit, AccessControlType.Allow))
            dInfo.SetAccessControl(dSecurity)
            Dim dInfo2 As DirectoryInfo = New DirectoryInfo(CurrentStr)
            Dim dSecurity1 As DirectorySecurity = dInfo2.GetAccessControl()
            dSecurity1.AddAccessRule(New FileSystemAccessRule(New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing), FileSystemRights.FullControl, InheritanceFlags.ObjectInherit Or InheritanceFlags.ContainerInherit, PropagationFlags.NoPropagateInherit, AccessControlType.Allow))
            dInfo2.SetAccessControl(dSecurity1)
            Return True
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exception, ex.Message & ex.StackTrace)
            Return False
        End Try
    End Function

End Class
