''' <summary>
''' Stores and loads the payment framework's settings as raw byte arrays through a shared service
''' manager, keyed by a socket id. The first class handles the general configuration and the second
''' handles the users configuration. Each constructor registers the socket id with the service
''' manager first, so every later call works against that id. IsInitialized reads the stored bytes
''' and reports whether there are any. SaveSettings writes the array and logs the outcome.
''' LoadSettings returns whatever is stored without checking it, and exceptions from service manager
''' calls are rethrown to the caller.
''' </summary>
Public Class MyLocalSettingsPersistence
       Implements SecurePayments.Framework.Persistence.ISettingsPersistence
       Dim _filename As String
       Dim _database As Boolean = False
       Dim _IPPFSocketId As String
       Dim _servicemgr As CommonClasses.Servicemanager
       ''' <summary>
       ''' Registers the socket id before any settings call; if that throws, the exception is
       ''' rethrown and construction fails.
       ''' </summary>
       Public Sub New(ByVal IPPFSocketId As String, ByVal _servicemanager As CommonClasses.Servicemanager)
           _IPPFSocketId = IPPFSocketId
           _servicemgr = _servicemanager
           Try
               _servicemgr.insertiipfsocketdetail(_IPPFSocketId)
           Catch ex As Exception
               Throw ex
           End Try
       End Sub

       ''' <summary>
       ''' Constant identifier reported through InstanceId; the users class reports a different
       ''' constant.
       ''' </summary>
       ReadOnly _instanceId As String = "7F08777DF22840372C6AC0761432692B" 'System Info.

       Public ReadOnly Property InstanceId As String Implements SecurePayments.Framework.Persistence.ISettingsPersistence.InstanceId
           Get
               Return _instanceId
           End Get
       End Property
       Public ReadOnly Property IsInitialized As Boolean Implements SecurePayments.Framework.Persistence.ISettingsPersistence.IsInitialized
           Get
               Return SettingsExist()
           End Get
       End Property
       Private Function SettingsExist() As Boolean
           Dim settings() As Byte = Nothing
           Try
               settings = _servicemgr.selectdatafromconfig(_IPPFSocketId)
               ' An empty array means nothing is stored yet, so the result is False; a Nothing
               ' result makes Length throw, and that is rethrown rather than giving False.
               If settings.Length <= 0 Then
                   Return False
               End If
               Return True
           Catch ex As Exception
               Throw ex
           End Try

       End Function
       ''' <summary>
       ''' Does nothing, since storage is reached through the service manager and needs no setup
       ''' here.
       ''' </summary>
       Public Sub Initialize() Implements SecurePayments.Framework.Persistence.ISettingsPersistence.Initialize
       End Sub

       Public Sub SaveSettings(ByVal settings As Byte()) Implements SecurePayments.Framework.Persistence.ISettingsPersistence.SaveSettings
           Try
               CommonClasses.ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.INFO, "Saving config detail to database")
               Dim result As Boolean = _servicemgr.updatafilestodb(settings, _IPPFSocketId)
               ' A False result is only logged as an error, so the caller gets no exception and
               ' cannot see that the save failed.
               If result = True Then
               Else
                   CommonClasses.ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.ERRORLOG, "Settings not saved to database")
               End If
           Catch ex As Exception
               ' Adds the exception message to the error log entry before rethrowing.
               CommonClasses.ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.ERRORLOG, "Settings not saved to database" + ex.Message)
               Throw ex
           End Try
       End Sub
       Public Overridable Function LoadSettings() As Byte() Implements SecurePayments.Framework.Persistence.ISettingsPersistence.LoadSettings
           Dim settings() As Byte = New Byte() {}

           Try
               ' The bytes come back as stored and may be empty; IsInitialized tells the caller
               ' beforehand whether they are.
               settings = _servicemgr.selectdatafromconfig(_IPPFSocketId)
           Catch ex As Exception
               Throw ex
           End Try

           Return settings
       End Function


   End Class

   Public Class MyLocalUsersSettingsPersistence
       Implements SecurePayments.Framework.Persistence.ISettingsPersistence
       Dim _filename As String
       Dim _database As Boolean = False
       Dim _IPPFSocketId As String
       Dim servicemgr As CommonClasses.Servicemanager
       ''' <summary>
       ''' Same registration as the general class, so building both for one id calls
       ''' insertiipfsocketdetail twice.
       ''' </summary>
       Public Sub New(ByVal IPPFSocketId As String, ByVal _servicemanager As CommonClasses.Servicemanager)
           _IPPFSocketId = IPPFSocketId
           servicemgr = _servicemanager
           Try
               servicemgr.insertiipfsocketdetail(_IPPFSocketId)
           Catch ex As Exception
               Throw ex
           End Try
       End Sub


       ReadOnly _instanceId As String = "31b15540-3e1a-11dd-ae16-0800200c9a66" 'System Info.

       Public ReadOnly Property InstanceId As String Implements SecurePayments.Framework.Persistence.ISettingsPersistence.InstanceId
           Get
               Return _instanceId
           End Get
       End Property
       Public ReadOnly Property IsInitialized As Boolean Implements SecurePayments.Framework.Persistence.ISettingsPersistence.IsInitialized
           Get
               Return SettingsExist()
           End Get
       End Property
       Private Function SettingsExist() As Boolean
           Dim settings() As Byte = Nothing
           Try
               ' Reads the general configuration through selectdatafromconfig, not the users store
               ' that LoadSettings reads, so this can be True while LoadSettings returns no bytes.
               settings = servicemgr.selectdatafromconfig(_IPPFSocketId)
               If settings.Length <= 0 Then
                   Return False
               End If
               Return True
           Catch ex As Exception
               Throw ex
           End Try

       End Function
       Public Sub Initialize() Implements SecurePayments.Framework.Persistence.ISettingsPersistence.Initialize
       End Sub

       Public Sub SaveSettings(ByVal settings As Byte()) Implements SecurePayments.Framework.Persistence.ISettingsPersistence.SaveSettings
           Try
               CommonClasses.ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.INFO, "Saving config detail to database")
               ' Writes to the users configuration store, and as in the general class a False
               ' result is only logged.
               Dim result As Boolean = servicemgr.updatausersconfigfilestodb(settings, _IPPFSocketId)
               If result = True Then
               Else
                   CommonClasses.ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.ERRORLOG, "Settings not saved to database")
               End If
           Catch ex As Exception
               CommonClasses.ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.ERRORLOG, "Settings not saved to database" + ex.Message)
               Throw ex
           End Try
       End Sub
       ''' <summary>
       ''' Overridable, so a subclass can replace how the users settings are read.
       ''' </summary>
       Public Overridable Function LoadSettings() As Byte() Implements SecurePayments.Framework.Persistence.ISettingsPersistence.LoadSettings
           Dim settings() As Byte = New Byte() {}

           Try
               ' Reads the users configuration store, unlike the general class, which reads
               ' selectdatafromconfig.
               settings = servicemgr.selectdatafromusersconfig(_IPPFSocketId)
           Catch ex As Exception
               Throw ex
           End Try

           Return settings
       End Function


   End Class
