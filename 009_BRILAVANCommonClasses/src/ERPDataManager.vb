' Wraps a QBFC session manager so the rest of the program can connect to QuickBooks, begin a
' session on a company file, and read or change invoices, sales receipts, received payments,
' customers, deposits and payment methods. GetInstance1 or GetInstance2 creates the shared
' instance lazily, and the shared flags isQBConnection and isQBSession record the connection state
' for every caller. Calls need the order OpenConnection, BeginSession, any query or modification,
' EndSession, CloseConnection; BeginSession also calls OpenConnection itself. The request methods
' build a message set, send it with DoRequests directly or through ProcessQBRequest, and read only
' the first response, where StatusCode zero means success. After a sales receipt or received
' payment is updated successfully, a one-row record of it is passed to Servicemanager.
Imports System.Runtime.InteropServices
Imports Interop.QBFC8
Imports QBFC = Interop.QBFC8
Imports BRILAVAN.CommonClasses.Enumerations


''' <summary>
''' This class covers the basic operations perform over the ERP.
''' The relation of these operations are broken into individual
''' files for convenient debugging.
''' </summary>
''' <remarks></remarks>
Partial Public Class ERPDataManager

    ''' <summary>
    ''' Shared instance filled by GetInstance1 or GetInstance2. Whichever runs first decides which
    ''' constructor builds it, and later calls leave it in place.
    ''' </summary>
    Public Shared obj As ERPDataManager
    ''' <summary>
    ''' Application ID given to OpenConnection. Both constructors set it to an empty string through
    ''' ApplicationID.
    ''' </summary>
    Private appID As String
    ''' <summary>
    ''' Application name used by the parameterless OpenConnection. It stays Nothing until
    ''' ApplicationName is assigned.
    ''' </summary>
    Private appName As String

    ''' <summary>
    ''' Country code passed as the first argument of CreateMsgSetRequest by the methods that read
    ''' Country or this field. Only the second constructor or the Country property sets it.
    ''' </summary>
    Dim countryCode As String
    Private sessionMgr As QBFC.QBSessionManager
    ''' <summary>
    ''' Major and minor qbXML versions used with countryCode to build message sets. Both stay zero
    ''' until the second constructor or the version properties set them.
    ''' </summary>
    Private majorVersionSupportedByQB As Short
    Private minorVersionSupportedByQB As Short
    ''' <summary>
    ''' Receives the one-row transaction table that PostAndUpdateSalesReceipt and
    ''' PostAndUpdateReceivePayment build after a successful ERP update.
    ''' </summary>
    Private servicemanger As Servicemanager
    ''' <summary>
    ''' Company file path passed to BeginSession. In QBFC an empty path means the company file that
    ''' is currently open in QuickBooks, so the default works without configuration.
    ''' </summary>
    Private qbFile As String = String.Empty
    ''' <summary>
    ''' These flags are Shared, so an open, close, begin or end on one instance is seen by every
    ''' caller. Each flag is set after the session manager call, so a call that throws leaves the
    ''' flag unchanged.
    ''' </summary>
    Public Shared isQBConnection As Boolean = False
    Public Shared isQBSession As Boolean = False


#Region "ERPDataManagerParametrized"
    ''' <summary>
    ''' Creates its own QBFC session manager. Country and versions keep their defaults, so set them
    ''' through the properties before calling methods that read them to build a request.
    ''' </summary>
    Sub New()
        sessionMgr = New QBFC.QBSessionManagerClass
        servicemanger = New Servicemanager
        ApplicationID = String.Empty
    End Sub
    ''' <summary>
    ''' Takes a session manager created elsewhere, together with the country and qbXML versions used
    ''' by methods that build requests from Country, MajorVersion and MinorVersion.
    ''' </summary>
    Sub New(SessionMgr As QBFC.QBSessionManager, MajorVer As Short, MinorVer As Short, Country As String)
        Me.sessionMgr = SessionMgr
        Me.MajorVersion = MajorVer
        Me.MinorVersion = MinorVer
        Me.Country = Country
        servicemanger = New Servicemanager
        ApplicationID = String.Empty
    End Sub
    ''' <summary>
    ''' Creates obj with the parameterless constructor when it is Nothing; otherwise it leaves obj
    ''' as it is.
    ''' </summary>
    Public Shared Sub GetInstance1()
        obj = If(obj Is Nothing, New ERPDataManager, obj)
    End Sub

    ''' <summary>
    ''' Follows the same lazy pattern as GetInstance1, but uses the second constructor for the first
    ''' creation.
    ''' </summary>
    Public Shared Sub GetInstance2(ByVal sessionMgr As QBFC.QBSessionManager, ByVal majorVer As Short, ByVal minorVer As Short, ByVal country As String)
        ' Once obj is set, the session manager, versions and country passed in are ignored.
        obj = If(obj Is Nothing, New ERPDataManager(sessionMgr, majorVer, minorVer, country), obj)
    End Sub
#End Region


#Region "File Path of the ERP Dara Base"
    ''' <summary>
    ''' Typed as Object like the other properties here, so a value is converted implicitly when it
    ''' is stored into the String field and read back as that String.
    ''' </summary>
    Public Property QBFilePath() As Object
        Get
            Return qbFile
        End Get
        Set(ByVal value As Object)
            qbFile = value
        End Set
    End Property
#End Region

#Region "Session Manager"

    ''' <summary>
    ''' Exposed as Object, so calls such as SessionManager.CreateMsgSetRequest and DoRequests in
    ''' this class are resolved late, at run time. Assigning an object that is not a
    ''' QBSessionManager fails on the Set.
    ''' </summary>
    Public Property SessionManager() As Object
        Get
            Return sessionMgr
        End Get
        Set(ByVal value As Object)
            sessionMgr = value
        End Set
    End Property

#End Region

#Region "Country Code"

    ''' <summary>
    ''' Read back as the country argument of CreateMsgSetRequest. Whatever is stored is converted to
    ''' String.
    ''' </summary>
    Public Property Country() As Object
        Get
            Return countryCode
        End Get
        Set(ByVal value As Object)
            countryCode = value
        End Set
    End Property

#End Region

#Region "Major Version"

    ''' <summary>
    ''' Stored values are converted to Short. A non-numeric string throws on the Set, and so does a
    ''' number outside the range -32768 to 32767, for example 40000.
    ''' </summary>
    Public Property MajorVersion() As Object
        Get
            Return majorVersionSupportedByQB
        End Get
        Set(ByVal value As Object)
            majorVersionSupportedByQB = value
        End Set
    End Property

#End Region

#Region "Minor Version"

    ''' <summary>
    ''' Uses the same Short conversion as MajorVersion. It is read by the methods that build message
    ''' sets from MinorVersion and by the one-argument GetEventMsgSet.
    ''' </summary>
    Public Property MinorVersion() As Object
        Get
            Return minorVersionSupportedByQB
        End Get
        Set(ByVal value As Object)
            minorVersionSupportedByQB = value
        End Set
    End Property

#End Region

#Region "APPlication ID"

    ''' <summary>
    ''' Read by OpenConnection(applicationName). The parameterless OpenConnection reads the backing
    ''' field appID directly, which holds the same value.
    ''' </summary>
    Public Property ApplicationID() As Object
        Get
            Return appID
        End Get
        Set(ByVal value As Object)
            appID = value
        End Set
    End Property

#End Region

#Region "APPlication Name"
    Public Property ApplicationName() As Object
        Get
            Return appName
        End Get
        Set(ByVal value As Object)
            appName = value
        End Set
    End Property
#End Region

#Region "Open Connection With APPID AND Token"

    ''' <summary>
    ''' Queries the company record through a temporary session manager of its own, so the instance
    ''' session and the shared flags are not touched. The temporary session is ended and the
    ''' connection closed before the method returns a record, falls through, or rethrows from the
    ''' Catch.
    ''' </summary>
    Public Function GetCompanyid() As QBFC.ICompanyRet

        Dim tmpSessionMgr As QBFC.QBSessionManager
        Try
            Dim MajorVer As Short = 5
            Dim MinorVer As String = "BrilaVan Merchant Edition SP"

            tmpSessionMgr = New QBFC.QBSessionManagerClass
            ' Opens the temporary connection with an empty application ID and the name held in
            ' MinorVer.
            tmpSessionMgr.OpenConnection("", MinorVer)
            ' Returns the qbXML versions the installed QuickBooks reports, as strings such as
            ' "13.0".
            Dim supportedVersion() As String = tmpSessionMgr.QBXMLVersionsForSubscription
            Dim versionNumber As String
            For Each versionNumber In supportedVersion

                ' Each entry is split on the dot, so "13.0" gives 13 and 0. An entry without a dot
                ' throws on index 1 and ends in the Catch.
                Dim majorVersionNumber As String = versionNumber.Split(".")(0)
                Dim minorVersionNumber As String = versionNumber.Split(".")(1)

                Dim majVer As Short = Short.Parse(majorVersionNumber)
                Dim minVer As Short = Short.Parse(minorVersionNumber)

                If (majVer > MajorVer) Then
                    MajorVer = majVer
                End If

            Next

            If (MajorVer > 4) Then
                MajorVer = 4
            End If


            If tmpSessionMgr IsNot Nothing Then
                ' The empty path begins the session on the company file already open in
                ' QuickBooks. omDontCare accepts whichever open mode that file has.
                tmpSessionMgr.BeginSession("", QBFC.ENOpenMode.omDontCare)
                Dim reqMsgSet As QBFC.IMsgSetRequest = tmpSessionMgr.CreateMsgSetRequest("US", MajorVer, 0)
                Dim companyQueryRq As QBFC.ICompanyQuery = reqMsgSet.AppendCompanyQueryRq()
                ' Owner ID "0" asks QuickBooks to include public custom fields (data extensions)
                ' in the returned record.
                companyQueryRq.OwnerIDList.Add("0")
                Dim rsM As QBFC.IMsgSetResponse = tmpSessionMgr.DoRequests(reqMsgSet)
                Dim response As QBFC.IResponse
                Dim rsL As QBFC.IResponseList = rsM.ResponseList
                response = rsL.GetAt(0)
                ' A value is returned only when the status is zero and a company record is
                ' present. Any other status falls through, closes the session and returns Nothing.
                If response.StatusCode = 0 Then
                    Dim Companyidret As QBFC.ICompanyRet = response.Detail
                    If Companyidret IsNot Nothing Then
                        tmpSessionMgr.EndSession()
                        tmpSessionMgr.CloseConnection()
                        Return Companyidret
                    End If
                End If
                tmpSessionMgr.EndSession()
                tmpSessionMgr.CloseConnection()
            Else
                tmpSessionMgr.EndSession()
                tmpSessionMgr.CloseConnection()
                Return Nothing

            End If
        Catch ex As Exception
            tmpSessionMgr.EndSession()
            tmpSessionMgr.CloseConnection()
            Throw ex
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Open a connection to the target Quickbooks company data file
    ''' </summary>
    ''' <remarks>
    ''' Use this function to connect without AppID and Token.
    ''' This method will automatically use the APPID and Token of the client machine.
    ''' </remarks>
    Public Sub OpenConnection()
        ' When sessionMgr is Nothing nothing happens, and isQBConnection keeps its old value.
        ' PutPersonalDataPref with pdpOptional tells QuickBooks the application can run whether or
        ' not the user grants access to personal data such as card numbers.
        Try
            If sessionMgr IsNot Nothing Then
                sessionMgr.OpenConnection(appID, appName)
                sessionMgr.QBAuthPreferences.PutPersonalDataPref(QBFC.ENPersonalDataPrefType.pdpOptional)
                isQBConnection = True
            End If

        Catch comExp As System.Runtime.InteropServices.COMException
            Throw comExp
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Open a connection to the target Quickbooks company data file
    ''' </summary>
    ''' <remarks>This method establish connection with APPID and default token.</remarks>
    Public Sub OpenConnection(ByVal applicationName As String)
        Try

            ' Runs the same steps as the parameterless overload, but takes the name from the
            ' argument instead of appName. The ID still comes from ApplicationID.
            If sessionMgr IsNot Nothing Then
                sessionMgr.OpenConnection(ApplicationID, applicationName)
                sessionMgr.QBAuthPreferences.PutPersonalDataPref(QBFC.ENPersonalDataPrefType.pdpOptional)
                isQBConnection = True
            End If

        Catch comExp As System.Runtime.InteropServices.COMException
            Throw comExp
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Open a connection to the target Quickbooks company data file
    ''' </summary>
    ''' <param name="sessionManager">
    ''' Session instance of ERP Data base
    ''' </param>
    ''' <remarks></remarks>
    Public Sub OpenConnection(ByRef sessionManager As QBFC.QBSessionManager, ApplicationName As String)
        Try
            ' The argument is only tested for Nothing. The connection is opened on this instance's
            ' own session manager, with an empty application ID and the given name.
            If sessionManager IsNot Nothing Then

                sessionMgr.OpenConnection("", ApplicationName)
                sessionMgr.QBAuthPreferences.PutPersonalDataPref(QBFC.ENPersonalDataPrefType.pdpOptional)
                isQBConnection = True
            End If

        Catch comExp As COMException
            Throw comExp
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Close connection with ERP Server"

    ''' <summary>
    ''' Close the connection to QB.  
    ''' </summary>
    ''' <remarks>You need only call it once before closing the application.</remarks>
    Public Sub CloseConnection()
        Try
            ' isQBConnection is cleared even when there is no session manager to close, but not
            ' when CloseConnection throws.
            If sessionMgr IsNot Nothing Then
                sessionMgr.CloseConnection()
            End If
            isQBConnection = False
        Catch comExp As System.Runtime.InteropServices.COMException
            Throw comExp
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Close the connection to QB. You need only call it once before closing the application.
    ''' </summary>
    ''' <param name="sessionManager">Session instance of ERP Data Base</param>
    ''' <remarks></remarks>
    Public Sub CloseConnection(ByRef sessionManager As QBFC.QBSessionManager)
        Try
            ' Runs the same steps as CloseConnection() on this instance's session manager.
            If sessionMgr IsNot Nothing Then
                sessionMgr.CloseConnection()
            End If
            isQBConnection = False
        Catch comExp As System.Runtime.InteropServices.COMException
            Throw comExp
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Begin Session with ERP DataBase"

    ''' <summary>
    ''' Do Begin Session
    ''' </summary>
    Public Sub BeginSession()
        Try
            ' Opens the connection first. A failure there, including a second open on a connection
            ' that is already open, is only logged. The method then still begins the session, and
            ' only an error from that call reaches the caller.
            Try

                OpenConnection()
            Catch ex As Exception
                ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            End Try
            If sessionMgr IsNot Nothing Then
                ' QBFilePath is converted to String for the call. omDontCare accepts the company
                ' file in whatever mode it is already open.
                sessionMgr.BeginSession(QBFilePath, QBFC.ENOpenMode.omDontCare)
            End If
            isQBSession = True
        Catch comExp As System.Runtime.InteropServices.COMException
            Throw comExp
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Begin Session with ERP Data base
    ''' </summary>
    ''' <param name="sessionManager"></param>
    ''' <remarks>It establish connection with the server</remarks>
    Public Sub BeginSession(ByRef sessionManager As QBFC.QBSessionManager)
        Try
            ' Runs the same sequence as BeginSession(), using this instance's session manager.
            Try
                OpenConnection()
            Catch ex As Exception
                ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            End Try
            If sessionMgr IsNot Nothing Then
                sessionMgr.BeginSession(QBFilePath, QBFC.ENOpenMode.omDontCare)
            End If
            isQBSession = True

        Catch comExp As System.Runtime.InteropServices.COMException
            Throw comExp
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "End Session with ERP DataBase"

    Public Sub EndSession()
        Try
            ' Ends the session but keeps the connection open, so a later BeginSession can reuse it
            ' before CloseConnection. isQBSession is cleared afterwards unless EndSession throws.
            If sessionMgr IsNot Nothing Then
                sessionMgr.EndSession()
            End If
            isQBSession = False

        Catch comExp As System.Runtime.InteropServices.COMException
            Throw comExp
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' EndSession with ERP DataBase
    ''' </summary>
    ''' <param name="sessionManager"></param>
    ''' <remarks></remarks>
    Public Sub EndSession(ByRef sessionManager As QBFC.QBSessionManager)
        Try
            ' Runs the same steps as EndSession() on this instance's session manager.
            If sessionMgr IsNot Nothing Then
                sessionMgr.EndSession()
            End If
            isQBSession = False

        Catch comExp As System.Runtime.InteropServices.COMException
            Throw comExp
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "Test Connection with Application Name and File path"

    ''' <summary>
    ''' Tests the connection of QB application with file path.
    ''' </summary>
    ''' <param name="applicationName">Application Name</param>
    ''' <param name="qbFilePath">The file path of foreign ERP database</param>
    ''' <returns>Connection Result</returns>
    ''' <remarks></remarks>
    Public Function TestConnection(applicationName As String, qbFilePath As String) As Boolean
        ' Works on a new session manager, so the instance session and the shared flags are not
        ' touched. An error from OpenConnection sits outside the inner Try and reaches the caller.
        ' A BeginSession error is logged and becomes False. In both cases the Finally ends the
        ' session and closes the connection before the result is returned.
        Dim isConnected As Boolean = False
        Try


            Dim tmpSessionManager As New QBFC.QBSessionManager
            tmpSessionManager.OpenConnection("", applicationName)
            Try
                ' The application name and file path are logged before the attempt, so a failed
                ' test can be matched to the values it used.
                ApplicationLog.WriteToLog("Application Name is - " + applicationName)
                ApplicationLog.WriteToLog("QB File Path is - " + qbFilePath)
                tmpSessionManager.BeginSession(qbFilePath, QBFC.ENOpenMode.omDontCare)
                isConnected = True
            Catch ex As Exception
                ApplicationLog.WriteToLog(LogType.ERROR, "Test connection failed. " & ex.Message & ex.StackTrace)
                isConnected = False
            Finally
                tmpSessionManager.EndSession()
                tmpSessionManager.CloseConnection()
            End Try
            Return isConnected

        Catch comExp As System.Runtime.InteropServices.COMException
            Throw comExp
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Gets the Latest version number of the QBFC libray installed in client machine.
    ''' </summary>
    ''' <returns>The latest QBFC version</returns>
    ''' <remarks>
    ''' <example>
    '''The return value will be 12.0 if the QBFC version is 11.0.
    ''' </example>
    ''' </remarks>
    ''' 
    Public Function QBFCLatestVersion(applicationName As String, qbFilePath As String) As Double
        ' Reads the host's list of supported qbXML versions and returns the largest plus one. For
        ' example, 2.0, 12.0 and 13.0 give 14.0, and an empty list gives 1.0.
        Dim qbSessionManager As QBFC.QBSessionManager
        Dim requestMsgSet As QBFC.IMsgSetRequest
        Dim responseMsgSet As QBFC.IMsgSetResponse
        Dim response As QBFC.IResponse
        Dim hostRet As QBFC.IHostRet
        Dim versions As QBFC.IBSTRList
        Dim version As Double = 0
        Dim maxVersion As Double = 0
        Dim versionText As String = Nothing
        ' These flags let the Finally end only a session that was begun and close only a
        ' connection that was opened. A failure at OpenConnection or BeginSession therefore causes
        ' no second error during cleanup.
        Dim connectionOpen As Boolean = False
        Dim sessionBegun As Boolean = False
        Try
            qbSessionManager = New QBFC.QBSessionManager
            qbSessionManager.OpenConnection("", applicationName)
            connectionOpen = True
            qbSessionManager.BeginSession(qbFilePath, QBFC.ENOpenMode.omDontCare)
            sessionBegun = True

            ' The host query is built with version 1.0, the lowest qbXML version, because the
            ' supported versions are not known until this request returns.
            requestMsgSet = qbSessionManager.CreateMsgSetRequest("US", 1, 0)
            requestMsgSet.AppendHostQueryRq()
            responseMsgSet = qbSessionManager.DoRequests(requestMsgSet)
            response = responseMsgSet.ResponseList.GetAt(0)
            ' TryCast gives Nothing when the detail is not a host record. Reading
            ' SupportedQBXMLVersionList then throws, and the error reaches the caller after the
            ' Finally has run.
            hostRet = TryCast(response.Detail, QBFC.IHostRet)
            versions = hostRet.SupportedQBXMLVersionList
            For i = 0 To versions.Count - 1
                versionText = versions.GetAt(i)
                version = Convert.ToDouble(versionText)
                If version > maxVersion Then
                    maxVersion = version
                End If
            Next
            Return maxVersion + 1

        Catch ex As Exception
            Throw ex
        Finally
            If sessionBegun Then
                qbSessionManager.EndSession()
            End If
            If connectionOpen Then
                qbSessionManager.CloseConnection()
            End If
        End Try
    End Function

#Region "QuickbooksInvoices"
    ''' <summary>
    ''' Scans the invoice's custom fields and returns True as soon as one named EMailInvoice,
    ''' compared without case, holds the value YES, also compared without case. "emailinvoice" with
    ''' "Yes" gives True; "Y" gives False. A missing list, no match, or any logged exception gives
    ''' False.
    ''' </summary>
    Private Function IsEmailInvoice(invoiceRet As IInvoiceRet) As Boolean
        Try
            Dim dataExtRetList As IDataExtRetList
            Dim dataExtName As String = String.Empty
            Dim dataExtValue As String = String.Empty
            If invoiceRet.DataExtRetList IsNot Nothing Then
                dataExtRetList = invoiceRet.DataExtRetList
                For i = 0 To dataExtRetList.Count - 1
                    If dataExtRetList.GetAt(i) IsNot Nothing Then
                        If dataExtRetList.GetAt(i).DataExtName IsNot Nothing Then
                            dataExtName = dataExtRetList.GetAt(i).DataExtName.GetValue()
                        End If
                        If dataExtRetList.GetAt(i).DataExtValue IsNot Nothing Then
                            dataExtValue = dataExtRetList.GetAt(i).DataExtValue.GetValue()
                        End If

                    End If
                    Select Case dataExtName.ToUpper
                        Case "EMailInvoice".ToUpper
                            If dataExtValue.ToUpper = "YES" Then
                                Return True
                            End If
                    End Select
                Next
            End If
            Return False
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Gets invoices order by ref number and date.
    ''' </summary>
    ''' <param name="fromRefNumber">From ref no</param>
    ''' <param name="toRefNumber">To ref no</param>
    ''' <returns>Invoice Details</returns>
    ''' <remarks>
    ''' If you skip toRefNumber, then gets all transactions after specific ref no. 
    ''' If you skip both from and to, it will return all transactions.
    ''' </remarks>
    ''' 
    Public Function GetOpenInvoices(fromRefNumber As String, toRefNumber As String) As QBFC.IInvoiceRetList
        ' Asks for unpaid invoices only, with linked transactions, and owner ID "0" adds public
        ' custom fields. An empty bound is left unset, so "100" with "" asks for reference numbers
        ' from 100 upward. Passing Nothing for either string throws at .Length, and the error is
        ' rethrown to the caller.
        Try
            Dim invoiceRetList As IInvoiceRetList = Nothing
            Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
            Dim invoiceQuery As IInvoiceQuery = requestMsg.AppendInvoiceQueryRq
            invoiceQuery.IncludeLinkedTxns.SetValue(True)
            invoiceQuery.OwnerIDList.Add("0")
            invoiceQuery.ORInvoiceQuery.InvoiceFilter.PaidStatus.SetValue(ENPaidStatus.psNotPaidOnly)
            If fromRefNumber.Length > 0 Then
                invoiceQuery.ORInvoiceQuery.InvoiceFilter.ORRefNumberFilter.RefNumberRangeFilter.FromRefNumber.SetValue(fromRefNumber)
            End If
            If toRefNumber.Length > 0 Then
                invoiceQuery.ORInvoiceQuery.InvoiceFilter.ORRefNumberFilter.RefNumberRangeFilter.ToRefNumber.SetValue(toRefNumber)
            End If
            Dim reponseMsgSet As IMsgSetResponse = ProcessQBRequest(requestMsg)
            Dim responseList As IResponseList = reponseMsgSet.ResponseList
            Dim response As IResponse = responseList.GetAt(0)
            If response.StatusCode = 0 Then
                ' IIf returns Object, so the TypeOf check stops a detail of another type from
                ' being assigned. IIf evaluates both branches, which does no harm here because
                ' neither has side effects.
                invoiceRetList = IIf(TypeOf response.Detail Is IInvoiceRetList, response.Detail, Nothing)
                If invoiceRetList IsNot Nothing Then
                    Return invoiceRetList
                End If
            End If
            ' Reached for a nonzero status or a detail that is not an invoice list.
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Gets invoice  full-detail
    ''' </summary>
    ''' <param name="refnumber">from ref no</param>
    ''' <returns>Invoice Details</returns>
    ''' <remarks></remarks>

    Public Function GetInvoiceDetail(refnumber As String) As QBFC.IInvoiceRetList
        ' Builds the same unpaid-only query with linked transactions and custom fields as
        ' GetOpenInvoices, and also adds refnumber to the reference number list in ORInvoiceQuery.
        Try
            Dim invoiceRetList As IInvoiceRetList = Nothing
            Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
            Dim invoiceQuery As IInvoiceQuery = requestMsg.AppendInvoiceQueryRq
            invoiceQuery.IncludeLinkedTxns.SetValue(True)
            invoiceQuery.OwnerIDList.Add("0")
            invoiceQuery.ORInvoiceQuery.InvoiceFilter.PaidStatus.SetValue(ENPaidStatus.psNotPaidOnly)
            invoiceQuery.ORInvoiceQuery.RefNumberList.Add(refnumber)
            Dim reponseMsgSet As IMsgSetResponse = ProcessQBRequest(requestMsg)
            Dim responseList As IResponseList = reponseMsgSet.ResponseList
            Dim response As IResponse = responseList.GetAt(0)
            If response.StatusCode = 0 Then
                invoiceRetList = IIf(TypeOf response.Detail Is IInvoiceRetList, response.Detail, Nothing)
                If invoiceRetList IsNot Nothing Then
                    Return invoiceRetList
                End If
            End If
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Gets open invoice given reference number and date.
    ''' </summary>
    ''' <param name="RefNumber">Ref Number</param>    
    ''' <returns>current Open Invoice</returns>    
    ''' <remarks>
    ''' If you skip the refernce number of date, then gets all transactions after specific ref no. 
    ''' </remarks>
    Public Function GetOpenInvoices(RefNumber As String) As QBFC.IInvoiceRetList
        ' Sets only the upper bound of the reference range, so "250" asks for unpaid invoices up
        ' to 250. An empty string leaves the range unset.
        Try
            Dim invoiceRetList As IInvoiceRetList = Nothing
            Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
            Dim invoiceQuery As IInvoiceQuery = requestMsg.AppendInvoiceQueryRq
            invoiceQuery.IncludeLinkedTxns.SetValue(True)
            invoiceQuery.OwnerIDList.Add("0")
            invoiceQuery.ORInvoiceQuery.InvoiceFilter.PaidStatus.SetValue(ENPaidStatus.psNotPaidOnly)
            If RefNumber.Length > 0 Then
                invoiceQuery.ORInvoiceQuery.InvoiceFilter.ORRefNumberFilter.RefNumberRangeFilter.ToRefNumber.SetValue(RefNumber)
            End If
            Dim reponseMsgSet As IMsgSetResponse = ProcessQBRequest(requestMsg)
            Dim responseList As IResponseList = reponseMsgSet.ResponseList
            Dim response As IResponse = responseList.GetAt(0)
            If response.StatusCode = 0 Then
                invoiceRetList = IIf(TypeOf response.Detail Is IInvoiceRetList, response.Detail, Nothing)
                If invoiceRetList IsNot Nothing AndAlso invoiceRetList.Count > 0 Then
                    Return invoiceRetList.GetAt(0)
                End If
            End If
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Gets order invoice given range
    ''' </summary>
    ''' <param name="fromRefNumber"></param>
    ''' <param name="toRefNumber"></param>
    ''' <returns>Get Invoice</returns>
    ''' <remarks></remarks>
    Public Function OpenInvoices(fromRefNumber As String, toRefNumber As String) As QBFC.IInvoiceRet
        ' Sends the same range query as GetOpenInvoices(fromRefNumber, toRefNumber), but keeps
        ' only the first invoice of the result. It returns Nothing when the status is nonzero or
        ' the list is empty.
        Dim invoiceRet As IInvoiceRet = Nothing
        Try
            Dim invoiceRetList As IInvoiceRetList = Nothing
            Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
            Dim invoiceQuery As IInvoiceQuery = requestMsg.AppendInvoiceQueryRq
            invoiceQuery.IncludeLinkedTxns.SetValue(True)
            invoiceQuery.OwnerIDList.Add("0")
            invoiceQuery.ORInvoiceQuery.InvoiceFilter.PaidStatus.SetValue(ENPaidStatus.psNotPaidOnly)
            If fromRefNumber.Length > 0 Then
                invoiceQuery.ORInvoiceQuery.InvoiceFilter.ORRefNumberFilter.RefNumberRangeFilter.FromRefNumber.SetValue(fromRefNumber)
            End If
            If toRefNumber.Length > 0 Then
                invoiceQuery.ORInvoiceQuery.InvoiceFilter.ORRefNumberFilter.RefNumberRangeFilter.ToRefNumber.SetValue(toRefNumber)
            End If


            Dim reponseMsgSet As IMsgSetResponse = ProcessQBRequest(requestMsg)
            Dim responseList As IResponseList = reponseMsgSet.ResponseList
            Dim response As IResponse = responseList.GetAt(0)
            If response.StatusCode = 0 Then
                invoiceRetList = IIf(TypeOf response.Detail Is IInvoiceRetList, response.Detail, Nothing)
                If invoiceRetList IsNot Nothing Then
                    If invoiceRetList.Count > 0 Then
                        invoiceRet = invoiceRetList.GetAt(0)
                        If invoiceRet IsNot Nothing Then
                        End If
                    End If
                End If
            End If
            Return invoiceRet
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Gets invoices order by date.
    ''' </summary>
    ''' <param name="fromDate">From Date</param>
    ''' <param name="toDate">To Date</param>
    ''' <returns>Invoice Details</returns>
    ''' <remarks>If you skip toDate, then gets all transactions after specific date.</remarks>
    Public Function GetOpenInvoices(fromDate As Date, toDate As Date) As QBFC.IInvoiceRetList
        Try
            Dim invoiceRetList As IInvoiceRetList = Nothing
            Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
            Dim invoiceQuery As IInvoiceQuery = requestMsg.AppendInvoiceQueryRq
            invoiceQuery.IncludeLinkedTxns.SetValue(True)
            invoiceQuery.OwnerIDList.Add("0")
            ' For a Date, Nothing is its default value, DateTime.MinValue, so the lower bound is
            ' sent only for a later date. The upper bound is sent only below DateTime.MaxValue.
            ' Passing Date.MinValue and Date.MaxValue sends no date filter, while an ordinary pair
            ' of dates sends both bounds.
            If fromDate > Nothing Then
                invoiceQuery.ORInvoiceQuery.InvoiceFilter.ORDateRangeFilter.TxnDateRangeFilter.ORTxnDateRangeFilter.TxnDateFilter.FromTxnDate.SetValue(fromDate)
            End If
            If toDate < DateTime.MaxValue Then
                invoiceQuery.ORInvoiceQuery.InvoiceFilter.ORDateRangeFilter.TxnDateRangeFilter.ORTxnDateRangeFilter.TxnDateFilter.ToTxnDate.SetValue(toDate)
            End If

            ' The paid-status filter and the date range are fields of the same InvoiceFilter, so
            ' the order of these calls does not change the request.
            invoiceQuery.ORInvoiceQuery.InvoiceFilter.PaidStatus.SetValue(ENPaidStatus.psNotPaidOnly)
            Dim reponseMsgSet As IMsgSetResponse = ProcessQBRequest(requestMsg)
            Dim responseList As IResponseList = reponseMsgSet.ResponseList
            Dim response As IResponse = responseList.GetAt(0)
            If response.StatusCode = 0 Then
                invoiceRetList = IIf(TypeOf response.Detail Is IInvoiceRetList, response.Detail, Nothing)
                If invoiceRetList IsNot Nothing Then
                    Return invoiceRetList
                End If
            End If
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Gets invoices order by ref number and date.
    ''' </summary>
    ''' <param name="fromRefNumber"></param>
    ''' <param name="toRefNumber">to ref no</param>
    ''' <param name="fromDate"> from date</param>
    ''' <param name="toDate">to date</param>
    ''' <returns>Invoice Details</returns>
    ''' <remarks>
    ''' If you skip toRefNumber, then gets all transactions after specific ref no. 
    ''' If you skip both from and to, it will return all transactions.
    ''' </remarks>
    Public Function GetOpenInvoices(fromRefNumber As String, toRefNumber As String, fromDate As Date, toDate As Date) As QBFC.IInvoiceRetList
        ' Combines the reference range and the date range in one InvoiceFilter under the same
        ' rules. Empty strings leave a reference bound unset, and DateTime.MinValue or
        ' DateTime.MaxValue leaves a date bound unset.
        Try
            Dim invoiceRetList As IInvoiceRetList = Nothing
            Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
            Dim invoiceQuery As IInvoiceQuery = requestMsg.AppendInvoiceQueryRq
            invoiceQuery.IncludeLinkedTxns.SetValue(True)
            invoiceQuery.OwnerIDList.Add("0")
            If fromRefNumber.Length > 0 Then
                invoiceQuery.ORInvoiceQuery.InvoiceFilter.ORRefNumberFilter.RefNumberRangeFilter.FromRefNumber.SetValue(fromRefNumber)
            End If
            If toRefNumber.Length > 0 Then
                invoiceQuery.ORInvoiceQuery.InvoiceFilter.ORRefNumberFilter.RefNumberRangeFilter.ToRefNumber.SetValue(toRefNumber)
            End If
            If fromDate > Nothing Then
                invoiceQuery.ORInvoiceQuery.InvoiceFilter.ORDateRangeFilter.TxnDateRangeFilter.ORTxnDateRangeFilter.TxnDateFilter.FromTxnDate.SetValue(fromDate)
            End If
            If toDate < DateTime.MaxValue Then
                invoiceQuery.ORInvoiceQuery.InvoiceFilter.ORDateRangeFilter.TxnDateRangeFilter.ORTxnDateRangeFilter.TxnDateFilter.ToTxnDate.SetValue(toDate)
            End If

            invoiceQuery.ORInvoiceQuery.InvoiceFilter.PaidStatus.SetValue(ENPaidStatus.psNotPaidOnly)
            Dim reponseMsgSet As IMsgSetResponse = ProcessQBRequest(requestMsg)
            Dim responseList As IResponseList = reponseMsgSet.ResponseList
            Dim response As IResponse = responseList.GetAt(0)
            If response.StatusCode = 0 Then
                invoiceRetList = IIf(TypeOf response.Detail Is IInvoiceRetList, response.Detail, Nothing)
                If invoiceRetList IsNot Nothing Then
                    Return invoiceRetList
                End If
            End If
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' The request carries the TxnID, customer, the authorization code in the memo, IsPending and
    ''' EditSequence.
    ''' </summary>
    Public Function UpdateAuthCodeToInvoice(invoiceRet As QBFC.IInvoiceRet, authCode As String, ByRef errorMsg As String) As Boolean
        ' Replaces the invoice memo with "Authcode:" followed by the code, for example
        ' "Authcode:A1B2C3", and marks the invoice not pending. Passing Nothing, a nonzero status,
        ' a COM error or any other exception returns False with errorMsg set.
        Try
            If invoiceRet IsNot Nothing Then
                ' Uses Country, MajorVersion and MinorVersion, so these must be set before the
                ' call. The invoice queries above use the fixed values "US", 5 and 0 instead.
                Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest(Me.Country, Me.MajorVersion, Me.MinorVersion)
                Dim invoiceMod As IInvoiceMod = requestMsg.AppendInvoiceModRq()
                invoiceMod.TxnID.SetValue(invoiceRet.TxnID.GetValue)
                invoiceMod.CustomerRef.FullName.SetValue(invoiceRet.CustomerRef.FullName.GetValue)
                invoiceMod.Memo.SetValue("Authcode:" & authCode)
                invoiceMod.IsPending.SetValue(False)
                ' The EditSequence comes from the invoice as it was read. If the invoice changed
                ' after that read, QuickBooks rejects the modification, and its status message
                ' ends up in errorMsg.
                invoiceMod.EditSequence.SetValue(invoiceRet.EditSequence.GetValue)
                Dim resMSGSET As QBFC.IMsgSetResponse = ProcessQBRequest(requestMsg)
                Dim responseList As IResponseList = resMSGSET.ResponseList
                Dim responseV As IResponse = responseList.GetAt(0)
                If responseV.StatusCode = 0 Then
                    Return True
                Else
                    errorMsg = responseV.StatusMessage
                    Return False
                End If
            Else
                errorMsg = "No transaction found."
                Return False
            End If
        Catch ex As COMException
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errorMsg = ex.Message
            Return False
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errorMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Updates the Transaction with history
    ''' </summary>
    ''' <param name="txID">Transaction ID</param>
    ''' <param name="customerName">Customer Name </param>
    ''' <param name="editSequence">Edit Sequence</param>
    ''' <param name="errorMsg">Error Message</param>
    ''' <param name="isEmailed">Email provided or not</param>
    ''' <returns>Boolean value indicating if is successfully updated or not</returns>
    ''' <remarks></remarks>
    Public Function UpdateHistoryToInvoice(TxnId As String,
                                           customerName As String,
                                           editSequence As String,
                                           isEmailed As Boolean,
                                           ByRef errorMsg As String) As Boolean
        ' Takes the ID, customer and edit sequence as plain strings, so the caller must pass the
        ' current EditSequence, or QuickBooks rejects the change. Status and exception handling
        ' match UpdateAuthCodeToInvoice.
        Try
            Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest(Me.Country, Me.MajorVersion, Me.MinorVersion)

            Dim invoiceMod As IInvoiceMod = requestMsg.AppendInvoiceModRq()
            invoiceMod.TxnID.SetValue(TxnId)
            invoiceMod.CustomerRef.FullName.SetValue(customerName)
            Dim currentTime As DateTime = DateTime.Now
            ' On success the memo reads "Email sent sucessfully" followed directly by the current
            ' time, formatted in the local culture. On failure it is a fixed text with no time. In
            ' both cases it replaces the previous memo.
            If isEmailed Then
                invoiceMod.Memo.SetValue("Email sent sucessfully" & currentTime)
            Else
                invoiceMod.Memo.SetValue("Email sent failed")
            End If
            invoiceMod.IsPending.SetValue(False)
            invoiceMod.EditSequence.SetValue(editSequence)
            Dim resMSGSET As QBFC.IMsgSetResponse = ProcessQBRequest(requestMsg)
            Dim responseList As IResponseList = resMSGSET.ResponseList
            Dim responseV As IResponse = responseList.GetAt(0)
            If responseV.StatusCode = 0 Then
                Return True
            Else
                errorMsg = responseV.StatusMessage
                Return False
            End If
        Catch ex As COMException
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errorMsg = ex.Message
            Return False
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errorMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Updates the Transaction with history
    ''' </summary>
    ''' <param name="TxnId">T TxnId</param>
    ''' <param name="customerName">Customer Name</param>
    ''' <param name="editSequence">Edit Sequence</param>
    ''' <param name="errorMsg">Eroor Message</param>
    ''' <param name="isEmailed">isEmailed</param>
    ''' <param name="authcode">authcode</param>
    ''' <returns>Boolen value indicating if is successfully updated or not</returns>
    Public Function UpdateHistoryToInvoice(TxnId As String,
                                           customerName As String,
                                           editSequence As String,
                                           isEmailed As Boolean,
                                           ByRef errorMsg As String, authcode As String) As Boolean
        ' Same request as the five-argument overload, but the memo records the authorization code
        ' instead of a time.
        Try
            Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest(Me.Country, Me.MajorVersion, Me.MinorVersion)

            Dim invoiceMod As IInvoiceMod = requestMsg.AppendInvoiceModRq()
            invoiceMod.TxnID.SetValue(TxnId)
            invoiceMod.CustomerRef.FullName.SetValue(customerName)
            ' When isEmailed is True an "E" is appended to the code, so "123456" becomes
            ' "Authcode:123456E". Otherwise the memo is just "Failed".
            If isEmailed Then
                invoiceMod.Memo.SetValue("Authcode:" + authcode + "E")
            Else
                invoiceMod.Memo.SetValue("Failed")
            End If
            invoiceMod.IsPending.SetValue(False)
            invoiceMod.EditSequence.SetValue(editSequence)
            Dim resMSGSET As QBFC.IMsgSetResponse = ProcessQBRequest(requestMsg)
            Dim responseList As IResponseList = resMSGSET.ResponseList
            Dim responseV As IResponse = responseList.GetAt(0)
            If responseV.StatusCode = 0 Then
                Return True
            Else
                errorMsg = responseV.StatusMessage
                Return False
            End If
        Catch ex As COMException
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errorMsg = ex.Message
            Return False
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errorMsg = ex.Message
            Return False
        End Try
    End Function

#End Region

#Region "QuickbooksSalesReceipt" 

    ''' <summary>
    ''' Runs two steps in order. First the sales receipt is modified in the ERP; then, only if that
    ''' returns status zero, a one-row record goes to Servicemanager. A failure in the second step
    ''' does not undo the ERP change; the method just returns False.
    ''' </summary>
    Public Function PostAndUpdateSalesReceipt(ByVal salesReceiptRet As ISalesReceiptRet,
                                              ByVal gateWayName As String,
                                              ByVal gateWayTransactionID As String,
                                              ByVal paymentMethod As String,
                                              ByVal paymentListId As String,
                                              ByRef errorMsg As String, accNo As String, dblist As List(Of String), Optional isTRC As Boolean = False) As Boolean
        Try
            Dim appendStr As String = "O"
            Dim cardno As String = String.Empty
            Dim transcationMaster As New DataSet()
            Dim transcationdetail As New DataTable()
            If salesReceiptRet IsNot Nothing Then
                Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest(Me.Country, Me.MajorVersion, Me.MinorVersion)
                Dim salesReceiptMod As ISalesReceiptMod = requestMsg.AppendSalesReceiptModRq()
                salesReceiptMod.TxnID.SetValue(salesReceiptRet.TxnID.GetValue)
                salesReceiptMod.CustomerRef.FullName.SetValue(salesReceiptRet.CustomerRef.FullName.GetValue)
                ' With isTRC the account text is used as it is. Otherwise it is prefixed with
                ' whatever ValidationProcess.GetPaymentTypeLetter returns for the payment method.
                If isTRC Then
                    cardno = accNo
                Else
                    cardno = (ValidationProcess.GetPaymentTypeLetter(paymentMethod)) & accNo
                End If

                ' The memo joins the gateway transaction ID and gateway name with no separator,
                ' then adds a space and the card text. "T100", "GW" and card text "V1234" give
                ' "T100GW V1234", the exact memo GetSalesReceiptDetails can later search for.
                salesReceiptMod.Memo.SetValue(gateWayTransactionID & gateWayName & " " & cardno)
                ' The given method name is set first and then replaced for two inputs. "eCheck" in
                ' any case becomes "E-Check", and "Other Credit Card" with any spacing or case
                ' becomes the fixed card name in the next branch.
                salesReceiptMod.PaymentMethodRef.FullName.SetValue(paymentMethod)
                If paymentMethod.ToUpper = "ECHECK" Then
                    salesReceiptMod.PaymentMethodRef.FullName.SetValue("E-Check")
                ElseIf paymentMethod.ToUpper.Replace(" ", "") = "OTHERCREDITCARD" Then
                    salesReceiptMod.PaymentMethodRef.FullName.SetValue("JCB")
                End If

                salesReceiptMod.IsPending.SetValue(False)
                ' Copies the EditSequence from the receipt passed in, so the receipt must not have
                ' changed in QuickBooks since it was read.
                salesReceiptMod.EditSequence.SetValue(salesReceiptRet.EditSequence.GetValue)
                Dim resMSGSET As QBFC.IMsgSetResponse = ProcessQBRequest(requestMsg)
                Dim responseList As IResponseList = resMSGSET.ResponseList
                Dim responseV As IResponse = responseList.GetAt(0)
                If responseV.StatusCode = 0 Then
                    ApplicationLog.WriteToLog(LogType.INFO, "Updated sales receipt for Ref #: " & salesReceiptRet.RefNumber.GetValue().ToString & ". Customer Name: " & salesReceiptRet.CustomerRef.FullName.GetValue())
                    ' createtablestructure adds six unnamed columns, and the row is filled by
                    ' position: customer ID, master ID, gateway transaction ID, the type text
                    ' "SalesReceipt", the status "Pending", and the ERP transaction ID.
                    transcationdetail = (createtablestructure(transcationdetail))
                    ' dblist must hold at least two entries, master ID first and customer ID
                    ' second. A shorter list throws here, after the ERP update has been committed;
                    ' the outer Catch then returns False with errorMsg set.
                    Dim mstId As String = dblist.Item(0).ToString()
                    Dim custid As Object = dblist.Item(1).ToString()
                    Dim insertres As Boolean
                    Dim dataRow As DataRow
                    dataRow = transcationdetail.NewRow()
                    dataRow(0) = custid
                    dataRow(1) = mstId
                    dataRow(2) = gateWayTransactionID
                    dataRow(3) = "SalesReceipt"
                    dataRow(4) = "Pending"
                    dataRow(5) = salesReceiptRet.TxnID.GetValue
                    transcationdetail.Rows.Add(dataRow)
                    transcationMaster.Tables.Add(transcationdetail)
                    ' An exception from the service is logged and returns False without setting
                    ' errorMsg.
                    Try
                        insertres = servicemanger.insertTranscationdetail(transcationMaster)
                        ' The Boolean result of insertTranscationdetail is returned.
                        Return insertres
                    Catch ex As Exception
                        ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
                        Return False
                    End Try
                Else
                    ' A nonzero status is logged at INFO level, and its message is passed back
                    ' through errorMsg.
                    ApplicationLog.WriteToLog(LogType.INFO, "Failed PostAndUpdateSalesReceipt. Status Code: " & responseV.StatusCode & "Message: " & responseV.StatusMessage)
                    errorMsg = responseV.StatusMessage
                    Return False
                End If
            Else
                errorMsg = "No transaction found."
                Return False
            End If
        Catch ex As COMException
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errorMsg = ex.Message
            Return False
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errorMsg = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Adds six columns with no names or types, so ADO.NET names them Column1 to Column6 and gives
    ''' them the String type; callers fill rows by index. Call it on an empty table, because
    ''' existing columns would shift the indexes the callers rely on.
    ''' </summary>
    Private Function createtablestructure(datatable As DataTable) As DataTable
        Try
            Dim id_cust As New DataColumn
            Dim masterId As New DataColumn
            Dim gatewaytransctionid As New DataColumn
            Dim transactiontype As New DataColumn
            Dim transcationstatus As New DataColumn
            Dim erpid As New DataColumn
            datatable.Columns.Add(id_cust)
            datatable.Columns.Add(masterId)
            datatable.Columns.Add(gatewaytransctionid)
            datatable.Columns.Add(transactiontype)
            datatable.Columns.Add(transcationstatus)
            datatable.Columns.Add(erpid)
            Return datatable
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' this method used to Build Database Name using company name and company id 
    ''' </summary>
    ''' <param name="Companyname">name of the company merchant</param>
    '''  <param name="Companyid">companyid</param>
    ''' <returns>Database name</returns>
    ''' <remarks></remarks>

    Public Shared Function BuildDatabaseName(Companyname As String, Companyid As String) As String
        ' Shared, so it needs no instance, connection or session.
        Try
            Dim dataBaseName As String = ("BrilaVan")
            ' For example, "Shop" and "X1Y2Z3" give "BrilaVanShopX1Y". A Companyid shorter than
            ' three characters makes Substring throw, and the method then logs the error and
            ' returns Nothing.
            Dim FinalDatabase As String = dataBaseName + Companyname + Companyid.Substring(0, 3).ToString()
            Return FinalDatabase
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Get Pending Transcation  value as  <see cref="boolean"/> for specific Trasnsaction given Transaction Id
    ''' </summary>
    ''' <param name="txtID"></param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function GetIsSalesReceiptPaid(txtID As String) As Boolean
        ' Returns the receipt's IsPending flag as stored in the ERP, the same flag
        ' VoidSalesReceipt sets to True. When no receipt comes back, the function reaches its end
        ' without a Return and yields False, the Boolean default.
        Dim salesReceiptRetObj As ISalesReceiptRet = GetSalesReceiptGivenTxnID(txtID)
        If salesReceiptRetObj IsNot Nothing Then
            Return salesReceiptRetObj.IsPending.GetValue()
        End If
    End Function

#End Region

#Region "Customer " 
    ''' <summary>
    ''' Get Customer <see cref="string"/> value for specific customer given Customer name based on custom field Name
    ''' </summary>
    ''' <param name="customerName"> Customer Name</param>
    ''' <param name="customFieldName">customFieldName</param>
    ''' <returns>customer field value</returns>
    ''' <remarks></remarks>
    Public Function GetTRCValueForGivenCustomer(customerName As String, customFieldName As String) As String
        ' Looks the customer up by full name and returns the value of the first custom field whose
        ' name matches customFieldName without case, so "color" matches "COLOR". An empty name, no
        ' customer, no custom fields or no match all give String.Empty.
        Dim customerRet As ICustomerRet = Nothing
        If customerName.Length > 0 Then
            customerRet = GetCustomerGivenCustomerName(customerName)
            If customerRet IsNot Nothing Then
                If customerRet.DataExtRetList IsNot Nothing Then
                    ' count is the last index, so a list of three fields runs i from 0 to 2, and
                    ' an empty list runs no iterations.
                    Dim count As Integer = customerRet.DataExtRetList.Count - 1
                    Dim dataExtRet As IDataExtRet
                    For i = 0 To count
                        dataExtRet = customerRet.DataExtRetList.GetAt(i)
                        Dim AVSExp = dataExtRet.DataExtName.GetValue.ToUpper
                        If AVSExp = customFieldName.ToUpper Then
                            Return dataExtRet.DataExtValue.GetValue.ToString()
                        End If
                        dataExtRet = Nothing
                    Next
                End If
            End If
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Get TRC <see cref="string"/> value for specific customer given Customer name based on custom field Name
    ''' </summary>
    ''' <param name="customerRet">Name of the customer</param>
    ''' <param name="customFieldName">Fieldname for TRC Value</param>
    ''' <returns> TRC values: Null/ AVS/Expcode; String.Empty</returns>
    ''' <remarks></remarks>
    Public Function GetTRCValueForGivenCustomerInterface(customerRet As ICustomerRet, customFieldName As String) As String

        ' Runs the same case-insensitive search as GetTRCValueForGivenCustomer, but on a customer
        ' record the caller already holds, so no query is sent.
        If customerRet IsNot Nothing Then
            If customerRet.DataExtRetList IsNot Nothing Then
                Dim count As Integer = customerRet.DataExtRetList.Count - 1
                Dim dataExtRet As IDataExtRet
                For i = 0 To count
                    dataExtRet = customerRet.DataExtRetList.GetAt(i)
                    Dim AVSExp = dataExtRet.DataExtName.GetValue.ToUpper
                    If AVSExp = customFieldName.ToUpper Then
                        Return dataExtRet.DataExtValue.GetValue.ToString()
                    End If
                    dataExtRet = Nothing
                Next
            End If
        End If
        Return String.Empty
    End Function
    ''' <summary>
    ''' Adds Expiration as <see cref="String"/> value for specific customer given requested data
    ''' </summary>
    ''' <param name="customerName">Name of the customer</param>
    ''' <param name="customfieldName">Custom field name</param>
    ''' <param name="customfieldValue">custom fieldname value</param>
    ''' <param name="TRCValSuffix">Customer File Number</param>
    ''' <param name="Exp"> Expiration</param>
    ''' <returns></returns>
    ''' <remarks>Returns true if it is successful => Calling function sets to empty string as we cannot determine if it fails.</remarks>
    Public Function SetFieldValue(customerName As String, customfieldName As String, customfieldValue As String, TRCValSuffix As String, Exp As String) As Boolean
        Try
            ' Writes one public custom field, with owner "0", on the customer named by full name.
            ' The stored value is Exp, customfieldValue and TRCValSuffix joined by single spaces,
            ' so "X", "ABC" and "9" give "X ABC 9". Returns True only for status zero; exceptions
            ' reach the caller.
            Dim requestMsgSet As IMsgSetRequest = sessionMgr.CreateMsgSetRequest(Country, MajorVersion, MinorVersion)
            ' roeContinue lets QuickBooks go on to later requests in the set after an error. With
            ' a single request in the set, only that request's status matters.
            requestMsgSet.Attributes.OnError = ENRqOnError.roeContinue

            Dim dataExtMod As IDataExtMod = requestMsgSet.AppendDataExtModRq()
            dataExtMod.DataExtName.SetValue(customfieldName)
            ApplicationLog.WriteToLog(LogType.INFO, "New updated TRC value:=" & customfieldValue & " " & "" & Exp & " " & "" & TRCValSuffix)
            dataExtMod.DataExtValue.SetValue(Exp + " " + customfieldValue + " " + TRCValSuffix)
            dataExtMod.OwnerID.SetValue("0")
            dataExtMod.ORListTxn.ListDataExt.ListDataExtType.SetValue(ENListDataExtType.ldetCustomer)
            dataExtMod.ORListTxn.ListDataExt.ListObjRef.FullName.SetValue(customerName)

            Dim responseMsgSet As IMsgSetResponse = ProcessQBRequest(requestMsgSet)
            Dim response As IResponse = responseMsgSet.ResponseList.GetAt(0)
            If response.StatusCode = 0 Then Return True
        Catch comExp As System.Runtime.InteropServices.COMException
            Throw comExp
        Catch ex As Exception
            Throw ex
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Sends a message set the caller built and reports the outcome through statusMsg: "OK" for
    ''' status zero, QuickBooks' status message otherwise, or the exception text. The returned
    ''' response is Nothing when DoRequests itself fails.
    ''' </summary>
    Public Function SendRequest(request As IMsgSetRequest, ByRef statusMsg As String) As IResponse

        Dim response As IResponse = Nothing
        Dim responseMsgSet As IMsgSetResponse
        Try
            responseMsgSet = SessionManager.DoRequests(request)
            response = responseMsgSet.ResponseList.GetAt(0)
            If response.StatusCode = 0 Then
                statusMsg = "OK"
            Else
                statusMsg = response.StatusMessage
            End If
            Return response
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            statusMsg = ex.Message
            Return response
        End Try
    End Function
    ''' <summary>
    ''' Method to get CreditCardInformation (CustomerInformation) given customerName
    ''' </summary>
    ''' <param name="customerName">Customer Name</param>
    ''' <returns>CreditCardInformation (CustomerInformation)</returns>
    ''' <remarks></remarks>
    Public Function GetCreditCardInfo(customerName As String) As CreditCardInformation
        ' Builds a CreditCardInformation only when the customer record carries card details. Each
        ' part is copied only when QuickBooks returned it, so missing parts keep the object's
        ' defaults. The card type comes from the customer's preferred payment method, not from the
        ' card record. A missing customer or missing card details give Nothing.
        Dim customerRet As ICustomerRet = Nothing
        Dim creditCardInfo As CreditCardInformation = Nothing

        customerRet = GetCustomerGivenCustomerName(customerName)
        If customerRet IsNot Nothing Then
            If customerRet.CreditCardInfo IsNot Nothing Then
                creditCardInfo = New CreditCardInformation()
                With customerRet.CreditCardInfo

                    If .CreditCardNumber IsNot Nothing Then
                        creditCardInfo.CreditCardNo = .CreditCardNumber.GetValue
                        Dim cardid As String = .CreditCardNumber.GetValue
                    End If
                    If .ExpirationMonth IsNot Nothing Then
                        creditCardInfo.ExpMonth = .ExpirationMonth.GetValue
                    End If
                    If .ExpirationYear IsNot Nothing Then
                        creditCardInfo.ExpYear = .ExpirationYear.GetValue
                    End If
                    If .NameOnCard IsNot Nothing Then
                        creditCardInfo.CardHolderName = .NameOnCard.GetValue
                    End If
                    If customerRet.PreferredPaymentMethodRef IsNot Nothing Then
                        If customerRet.PreferredPaymentMethodRef.FullName IsNot Nothing Then
                            creditCardInfo.CardType = customerRet.PreferredPaymentMethodRef.FullName.GetValue()
                        End If
                    End If
                    If .CreditCardAddress IsNot Nothing Then
                        creditCardInfo.CustAddress = .CreditCardAddress.GetValue()
                    End If
                    If .CreditCardPostalCode IsNot Nothing Then
                        creditCardInfo.CustZipCode = .CreditCardPostalCode.GetValue()
                    End If
                End With
            End If
        End If
        If creditCardInfo IsNot Nothing Then
            ApplicationLog.WriteToLog(LogType.INFO, "Credit card info - " & creditCardInfo.ToString())
        Else
            ApplicationLog.WriteToLog(LogType.INFO, "There is no credit card info at GetCreditCardInfo(ByVal customerName As String)")
        End If
        Return creditCardInfo
    End Function

    ''' <summary>
    ''' Modify the customer's Preferred Payment Method on the QB.
    ''' </summary>
    ''' <param name="CustomerName">Customer Name</param>
    ''' <returns>Returns True if it is successful.</returns>
    ''' <remarks></remarks>
    Public Function ModifyCustomerPreferedPaymentMethod(listId As String, CustomerName As String, editSeq As String, paymentMethod As String) As Boolean
        ' Sets paymentMethod as the preferred payment method of the customer identified by ListID,
        ' guarded by EditSequence. The customer's first name is also set to CustomerName. Every
        ' error is logged and returned as False.
        Try
            Dim requestMsgSet As IMsgSetRequest = sessionMgr.CreateMsgSetRequest("US", 5, 0)
            requestMsgSet.Attributes.OnError = ENRqOnError.roeContinue

            Dim customerMod As ICustomerMod = requestMsgSet.AppendCustomerModRq()
            customerMod.ListID.SetValue(listId)
            customerMod.EditSequence.SetValue(editSeq)
            customerMod.FirstName.SetValue(CustomerName)
            customerMod.PreferredPaymentMethodRef.FullName.SetValue(paymentMethod)

            Dim responseMsgSet As IMsgSetResponse = sessionMgr.DoRequests(requestMsgSet)
            Dim responseList As IResponseList = responseMsgSet.ResponseList
            If responseList Is Nothing Then Return False

            Dim response As IResponse = responseList.GetAt(0)
            If response.StatusCode = 0 Then Return True
        Catch comExp As System.Runtime.InteropServices.COMException
            ApplicationLog.WriteToLog(LogType.ERROR, comExp.Message + comExp.StackTrace)
            Return False
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message + ex.StackTrace)
            Return False
        End Try
        Return False
    End Function
#End Region

#Region "Payment"

    ''' <summary>
    ''' A payment that has a reference number counts as Cash. Otherwise the method name, with spaces
    ''' removed, is parsed when it matches a CreditCardTypes name exactly, including case, so
    ''' "Diners Club" becomes DinersClub. An unmatched name gives Visa, and a missing payment or one
    ''' with neither field returns the enum's zero value.
    ''' </summary>
    Public Function GetReceivedPaymentMethod(txtID As String) As CreditCardTypes
        Dim receivePayment As IReceivePaymentRet = GetReceivedPaymentsGivenTransactionID(txtID, False)
        Dim paymentMethod As CreditCardTypes
        If receivePayment IsNot Nothing Then
            If receivePayment.RefNumber IsNot Nothing Then
                paymentMethod = CreditCardTypes.Cash
            ElseIf receivePayment.PaymentMethodRef IsNot Nothing Then
                Dim name As String = receivePayment.PaymentMethodRef.FullName.GetValue.Replace(" ", "")
                If System.Enum.IsDefined(GetType(CreditCardTypes), name) Then
                    paymentMethod = CType(System.Enum.Parse(GetType(CreditCardTypes), name), CreditCardTypes)
                Else
                    paymentMethod = CreditCardTypes.Visa
                End If
            Else

            End If
        Else

        End If
        Return paymentMethod
    End Function

    ''' <summary>
    ''' Text form of the same decision with different fallbacks. A missing payment, a reference
    ''' number, or a method without a name each give "Cash"; a named method is returned as written;
    ''' a payment with neither field gives an empty string. This method passes True as the second
    ''' argument, while GetReceivedPaymentMethod passes False.
    ''' </summary>
    Public Function GetReceivedPaymentMethodStr(txtID As String) As String
        Dim receivePayment As IReceivePaymentRet = GetReceivedPaymentsGivenTransactionID(txtID, True)
        If receivePayment IsNot Nothing Then
            If receivePayment.RefNumber IsNot Nothing Then
                Return CreditCardTypes.Cash.ToString
            ElseIf receivePayment.PaymentMethodRef IsNot Nothing Then
                If receivePayment.PaymentMethodRef.FullName IsNot Nothing Then
                    Return receivePayment.PaymentMethodRef.FullName.GetValue()
                Else
                    Return CreditCardTypes.Cash.ToString
                End If
            Else
                Return String.Empty
            End If
        Else
            Return CreditCardTypes.Cash.ToString
        End If
    End Function

    ''' <summary>
    ''' Returns the payment method name as QuickBooks holds it, or "UnKnown" when the receipt, its
    ''' method reference or the method's name is missing.
    ''' </summary>
    Public Function GetSalesReceiptPaymentMethodstr(txnID As String) As String
        Dim salerec As ISalesReceiptRet = Me.GetSalesReceiptGivenTxnID(txnID)
        If salerec IsNot Nothing Then
            If salerec.PaymentMethodRef IsNot Nothing Then
                If salerec.PaymentMethodRef.FullName IsNot Nothing Then
                    Return salerec.PaymentMethodRef.FullName.GetValue()
                Else
                    Return CreditCardTypes.UnKnown.ToString
                End If
            Else
                Return CreditCardTypes.UnKnown.ToString
            End If
        Else
            Return CreditCardTypes.UnKnown.ToString
        End If
    End Function


    ''' <summary>
    ''' This method do the query the received payments of the quickbooks  against the specific txnid tp be void
    ''' </summary>
    ''' <param name="Txnid">txnid </param>
    ''' <returns>Receive payment res object</returns>
    ''' <remarks></remarks>

    Public Function GetReceivedPaymentsGivenTransactionIDforvoid(Txnid As String) As IReceivePaymentRet
        ' The given value is added to RefNumberList, so it is matched against reference numbers,
        ' not transaction IDs. The first matching payment is returned without line items. A
        ' nonzero status or a logged exception gives Nothing.
        Try
            Dim resp As IReceivePaymentRet = Nothing
            Dim reqMsgSet As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)

            Dim rpq As IReceivePaymentQuery = reqMsgSet.AppendReceivePaymentQueryRq
            rpq.IncludeLineItems.SetValue(False)

            rpq.ORTxnQuery.RefNumberList.Add(Txnid)

            Dim resMSGSET As IMsgSetResponse = ProcessQBRequest(reqMsgSet)
            Dim responseList As IResponseList = resMSGSET.ResponseList
            Dim responseV As IResponse = responseList.GetAt(0)

            If responseV.StatusCode = 0 Then
                Dim RPRetList As IReceivePaymentRetList = IIf(TypeOf responseV.Detail Is IReceivePaymentRetList, responseV.Detail, Nothing)
                If RPRetList IsNot Nothing Then
                    resp = RPRetList.GetAt(0)
                End If

            End If
            Return resp
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' This method do the query the received payments of the quickbooks reference number against the specifc txnid
    ''' </summary>
    ''' <param name="Txnid">Transcation id </param>
    ''' <returns>String val of the reference number</returns>
    ''' <remarks></remarks>
    Public Function GetReceivedPaymentsReferenceNumberforvoid(Txnid As String) As String
        ' Queries by transaction ID with line items included, then walks each payment and each
        ' transaction it was applied to. Each reference number present overwrites the previous
        ' one, so a payment applied to 101 and then 102 gives "102". No applied transactions give
        ' an empty string; an exception is logged and the function exits with Nothing.
        Try

            Dim requestMsgSet As IMsgSetRequest = sessionMgr.CreateMsgSetRequest("US", 5, 0)
            requestMsgSet.Attributes.OnError = ENRqOnError.roeContinue
            Dim receivePaymentRetList As IReceivePaymentRetList = Nothing
            Dim refrencenumber As String = String.Empty
            Dim receivePaymentQuery As IReceivePaymentQuery = requestMsgSet.AppendReceivePaymentQueryRq()
            receivePaymentQuery.ORTxnQuery.TxnIDList.Add(Txnid)
            receivePaymentQuery.IncludeLineItems.SetValue(True)

            Dim responseMsgSet As IMsgSetResponse = ProcessQBRequest(requestMsgSet)
            If responseMsgSet Is Nothing Then

            End If

            Dim responseList As IResponseList = responseMsgSet.ResponseList
            If responseList Is Nothing Then
            End If

            Dim response As IResponse = responseList.GetAt(0)
            Dim statusCode As Integer = response.StatusCode
            If statusCode < 0 Then
            End If

            If response.Detail IsNot Nothing Then
                Dim responseType As ENResponseType = CType(response.Type.GetValue(), ENResponseType)
                ' The detail is read as a list only after the response type confirms it is a
                ' receive-payment query result.
                If responseType = ENResponseType.rtReceivePaymentQueryRs Then
                    receivePaymentRetList = response.Detail
                    For x = 0 To receivePaymentRetList.Count - 1
                        If receivePaymentRetList.GetAt(x).AppliedToTxnRetList IsNot Nothing Then
                            For z = 0 To receivePaymentRetList.GetAt(x).AppliedToTxnRetList.Count - 1
                                Dim appliedtotxnret As IAppliedToTxnRet = receivePaymentRetList.GetAt(x).AppliedToTxnRetList.GetAt(z)
                                Dim txid As String = appliedtotxnret.TxnID.GetValue()
                                If appliedtotxnret.RefNumber IsNot Nothing Then

                                    refrencenumber = appliedtotxnret.RefNumber.GetValue()
                                End If

                            Next

                        End If

                    Next
                End If
            End If
            Return refrencenumber
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            Exit Function
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Sends a sales receipt query with no filter, then returns the TxnID of the first receipt
    ''' whose memo equals Memo exactly, including case. No match or a nonzero status returns
    ''' Nothing. Because every receipt is fetched, the cost grows with the size of the company file.
    ''' </summary>
    Public Function GetSalesReceiptDetails(Memo As String) As String
        Try
            Dim salesReceiptRet As ISalesReceiptRet = Nothing
            Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)
            Dim salesReceiptQuery As ISalesReceiptQuery = requestMsg.AppendSalesReceiptQueryRq

            Dim reponseMsgSet As IMsgSetResponse = ProcessQBRequest(requestMsg)
            Dim responseList As IResponseList = reponseMsgSet.ResponseList
            Dim response As IResponse = responseList.GetAt(0)
            If response.StatusCode = 0 Then
                Dim salesReceiptRetList As ISalesReceiptRetList
                salesReceiptRetList = IIf(TypeOf response.Detail Is ISalesReceiptRetList, response.Detail, Nothing)
                If salesReceiptRetList IsNot Nothing Then
                    For i = 0 To salesReceiptRetList.Count - 1
                        If salesReceiptRetList.GetAt(i).Memo IsNot Nothing Then
                            If salesReceiptRetList.GetAt(i).Memo.GetValue().ToString() = Memo Then
                                Return salesReceiptRetList.GetAt(i).TxnID.GetValue().ToString()
                            End If

                        End If
                    Next
                End If
            End If
            Return salesReceiptRet
        Catch ex As Exception
            Throw ex
        End Try

    End Function

#Region "Receive Payments To Deposit"
    Public Function insertReceivedPaymentsToDepositList()

        Try
            Dim receivePaymentToDepositRet As IReceivePaymentToDepositRet = Nothing
            Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest("US", 5, 0)

            ' The query has no filters, so it asks for every received payment waiting for deposit.
            ' CType throws if the detail is of another type.
            Dim receivePaymentQuery As IReceivePaymentToDepositQuery = requestMsg.AppendReceivePaymentToDepositQueryRq
            Dim reponseMsgSet As IMsgSetResponse = ProcessQBRequest(requestMsg)
            Dim responseList As IResponseList = reponseMsgSet.ResponseList
            Dim response As IResponse = responseList.GetAt(0)
            If response.StatusCode = 0 Then

                Dim rpdtRetList As IReceivePaymentToDepositRetList = CType(response.Detail, IReceivePaymentToDepositRetList)

                Dim mytxnid As String = String.Empty
                Dim txntype As String = String.Empty
                Dim myref As String = String.Empty

                For y = 0 To rpdtRetList.Count - 1
                    mytxnid = rpdtRetList.GetAt(y).TxnID.GetValue()
                    txntype = rpdtRetList.GetAt(y).TxnType.GetValue()
                    myref = rpdtRetList.GetAt(y).RefNumber.GetValue()

                Next


            End If

        Catch ex As Exception
            Throw ex

        End Try

        Return Nothing

    End Function

#End Region

    ''' <summary>
    ''' Follows the same two-step flow as PostAndUpdateSalesReceipt, for a received payment. The
    ''' gateway text goes into the payment's reference number instead of a memo, and there is no
    ''' errorMsg, so callers see only True or False and the details are in the log.
    ''' </summary>
    Public Function PostAndUpdateReceivePayment(ByVal receivePaymentRet As IReceivePaymentRet,
                                                ByVal gateWayName As String,
                                                ByVal gateWayTransactionID As String,
                                                ByVal paymentMethod As String,
                                                ByVal paymentListId As String, accNo As String, dblist As List(Of String), Optional isTRC As Boolean = False) As Boolean
        Dim cardno As String
        Dim transcationMaster As DataSet
        Try
            If receivePaymentRet IsNot Nothing Then


                ' Unlike the other modification requests, this one uses major version 6 with the
                ' stored MinorVersion.
                Dim requestMsg As IMsgSetRequest = Me.sessionMgr.CreateMsgSetRequest(Me.Country, 6, Me.MinorVersion)
                Dim receivePaymentMod As IReceivePaymentMod = requestMsg.AppendReceivePaymentModRq()
                receivePaymentMod.TxnID.SetValue(receivePaymentRet.TxnID.GetValue)
                receivePaymentMod.CustomerRef.FullName.SetValue(receivePaymentRet.CustomerRef.FullName.GetValue)
                If isTRC Then
                    cardno = accNo
                Else
                    cardno = (ValidationProcess.GetPaymentTypeLetter(paymentMethod)) & accNo

                End If

                ' The reference number has the same layout as the sales receipt memo: "T100", "GW"
                ' and "V1234" give "T100GW V1234".
                receivePaymentMod.RefNumber.SetValue(gateWayTransactionID & gateWayName & " " & cardno)

                ' The payment method is set only for these two inputs. For any other method the
                ' request leaves the payment's existing method unchanged.
                If paymentMethod.ToUpper = "ECHECK" Then
                    receivePaymentMod.PaymentMethodRef.FullName.SetValue("E-Check")
                ElseIf paymentMethod.ToUpper.Replace(" ", "") = "OTHERCREDITCARD" Then
                    receivePaymentMod.PaymentMethodRef.FullName.SetValue("JCB")
                End If

                receivePaymentMod.EditSequence.SetValue(receivePaymentRet.EditSequence.GetValue)

                ' Calls DoRequests on sessionMgr directly. This is the same session manager that
                ' ProcessQBRequest reaches through SessionManager.
                Dim resMSGSET As QBFC.IMsgSetResponse = Me.sessionMgr.DoRequests(requestMsg)
                Dim responseList As IResponseList = resMSGSET.ResponseList
                Dim responseV As IResponse = responseList.GetAt(0)
                If responseV.StatusCode = 0 Then
                    ApplicationLog.WriteToLog(LogType.INFO, "Updated receive payment for Ref #: " & gateWayTransactionID & gateWayName & " " & cardno & ". Customer Name: " & receivePaymentRet.CustomerRef.FullName.GetValue())
                    transcationMaster = New DataSet()
                    Dim transcationdetail As New DataTable()
                    transcationdetail = (createtablestructure(transcationdetail))

                    Dim mstId As String = dblist.Item(0).ToString()
                    Dim custid As Object = dblist.Item(1).ToString()
                    Dim insertres As Boolean
                    Dim dataRow As DataRow
                    dataRow = transcationdetail.NewRow()
                    dataRow(0) = custid
                    dataRow(1) = mstId
                    dataRow(2) = gateWayTransactionID
                    ' The type column holds the TransactionType enum name rather than a literal
                    ' string.
                    dataRow(3) = TransactionType.ReceviedPayment.ToString()
                    dataRow(4) = "Pending"
                    dataRow(5) = receivePaymentRet.TxnID.GetValue
                    transcationdetail.Rows.Add(dataRow)
                    transcationMaster.Tables.Add(transcationdetail)
                    Try
                        insertres = servicemanger.insertTranscationdetail(transcationMaster)
                        Return insertres
                    Catch ex As Exception
                        ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
                        Return False
                    End Try
                Else
                    ' A nonzero status is only logged; execution falls through to Return False.
                    ApplicationLog.WriteToLog(LogType.INFO, "Failed to PostAndUpdateReceivePayment, Status Code: " & responseV.StatusCode & ". Status Message: " & responseV.StatusMessage)
                End If
            End If
            Return False
        Catch comExp As System.Runtime.InteropServices.COMException
            ApplicationLog.WriteToLog(LogType.ERROR, comExp.Message & comExp.StackTrace)
            Return False
        Catch ex As System.Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends no void request. It reads the receipt again, replaces its memo with "Voided." and sets
    ''' IsPending to True, the flag GetIsSalesReceiptPaid reads. The EditSequence from that fresh
    ''' read guards against concurrent edits.
    ''' </summary>
    Public Function VoidSalesReceipt(txnID As String, ByRef errorMsg As String) As Boolean
        Dim appendStr As String = "O"
        Dim logpath As String = String.Empty
        Try

            Dim salesReceiptRet As ISalesReceiptRet = GetSalesReceiptGivenTxnID(txnID)
            If salesReceiptRet IsNot Nothing Then

                Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest(Me.Country, Me.MajorVersion, Me.MinorVersion)
                Dim salesReceiptMod As ISalesReceiptMod = requestMsg.AppendSalesReceiptModRq()

                salesReceiptMod.TxnID.SetValue(salesReceiptRet.TxnID.GetValue)
                salesReceiptMod.CustomerRef.FullName.SetValue(salesReceiptRet.CustomerRef.FullName.GetValue)
                salesReceiptMod.Memo.SetValue("Voided.")
                salesReceiptMod.IsPending.SetValue(True)
                salesReceiptMod.EditSequence.SetValue(salesReceiptRet.EditSequence.GetValue)
                Dim resMSGSET As QBFC.IMsgSetResponse = ProcessQBRequest(requestMsg)
                Dim responseList As IResponseList = resMSGSET.ResponseList
                Dim responseV As IResponse = responseList.GetAt(0)
                If responseV.StatusCode = 0 Then
                    Return True
                Else
                    errorMsg = responseV.StatusMessage
                    Return False
                End If
            Else
                errorMsg = "No transaction found."
                Return False
            End If
        Catch ex As COMException
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errorMsg = ex.Message
            Return False
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errorMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Declared without a return type, so it returns Object holding a Boolean, and callers under
    ''' Option Strict On must convert the result. An empty ID returns False with "No transaction
    ''' found." without contacting QuickBooks.
    ''' </summary>
    Public Function VoidTransaction(txnId As String, txnType As ENTxnVoidType, ByRef errormsg As String)
        Try
            If txnId <> String.Empty Then

                Dim requestMsg As IMsgSetRequest = Me.SessionManager.CreateMsgSetRequest(Me.Country, Me.MajorVersion, Me.MinorVersion)
                Dim txnVoidRq As ITxnVoid = requestMsg.AppendTxnVoidRq()
                txnVoidRq.TxnID.SetValue(txnId)
                txnVoidRq.TxnVoidType.SetValue(txnType)
                Dim resMSGSET As QBFC.IMsgSetResponse = ProcessQBRequest(requestMsg)
                Dim responseList As IResponseList = resMSGSET.ResponseList
                Dim responseV As IResponse = responseList.GetAt(0)
                If responseV.StatusCode = 0 Then
                    Return True
                Else
                    errormsg = responseV.StatusMessage
                    Return False
                End If
            Else
                errormsg = "No transaction found."
                Return False
            End If

        Catch ex As COMException
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errormsg = ex.Message
            Return False
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errormsg = ex.Message
            Return False
        End Try
    End Function
    Public Function VoidReceivePayment(txnID As String, ByRef errorMsg As String) As Boolean
        Try
            ' If no payment is found, no voids are sent, but the delete below is still attempted.
            Dim receivePaymentRet As IReceivePaymentRet = GetReceivedPaymentsGivenTransactionID(txnID, True)
            If receivePaymentRet IsNot Nothing Then
                Dim appliedToTxnRetList As IAppliedToTxnRetList = receivePaymentRet.AppliedToTxnRetList
                If appliedToTxnRetList IsNot Nothing Then
                    ' Voids each transaction the payment was applied to, before the payment itself
                    ' is deleted. A failed void does not stop the loop or the delete.
                    For i = 0 To appliedToTxnRetList.Count - 1
                        Try

                            ' A literal passed to a ByRef parameter is a temporary value, so the
                            ' void messages are discarded.
                            VoidTransaction(appliedToTxnRetList.GetAt(i).TxnID.GetValue(), ENTxnVoidType.tvtInventoryAdjustment, "")
                        Catch ex As Exception
                            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)

                        End Try
                    Next

                End If
            End If
            ' Only the result of the delete is returned; the void results do not affect it.
            Return DeleteTransactionForGivenTxnID(txnID, ENTxnDelType.tdtReceivePayment, errorMsg)
        Catch comExp As System.Runtime.InteropServices.COMException
            ApplicationLog.WriteToLog(LogType.ERROR, comExp.Message & comExp.StackTrace)
            errorMsg = comExp.Message
            Return False
        Catch ex As System.Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errorMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes a transaction of the given type by ID, using the stored country and versions.
    ''' errorMsg receives QuickBooks' status message on success as well as on failure, so a filled
    ''' errorMsg does not mean an error.
    ''' </summary>
    Public Function DeleteTransactionForGivenTxnID(txnID As String, txnType As ENTxnDelType, ByRef errorMsg As String) As Boolean
        Try
            Dim requestMsgSet As IMsgSetRequest = sessionMgr.CreateMsgSetRequest(countryCode, majorVersionSupportedByQB, minorVersionSupportedByQB)
            requestMsgSet.Attributes.OnError = ENRqOnError.roeContinue

            Dim txnDel As ITxnDel = requestMsgSet.AppendTxnDelRq()
            txnDel.TxnDelType.SetValue(txnType)
            txnDel.TxnID.SetValue(txnID)

            Dim responseMsgSet As IMsgSetResponse = ProcessQBRequest(requestMsgSet)
            Dim responseList As IResponseList = responseMsgSet.ResponseList
            Dim response As IResponse = responseList.GetAt(0)
            If response.StatusCode = 0 Then
                errorMsg = response.StatusMessage
                Return True
            Else
                errorMsg = response.StatusMessage
                Return False
            End If
        Catch comExp As System.Runtime.InteropServices.COMException
            ApplicationLog.WriteToLog(LogType.ERROR, comExp.Message & comExp.StackTrace)
            errorMsg = comExp.Message
            Return False
        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)
            errorMsg = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the first result of a general transaction query by ID, or Nothing when none comes
    ''' back. It uses the stored country and versions, so those must be set first. Exceptions are
    ''' rethrown.
    ''' </summary>
    Public Function GetTransaction(txnID As String) As ITransactionRet
        Try
            Dim responseMsgSet As IMsgSetResponse
            Dim reqMsgSet As IMsgSetRequest
            Dim txnRet As ITransactionRet = Nothing

            Dim response As IResponse
            Dim transactionQueryPayment As ITransactionQuery
            Dim transactionRetList As ITransactionRetList
            Dim tmpStr As String = String.Empty

            reqMsgSet = sessionMgr.CreateMsgSetRequest(countryCode, majorVersionSupportedByQB, minorVersionSupportedByQB)
            reqMsgSet.Attributes.OnError = ENRqOnError.roeContinue

            transactionQueryPayment = reqMsgSet.AppendTransactionQueryRq()
            transactionQueryPayment.ORTransactionQuery.TxnIDList.Add(txnID)
            responseMsgSet = ProcessQBRequest(reqMsgSet)
            response = responseMsgSet.ResponseList.GetAt(0)
            transactionRetList = response.Detail
            If transactionRetList IsNot Nothing AndAlso transactionRetList.Count > 0 Then
                txnRet = transactionRetList.GetAt(0)
            End If
            Return txnRet
        Catch comExp As System.Runtime.InteropServices.COMException
            Throw comExp
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "QBXML_MSG"

    ''' <summary>
    ''' Used to convert QBXML messages into events messages
    ''' </summary>
    Public Function GetEventMsgSet(xmlStr As String, MajorVer As Short, MinorVer As Short) As IEventsMsgSet
        ' Converts an XML string into an IEventsMsgSet with the versions given. The overload below
        ' uses the stored MajorVersion and MinorVersion instead.
        Return SessionManager.ToEventsMsgSet(xmlStr, MajorVer, MinorVer)
    End Function

    ''' <summary>
    ''' Used to convert QBXML messages into events messages
    ''' </summary>
    Public Function GetEventMsgSet(xmlStr As String) As IEventsMsgSet
        Return SessionManager.ToEventsMsgSet(xmlStr, Me.MajorVersion, Me.MinorVersion)
    End Function

    ''' <summary>
    ''' Sends the request message set to the ERP and returns its response message set
    ''' </summary>
    Public Function ProcessQBRequest(request As IMsgSetRequest) As IMsgSetResponse
        ' Adds no error handling and no status check. A COM failure reaches the caller, and
        ' callers read the first response's StatusCode themselves.
        Dim responseMsgSet As IMsgSetResponse
        responseMsgSet = SessionManager.DoRequests(request)
        Return responseMsgSet
    End Function

#End Region

#Region "Reconciliation"

    ''' <summary>
    ''' Generates reconciliation requests and process.
    '''  </summary>
    ''' <param name="receivePaymentList">Succeed payment list</param>
    ''' <param name="accountName">Desposit acccount name</param>
    ''' <param name="txnDate">Date of the reconciliation</param>
    ''' <param name="memo">Custom String</param>
    ''' <returns>Account Deposit operation status</returns>
    ''' <remarks></remarks>
    ''' 
    Public Function MakeDeposit(receivePaymentList As List(Of IReceivePaymentToDepositRet), accountName As String, txnDate As Date, memo As String) As Boolean
        ' Builds one deposit into accountName, with one payment line per list entry, each pointing
        ' at the payment by its TxnID; three payments give three lines in a single deposit. An
        ' empty list still sends a deposit with no lines. Returns True for status zero; exceptions
        ' reach the caller.
        Dim isDeposited As Boolean = False
        Try
            Dim requestMsgSet As IMsgSetRequest = sessionMgr.CreateMsgSetRequest(countryCode, majorVersionSupportedByQB, minorVersionSupportedByQB)
            requestMsgSet.Attributes.OnError = ENRqOnError.roeContinue
            Dim responseMsgSet As IMsgSetResponse
            Dim depositAdd As IDepositAdd = requestMsgSet.AppendDepositAddRq()
            depositAdd.DepositToAccountRef.FullName.SetValue(accountName)
            depositAdd.TxnDate.SetValue(txnDate)
            depositAdd.Memo.SetValue(memo)
            ' count is the last index, so a list of three payments runs i from 0 to 2.
            Dim count As Integer = receivePaymentList.Count - 1
            Dim depositLineAdd As IDepositLineAdd
            For i = 0 To count
                depositLineAdd = depositAdd.DepositLineAddList.Append
                depositLineAdd.ORDepositLineAdd.PaymentLine.PaymentTxnID.SetValue(receivePaymentList(i).TxnID.GetValue)
            Next
            ' The full request and response XML are written to the log around the call, so a
            ' rejected deposit can be traced from the log.
            ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Reconciliation request XML. " & requestMsgSet.ToXMLString())
            responseMsgSet = ProcessQBRequest(requestMsgSet)
            ApplicationLog.WriteToLog(Enumerations.LogType.INFO, "Reconciliation request XML. " & responseMsgSet.ToXMLString())
            Dim responseList As IResponseList = responseMsgSet.ResponseList
            Dim response As IResponse = responseList.GetAt(0)
            If response.StatusCode = 0 Then
                Return True
            End If
            Return False
        Catch comExp As System.Runtime.InteropServices.COMException
            Throw comExp
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "PaymentMethod"

    ''' <summary>
    ''' Starts with eleven card-type names and removes each one that matches a payment method
    ''' already defined in QuickBooks, so the returned list holds the names still missing. If
    ''' QuickBooks has "VISA" and "MasterCard", nine names remain. The loop stops early once the
    ''' list is empty. An exception is logged and the function returns Nothing.
    ''' </summary>
    Public Function CheckPaymentMethodExist() As List(Of String)
        Try

            Dim paymentMtd As New List(Of String)()
            paymentMtd.Add(IPCommerceCardTypes.AmericanExpress.ToString())
            paymentMtd.Add(IPCommerceCardTypes.CitibankFinancial.ToString())
            paymentMtd.Add(IPCommerceCardTypes.DinerscartBlanche.ToString())
            ' DinersClub comes from CreditCardTypes rather than the other enum; the matching Case
            ' below uses the same source, so add and remove stay consistent.
            paymentMtd.Add(CreditCardTypes.DinersClub.ToString())
            paymentMtd.Add(IPCommerceCardTypes.Discover.ToString())
            paymentMtd.Add(IPCommerceCardTypes.JCB.ToString())
            paymentMtd.Add(IPCommerceCardTypes.MasterCard.ToString())
            paymentMtd.Add(IPCommerceCardTypes.Null.ToString())
            paymentMtd.Add(IPCommerceCardTypes.Privatelabel.ToString())
            paymentMtd.Add(IPCommerceCardTypes.RevolutionCard.ToString())
            paymentMtd.Add(IPCommerceCardTypes.Visa.ToString())

            Dim paymentMethodsRetList As IPaymentMethodRetList = Me.GetPaymentMethods()
            For i = 0 To paymentMethodsRetList.Count - 1
                If paymentMtd.Count > 0 Then
                    ' Names are compared in upper case but spaces are kept, so "Master Card" does
                    ' not match MasterCard and stays in the returned list.
                    Dim paymentagainstqbresult As String = paymentMethodsRetList.GetAt(i).Name.GetValue().ToString().ToUpper()

                    Select Case paymentagainstqbresult
                        Case IPCommerceCardTypes.AmericanExpress.ToString().ToUpper()
                            paymentMtd.Remove(IPCommerceCardTypes.AmericanExpress.ToString())

                        Case IPCommerceCardTypes.CitibankFinancial.ToString().ToUpper()
                            paymentMtd.Remove(IPCommerceCardTypes.CitibankFinancial.ToString())
                        Case IPCommerceCardTypes.DinerscartBlanche.ToString().ToUpper()
                            paymentMtd.Remove(IPCommerceCardTypes.DinerscartBlanche.ToString())
                        Case CreditCardTypes.DinersClub.ToString().ToUpper()
                            paymentMtd.Remove(CreditCardTypes.DinersClub.ToString())
                        Case IPCommerceCardTypes.Discover.ToString().ToUpper()
                            paymentMtd.Remove(IPCommerceCardTypes.Discover.ToString())
                        Case IPCommerceCardTypes.JCB.ToString().ToUpper()
                            paymentMtd.Remove(IPCommerceCardTypes.JCB.ToString())
                        Case IPCommerceCardTypes.MasterCard.ToString().ToUpper
                            paymentMtd.Remove(IPCommerceCardTypes.MasterCard.ToString())
                        Case IPCommerceCardTypes.Null.ToString().ToUpper()
                            paymentMtd.Remove(IPCommerceCardTypes.Null.ToString())
                        Case IPCommerceCardTypes.Privatelabel.ToString().ToUpper()
                            paymentMtd.Remove(IPCommerceCardTypes.Privatelabel.ToString())
                        Case IPCommerceCardTypes.RevolutionCard.ToString().ToUpper()
                            paymentMtd.Remove(IPCommerceCardTypes.RevolutionCard.ToString())
                        Case IPCommerceCardTypes.Visa.ToString().ToUpper()
                            paymentMtd.Remove(IPCommerceCardTypes.Visa.ToString())

                    End Select

                Else
                    Exit For

                End If
            Next
            Return paymentMtd

        Catch ex As Exception
            ApplicationLog.WriteToLog(LogType.ERROR, ex.Message & ex.StackTrace)

        End Try
    End Function

#End Region

#Region "CreditCardCharge"

    ''' <summary>
    ''' Change the method "ChargeInvoicesOfCustomer" to accept Iint_List to control only one time charge for each Invoice.
    ''' </summary>
    ''' <param name="invoiceIds">A Iint_list</param>
    ''' <param name="message">Charge result messge</param>
    ''' <returns>Charge result</returns>
    ''' <remarks>invoicesIds includes a True/False flag in Iint_list class, True represents process the invoice. Others will skipped in this batch</remarks>
    Public Function ChargeInvoicesOfCustomer(invoiceIds As List(Of IInvoiceRet), message As String) As ChargeResult
        Return Nothing
    End Function

    Public Function ChargeSalesReceipt(salesReceipt As ISalesReceiptRet, message As String) As ChargeResult
        Return Nothing
    End Function

    Public Function ChargeSalesReceiptsOfCustomer(salesReceiptIds As List(Of ISalesReceiptRet), message As String) As ChargeResult
        Return Nothing

    End Function

#End Region

End Class
