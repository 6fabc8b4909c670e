''' <summary>
''' The batch screen's process log pane (the control is missing): a read-only text box that
''' frmBatchSale fills with the log.
''' </summary>
Public Class VIEWLOG
    Inherits UserControl

    Friend WithEvents txtLog As TextBox

    Public Sub New()
        txtLog = New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .BackColor = Color.White}
        Controls.Add(txtLog)
    End Sub
End Class
