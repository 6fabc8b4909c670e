' Renders a one-page payment receipt for a single credit card, eCheck or TRC sale and sends it to
' a printer the user picks. A caller fills in selectedReceiptType and the matching sale object,
' then calls PrintReceipt. PrintReceipt starts a short-lived worker thread whose only job is to
' post PrintReceiptThreadEvent back onto the UI thread. That method shows the print dialog and, on
' OK, calls Print, which fires BeginPrint, PrintPage and EndPrint on the same thread. PrintPage
' picks a layout by selectedReceiptType; every layout draws text at fixed page coordinates, and
' WriteAmount lines up the money columns on the decimal point.
Imports System.Drawing.Printing
Imports System.Threading
Imports BRILAVAN.CommonClasses
Imports System.Windows.Forms

Public Class PRINTRECEIPTCTRL

    ''' <summary>
    ''' Data for a credit card receipt. Title and Description start as String.Empty and must stay
    ''' non-Nothing, because singleCC_printPage reads their Length directly. TransactionDate is
    ''' stamped when the object is created, not when it is printed.
    ''' </summary>
    Public Class SingleCreditCardSale
        Public Title As String = String.Empty
        Public TransactionDate As Date = Date.Now
        Public AccountNo As String = String.Empty
        Public CardType As String = String.Empty
        Public TransactionID As String = String.Empty
        Public AuthCode As String = String.Empty
        Public ReferenceNo As String = String.Empty
        Public Description As String = String.Empty
        Public Amount As Double = 0
        Public SalesTax As Double = 0
        Public TotalAmount As Double = 0
        Public CustomerName As String = String.Empty
        Public InvoiceNo As String = String.Empty
        ''' <summary>
        ''' When False, the layout adds a signature line and pushes the agreement text lower on the
        ''' page.
        ''' </summary>
        Public isSingnatureOptional As Boolean = False
    End Class

    ''' <summary>
    ''' Data for an eCheck receipt, shaped like the credit card class but with CheckNo in place of
    ''' CardType. Only Description's Length is read here, since the title is drawn whole.
    ''' </summary>
    Public Class SingleECheckSale
        Public Title As String = String.Empty
        Public TransactionDate As Date = Date.Now
        Public AccountNo As String = String.Empty
        Public CheckNo As String = String.Empty
        Public TransactionID As String = String.Empty
        Public AuthCode As String = String.Empty
        Public ReferenceNo As String = String.Empty
        Public Description As String = String.Empty
        Public Amount As Double = 0
        Public SalesTax As Double = 0
        Public TotalAmount As Double = 0
        Public CustomerName As String = String.Empty
        Public InvoiceNo As String = String.Empty
        Public isSingnatureOptional As Boolean = False
    End Class
    ''' <summary>
    ''' Data for a TRC receipt, laid out like the credit card class.
    ''' </summary>
    Public Class SingleTRCSale
        Public Title As String = String.Empty
        Public TransactionDate As Date = Date.Now
        ''' <summary>
        ''' AccountNo and CardType both start as "TRC", so a receipt printed without setting them
        ''' shows "TRC" in both rows.
        ''' </summary>
        Public AccountNo As String = "TRC"
        Public CardType As String = "TRC"
        Public TransactionID As String = String.Empty
        Public AuthCode As String = String.Empty
        Public ReferenceNo As String = String.Empty
        Public Description As String = String.Empty
        Public Amount As Double = 0
        Public SalesTax As Double = 0
        Public TotalAmount As Double = 0
        Public CustomerName As String = String.Empty
        Public InvoiceNo As String = String.Empty
        Public isSingnatureOptional As Boolean = False
    End Class
    ''' <summary>
    ''' Chooses which sale field and which layout PrintDocument_PrintPage uses.
    ''' </summary>
    Public Enum ReceiptType
        SingleCreditCard
        SingleeCheck
        SingleTRC
        Multiple
    End Enum

    ''' <summary>
    ''' Read at print time, after the dialog closes, not when PrintReceipt is called. Whatever this
    ''' and the sale objects hold at that moment is what gets printed.
    ''' </summary>
    Public selectedReceiptType As ReceiptType
    Public mySingleCreditCardSale As SingleCreditCardSale
    Public mySingleECheckSale As SingleECheckSale
    Public mySingleTRCSale As SingleTRCSale

    ''' <summary>
    ''' WithEvents wires BeginPrint, PrintPage and EndPrint to the handlers below. The same instance
    ''' is reused on every call, so it keeps the printer settings from the last confirmed dialog
    ''' until the next OK replaces them.
    ''' </summary>
    Private WithEvents myPrintDocument As New PrintDocument
    Private WithEvents myPrintDialog As New PrintDialog
    ''' <summary>
    ''' Holds only the latest worker: each PrintReceipt call replaces it, and the thread ends as
    ''' soon as it has posted its call.
    ''' </summary>
    Private printThread As Threading.Thread

    ''' <summary>
    ''' Parameterless delegate used to hand PrintReceiptThreadEvent to BeginInvoke.
    ''' </summary>
    Private Delegate Sub printCCReciptDelegate()

    ''' <summary>
    ''' Runs on the worker thread. BeginInvoke queues PrintReceiptThreadEvent on the thread that
    ''' owns this object's window handle and returns at once, so the dialog and the printing both
    ''' happen on the UI thread, not here.
    ''' </summary>
    Private Sub MyPrintThread()
        Me.BeginInvoke(New printCCReciptDelegate(AddressOf PrintReceiptThreadEvent))
    End Sub
    ''' <summary>
    ''' Runs on the UI thread via BeginInvoke. Cancelling the dialog ends the call silently, with no
    ''' status event. Any exception is logged and not rethrown, including one thrown from a layout
    ''' during Print, for example a Nothing Title.
    ''' </summary>
    Private Sub PrintReceiptThreadEvent()
        Try


            myPrintDialog.UseEXDialog = True
            If myPrintDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' Copies the user's printer choice onto the document; without this, Print would go
                ' to whatever printer the document already held.
                myPrintDocument.PrinterSettings = myPrintDialog.PrinterSettings
                RaiseEvent PrintStatusEvent("Printing process is going..")
                ' Print runs synchronously. It raises BeginPrint, then PrintPage, then EndPrint
                ' before returning, and yields one page because HasMorePages is never set to True.
                myPrintDocument.Print()
            End If
        Catch ex As Exception
            ApplicationLog.WriteToLog(Enumerations.LogType.Errors, ex.Message & ex.StackTrace)

        End Try
    End Sub
    ''' <summary>
    ''' On a successful run the messages arrive in this order: "Printing process is going..",
    ''' "Requesting to print.", "Print request completed.". All are raised on the UI thread except
    ''' the one from PrintReceipt's Catch, which runs on the caller's thread.
    ''' </summary>
    Public Event PrintStatusEvent(ByVal message As String)

    ''' <summary>
    ''' Returns before the dialog appears, because it only starts the worker thread. The outcome of
    ''' printing reaches the caller through PrintStatusEvent.
    ''' </summary>
    Public Function PrintReceipt(ByVal message As String) As Boolean
        Try
            myPrintDialog.UseEXDialog = True

            printThread = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf MyPrintThread))
            printThread.Start()


        Catch ex As Exception
            ' Only failures in creating or starting the thread land here; errors during the dialog
            ' or the printing are caught in PrintReceiptThreadEvent.
            ApplicationLog.WriteToLog(Enumerations.LogType.Errors, ex.Message & ex.StackTrace)
            RaiseEvent PrintStatusEvent(ex.Message)
        End Try

    End Function

  
    ''' <summary>
    ''' Called by Print for each page and dispatches on selectedReceiptType. Each layout checks its
    ''' own sale object and draws nothing when that object is Nothing.
    ''' </summary>
    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles myPrintDocument.PrintPage
        Select Case selectedReceiptType
            Case ReceiptType.SingleCreditCard
                singleCC_printPage(e)
            Case ReceiptType.SingleeCheck
                singleECheck_printPage(e)
            Case ReceiptType.SingleTRC
                singleTRC_printPage(e)
            Case ReceiptType.Multiple

        End Select
    End Sub

    ''' <summary>
    ''' Credit card layout: text mostly at x=15, with the agreement lines indented to 45 and 85.
    ''' Detail rows run 15 units apart from y=60, then a gap leaves the amounts starting at y=205.
    ''' </summary>
    Private Sub singleCC_printPage(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        If Not Me.mySingleCreditCardSale Is Nothing Then
            ' Titles of 32 characters or more are split with no regard for word breaks. For
            ' example, a 40-character title prints characters 0 to 31 at y=15 and the last 8 at
            ' y=30; exactly 32 leaves an empty second line.
            If mySingleCreditCardSale.Title.Length >= 32 Then
                e.Graphics.DrawString(Me.mySingleCreditCardSale.Title.Substring(0, 32), New Font("Arial", 9, FontStyle.Bold), Brushes.Black, 15, 15)
                e.Graphics.DrawString(Me.mySingleCreditCardSale.Title.Substring(32, Me.mySingleCreditCardSale.Title.Length - 32), New Font("Arial", 9, FontStyle.Bold), Brushes.Black, 15, 30)
            Else
                e.Graphics.DrawString(Me.mySingleCreditCardSale.Title, New Font("Arial", 9, FontStyle.Bold), Brushes.Black, 15, 15)

            End If

            ' The date and time follow the current culture, unlike the amounts, which WriteAmount
            ' formats with the invariant culture.
            e.Graphics.DrawString("Date: " & Me.mySingleCreditCardSale.TransactionDate.ToShortDateString & ", " & Me.mySingleCreditCardSale.TransactionDate.ToShortTimeString, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, 60)
            e.Graphics.DrawString("Account#: " & Me.mySingleCreditCardSale.AccountNo, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 75)
            e.Graphics.DrawString("Card Holder: " & Me.mySingleCreditCardSale.CustomerName, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 90)
            e.Graphics.DrawString("Card Type: " & Me.mySingleCreditCardSale.CardType, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 105)
            e.Graphics.DrawString("Transaction Ref#: " & Me.mySingleCreditCardSale.TransactionID, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 120)
            e.Graphics.DrawString("AuthCode: " & Me.mySingleCreditCardSale.AuthCode, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 135)
            e.Graphics.DrawString("Reference#: " & Me.mySingleCreditCardSale.ReferenceNo, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 150)
            ' A 45-character description prints "Description:" plus its first 30 characters at
            ' y=165 and the remaining 15 at y=180. Any remainder is kept on one line, however
            ' long.
            If Me.mySingleCreditCardSale.Description.Length >= 30 Then
                e.Graphics.DrawString("Description:" & Me.mySingleCreditCardSale.Description.Substring(0, 30), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 165)
                e.Graphics.DrawString((Me.mySingleCreditCardSale.Description.Substring(30, Me.mySingleCreditCardSale.Description.Length - 30)), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 180)
            Else
                e.Graphics.DrawString("Description:" & Me.mySingleCreditCardSale.Description, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 165)
            End If

            ' Each money row draws its label at x=15 and a colon at x=65, then passes 65 to
            ' WriteAmount. WriteAmount puts the decimal part at x=125, so all three amounts line
            ' up on the point.
            e.Graphics.DrawString("Amount", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, 205)
            e.Graphics.DrawString(":", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 65, 205)
            WriteAmount(mySingleCreditCardSale.Amount, 65, 205, e)

            e.Graphics.DrawString("Tax", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, 220)
            e.Graphics.DrawString(":", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 65, 220)
            WriteAmount(mySingleCreditCardSale.SalesTax, 65, 220, e)

            ' The total row prints TotalAmount exactly as stored; nothing here adds Amount and
            ' SalesTax together.
            e.Graphics.DrawString("-----------------------------------", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, 235)
            e.Graphics.DrawString("Total", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, 250)
            WriteAmount(mySingleCreditCardSale.TotalAmount, 65, 250, e)
            ' With a signature required, the agreement starts at y=340, the signature line sits at
            ' 385 and the thank-you at 415. Without one, the agreement moves up to y=305 and the
            ' thank-you sits at 385. Drawing "" puts nothing on the page.
            If Not Me.mySingleCreditCardSale.isSingnatureOptional Then
                e.Graphics.DrawString("I AGREE TO PAY ABOVE TOTAL AMOUNT", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 340)
                e.Graphics.DrawString("ACCORDING TO CARD ISSUER", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 45, 355)
                e.Graphics.DrawString("AGREEMENT", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 85, 370)
                e.Graphics.DrawString("Signature:______________________", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 385)
                e.Graphics.DrawString("", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 400)
                e.Graphics.DrawString("Thank you for your business", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 415)
            Else
                e.Graphics.DrawString("I AGREE TO PAY ABOVE TOTAL AMOUNT", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 305)
                e.Graphics.DrawString("ACCORDING TO CARD ISSUER", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 45, 320)
                e.Graphics.DrawString("AGREEMENT", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 85, 335)
                e.Graphics.DrawString("", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 385)
                e.Graphics.DrawString("Thank you for your business", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 385)
            End If
        End If
    End Sub
    ''' <summary>
    ''' eCheck layout: the same rows as the credit card receipt, except that Check# replaces Card
    ''' Type and the name label reads "Customer Name". Draws nothing if mySingleECheckSale is
    ''' Nothing.
    ''' </summary>
    Private Sub singleECheck_printPage(ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        If Not Me.mySingleECheckSale Is Nothing Then
            ' Drawn in 12pt at (30,20) on one line; unlike the credit card title, this one is
            ' never split.
            e.Graphics.DrawString(Me.mySingleECheckSale.Title, New Font("Arial", 12, FontStyle.Bold), Brushes.Black, 30, 20)
            e.Graphics.DrawString("Date: " & Me.mySingleECheckSale.TransactionDate.ToShortDateString & ", " & Me.mySingleECheckSale.TransactionDate.ToShortTimeString, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, 60)
            e.Graphics.DrawString("Account#: " & Me.mySingleECheckSale.AccountNo, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 75)
            e.Graphics.DrawString("Customer Name: " & Me.mySingleECheckSale.CustomerName, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 90)
            e.Graphics.DrawString("Check#: " & Me.mySingleECheckSale.CheckNo, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 105)
            e.Graphics.DrawString("Transaction Ref#: " & Me.mySingleECheckSale.TransactionID, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 120)
            e.Graphics.DrawString("AuthCode: " & Me.mySingleECheckSale.AuthCode, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 135)
            e.Graphics.DrawString("Reference#: " & Me.mySingleECheckSale.ReferenceNo, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 150)
            ' Same 30-character split as the credit card layout, with the remainder at y=180.
            If Me.mySingleECheckSale.Description.Length >= 30 Then
                e.Graphics.DrawString("Description:" & Me.mySingleECheckSale.Description.Substring(0, 30), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 165)
                e.Graphics.DrawString((Me.mySingleECheckSale.Description.Substring(30, Me.mySingleECheckSale.Description.Length - 30)), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 180)
            Else
                e.Graphics.DrawString("Description:" & Me.mySingleECheckSale.Description, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 165)
            End If
            e.Graphics.DrawString("Amount", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, 205)
            e.Graphics.DrawString(":", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 65, 205)
            WriteAmount(mySingleECheckSale.Amount, 65, 205, e)

            e.Graphics.DrawString("Tax", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, 220)
            e.Graphics.DrawString(":", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 65, 220)
            WriteAmount(mySingleECheckSale.SalesTax, 65, 220, e)

            e.Graphics.DrawString("-----------------------------------", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, 235)
            e.Graphics.DrawString("Total", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, 250)
            WriteAmount(mySingleECheckSale.TotalAmount, 65, 250, e)
            ' The required-signature block starts at y=335, 5 units above the credit card version.
            ' The optional block matches the credit card one.
            If Not Me.mySingleECheckSale.isSingnatureOptional Then
                e.Graphics.DrawString("I AGREE TO PAY ABOVE TOTAL AMOUNT", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 335)
                e.Graphics.DrawString("ACCORDING TO CARD ISSUER", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 45, 350)
                e.Graphics.DrawString("AGREEMENT", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 85, 365)
                e.Graphics.DrawString("Signature:______________________", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 380)
                e.Graphics.DrawString("", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 395)
                e.Graphics.DrawString("Thank you for your business", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 410)
            Else
                e.Graphics.DrawString("I AGREE TO PAY ABOVE TOTAL AMOUNT", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 305)
                e.Graphics.DrawString("ACCORDING TO CARD ISSUER", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 45, 320)
                e.Graphics.DrawString("AGREEMENT", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 85, 335)
                e.Graphics.DrawString("", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 385)
                e.Graphics.DrawString("Thank you for your business", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 385)
            End If
        End If
    End Sub
    ''' <summary>
    ''' TRC layout, following the eCheck one but printing Card Type where the eCheck prints Check#.
    ''' Draws nothing if mySingleTRCSale is Nothing.
    ''' </summary>
    Private Sub singleTRC_printPage(ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        If Not Me.mySingleTRCSale Is Nothing Then
            ' Drawn in 12pt on one line and never split.
            e.Graphics.DrawString(Me.mySingleTRCSale.Title, New Font("Arial", 12, FontStyle.Bold), Brushes.Black, 30, 20)
            e.Graphics.DrawString("Date: " & Me.mySingleTRCSale.TransactionDate.ToShortDateString & ", " & Me.mySingleTRCSale.TransactionDate.ToShortTimeString, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, 60)
            e.Graphics.DrawString("Account#: " & Me.mySingleTRCSale.AccountNo, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 75)
            e.Graphics.DrawString("Customer Name: " & Me.mySingleTRCSale.CustomerName, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 90)
            e.Graphics.DrawString("Card Type: " & Me.mySingleTRCSale.CardType, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 105)
            e.Graphics.DrawString("Transaction Ref#: " & Me.mySingleTRCSale.TransactionID, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 120)
            e.Graphics.DrawString("AuthCode: " & Me.mySingleTRCSale.AuthCode, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 135)
            e.Graphics.DrawString("Reference#: " & Me.mySingleTRCSale.ReferenceNo, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 150)
            If Me.mySingleTRCSale.Description.Length >= 30 Then
                e.Graphics.DrawString("Description:" & Me.mySingleTRCSale.Description.Substring(0, 30), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 165)
                ' The remainder goes at y=190 here, 10 units lower than in the other two layouts,
                ' leaving 15 units before the Amount row at 205.
                e.Graphics.DrawString(Me.mySingleTRCSale.Description.Substring(30, Me.mySingleTRCSale.Description.Length - 30), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 190)
            Else
                e.Graphics.DrawString("Description:" & Me.mySingleTRCSale.Description, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 165)
            End If

            e.Graphics.DrawString("Amount", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, 205)
            e.Graphics.DrawString(":", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 65, 205)
            WriteAmount(mySingleTRCSale.Amount, 65, 205, e)

            e.Graphics.DrawString("Tax", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, 220)
            e.Graphics.DrawString(":", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 65, 220)
            WriteAmount(mySingleTRCSale.SalesTax, 65, 220, e)

            e.Graphics.DrawString("-----------------------------------", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, 235)
            e.Graphics.DrawString("Total", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, 15, 250)
            WriteAmount(mySingleTRCSale.TotalAmount, 65, 250, e)
            ' The signature-block positions match the eCheck layout.
            If Not Me.mySingleTRCSale.isSingnatureOptional Then
                e.Graphics.DrawString("I AGREE TO PAY ABOVE TOTAL AMOUNT", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 335)
                e.Graphics.DrawString("ACCORDING TO CARD ISSUER", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 45, 350)
                e.Graphics.DrawString("AGREEMENT", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 85, 365)
                e.Graphics.DrawString("Signature:______________________", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 380)
                e.Graphics.DrawString("", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 395)
                e.Graphics.DrawString("Thank you for your business", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 410)
            Else
                e.Graphics.DrawString("I AGREE TO PAY ABOVE TOTAL AMOUNT", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 305)
                e.Graphics.DrawString("ACCORDING TO CARD ISSUER", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 45, 320)
                e.Graphics.DrawString("AGREEMENT", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 85, 335)
                e.Graphics.DrawString("", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 385)
                e.Graphics.DrawString("Thank you for your business", New Font("Arial", 8, FontStyle.Regular), Brushes.Black, 15, 385)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Right-aligns an amount so that its decimal point sits at startPosition + 60 whatever the
    ''' number of digits. For example, 1234.5 becomes "1,234.50". With startPosition 65, ".50" is
    ''' drawn at x=125, then the integer characters are drawn right to left: 4 at 119, 3 at 113, 2
    ''' at 107, the comma at 101 and 1 at 95.
    ''' </summary>
    Private Sub WriteAmount(ByVal val As Double, ByVal startPosition As Integer, ByVal rowPosition As Single, ByRef e As System.Drawing.Printing.PrintPageEventArgs)
        ' Each character gets the same fixed advance whatever the glyph, including the comma and a
        ' leading minus sign.
        Dim charspacing As Integer = 6
        Dim currentPosition As Integer = startPosition + 60
        ' The invariant culture fixes "," for thousands and "." for decimals, so for any finite
        ' value the Split finds one "." and msParts(1) holds the two decimals. For -12 the text is
        ' "-12.00", and the minus sits in msParts(0) with its own slot.
        Dim strAmount As String = val.ToString("N2", System.Globalization.CultureInfo.InvariantCulture)
        Dim msParts() As String
        Dim startPos As Integer
        msParts = strAmount.Split(".")
        startPos = msParts(0).Length - 1

        e.Graphics.DrawString("." & msParts(1), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, currentPosition, rowPosition)
        ' Walking from the last integer character back to the first keeps the right edge fixed.
        ' The leftmost character lands 6 units times the length of msParts(0) left of the point.
        For i As Integer = startPos To 0 Step -1
            currentPosition -= charspacing
            e.Graphics.DrawString(msParts(0).Chars(i), New Font("Arial", 8, FontStyle.Regular), Brushes.Black, currentPosition, rowPosition)
        Next
    End Sub


    ''' <summary>
    ''' Raised by Print before the first PrintPage.
    ''' </summary>
    Private Sub myPrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles myPrintDocument.BeginPrint
        RaiseEvent PrintStatusEvent("Requesting to print.")
    End Sub


    ''' <summary>
    ''' Raised by Print after the page has been produced.
    ''' </summary>
    Private Sub myPrintDocument_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles myPrintDocument.EndPrint
        RaiseEvent PrintStatusEvent("Print request completed.")

    End Sub


End Class
