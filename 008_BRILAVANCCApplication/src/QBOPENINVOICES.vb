''' <summary>
''' Holds an invoice amount that callers set and read through InvoiceAmount, and hides itself,
''' rather than closing, whenever focus leaves it.
''' </summary>
Public Class QBOPENINVOICES
    Private Amount As Double


    Public Property InvoiceAmount() As Double
        Get
            Return Amount
        End Get
        Set(ByVal value As Double)
            Amount = value
        End Set
    End Property

    Private Sub QBOPENINVOICES_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Me.Visible = False
    End Sub


End Class
