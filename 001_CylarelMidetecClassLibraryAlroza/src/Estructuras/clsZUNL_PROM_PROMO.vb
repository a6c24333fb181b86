Namespace Estructuras
''' <summary>
''' Holder of five text values and two dates. The setters accept anything, including a FECHA_FIN
''' earlier than FECHA_INI, because no property checks another.
''' </summary>
Public Class clsZUNL_PROM_PROMO

    Private _PROMO As String
    Public Property PROMO() As String
        Get
            Return _PROMO
        End Get
        Set(ByVal value As String)
            _PROMO = value
        End Set
    End Property
    Private _DESCRIP_PROM As String
    Public Property DESCRIP_PROM() As String
        Get
            Return _DESCRIP_PROM
        End Get
        Set(ByVal value As String)
            _DESCRIP_PROM = value
        End Set
    End Property
    Private _EFECTO As String
    Public Property EFECTO() As String
        Get
            Return _EFECTO
        End Get
        Set(ByVal value As String)
            _EFECTO = value
        End Set
    End Property
    Private _ESTADO As String
    Public Property ESTADO() As String
        Get
            Return _ESTADO
        End Get
        Set(ByVal value As String)
            _ESTADO = value
        End Set
    End Property
    ''' <summary>
    ''' FLAG_GRAD is a String, not a Boolean, so any text is accepted and no value is rejected here.
    ''' </summary>
    Private _FLAG_GRAD As String
    Public Property FLAG_GRAD() As String
        Get
            Return _FLAG_GRAD
        End Get
        Set(ByVal value As String)
            _FLAG_GRAD = value
        End Set
    End Property
    ''' <summary>
    ''' Both dates default to Date.MinValue when unset. That is the same value
    ''' Utilidades.String_a_Fecha gives for empty text, so MinValue here can mean either case.
    ''' </summary>
    Private _FECHA_INI As Date
    Public Property FECHA_INI() As Date
        Get
            Return _FECHA_INI
        End Get
        Set(ByVal value As Date)
            _FECHA_INI = value
        End Set
    End Property
    Private _FECHA_FIN As Date
    Public Property FECHA_FIN() As Date
        Get
            Return _FECHA_FIN
        End Get
        Set(ByVal value As Date)
            _FECHA_FIN = value
        End Set
    End Property

End Class
End Namespace
