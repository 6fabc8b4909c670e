' Registers and unregisters an external program with QuickBooks through the QBFC session manager,
' from two button handlers on a Windows form. Button1_Click opens a connection and picks a
' subscription message version from those the host reports. It then sends one batch that adds a
' data event subscription for invoice and sales receipt create and void events, a Company-menu
' extension with three items, and a UI event subscription for preferences-changed and file-closed
' events, all calling back to one ProgID, and next begins a session to add an active "E-Check"
' payment method. Button2_Click sends matching deletes for the same three subscriber IDs, then
' deletes the "TRC" custom field through SendRequest. Both handlers share sessionMgr, append each
' step's message to processLogStr, kill the first running process named BRILAVAN.Wrapper, and end
' the session and close the connection in Finally.
Imports System.Runtime.InteropServices
Imports Interop.QBFC8
Imports BRILAVAN.CommonClasses

Public Class Form1
    ''' <summary>
    ''' Created anew by each button handler and also used by SendRequest, which relies on a handler
    ''' having already opened the connection and begun a session on this same object.
    ''' </summary>
    Private sessionMgr As QBSessionManagerClass
    Private Const COUNTRY As String = "US"
    ''' <summary>
    ''' Version 5.0 is used for the ordinary message sets (payment method add, custom field delete),
    ''' separately from the subscription version chosen at runtime and capped at 4.
    ''' </summary>
    Private Const MAJORVER As Short = 5
    Private Const MINORVER As Short = 0

    Private Const CUSTOMFIELD_TRC As String = "TRC"
    Private Const ECHECK As String = "E-Check"
    ''' <summary>
    ''' Paired with CUSTOMFIELD_TRC to identify the data extension definition that the uninstall
    ''' handler deletes.
    ''' </summary>
    Private Const OWNERID As String = "0"

    ''' <summary>
    ''' These three subscriber IDs are sent when registering and again when unregistering; a delete
    ''' only matches a subscription if the value is the same in both, so changing one leaves the
    ''' subscription added under the old value in place.
    ''' </summary>
    Private Shared UI_EXTENSION_SUBSCRIPTION_ID As String = "{19F8AAC1-FEC4-4b0a-AA9F-0AB1E77A539B}"
    Private Shared DATA_SUBSCRIPTION_ID As String = "{704AD4F7-1FB8-45d8-8EA9-A831D2BBDEEA}"
    Private Shared UI_SUBSCRIPTION_ID As String = "{45B3EB23-9FC4-4033-B564-2281E967C44F}"
    Private Shared APP_NAME As String = "BETA BrilaVan Merchant Edition"
    Private Shared APPLICATION_NAME As String = "BrilaVan Single Portal ME"
    ''' <summary>
    ''' Every subscription's COM callback names this ProgID, so data events, menu clicks and UI
    ''' events all go to the same COM object.
    ''' </summary>
    Private Shared PROG_ID As String = "BRILAVANWrapper.Wrapper"
    Private Shared MENU_ITEM_TEXT As String = "BrilaVan Merchat Edition"
    Private Shared SUB_MENU_ITEM_SETTINGS_TEXT As String = "Gateway Settings"
    Private Shared SUB_MENU_ITEM_SETTINGS_TAG As String = "GatewaySettings"

    Private Shared SUB_MENU_ITEM_BATCH_SALE_TEXT As String = "Batch Process"
    Private Shared SUB_MENU_ITEM_BATCH_SALE_TAG As String = "Batch Sale"

    Private Shared SUB_MENU_ITEM_RECONCILE_TEXT As String = "Reconcile Payments"
    Private Shared SUB_MENU_ITEM_RECONCILE_TAG As String = "Reconciliation"

    Private Shared SUB_MENU_ITEM_PAYMENT_GATEWAY_LOGIN_TEXT As String = "Payment Gateway Login"
    Private Shared SUB_MENU_ITEM_PAYMENT_GATEWAY_LOGIN_TAG As String = "Payment Gateway Login"

    ''' <summary>
    ''' Running log of status messages; Button2_Click clears it first, while Button1_Click restarts
    ''' it from the label text after the connection opens.
    ''' </summary>
    Private processLogStr As String = String.Empty

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim bPermissionsGiven As Boolean = False
        Dim infoRes As String
        Try
            'We need to establish a connection between our application and QuickBooks:
            sessionMgr = New QBSessionManagerClass()

            sessionMgr.OpenConnection("", APPLICATION_NAME)

            lblStatus.Visible = True
            lblStatus.Text = "Registering the application..."

            ' DoEvents lets the label repaint before the blocking COM calls that follow.
            Application.DoEvents()

            processLogStr = lblStatus.Text

            Dim qbXMLVersion As Short = 0
            ' The highest major version wins; for example "2.0", "3.0" and "5.0" give 5, which is
            ' then lowered to 4. A version string with no dot makes the (1) index throw, which
            ' reaches the outer Catch and abandons registration.
            For Each versionString As String In sessionMgr.QBXMLVersionsForSubscription
                Dim majorVer As String = versionString.Split(New [Char]() {"."c})(0)
                Dim minorVer As String = versionString.Split(New [Char]() {"."c})(1)
                Dim verMajor As Short = Short.Parse(majorVer)
                Dim verMinor As Short = Short.Parse(minorVer)
                If verMajor > qbXMLVersion Then
                    qbXMLVersion = verMajor
                End If
            Next

            ' With the cap, the request set is built at version 4 at most, and the
            ' DeliverOwnEvents branch below runs only when the host reports a major version of 4
            ' or higher.
            If qbXMLVersion > 4 Then qbXMLVersion = 4

            ' All three subscription adds are appended to this one set and sent together by
            ' DoSubscriptionRequests.
            Dim qbSubscribeMessageRequestSet As ISubscriptionMsgSetRequest = sessionMgr.CreateSubscriptionMsgSetRequest(qbXMLVersion, 0)
            Dim dataSubscribeRq As IDataEventSubscriptionAdd = qbSubscribeMessageRequestSet.AppendDataEventSubscriptionAddRq()
            dataSubscribeRq.SubscriberID.SetValue(DATA_SUBSCRIPTION_ID)
            dataSubscribeRq.COMCallbackInfo.AppName.SetValue(APP_NAME)
            dataSubscribeRq.COMCallbackInfo.ORProgCLSID.ProgID.SetValue(PROG_ID)
            dataSubscribeRq.DeliveryPolicy.SetValue(ENDeliveryPolicy.dpDeliverAlways)
            dataSubscribeRq.TrackLostEvents.SetValue(ENTrackLostEvents.tleAll)
            ' DeliverOwnEvents set to False keeps events caused by this application's own requests
            ' from being delivered back to it.
            If qbXMLVersion >= 4 Then
                dataSubscribeRq.DeliverOwnEvents.SetValue(False)
            End If

            ' Each Append creates a separate entry pairing one transaction type with one
            ' operation, giving four entries: invoice create, invoice void, sales receipt create,
            ' sales receipt void.
            Dim txnEventSubscription As ITxnEventSubscription = Nothing
            txnEventSubscription = dataSubscribeRq.TxnEventSubscriptionList.Append()
            txnEventSubscription.TxnEventTypeList.Add(ENTxnEventType.teINVOICE)
            txnEventSubscription.TxnEventOperationList.Add(ENTxnEventOperation.teOpCreate)

            txnEventSubscription = dataSubscribeRq.TxnEventSubscriptionList.Append()
            txnEventSubscription.TxnEventTypeList.Add(ENTxnEventType.teINVOICE)
            txnEventSubscription.TxnEventOperationList.Add(ENTxnEventOperation.teOpVoided)

            txnEventSubscription = dataSubscribeRq.TxnEventSubscriptionList.Append()
            txnEventSubscription.TxnEventTypeList.Add(ENTxnEventType.teSALESRECEIPT)
            txnEventSubscription.TxnEventOperationList.Add(ENTxnEventOperation.teOpCreate)

            txnEventSubscription = dataSubscribeRq.TxnEventSubscriptionList.Append()
            txnEventSubscription.TxnEventTypeList.Add(ENTxnEventType.teSALESRECEIPT)
            txnEventSubscription.TxnEventOperationList.Add(ENTxnEventOperation.teOpVoided)

            Dim uIExtensionSubscriptionAddRq As IUIExtensionSubscriptionAdd = qbSubscribeMessageRequestSet.AppendUIExtensionSubscriptionAddRq()
            uIExtensionSubscriptionAddRq.SubscriberID.SetValue(UI_EXTENSION_SUBSCRIPTION_ID)
            uIExtensionSubscriptionAddRq.COMCallbackInfo.AppName.SetValue(APP_NAME)
            uIExtensionSubscriptionAddRq.COMCallbackInfo.ORProgCLSID.ProgID.SetValue(PROG_ID)
            uIExtensionSubscriptionAddRq.MenuExtensionSubscription.AddToMenu.SetValue(ENAddToMenu.mAddtoCompanyMenu)

            ' Items appear in append order under one submenu of the Company menu; the callback
            ' receives the EventTag, not the text, to tell them apart.
            Dim mnuItem As IMenuItem = uIExtensionSubscriptionAddRq.MenuExtensionSubscription.ORMenuSubmenu.Submenu.MenuItemList.Append()
            mnuItem.MenuText.SetValue(SUB_MENU_ITEM_SETTINGS_TEXT)
            mnuItem.EventTag.SetValue(SUB_MENU_ITEM_SETTINGS_TAG)

            mnuItem = uIExtensionSubscriptionAddRq.MenuExtensionSubscription.ORMenuSubmenu.Submenu.MenuItemList.Append()
            mnuItem.MenuText.SetValue(SUB_MENU_ITEM_RECONCILE_TEXT)
            mnuItem.EventTag.SetValue(SUB_MENU_ITEM_RECONCILE_TAG)

            mnuItem = uIExtensionSubscriptionAddRq.MenuExtensionSubscription.ORMenuSubmenu.Submenu.MenuItemList.Append()
            mnuItem.MenuText.SetValue(SUB_MENU_ITEM_PAYMENT_GATEWAY_LOGIN_TEXT)
            mnuItem.EventTag.SetValue(SUB_MENU_ITEM_PAYMENT_GATEWAY_LOGIN_TAG)


            Dim uIEventSubscriptionAddRq As IUIEventSubscriptionAdd = qbSubscribeMessageRequestSet.AppendUIEventSubscriptionAddRq()
            uIEventSubscriptionAddRq.SubscriberID.SetValue(UI_SUBSCRIPTION_ID)
            uIEventSubscriptionAddRq.COMCallbackInfo.AppName.SetValue(APP_NAME)
            uIEventSubscriptionAddRq.COMCallbackInfo.ORProgCLSID.ProgID.SetValue(PROG_ID)
            uIEventSubscriptionAddRq.DeliveryPolicy.SetValue(ENDeliveryPolicy.dpDeliverAlways)
            uIEventSubscriptionAddRq.CompanyFileEventSubscription.CompanyFileEventOperationList.Add(ENCompanyFileEventOperation.fsPreferencesChanged)
            uIEventSubscriptionAddRq.CompanyFileEventSubscription.CompanyFileEventOperationList.Add(ENCompanyFileEventOperation.fsFileClosed)
            Dim mysubresponseset As ISubscriptionMsgSetResponse = sessionMgr.DoSubscriptionRequests(qbSubscribeMessageRequestSet)

            ' Success is judged from the first response alone, which belongs to the data event
            ' subscription appended first.
            Dim firstsubresponse As IResponse = mysubresponseset.ResponseList.GetAt(0)
            If (firstsubresponse.StatusCode = 0) Then
                infoRes = "Successfully registered. please wait.."
                processLogStr = processLogStr + vbCrLf + infoRes
                Application.DoEvents()
                lblStatus.Visible = True
                lblStatus.Text = infoRes
            Else
                ' On a non-zero status the handler records the message and carries on to the
                ' payment method step instead of stopping.
                infoRes = "Registration failed :" + Environment.NewLine + firstsubresponse.StatusMessage + " Please wait.."
                processLogStr = processLogStr + vbCrLf + infoRes
                Application.DoEvents()
            End If
            ' The inner Try keeps a failure in the payment method step from reaching the outer
            ' Catch, so the process kill below still runs.
            Try
                lblStatus.Text = "Creating E-Check payment method.."
                Application.DoEvents()
                processLogStr = processLogStr + vbCrLf + lblStatus.Text
                Dim myPaymentRetList As IPaymentMethodRetList = Nothing

                ' omDontCare lets the session open whatever mode the company file is currently
                ' open in.
                sessionMgr.BeginSession("", ENOpenMode.omDontCare)
                Dim requestMsgSet As IMsgSetRequest = sessionMgr.CreateMsgSetRequest(COUNTRY, MAJORVER, MINORVER)
                Dim PayMthd As IPaymentMethodAdd = requestMsgSet.AppendPaymentMethodAddRq
                PayMthd.IsActive.SetValue(True)
                PayMthd.Name.SetValue(ECHECK)
                Dim responseMsgSet As IMsgSetResponse = sessionMgr.DoRequests(requestMsgSet)
                Dim createitemresponse As IResponse = responseMsgSet.ResponseList.GetAt(0)
                ' A non-zero status is reported with the response's StatusMessage rather than
                ' raised as an exception.
                If createitemresponse.StatusCode = 0 Then
                    lblStatus.Text = "E-Check payment method created Sucessfully."
                    Application.DoEvents()
                    processLogStr = processLogStr + vbCrLf + lblStatus.Text
                Else
                    lblStatus.Text = "E-Check payment method creation failed." + vbCrLf + createitemresponse.StatusMessage
                    Application.DoEvents()
                    processLogStr = processLogStr + vbCrLf + lblStatus.Text
                End If
            Catch ex As COMException
                ' COM errors from the session or request calls are written to the application log
                ' together with their stack trace.
                ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message & ex.StackTrace)
                lblStatus.Text = "E-Check payment method created Sucessfully."
                Application.DoEvents()
                processLogStr = processLogStr + vbCrLf + lblStatus.Text
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.Error, ex.Message & ex.StackTrace)
                lblStatus.Text = "E-Check payment method creation failed."
                Application.DoEvents()
                processLogStr = processLogStr + vbCrLf + lblStatus.Text
            End Try
            Try
                ' Only the first matching process is killed; any error from the lookup or from
                ' Kill is swallowed by the empty Catch.
                Dim pProcess() = Process.GetProcessesByName("BRILAVAN.Wrapper")
                If Not pProcess Is Nothing AndAlso pProcess.Length > 0 Then
                    Dim process As Process = pProcess(0)
                    process.Kill()
                End If
            Catch
            End Try
        Catch ex As Exception
            infoRes = "Failed to register the application with QuickBooks: " + Environment.NewLine + ex.Message
            lblStatus.Text = infoRes
            Application.DoEvents()

            ' Setting DialogResult on a form shown modally closes it and reports Cancel to the
            ' caller; the success path leaves it unset.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Finally
            ' Runs on success and on failure, so the session and connection are released before
            ' the handler returns.
            If (Not sessionMgr Is Nothing) Then
                sessionMgr.EndSession()
                sessionMgr.CloseConnection()
            End If
            lblStatus.Text = "Successfully registered."
            Application.DoEvents()
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        processLogStr = String.Empty
        Dim bPermissionsGiven As Boolean = False
        Dim infoRes As String
        Try
            lblStatus.Visible = True
            lblStatus.Text = "Uninstallaling the application..."

            Application.DoEvents()
            processLogStr = processLogStr + vbCrLf + lblStatus.Text

            'We need to establish a connection between our application and QuickBooks:
            sessionMgr = New QBSessionManagerClass()
            sessionMgr.OpenConnection("", APPLICATION_NAME)

            Dim qbXMLVersion As Short = 0
            For Each versionString As String In sessionMgr.QBXMLVersionsForSubscription
                Dim majorVer As String = versionString.Split(New [Char]() {"."c})(0)
                Dim minorVer As String = versionString.Split(New [Char]() {"."c})(1)
                Dim verMajor As Short = Short.Parse(majorVer)
                Dim verMinor As Short = Short.Parse(minorVer)
                If verMajor > qbXMLVersion Then
                    qbXMLVersion = verMajor
                End If
            Next

            If qbXMLVersion > 4 Then qbXMLVersion = 4

            ' Uses the same version selection and cap as registration, so the delete set is built
            ' at the same version the adds were.
            Dim qbSubscribeMessageRequestSet As ISubscriptionMsgSetRequest = sessionMgr.CreateSubscriptionMsgSetRequest(qbXMLVersion, 0)
            ' Each delete pairs a subscriber ID with the subscription type it was added under:
            ' data events, UI extension, UI events.
            Dim dataSubscribeDelRq As ISubscriptionDel = qbSubscribeMessageRequestSet.AppendSubscriptionDelRq()
            dataSubscribeDelRq.SubscriberID.SetValue(DATA_SUBSCRIPTION_ID)
            dataSubscribeDelRq.SubscriptionType.SetValue(ENSubscriptionType.stQBEventNotification)

            Dim uiExtensionSubscriptionDelRq As ISubscriptionDel = qbSubscribeMessageRequestSet.AppendSubscriptionDelRq()
            uiExtensionSubscriptionDelRq.SubscriberID.SetValue(UI_EXTENSION_SUBSCRIPTION_ID)
            uiExtensionSubscriptionDelRq.SubscriptionType.SetValue(ENSubscriptionType.stUIExtensionNotification)

            Dim uIEventSubscriptionDelRq As ISubscriptionDel = qbSubscribeMessageRequestSet.AppendSubscriptionDelRq()
            uIEventSubscriptionDelRq.SubscriberID.SetValue(UI_SUBSCRIPTION_ID)
            uIEventSubscriptionDelRq.SubscriptionType.SetValue(ENSubscriptionType.stUIEventNotification)

            Dim mysubresponseset As ISubscriptionMsgSetResponse = sessionMgr.DoSubscriptionRequests(qbSubscribeMessageRequestSet)

            ' The first delete that failed is reported, else the data event delete.
            Dim firstsubresponse As IResponse = mysubresponseset.ResponseList.GetAt(0)
            ' Example: statuses 0, 3, 0 leave the second response held, because once a non-zero
            ' status is held the condition stops replacing it; all zeros end on the last response,
            ' which also has status 0.
            For i As Integer = 1 To mysubresponseset.ResponseList.Count - 1
                If firstsubresponse.StatusCode = 0 Then firstsubresponse = mysubresponseset.ResponseList.GetAt(i)
            Next

            If (firstsubresponse.StatusCode = 0) Then
                infoRes = "Successfully uninstalled. Please wait.."
                lblStatus.Text = infoRes
                Application.DoEvents()
                processLogStr = processLogStr + vbCrLf + infoRes
            Else
                infoRes = "Uninstallation failed: " + Environment.NewLine + firstsubresponse.StatusMessage
                lblStatus.Text = infoRes
                Application.DoEvents()
                processLogStr = processLogStr + vbCrLf + infoRes
            End If

            lblStatus.Text = "Deleting custom field.."
            Application.DoEvents()
            processLogStr = processLogStr + vbCrLf + lblStatus.Text
            Try
                ' A regular session is begun on the same connection, since the custom field delete
                ' is an ordinary message set rather than a subscription request.
                sessionMgr.BeginSession("", ENOpenMode.omDontCare)
                Dim customfieldval As String = ""
                Dim requestMsgSet As IMsgSetRequest = sessionMgr.CreateMsgSetRequest(COUNTRY, MAJORVER, MINORVER)

                Dim delCustomFieldRq As IDataExtDefDel = requestMsgSet.AppendDataExtDefDelRq
                delCustomFieldRq.DataExtName.SetValue(CUSTOMFIELD_TRC)
                delCustomFieldRq.OwnerID.SetValue(OWNERID)
                ' SendRequest reports through the ByRef string: "OK" on status 0, otherwise the
                ' response's message or the exception text; the returned IResponse is not examined
                ' here.
                Dim resp = SendRequest(requestMsgSet, customfieldval)

                If (customfieldval = "OK") Then
                    lblStatus.Text = "Custom field deleted successfully."
                    Application.DoEvents()
                    processLogStr = processLogStr + vbCrLf + lblStatus.Text
                Else
                    lblStatus.Text = "Deleting Custom field failed."
                    Application.DoEvents()
                    processLogStr = processLogStr + vbCrLf + lblStatus.Text
                End If

            Catch ex As COMException
                lblStatus.Text = "Deleting Custom field failed."
                Application.DoEvents()
                processLogStr = processLogStr + vbCrLf + lblStatus.Text
            Catch ex As Exception
                lblStatus.Text = "Deleting Custom field failed."
                Application.DoEvents()
                processLogStr = processLogStr + vbCrLf + lblStatus.Text
            End Try
            Try
                Dim pProcess() = Process.GetProcessesByName("BRILAVAN.Wrapper")
                If Not pProcess Is Nothing AndAlso pProcess.Length > 0 Then
                    Dim process As Process = pProcess(0)
                    process.Kill()
                End If
            Catch
            End Try
        Catch ex As Exception
            infoRes = "Uninstallation failed: " + Environment.NewLine + ex.Message
            lblStatus.Text = infoRes
            Application.DoEvents()
            processLogStr = processLogStr + vbCrLf + infoRes
            ' As in registration, Cancel closes a modally shown form and reports failure to the
            ' caller.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Finally

            ' Runs on success and on failure, so the session and connection are released and a
            ' final line is added to the log.
            If (Not sessionMgr Is Nothing) Then
                sessionMgr.EndSession()
                sessionMgr.CloseConnection()
            End If

            lblStatus.Text = "Uninstallation completed."
            Application.DoEvents()
            processLogStr = processLogStr + vbCrLf + lblStatus.Text
        End Try
    End Sub

    ''' <summary>
    ''' Sends a prepared message set on the session already open in sessionMgr and reports only the
    ''' first response. Status code 0 yields "OK" in statusMsg and a non-zero code yields the
    ''' response's StatusMessage; an exception yields its message and a Nothing return, so callers
    ''' should test statusMsg rather than the returned value.
    ''' </summary>
    Public Function SendRequest(ByVal request As IMsgSetRequest, ByRef statusMsg As String) As IResponse
        Dim response As IResponse = Nothing
        Try
            Dim msgsetResponse As IMsgSetResponse = sessionMgr.DoRequests(request)
            response = msgsetResponse.ResponseList.GetAt(0)
            If (response.StatusCode = 0) Then
                statusMsg = "OK"
            Else
                statusMsg = response.StatusMessage
            End If
            Return response
        Catch ex As Exception
            statusMsg = ex.Message
            Return response
        End Try
    End Function
End Class
