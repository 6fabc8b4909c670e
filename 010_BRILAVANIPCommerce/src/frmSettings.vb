Imports BRILAVAN.CommonClasses
Imports SecurePayments.Schema.Messaging.Service.BankCard.BCPDom
Public Class frmSettings
    ''' <summary>
    ''' Source of the company record; btnSave_Click takes the company name from it, and that name is
    ''' the key for the company id lookup.
    ''' </summary>
    Dim erpmanager As ERPDataManager
    ''' <summary>
    ''' Maps the company name to an encrypted company id, which btnSave_Click decrypts before
    ''' storing it in the row.
    ''' </summary>
    Dim service_manager As Servicemanager
    ''' <summary>
    ''' Web service proxy that receives the settings; frmSettings_Load creates it and may point it
    ''' at the configured server, so Save depends on Load having run first.
    ''' </summary>
    Private onlineservice As fisoftonlineservice.Service
    ''' <summary>
    ''' Used only to decrypt the company id returned by service_manager before it goes into the row.
    ''' </summary>
    Dim dataconversion As CommonClasses.Encryption
    Public Sub New()
        InitializeComponent()
        erpmanager = New ERPDataManager()
        dataconversion = New Encryption()
        service_manager = New Servicemanager()
    End Sub

    ''' <summary>
    ''' Set to True only after the web service reports a successful insert; until then Cancel
    ''' refuses to close the form.
    ''' </summary>
    Dim isSave As Boolean = False
    ''' <summary>
    ''' Closing is blocked until a save succeeds in this session, so a user who only wants to leave
    ''' must first save valid settings.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If (isSave = False) Then
            ValidationProcess.ShowInfoMsg("Please save the records before closing the application.")
        Else
            Me.Close()
        End If
    End Sub


    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        onlineservice = New fisoftonlineservice.Service()
        ' When no server address is configured, the proxy keeps whatever Url it was created with,
        ' and Save posts there.
        If (Not String.IsNullOrEmpty(ValidationProcess.SERVERIPADDRESS)) Then
            Try
                onlineservice.Url = "http://<IP>/VendorOnLineServicenew/Service.asmx".Replace("<IP>", ValidationProcess.SERVERIPADDRESS)
            Catch ex As Exception
                ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.ExceptionLog, ex.Message + ex.StackTrace)
            End Try
        End If
        ' Lists every IndustryType member in declaration order, with underscores shown as spaces,
        ' so a member named Retail_Store appears as "Retail Store".
        For Each industryName As Integer In [System].Enum.GetValues(GetType([IndustryType]))
            cmbIndustrytype.Items.Add([System].Enum.GetName(GetType(IndustryType), industryName).Replace("_", " "))
        Next

        If cmbIndustrytype.Items.Count > 0 Then
            ' Defaults to the second entry, not the first; Save later stores this list position,
            ' so the stored number is the member's position, not its enum value.
            cmbIndustrytype.SelectedIndex = 1
        End If

        ' Fills the socket type list the same way as the industry list; Save stores its
        ' SelectedIndex as column 14.
        For Each socketname As Integer In [System].Enum.GetValues(GetType([SocketType]))
            cmbsocketType.Items.Add([System].Enum.GetName(GetType(SocketType), socketname).Replace("_", " "))
        Next

        If cmbsocketType.Items.Count > 0 Then
            cmbsocketType.SelectedIndex = 1
        End If
    End Sub
    Private Sub lnkQBLiveTraining_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQBLiveTraining.LinkClicked
        ' Hands the address to ValidationProcess to open; nothing on the form changes.
        ValidationProcess.ExeculteURL("http://www.vendor-site.example")
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Nothing is built or sent unless every required text box has a value; validatecontrols
        ' has already shown the message for the first empty box.
        If validatecontrols() Then
            Dim datatable As DataTable
            Dim dataset As DataSet
            Dim rowdata As DataRow
            ' Stays False when the web service call throws, so that path shows both the exception
            ' message box and the "not updated" message below.
            Dim issocketstatusupdated As Boolean
            Try
                datatable = New DataTable()
                dataset = New DataSet()
                Dim companyinfo As Interop.QBFC8.ICompanyRet
                Dim companyname As String = Nothing
                Dim companyid As String = Nothing
                ' Company name and id stay Nothing when no company record is returned, and the id
                ' lookup is skipped when there is no name.
                companyinfo = erpmanager.GetCompanyid()
                If companyinfo IsNot Nothing Then
                    companyname = companyinfo.CompanyName.GetValue().ToString()
                End If
                If companyname IsNot Nothing Then
                    companyid = service_manager.fetchcompanyid(companyname)
                End If
                ' Adds 23 unnamed columns, which the table names Column1 to Column23 itself, so
                ' the row below is filled by position only and the order of these assignments must
                ' match the order of the Columns.Add calls.
                datatable = Creategatewaysettingstable(datatable)
                rowdata = datatable.NewRow()
                rowdata(0) = txtusername.Text
                rowdata(1) = txtpassword.Text
                rowdata(2) = txtippf.Text.ToString()
                rowdata(3) = txtstore.Text.ToString()
                rowdata(4) = txtsocketNumber.Text.ToString()
                rowdata(5) = txtsic.Text.ToString()
                rowdata(6) = txtmerchantname.Text.ToString()
                rowdata(7) = Msktxtphone.Text.ToString()
                ' Stores the combo box position as text, for example "1" for the default second
                ' entry, not the enum member name or value.
                rowdata(8) = cmbIndustrytype.SelectedIndex.ToString()
                rowdata(9) = txtaddress.Text.ToString()
                rowdata(10) = txtstreet.Text.ToString()
                rowdata(11) = txtcity.Text.ToString()
                rowdata(12) = txtstate.Text.ToString()
                rowdata(13) = txtpostal.Text.ToString()
                rowdata(14) = cmbsocketType.SelectedIndex.ToString()
                rowdata(15) = txtvendorid.Text.ToString()
                rowdata(16) = txtserialno.Text.ToString()
                ' The id from service_manager is decrypted here, so the service receives it in
                ' plain form.
                rowdata(17) = dataconversion.decrypt(companyid)
                rowdata(18) = txtMerchantid.Text.ToString()
                rowdata(19) = companyname
                rowdata(20) = txtDevId.Text.ToString()
                ' If no service provider is selected, SelectedItem is Nothing and ToString throws;
                ' the outer Catch then logs it and shows the error text.
                rowdata(21) = cmbServiceProvider.SelectedItem.ToString()
                rowdata(22) = txtOriginatorId.Text.ToString()
                datatable.Rows.Add(rowdata)
                dataset.Tables.Add(datatable)

                Try
                    ' The whole settings row goes in one DataSet, and the service's Boolean reply
                    ' is the only test of success.
                    issocketstatusupdated = onlineservice.InsertGatewaySettingsofipcommerce(dataset)
                Catch ex As Exception
                    ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.ExceptionLog, ex.Message + ex.StackTrace)
                    MsgBox("Records not updated" & ex.Message.ToString())
                End Try
                If (issocketstatusupdated = True) Then
                    isSave = True
                    ValidationProcess.ShowInfoMsg("Records updated successfully.")
                Else
                    ValidationProcess.ShowInfoMsg("Records not updated. Please Check all the Fields")
                End If
            Catch ex As Exception
                ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.ExceptionLog, ex.Message + ex.StackTrace)
                ValidationProcess.ShowInfoMsg("Records not updated. Error:" & ex.Message.ToString())
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Adds the column set to the given table and returns the same instance, which btnSave_Click
    ''' then fills by index.
    ''' </summary>
    Public Function Creategatewaysettingstable(ByVal gatewaysettingstable As DataTable) As DataTable
        Try
            Dim username As [DataColumn] = New DataColumn()
            Dim password As [DataColumn] = New DataColumn()
            Dim ippfsocketid As [DataColumn] = New DataColumn()
            Dim storenumber As [DataColumn] = New DataColumn()
            Dim socketnumber As [DataColumn] = New DataColumn()
            Dim industrycode As [DataColumn] = New DataColumn()
            Dim merchantname As [DataColumn] = New DataColumn()
            Dim phone As [DataColumn] = New DataColumn()
            Dim industryid As [DataColumn] = New DataColumn()
            Dim address As [DataColumn] = New DataColumn()
            Dim street As [DataColumn] = New DataColumn()
            Dim city As [DataColumn] = New DataColumn()
            Dim state As [DataColumn] = New DataColumn()
            Dim postalcode As [DataColumn] = New DataColumn()
            Dim sockettypeid As [DataColumn] = New DataColumn()
            Dim vendorid As [DataColumn] = New DataColumn()
            Dim serialnumber As [DataColumn] = New DataColumn()
            Dim qbid As [DataColumn] = New DataColumn()
            Dim merchantid As [DataColumn] = New DataColumn()
            Dim companyname As [DataColumn] = New DataColumn()
            Dim DevID As [DataColumn] = New DataColumn()
            Dim ServiceProviderName As [DataColumn] = New DataColumn()
            ' Column positions run 0 to 22 in the order of the Columns.Add calls below, not the
            ' order of these declarations.
            Dim OriginatorId As [DataColumn] = New DataColumn()
            gatewaysettingstable.Columns.Add(username)
            gatewaysettingstable.Columns.Add(password)
            gatewaysettingstable.Columns.Add(ippfsocketid)
            gatewaysettingstable.Columns.Add(storenumber)
            gatewaysettingstable.Columns.Add(socketnumber)
            gatewaysettingstable.Columns.Add(industrycode)
            gatewaysettingstable.Columns.Add(merchantname)
            gatewaysettingstable.Columns.Add(phone)
            gatewaysettingstable.Columns.Add(industryid)
            gatewaysettingstable.Columns.Add(address)
            gatewaysettingstable.Columns.Add(street)
            gatewaysettingstable.Columns.Add(city)
            gatewaysettingstable.Columns.Add(state)
            gatewaysettingstable.Columns.Add(postalcode)
            gatewaysettingstable.Columns.Add(sockettypeid)
            gatewaysettingstable.Columns.Add(vendorid)
            gatewaysettingstable.Columns.Add(serialnumber)
            gatewaysettingstable.Columns.Add(qbid)
            ' Added at position 18, before merchantid at 19, so the two are in the opposite order
            ' to their declarations above.
            gatewaysettingstable.Columns.Add(companyname)
            gatewaysettingstable.Columns.Add(merchantid)
            gatewaysettingstable.Columns.Add(DevID)
            gatewaysettingstable.Columns.Add(ServiceProviderName)
            gatewaysettingstable.Columns.Add(OriginatorId)
            Return gatewaysettingstable
        Catch ex As Exception
            ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.ExceptionLog, ex.Message + ex.StackTrace)
            ' On failure the caller gets Nothing, so its NewRow call throws and the save ends in
            ' btnSave_Click's outer Catch.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Checks the required boxes in a fixed order and stops at the first empty one, so the user
    ''' sees at most one message per Save.
    ''' </summary>
    Private Function validatecontrols() As Boolean
        Try
            ' Address, developer id and originator id boxes are not in this chain, so they may be
            ' saved empty.
            If CheckTextBoxValidator(txtusername, lblUserName) = True Then
                If CheckTextBoxValidator(txtpassword, lblPassword) = True Then
                    If CheckTextBoxValidator(txtippf, lblIppfSocketID) = True Then
                        If CheckTextBoxValidator(txtstore, lblStoreNumber) = True Then
                            If CheckTextBoxValidator(txtsocketNumber, lblSocketNumber) = True Then
                                If CheckTextBoxValidator(txtsic, lblIndustryCode) = True Then
                                    If CheckTextBoxValidator(txtmerchantname, lblMerchantName) = True Then
                                        ' Street is the first required address field; txtaddress
                                        ' is skipped, as the row fills it without a check.
                                        If CheckTextBoxValidator(txtstreet, lblStreet) = True Then
                                            If CheckTextBoxValidator(txtcity, lblCity) = True Then
                                                If CheckTextBoxValidator(txtstate, lblState) = True Then
                                                    If CheckTextBoxValidator(txtpostal, lblPostalCode) = True Then
                                                        If CheckTextBoxValidator(txtserialno, lblSerialNumber) = True Then
                                                            If CheckTextBoxValidator(txtvendorid, lblClientNumber) = True Then
                                                                ' True here is the only way the function returns
                                                                ' True; reaching it means all fourteen required
                                                                ' boxes hold non-blank text.
                                                                If CheckTextBoxValidator(txtMerchantid, lblMerchantid) = True Then
                                                                    Return True
                                                                Else
                                                                    Return False
                                                                End If
                                                            Else
                                                                Return False
                                                            End If
                                                        Else
                                                            Return False
                                                        End If
                                                    Else
                                                        Return False
                                                    End If
                                                Else
                                                    Return False
                                                End If
                                            Else
                                                Return False
                                            End If
                                        Else
                                            Return False
                                        End If
                                    Else
                                        Return False
                                    End If
                                Else
                                    Return False
                                End If
                            Else
                                Return False
                            End If
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.ExceptionLog, ex.Message + ex.StackTrace)
            ValidationProcess.ShowInfoMsg(ex.Message.ToString)
        End Try
    End Function
    ''' <summary>
    ''' A box holding only spaces counts as empty because the text is trimmed before the check.
    ''' </summary>
    Private Function CheckTextBoxValidator(ByRef txt As TextBox, ByRef lbl As Label) As Boolean
        If String.IsNullOrEmpty(txt.Text.Trim) Then
            ' The label's caption names the missing field in the message, so changing a label's
            ' text changes this message too.
            MessageBox.Show(lbl.Text + " : Should not be Empty", "Null Error")
            ' Focus moves to the failing box so the user can type into it straight away.
            txt.Focus()
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub lnkIntregratedPayroll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkIntregratedPayroll.LinkClicked
        ' Opens the vendor site through the same helper as lnkQBLiveTraining; no settings are read
        ' or changed.
        ValidationProcess.ExeculteURL("http://www.vendor-site.example")
    End Sub
End Class
