' Builds a database name by joining a fixed prefix, the company name and the first three
' characters of the company id, as a shared helper on the batch sale form.
Imports System.Data.SqlClient
Imports BRILAVAN.CommonClasses
Imports BRILAVAN.QBLayer
Imports BRILAVAN.QBWrapper
Imports iSA_Application.MainSplash
Imports BRILAVAN.CommonClasses.CommonUtility
Imports BRILAVAN.CCApplication.SPPlusCT
Imports Microsoft.Office.Interop
Partial Public Class frmBatchSale
    Inherits Form


    Public Shared Function BuildDatabaseName(ByVal Companyname As String, ByVal Companyid As String) As String
        Try
            Dim QSap As String = "BrilaVan"
            ' A Companyid shorter than three characters, or Nothing, throws here. For example,
            ' "Acme" with "12345" gives "BrilaVanAcme123".
            Dim CSap As String = QSap & Companyname & Companyid.Substring(0, 3).ToString
            Return CSap
        Catch ex As Exception
            ' Any failure is logged with its stack trace and yields Nothing instead of a name, so
            ' callers must check for Nothing before using the result.
            ApplicationLog.WriteToLog(Enumerations.LogType.SystemLog, ex.Message & ex.StackTrace)
            Return Nothing
        End Try
    End Function

End Class
