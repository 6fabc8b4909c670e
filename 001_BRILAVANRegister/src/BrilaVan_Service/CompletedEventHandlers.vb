' Completion delegates of the licence-service proxy's asynchronous calls (the generated file that held them is missing).
Namespace BrilaVan_Service

    ''' <summary>
    ''' Signature of the proxy's TrialVersionRegistrationCompleted event, where sender is the
    ''' Service instance that started the call.
    ''' </summary>
    Public Delegate Sub TrialVersionRegistrationCompletedEventHandler(ByVal sender As Object, ByVal e As TrialVersionRegistrationCompletedEventArgs)

    Public Delegate Sub ValidationForTrialVersionCompletedEventHandler(ByVal sender As Object, ByVal e As ValidationForTrialVersionCompletedEventArgs)

    ''' <summary>
    ''' OriginalVersionRegistrationCompleted handlers run only if they are attached before the Async
    ''' call completes, and reading e.Result after a fault or cancellation throws.
    ''' </summary>
    Public Delegate Sub OriginalVersionRegistrationCompletedEventHandler(ByVal sender As Object, ByVal e As OriginalVersionRegistrationCompletedEventArgs)

    Public Delegate Sub LicenseRegistrationCompletedEventHandler(ByVal sender As Object, ByVal e As LicenseRegistrationCompletedEventArgs)

    Public Delegate Sub ValidationForOriginalVersionCompletedEventHandler(ByVal sender As Object, ByVal e As ValidationForOriginalVersionCompletedEventArgs)

    ''' <summary>
    ''' GetLatestUpdateFileCompleted handlers run on the synchronization context captured when
    ''' GetLatestUpdateFileAsync was called.
    ''' </summary>
    Public Delegate Sub GetLatestUpdateFileCompletedEventHandler(ByVal sender As Object, ByVal e As GetLatestUpdateFileCompletedEventArgs)

    Public Delegate Sub ValidationForLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As ValidationForLicenseCompletedEventArgs)

End Namespace
