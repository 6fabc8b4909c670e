' Implements a credit-card detail form that checks whether a chosen payment method is in a list of
' missing methods, deletes the current transaction through the ERP data manager, and checks for
' stored PayGuard card tokens. IsPaymentMethodNotExixt normalizes strPaymentType and looks it up
' in lstNotExistPaymentMethods. The delete handler picks receive payment or sales receipt from the
' shared FrmSelections value. On success it sets the shared isDelete flag before closing.
Imports BRILAVAN.CommonClasses
Imports System.Threading
Imports MTLIB
Imports BRILAVAN.CommonClasses.PaymentComponent.SyncDelegates

Partial Public Class frmCCDetail
    Inherits System.Windows.Forms.Form

    Public eRPDataManager As ERPDataManager
    Private txtID, defaultTRCValue As String
    Private service_mgr As Servicemanager
    Private Const AMERICANEXPRESS As String = "AmericanExpress"
    ''' <summary>
    ''' Names looked up verbatim by IsPaymentMethodNotExixt, so entries must match its spacing and
    ''' casing exactly.
    ''' </summary>
    Private lstNotExistPaymentMethods As List(Of String)
    Private strPaymentType As String
    ''' <summary>
    ''' Shared, so every instance of the form reads the same transaction kind; it decides which type
    ''' the delete handler removes.
    ''' </summary>
    Public Shared Property FrmSelections As Enumerations.TransactionType
    ''' <summary>
    ''' Shared flag set only after a successful delete, so it outlives the form that closed.
    ''' </summary>
    Private Shared isDelete As Boolean

    Friend WithEvents chkProcessByTRC As System.Windows.Forms.CheckBox
    Friend WithEvents txtCustomerID As System.Windows.Forms.TextBox
    Friend WithEvents cmbCreditCardType As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Returns False when an exception is logged, because a VB Boolean function that falls off its
    ''' end returns its default; this includes paymentType still being Nothing at the Replace call.
    ''' </summary>
    Private Function IsPaymentMethodNotExixt(ByRef paymentType As String) As Boolean
        Try
            If chkProcessByTRC.Checked Then
                If Not String.IsNullOrEmpty(lblPayGuard.Text) Then
                    paymentType = ValidationProcess.parseAndGetReceivePmtMethod("X " + lblPayGuard.Text, 2)
                    ' MasterCard and AmericanExpress are padded with one space on each side before
                    ' the lookup, while other types pass unchanged.
                    If strPaymentType = "MasterCard" Then
                        paymentType = " MasterCard "
                    ElseIf strPaymentType = AMERICANEXPRESS Then
                        paymentType = " AmericanExpress "
                    Else
                        paymentType = strPaymentType
                    End If
                End If
            Else
                If Not String.IsNullOrEmpty(cmbCreditCardType.Text) Then
                    If strPaymentType = "MasterCard" Then
                        paymentType = " MasterCard "
                    ElseIf strPaymentType = AMERICANEXPRESS Then
                        paymentType = " AmericanExpress "
                    Else
                        paymentType = strPaymentType
                    End If
                End If
            End If
            ' Catches any spacing or casing of the name, e.g. " Other Credit Card " becomes
            ' OTHERCREDITCARD, and replaces it with the single form "Other credit card".
            If paymentType.Replace(" ", "").ToUpper = "OTHERCREDITCARD" Then
                paymentType = "Other credit card"
            End If

            Return lstNotExistPaymentMethods.Contains(paymentType)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ApplicationLog, ex.Message + ex.StackTrace)
        End Try

    End Function

    Private Sub btnDeleteReceivePayment_Click(sender As Object, e As EventArgs)
        Dim errMesage As String = String.Empty
        Try
            ' Any FrmSelections value other than ReceivePayment falls through to deleting a sales
            ' receipt.
            If FrmSelections = Enumerations.TransactionType.ReceivePayment Then
                If MessageBox.Show("Are you sure you want to delete the receive payment in QB?", "Northwind Merchant Edition SP", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    If eRPDataManager.DeleteTransactionForGivenTxnID(txtID, Interop.QBFC8.ENTxnDelType.tdtReceivePayment, errMesage) Then
                        ValidationProcess.ShowInfoMsg("your receive payment has been deleted.")
                        isDelete = True
                        Me.Close()
                    Else
                        ValidationProcess.ShowInfoMsg("Deletion failed: " & errMesage)
                    End If
                End If
            Else
                If MessageBox.Show("Are you sure you want to delete the sales receipt in QB?", "Northwind Merchant Edition SP", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    If eRPDataManager.DeleteTransactionForGivenTxnID(txtID, Interop.QBFC8.ENTxnDelType.tdtSalesReceipt, errMesage) Then
                        ValidationProcess.ShowInfoMsg("your sales receipt has been deleted.")
                        isDelete = True
                        Me.Close()
                    Else
                        ValidationProcess.ShowInfoMsg("Deletion failed: " & errMesage)
                    End If
                End If
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ApplicationLog, ex.Message + ex.StackTrace)
            ValidationProcess.ShowInfoMsg("Deletion failed: " & ex.Message)
        End Try
    End Sub

    Private Sub pnlTRC_Paint(sender As Object, e As PaintEventArgs)

    End Sub

    ''' <summary>
    ''' The form is built but never shown; only whether its token list holds at least one item after
    ''' construction is read before it is disposed.
    ''' </summary>
    Private Function PayGaurd_Check_with_Database() As Boolean

        ' Clears the shared multiple-PayGuard value so nothing left by an earlier lookup carries
        ' into this one.
        frmMuliplePayGuard.Multiple_Payguard = String.Empty
        Dim isExist As Boolean
        Dim form As New frmMuliplePayGuard(txtCustomerID.Text, service_mgr, paymentComponent.Databasename.ToString, paymentComponent.CompanyID.ToString, True, False, lblPayGuard.Text, defaultTRCValue)
        If Not form.lstcarddatatoken.Items.Count < 1 Then
            isExist = True
        Else
            isExist = False
        End If
        form.Dispose()
        Return isExist
    End Function

    ''' <summary>
    ''' Checking and unchecking both restart the transaction.
    ''' </summary>
    Private Sub chkChipCardReader_CheckedChanged(sender As Object, e As EventArgs)
        startTransaction()
    End Sub

    Private Delegate Sub clearDispatcher()
    Private Delegate Sub deviceListDispatcher(deviceList As List(Of MTDeviceInformation))
    Private Delegate Sub updateDisplayDispatcher(text As String)
    Private Delegate Sub updateStateDispatcher(state As MTConnectionState)
    Private Delegate Sub userSelectionsDisptacher(title As String, selectionList As List(Of String), timeout As Long)

End Class
