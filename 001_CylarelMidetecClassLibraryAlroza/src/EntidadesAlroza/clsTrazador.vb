Namespace EntidadesAlroza
''' <summary>
''' Holds a name, DIRECCION and PUERTO as three plain strings, with no base class and no
''' notification.
''' </summary>
Public Class clsTrazador

    Private _NOMBRE_TRAZADOR As String
    Public Property NOMBRE_TRAZADOR() As String
        Get
            Return _NOMBRE_TRAZADOR
        End Get
        Set(ByVal value As String)
            _NOMBRE_TRAZADOR = value
        End Set
    End Property
    Private _DIRECCION As String
    Public Property DIRECCION() As String
        Get
            Return _DIRECCION
        End Get
        Set(ByVal value As String)
            _DIRECCION = value
        End Set
    End Property
    ''' <summary>
    ''' PUERTO is a String, so no numeric conversion or range check happens here; a value such as
    ''' "abc" is stored as given.
    ''' </summary>
    Private _PUERTO As String
    Public Property PUERTO() As String
        Get
            Return _PUERTO
        End Get
        Set(ByVal value As String)
            _PUERTO = value
        End Set
    End Property

End Class
End Namespace
