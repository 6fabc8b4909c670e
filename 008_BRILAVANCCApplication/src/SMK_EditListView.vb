''' <summary>
''' The refund list of frmRefund (the class is missing); its users need only the ListView.
''' </summary>
Public Class SMK_EditListView
    Inherits ListView
End Class
