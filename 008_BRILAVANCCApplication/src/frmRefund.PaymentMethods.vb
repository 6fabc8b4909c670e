Imports System.Runtime.InteropServices
Imports BRILAVAN.CommonClasses
Imports BRILAVAN.CommonClasses.Enumerations
Imports BRILAVAN.QBLayer
Imports Interop.QBFC8

' The members of frmRefund that its other pieces use and that are missing: the delegates of its
' worker-thread calls and the helpers frmBatchSale holds under the same names.
Partial Public Class frmRefund
    Inherits System.Windows.Forms.Form

    Private Delegate Sub LoadCustomerValDelegate(ByVal _iCustomerRetList As ICustomerRetList)
    Private Delegate Sub DisplayCustomer(ByVal list As List(Of String))
    ''' <summary>
    ''' This matches the signature of DisplayPrgStatus.
    ''' </summary>
    Private Delegate Sub DisPrgStatusDeg(ByVal flag As Boolean)
    Private Delegate Sub RemoveVoidSuccessDelegate(ByRef lv As ListView)
    ''' <summary>
    ''' This matches RemoveSuccessRecord, which ChargeCreditAmount queues through BeginInvoke after
    ''' the refund loop.
    ''' </summary>
    Private Delegate Sub RemoveRefundeditemDelegate()

    ''' <summary>
    ''' As frmBatchSale.IsPaymentMethodNotExixt: the refund's payment type comes from the PayGuard
    ''' suffix when refunding by PayGuard, otherwise from the card type; True when QuickBooks lacks it.
    ''' </summary>
    Private Function IsPaymentMethodNotExixt(ByRef paymentType As String) As Boolean
        ' paymentType is ByRef, so the caller gets the name actually checked. ChargeCreditAmount
        ' puts that name in the failure text of each row.
        Try
            If isProcessByTRC Then
                ' When refunding by token, an empty suffix leaves paymentType as it was passed in.
                If Not String.IsNullOrEmpty(TRCValueSuffix) Then
                    ' RefundCreditCardAdd uses the same parse, so the name checked here matches
                    ' the method it posts to QuickBooks.
                    paymentType = ValidationProcess.parseAndGetReceivePmtMethod("X " & TRCValueSuffix, 2)
                End If
            ElseIf creditCardInfo IsNot Nothing AndAlso creditCardInfo.CardType IsNot Nothing Then
                paymentType = creditCardInfo.CardType.ToString()
            End If
            ' Spacing and case are ignored only for this one name, so "OTHER CREDITCARD" and
            ' "othercreditcard" both become "Other credit card". Any other name is compared as
            ' given.
            If paymentType.Replace(" ", "").ToUpper = "OTHERCREDITCARD" Then
                paymentType = "Other credit card"
            End If
            Return lstNotExistPaymentMethods.Contains(paymentType)
        Catch ex As Exception
            ' After a caught error the function ends without a Return, so it yields False and the
            ' refund goes ahead.
            ApplicationLog.WriteToLog(Enumerations.LogType.Err_Log, ex.Message & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' A change of payment method drops the PayGuard token chosen for the other method.
    ''' </summary>
    Private Sub BindPayguard()
        ' Clearing isProcessByTRC sends the next refund and its QuickBooks record through the
        ' typed card or bank fields instead of a token.
        chkPayGuard.Checked = False
        isProcessByTRC = False
        lblPayguard.Text = String.Empty
        customerFieldValue = String.Empty
        TRCValueSuffix = String.Empty
        TRCPRefixValue = String.Empty
    End Sub

    Private Sub LoadPaymentMethod()
        Dim qbf As New QBFunctions
        Dim GatewayPaymentMethod As String

        Dim dt As New DataTable
        dt.Columns.Add("Text", GetType(String))
        ' Each row holds the QuickBooks name as both its text and its value.
        dt.Columns.Add("Value", GetType(String))
        GetccdatAvb1.cmbPayMethod.Items.Clear()
        Dim paymentList As Interop.QBFC8.IPaymentMethodRetList = erpDataManager.GetPaymentMethods
        If paymentList IsNot Nothing Then
            Dim paymentMethod As Interop.QBFC8.IPaymentMethodRet
            For i As Integer = 0 To paymentList.Count - 1
                paymentMethod = paymentList.GetAt(i)
                ' Card brands, e-check, gift card and debit card names are dropped here by name,
                ' and again by the gateway method they map to. A name with no gateway mapping is
                ' dropped too.
                Select Case paymentMethod.Name.GetValue.ToUpper
                    Case CreditCardTypes.Visa.ToString.ToUpper
                        Continue For
                    Case CreditCardTypes.MasterCard.ToString.ToUpper
                        Continue For
                    Case CreditCardTypes.AmericanExpress.ToString.ToUpper
                        Continue For
                    Case "E-CHECK"
                        Continue For
                    Case "ECHECK"
                        Continue For
                    Case "GIFT CARD"
                        Continue For
                    Case "DEBIT CARD"
                        Continue For
                    Case Else
                        qbf = New QBFunctions()
                        GatewayPaymentMethod = qbf.GetPaymentMethod(paymentMethod.Name.GetValue)

                        If GatewayPaymentMethod IsNot Nothing Then
                            Select Case GatewayPaymentMethod.ToUpper
                                ' The empty Visa case adds no row, the same as the cases that
                                ' continue.
                                Case CreditCardTypes.Visa.ToString.ToUpper()
                                Case CreditCardTypes.MasterCard.ToString.ToUpper()
                                    Continue For
                                Case CreditCardTypes.AmericanExpress.ToString.ToUpper()
                                    Continue For
                                Case "E-CHECK"
                                    Continue For
                                Case "ECHECK"
                                    Continue For
                                Case "GIFT CARD"
                                    Continue For
                                Case "DEBIT CARD"
                                    Continue For
                                Case Else
                                    dt.Rows.Add(paymentMethod.Name.GetValue.ToString, paymentMethod.Name.GetValue.ToString)
                            End Select
                        End If
                End Select
            Next
            ' The table is bound only when it has rows. Otherwise the cleared Items list is left
            ' empty.
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                GetccdatAvb1.cmbPayMethod.DataSource = dt
                GetccdatAvb1.cmbPayMethod.DisplayMember = "Text"
                GetccdatAvb1.cmbPayMethod.ValueMember = "Value"
            End If
        Else
            ' With no list from QuickBooks, a fixed set of IPCommerce card types is offered
            ' instead.
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceAmericanExpress.ToString)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceDiscover)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceMasterCard)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceVisa)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceBMW)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceCarteBlanche)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceDeltaOrVisaElectron)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceDinersClubInternational)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.IPCommerceGoldCarte)
            GetccdatAvb1.cmbPayMethod.Items.Add(IPCommerceCardTypes.JCB)
        End If
        GetccdatAvb1.cmbPayMethod.SelectedIndex = 0
    End Sub

    Public Sub CheckDevice()
        Dim strPort As String

        ' This fills portNames. A failure there leaves portNames as it was.
        GetPortName()
        If (portNames Is Nothing) Then
            Exit Sub
        End If
        If (portNames.Length <= 0) Then
            Exit Sub
        End If

        ' A single port is shown as no reader found. With two or more ports, the second port
        ' listed is used.
        If (portNames.Length = 1) Then
            Me.GetECHECKDATAvb1.lblECheckStatus.ForeColor = Drawing.Color.Red
            Me.GetECHECKDATAvb1.picDeviceStatus.Image = My.Resources.MyResources.Copy_of_CheckReaderFail
        Else
            strPort = portNames(1).ToString
            Me.GetECHECKDATAvb1.lblECheckStatus.ForeColor = Drawing.Color.Green
            Me.GetECHECKDATAvb1.picDeviceStatus.Image = My.Resources.MyResources.CheckReaderPass

            Dim mc As Short

            ' The number after the first three characters picks the MSComm port, so "COM4" gives
            ' 4.
            mc = Convert.ToInt16(strPort.Substring(3))

            Try
                ' An open port is closed first so the new port number and settings can be applied.
                If (Me.GetECHECKDATAvb1.AxMSComm1.PortOpen) Then
                    Me.GetECHECKDATAvb1.AxMSComm1.PortOpen = False
                End If
                Me.GetECHECKDATAvb1.AxMSComm1.CommPort = mc
                ' The settings are 9600 baud, even parity, 7 data bits and 1 stop bit. RThreshold
                ' 1 raises the receive event for every character.
                Me.GetECHECKDATAvb1.AxMSComm1.Settings = "9600,E,7,1"
                Me.GetECHECKDATAvb1.AxMSComm1.RThreshold = 1
                Me.GetECHECKDATAvb1.AxMSComm1.PortOpen = True
            Catch cmExp As COMException
                ' A COM failure closes the port before the error is passed up to the caller.
                CloseConnection()
                Throw cmExp
            Catch exp As Exception
                Throw exp
            End Try
        End If

    End Sub

    Private Sub GetPortName()
        Try
            portNames = System.IO.Ports.SerialPort.GetPortNames()
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Errors, ex.Message & ex.StackTrace)
        End Try
    End Sub
    Public Sub CloseConnection()
        Try
            ' Errors while closing are only logged, so the caller is not interrupted.
            If (Me.GetECHECKDATAvb1.AxMSComm1.PortOpen) Then
                Me.GetECHECKDATAvb1.AxMSComm1.PortOpen = False
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Errors, ex.Message & ex.StackTrace)
        End Try
    End Sub

End Class
