''' <summary>
''' Created and left unused by frmBatchSale.AddColumnHeaders (the class is missing).
''' </summary>
Public Class UserControl1
    Inherits UserControl
End Class
