Namespace Estructuras
''' <summary>
''' Plain storage class with no base type and no change notification. Each setter stores the value
''' it receives, and each getter returns it, which is Nothing until assigned.
''' </summary>
Public Class clsBAPICONTACT_ADDRESSDATA

    Private _LASTNAME As String
    Public Property LASTNAME() As String
        Get
            Return _LASTNAME
        End Get
        Set(ByVal value As String)
            _LASTNAME = value
        End Set
    End Property
    Private _FIRSTNAME As String
    Public Property FIRSTNAME() As String
        Get
            Return _FIRSTNAME
        End Get
        Set(ByVal value As String)
            _FIRSTNAME = value
        End Set
    End Property
    ''' <summary>
    ''' Free text rather than an enumeration, so any value is accepted.
    ''' </summary>
    Private _SEX As String
    Public Property SEX() As String
        Get
            Return _SEX
        End Get
        Set(ByVal value As String)
            _SEX = value
        End Set
    End Property
    ''' <summary>
    ''' COUNTRY, CITY, POSTL_COD1 and STREET are independent strings with no format or length rules,
    ''' so an empty string and Nothing stay distinct.
    ''' </summary>
    Private _COUNTRY As String
    Public Property COUNTRY() As String
        Get
            Return _COUNTRY
        End Get
        Set(ByVal value As String)
            _COUNTRY = value
        End Set
    End Property
    Private _CITY As String
    Public Property CITY() As String
        Get
            Return _CITY
        End Get
        Set(ByVal value As String)
            _CITY = value
        End Set
    End Property
    Private _POSTL_COD1 As String
    Public Property POSTL_COD1() As String
        Get
            Return _POSTL_COD1
        End Get
        Set(ByVal value As String)
            _POSTL_COD1 = value
        End Set
    End Property
    Private _STREET As String
    Public Property STREET() As String
        Get
            Return _STREET
        End Get
        Set(ByVal value As String)
            _STREET = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as given, with no syntax check.
    ''' </summary>
    Private _E_MAIL As String
    Public Property E_MAIL() As String
        Get
            Return _E_MAIL
        End Get
        Set(ByVal value As String)
            _E_MAIL = value
        End Set
    End Property

End Class
End Namespace
