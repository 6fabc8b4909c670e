' Collects card payment details on a form, either from a USB card-reader swipe or typed in, and
' exposes them through read-only properties. A swipe fills the fields from
' ValidationProcess.ParseCreditCardData and records raw track data on PaymentComponent, while any
' keystroke in the number box switches back to keyed mode. SwipeData doubles as the mode flag:
' when it is non-empty, TextChanged masks the number at once; otherwise Validating masks it when
' focus leaves. Either way the box ends up showing x's plus the last four digits, while CCNO keeps
' the full number, which GetCCNO returns whenever the box is masked.
Imports BRILAVAN.CommonClasses
Imports System

Public Class GETCCDATAvb
  
    ''' <summary>
    ''' Raw reader output of the last swipe. Focus, keystrokes and Clear all empty it, so a
    ''' non-empty value means the shown number came from a swipe.
    ''' </summary>
    Private SwipeData As String = String.Empty
    ''' <summary>
    ''' Unmasked card number. Once masking has run, the text box holds only the masked form.
    ''' </summary>
    Public CCNO As String = String.Empty
    Private gatewayName As String
    Private keyedvalue As Boolean


    Public ReadOnly Property GetSwipeData()
        Get
            Return SwipeData
        End Get
    End Property

    Public ReadOnly Property GetCCNO()
        Get

            If Not txtCreditCardNumber.Text.Contains("x") Then
                Return Me.txtCreditCardNumber.Text
            Else
                Return CCNO
            End If
        End Get
    End Property

    Public ReadOnly Property GetAddress()
        Get

            If txtAddress.Text.Length > 0 Then
                Return txtAddress.Text
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public ReadOnly Property GetZip()
        Get
            If txtZip.Text.Length > 0 Then
                Return Me.txtZip.Text
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Private Sub AxUSBHID1_CardDataChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AxUSBHID1.CardDataChanged
        Dim trackData As String
        Dim data As String
        Dim splitData() As String
        Dim myCCInfo As CreditCardInformation = Nothing

        Try
            trackData = AxUSBHID1.CardData.ToString()
            ' Stored before parsing so that TextChanged, raised by the number assignment below,
            ' sees swipe mode and masks the number.
            SwipeData = trackData
            If trackData.Length > 0 Then

                myCCInfo = ValidationProcess.ParseCreditCardData(trackData)
                If Not myCCInfo Is Nothing Then
                    With myCCInfo
                        CCNO = .CreditCardNo
                        Me.txtCreditCardNumber.Text = .CreditCardNo
                        Me.txtCardHolderName.Text = .CardHolderName
                        nudExpMonth.Text = .ExpMonth
                        nudExpYear.Text = .ExpYear
                        txtCVCCode.Text = String.Empty
                        nudExpMonth.Focus()
                        PaymentComponent.Swiped_Data = True
                    End With
                Else
                    PaymentComponent.Swiped_Data = False
                End If
               
            End If
            ' Drops the first and last characters and keeps the text before the first '?'; for
            ' example, '%B123^NAME?;456?' becomes 'B123^NAME'. This runs even when parsing
            ' returned Nothing.
            data = trackData.Remove(0, 1)
            splitData = data.Remove(data.Length - 1, 1).Split("?"c)
            PaymentComponent.Track_Data = splitData(0).ToString
        Catch ex As Exception
            ApplicationLog.WriteToLog(CommonClasses.Enumerations.LogType.General, ex.Message & ex.StackTrace)
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub txtCreditCardNumber_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCreditCardNumber.GotFocus
        ' Entering the box wipes the number and the swipe flag, so a masked number cannot be
        ' edited in place and must be swiped or typed again.
        txtCreditCardNumber.SelectAll()
        If txtCreditCardNumber.Text.Length > 0 Then
            txtCreditCardNumber.Text = String.Empty
        End If
        SwipeData = String.Empty
    End Sub

    Private Sub txtCreditCardNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCreditCardNumber.KeyPress
        ' Any keystroke switches the entry to keyed mode. Whatever IsAcceptableCharacter returns
        ' becomes Handled, so a True result suppresses the key.
        PaymentComponent.Swiped_Data = False
        SwipeData = String.Empty
        e.Handled = ValidationProcess.IsAcceptableCharacter(e)
    End Sub

    Private Sub txtCVCCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCVCCode.KeyPress
        e.Handled = ValidationProcess.IsAcceptableCharacter(e)
    End Sub
  
    Private Sub txtCreditCardNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCreditCardNumber.TextChanged
        If SwipeData <> String.Empty Then
            ' Masking waits for at least 13 characters. For example, 16 digits ending 1234 become
            ' twelve x's followed by 1234. Setting Text raises TextChanged again, and that pass
            ' sees the x's and leaves CCNO as it is.
            If Me.txtCreditCardNumber.Text.Length >= 13 Then
                If Not Me.txtCreditCardNumber.Text.Contains("x") Then
                    CCNO = Me.txtCreditCardNumber.Text
                End If
                Me.txtCreditCardNumber.Text = Me.txtCreditCardNumber.Text.Substring(Me.txtCreditCardNumber.Text.Length - 4, 4).PadLeft(Me.txtCreditCardNumber.Text.Length, "x"c)
            End If
        End If
    End Sub

    Private Sub txtCreditCardNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCreditCardNumber.Validating
        If SwipeData = String.Empty Then
            If Me.txtCreditCardNumber.Text.Length >= 13 Then
                If Not Me.txtCreditCardNumber.Text.Contains("x") Then
                    CCNO = Me.txtCreditCardNumber.Text
                End If
                ' The last four digits come from CCNO rather than the box, so a box that already
                ' shows x's keeps the stored digits; the box's length sets the offset and the
                ' padding width.
                Me.txtCreditCardNumber.Text = CCNO.Substring(Me.txtCreditCardNumber.Text.Length - 4, 4).PadLeft(Me.txtCreditCardNumber.Text.Length, "x"c)
            End If
        End If
    End Sub

   
    Private Sub lnkClear_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClear.LinkClicked
        SwipeData = String.Empty
        Me.txtCreditCardNumber.Text = String.Empty
        Me.txtCVCCode.Text = String.Empty
        ' Expiry resets to the current month and year rather than to blank.
        Me.nudExpMonth.Text = CStr(DateTime.Now.Month)
        Me.nudExpYear.Text = CStr(DateTime.Now.Year)
        Me.txtCardHolderName.Text = String.Empty
        Me.txtAddress.Text = String.Empty
        Me.txtZip.Text = String.Empty
    End Sub

    Private Sub txtZip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZip.KeyPress
        Dim KeyAscii As Char = e.KeyChar
        ' Only numeric characters and Backspace reach the ZIP box.
        If Char.IsNumber(KeyAscii) Or KeyAscii.Equals(ControlChars.Back) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub GETCCDATAvb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

  
    Private Sub nudExpMonth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudExpMonth.ValueChanged
        ' Lets the month step past either end and wrap around, 13 to 1 and 0 to 12.
        If nudExpMonth.Value = 0 Then
            nudExpMonth.Value = 12
        ElseIf nudExpMonth.Value = 13 Then
            nudExpMonth.Value = 1
        End If
    End Sub
  
End Class
