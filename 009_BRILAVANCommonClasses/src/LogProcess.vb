Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Cryptography
Imports System.Security.Principal
Imports System.Threading


''' <summary>
''' Shared static writers for two files next to the executing assembly: Log.txt, a running log, and
''' TempFile.txt, a one-line scratch file that is written once and read once.
''' </summary>
Public Class LogProcess
    ''' <summary>
    ''' Set by Open and written to by Close. It is Nothing when Open failed.
    ''' </summary>
    Private Shared _writer As StreamWriter = Nothing
    Shared _sharedLock As New Object()
    Private Shared _writerTemp As StreamWriter = Nothing
    ''' <summary>
    ''' Serializes WriteTempFile so concurrent callers do not interleave the open, write and close
    ''' of TempFile.txt.
    ''' </summary>
    Shared _sharedLockTemp As New Object()
#Region "Log per transaction in file"
    ''' <summary>
    ''' Opens Log.txt in a Log folder beside the assembly and writes a separator line. Any failure
    ''' is swallowed and leaves _writer at Nothing, which disables logging without raising an error.
    ''' </summary>
    Public Shared Function Open()
        Dim appendLog As Boolean = True
        Try
            ' Releases any previous writer first, which also writes its closing separator.
            Close()
            ' If GrantAccess throws, control goes straight to the Catch and the log stays closed.
            GrantAccess()
            Dim executingAsm As FileInfo = New FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
            Const fileName As String = "Log.txt"
            Dim directoryPath As String = executingAsm.Directory.FullName + "\Log"
            Dim directoryInfo As DirectoryInfo = New DirectoryInfo(directoryPath)
            If Not directoryInfo.Exists Then
                directoryInfo.Create()
            End If
            Dim fileInfo As FileInfo = New FileInfo(directoryPath + "\" + fileName)
            If fileInfo.Exists Then
                ' Files over 5 * 1024 * 1024 = 5,242,880 bytes are overwritten instead of appended
                ' to, so a 6 MB log starts over empty.
                If fileInfo.Length > 5 * 1024 * 1024 Then
                    appendLog = False
                End If
            Else
                ' The FileStream returned by Create is closed at once so the StreamWriter below
                ' can open the same file.
                fileInfo.Create().Close()
                Close()
            End If
            _writer = New StreamWriter(directoryPath + "\Log.txt", appendLog)
            _writer.WriteLine("------------------------------------------------")
        Catch ex As Exception
            _writer = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes a closing separator and closes the writer but keeps the reference. A second call
    ''' therefore writes to a closed writer, which throws inside the Try and is ignored.
    ''' </summary>
    Public Shared Function Close()
        Try
            If _writer IsNot Nothing Then
                _writer.WriteLine("------------------------------------------------")
                _writer.Close()
            End If
        Catch ex As Exception
            ' ignored
        End Try
    End Function


#End Region
#Region "One time Temporary log file"

    ''' <summary>
    ''' Deletes any existing TempFile.txt, then opens it for overwrite. A failure sets _writerTemp
    ''' to Nothing, and WriteTempFile turns that into an IOException.
    ''' </summary>
    Public Shared Function OpenTemp()
        Dim appendLog As Boolean = True
        Try
            CloseTemp()
            Dim executingAsm As FileInfo = New FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
            Const fileName As String = "TempFile.txt"
            Dim directoryPath As String = executingAsm.Directory.FullName
            Dim directoryInfo As DirectoryInfo = New DirectoryInfo(executingAsm.Directory.FullName)
            If Not directoryInfo.Exists Then
                directoryInfo.Create()
            End If
            Dim fileInfo As FileInfo = New FileInfo(directoryPath + "\" + fileName)
            If fileInfo.Exists Then
                fileInfo.Delete()
                CloseTemp()
            End If
            _writerTemp = New StreamWriter(directoryPath + "\TempFile.txt", False)
        Catch ex As Exception
            _writerTemp = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Each call recreates the file and writes one line, so the file holds only the latest message.
    ''' Any failure closes the writer and rethrows to the caller.
    ''' </summary>
    Public Shared Sub WriteTempFile(ByVal message As String)
        SyncLock _sharedLockTemp
            Try
                OpenTemp()
                If _writerTemp IsNot Nothing Then
                    _writerTemp.WriteLine(message)
                    _writerTemp.Flush()
                    _writerTemp.Close()
                Else
                    Throw New IOException("The temporary file could not be opened.")
                End If
                CloseTemp()
            Catch ex As Exception
                CloseTemp()
                Throw
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Reads the first line and then deletes the file, so each written value can be read only once.
    ''' </summary>
    Public Shared Function ReadTemp() As String
        Dim appendLog As Boolean = True
        Dim Reader As StreamReader = Nothing
        ' Returned as is when the file does not exist or the read fails before assignment.
        Dim referenceNumber As String = "true"
        Try
            CloseTemp()
            Dim executingAsm As FileInfo = New FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
            Const fileName As String = "TempFile.txt"
            Dim directoryPath As String = executingAsm.Directory.FullName
            Dim directoryInfo As DirectoryInfo = New DirectoryInfo(executingAsm.Directory.FullName)
            Dim fileInfo As FileInfo = New FileInfo(directoryPath + "\" + fileName)
            If fileInfo.Exists Then
                Reader = New StreamReader(directoryPath + "\TempFile.txt")
                ' ReadLine returns Nothing for an empty file.
                referenceNumber = Reader.ReadLine()
                Reader.Close()
                fileInfo.Delete()
            End If
            CloseTemp()
            Return referenceNumber
        Catch ex As Exception
            _writerTemp = Nothing
            Return referenceNumber
        End Try
    End Function
    ''' <summary>
    ''' Adds an allow rule for the world SID (Everyone) with full control on the parent of the
    ''' assembly's folder. ContainerInherit with ObjectInherit covers subfolders and files, and
    ''' NoPropagateInherit limits that to direct children. There is no Try, so a failure throws to
    ''' the caller.
    ''' </summary>
    Public Shared Function GrantAccess() As Boolean
        Dim executingAsm As FileInfo = New FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Dim directoryPath As String = executingAsm.Directory.Parent.FullName
        Dim dInfo As New DirectoryInfo(directoryPath)

        Dim dSecurity As DirectorySecurity = dInfo.GetAccessControl()

        dSecurity.AddAccessRule(New FileSystemAccessRule(New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing), FileSystemRights.FullControl, InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.NoPropagateInherit, AccessControlType.Allow))

        dInfo.SetAccessControl(dSecurity)

        Return True
    End Function

    ''' <summary>
    ''' Closes the temp writer if one exists, but keeps the reference. Errors are ignored.
    ''' </summary>
    Public Shared Function CloseTemp()
        Try
            If _writerTemp IsNot Nothing Then

                _writerTemp.Close()
            End If
        Catch ex As Exception
            ' ignored
        End Try
    End Function

#End Region
End Class
