' Adds two helpers to the batch sale form: one hands a card authorization code to erpDataManager
' to write onto a QuickBooks invoice, and the other walks checked list rows, scrolling to each
' light-green one with a one-second pause.
Option Explicit On
Imports BRILAVAN.CommonClasses
Imports BRILAVAN.CommonClasses.FuncHelper
Imports BRILAVAN.QBWrapper
Imports Interop.QBFC8
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Linq
Partial Public Class frmBatchSale
    Inherits System.Windows.Forms.Form

    Private Sub UpdateAuthCodetoInvoiceMemoField(ByVal invoiceRet As Interop.QBFC8.IInvoiceRet, ByVal TransactionId As String, ByVal AuthCode As String)
        Dim memoValue As String = String.Empty
        ' Without an auth code the invoice is left untouched.
        If Not AuthCode Is Nothing Then
            erpDataManager.UpdateAuthCodeToInvoice(invoiceRet, AuthCode, memoValue)
        End If
    End Sub

    Private Sub removeSucessItems(ByVal checkedItemCollection As System.Collections.Generic.List(Of ListViewItem))
        Try
            Dim i As ListViewItem
            For index As Integer = 0 To checkedItemCollection.Count - 1
                i = checkedItemCollection(index)

                If (i.BackColor = Color.LightGreen) Then
                    i.Focused = True
                    i.EnsureVisible()
                    ' Repainting before Sleep lets each row show while the UI thread is blocked.
                    Me.Update()
                    Threading.Thread.Sleep(1000)
                End If

            Next
        Catch ex As Exception
            ' An exception ends the loop early, but the final Update still runs.
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, ex.Message & ex.StackTrace)
        End Try
        Me.Update()
    End Sub

End Class
