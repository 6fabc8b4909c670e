' Runs a licence check and routes the user based on its outcome. A native library call picks one
' of two paths: a check based on a saved file, or BrilavanLic called with collected serial
' identifiers. The integer code either path yields decides which message, form or shutdown
' follows. ReadLic2 is the hub, listout and DisMsg are its follow-ups, and all of them act on the
' shared forms Registration_Process, Applogo and Form2.
Imports System.Net.NetworkInformation
Imports System.Management
Imports EncryptionManager

Imports SharedClass
Imports System.Web.Services.Protocols

Public Class Form1

    ''' <summary>
    ''' Ansi declarations marshal string arguments and results as ANSI text when calling into the
    ''' native library.
    ''' </summary>
    Public Declare Ansi Function TCPConnect Lib "LIC.DLL" Alias "Licence" (ByVal on_off As Integer) As Integer
    Public Declare Ansi Function ReadRegistry Lib "LIC.DLL" Alias "ReadPerfKey" (ByVal kk As String) As String
    Public Declare Ansi Function WriteRegistry Lib "LIC.DLL" Alias "WritePerfKey" (ByVal sss As String, ByVal LIC As String) As Integer

    Public numCount As Integer
    Public DTE_Edit As Integer
    Public LAuth As String
    Public LLMCH As String
    Public LQBN As String
    Public LExpire As String
    Public LNoUSER As String
    Public OSMID As String
    Dim CurrentVersn, RegNo, Country, Fax, Street, OrderDate, OSMID2, QBNC, UTYP, SAppDate As String
    Dim MulUser, PhSpt, VMailCnt As String
    Dim CLU, CKAY As String
    Dim Fili, NoUser2, RCity, BPhone As String
    Dim ExpG, CCNa, OnlineBrilavan, RegNo1, ExpG1, CustN As String
    Dim osmidv As String = "No"

    ''' <summary>
    ''' Runs only when ReadLic2 gets code 0: it reads the MAC address, calls ReadLic2 again, then
    ''' closes the registration form and shows Form2.
    ''' </summary>
    Private Sub listout()
        GetMacAddress()
        ReadLic2(False)

        Registration_Process.Close()
        Form2.Show()


    End Sub

    Private Sub ReadLic2(Fcount As Boolean)
        ' The logo is hidden here; DisMsg shows it again on the paths that end the session.
        Applogo.Hide()
        Dim ss As String
        Dim CATE, QBLMC As String
        Dim ValLic As Integer

        ' A zero result from TCPConnect(1) takes this branch, so ValLic is 1 and BrilavanLic is
        ' never called.
        If TCPConnect(1) = 0 Then
            ValLic = 1
            ' A non-empty result from FileIO mode 3 on the saved file clicks btnnext
            ' programmatically. An empty result shows the welcome box and disposes this form.
            If FileIO(3, "C:\Fi-QubeServices\MAC.sav") <> "" Then
                UsbFound2 = True
                Registration_Process.btnnext.PerformClick()
                Registration_Process.Label2.Show()
                Registration_Process.Label2.Text = ""
            Else
                MsgBox("Welcome to TORBEREL support")
                DisMsg()
                Me.Dispose()
            End If

        Else

            ReadReg2()
            Call SerialNumber()


            ' The identifiers are added in this order after SerialNumber, so BrilavanLic receives
            ' them in this order.
            SerNum.Add(QBMID2)
            SerNum.Add(QBMID3)

            SerNum.Add(FiMAC)
            ss = Decrypt((ReadRegistry("Num")), "brilavan")

            ' Each flag becomes "False" only when empty; any other content, even "0", becomes
            ' "True".
            If MulUser = "" Then MulUser = "False" Else MulUser = "True"
            If PhSpt = "" Then PhSpt = "False" Else PhSpt = "True"
            If VMailCnt = "" Then VMailCnt = "False" Else VMailCnt = "True"
            If CCNa = "" Then CCNa = "False" Else CCNa = "True"
            If OnlineBrilavan = "" Then OnlineBrilavan = "False" Else OnlineBrilavan = "True"

            ValLic = BrilavanLic(SerNum, CATE, noUser2, QBLMC, Fili, RNA, RegNo1, ExpG1, RCO, RADD1,
                      RTO, ZCD, Fax, CustN, BPhone, OSMID2, UsbFound2, RADD2, RCity, CCNa, OnlineBrilavan)
        End If

        ' Clearing the label first means unmatched codes, such as 6, leave it blank.
        Registration_Process.Label2.Text = ""
        ' Code 0 continues through listout and code 2 disposes both forms. Codes 1, 3, 4, 5 and 9
        ' only set text on Label2.
        Select Case ValLic

            Case Is = 0
                ' DoEvents processes pending window messages before the form changes.
                Application.DoEvents()
                Call listout()

            Case Is = 1
                Application.DoEvents()

                Registration_Process.Label2.Text = "*** Please Contact TorbeRel Sales Dept. ***"
            Case Is = 2
                Application.DoEvents()

                Registration_Process.Hide()
                DisMsg()
                Registration_Process.Dispose()
                Me.Dispose()
            Case Is = 3
                Application.DoEvents()

                Registration_Process.Label2.Text = "*** Company ID Already Exists Please Email Us ***"

            Case Is = 4
                Application.DoEvents()

                Registration_Process.Label2.Text = "*** This License Is Already Used ***"

            Case Is = 5
                Application.DoEvents()

                Registration_Process.Label2.Text = "*** Please Restart Your Computer ***"

            Case Is = 9
                Application.DoEvents()

                Registration_Process.btnOK.Hide()
                Dim r1, r2 As Integer
                r1 = 1
                r2 = 9
                ' With r1 = 1 and r2 = 9, the label reads "Enter Valid Code 1-9", and btnOK stays
                ' hidden.
                Registration_Process.Label2.Text = "Enter Valid Code " + CStr(r1) + "-" + CStr(r2)
        End Select
    End Sub

    Private Sub DisMsg()
        Applogo.Show()
    End Sub

End Class
