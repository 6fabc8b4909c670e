' TEMPORARY, only so that 004 compiles before 009's ERPDataManager gets these members (issue 4,
' written by the lead in ERPDataManager.2.vb). The instance members take precedence over these as
' soon as they exist; delete this file then. Nothing here reads QuickBooks.
Imports System.Runtime.CompilerServices
Imports BRILAVAN.CommonClasses

Friend Module PendingERPDataManager
    <Extension()> Friend Function GetSalesReceipt(erp As ERPDataManager, refNumber As String) As Interop.QBFC8.ISalesReceiptRet
        Throw New NotImplementedException("ERPDataManager.GetSalesReceipt (issue 4)")
    End Function
    <Extension()> Friend Function GetINvoiceForGivenRefNo(erp As ERPDataManager, refNumber As String) As Interop.QBFC8.IInvoiceRet
        Throw New NotImplementedException("ERPDataManager.GetINvoiceForGivenRefNo (issue 4)")
    End Function
    <Extension()> Friend Function GetCreditMemoGivenRefNo(erp As ERPDataManager, refNumber As String) As Interop.QBFC8.ICreditMemoRet
        Throw New NotImplementedException("ERPDataManager.GetCreditMemoGivenRefNo (issue 4)")
    End Function
End Module
