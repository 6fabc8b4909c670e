' Completion delegates of the ChargingService proxy's asynchronous calls (the generated file that held them is missing).
Namespace fisoftonlinepayment

    Public Delegate Sub TestConnectionCompletedEventHandler(ByVal sender As Object, ByVal e As TestConnectionCompletedEventArgs)

    Public Delegate Sub DownloadInvoicesCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadInvoicesCompletedEventArgs)

    Public Delegate Sub GetInvoiceTransactionTableStructureCompletedEventHandler(ByVal sender As Object, ByVal e As GetInvoiceTransactionTableStructureCompletedEventArgs)

    Public Delegate Sub UpdatePostedInvoicesCompletedEventHandler(ByVal sender As Object, ByVal e As UpdatePostedInvoicesCompletedEventArgs)

    Public Delegate Sub InsertSalesDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As InsertSalesDetailsCompletedEventArgs)

    Public Delegate Sub FetchSalesDetailsforTxnidCompletedEventHandler(ByVal sender As Object, ByVal e As FetchSalesDetailsforTxnidCompletedEventArgs)

    Public Delegate Sub FetchSalesDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As FetchSalesDetailsCompletedEventArgs)

    Public Delegate Sub DownloadSalesDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As DownloadSalesDetailsCompletedEventArgs)

    Public Delegate Sub updateSalesDetailsCompletedEventHandler(ByVal sender As Object, ByVal e As updateSalesDetailsCompletedEventArgs)

End Namespace
