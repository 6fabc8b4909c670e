Imports System.IO

Public Class ApplicationLog
#Region "Constants"

    ''' <summary>
    ''' Name of the log file
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LOG_FILENAME As String = "ApplicationLog{0}.txt"
    ''' <summary>
    ''' Name of the folder located under the Data folder that contains the log file
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LOG_FOLDERNAME As String = "/ApplicationLog/"
#End Region


#Region "Public Methods"

    ''' <summary>
    ''' Writes to the Application Error Log file in the App_Data folder
    ''' </summary>
    ''' <param name="message">Message to be written to the log file</param>
    ''' <remarks></remarks>
    Public Shared Sub WriteToLog(ByVal message As String)
        Dim fs As FileStream
        Dim w As StreamWriter

        Try
            Dim AppPath As String = GetAppPath()
            CreateDirectory(AppPath + LOG_FOLDERNAME)

            Dim logFileName As String = GetLogFullName(AppPath)

            fs = New FileStream(logFileName, FileMode.Append, FileAccess.Write, FileShare.ReadWrite)
            w = New StreamWriter(fs)
            ' Position the cursor at the end of the file
            w.BaseStream.Seek(0, SeekOrigin.End)


            ' Write to the file:
            w.WriteLine("----------------------------------------------------------------")
            w.WriteLine("Date and Time : " & System.DateTime.Now.ToString)
            w.WriteLine("----------------------------------------------------------------")
            w.WriteLine(message)

            ' Update the underlying file:
            w.Flush()

            ' Close the file:
            w.Close()
        Catch e As Exception
            Throw e
        End Try
    End Sub

    ''' <summary>
    ''' Return the full path name of the log file from inside the app_data folder
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetLogFullName(ByVal appPath As String) As String
        Try
            appPath = appPath + LOG_FOLDERNAME

            Dim logFileName As String = appPath + String.Format(LOG_FILENAME, String.Empty)
            Dim w As StreamWriter = Nothing
            If Not File.Exists(logFileName) Then
                w = New StreamWriter(logFileName, True)
                w.Close()
            Else
                Dim fw As New FileInfo(logFileName)
                If fw.Length > 10485760 Then
                    Dim files As FileInfo() = fw.Directory.GetFiles("ApplicationLog*.txt")

                    RenameFiles(logFileName, files)
                    logFileName = appPath + String.Format(LOG_FILENAME, String.Empty)
                    w = New StreamWriter(logFileName, True)
                    w.Close()
                End If
            End If

            Return logFileName
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Shared Sub RenameFiles(ByVal fileName As String, ByVal files As FileInfo())
        Try
            Dim logFiles(files.Length - 1) As String

            Dim logName As String = Convert.ToString(New FileInfo(fileName).Directory) + "\" + String.Format(LOG_FILENAME, "_bakup_" + files.Length.ToString)

            File.Move(fileName, logName)

            If files.Length = 5 Then
                Dim fw As New FileInfo(fileName)
                files = fw.Directory.GetFiles("ApplicationLog*.txt")
                files(0).Delete()
                For i As Integer = 1 To files.Length - 1
                    logName = Convert.ToString(New FileInfo(fileName).Directory) + "\" + String.Format(LOG_FILENAME, "_bakup_" + i.ToString)
                    File.Move(Convert.ToString(files(i).Directory) + "\" + files(i).Name, logName)
                Next
            End If
        Catch ex As Exception
            Throw ex
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Writes to the Application Log file. This method requires parameters.
    ''' </summary>
    ''' <param name="logType">LogType object. Indicates the type of log checking against the application flow</param>
    ''' <param name="messageText">Message text to be written to the log file</param>
    ''' <param name="extraParams">An array of extra parameters to be writen to the log file. The content is free text and there is no specific structure defined</param>
    ''' <remarks></remarks>
    Public Shared Sub WriteToLog(ByVal logType As Enumerations.LogType, ByVal messageText As String, ByVal ParamArray extraParams() As String)
        Try
            Dim staticIP As String = ValidationProcess.staticIP
            Dim serverIP As String = ValidationProcess.serverIP
            Dim newline As String = vbCrLf
            Dim myVersion As String = "Version:" + (ValidationProcess.GetAppSettings("TempVersion"))
            Dim us As String = "User ID: " + ValidationProcess.username
            Dim comp As String = "Company Name: " + ValidationProcess.companyname
            Dim vmsType As String = "Message Type: " + logType.ToString()
            Dim vmsMessage As String = "Message: " + messageText
            Dim vmsIP As String = "IP Address Client: " + staticIP.ToString()
            Dim vmsServerIP As String = "IP Address Server: " + serverIP.ToString()
            Dim extraParamsStr As String = String.Empty
            extraParamsStr = myVersion + newline + us + newline + comp + newline + vmsIP + newline + vmsServerIP + newline + vmsType + newline + vmsMessage + newline
            WriteToLog(extraParamsStr)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Clears the content of the log file
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub ClearLog()
        Dim fs As FileStream
        Dim AppPath As String = GetAppPath()
        CreateDirectory(AppPath + LOG_FOLDERNAME)
        AppPath += LOG_FOLDERNAME + String.Format(LOG_FILENAME, String.Empty)

        fs = New FileStream(AppPath, FileMode.Create, FileAccess.ReadWrite)
        fs.Close()
    End Sub
    ''' <summary>
    ''' Return the path of the executing Version of the Order Entry .exe file'
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAppPath() As String
        Dim lSystemPath As String = String.Empty

        Dim lAssemblyFile As New FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Return lAssemblyFile.Directory.FullName
    End Function

    <ThreadStatic()> Private Shared _loggingDirectoryError As Boolean

    ''' <summary>
    ''' Create dir on AppPath 
    ''' </summary>
    ''' <param name="dirName"></param>
    ''' <remarks></remarks>
    Public Shared Sub CreateDirectory(ByVal dirName As String)
        Try
            If Not Directory.Exists(dirName) Then
                Directory.CreateDirectory(dirName)
            End If
        Catch ex As Exception
            If Not _loggingDirectoryError Then
                _loggingDirectoryError = True
                Try
                    WriteToLog(Enumerations.LogType.ERROR, ex.Message + vbLf + ex.StackTrace.ToString())
                Finally
                    _loggingDirectoryError = False
                End Try
            End If
        End Try
    End Sub


    Public Shared Sub WritePerformanceLog(ByVal formType As String, ByVal callFunctionName As String, ByVal startOREndTime As String, ByVal duration As String, ByVal ParamArray extraParams() As String)
        Try
            Dim newline As String = vbCrLf

            Dim call_Type As String = "Type: " + formType
            Dim call_CallName As String = "Call Name: " + callFunctionName
            Dim call_Duration As String = "Duration: " + duration

            Dim logeMsg As String = String.Empty
            logeMsg = call_Type + newline + call_CallName + newline + startOREndTime + newline + call_Duration + newline
            WriteToLog(logeMsg)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Shared Sub CheckfileExists(ByVal filePath As String)
        If Not File.Exists(filePath) Then
            Dim w As New StreamWriter(filePath, True)
            w.Close()
        End If
    End Sub

#End Region

End Class
