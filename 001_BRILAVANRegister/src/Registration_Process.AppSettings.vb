' Reads one named value from an XML settings file beside the executing assembly, handles the
' form's buttons for testing a QuickBooks company-file connection and choosing that file, and
' pulls a product name out of a text log file. Both shared fetch functions find their files
' through the folder of the running assembly. Both log any exception through ApplicationLog and
' return an empty or unset string rather than raising it.
Imports System.IO
Imports System.Xml
Imports BRILAVAN.QBWrapper
Imports BRILAVAN.CommonClasses

Partial Public Class Registration_Process
    Inherits System.Windows.Forms.Form

#Region " INITIALISE "
    Public Enum AppSettingsKeys
        Version
    End Enum
    ''' <summary>
    ''' The enum member's name, e.g. "Version", is used as the child element name under the
    ''' ApplicationSettings root, and that element's inner text is returned. The result stays
    ''' String.Empty when the assembly file, the root or the element is missing, or when loading
    ''' throws.
    ''' </summary>
    Public Shared Function FetchAppSettings(ByVal key As AppSettingsKeys) As String
        Dim appDoc As XmlDocument = Nothing
        Dim appElemRoot, appElem As XmlElement
        Dim appSettingsInfo As FileInfo = Nothing
        Dim recordID As String = String.Empty
        Try
            Dim currentAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
            appDoc = New XmlDocument
            appSettingsInfo = New IO.FileInfo(currentAssembly.Location)
            If appSettingsInfo.Exists() Then
                appDoc.Load(appSettingsInfo.Directory.FullName() & "\\ApplicationSettings.xml")
                appElemRoot = appDoc("ApplicationSettings")
                If (Not appElemRoot Is Nothing) Then
                    ' The XmlElement indexer gives the first child element with this name, or
                    ' Nothing if there is none.
                    appElem = appElemRoot(key.ToString)
                    If Not appElem Is Nothing Then
                        recordID = appElem.InnerText.ToString
                    End If
                End If
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message & ex.StackTrace)
        Finally
            appDoc = Nothing
            appSettingsInfo = Nothing
        End Try
        Return recordID
    End Function
    Private Sub tpWelcome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
#End Region

#Region " Button Events "
    Private Sub btnTestConnection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTestConnection.Click
        Try
            ' The blank check uses the untrimmed text, so a value of only spaces passes it and
            ' reaches TestConnection as an empty string.
            If (txtQBCompanyFile.Text = String.Empty) Then
                txtQBCompanyFile.Focus()
                ValidationProcess.ShowInfoMsg("QB Company File should not be blank")
            Else
                ' No Finally block restores the cursor, so the success branch, the failure branch
                ' and the Catch each reset it themselves.
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                lblStatusOriginal.Text = "Connecting to QuickBooks..."
                If (erpmanager.TestConnection(APP_NAME, txtQBCompanyFile.Text.Trim)) Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    lblStatusOriginal.Text = "Test connection succeeded."
                    ValidationProcess.ShowInfoMsg("Test connection succeeded")
                Else
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    lblStatusOriginal.Text = "Test connection failed."
                    ValidationProcess.ShowErrMsg("Test connection failed")
                End If
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message & ex.StackTrace)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            lblStatusOriginal.Text = "Test connection failed."
            ValidationProcess.ShowErrMsg("Test connection failed")
        End Try
    End Sub
    Private Sub btnBrowsQBFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowsQBFile.Click
        Try
            Dim filePath As String = String.Empty
            ' The box receives FileName only when the dialog closes with OK.
            If OpenFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                filePath = OpenFileDialog.FileName
                txtQBCompanyFile.Text = filePath
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message & ex.StackTrace)
            ValidationProcess.ShowErrMsg(ex.Message)
        End Try
    End Sub

#End Region

#Region " PAGE EVENTS "

    Private Sub tpOriginal_Click(sender As Object, e As EventArgs) Handles tpOriginal.Click

    End Sub
#End Region

    ''' <summary>
    ''' Reads the log line by line and returns the text between the first "&lt;ProductName&gt;" and
    ''' the "&lt;/ProductName&gt;" after it. For "&lt;ProductName&gt;X&lt;/ProductName&gt;",
    ''' startIndex is 0 + 13 = 13 and endIndex is 14, so Substring(13, 1) gives "X". If no line has
    ''' the tag or the file is missing, prodName is never assigned and Nothing is returned.
    ''' </summary>
    Public Shared Function FetchQBVersion() As String
        Dim appSettingsInfo As FileInfo = Nothing
        Dim QBVersion As String = String.Empty
        Dim prodName As String, startIndex As Integer, contentLine As String, endIndex As Integer
        Try
            Dim currentAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
            appSettingsInfo = New IO.FileInfo(currentAssembly.Location)
            If appSettingsInfo.Exists() Then
                Dim fileName As String = appSettingsInfo.Directory.FullName() & "\\ApplicationLog\\ApplicationLog.txt"
                Using myFile As New StreamReader(fileName)
                    While Not InlineAssignHelper(contentLine, myFile.ReadLine()) Is Nothing
                        If (contentLine.Contains("<ProductName>")) Then
                            startIndex = contentLine.IndexOf("<ProductName>") + "<ProductName>".Length
                            ' If the closing tag is absent, endIndex is -1 and Substring throws;
                            ' the Catch logs it and the function returns Nothing.
                            endIndex = contentLine.IndexOf("</ProductName>", startIndex)
                            prodName = contentLine.Substring(startIndex, endIndex - startIndex)
                            Exit While
                        End If
                    End While

                End Using
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Exceptions, ex.Message & ex.StackTrace)
        Finally
        End Try
        Return prodName
    End Function

    ''' <summary>
    ''' Assigns and returns the same value so the While condition can read a line and test it in one
    ''' expression. ReadLine returns Nothing at end of file, which ends the loop.
    ''' </summary>
    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value
    End Function

End Class
