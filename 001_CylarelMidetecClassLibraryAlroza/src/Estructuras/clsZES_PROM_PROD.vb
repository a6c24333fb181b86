Namespace Estructuras
''' <summary>
''' Holds six string values, each in its own backing field. Unlike the Bindable-derived classes in
''' this namespace, it raises no change notification, so a view bound to an instance is not told
''' when a property is set later. Every property stays Nothing until it is assigned.
''' </summary>
Public Class clsZES_PROM_PROD

    Private _PROMO As String
    Public Property PROMO() As String
        Get
            Return _PROMO
        End Get
        Set(ByVal value As String)
            _PROMO = value
        End Set
    End Property
    Private _GRUPO As String
    Public Property GRUPO() As String
        Get
            Return _GRUPO
        End Get
        Set(ByVal value As String)
            _GRUPO = value
        End Set
    End Property
    Private _GEN_PREM As String
    Public Property GEN_PREM() As String
        Get
            Return _GEN_PREM
        End Get
        Set(ByVal value As String)
            _GEN_PREM = value
        End Set
    End Property
    Private _JERGA_EDI As String
    Public Property JERGA_EDI() As String
        Get
            Return _JERGA_EDI
        End Get
        Set(ByVal value As String)
            _JERGA_EDI = value
        End Set
    End Property
    Private _COD_LEN As String
    Public Property COD_LEN() As String
        Get
            Return _COD_LEN
        End Get
        Set(ByVal value As String)
            _COD_LEN = value
        End Set
    End Property
    ''' <summary>
    ''' EFECTO is stored as text exactly as given, with no parsing or validation on set, so a caller
    ''' that needs it as a number or a flag must convert it.
    ''' </summary>
    Private _EFECTO As String
    Public Property EFECTO() As String
        Get
            Return _EFECTO
        End Get
        Set(ByVal value As String)
            _EFECTO = value
        End Set
    End Property

End Class
End Namespace
