Imports System.Management
Public Class Servicemanager

    Private _paymentcomponent As PaymentComponent
    Private brilavan_onlineservice As fisoftonlineservice.Service
    Dim validation As ValidationProcess
    Dim QRY_FETCHCURRENTSERVERTIME As String = "SELECT GETDATE() AS CurrentDateTime"
    Dim vDataConversion As Encryption
    Public Shared txndata As New DataTable
    ''' <summary>
    ''' during the initialization of the servicemanager class the online service object is initializes
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Servicemanager New() started")
        Dim ipaddress As String = String.Empty
        Dim inputFile As System.IO.StreamReader
        Dim ipfilename = "IPaddress.ini"
        Dim ipaddressstring As String = String.Empty
        Dim fileinfo As New System.IO.FileInfo((System.Reflection.Assembly.GetExecutingAssembly.Location))
        ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "System.Reflection.Assembly.GetExecutingAssembly.Location - " + System.Reflection.Assembly.GetExecutingAssembly.Location)
        ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "ipfile - " + fileinfo.FullName)
        ipaddress = fileinfo.Directory.FullName + "\" + ipfilename
        ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "rootpath - " + ipaddress)
        If System.IO.File.Exists(ipaddress) Then
            inputFile = New System.IO.StreamReader(ipaddress)
            ipaddressstring = inputFile.ReadToEnd().Trim()
            inputFile.Close()
            ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "ipaddress - " + ipaddressstring)
        Else
            ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "ipaddress not found")
        End If
        brilavan_onlineservice = New fisoftonlineservice.Service
        Try
            ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "IP Address - " + ipaddressstring)
            Dim serviceUrl As String = "http://<IP>/BrilaVanOnLineServicenew/Service.asmx"
            brilavan_onlineservice.Url = serviceUrl.Replace("<IP>", ipaddressstring)
            ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Service URL - " + brilavan_onlineservice.Url.ToString)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
        End Try
        validation = New ValidationProcess
        ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Servicemanager New() completed")
    End Sub
    Public Function GetAssemblyFile(ByVal retval As PaymentComponent, ByVal companyid As String) As PaymentComponent
        Dim ds As New DataSet
        Try
            Try
                ds = brilavan_onlineservice.FetchcompanyGatewaysettings(companyid)
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            End Try

            If ds IsNot Nothing Then
                If ds.Tables(0).Rows.Count > 0 Then
                    retval = New PaymentComponent
                    retval.onlineserviceobject = brilavan_onlineservice

                    If ds.Tables(0) IsNot Nothing Then
                        If ds.Tables(0).Rows IsNot Nothing Then
                            If ds.Tables(0).Rows(0).Item(0) IsNot Nothing Then
                                retval.GatewayName = ds.Tables(0).Rows(0).Item(0).ToString()
                            End If
                            If retval.GatewayName = "IPCommerce" Then
                                retval.Echeck_enablestatus = False
                            Else
                                retval.Echeck_enablestatus = True
                            End If

                            If Not (retval.GatewayName Is ds.Tables(0).Rows(0).Item(1)) And Not (ds.Tables(0).Rows(0).Item(1) Is DBNull.Value) Then
                                retval.AssemblyName = ds.Tables(0).Rows(0).Item(1).ToString()
                            End If

                            If Not (retval.GatewayName Is ds.Tables(0).Rows(0).Item(2)) And Not (ds.Tables(0).Rows(0).Item(2) Is DBNull.Value) Then
                                retval.ClassName = ds.Tables(0).Rows(0).Item(2).ToString()
                            End If

                            If Not (retval.GatewayName Is ds.Tables(0).Rows(0).Item(3)) And Not (ds.Tables(0).Rows(0).Item(3) Is DBNull.Value) Then
                                retval.SettingsFormClassName = ds.Tables(0).Rows(0).Item(3).ToString()
                            End If

                            If Not (retval.GatewayName Is ds.Tables(0).Rows(0).Item(4)) And Not (ds.Tables(0).Rows(0).Item(4) Is DBNull.Value) Then
                                retval.CompanyID = ds.Tables(0).Rows(0).Item(4).ToString()
                            End If

                        End If
                    End If

                Else
                    Throw New Exception("Gateway settings for company is not available")
                End If

            End If

        Catch ex As Exception
            Throw ex
        Finally

        End Try
        Return retval
    End Function
    Public Function GetAssemblyFiledetails(ByVal retval As PaymentComponent, ByVal companyid As String) As PaymentComponent
        Try
            Dim ds As New DataSet
            Try
                ds = brilavan_onlineservice.FetchIPcommerceGatewaysettings(companyid)

            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            End Try
            If ds IsNot Nothing Then

                If ds.Tables(0) IsNot Nothing Then

                    If ds.Tables(0).Rows.Count > 0 Then

                        If ds.Tables(0).Rows(0).Item(0) IsNot Nothing Then

                            retval.iipfSocketid = ds.Tables(0).Rows(0).Item(0).ToString()

                        End If
                        If ds.Tables(0).Rows(0).Item(1) IsNot Nothing Then
                            retval.storeid = ds.Tables(0).Rows(0).Item(1).ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item(2) IsNot Nothing Then
                            retval.socketno = ds.Tables(0).Rows(0).Item(2).ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item(3) IsNot Nothing Then
                            retval.siccode = ds.Tables(0).Rows(0).Item(3).ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item(4) IsNot Nothing Then
                            retval.MerchantName = ds.Tables(0).Rows(0).Item(4).ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item(5) IsNot Nothing Then
                            retval.merchant_phoneno = ds.Tables(0).Rows(0).Item(5).ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item(6) IsNot Nothing Then
                            retval.Industrytype = ds.Tables(0).Rows(0).Item(6).ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item(7) IsNot Nothing Then
                            retval.merchantaddress = ds.Tables(0).Rows(0).Item(7).ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item(8) IsNot Nothing Then
                            retval.merchanntstreet = ds.Tables(0).Rows(0).Item(8).ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item(9) IsNot Nothing Then
                            retval.merchantcity = ds.Tables(0).Rows(0).Item(9).ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item(10) IsNot Nothing Then
                            retval.merchantstate = ds.Tables(0).Rows(0).Item(10).ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item(11) IsNot Nothing Then
                            retval.Postalcode = ds.Tables(0).Rows(0).Item(11).ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item(12) IsNot Nothing Then
                            retval.SocketType = ds.Tables(0).Rows(0).Item(12).ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item(13) IsNot Nothing Then
                            retval.Serialno = ds.Tables(0).Rows(0).Item(13).ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item(14) IsNot Nothing Then
                            retval.Vendorid = ds.Tables(0).Rows(0).Item(14).ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item(15) IsNot Nothing Then
                            retval.CompanyID = ds.Tables(0).Rows(0).Item(15).ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item("keyvalue") IsNot Nothing Then
                            retval.KeyName = ds.Tables(0).Rows(0).Item("keyvalue").ToString()

                        End If
                        If ds.Tables(0).Rows(0).Item("username") IsNot Nothing Then
                            retval.LoginID = ds.Tables(0).Rows(0).Item("username").ToString()
                        End If
                        If ds.Tables(0).Rows(0).Item("password") IsNot Nothing Then
                            retval.PasswordID = ds.Tables(0).Rows(0).Item("password").ToString()
                        End If

                        If ds.Tables(0).Rows(0).Item(20) IsNot Nothing Then
                            retval.Status = ds.Tables(0).Rows(0).Item(20).ToString()
                        End If

                        If ds.Tables(0).Rows(0).Item(21) IsNot Nothing Then
                            retval.merchantid = ds.Tables(0).Rows(0).Item(21).ToString()
                        End If

                        If ds.Tables(0).Rows(0).Item(22) IsNot Nothing Then
                            retval.Devid = ds.Tables(0).Rows(0).Item(22).ToString()
                        End If

                        If ds.Tables(0).Rows(0).Item(23) IsNot Nothing Then
                            retval.serviceprovider = ds.Tables(0).Rows(0).Item(23).ToString()
                        End If

                        If ds.Tables(0).Rows(0).Item(24) IsNot Nothing Then
                            retval.originatorid = ds.Tables(0).Rows(0).Item(24).ToString()
                        End If

                        If ds.Tables(1).Rows.Count > 0 Then
                            If ds.Tables(1).Rows(0).Item(0) IsNot Nothing Then
                                retval.RunningSequenceNumber = ds.Tables(1).Rows(0).Item(0).ToString()
                            End If
                        End If

                        If ds.Tables(1).Rows.Count > 0 Then
                            If ds.Tables(1).Rows(0).Item(1) IsNot Nothing Then
                                retval.sequencenum = ds.Tables(1).Rows(0).Item(1).ToString()
                            End If
                        End If

                        If ds.Tables(1).Rows.Count > 0 Then
                            If ds.Tables(1).Rows(0).Item(2) IsNot Nothing Then
                                retval.lngptlsseqnum = ds.Tables(1).Rows(0).Item(2).ToString()
                            End If
                        End If

                    End If

                End If
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw ex
        Finally

        End Try
        Return retval
    End Function
    Public Function insertTranscationdetail(ByVal insertiondataset As DataSet) As Boolean
        Try
            Dim result As Boolean = brilavan_onlineservice.inserttransctiondetail(insertiondataset)
            Return result
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return False
        End Try
    End Function
    Public Function fetchsequencenumber() As String
        Try

        Catch ex As Exception

        End Try
    End Function
    Public Function insertsequencenumber(ByVal sequencenumber As String) As Boolean
        Try

        Catch ex As Exception

        End Try
    End Function
    Public Function FetchsalesDetail(ByVal companyid As String, ByVal databasename As String, ByVal gatewayname As String, ByVal txnmode As String) As DataSet
        Try
            Dim salesdataset As New DataSet
            Try
                If gatewayname = "IPCommerce".ToString() Then
                    salesdataset = brilavan_onlineservice.salesdetails(companyid, databasename, txnmode)
                    txndata.Merge(salesdataset.Tables(1))
                    Return salesdataset
                Else
                    salesdataset = brilavan_onlineservice.GetTxndetails(companyid, databasename)
                    Return salesdataset
                End If
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
                Return Nothing
            End Try
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return Nothing
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Used to fetch and return the email server settings for the given company 
    ''' </summary>
    ''' <param name="companyid"></param>
    ''' <returns>
    ''' Dataset containing email server settings
    ''' </returns>
    ''' <remarks></remarks>
    Public Function FetchEmailserverSettings(ByVal companyid As String) As DataTable
        Try
            Dim rowData As New DataSet
            Dim mailTable As New DataTable
            rowData = brilavan_onlineservice.FetchEmailServersettings(companyid)
            mailTable = rowData.Tables(0)
            vDataConversion = New Encryption
            mailTable = vDataConversion.decryptDatatable(mailTable)
            Return mailTable
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return Nothing
        Finally

        End Try

    End Function
    ''' <summary>
    ''' This function is used to fetch the latest or cuurent TRC value for the customer
    ''' </summary>
    ''' <param name="customername">Name of the customer</param>
    ''' <param name="companyid">ID of the company</param>
    ''' <param name="dbname">Name of the database</param>
    ''' <returns>Obj</returns>
    Public Function FetchTRC(ByVal customername As String, ByVal companyid As String, ByVal dbname As String) As Object
        Try
            Dim trcvalue As String = brilavan_onlineservice.GetTrcvalue(companyid, dbname, customername)
            Return trcvalue
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' This function is used to fetch the latest or cuurent Payguard Transaction value for the customer
    ''' </summary>
    ''' <param name="customername">Name of the customer</param>
    ''' <param name="companyid">ID of the company</param>
    ''' <param name="dbname">Name of the database</param>
    ''' <returns>Obj</returns>
    Public Function FetchPayguardTransaction(ByVal customername As String, ByVal companyid As String, ByVal dbname As String, ByVal PayguardCode As String) As Object
        Try
            Dim PayguardTransaction As String = brilavan_onlineservice.GetPayguardTransactionvalue(companyid, dbname, customername, PayguardCode)
            Return PayguardTransaction
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, customername + companyid + dbname + PayguardCode + ex.Message + ex.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' This function is used to fetch the latest or cuurent ETRC value for the customer
    ''' </summary>
    ''' <param name="customername">Name of the customer</param>
    ''' <param name="companyid">ID of the company</param>
    ''' <param name="dbname">Name of the database</param>
    ''' <returns>Obj</returns>
    Public Function FetchETRC(ByVal customername As String, ByVal companyid As String, ByVal dbname As String) As Object
        Try
            Dim ETRCvalue As String = brilavan_onlineservice.GetETrcvalue(companyid, dbname, customername)
            Return ETRCvalue
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' This function is used to fetch the latest or cuurent TRCETRC value for the customer
    ''' </summary>
    ''' <param name="customername">Name of the customer</param>
    ''' <param name="companyid">ID of the company</param>
    ''' <param name="dbname">Name of the database</param>
    ''' <returns>Obj</returns>
    ''' <remarks></remarks>
    Public Function FetchTRCETRC(ByVal customername As String, ByVal companyid As String, ByVal dbname As String, ByVal payguardType As String) As Object
        Try
            Dim TRCETRCValue As String = brilavan_onlineservice.GetPayguardvalues(companyid, dbname, customername, payguardType)
            Return TRCETRCValue
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' this function is used to update the pay gurad transaction 
    ''' </summary>
    ''' <param name="dbname">database name</param>
    ''' <param name="companyid">company id</param>
    ''' <param name="customername">customer name</param>
    ''' <param name="Payguardvalue">trc value</param>
    ''' <returns></returns>
    Public Function UpdatePayguardTransaction(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal Payguardvalue As String, ByVal TransactionType As String) As Object
        Try
            Return brilavan_onlineservice.UpdatePayguardTransaction(dbname, companyid, customername, Payguardvalue, TransactionType)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return ex.Message + ex.StackTrace
        End Try
    End Function
    Public Function CreatePayguardTable(ByVal dbname As String, ByVal companyid As String) As Object
        Try
            Return brilavan_onlineservice.CreatePayguardTransactionTable(dbname, companyid)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return ex.Message + ex.StackTrace
        End Try
    End Function
    ''' <summary>
    ''' this function is used to update the pay gurad transaction 
    ''' </summary>
    ''' <param name="dbname">database name</param>
    ''' <param name="companyid">company id</param>
    ''' <param name="customername">customer name</param>
    ''' <param name="newtrcvalue">trc value</param>
    ''' <returns></returns>
    Public Function UpdateTRC(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal newtrcvalue As String) As Object
        Try
            Return brilavan_onlineservice.updateTrcValue(dbname, companyid, customername, newtrcvalue)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return ex.Message + ex.StackTrace
        End Try
    End Function
    ''' <summary>
    ''' this function is used to update the TRCETRC value in the customer table
    ''' </summary>
    ''' <param name="dbname">database name</param>
    ''' <param name="companyid">company id</param>
    ''' <param name="customername">customer name</param>
    ''' <param name="newtrcvalue">trcetrc value</param>
    ''' <returns></returns>
    Public Function UpdateTRCETRC(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal newtrcvalue As String, ByVal payguardType As String) As Object
        Try
            Return brilavan_onlineservice.updatePayguardValues(dbname, companyid, customername, newtrcvalue, payguardType)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return ex.Message + ex.StackTrace
        End Try
    End Function
    ''' <summary>
    ''' this function is used to update the ETRC value in the customer table
    ''' </summary>
    ''' <param name="dbname">database name</param>
    ''' <param name="companyid">company id</param>
    ''' <param name="customername">customer name</param>
    ''' <param name="newetrcvalue">etrc value</param>
    ''' <returns></returns>
    Public Function UpdateETRC(ByVal dbname As String, ByVal companyid As String, ByVal customername As String, ByVal newetrcvalue As String) As Object
        Try
            Return brilavan_onlineservice.updateETrcValue(dbname, companyid, customername, newetrcvalue)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return ex.Message + ex.StackTrace
        End Try
    End Function
    ''' <summary>
    ''' This function is used to fetch the latest or cuurent card data token value for the customer
    ''' </summary>
    ''' <param name="customername">Name of the customer</param>
    ''' <param name="companyid">ID of the company</param>
    ''' <param name="dbname">Name of the database</param>
    ''' <returns>Obj</returns>
    ''' <remarks></remarks>
    Public Function Fetchcarddatatokenforcustomer(ByVal customername As String, ByVal companyid As String, ByVal dbname As String) As Object
        Try
            Dim ETRCvalue As String = brilavan_onlineservice.GetETrcvalue(companyid, dbname, customername)
            Return ETRCvalue
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' this function is used to update status as void
    ''' </summary>
    ''' <param name="companyid">company id</param>
    ''' <param name="dbname">database name</param>
    ''' <param name="txnid">transaction id</param>
    ''' <param name="username">user name</param>
    ''' <param name="authcode">authorization code</param>
    ''' <returns>object as boolean</returns>
    Public Function updateStatus(ByVal companyid As String, ByVal dbname As String, ByVal txnid As String, ByVal username As String, ByVal authcode As String) As Object 'Type
        Try
            Dim updated As Boolean = brilavan_onlineservice.updatestatus(companyid, dbname, txnid, username, authcode)
            Return updated
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' This method is used to insert the void transaction id in the ipccard table
    ''' </summary>
    ''' <param name="companyid"></param>
    ''' <param name="dbname"></param>
    ''' <param name="txnid"></param>
    ''' <param name="username"></param>
    ''' <param name="authcode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function InsertVoidTxn(ByVal companyid As String, ByVal dbname As String, ByVal txnid As String, ByVal username As String, ByVal authcode As String) As Boolean
        Try
            Dim isadded As Boolean = brilavan_onlineservice.InsertVoidTransaction(dbname, companyid, txnid, username, authcode)
            Return isadded
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' This method is used to insert the void transaction id in the ipccard table
    ''' </summary>
    ''' <param name="companyid"></param>
    ''' <param name="dbname"></param>
    ''' <param name="txnid"></param>
    ''' <param name="username"></param>
    ''' <param name="authcode"></param>
    ''' <returns></returns>
    Public Function InsertVoidTxn(ByVal companyid As String, ByVal dbname As String, ByVal txnid As String, ByVal username As String, ByVal authcode As String, ByVal strCollection As String()) As Boolean
        Try
            Dim isadded As Boolean = brilavan_onlineservice.InsertVoidTransactions(dbname, companyid, txnid, username, authcode, strCollection)
            Return isadded
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' this function is used to upadte the sequencenumber
    ''' </summary>
    ''' <param name="sequencenumber">sequence number</param>
    ''' <param name="seqnum">SeqNumber</param>
    ''' <param name="ptlsseq">PTLSNnumber</param>
    ''' <returns>object as boolean</returns>
    Public Function updatesequencenumber(ByVal sequencenumber As String, ByVal seqnum As String, ByVal ptlsseq As String) As Object 'Type
        Try
            Dim updated As Boolean = brilavan_onlineservice.updatesequencenumber(sequencenumber, seqnum, ptlsseq)
            Return updated
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' This function is used to fetch the company id for the given compamy name
    ''' </summary>
    ''' <param name="companyname">Name of the company</param>
    ''' <returns>String</returns>
    Public Function fetchcompanyid(ByVal companyname As String) As String
        Try
            Try
                Dim companyid As String = brilavan_onlineservice.Fetchcompanyid(companyname)
                Return companyid
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' To fetch the next company ID
    ''' </summary>
    ''' <returns> Next ID </returns>
    Public Function Fetchnextcompanyid() As String
        Try
            Dim NextID As String = brilavan_onlineservice.FetchNextcompanyid()
            Return NextID
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' This function is used to download the uploaded invoices from the database for the company
    ''' </summary>
    ''' <param name="companyid">Name of the company</param>
    ''' <param name="databasename">Name of the database</param>
    ''' <returns>Object</returns>
    Public Function Downlodinvoices(ByVal companyid As String, ByVal databasename As String, ByVal companyname As String) As Object
        Try
            Dim ds As New DataSet
            ds = brilavan_onlineservice.DownloadInvoices(companyid, databasename, companyname)
            Return ds
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' this function is used to update the isPosted status in fiipinvoice table on the server
    ''' </summary>
    ''' <param name="companyid">company id</param>
    ''' <param name="dbname">database name</param>
    ''' <param name="refnum">reference number</param>
    ''' <param name="isposted">is invoice posted </param>
    ''' <returns>True/False </returns>
    Public Function UpdatePostedInvoices(ByVal companyid As String, ByVal dbname As String, ByVal refnum As String, ByVal isposted As Boolean) As Boolean 'Type
        Try
            Dim updated As Boolean = brilavan_onlineservice.updatepostedinvoice(companyid, dbname, refnum, isposted)
            Return updated
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Used to fetch and return the email server settings for the given company 
    ''' </summary>
    ''' <param name="companyid"></param>
    ''' <returns>
    ''' Dataset containing email server settings
    ''' </returns>
    ''' <remarks></remarks>
    Public Function Fetchemailserversetting(ByVal companyid As String) As DataSet
        Try
            If companyid IsNot Nothing Then
                Try
                    Dim mymailsetting As DataSet
                    mymailsetting = brilavan_onlineservice.FetchEmailServersettings(companyid)
                    vDataConversion = New Encryption
                    mymailsetting = vDataConversion.decryptDataSet(mymailsetting)
                    Return mymailsetting

                Catch ex As Exception
                    ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
                    Return Nothing
                End Try

            End If

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' used to insert the email server setting to the server database
    ''' </summary>
    ''' <param name="emailserversettings"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function insertEmialserversettings(ByVal emailserversettings As DataSet) As Object
        Try


            Try
                Dim updated As Boolean = brilavan_onlineservice.InsertEmailSettings(emailserversettings)
                Return updated
            Catch ex As Exception
                ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
                Return False
            End Try

        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' to fetch the keyid
    ''' </summary>
    ''' <returns>Object </returns>
    Public Function fetchkeyid() As String
        Try
            Dim fetchedid As String = brilavan_onlineservice.GetKeyid()
            Return fetchedid
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return ex.Message
        End Try
    End Function
    ''' <summary>
    ''' To fetch the card data token value
    ''' </summary>
    ''' <returns> Datatable</returns>
    Public Function Fetchcarddatatoken(ByVal customername As String, ByVal dbname As String, ByVal companyid As String) As DataTable
        Try
            Dim ds As DataSet
            Dim dt As DataTable
            ds = brilavan_onlineservice.Fetchmultiplepayguardforcustomer(dbname, companyid, customername)
            dt = ds.Tables(0)
            Return dt
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' This function is used to fetch allthe customers who has selected the card data token.
    ''' </summary>
    ''' <param name="dbname">Here it is the database</param>
    ''' <returns>Datatable</returns>
    Public Function FetchPaygaurdCustomers(ByVal dbname As String, ByVal companyid As String) As DataTable
        Try
            Dim ds As DataSet
            Dim dt As DataTable
            ds = brilavan_onlineservice.FetchPayguardCustomers(dbname, companyid)
            dt = ds.Tables(0)
            Return dt
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Method to update the password
    ''' </summary>
    ''' <param name="companyid">company id</param>
    ''' <param name="username">user name</param>
    ''' <param name="password">password</param>
    ''' <returns>True/False</returns>
    ''' <remarks>for ipcommerce</remarks>
    Public Function updatepassword(ByVal companyid As String, ByVal username As String, ByVal password As String) As Boolean
        Try
            brilavan_onlineservice.updateipcommercePassword(companyid, username, password)
            Return True
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' this function is used to fetch the old company name for the given new company name.
    ''' </summary>
    ''' <param name="newCompanyname"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FetchOldCompanyName(ByVal newCompanyname As String) As String
        Try
            Dim oldcompanydetails As String = brilavan_onlineservice.FetchOldCompanyName(newCompanyname)
            Return oldcompanydetails
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' this function is used to fetch the database name for the given company id
    ''' </summary>
    ''' <param name="companyID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FetchDatabaseName(ByVal companyID As String) As String
        Try
            Dim databasename As String = brilavan_onlineservice.FetchDatabaseName(companyID)
            Return databasename
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function CheckPermissionForEmailInvoice(ByVal companyID As String) As String
        Try
            Dim ChkPermisstion As String = brilavan_onlineservice.CheckEMailInvoiceModule(companyID)
            Return ChkPermisstion
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function FetchQBFilePath(ByVal companyID As String) As String
        Try
            Dim QBFilePath As String = brilavan_onlineservice.FetchQBFilePath(companyID)
            Return QBFilePath
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function updatafilestodb(ByVal settings As Byte(), ByVal ippfsocketid As String) As Boolean
        Try
            Dim checksocket As Boolean = brilavan_onlineservice.updataeconfigDetails(settings, ippfsocketid)
            Return checksocket
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function updatausersconfigfilestodb(ByVal settings As Byte(), ByVal ippfsocketid As String) As Boolean
        Try
            Dim checksocket As Boolean = brilavan_onlineservice.updateusersconfigDetails(settings, ippfsocketid)
            Return checksocket
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function insertiipfsocketdetail(ByVal socketid As String) As Boolean
        Try
            Dim checksocket As Boolean = brilavan_onlineservice.insertConfigDetials(socketid)
            Return checksocket
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function selectdatafromconfig(ByVal socketid As String) As Byte()
        Try
            Dim byteval As Byte() = brilavan_onlineservice.selectdata(socketid)
            Return byteval
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Function selectdatafromusersconfig(ByVal socketid As String) As Byte()
        Try
            Dim byteval As Byte() = brilavan_onlineservice.selectdatafromusersconfig(socketid)
            Return byteval
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function FetchallUsers(ByVal companyid As String) As DataSet
        Try
            Dim UserDetail As DataSet = brilavan_onlineservice.FetchUserdetail(companyid)
            Return UserDetail
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' this function is used to update the user's status
    ''' </summary>
    ''' <param name="username">user name</param>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function Updateuserstatus(ByVal username As String) As Boolean
        Try
            Dim isUpdated As Boolean = brilavan_onlineservice.Updateuser(username)
            Return isUpdated
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function SendPaymentReceipt(ByVal strPaymentReceiptDetail As String()) As Boolean
        Try
            Dim isUpdated As Boolean = brilavan_onlineservice.SendPaymentReceipt(strPaymentReceiptDetail)
            Return isUpdated
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public Sub SendEmailInvoce(ByVal customerMailID As String, ByVal ccAddress As String, ByVal mailBody As String, ByVal htmlContent As String, ByVal invoiceNumber As String, ByVal companyName As String)
        Try
            brilavan_onlineservice.SendEmailInvoce(customerMailID, ccAddress, mailBody, htmlContent, invoiceNumber, companyName)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' used to insert gateway setting to the server database
    ''' </summary>
    ''' <param name="gwdetaildataset"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function InsertGatewaySettings(ByVal gwdetaildataset As DataSet) As Boolean
        Try
            Return brilavan_onlineservice.InsertGatewaySettings(gwdetaildataset)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' used to update gateway setting in the server database
    ''' </summary>
    ''' <param name="dtGatewaySettings"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UpdateGatewaySettings(ByVal dtGatewaySettings As DataTable) As Boolean
        Try
            Dim dsGetawaySetting As New DataSet
            dsGetawaySetting.Tables.Add(dtGatewaySettings)
            Return brilavan_onlineservice.UpdateGatewaySettings(dsGetawaySetting)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' used to delete gateway setting
    ''' </summary>
    ''' <param name="keyID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteGatewaySettings(ByVal keyID As Integer) As Boolean
        Try
            Return brilavan_onlineservice.DeleteGatewaydetail(keyID)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' used to check whether the user is active
    ''' </summary>
    ''' <param name="userName"></param>
    ''' <param name="companyid"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ValidateAsActiveUser(ByVal userName As String, ByVal companyid As String) As Boolean
        Try
            Dim UserDetail As New DataSet
            Dim i As Integer
            UserDetail = brilavan_onlineservice.FetchUserdetail(companyid)
            For i = 0 To UserDetail.Tables(0).Rows.Count - 1 Step 1
                If UserDetail.Tables(0).Rows(i).Item("UserID").ToString() = userName Then
                    Return True
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' used to get the latest software version
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Getlatestversion() As Double
        Try
            Dim encryptor As New Encryption
            Dim buildversion As String = encryptor.decrypt(brilavan_onlineservice.Getlatestversion)

            Dim strVersion As String()
            strVersion = buildversion.Split(New Char() {"."c})
            Dim version As Double = Convert.ToDouble(strVersion(0) & "." & strVersion(1))
            Return version
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' used to get the external IP address
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetExternalAddress() As String
        Dim address = New Net.WebClient().DownloadString("http://checkip.dyndns.com/") ' get the public ip address of the machine
        Dim startIndex = address.IndexOf(": ", StringComparison.OrdinalIgnoreCase) + 2 ' strip out the other stuff
        Dim ipaddress As String = String.Empty
        ipaddress = Net.IPAddress.Parse(address.Substring(startIndex, address.IndexOf("</", startIndex, StringComparison.OrdinalIgnoreCase) - startIndex)).ToString   'validate the ip address
        Return ipaddress
    End Function

    ''' <summary>
    ''' used to fetch the serverside IP address using web method
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetIpAddress() As String
        Dim ipAddress As String = String.Empty
        ipAddress = brilavan_onlineservice.GetIpAddress().ToString()
        Return ipAddress
    End Function
    ''' <summary>
    ''' This will return Company Name for the Invoice mail functionality
    ''' </summary>
    ''' <param name="companyname">companyname</param>
    ''' <returns></returns>
    Public Function GetCompanyNameOnMail(ByVal companyname As String) As String
        Return brilavan_onlineservice.GetCompanyNameOnMail(companyname)
    End Function
    ''' <summary>
    ''' This function is used to delete the uploaded invoice
    ''' </summary>
    ''' <param name="companyid">ID of the company</param>
    ''' <param name="databasename">database name</param>
    ''' <param name="Invoice">dataset containing the required values</param>
    ''' <returns>boolean</returns>
    Public Function DeleteInvoice(ByVal companyid As String, ByVal databasename As String, ByVal Invoice As DataSet, ByVal strCollection As String()) As Boolean
        Try
            Dim delstatus As Boolean
            Dim svrdatetime As String = brilavan_onlineservice.GateCurrentDateFromServer(QRY_FETCHCURRENTSERVERTIME)
            strCollection(0) = svrdatetime
            strCollection(1) = Enumerations.Actions.Delete.ToString()
            strCollection(2) = ValidationProcess.username.ToString()
            strCollection(3) = ValidationProcess.staticIP.ToString()
            strCollection(4) = ValidationProcess.serverIP.ToString()
            delstatus = brilavan_onlineservice.DeleteInvoices(companyid, databasename, Invoice, strCollection)
            Return delstatus
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' This function is used to fetch the uploaded invoice by given QB reference number
    ''' </summary>
    ''' <param name="companyid">ID of the company</param>
    ''' <param name="databasename">name of the database</param>
    ''' <param name="QBRef">QB reference number</param>
    ''' <returns>Datatable</returns>
    Public Function FtechInvoice_by_QBRef(ByVal companyid As String, ByVal databasename As String, ByVal QBRef As String) As DataTable
        Try
            Dim dtinvoice As DataTable
            dtinvoice = brilavan_onlineservice.FetchInvoice_By_QBReference(companyid, databasename, QBRef).Tables(0)
            Return dtinvoice
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERROR, ex.Message + ex.StackTrace)
            Return Nothing
        End Try
    End Function
    'Email Template
    Public Function fetchemailtemplate_data(ByVal Companyid As String, ByVal DatabaseName As String, ByVal CompanyName As String, ByVal EmailTemplateType As String) As DataSet
        Try
            Dim emailtemplatedetails As New DataSet
            emailtemplatedetails = brilavan_onlineservice.fetchemailtemplate_data(Companyid, DatabaseName, CompanyName, EmailTemplateType)
            Return emailtemplatedetails
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Function GetCompanyEmailid_By_Companyid(ByVal Companyid As String) As String
        Try
            Dim companyemailid As String = brilavan_onlineservice.GetEmailIdCompany(Companyid)
            Return companyemailid
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Sub AddEmailToHistory(ByVal pCompanyName As String, ByVal pInvoiceNumber As String, ByVal pEmailSubject As String, ByVal pEmailBody As String, ByVal pFromAddress As String, ByVal pToAddress As String, ByVal pEmailType As String, ByVal pEmailStatus As String)
        Try
            brilavan_onlineservice.SaveEmailToHistory(pCompanyName, pInvoiceNumber, pEmailSubject, pEmailBody, pFromAddress, pToAddress, pEmailType, pEmailStatus)
        Catch ex As Exception

        End Try
    End Sub
End Class
