' Runs a tabbed wizard that moves through its steps and then registers or unregisters with
' QuickBooks by starting batch files that sit beside the executable. The navigation handlers move
' tcRegistrationWizard by fixed offsets, so the tab order must match those offsets. Every progress
' message goes through UpdateProgress, which also appends it to processLogStr for the process log
' link. All QuickBooks calls share the sessionMgr field: each entry point opens its own connection
' and closes it during its own cleanup, while ProcessQBRequest and SendRequest expect a session
' that has already begun. Gateway selection reads the company name from QuickBooks and then
' records the company, gateway and file path with onlineServiceobj.
Imports BRILAVAN.CommonClasses
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Configuration.Install
Imports BRILAVAN.Companyid
Imports System.IO
Imports System.Security.Cryptography
Imports System.Management
Imports System.Security.AccessControl
Imports QBFC7 = Interop.QBFC8

Partial Public Class Registration_Process
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Next is enabled only while the accept option is checked, so the user cannot leave the
    ''' agreement tab without accepting it.
    ''' </summary>
    Private Sub RBAccept_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBAccept.CheckedChanged
        Try
            If RBAccept.Checked Then
                btnAgreementNext.Enabled = True
            Else
                btnAgreementNext.Enabled = False
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Moves one tab back; the Try only logs an index the tab control refuses and leaves the wizard
    ''' where it was.
    ''' </summary>
    Private Sub btnAgreementBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgreementBack.Click
        Try
            tcRegistrationWizard.SelectedIndex = tcRegistrationWizard.SelectedIndex - 1
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if it is wired to an event somewhere else.
    ''' </summary>
    Private Sub btnActivationBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            tcRegistrationWizard.SelectedIndex = tcRegistrationWizard.SelectedIndex - 1
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The original path goes to the next tab, and any other choice skips one tab to land on the
    ''' trial tab; the original and trial Back buttons step back by 2 to match these offsets.
    ''' </summary>
    Private Sub btnActivationNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivationNext.Click
        Try
            If RBOriginal.Checked Then
                tcRegistrationWizard.SelectedIndex = tcRegistrationWizard.SelectedIndex + 1
            Else
                tcRegistrationWizard.SelectedIndex = tcRegistrationWizard.SelectedIndex + 2
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Steps back by 2 because the original tab sits one tab after the activation tab in the
    ''' offsets above; unlike the other Back handlers this one has no Try.
    ''' </summary>
    Private Sub btnOriginalBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOriginalBack.Click
        tcRegistrationWizard.SelectedIndex = tcRegistrationWizard.SelectedIndex - 2
    End Sub
    Private Sub btnTrialBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrialBack.Click
        Try
            tcRegistrationWizard.SelectedIndex = tcRegistrationWizard.SelectedIndex - 2
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Only disables Next; re-enabling is left to the accept handler, which fires when the accept
    ''' option becomes checked again.
    ''' </summary>
    Private Sub RBDontAccept_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBDontAccept.CheckedChanged
        Try
            If RBDontAccept.Checked Then
                btnAgreementNext.Enabled = False
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub txtCompanyNameOriginal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCompanyNameOriginal.KeyPress

    End Sub

    ''' <summary>
    ''' processLogStr holds every message passed to UpdateProgress since it was last cleared, one
    ''' per line, and it is cleared at the start of both btnRegister_Click and GetCompanydetails.
    ''' </summary>
    Private Sub lnkProcessLog_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkProcessLog.LinkClicked

        If processLogStr.Length > 0 Then
            MsgBox("Process Log:" & Chr(13) & Chr(10) & processLogStr, MsgBoxStyle.Information, "BrilaVan Merchant Edition SP")
        Else
            MsgBox("Log details empty.", MsgBoxStyle.Information, "BrilaVan Merchant Edition SP")
        End If

    End Sub

    ''' <summary>
    ''' Closing through this button always leaves isFailed set to True for any code that reads it
    ''' after the form closes.
    ''' </summary>
    Private Sub btnResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResult.Click
        isFailed = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Jumps straight to tab index 3 and turns that tab's Next into a Finish button with no way
    ''' back, and isUpdateClicked records that the user came here by this shortcut.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        isUpdateClicked = True
        Me.tcRegistrationWizard.SelectedIndex = 3
        Me.btnOriginalBack.Visible = False
        Me.btnOriginalNext.Text = "&Finish"
    End Sub

    ''' <summary>
    ''' Choosing Yes restarts the wizard at the first tab, and field values entered so far stay as
    ''' they are.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim msg As MsgBoxResult = MsgBox("Are you sure you want to try again?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "BrilaVan Merchant Edition SP")
        If msg = MsgBoxResult.Yes Then
            Me.tcRegistrationWizard.SelectedIndex = 0
        End If
    End Sub

    Private Sub txtPhoneNoTrial_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPhoneNoTrial.KeyPress
        Dim c As Char = e.KeyChar
        ' Char.IsNumber accepts any Unicode numeric character, not just 0 to 9, and "-" and
        ' control keys such as Backspace are the only other keys let through.
        If Char.IsNumber(c) Or c.ToString = "-" Or Char.IsControl(c) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub ProgressBar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbForTrail.Click

    End Sub

    ''' <summary>
    ''' Opens a connection without beginning a company session and then, unless the checkbox is set,
    ''' writes the admin or user choice to a temp file and starts the subscribe batch file.
    ''' </summary>
    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Try
            sessionMgr = New QBFC7.QBSessionManager()
            sessionMgr.OpenConnection("", APP_NAME)
            processLogStr = String.Empty
            If chkCreateCustomField.Checked Then
            Else
                UpdateProgress("Registering the application...", 10)
                If rbAdmin.Checked Then
                    ' The temp file receives the literal text "true" for admin or "false" for
                    ' user; if neither option is checked, nothing is written.
                    LogProcess.WriteTempFile("true")
                ElseIf rbUser.Checked Then
                    LogProcess.WriteTempFile("false")
                End If
                ' CodeBase is a file URI, and converting it through Uri.LocalPath gives a plain
                ' filesystem path whose directory then locates the batch file.
                Dim actualFilePath As String = System.Reflection.Assembly.GetExecutingAssembly().CodeBase
                actualFilePath = New Uri(actualFilePath).LocalPath
                Dim app As New FileInfo(actualFilePath)
                Dim appPath As String = app.Directory.FullName
                ' Process.Start returns as soon as the batch starts without waiting for it, so the
                ' completion message below reports that the batch was launched, not that it
                ' finished.
                System.Diagnostics.Process.Start(appPath & "\QBWrapperSubcribe.bat")
            End If

            UpdateProgress("Registration completed.", 100)
            isFailed = False
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
            UpdateProgress("Failed to register the application with QuickBooks: " & Environment.NewLine & ex.Message, 100)
            errorMessage = vbCrLf & ex.Message
            isFailed = True
        Finally

            ' Runs whether or not registration failed, so the connection is released and the
            ' finish button is enabled on both paths.
            If Not sessionMgr Is Nothing Then
                sessionMgr.EndSession()
                sessionMgr.CloseConnection()
            End If
            btnRegister.Enabled = False
            btnQBRegisterFinish.Enabled = True
            ' Runs last, after the QuickBooks connection has been closed.
            CloseAllBackgroundApplications()
        End Try
    End Sub
    ''' <summary>
    ''' Kills BRILAVAN.QBWrapper processes that belong to the current account; each failure is
    ''' written to the exception log and nothing is raised to the caller.
    ''' </summary>
    Private Sub CloseAllBackgroundApplications()
        Try
            Dim clsProcess() As Process = Process.GetProcessesByName("BRILAVAN.QBWrapper")
            Dim strOwner As String = String.Empty
            Dim strDomain As String = String.Empty
            For Each clsProcess_Inst As Process In clsProcess
                ' strDomain is passed into the User parameter, so it receives the owner name
                ' reported by WMI, and strOwner receives the domain.
                Dim username1 As String = GetProcessInfoByPID(clsProcess_Inst.Id, strDomain, strOwner)
                Dim domain As String() = System.Security.Principal.WindowsIdentity.GetCurrent().Name.Split("\"c)
                If clsProcess_Inst.ProcessName = "BRILAVAN.QBWrapper" AndAlso strDomain = domain(1) Then
                    clsProcess_Inst.Kill()
                End If
            Next
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.exception_log, ex.Message.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Asks WMI for the process with this ID and returns the owner SID of the first match; User and
    ''' Domain are set to empty at the start, so on no match or on any error they stay empty and the
    ''' return value is an empty string.
    ''' </summary>
    Public Shared Function GetProcessInfoByPID(PID As Integer, ByRef User As String, ByRef Domain As String) As String
        User = String.Empty
        Domain = String.Empty
        Dim strSid As String = String.Empty
        Dim strOwner As String = String.Empty
        Try
            ' The ID is an Integer, so concatenating it into the WQL text can only add digits.
            Dim O1 As New ObjectQuery("Select * from Win32_Process Where ProcessID =" & PID.ToString)
            Dim Searcher As New ManagementObjectSearcher(O1)
            ' Get() runs the query here and runs it again for the loop below; a process that exits
            ' between the two calls makes the loop return the empty SID.
            If Searcher.Get().Count = 0 Then Return strSid

            For Each Process As ManagementObject In Searcher.Get
                ' The WMI GetOwner method fills a two-slot argument array: slot 0 gets the user
                ' and slot 1 gets the domain, and either may come back as Nothing, for example
                ' when the process belongs to a system account.
                Dim args() As String = New String(1) {}
                Process.InvokeMethod("GetOwner", args)
                strOwner = CStr(Process("Name"))
                User = args(0)
                If User Is Nothing Then
                    User = String.Empty
                End If
                Domain = args(1)
                If Domain Is Nothing Then
                    Domain = String.Empty
                End If

                ' GetOwnerSid writes a single output value into slot 0.
                Dim sid(0) As String
                Process.InvokeMethod("GetOwnerSid", sid)
                strSid = sid(0)
                Return strSid 'Get just first process

            Next
        Catch ex As Exception
            ApplicationLog.WriteToLog(ex.Message.ToString())
            ApplicationLog.WriteToLog(ex.StackTrace.ToString())
            Return strSid
        End Try
        Return strSid
    End Function
    ''' <summary>
    ''' Begins a session on the typed company file, retrying for as long as the user answers OK to
    ''' the prompt, and then sends one batch that adds eleven active payment methods.
    ''' </summary>
    Private Sub CreateCustomFieldAndPaymentMethod(ByRef SM As QBFC7.QBSessionManager)
        UpdateProgress("Trying to begin the session..", 65)
' The label is the jump target for retries: each failed BeginSession shows the prompt, and OK
' jumps back here, so the method loops until the session opens or the user cancels.
Err1:
        Try
            SM.BeginSession(txtQBCompanyFile.Text.Trim, QBFC7.ENOpenMode.omDontCare)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
            Dim msg As MsgBoxResult = MsgBox("Please open QuickBooks company for proceeding the installation." & Chr(13) & Chr(10) & _
                                             Chr(13) & Chr(10) & "If you choose 'Cancel' option installation cannot proceed with the following process " & _
                                             Chr(13) & Chr(10) & "1.Creating the custom field" & Chr(13) & Chr(10) & "2.Creating the E-Check payment option", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "BrilaVan Merchant Edition SP")
            If msg = MsgBoxResult.Cancel Then
                Exit Sub
            End If
            GoTo Err1
        End Try
        Dim retList As QBFC7.IPaymentMethodRetList = Nothing
        Try
            UpdateProgress("Creating E-Check payment method..", 85)
            ' The request set is built for qbXML version 7.0 no matter which versions QuickBooks
            ' reports, unlike GetCompanydetails.
            Dim msgsetRequest As QBFC7.IMsgSetRequest = SM.CreateMsgSetRequest(COUNTRY, 7, 0)
            ' With roeContinue QuickBooks keeps processing the remaining add requests after one
            ' fails, for example when a method with that name already exists.
            msgsetRequest.Attributes.OnError = QBFC7.ENRqOnError.roeContinue
            Dim paymentMethodAddRq As QBFC7.IPaymentMethodAdd
            paymentMethodAddRq = msgsetRequest.AppendPaymentMethodAddRq()
            paymentMethodAddRq.IsActive.SetValue(True)
            paymentMethodAddRq.Name.SetValue(ECHECK)
            paymentMethodAddRq.PaymentMethodType.SetValue(QBFC7.ENPaymentMethodType.pmtECheck)

            paymentMethodAddRq = msgsetRequest.AppendPaymentMethodAddRq()
            paymentMethodAddRq.IsActive.SetValue(True)
            paymentMethodAddRq.Name.SetValue(Enumerations.IPCommerceCardTypes.AMEX.ToString)
            paymentMethodAddRq.PaymentMethodType.SetValue(QBFC7.ENPaymentMethodType.pmtAmericanExpress)

            paymentMethodAddRq = msgsetRequest.AppendPaymentMethodAddRq()
            paymentMethodAddRq.IsActive.SetValue(True)
            paymentMethodAddRq.Name.SetValue(Enumerations.IPCommerceCardTypes.VISA.ToString)
            paymentMethodAddRq.PaymentMethodType.SetValue(QBFC7.ENPaymentMethodType.pmtOtherCreditCard)

            paymentMethodAddRq = msgsetRequest.AppendPaymentMethodAddRq()
            paymentMethodAddRq.IsActive.SetValue(True)
            paymentMethodAddRq.Name.SetValue(Enumerations.IPCommerceCardTypes.MASTERCARD.ToString)
            paymentMethodAddRq.PaymentMethodType.SetValue(QBFC7.ENPaymentMethodType.pmtOtherCreditCard)

            paymentMethodAddRq = msgsetRequest.AppendPaymentMethodAddRq()
            paymentMethodAddRq.IsActive.SetValue(True)
            paymentMethodAddRq.Name.SetValue(Enumerations.IPCommerceCardTypes.DISCOVER.ToString)
            paymentMethodAddRq.PaymentMethodType.SetValue(QBFC7.ENPaymentMethodType.pmtDiscover)

            paymentMethodAddRq = msgsetRequest.AppendPaymentMethodAddRq()
            paymentMethodAddRq.IsActive.SetValue(True)
            paymentMethodAddRq.Name.SetValue(Enumerations.IPCommerceCardTypes.JCB.ToString)
            paymentMethodAddRq.PaymentMethodType.SetValue(QBFC7.ENPaymentMethodType.pmtOtherCreditCard)

            paymentMethodAddRq = msgsetRequest.AppendPaymentMethodAddRq()
            paymentMethodAddRq.IsActive.SetValue(True)
            paymentMethodAddRq.Name.SetValue(Enumerations.IPCommerceCardTypes.CARTE_BLANCHE.ToString)
            paymentMethodAddRq.PaymentMethodType.SetValue(QBFC7.ENPaymentMethodType.pmtMasterCard)

            paymentMethodAddRq = msgsetRequest.AppendPaymentMethodAddRq()
            paymentMethodAddRq.IsActive.SetValue(True)
            paymentMethodAddRq.Name.SetValue(Enumerations.IPCommerceCardTypes.DINERS_CLUB.ToString)
            paymentMethodAddRq.PaymentMethodType.SetValue(QBFC7.ENPaymentMethodType.pmtOtherCreditCard)

            paymentMethodAddRq = msgsetRequest.AppendPaymentMethodAddRq()
            paymentMethodAddRq.IsActive.SetValue(True)
            paymentMethodAddRq.Name.SetValue(Enumerations.IPCommerceCardTypes.CARTE_BLEUE.ToString)
            paymentMethodAddRq.PaymentMethodType.SetValue(QBFC7.ENPaymentMethodType.pmtOtherCreditCard)

            paymentMethodAddRq = msgsetRequest.AppendPaymentMethodAddRq()
            paymentMethodAddRq.IsActive.SetValue(True)
            paymentMethodAddRq.Name.SetValue(Enumerations.IPCommerceCardTypes.FLEET.ToString)
            paymentMethodAddRq.PaymentMethodType.SetValue(QBFC7.ENPaymentMethodType.pmtOtherCreditCard)

            paymentMethodAddRq = msgsetRequest.AppendPaymentMethodAddRq()
            paymentMethodAddRq.IsActive.SetValue(True)
            paymentMethodAddRq.Name.SetValue(Enumerations.IPCommerceCardTypes.PAYPAL.ToString)
            paymentMethodAddRq.PaymentMethodType.SetValue(QBFC7.ENPaymentMethodType.pmtVisa)

            paymentMethodAddRq = msgsetRequest.AppendPaymentMethodAddRq()
            paymentMethodAddRq.IsActive.SetValue(True)
            paymentMethodAddRq.Name.SetValue(Enumerations.CreditCardTypes.Giftcard.ToString)
            paymentMethodAddRq.PaymentMethodType.SetValue(QBFC7.ENPaymentMethodType.pmtOtherCreditCard)

            Dim msgsetResponse As QBFC7.IMsgSetResponse = SM.DoRequests(msgsetRequest)

            ' Only the first response is checked, so the success message reflects the E-Check add
            ' alone and the status of the other ten adds is not examined.
            Dim response As QBFC7.IResponse = msgsetResponse.ResponseList.GetAt(0)

            If response.StatusCode = 0 Then
                UpdateProgress("Payment methods created Sucessfully.", 90)
            Else
                ApplicationLog.WriteToLog(Enumerations.LogType.exception_log, "Payment methods creation failed. Reason: " & response.StatusMessage)
                UpdateProgress("Payment methods creation failed." & Chr(13) & Chr(10) & "Reason: " & response.StatusMessage, 90)
            End If

        Catch ex As COMException
            ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
            UpdateProgress("Payment methods creation failed." & Chr(13) & Chr(10) & "Reason: " & ex.Message, 90)
            ' A failure here sets errorMessage to the license validation text rather than to the
            ' exception message, which goes only to the log and the status label.
            errorMessage = vbCrLf & "License validation process failed."
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
            UpdateProgress("Payment methods creation failed." & Chr(13) & Chr(10) & "Reason: " & ex.Message, 90)
            errorMessage = vbCrLf & "License validation process failed."
        End Try

    End Sub
    ''' <summary>
    ''' DoEvents lets the label and progress bar repaint while long synchronous calls block the UI
    ''' thread; pBarVal must lie within the bar's Minimum and Maximum or setting Value throws.
    ''' </summary>
    Private Sub UpdateProgress(ByVal msg As String, ByVal pBarVal As Integer)
        lblStatus.Text = msg
        pbProgress.Value = pBarVal
        Application.DoEvents()
        processLogStr += msg & Chr(13) & Chr(10)
    End Sub

    ''' <summary>
    ''' Uses the session already open in sessionMgr and returns the first response; statusMsg
    ''' becomes "OK" for status 0, otherwise the QuickBooks message, and if DoRequests throws, the
    ''' exception text with a Nothing return.
    ''' </summary>
    Public Function SendRequest(ByVal request As QBFC7.IMsgSetRequest, ByRef statusMsg As String) As QBFC7.IResponse
        Dim response As QBFC7.IResponse = Nothing
        Try
            Dim msgsetResponse As QBFC7.IMsgSetResponse = sessionMgr.DoRequests(request)
            response = msgsetResponse.ResponseList.GetAt(0)

            If response.StatusCode = 0 Then
                statusMsg = "OK"
            Else
                statusMsg = response.StatusMessage
            End If
            Return response
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
            statusMsg = ex.Message
            Return response
        End Try
    End Function

    ''' <summary>
    ''' Starts the unsubscribe batch and reports completion right away, because Process.Start does
    ''' not wait for the batch to finish.
    ''' </summary>
    Private Sub btnUnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnRegister.Click
        Try

            Dim actualFilePath As String = System.Reflection.Assembly.GetExecutingAssembly().CodeBase
            actualFilePath = New Uri(actualFilePath).LocalPath
            Dim app As New FileInfo(actualFilePath)
            Dim appPath As String = app.Directory.FullName
            System.Diagnostics.Process.Start(appPath & "\QBWrapperUnSubcribe.bat")

            UpdateProgress("Successfully uninstalled. Please wait..", 70)
            UpdateProgress("Uninstallation completed.", 100)
            isFailed = False
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
            UpdateProgress("Uninstallation failed: ", 100)
            errorMessage = vbCrLf & ex.Message
            isFailed = True
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Finally
            ' This cleanup has its own Try so that a locked file in the Temp folder cannot stop
            ' the session cleanup and button updates that follow.
            Try
                Dim tempFolder As Object = "Temp"
                Dim appPath As String
                ' Location gives the same directory that the CodeBase conversion gives elsewhere,
                ' and Temp is deleted recursively under it.
                Dim app As New FileInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
                appPath = app.Directory.FullName
                appPath = appPath & "\" & tempFolder
                If Directory.Exists(appPath) Then
                    Directory.Delete(appPath, True)
                End If
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
            End Try
            ' sessionMgr may still hold the manager left by an earlier call, since this handler
            ' never creates one itself.
            If Not sessionMgr Is Nothing Then
                sessionMgr.EndSession()
                sessionMgr.CloseConnection()
            End If
            btnUnRegister.Enabled = False
            btnQBRegisterFinish.Enabled = True
            CloseAllBackgroundApplications()

        End Try
    End Sub


    Private Sub btnRegister_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.MouseEnter
        Me.Label14.ForeColor = Color.Red
    End Sub

    Private Sub btnRegister_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.MouseLeave
        Me.Label14.ForeColor = Color.Black
    End Sub

    Private Sub btnUnRegister_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnRegister.MouseEnter
        Me.Label14.ForeColor = Color.Red
    End Sub

    Private Sub btnUnRegister_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnRegister.MouseLeave
        Me.Label14.ForeColor = Color.Black
    End Sub


    ''' <summary>
    ''' Connects, picks a qbXML version, begins a session on the typed company file and queries the
    ''' company record; it returns the ICompanyRet on success, and Nothing on any exception or when
    ''' the query fails or has no detail.
    ''' </summary>
    Public Function GetCompanydetails() As QBFC7.ICompanyRet

        Try
            Dim currentSupportedVersion As Short = 5 ' versions upto 5.0 are supported
            sessionMgr = New QBFC7.QBSessionManager()
            sessionMgr.OpenConnection("", APP_NAME)
            processLogStr = String.Empty
            ' Each reported version such as "7.0" is split at the dot, and the largest major
            ' number is kept.
            For Each version As String In sessionMgr.QBXMLVersionsForSubscription
                ' A version string with no dot makes index 1 throw, and a non-numeric part makes
                ' Short.Parse throw; either one lands in the Catch and the function returns
                ' Nothing.
                Dim major As String = version.Split("."c)(0)
                Dim minor As String = version.Split("."c)(1)

                Dim parsedMajor As Short = Short.Parse(major)
                Dim parsedMinor As Short = Short.Parse(minor)

                If parsedMajor > currentSupportedVersion Then
                    currentSupportedVersion = parsedMajor
                End If

            Next

            'still its not supported to go beyond 4.0 (04/25/2013)
            If currentSupportedVersion > 4 Then currentSupportedVersion = 4

            If sessionMgr IsNot Nothing Then
                sessionMgr.BeginSession(txtQBCompanyFile.Text.Trim(), QBFC7.ENOpenMode.omDontCare)
                Dim msgsetRequest As QBFC7.IMsgSetRequest = sessionMgr.CreateMsgSetRequest(COUNTRY, currentSupportedVersion, 0)

                Dim companyQueryRq As QBFC7.ICompanyQuery
                companyQueryRq = msgsetRequest.AppendCompanyQueryRq()
                ' Owner ID "0" requests the public custom field data along with the company
                ' record.
                companyQueryRq.OwnerIDList.Add("0")

                Dim msgsetResponse As QBFC7.IMsgSetResponse = ProcessQBRequest(msgsetRequest)

                Dim response As QBFC7.IResponse
                Dim responseList As QBFC7.IResponseList = msgsetResponse.ResponseList
                response = responseList.GetAt(0)

                If response.StatusCode = 0 Then
                    Dim companyRet As QBFC7.ICompanyRet = response.Detail
                    If Not companyRet Is Nothing Then
                        ' The session is closed here on success, and below when the query fails
                        ' or returns no detail.
                        sessionMgr.EndSession()
                        sessionMgr.CloseConnection()
                        Return companyRet
                    End If
                End If
                sessionMgr.EndSession()
                sessionMgr.CloseConnection()
            Else
                sessionMgr.EndSession()
                sessionMgr.CloseConnection()
                Return String.Empty
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
            ' The end and close calls each get their own Try so that a failure in EndSession, for
            ' example when no session was begun, does not skip CloseConnection.
            Try
                sessionMgr.EndSession()
            Catch endEx As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.error_log, endEx.Message & endEx.StackTrace)
            End Try
            Try
                sessionMgr.CloseConnection()
            Catch closeEx As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.error_log, closeEx.Message & closeEx.StackTrace)
            End Try
            Return Nothing
        End Try
        Return Nothing

    End Function
    ''' <summary>
    ''' Sends the request on the shared session without handling errors, so the caller must have
    ''' begun a session and must catch failures.
    ''' </summary>
    Public Function ProcessQBRequest(ByVal request As QBFC7.IMsgSetRequest) As QBFC7.IMsgSetResponse
        Dim response As QBFC7.IMsgSetResponse = sessionMgr.DoRequests(request)
        Return response
    End Function
    ''' <summary>
    ''' A gateway must already be selected, because SelectedItem is read before any Try and throws
    ''' when nothing is chosen.
    ''' </summary>
    Private Sub btnGatewaySelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGatewaySelection.Click
        Dim selectedValue As String = cmbGatewayName.SelectedItem.ToString
        Dim QBCompanyName As String = String.Empty
        Dim CompanyID As String
        Dim ds As New DataSet
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim companyexists As Boolean
        Dim col1 As New DataColumn
        Dim col2 As New DataColumn
        Dim col3 As New DataColumn
        Dim col4 As New DataColumn
        Dim col5 As New DataColumn
        Dim col6 As New DataColumn
        Dim col7 As New DataColumn
        ' Columns have no names and are filled by position, so the order in which they are added
        ' defines the row layout: 0 gateway, 1 company ID, 2 assembly, 3 component type, 4
        ' settings form, 5 company name, 6 version.
        col1 = New DataColumn
        dt.Columns.Add(col1)
        col3 = New DataColumn
        dt.Columns.Add(col3)
        col2 = New DataColumn
        dt.Columns.Add(col2)
        col4 = New DataColumn
        dt.Columns.Add(col4)
        col5 = New DataColumn
        dt.Columns.Add(col5)
        col6 = New DataColumn
        dt.Columns.Add(col6)
        col7 = New DataColumn
        dt.Columns.Add(col7)
        dr = dt.NewRow
        dr(0) = selectedValue
        Dim companyDetails As QBFC7.ICompanyRet
        ' This call opens and closes its own QuickBooks connection and also clears processLogStr.
        companyDetails = GetCompanydetails()
        If Not companyDetails Is Nothing Then
            QBCompanyName = companyDetails.CompanyName.GetValue.ToString
        Else
            ShowErrMsg("Unable to read the QuickBooks company details. Please open the company file and try again.")
            Exit Sub
        End If
        Try
            companyexists = onlineServiceobj.checkcompanyexists(QBCompanyName)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
            ShowErrMsg(ex.Message)
            Exit Sub
        End Try
        Dim appVersion As String
        appVersion = FetchAppSettings(AppSettingsKeys.Version)
        ' companyexists is only read here after the check has returned without error.
        If companyexists = True Then
            onlineServiceobj.updatecompanyversion(QBCompanyName, appVersion)
        Else
            CompanyID = _generatecompanyid.generatecompanyid(QBCompanyName)
            dr(1) = CompanyID
            ' Only the exact text "IPCommerce" chooses the IPCommerce types, and any other
            ' selected gateway is recorded with the USAePay types.
            If selectedValue = "IPCommerce" Then
                dr(2) = "BRILAVAN.IPCommerce"
                dr(3) = "BRILAVAN.IPCommerce.IPCommerceComponents"
                dr(4) = "BRILAVAN.IPCommerce.frmSettings"
                dr(5) = QBCompanyName
                dr(6) = appVersion
                dt.Rows.Add(dr)
            Else
                dr(2) = "BRILAVAN.USAePay"
                dr(3) = "BRILAVAN.USAePay.UsaepayComponents"
                dr(4) = "BRILAVAN.USAePay.frmSettings"
                dr(5) = QBCompanyName
                dr(6) = appVersion
                dt.Rows.Add(dr)
            End If
            ds.Tables.Add(dt)
            Try
                ' When this call fails, the error is shown and execution still continues to the ID
                ' fetch below.
                onlineServiceobj.GatewayDetails(ds)
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
                ShowErrMsg(ex.Message)
            End Try
        End If
        Try
            ' The ID is fetched back from the service in both cases, so the file path is stored
            ' against whatever ID the service holds, not the one generated locally.
            CompanyID = onlineServiceobj.Fetchcompanyid(QBCompanyName)

            onlineServiceobj.UpdateQBFilePath(txtQBCompanyFile.Text.Trim, CompanyID)

            Dim currentIndex As Int32 = tcRegistrationWizard.SelectedIndex
            ' The count check is true for any valid index, so the wizard advances one tab after
            ' the path update succeeds; on the last tab the tab control rejects the index and the
            ' Catch shows the error.
            If tcRegistrationWizard.TabPages.Count - 1 >= currentIndex Then
                tcRegistrationWizard.SelectedIndex = currentIndex + 1
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.error_log, ex.Message & ex.StackTrace)
            ShowErrMsg(ex.Message)
        End Try
    End Sub
End Class
