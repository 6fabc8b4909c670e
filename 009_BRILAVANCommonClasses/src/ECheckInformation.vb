Imports System.Security.Cryptography
Imports System.Math
Imports System.Convert

''' <summary>
''' Holds the details of one electronic check as plain strings; each property reads or writes only
''' its own field, with no checks, so callers must validate formats themselves.
''' </summary>
Public Class ECheckInformation
    ''' <summary>
    ''' Every field starts as an empty string, so a getter returns "" rather than Nothing until its
    ''' setter runs, while a setter given Nothing stores Nothing.
    ''' </summary>
    Private bankRoutingNumber As String = String.Empty
    Private accountNo As String = String.Empty
    Private checkNo As String = String.Empty
    Private SSN As String = String.Empty
    Private licenseNo As String = String.Empty
    Private licenseSte As String = String.Empty
    ''' <summary>
    ''' Declared with no type, so this field is an Object; the TransType getter converts it to
    ''' String on return.
    ''' </summary>
    Private TransactionType = String.Empty

    Public Property TransType As String
        Get
            Return TransactionType
        End Get
        Set(ByVal value As String)
            TransactionType = value
        End Set
    End Property

    Public Property BankRoutingNo As String
        Get
            Return bankRoutingNumber
        End Get
        Set(ByVal value As String)
            bankRoutingNumber = value
        End Set
    End Property

    Public Property AccountNumber As String
        Get
            Return accountNo
        End Get
        Set(ByVal value As String)
            accountNo = value
        End Set
    End Property

    Public Property CheckNumber As String
        Get
            Return checkNo
        End Get
        Set(ByVal value As String)
            checkNo = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored value exactly as set, unmasked.
    ''' </summary>
    Public Property SocialSecurityNo As String
        Get
            Return SSN
        End Get
        Set(ByVal value As String)
            SSN = value
        End Set
    End Property

    Public Property LicenseNumber As String
        Get
            Return licenseNo
        End Get
        Set(ByVal value As String)
            licenseNo = value
        End Set
    End Property

    Public Property LicenseState As String
        Get
            Return licenseSte
        End Get
        Set(ByVal value As String)
            licenseSte = value
        End Set
    End Property

End Class
