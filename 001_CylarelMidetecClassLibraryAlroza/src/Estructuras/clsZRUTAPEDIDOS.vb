Namespace Estructuras
''' <summary>
''' Holds five properties, with ANO as an Integer and the rest as Strings. Unlike the other holders,
''' it has no MANDT member.
''' </summary>
Public Class clsZRUTAPEDIDOS

    Private _REF_PEDIDO As String
    Public Property REF_PEDIDO() As String
        Get
            Return _REF_PEDIDO
        End Get
        Set(ByVal value As String)
            _REF_PEDIDO = value
        End Set
    End Property
    ''' <summary>
    ''' ANO is an Integer value type, so a new instance reads 0 rather than Nothing. Any year check
    ''' is left to the caller.
    ''' </summary>
    Private _ANO As Integer
    Public Property ANO() As Integer
        Get
            Return _ANO
        End Get
        Set(ByVal value As Integer)
            _ANO = value
        End Set
    End Property
    Private _LENTE As String
    Public Property LENTE() As String
        Get
            Return _LENTE
        End Get
        Set(ByVal value As String)
            _LENTE = value
        End Set
    End Property
    ''' <summary>
    ''' ESFERA and CILINDRO are kept as strings. Signs and decimal separators stay exactly as
    ''' supplied, so numeric use requires parsing in a known culture.
    ''' </summary>
    Private _ESFERA As String
    Public Property ESFERA() As String
        Get
            Return _ESFERA
        End Get
        Set(ByVal value As String)
            _ESFERA = value
        End Set
    End Property
    Private _CILINDRO As String
    Public Property CILINDRO() As String
        Get
            Return _CILINDRO
        End Get
        Set(ByVal value As String)
            _CILINDRO = value
        End Set
    End Property

End Class
End Namespace
