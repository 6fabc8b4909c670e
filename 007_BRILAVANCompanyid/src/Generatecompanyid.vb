' Builds a company identifier from a company name and the next number returned by the service
' manager. One overload reads the name from the ERP company record, and the other takes it as a
' parameter. Both join the name's first two characters, the two characters just before its last
' one, and the fetched number. Any failure is logged and reported by returning Nothing instead of
' throwing.
Imports System.Security.Cryptography
Imports BRILAVAN.CommonClasses.Enumerations
Public Class Generatecompanyid
    Private sessionMgr As Interop.QBFC8.QBSessionManager
    Private _Qbmanager As CommonClasses.ERPDataManager
    Private _servicemanger As CommonClasses.Servicemanager
    Const BRILAVAN As String = "BRILAVAN"
    Dim dataconversion As CommonClasses.Encryption

    Sub New()
        _servicemanger = New CommonClasses.Servicemanager()
        _Qbmanager = New CommonClasses.ERPDataManager()
        dataconversion = New CommonClasses.Encryption()

    End Sub
    ''' <summary>
    ''' This function helps in generating companyid
    ''' </summary>
    ''' <returns>string</returns>
    Public Function generatecompanyid() As String
        Dim companyName As String
        Try

            Dim Companyfecth As Interop.QBFC8.ICompanyRet
            Try
                ' If the fetch fails, the method returns Nothing before any number is requested
                ' from the service manager.
                Companyfecth = _Qbmanager.GetCompanyid()
            Catch ex As Exception
                CommonClasses.ApplicationLog.WriteToLog(LogType.Error, ex.Message + ex.StackTrace)
                Return Nothing
            End Try
            ' If the record or its name is Nothing, companyName stays unset, so the Length call
            ' below throws and the outer handler returns Nothing.
            If Not Companyfecth Is Nothing Then
                If Not Companyfecth.CompanyName Is Nothing Then
                    companyName = Companyfecth.CompanyName.GetValue().ToString()
                End If
            End If
            ' The number is fetched before the name is sliced, so a name shorter than three
            ' characters still fetches a number and then returns Nothing.
            Dim NUMBER As String = _servicemanger.Fetchnextcompanyid()
            Dim len As Integer = companyName.Length - 1
            ' For "Acme Corp" (length 9), len is 8, so Substring(6, 2) gives "or" and the result
            ' is "Acor" followed by NUMBER.
            Dim companypart As String = companyName.Substring(0, 2).ToString() + companyName.Substring(len - 2, 2).ToString() + NUMBER
            Return companypart

        Catch ex As Exception
            CommonClasses.ApplicationLog.WriteToLog(LogType.Error, ex.Message + ex.StackTrace)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' This function helps in generating companyid
    ''' </summary>
    ''' <returns>string</returns>
    Public Function generatecompanyid(ByVal companyName As String) As String
        Try


            Dim NUMBER As String = _servicemanger.Fetchnextcompanyid()
            Dim len As Integer = companyName.Length - 1

            ' Length - 3 is the same start index as len - 2 in the other overload, so both
            ' overloads give the same ID for the same name.
            Dim companypart As String = companyName.Substring(0, 2).ToString() + companyName.Substring(companyName.Length - 3, 2).ToString() + NUMBER
            Return companypart
        Catch ex As Exception
            CommonClasses.ApplicationLog.WriteToLog(LogType.Error, ex.Message + ex.StackTrace)
            Return Nothing
        End Try
    End Function

End Class
