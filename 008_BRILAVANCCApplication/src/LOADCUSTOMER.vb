Imports System.Runtime.InteropServices
Imports BRILAVAN.CommonClasses
Public Class LOADCUSTOMER
    ''' <summary>
    ''' These hold the combo box to fill, the data source, and the last list retrieved; callers
    ''' supply them through the three setters before the Load button is clicked.
    ''' </summary>
    Public myCustomerComboBox As ComboBox
    Public myErpDataManager As ERPDataManager
    Public myCustomerList As Interop.QBFC8.ICustomerRetList

    ''' <summary>
    ''' Keeps a reference to the caller's combo box so that the load handler refills that same
    ''' control in place.
    ''' </summary>
    Public Sub SetMyCustomerCombo(ByRef cmb As ComboBox)
        Try
            myCustomerComboBox = cmb
        Catch
        End Try
    End Sub

    Public Sub SetMyerpDataManager(ByRef erpMgr As ERPDataManager)
        Try
            myErpDataManager = erpMgr
        Catch
        End Try
    End Sub
    Public Sub SetMyCustomerList(ByRef customerList As Interop.QBFC8.ICustomerRetList)
        Try
            myCustomerList = customerList
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fetches customers, either by the chosen filter or all of them, and writes each full name
    ''' into the caller's combo box while advancing the progress bar once per customer; any caught
    ''' error is logged and shown, and leaves the combo box empty.
    ''' </summary>
    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        Dim blnSkipUserValidation As Boolean = True
        Try
            Dim criterion As Interop.QBFC8.ENMatchCriterion
            Dim criterionValue As String = String.Empty
            Dim totalCustomercount As Integer = 0
            Dim i As Integer = 0
            Me.Cursor = Cursors.WaitCursor
            Me.Visible = True
            pbLoadcustomer.Value = 0
            pbLoadcustomer.Visible = True
            Me.Update()
            ' A filter value is required unless All is checked; this path restores the cursor
            ' itself because it leaves before the shared reset at the end.
            If txtValue.Text.Length <= 0 And chkAll.Checked = False Then
                ValidationProcess.ShowInfoMsg("Please enter value.")
                Me.Visible = True
                txtValue.Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            Else
                ' The position of the selected filter item is used directly as the match criterion
                ' value, so reordering the combo box items changes which criterion is sent.
                criterion = cmbFilter.SelectedIndex
                criterionValue = txtValue.Text
            End If

            If myCustomerComboBox Is Nothing And myErpDataManager Is Nothing Then
                Exit Sub
            End If
            pbLoadcustomer.Value = 5
            Select Case chkAll.Checked
                Case False
                    myCustomerList = myErpDataManager.GetCustomerDataForGivenFilter(criterion, criterionValue)
                ' blnSkipUserValidation is always True here, so this case matches when All is
                ' checked.
                Case blnSkipUserValidation
                    myCustomerList = myErpDataManager.GetCustomerData()
            End Select
            pbLoadcustomer.Value = 15
            If Not myCustomerList Is Nothing Then
                myCustomerComboBox.Items.Clear()
                pbLoadcustomer.Value = 0
                totalCustomercount = myCustomerList.Count

                If totalCustomercount <= 0 Then
                    Throw New Exception("No matching customer details found. Please try again")
                Else

                    If totalCustomercount > 0 Then
                        ' The step is an Integer rounded from 100 divided by the count; for 3
                        ' customers, 33.33 becomes 33, so the bar ends at 99.
                        pbLoadcustomer.Step = (100 / totalCustomercount)
                    Else
                        pbLoadcustomer.Step = 0
                    End If
                    ' The For bound is inclusive while GetAt is zero-based, so the last index used
                    ' is the count minus one.
                    totalCustomercount -= 1
                    For i = 0 To totalCustomercount
                        myCustomerComboBox.Items.Add(myCustomerList.GetAt(i).FullName.GetValue)
                        Me.Update()
                        pbLoadcustomer.PerformStep()
                    Next

                End If

            Else
                Throw New Exception("No matching customer details found. Please try again")
            End If
            ' Selecting the first loaded name gives the caller's combo box a current customer.
            If myCustomerComboBox.Items.Count > 0 Then
                myCustomerComboBox.SelectedIndex = 0
            Else
                Throw New Exception("No matching customer details found. Please try again")
            End If

        Catch ex As COMException
            ApplicationLog.WriteToLog(Enumerations.LogType.ERRORLOG, ex.Message & ex.StackTrace)
            myCustomerComboBox.Items.Clear()
            ValidationProcess.ShowErrMsg("Error code:" & ex.ErrorCode & vbNewLine & "Message:" & ex.Message)
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.ERRORLOG, ex.Message & ex.StackTrace)
            myCustomerComboBox.Items.Clear()
            ValidationProcess.ShowErrMsg(ex.Message)
        End Try
        ' This runs after success or a caught error: it resets the progress bar and cursor, then
        ' hides the form.
        pbLoadcustomer.Value = 0
        pbLoadcustomer.Visible = False
        Me.Cursor = Cursors.Default
        Me.Visible = False
    End Sub
    Private Sub LOADCUSTOMER_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Defaulting to the first criterion keeps SelectedIndex from being -1 when the load
        ' handler reads it.
        cmbFilter.SelectedIndex = 0
    End Sub

    Private Sub chkAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkAll.CheckedChanged
        ' With All checked, the filter inputs are not read, so they are disabled.
        cmbFilter.Enabled = Not chkAll.Checked
        txtValue.Enabled = Not chkAll.Checked
    End Sub
End Class
