Imports BRILAVAN.CommonClasses
Imports Interop.QBFC8

' The handlers of frmRefund's events that no first-commit code handles, written after frmBatchSale
' and frmECheckDetails: the user PIN that starts a refund or void, the PayGuard token, the e-check
' reader, the help and vendor links.
Partial Public Class frmRefund
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' As frmBatchSale.ContinuePaymentTransaction: a user must be chosen and the PIN must match;
    ''' each wrong PIN counts, and past three the user's account is locked. Then tab 0 refunds the
    ''' checked credit memos by card (stored, swiped or PayGuard) or e-check, and tab 1 voids the
    ''' checked transactions.
    ''' </summary>
    Private Sub ContinuePaymentTransaction()
        If Not ValidationProcess.userselection AndAlso (cmbUserName.SelectedItem Is Nothing OrElse cmbUserName.SelectedItem.ToString() = "--Select--") Then
            ValidationProcess.ShowInfoMsg("Please select username from the list of users")
            Exit Sub
        End If
        If count > 3 Then
            If _servicemanager.Updateuserstatus(ValidationProcess.username.ToString) Then
                ValidationProcess.ShowInfoMsg("Your user Account has been locked")
            End If
        ElseIf String.IsNullOrEmpty(txtPinNumber.Text.Trim()) Then
            UpdateStats("Please enter PIN value to continue charging process", Color.Red, True)
        ElseIf ValidationProcess.ChragingPassword <> txtPinNumber.Text.Trim() Then
            count += 1
            UpdateStats("Please enter valid PIN number", Color.Red, True)
        Else
            pnlUserPin.Visible = False
            txtPinNumber.Text = String.Empty
            If tbRefund.SelectedIndex = 1 Then
                ChargeVoid()
            ElseIf ValidationListViewItem() Then
                ' The gateway component keeps the token choice of an earlier refund of this form.
                _iPayment.TRCValue = isProcessByTRC
                If cmbPaymentMethod.SelectedIndex = 1 Then
                    If Not isProcessByTRC Then
                        echeck = GetECheckInfo()
                        If echeck Is Nothing Then Exit Sub
                        ' RefundCreditCardAdd records the refund's payment type and last digits
                        ' from creditCardInfo: for an e-check, E-Check and the account number.
                        creditCardInfo = New CreditCardInformation With {.CardType = Enumerations.CreditCardTypes.ECheck.ToString(), .CreditCardNo = echeck.AccountNumber}
                    End If
                    ChargeCreditAmount(Enumerations.PaymentMode.ECheck)
                Else
                    If Not isProcessByTRC Then
                        creditCardInfo = GetCreditInformation()
                        If creditCardInfo Is Nothing Then Exit Sub
                    End If
                    ChargeCreditAmount(Enumerations.PaymentMode.CreditCard)
                End If
            End If
        End If
    End Sub

    Private Sub btnPinContinue_Click(sender As Object, e As EventArgs) Handles btnPinContinue.Click
        btnPinContinue.Enabled = False
        ContinuePaymentTransaction()
        btnPinContinue.Enabled = True
    End Sub

    Private Sub txtPinNumber_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPinNumber.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ContinuePaymentTransaction()
        End If
    End Sub

    Private Sub btnUserPinClose_Click(sender As Object, e As EventArgs) Handles btnUserPinClose.Click
        pnlUserPin.Visible = False
        txtPinNumber.Text = String.Empty
    End Sub

    ''' <summary>
    ''' The chosen user's PIN is the decrypted second column of the row whose UserID is the
    ''' encrypted name.
    ''' </summary>
    Private Sub cmbUserName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUserName.SelectedIndexChanged
        Try
            Dim userdetails() As DataRow = dsuserdetails.Tables(0).Select(String.Format("UserID='{0}'", encrypt.encrypt(cmbUserName.SelectedItem.ToString)))
            paymentComponent.ChargingUsername = cmbUserName.SelectedItem.ToString()
            ValidationProcess.ChragingPassword = encrypt.decrypt(userdetails(0).ItemArray(1).ToString())
            ValidationProcess.userselection = True
            ValidationProcess.username = cmbUserName.SelectedItem.ToString
            txtUserName.Text = cmbUserName.SelectedItem.ToString
            txtPinNumber.Focus()
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Err_Log, ex.Message & ex.StackTrace)
            ValidationProcess.userselection = False
        End Try
    End Sub

    ''' <summary>
    ''' As frmBatchSale: the customer's stored card fills the card panel, the preferred payment
    ''' method becomes the refund's payment type, a PayGuard choice is dropped, and the card and
    ''' e-check links open once there are customers.
    ''' </summary>
    Private Sub cmbCustomerJob_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCustomerJob.SelectedIndexChanged
        SetVisibilityToUCs(False, False, False)
        _iCustomerRetList = Loadcustomer1.myCustomerList
        strPaymentType = String.Empty
        If _iCustomerRetList IsNot Nothing AndAlso cmbCustomerJob.SelectedIndex >= 0 Then
            Dim customer As ICustomerRet = _iCustomerRetList.GetAt(cmbCustomerJob.SelectedIndex)
            If customer.PreferredPaymentMethodRef IsNot Nothing Then strPaymentType = customer.PreferredPaymentMethodRef.FullName.GetValue()
        End If
        AssignCustomerCreditCardInfo()
        lnkSwipeCCReader.Enabled = cmbCustomerJob.Items.Count > 0
        lnkSwipeECheck.Enabled = cmbCustomerJob.Items.Count > 0
        BindPayguard()
        MULTIPLEPAYGUARD = False
        Try
            GetccdatAvb1.cmbPayMethod.SelectedIndex = GetccdatAvb1.cmbPayMethod.FindStringExact(strPaymentType)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The void search reads the transaction mode from the hidden rbtCC/rbtACH: they follow the
    ''' payment method chosen.
    ''' </summary>
    Private Sub tbRefund_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tbRefund.SelectedIndexChanged
        SetVisibilityToUCs(False, False, False)
        rbtCC.Checked = cmbPaymentMethod.SelectedIndex <> 1
        rbtACH.Checked = cmbPaymentMethod.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Splits a PayGuard value: "token suffix" or "prefix token suffix".
    ''' </summary>
    Private Sub AssignTRCValue(ByVal value As String)
        oldTRCValue = value
        If value.Split(" "c).Length > 2 Then
            TRCPRefixValue = ValidationProcess.GetParsedTRCValue(value, paymentComponent.GatewayName, 0)
            TRCValueSuffix = ValidationProcess.GetParsedTRCValue(value, paymentComponent.GatewayName, 2)
            customerFieldValue = ValidationProcess.GetParsedTRCValue(value, paymentComponent.GatewayName, 1)
        Else
            TRCPRefixValue = String.Empty
            TRCValueSuffix = ValidationProcess.GetParsedTRCValue(value, paymentComponent.GatewayName, 1)
            customerFieldValue = ValidationProcess.GetParsedTRCValue(value, paymentComponent.GatewayName, 0)
        End If
        lblPayguard.Text = TRCValueSuffix
    End Sub

    ''' <summary>
    ''' Checking fetches the customer's PayGuard token (unless one was picked from several); a
    ''' customer without one is told so and the box unchecks itself.
    ''' </summary>
    Private Sub chkPayGuard_Click(sender As Object, e As EventArgs) Handles chkPayGuard.Click
        Try
            Cursor = Cursors.WaitCursor
            SetVisibilityToUCs(False, False, False)
            If chkPayGuard.Checked AndAlso Not MULTIPLEPAYGUARD Then
                Dim customerRet As ICustomerRet = erpDataManager.GetCustomerGivenCustomerName(cmbCustomerJob.Text)
                Dim value As String = _iPayment.FetchTRCvalue(customerRet, "TRC", paymentComponent.CompanyID.ToString(), paymentComponent.Databasename.ToString())
                If String.IsNullOrEmpty(value) Then
                    chkPayGuard.Checked = False
                    ValidationProcess.ShowInfoMsg("Customer has not been setup for PayGuard™.  Please enter payment account information.")
                Else
                    AssignTRCValue(value)
                End If
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Err_Log, ex.Message & ex.StackTrace)
            UpdateStats(ex.Message, Color.Red, True)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The refund goes by the token while the box is checked.
    ''' </summary>
    Private Sub chkPayGuard_CheckedChanged(sender As Object, e As EventArgs) Handles chkPayGuard.CheckedChanged
        isProcessByTRC = chkPayGuard.Checked
        If Not chkPayGuard.Checked Then lblPayguard.Text = String.Empty
    End Sub

    ''' <summary>
    ''' As frmECheckDetails: pick one of the customer's PayGuard tokens, which checking PayGuard then
    ''' uses; the label's colour tells how near its expiry is.
    ''' </summary>
    Private Sub btnMultiplePayguard_Click(sender As Object, e As EventArgs) Handles btnMultiplePayguard.Click
        Try
            frmMuliplePayGuard.Multiple_Payguard = String.Empty
            frmgetpayguard = New frmMuliplePayGuard(cmbCustomerJob.Text, _servicemanager, paymentComponent.Databasename.ToString(), paymentComponent.CompanyID.ToString(), True, True, lblPayguard.Text, oldTRCValue)
            If frmMuliplePayGuard.TRCEXISTS Then
                frmgetpayguard.ShowDialog()
                If frmMuliplePayGuard.Multiple_Payguard <> String.Empty Then
                    AssignTRCValue(frmMuliplePayGuard.Multiple_Payguard.ToString())
                    TRCindex = frmMuliplePayGuard.selectedpayguardindex
                    MULTIPLEPAYGUARD = True
                    Select Case frmMuliplePayGuard.Expirationcheck
                        Case "0" : lblPayguard.BackColor = Color.LightSalmon
                        Case "1" : lblPayguard.BackColor = Color.Yellow
                        Case "2" : lblPayguard.BackColor = Color.LightGreen
                        Case Else : lblPayguard.BackColor = Color.White
                    End Select
                End If
            Else
                UpdateStats("No PayGuard value for this customer", Color.Red, True)
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Err_Log, ex.Message & ex.StackTrace)
            UpdateStats(ex.Message, Color.Red, True)
        End Try
    End Sub

    Private Sub lblTRCHelp_MouseEnter(sender As Object, e As EventArgs) Handles lblTRCHelp.MouseEnter
        pnlTRC.Visible = True
    End Sub

    Private Sub lblTRCHelp_MouseLeave(sender As Object, e As EventArgs) Handles lblTRCHelp.MouseLeave
        pnlTRC.Visible = False
    End Sub

    Private Sub lnkQBLiveTraining_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkQBLiveTraining.LinkClicked
        ValidationProcess.ExeculteURL("http://www.vendorsite.example")
    End Sub

    Private Sub lnkIntregratedPayroll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkIntregratedPayroll.LinkClicked
        ValidationProcess.ExeculteURL("http://www.vendorsite.example")
    End Sub

    ''' <summary>
    ''' Toggles the e-check panel, as lnkSwipeCCReader does the card panel; the check reader is
    ''' polled once a second while it shows.
    ''' </summary>
    Private Sub lnkSwipeECheck_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSwipeECheck.LinkClicked
        If Not GetECHECKDATAvb1.Visible Then
            tmrForCheckReader.Enabled = True
            tmrForCheckReader.Interval = 1000
            lnkSwipeECheck.Text = SWIPEECHECK_OUT
            SetVisibilityToUCs(False, False, True)
            GetECHECKDATAvb1.txtBankRouteNo.Focus()
        Else
            tmrForCheckReader.Enabled = False
            tmrForCheckReader.Interval = 1
            SetVisibilityToUCs(False, False, False)
            lnkSwipeECheck.Text = SWIPEECHECK_IN
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' As frmBatchSale: a disconnected reader shows in the panel; other failures are only logged.
    ''' </summary>
    Private Sub tmrForCheckReader_Tick(sender As Object, e As EventArgs) Handles tmrForCheckReader.Tick
        Try
            CheckDevice()
        Catch cmExp As Runtime.InteropServices.COMException
            ApplicationLog.WriteToLog(Enumerations.LogType.Errors, cmExp.Message & cmExp.StackTrace)
            If cmExp.ErrorCode.ToString = "-2146820276" Then
                GetECHECKDATAvb1.lblECheckStatus.Text = "Device is disconnected."
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Errors, ex.Message & ex.StackTrace)
        End Try
    End Sub

End Class
