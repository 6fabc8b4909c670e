Imports System.IO
Imports Interop.QBFC8

''' <summary>
''' A fresh copy of the QuickBooks stand-in's sample company, open in QuickBooks (QB_COMPANY_FILE)
''' and in a session that an ERPDataManager holds, as the add-on's start hands one to the forms.
''' </summary>
Public Class Company
    Implements IDisposable

    Public ReadOnly Path As String
    Public ReadOnly Session As QBSessionManager
    Public ReadOnly Erp As ERPDataManager

    Public Sub New()
        Path = IO.Path.Combine(IO.Path.GetTempPath(), "company-" & Guid.NewGuid().ToString("N") & ".xml")
        File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SampleCompany.xml"), Path)
        Environment.SetEnvironmentVariable("QB_COMPANY_FILE", Path)
        Session = New QBSessionManager()
        Session.OpenConnection("", ValidationProcess.APPLICATION_NAME)
        Session.BeginSession(Path, ENOpenMode.omDontCare)
        Erp = New ERPDataManager(Session, 8, 0, "US")
    End Sub

    Public Function Record(kind As String, refNumber As String) As XElement
        Return XElement.Load(Path).Elements(kind & "Ret").First(Function(r) CStr(r.Element("RefNumber")) = refNumber)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Session.EndSession()
        Session.CloseConnection()
        File.Delete(Path)
    End Sub
End Class
