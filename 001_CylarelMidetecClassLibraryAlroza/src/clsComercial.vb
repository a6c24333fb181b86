''' <summary>
''' Holds three text values, each Nothing until assigned, with no checks or change notices.
''' clsDatosCliente keeps two separate instances of it, in SU_COMERCIAL and SU_GESTOR.
''' </summary>
Public Class clsComercial

    Private _NOMBRE As String
    Public Property NOMBRE() As String
        Get
            Return _NOMBRE
        End Get
        Set(ByVal value As String)
            _NOMBRE = value
        End Set
    End Property
    Private _TELEFONO As String
    Public Property TELEFONO() As String
        Get
            Return _TELEFONO
        End Get
        Set(ByVal value As String)
            _TELEFONO = value
        End Set
    End Property
    Private _CUENTA_CORREO As String
    Public Property CUENTA_CORREO() As String
        Get
            Return _CUENTA_CORREO
        End Get
        Set(ByVal value As String)
            _CUENTA_CORREO = value
        End Set
    End Property

End Class
