Imports BRILAVAN.CommonClasses

''' <summary>
''' The session values every form reads (the class that held them is missing): set by whoever
''' opens the forms for a company.
''' </summary>
Public Class CallBack
    Public Shared companyid As String
    Public Shared databasename As String
    Public Shared companyname As String
    Public Shared ipaddress As String
    Public Shared service_manager As Servicemanager
End Class
