Imports System.Windows.Forms
Imports BRILAVAN.CommonClasses

''' <summary>
''' Results are passed back through Shared fields. They persist across instances and are reset in
''' the constructor, so read them after the dialog closes and before it is created again.
''' </summary>
Public Class frmMuliplePayGuard

    ''Multiple_Payguard and isFirstAccess wont be null if Its AdHoc Window .other wise it will be nulled
#Region "Variable declaration "
    ''Multiple_Payguard and isFirstAccess wont be null if Its AdHoc Window .other wise it will be nulled
    Public Shared dtcarddatatoken As DataTable
    Public statuschange As Boolean
    Public listviewitemcount As Integer
    Public Shared selectedpayguardindex As String
    Public Shared _customerName As String
    Public Shared Multiple_Payguard As String = String.Empty
    Public Shared isFirstAccess As Boolean = True
    Public Shared TRCEXISTS As Boolean = False
    Public Shared TRCAvailable As Boolean = False
    Public TRCupdationindex As Integer
    Public changedstatus As Boolean = False
    ''' <summary>
    ''' Holds "0", "1" or "2" from ExpirationDatechecking.
    ''' </summary>
    Public Shared Expirationcheck As String
    '----- 2 temp varaibles is to store data when ok button is pressed only the filed will be changed with this variables
    Private Shared tempMultiple_Payguard As String = String.Empty
    Private Shared tempSelectedpayguardindex As String
    Private Shared tempExpirationcheck As String
    Private callBack As Boolean = False
#End Region


#Region "Public Functions"
    ''' <summary>
    ''' Resets shared state, fills one row per stored token, and preselects the previous or default
    ''' token.
    ''' </summary>
    Public Sub New(ByVal customername As String, ByVal servicemgr As Servicemanager, ByVal dbname As String, ByVal companyid As String, ByVal isCreditCard As Boolean, ByVal isEcheck As Boolean, ByVal previousSelectedTRC As String, Optional ByVal defaultTRC As String = "")
        Try
            TRCAvailable = False
            Multiple_Payguard = String.Empty
            tempMultiple_Payguard = String.Empty
            ''This code is to make sure which TRC is selected first to make confirmation whether the same customer can share TRC or not when the screen is loaded
            If _customerName = customername Then
                isFirstAccess = False
            Else
                isFirstAccess = True
                selectedpayguardindex = String.Empty
            End If

            InitializeComponent()
            Dim prefix As String = String.Empty
            Dim TRCVAlue As String = String.Empty
            Try
                dtcarddatatoken = servicemgr.Fetchcarddatatoken(customername, dbname, companyid)
            Catch ex As Exception
                Throw ex
            End Try
            If dtcarddatatoken IsNot Nothing Then
                If dtcarddatatoken.Rows.Count > 0 Then
                    TRCEXISTS = True

                    ''First column skipped due its not credicard part
                    For CardDataTokenCount As Integer = 1 To dtcarddatatoken.Columns.Count - 2
                        ''Skipped due to its not containing any value
                        If Not dtcarddatatoken.Rows(0).Item(CardDataTokenCount).ToString Is String.Empty Then
                            Dim lstData As New System.Windows.Forms.ListViewItem

                            TRCVAlue = dtcarddatatoken.Rows(0).Item(CardDataTokenCount).ToString
                            ''Skipped value containing 2 values
                            If TRCVAlue.Split(" ").Length() > 2 Then
                                If isCreditCard Then
                                    ' Card rows: SubItems(1) comes from the "" index-2 parse, 2
                                    ' from IP index 1, and 3 from IP index 0.
                                    lstData.SubItems.Add(ValidationProcess.GetParsedTRCValue(TRCVAlue, "", 2))
                                    ''Here contains Cardtype,Expirationdate and Issuernumber
                                    lstData.SubItems.Add(ValidationProcess.GetParsedTRCValue(TRCVAlue, "IP", 1))
                                    '' Here contains token value and Last four Digits
                                    lstData.SubItems.Add(ValidationProcess.GetParsedTRCValue(TRCVAlue, "IP", 0))
                                    prefix = ValidationProcess.GetParsedTRCValue(TRCVAlue, "IP", 0)
                                    If defaultTRC.Split(" ").Length > 2 Then
                                        ' A card matches the default when the third
                                        ' space-separated parts are equal. eCheck compares the
                                        ' second parts.
                                        If TRCVAlue.Split(" ")(2) = defaultTRC.Split(" ")(2) Then
                                            TRCAvailable = True
                                        End If
                                    End If
                                End If
                            Else
                                If isEcheck Then
                                    ''TRCVAlue doesnt contain Card type so first index is Bank Routing number and second index Bank Account Number
                                    ''Echeck Doesnt contain 
                                    lstData.SubItems.Add(ValidationProcess.GetParsedTRCValue(TRCVAlue, "IP", 1))
                                    ' eCheck rows: SubItems(1) comes from IP index 1, 2 from IP
                                    ' index 0, and 3 is empty.
                                    lstData.SubItems.Add(ValidationProcess.GetParsedTRCValue(TRCVAlue, "IP", 0))
                                    ''Due to Echeck Doesnt contain expiration date which is filed contains issurenumber or Card type
                                    lstData.SubItems.Add(String.Empty)
                                    ''prefix for only CurrentRouting number
                                    prefix = ValidationProcess.GetParsedTRCValue(TRCVAlue, "IP", 0)
                                    If defaultTRC.Split(" ").Length > 1 Then
                                        If TRCVAlue.Split(" ")(1) = defaultTRC.Split(" ")(1) Then
                                            TRCAvailable = True
                                        End If
                                    End If
                                End If
                            End If
                            ''Here prefix containing last four digits or  Current Routing Number which contains values according to Echeck or credit card
                            If Not String.IsNullOrEmpty(prefix) Then
                                Expirationcheck = ExpirationDatechecking(prefix)
                                ' The string code is compared with integers by implicit
                                ' conversion. Any other value gives white.
                                If Expirationcheck = 0 Then
                                    lstData.BackColor = Drawing.Color.LightSalmon
                                ElseIf Expirationcheck = 1 Then
                                    lstData.BackColor = Drawing.Color.Yellow
                                ElseIf Expirationcheck = 2 Then
                                    lstData.BackColor = Drawing.Color.LightGreen
                                Else
                                    lstData.BackColor = Drawing.Color.White
                                End If
                                lstcarddatatoken.Items.Add(lstData)
                                ' Cleared so a later skipped column does not reuse this prefix and
                                ' get listed.
                                prefix = String.Empty
                            End If
                        End If
                    Next
                Else
                    TRCEXISTS = False
                    Multiple_Payguard = String.Empty
                End If
            End If

            ' No listed rows means no usable token, even if the table had rows.
            listviewitemcount = lstcarddatatoken.Items.Count
            If listviewitemcount <= 0 Then
                TRCEXISTS = False
                Multiple_Payguard = String.Empty
            End If
            If Not String.IsNullOrEmpty(defaultTRC) Then
                ''this loop added so that all matching item should eb checked
                Dim isfound As Boolean = False
                If lstcarddatatoken.Items.Count > 0 Then
                    If Not String.IsNullOrEmpty(previousSelectedTRC) Then
                        If previousSelectedTRC = ValidationProcess.GetParsedTRCValue(defaultTRC, "", 2) Then
                            ' Every row whose SubItems(1) matches is checked, not only the first.
                            For Each lstItem As ListViewItem In lstcarddatatoken.Items
                                If lstItem.SubItems(1).Text = ValidationProcess.GetParsedTRCValue(defaultTRC, "", 2) Then
                                    isfound = True
                                    lstItem.Checked = True
                                End If
                            Next
                        Else
                            For Each lstItem As ListViewItem In lstcarddatatoken.Items
                                If lstItem.SubItems(1).Text = previousSelectedTRC Then
                                    isfound = True
                                    lstItem.Checked = True
                                End If
                            Next
                        End If
                    Else
                        For Each lstItem As ListViewItem In lstcarddatatoken.Items
                            If lstItem.SubItems(1).Text = ValidationProcess.GetParsedTRCValue(defaultTRC, "", 2) Then
                                isfound = True
                                lstItem.Checked = True
                            End If
                        Next
                    End If
                    If Not isfound Then
                        Dim lstData As New System.Windows.Forms.ListViewItem
                        ''Skipped value containing 2 values

                        If defaultTRC.Split(" ").Length > 2 Then
                            ''Here contains Cardtype,Expirationdate and Issuernumber
                            lstData.SubItems.Add(ValidationProcess.GetParsedTRCValue(defaultTRC, "", 2))
                            ''Here contains token value and Last four Digits
                            lstData.SubItems.Add(ValidationProcess.GetParsedTRCValue(defaultTRC, "IP", 1))
                            lstData.SubItems.Add(ValidationProcess.GetParsedTRCValue(defaultTRC, "IP", 0))
                        Else
                            ''TRCVAlue doesnt contain Card type so first index is Bank Routing number and second index Bank Account Number
                            ''Echeck Doesnt contain 
                            lstData.SubItems.Add(ValidationProcess.GetParsedTRCValue(defaultTRC, "IP", 1))
                            lstData.SubItems.Add(ValidationProcess.GetParsedTRCValue(defaultTRC, "IP", 0))
                            ''Due to Echeck Doesnt contain expiration date which is filed contains issurenumber or Card type
                            lstData.SubItems.Add(String.Empty)
                        End If
                        prefix = ValidationProcess.GetParsedTRCValue(defaultTRC, "IP", 0)
                        If Not prefix = String.Empty Then
                            Expirationcheck = ExpirationDatechecking(prefix)
                            If Expirationcheck = 0 Then
                                lstData.BackColor = Drawing.Color.LightSalmon
                            ElseIf Expirationcheck = 1 Then
                                lstData.BackColor = Drawing.Color.Yellow
                            ElseIf Expirationcheck = 2 Then
                                lstData.BackColor = Drawing.Color.LightGreen
                            Else
                                lstData.BackColor = Drawing.Color.White
                            End If
                            lstcarddatatoken.Items.Add(lstData)
                        End If
                    End If
                Else
                    ' With an empty list, the default token becomes the only row. It is added
                    ' unchecked, and only when its prefix is non-empty.
                    Dim lstData As New System.Windows.Forms.ListViewItem
                    ''Skipped value containing 2 values
                    If defaultTRC.Split(" ").Length > 2 Then
                        ''Here contains Cardtype,Expirationdate and Issuernumber
                        lstData.SubItems.Add(ValidationProcess.GetParsedTRCValue(defaultTRC, "", 2))
                        ''Here contains token value and Last four Digits
                        lstData.SubItems.Add(ValidationProcess.GetParsedTRCValue(defaultTRC, "IP", 1))
                        lstData.SubItems.Add(ValidationProcess.GetParsedTRCValue(defaultTRC, "IP", 0))
                    Else
                        ''TRCVAlue doesnt contain Card type so first index is Bank Routing number and second index Bank Account Number
                        ''Echeck Doesnt contain 
                        lstData.SubItems.Add(ValidationProcess.GetParsedTRCValue(defaultTRC, "IP", 1))
                        lstData.SubItems.Add(ValidationProcess.GetParsedTRCValue(defaultTRC, "IP", 0))
                        ''Due to Echeck Doesnt contain expiration date which is filed contains issurenumber or Card type
                        lstData.SubItems.Add(String.Empty)
                    End If
                    prefix = ValidationProcess.GetParsedTRCValue(defaultTRC, "IP", 0)
                    If Not prefix = String.Empty Then
                        Expirationcheck = ExpirationDatechecking(prefix)
                        If Expirationcheck = 0 Then
                            lstData.BackColor = Drawing.Color.LightSalmon
                        ElseIf Expirationcheck = 1 Then
                            lstData.BackColor = Drawing.Color.Yellow
                        ElseIf Expirationcheck = 2 Then
                            lstData.BackColor = Drawing.Color.LightGreen
                        Else
                            lstData.BackColor = Drawing.Color.White
                        End If
                        lstcarddatatoken.Items.Add(lstData)
                    End If
                End If
            Else
                If lstcarddatatoken.Items.Count > 0 Then
                    If Not String.IsNullOrEmpty(previousSelectedTRC) Then
                        For Each lstItem As ListViewItem In Me.lstcarddatatoken.Items
                            If lstItem.SubItems(1).Text = previousSelectedTRC Then
                                lstItem.Checked = True
                                Continue For
                            Else
                            End If
                        Next
                    Else
                        ' No default and no previous choice: the first row is preselected.
                        TRCEXISTS = True
                        Me.lstcarddatatoken.Items(0).Checked = True
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Control Events"
    Private Sub lstcarddatatoken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstcarddatatoken.Click

    End Sub
    Private Sub lstcarddatatoken_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstcarddatatoken.ColumnClick
    End Sub
    ''' <summary>
    ''' ItemCheck fires before the checked state changes. So a Checked value of True here means the
    ''' item is being unchecked, and False means it is being checked.
    ''' </summary>
    Private Sub lstcarddatatoken_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstcarddatatoken.ItemCheck
        Try

            Dim Selectedindex As Integer
            Selectedindex = e.Index
            ' Unchecking the other items raises ItemCheck again. This flag makes those nested
            ' calls do nothing, so only one item stays checked.
            If changedstatus = False Then
                changedstatus = True
                Dim i As Integer
                Dim prefix As String = Nothing
                For i = 0 To lstcarddatatoken.Items.Count - 1
                    If i = Selectedindex Then
                        Continue For
                    Else
                        ' Ends as the last index that was unchecked, other than the clicked one.
                        TRCupdationindex = i
                        Me.lstcarddatatoken.Items(i).Checked = False
                    End If
                Next

                changedstatus = False
                Dim checkvalue As Boolean = True
                If Me.lstcarddatatoken.Items(Selectedindex).Checked Then
                    ' The shared value and the pending token are cleared here, so Ok does not copy
                    ' back an unchecked token.
                    Multiple_Payguard = String.Empty
                    tempMultiple_Payguard = String.Empty
                    '' Not Clearing the Expirationcheck value because the token is unchecked so it will still have the selected item expirationcheck value
                Else
                    ' Joins sub-items 3, 2 and 1 with spaces, in that order. Trim removes the gap
                    ' left by the empty third column of eCheck rows.
                    tempMultiple_Payguard = (Me.lstcarddatatoken.Items(Selectedindex).SubItems(3).Text + " " + Me.lstcarddatatoken.Items(Selectedindex).SubItems(2).Text + " " + Me.lstcarddatatoken.Items(Selectedindex).SubItems(1).Text).Trim
                    ' Stored as a string. Index 0 gives "2".
                    tempSelectedpayguardindex = e.Index + 2
                    '' Filling the expirationcheck value to clear when the token get unchecked
                    prefix = Me.lstcarddatatoken.Items(Selectedindex).SubItems(3).Text
                    tempExpirationcheck = ExpirationDatechecking(prefix)
                End If
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ErrorLog, ex.Message + ex.StackTrace)
            Cursor = Cursors.Default
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lstcarddatatoken_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lstcarddatatoken.ItemSelectionChanged
        Try

        Catch ex As Exception
            Throw ex
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Only Ok copies the pending choice into the shared fields. Closing any other way leaves them
    ''' as the constructor or an uncheck left them.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Multiple_Payguard = tempMultiple_Payguard
        selectedpayguardindex = tempSelectedpayguardindex
        Expirationcheck = tempExpirationcheck
        Me.Close()
    End Sub
#End Region

#Region "check Expiration Year & Month"
    ''' <summary>
    ''' Maps a token prefix to an expiry code, returned as a string: "0" expired, "1" expiring this
    ''' month or next, "2" later or unknown. Null, empty or longer-than-five prefixes give "2". A
    ''' prefix of one to four characters makes Substring throw, and the exception is rethrown.
    ''' </summary>
    Public Function ExpirationDatechecking(ByVal prefix As String) As String
        Try
            If String.IsNullOrEmpty(prefix) Then
                Return 2
            End If
            If prefix.Length > 5 Then
                Return 2
            End If
            ' For a five-character prefix abcde, the month is built from a and c (character b is
            ' skipped) and the year from de.
            Dim CHKmonth As String = prefix.Substring(0, 1).ToString + prefix.Substring(2, 1).ToString
            Dim CHKYear As String = prefix.Substring(3, 2).ToString

            ' This is an ordinal string comparison of two two-digit years, so "26" > "25". The
            ' current year 2025 yields "25".
            If CHKYear > DateTime.Now.Year.ToString.Substring(2, 2) Then
                Return 2
            ElseIf CHKYear >= DateTime.Now.Year.ToString.Substring(2, 2) Then
                ' The month string converts implicitly to an integer. For example, "06" in month 5
                ' gives 1, which is code "1" (yellow). "03" in month 5 gives -2, which is code
                ' "0".
                Dim difference As Integer = CHKmonth - DateTime.Now.Month
                If difference < 0 Then
                    Return 0
                ElseIf difference <= 1 Then
                    Return 1
                Else
                    Return 2
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw ex
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function


#End Region

    Private Sub lstcarddatatoken_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstcarddatatoken.SelectedIndexChanged

    End Sub
End Class
