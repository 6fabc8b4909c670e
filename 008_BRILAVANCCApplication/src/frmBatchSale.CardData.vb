' Collects and checks payment input for the batch sale form and keeps the card reader and check
' reader status current. GetCCInfo copies the GetccdatAvb1 control into a CreditCardInformation.
' It reports the first failed rule through updateStatus and returns Nothing. ValidaitonFields
' checks the GetECHECKDATAvb1 e-check fields in the same way, but reports through
' ValidationProcess.ShowErrMsg. Two timers poll the hardware: tmrCCTimer shows the USB reader's
' port state, and tmrForCheckReader calls CheckDevice, which lists serial ports into the shared
' portNames array and reopens AxMSComm1 on one of them. The other handlers keep the result grid's
' check boxes, column widths and TRC/PayGuard values in line with chkProcessByTRC, chkSelectAll
' and chkCustomerName, and choose the visible user control through SetVisibilityToUCs.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System.Xml.XPath
Imports System.Data.SqlClient
Imports System.Management
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Decimal
Imports MTSCRANET
Imports System.ComponentModel
Imports System.Data
Imports System.IO
Imports System.IO.File
Imports System.Web.Services.Protocols
Imports BRILAVAN.CommonClasses
Imports System.IO.Stream '1.1.0.12--9688
Imports System.IO.MemoryStream '1.1.0.12--9688
Imports BRILAVAN.QBLayer
Imports BRILAVAN.QBWrapper
Imports Interop.QBFC8


Partial Public Class frmBatchSale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a card entity from the card entry control, checking fields in a fixed order and
    ''' stopping at the first failure. That failure is shown in red through updateStatus and Nothing
    ''' is returned, so callers must test for Nothing before using the result. The expiry fields are
    ''' written more than once; the values left at the end come from the last assignments.
    ''' </summary>
    Public Function GetCCInfo() As CreditCardInformation
        Dim CreditCardEntity As CreditCardInformation = Nothing
        CreditCardEntity = New CreditCardInformation()

        ' The emptiness test is on the raw text, but the stored number is trimmed, so leading or
        ' trailing spaces stay in the number while it is checked.
        If (Me.GetccdatAvb1.GetCCNO.Length = 0) Then
            updateStatus("Please enter the credit card number.", Drawing.Color.Red)
            Return Nothing
        End If
        CreditCardEntity.CreditCardNo = Me.GetccdatAvb1.GetCCNO.Trim()

        ' Only the lower bound is enforced here: a number shorter than 13 characters is rejected,
        ' and longer ones pass on to the expiry checks.
        If (Me.GetccdatAvb1.GetCCNO.Length < 13) Then
            updateStatus("Credit card number should be between 13-16 digits.", Drawing.Color.Red)
            Return Nothing
        End If
        CreditCardEntity.CreditCardNo = Me.GetccdatAvb1.GetCCNO.Trim()

        If Not (Me.GetccdatAvb1.nudExpMonth.Text.Length > 0) Then
            updateStatus("Please enter expiry month.", Drawing.Color.Red)
            Return Nothing
        End If
        ' Pads a single-digit month to two characters, so a value of 3 becomes "03", while 11
        ' stays "11".
        CreditCardEntity.ExpMonth = CStr(IIf(Me.GetccdatAvb1.nudExpMonth.Value.ToString().Length >= 2, Me.GetccdatAvb1.nudExpMonth.Value, String.Concat("0", Me.GetccdatAvb1.nudExpMonth.Value)))

        If Not (Me.GetccdatAvb1.nudExpYear.Text.Length > 0) Then
            updateStatus("Please enter expiry year.", Drawing.Color.Red)
            Return Nothing
        End If
        ' A year whose text has four or more digits is cut to characters 3 and 4, giving a
        ' two-digit year; a shorter value is stored as it stands.
        CreditCardEntity.ExpYear = CStr(IIf(Me.GetccdatAvb1.nudExpYear.Value.ToString().Length >= 4, Me.GetccdatAvb1.nudExpYear.Value.ToString().Substring(2, 2), Me.GetccdatAvb1.nudExpYear.Value))

        ' Month must lie in 1 to 12 inclusive; 0 or 13 is rejected here, even though the padding
        ' above has already run.
        If (Me.GetccdatAvb1.nudExpMonth.Value < 1 Or Me.GetccdatAvb1.nudExpMonth.Value > 12) Then
            updateStatus("Credit card expiry month is invalid.", Drawing.Color.Red)
            Return Nothing
        End If
        CreditCardEntity.ExpMonth = CStr(IIf(Me.GetccdatAvb1.nudExpMonth.Value.ToString().Length >= 2, Me.GetccdatAvb1.nudExpMonth.Value, String.Concat("0", Me.GetccdatAvb1.nudExpMonth.Value)))

        ' The year must fall in 1000 to 3000 inclusive before the comparison with today's date is
        ' made.
        If (Me.GetccdatAvb1.nudExpYear.Value < 1000 Or Me.GetccdatAvb1.nudExpYear.Value > 3000) Then
            updateStatus("Credit card expiry year is invalid.", Drawing.Color.Red)
            Return Nothing
        End If
        CreditCardEntity.ExpYear = CStr(IIf(Me.GetccdatAvb1.nudExpYear.Value.ToString() >= 4, Me.GetccdatAvb1.nudExpYear.Value.ToString().Substring(2, 2), Me.GetccdatAvb1.nudExpYear.Value))

        ' A past year fails outright. Within the current year, a month before the current one
        ' fails: for example, month 5 when today's month is 7 is rejected. The same month 5 in a
        ' later year passes, because the inner test also requires the year to be the current one.
        If (Me.GetccdatAvb1.nudExpYear.Value < DateTime.Today.Date.Year) Then
            updateStatus("Please check the expiry year.", Drawing.Color.Red)
            Return Nothing
        ElseIf (Me.GetccdatAvb1.nudExpMonth.Value < DateTime.Today.Date.Month) Then
            If (Me.GetccdatAvb1.nudExpMonth.Value < DateTime.Today.Date.Month And Me.GetccdatAvb1.nudExpYear.Value = DateTime.Today.Date.Year) Then
                updateStatus("Please check the expiry month.", Drawing.Color.Red)
                Return Nothing
            End If
        End If

        If Not (Me.GetccdatAvb1.nudExpMonth.Text.Length > 0) Then
            updateStatus("Credit card expiry month is Empty.", Drawing.Color.Red)
            Return Nothing
        End If

        If (Me.GetccdatAvb1.txtCardHolderName.Text.Length = 0) Then
            updateStatus("Please enter the Card holder name.", Drawing.Color.Red)
            Return Nothing
        End If

        ' Card holder name and CVC are copied without trimming, and the CVC is not checked here,
        ' so it may be empty.
        CreditCardEntity.CardHolderName = Me.GetccdatAvb1.txtCardHolderName.Text
        CreditCardEntity.CardVerificationCode = Me.GetccdatAvb1.txtCVCCode.Text
        ' Address and zip are stored as String.Empty when the box is empty, so later code always
        ' gets a string rather than Nothing.
        If (Me.GetccdatAvb1.txtAddress.Text.Length = 0) Then
            CreditCardEntity.CustAddress = String.Empty
        Else
            CreditCardEntity.CustAddress = Me.GetccdatAvb1.txtAddress.Text
        End If
        If (Me.GetccdatAvb1.txtZip.Text.Length = 0) Then
            CreditCardEntity.CustZipCode = String.Empty
        Else
            CreditCardEntity.CustZipCode = Me.GetccdatAvb1.txtZip.Text
        End If
        ' CardType comes from the form-level strPaymentType, not from the combo's text. It is only
        ' set when the pay method combo has items; otherwise it keeps whatever the new entity
        ' started with.
        If (Me.GetccdatAvb1.cmbPayMethod.Items.Count > 0) Then
            CreditCardEntity.CardType = strPaymentType
        End If
        Return CreditCardEntity
    End Function

    ''' <summary>
    ''' Returns the card type to use and may write it back as the customer's preferred payment
    ''' method. When cardType is empty or differs from the combo text, the customer is found and
    ''' updated; the type is returned only if that update succeeds. If it fails, or the combo is
    ''' empty, the function ends without assigning its result and so returns Nothing.
    ''' </summary>
    Private Function ValidateAndGetCreditCardType(ByVal cardType As String) As String
        Dim customerRet As ICustomerRet = Nothing
        Dim paymentType As String = String.Empty

        If (cardType = String.Empty Or cardType <> Me.GetccdatAvb1.cmbPayMethod.Text) Then
            If (Me.GetccdatAvb1.cmbPayMethod.Items.Count > 0) Then
                paymentType = strPaymentType
                Try
                    ' The customer is first looked up by the combo's selected index in the cached
                    ' list. Any exception, such as a missing list or an index of -1, falls back to
                    ' a lookup by the combo's text.
                    customerRet = _iCustomerRetList.GetAt(Me.cmbCustomerJob.SelectedIndex)
                Catch ex As Exception
                    customerRet = ERPDataManager.GetCustomerGivenCustomerName(Me.cmbCustomerJob.Text)
                End Try
                If customerRet IsNot Nothing Then
                    ' ListID, FullName and EditSequence are passed together with the new payment
                    ' type. The modify call reports success as a Boolean, and only a True result
                    ' sets the return value.
                    If ERPDataManager.ModifyCustomerPreferedPaymentMethod(customerRet.ListID.GetValue(), customerRet.FullName.GetValue(), customerRet.EditSequence.GetValue(), paymentType) Then
                        ValidateAndGetCreditCardType = paymentType
                    End If
                End If
            End If
        Else
            ValidateAndGetCreditCardType = cardType
        End If
    End Function

    ''' <summary>
    ''' Runs on each tmrCCTimer tick. It shows the reader image for the current PortOpen state and
    ''' mirrors it in PaymentComponent.CardReader_Status. Then it sets PortOpen to True, so the next
    ''' tick shows whether that open worked. Errors are only logged, so a failing reader does not
    ''' stop the timer.
    ''' </summary>
    Private Sub tmrCCTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCCTimer.Tick
        Try
            If Not Me.GetccdatAvb1.AxUSBHID1.PortOpen Then
                Me.GetccdatAvb1.picDeviceStatus.Image = My.Resources.MyResources.CCReaderFail
                PaymentComponent.CardReader_Status = False
            Else
                Me.GetccdatAvb1.picDeviceStatus.Image = My.Resources.MyResources.CCReaderSuccess
                PaymentComponent.CardReader_Status = True
            End If
            Me.GetccdatAvb1.AxUSBHID1.PortOpen = True
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Errors, ex.Message & ex.StackTrace)
        Finally
        End Try
        ' Pumps pending window messages so the status image repaints between ticks.
        Application.DoEvents()
    End Sub

#Region "ECheck"

    ''' <summary>
    ''' Checks the e-check fields in order and stops at the first missing one. It shows a message
    ''' and moves focus to that box. Routing and account numbers are always required, plus either a
    ''' Social Security number or a license number. For example, with no SSN and an empty license
    ''' number, the third branch fires and focus goes to the SSN box. When there is an SSN, the
    ''' license fields are not checked at all.
    ''' </summary>
    Private Function ValidaitonFields() As Boolean
        If (Me.GetECHECKDATAvb1.txtBankRouteNo.Text.Length = 0) Then
            ValidationProcess.ShowErrMsg("Bank routing number is mandatory")
            Me.GetECHECKDATAvb1.txtBankRouteNo.Focus()
            Return False
        ElseIf (Me.GetECHECKDATAvb1.txtAccountNo.Text.Length = 0) Then
            ValidationProcess.ShowErrMsg("Account number is mandatory")
            Me.GetECHECKDATAvb1.txtAccountNo.Focus()
            Return False
        ElseIf (Me.GetECHECKDATAvb1.txtSocialSecurityNo.Text.Length = 0 And Me.GetECHECKDATAvb1.txtLicenseNo.Text.Length = 0) Then
            ValidationProcess.ShowErrMsg("Social Security # or License # is mandatory")
            Me.GetECHECKDATAvb1.txtSocialSecurityNo.Focus()
            Return False
        ElseIf (Me.GetECHECKDATAvb1.txtSocialSecurityNo.Text.Length <= 0) Then
            If (Me.GetECHECKDATAvb1.txtLicenseNo.Text.Length = 0 And Me.GetECHECKDATAvb1.txtLicenseState.Text.Length = 0) Then
                ValidationProcess.ShowErrMsg("License # and LicenseState is mandatory")
                Me.GetECHECKDATAvb1.txtLicenseNo.Focus()
                Return False
            ElseIf (Me.GetECHECKDATAvb1.txtLicenseNo.Text.Length = 0) Then
                ValidationProcess.ShowErrMsg("License # is mandatory")
                Me.GetECHECKDATAvb1.txtLicenseNo.Focus()
                Return False
            ElseIf (Me.GetECHECKDATAvb1.txtLicenseState.Text.Length = 0) Then
                ValidationProcess.ShowErrMsg("LicenseState is mandatory")
                Me.GetECHECKDATAvb1.txtLicenseState.Focus()
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Toggles the e-check entry panel. If the customer combo is empty it does nothing but show a
    ''' status message. Opening the panel hides the transaction help label, starts the check reader
    ''' poll at 1000 ms and relabels the link with SWIPEECHECK_OUT. Closing it stops the poll and
    ''' restores the label and the help text.
    ''' </summary>
    Private Sub lnkSwipeECheck_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSwipeECheck.LinkClicked
        Me.Loadcustomer1.Visible = False
        If (Me.cmbCustomerJob.Items.Count <= 0) Then
            updateStatus("Customer & job list is empty. Please load the customer list.", Drawing.Color.Red)
            Exit Sub
        End If
        If (Me.GetECHECKDATAvb1.Visible = False) Then
            Me.lblTransHelp.Visible = False

            Me.tmrForCheckReader.Enabled = True
            Me.tmrForCheckReader.Interval = 1000

            Me.GetECHECKDATAvb1.Visible = True
            Me.GetECHECKDATAvb1.txtBankRouteNo.Focus()
            Me.lnkSwipeECheck.Text = SWIPEECHECK_OUT
        Else

            ' The help label comes back only when the grid has more than 8 columns and column 7 is
            ' visible, the same rule used in lblTRCHelp_MouseLeave.
            If Not Me.grdResult Is Nothing Then
                If (Me.grdResult.Columns.Count > 8) Then
                    If Me.grdResult.Columns(7).Visible Then
                        Me.lblTransHelp.Visible = True
                    End If
                End If
            End If
            Me.tmrForCheckReader.Enabled = False
            Me.tmrForCheckReader.Interval = 1
            Me.GetECHECKDATAvb1.Visible = False
            Me.lnkSwipeECheck.Text = SWIPEECHECK_IN
        End If

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Polls the check reader through CheckDevice once per timer interval. COM errors are logged,
    ''' and only the one with the listed error code changes the status label to a disconnected
    ''' message. All other exceptions are dropped without logging so the timer keeps running.
    ''' </summary>
    Private Sub tmrForCheckReader_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrForCheckReader.Tick
        Try
            CheckDevice()
        Catch cmExp As COMException
            ApplicationLog.WriteToLog(Enumerations.LogType.Errors, cmExp.Message & cmExp.StackTrace)
            If (cmExp.ErrorCode.ToString = "-2146820276") Then
                GetECHECKDATAvb1.lblECheckStatus.ForeColor = Drawing.Color.Red
                GetECHECKDATAvb1.lblECheckStatus.Text = "Device is disconnected."
            End If
        Catch ex As Exception

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the serial port list and shows the check reader's state. With no ports it leaves
    ''' the display unchanged. With exactly one port it shows the fail image. With two or more it
    ''' takes the second entry (index 1), shows the pass image and reopens AxMSComm1 on that port.
    ''' </summary>
    Public Sub CheckDevice()
        Dim strPort As String

        GetPortName()
        If (portNames Is Nothing) Then
            Exit Sub
        End If
        If (portNames.Length <= 0) Then
            Exit Sub
        End If

        If (portNames.Length = 1) Then
            Me.GetECHECKDATAvb1.lblECheckStatus.ForeColor = Drawing.Color.Red
            Me.GetECHECKDATAvb1.picDeviceStatus.Image = My.Resources.MyResources.Copy_of_CheckReaderFail
        Else
            strPort = portNames(1).ToString
            Me.GetECHECKDATAvb1.lblECheckStatus.ForeColor = Drawing.Color.Green
            Me.GetECHECKDATAvb1.picDeviceStatus.Image = My.Resources.MyResources.CheckReaderPass

            Dim mc As Short

            ' Reads the digits from position 3 of the port name, so "COM3" gives 3 and "COM12" gives 12.
            mc = Convert.ToInt16(strPort.Substring(3))

            ' The port is closed before CommPort is reassigned and opened again on each tick. The
            ' settings string sets 9600 baud, even parity, 7 data bits and 1 stop bit. RThreshold
            ' 1 raises a receive event for each character that arrives.
            Try
                If (Me.GetECHECKDATAvb1.AxMSComm1.PortOpen) Then
                    Me.GetECHECKDATAvb1.AxMSComm1.PortOpen = False
                End If
                Me.GetECHECKDATAvb1.AxMSComm1.CommPort = mc
                Me.GetECHECKDATAvb1.AxMSComm1.Settings = "9600,E,7,1"
                Me.GetECHECKDATAvb1.AxMSComm1.RThreshold = 1
                Me.GetECHECKDATAvb1.AxMSComm1.PortOpen = True
            Catch cmExp As COMException
                ' A COM failure closes the port and is rethrown, so tmrForCheckReader_Tick can
                ' check its error code and update the status label.
                CloseConnection()
                Throw cmExp
            Catch exp As Exception
                Throw exp
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Fills the shared portNames array used by CheckDevice. If listing fails, the error is logged
    ''' and portNames keeps its previous value, which may still be Nothing.
    ''' </summary>
    Private Sub GetPortName()
        Try
            portNames = System.IO.Ports.SerialPort.GetPortNames()
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Errors, ex.Message & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Closes AxMSComm1 only if it is open. Errors are logged and not raised, so callers such as
    ''' the COM error path in CheckDevice can call it in any state.
    ''' </summary>
    Public Sub CloseConnection()
        Try
            If (Me.GetECHECKDATAvb1.AxMSComm1.PortOpen) Then
                Me.GetECHECKDATAvb1.AxMSComm1.PortOpen = False
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Errors, ex.Message & ex.StackTrace)
        End Try
    End Sub

#End Region ' ECheck

#Region "Functions which are used for Data Reading from Card, Carddeteted, Create Card"
    ''' <summary>
    ''' Shows a message on the search status label in the given colour. Passing visible as False
    ''' hides the label but still stores the text.
    ''' </summary>
    Private Sub updateStatus(ByVal msg As String, ByVal clr As Drawing.Color, Optional ByVal visible As Boolean = True)
        lblSearchStatus.Text = msg
        lblSearchStatus.ForeColor = clr
        lblSearchStatus.Visible = visible
    End Sub

#End Region

#Region "Event handlers"
    ''' <summary>
    ''' Runs when TRC processing is toggled. It hides all entry panels, shows or hides grid column
    ''' 8, and moves the help label to match. For a selected customer it fetches and parses the
    ''' customer's TRC field. It then resets column 3's width from which of columns 7 and 8 are
    ''' visible. Finally it re-applies row selection: with TRC on, rows without a PayGuard value are
    ''' unchecked.
    ''' </summary>
    Private Sub chkProcessByTRC_Click(sender As Object, e As EventArgs) Handles chkProcessByTRC.Click

        Dim i As Integer
        Dim intCustomerJobCount As Integer = 0
        Dim trcFieldName As String = "TRC"

        Try

            SetVisibilityToUCs(False, False, False)

            If Me.chkProcessByTRC.Checked Then
                ' TRCindex is reset to 1 whenever TRC processing is switched on.
                TRCindex = 1

                Me.grdResult.Columns(8).Visible = True
                Me.lblTransHelp.Location = New System.Drawing.Point(527, 211)
            Else
                Me.grdResult.Columns(8).Visible = False

                Me.lblTransHelp.Location = New System.Drawing.Point(625, 211)
                ' AllignData runs only when TRC processing is switched off, after column 8 is
                ' hidden.
                Call AllignData()
            End If

            If Me.chkCustomerName.Checked Then
                ' The customer's TRC value is only fetched when MULTIPLEPAYGUARD is off and a
                ' customer name filter is checked.
                If Not MULTIPLEPAYGUARD Then
                    Try
                        Me.Cursor = Cursors.WaitCursor
                        intCustomerJobCount = 0
                        ' The customer list and selected index are taken from the Loadcustomer1
                        ' control, not from cmbCustomerJob. The form's _iCustomerRetList is
                        ' replaced by that control's list here.
                        _iCustomerRetList = Me.Loadcustomer1.myCustomerList
                        intCustomerJobCount = Loadcustomer1.myCustomerComboBox.SelectedIndex

                        Dim qbCustomer As Object = _iCustomerRetList.GetAt(intCustomerJobCount)
                        customerFieldValue = Me.ePayComponent.FetchTRCvalue(qbCustomer, trcFieldName, Me.PaymentComponent.CompanyID.ToString(), Me.PaymentComponent.Databasename.ToString())
                        If Not customerFieldValue Is Nothing Then
                            oldTRCValue = customerFieldValue
                            ' A raw value with more than two space-separated parts is split into
                            ' prefix, suffix and value parts by the gateway-aware parser.
                            ' Otherwise PrefixTRCValue is cleared, TRCValueSuffix gets the
                            ' parser's TRCValue part and customerFieldValue gets its Prefix part.
                            ' oldTRCValue keeps the unparsed text in both cases.
                            If customerFieldValue.Split(" ").Length > 2 Then
                                PrefixTRCValue = ValidationProcess.GetParsedTRCValue(customerFieldValue, PaymentComponent.GatewayName, Enumerations.ParseTRCValue.Prefix)
                                TRCValueSuffix = ValidationProcess.GetParsedTRCValue(customerFieldValue, PaymentComponent.GatewayName, Enumerations.ParseTRCValue.Suffix)
                                customerFieldValue = ValidationProcess.GetParsedTRCValue(customerFieldValue, PaymentComponent.GatewayName, Enumerations.ParseTRCValue.TRCValue)
                            Else
                                PrefixTRCValue = String.Empty
                                TRCValueSuffix = ValidationProcess.GetParsedTRCValue(customerFieldValue, PaymentComponent.GatewayName, Enumerations.ParseTRCValue.TRCValue)
                                customerFieldValue = ValidationProcess.GetParsedTRCValue(customerFieldValue, PaymentComponent.GatewayName, Enumerations.ParseTRCValue.Prefix)
                            End If

                        End If

                        If _iCustomerRetList Is Nothing Then
                            updateStatus("Customer detail not found", Drawing.Color.Red)
                            Me.chkProcessByTRC.Checked = False
                            Me.cmbCustomerJob.Items.Clear()
                            Exit Sub
                        Else
                            If Me.chkProcessByTRC.Checked Then
                                ' With TRC on, a customer that has a TRC value locks the payment
                                ' method combo. A customer with no TRC value gets the combo
                                ' unlocked, the swiped data cleared and a red status message.
                                If customerFieldValue <> String.Empty Then
                                    Me.cmbPaymentMethod.Enabled = False
                                Else
                                    Me.cmbPaymentMethod.Enabled = True

                                    Me.ePayComponent.SwipedData = String.Empty
                                    updateStatus("No TRC value for this customer", Drawing.Color.Red)
                                End If

                            Else
                                Me.cmbPaymentMethod.Enabled = True
                            End If
                        End If
                    Catch ex As Exception
                        ApplicationLog.WriteToLog(Enumerations.LogType.Errors, ex.Message & ex.StackTrace)
                        ValidationProcess.ShowErrMsg("Error in fetching the trc value" & vbNewLine & ex.Message)
                        ' A failed fetch unchecks the TRC box, so the grid and selection logic
                        ' below run as though TRC processing were off.
                        Me.chkProcessByTRC.Checked = False
                    Finally
                        Me.Cursor = Cursors.Default
                    End Try
                End If
            End If

            'Shift left invoice only if PayGuard and Transaction status column are hidden. 
            'Keep the PayGuard column hidden and shift Transaction status column to its left in the current sort.
            If Me.grdResult.Columns(8).Visible = False And Me.grdResult.Columns(7).Visible = False Then
                Me.grdResult.Columns(3).Width = 305
            ElseIf Me.grdResult.Columns(8).Visible = False Then
                Me.grdResult.Columns(3).Width = 235
            ElseIf Me.grdResult.Columns(7).Visible = False Then
                Me.grdResult.Columns(3).Width = 210
            ElseIf Me.grdResult.Columns(8).Visible = True And Me.grdResult.Columns(7).Visible = True Then
                Me.grdResult.Columns(3).Width = 140
            Else
                Me.grdResult.Columns(3).Width = 145
            End If

            'add validation if TRC exist then only select else not select
            If Me.chkProcessByTRC.Checked Then
                ' Only checked rows are looked at: a checked row whose PayGuard cell is empty is
                ' unchecked, and unchecked rows are left as they are.
                For i = 0 To Me.grdResult.Rows.Count - 1
                    If Me.grdResult.Rows(i).Cells(1).Value = True Then
                        If Me.grdResult.Rows(i).Cells("PayGuard").Value = String.Empty Then
                            Me.grdResult.Rows(i).Cells(1).Value = False
                        Else


                        End If
                    Else


                    End If

                Next

            Else
                ' With TRC processing off and select-all checked, every row is rechecked,
                ' except approved ones.
                If Me.chkSelectAll.Checked Then
                    For i = 0 To Me.grdResult.Rows.Count - 1
                        If (Me.grdResult.Rows(i).Cells(Me.CHARGE_RESULT).Value = "Approved") Then
                            Me.grdResult.Rows(i).Cells(1).Value = False
                        Else
                            Me.grdResult.Rows(i).Cells(1).Value = True
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Errors, ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the customer loader. Before it is shown, the loader gets the form's data manager,
    ''' customer combo and cached customer list, and its search text is cleared, so it works on the
    ''' same objects the form uses. When it is already visible, every entry panel is hidden.
    ''' </summary>
    Private Sub picLoadCustomer_Click(sender As Object, e As EventArgs) Handles picLoadCustomer.Click

        If Not Me.Loadcustomer1.Visible Then

            Me.Loadcustomer1.SetMyerpDataManager(Me.ERPDataManager)

            Me.Loadcustomer1.SetMyCustomerCombo(Me.cmbCustomerJob)
            Me.Loadcustomer1.SetMyCustomerList(Me._iCustomerRetList)
            Me.Loadcustomer1.txtValue.Text = String.Empty
            SetVisibilityToUCs(True, False, False)
        Else
            SetVisibilityToUCs(False, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Sets the visibility of the four entry controls together. The log viewer is hidden unless
    ''' asked for. Update forces an immediate repaint, so the change shows even while the caller is
    ''' still busy.
    ''' </summary>
    Private Sub SetVisibilityToUCs(ByVal UCLoadCust As Boolean, ByVal UCGetCCDAta As Boolean, ByVal UCGetCheckDAta As Boolean, Optional ByVal UCViewLog As Boolean = False)
        Me.Loadcustomer1.Visible = UCLoadCust
        Me.GetccdatAvb1.Visible = UCGetCCDAta
        Me.GetECHECKDATAvb1.Visible = UCGetCheckDAta

        Me.Viewlog1.Visible = UCViewLog
        Me.Update()
    End Sub

    ''' <summary>
    ''' Applies select-all to the grid's check column (cell 1). Approved rows are never selected.
    ''' When TRC processing is on, rows with an empty PayGuard cell are also skipped. Unchecking
    ''' select-all clears every row. An empty grid is left untouched.
    ''' </summary>
    Private Sub chkSelectAll_Click(sender As Object, e As EventArgs) Handles chkSelectAll.Click
        If (Me.grdResult.Rows().Count > 0) Then
            If Me.chkSelectAll.Checked Then
                'checking whether selectall is processed on getstatus or through transaction
                If Me.chkProcessByTRC.Checked = False Then
                    For i As Integer = 0 To Me.grdResult.Rows().Count - 1
                        If (Me.grdResult.Rows(i).Cells(Me.CHARGE_RESULT).Value = "Approved") Then
                            Me.grdResult.Rows(i).Cells(1).Value = False
                        Else
                            Me.grdResult.Rows(i).Cells(1).Value = True
                        End If
                    Next
                Else
                    For i As Integer = 0 To Me.grdResult.Rows().Count - 1
                        If (Me.grdResult.Rows(i).Cells(Me.CHARGE_RESULT).Value = "Approved" Or Me.grdResult.Rows(i).Cells("PayGuard").Value = String.Empty) Then
                            Me.grdResult.Rows(i).Cells(1).Value = False
                        Else
                            Me.grdResult.Rows(i).Cells(1).Value = True
                        End If
                    Next

                End If

            Else
                For i As Integer = 0 To Me.grdResult.Rows().Count - 1
                    Me.grdResult.Rows(i).Cells(1).Value = False
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The existing-card box cannot stay checked unless chkReallAll is checked; any click while
    ''' chkReallAll is off clears it again.
    ''' </summary>
    Private Sub chkExistingCC_Click(sender As Object, e As EventArgs) Handles chkExistingCC.Click
        If Me.chkReallAll.Checked = False Then
            Me.chkExistingCC.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Hovering over the TRC help shows its panel and hides the transaction help label, so the two
    ''' never overlap.
    ''' </summary>
    Private Sub lblTRCHelp_MouseEnter(sender As Object, e As EventArgs) Handles lblTRCHelp.MouseEnter
        Me.pnlTRC.Visible = True
        Me.lblTransHelp.Visible = False
    End Sub

    Private Sub lblTRCHelp_MouseLeave(sender As Object, e As EventArgs) Handles lblTRCHelp.MouseLeave
        Me.pnlTRC.Visible = False
        If Not Me.grdResult Is Nothing Then
            If (Me.grdResult.Columns.Count > 8) Then
                If Me.grdResult.Columns(7).Visible Then
                    Me.lblTransHelp.Visible = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The customer combo, payment method combo and load-customer picture follow the customer name
    ''' box. The search button state is then rechecked, because the customer filter has changed.
    ''' </summary>
    Private Sub chkCustomerName_CheckStateChanged(sender As Object, e As EventArgs) Handles chkCustomerName.CheckStateChanged
        Me.cmbCustomerJob.Enabled = Me.chkCustomerName.Checked
        Me.cmbPaymentMethod.Enabled = Me.chkCustomerName.Checked
        Me.picLoadCustomer.Enabled = Me.chkCustomerName.Checked
        EnableSearchButton()

    End Sub

    '***************To open Invoice**************'
    Private Sub grdResult_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdResult.CellClick

        Dim columnName, payguardvalue As String
        Dim rowSelected As Integer
        Dim colselected As Integer
        Dim strTRCValue As String
        Dim prefix As String = String.Empty
        Dim customer_Job As String
        columnName = e.ColumnIndex.ToString
        Me.lblSearchStatus.Text = String.Empty
        rowSelected = e.RowIndex() 'get row index
        colselected = e.ColumnIndex()
        If columnName = 2 Then 'column index of invocienumber
            If rowSelected = -1 Then
                Exit Sub
            End If
            ' Header clicks (row -1) were rejected above. TopMost is cleared and pending messages
            ' pumped before the invoice is opened, so this form does not stay above the opened
            ' window.
            payguardvalue = Me.grdResult.Rows(e.RowIndex.ToString()).Cells(14).Value
            Me.TopMost = False
            Application.DoEvents()
            ERPDataManager.OpenInvoiceInQB(payguardvalue)
        End If
        If columnName = 8 Then
            If rowSelected = -1 Then  'get row index
                Exit Sub
            End If

            customer_Job = Me.grdResult.Item(3, rowSelected).Value.ToString  'get customer name
            If Not customer_Job Is Nothing Then
                ' The shared Multiple_Payguard value is cleared before the dialog runs, so a value
                ' left by an earlier choice is not reapplied if the user picks nothing.
                frmMuliplePayGuard.Multiple_Payguard = String.Empty
                If Me.grdResult.Rows(e.RowIndex.ToString()).Cells(6).Value.GetType() IsNot GetType(DBNull) Then
                    prefix = Me.grdResult.Rows(e.RowIndex.ToString()).Cells(6).Value
                End If

                ' Any earlier chooser is disposed before a new one is built, so only one instance
                ' is kept in frmgetpayguard.
                If frmgetpayguard IsNot Nothing Then
                    frmgetpayguard.Dispose()
                End If
                frmgetpayguard = New BRILAVAN.CCApplication.frmMuliplePayGuard(customer_Job, Me.service_mgr, PaymentComponent.Databasename.ToString(), PaymentComponent.CompanyID.ToString(), True, True, prefix, "")

                ' TRCEXISTS is read right after the new dialog is built. When it is False the
                ' dialog is never shown and a status message is set instead.
                If (frmMuliplePayGuard.TRCEXISTS = True) Then
                    Me.SendToBack()
                    frmgetpayguard.Activate()
                    frmgetpayguard.ShowDialog()
                    frmgetpayguard.BringToFront()
                    frmgetpayguard.TopMost = True
                    If frmMuliplePayGuard.Multiple_Payguard <> String.Empty Then
                        strTRCValue = frmMuliplePayGuard.Multiple_Payguard.ToString()
                        ReassignTrcValue(strTRCValue, rowSelected)
                        TRCindex = frmMuliplePayGuard.selectedpayguardindex.ToString()

                        ' When the second space-separated part of the chosen value contains "E", a
                        ' prefix is fetched for the customer and that part, and a non-blank result
                        ' replaces cell 7.
                        If strTRCValue.Split(" ")(1).Contains("E") Then
                            Dim prefixval As String = CType(Me.service_mgr.FetchPayguardTransaction(customer_Job, PaymentComponent.CompanyID.ToString(), PaymentComponent.Databasename.ToString(), strTRCValue.Split(" ")(1)), String)
                            If prefixval <> Nothing Then
                                If prefixval.Trim() <> String.Empty Then
                                    Me.grdResult.Rows(e.RowIndex.ToString()).Cells(7).Value = prefixval
                                End If
                            End If
                        End If


                        ' The TRCValue cell (12) gets the full chosen value. The PayGuard and TRCValue columns
                        ' are made read-only afterwards.
                        Me.grdResult.Rows(e.RowIndex.ToString()).Cells(12).Value = strTRCValue
                        Me.invoiceresultdataTable.Columns("PayGuard").ReadOnly = True
                        Me.invoiceresultdataTable.Columns("TRCValue").ReadOnly = True
                        If frmMuliplePayGuard.Expirationcheck <> String.Empty Then
                            ' Cell 6's background reflects Expirationcheck: 0 gives LightSalmon, 1
                            ' Yellow, 2 LightGreen and any other value White. An empty
                            ' Expirationcheck leaves the colour unchanged.
                            If (frmMuliplePayGuard.Expirationcheck.ToString() = 0) Then

                                Me.grdResult.Rows(e.RowIndex.ToString()).Cells(6).Style.BackColor = Color.LightSalmon
                            ElseIf (frmMuliplePayGuard.Expirationcheck.ToString() = 1) Then

                                Me.grdResult.Rows(e.RowIndex.ToString()).Cells(6).Style.BackColor = Color.Yellow

                            ElseIf (frmMuliplePayGuard.Expirationcheck.ToString() = 2) Then


                                Me.grdResult.Rows(e.RowIndex.ToString()).Cells(6).Style.BackColor = Color.LightGreen
                            Else

                                Me.grdResult.Rows(e.RowIndex.ToString()).Cells(6).Style.BackColor = Color.White
                            End If
                        End If

                    End If
                Else
                    strTRCValue = String.Empty
                    Me.lblSearchStatus.Text = "No PayGuard value for this customer"
                End If




            End If
        End If

        'TFS#606, Shifting left certain columns depending on visible status
        'Shift left invoice only if PayGuard and Transaction status column are hidden. 
        'Keep the PayGuard column hidden and shift Transaction status column to its left in the current sort.
        If Me.grdResult.Columns(8).Visible = False And Me.grdResult.Columns(7).Visible = False Then
            Me.grdResult.Columns(3).Width = 305
        ElseIf Me.grdResult.Columns(8).Visible = False Then
            Me.grdResult.Columns(3).Width = 240
        ElseIf Me.grdResult.Columns(7).Visible = False Then
            Me.grdResult.Columns(3).Width = 210


        ElseIf Me.grdResult.Columns(8).Visible = True And Me.grdResult.Columns(7).Visible = True Then
            Me.grdResult.Columns(3).Width = 140
        Else
            Me.grdResult.Columns(3).Width = 140


        End If

    End Sub
#End Region

End Class
