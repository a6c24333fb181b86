Namespace Estructuras
''' <summary>
''' Flat record of message fields with no base class and no notification. The same shape serves both
''' as a single value in clsPedidosLista.oRETURN and as list items in clsReceta.listTRETURN.
''' </summary>
Public Class clsBAPIRET1

    ''' <summary>
    ''' No set of allowed values is enforced; any text, an empty string or Nothing is accepted.
    ''' </summary>
    Private _TYPE As String
    Public Property TYPE() As String
        Get
            Return _TYPE
        End Get
        Set(ByVal value As String)
            _TYPE = value
        End Set
    End Property
    Private _ID As String
    Public Property ID() As String
        Get
            Return _ID
        End Get
        Set(ByVal value As String)
            _ID = value
        End Set
    End Property
    Private _CODE As String
    Public Property CODE() As String
        Get
            Return _CODE
        End Get
        Set(ByVal value As String)
            _CODE = value
        End Set
    End Property
    ''' <summary>
    ''' Kept as text, so leading zeros survive; for example, "001" and "1" stay different values.
    ''' </summary>
    Private _NUMBER As String
    Public Property NUMBER() As String
        Get
            Return _NUMBER
        End Get
        Set(ByVal value As String)
            _NUMBER = value
        End Set
    End Property
    Private _MESSAGE As String
    Public Property MESSAGE() As String
        Get
            Return _MESSAGE
        End Get
        Set(ByVal value As String)
            _MESSAGE = value
        End Set
    End Property
    Private _LOG_NO As String
    Public Property LOG_NO() As String
        Get
            Return _LOG_NO
        End Get
        Set(ByVal value As String)
            _LOG_NO = value
        End Set
    End Property
    ''' <summary>
    ''' The only Integer member, so it reads 0 on a new instance while every other member reads
    ''' Nothing.
    ''' </summary>
    Private _LOG_MSG_NO As Integer
    Public Property LOG_MSG_NO() As Integer
        Get
            Return _LOG_MSG_NO
        End Get
        Set(ByVal value As Integer)
            _LOG_MSG_NO = value
        End Set
    End Property
    ''' <summary>
    ''' MESSAGE_V1 to MESSAGE_V4 are four separate strings, and this class never merges them into
    ''' MESSAGE.
    ''' </summary>
    Private _MESSAGE_V1 As String
    Public Property MESSAGE_V1() As String
        Get
            Return _MESSAGE_V1
        End Get
        Set(ByVal value As String)
            _MESSAGE_V1 = value
        End Set
    End Property
    Private _MESSAGE_V2 As String
    Public Property MESSAGE_V2() As String
        Get
            Return _MESSAGE_V2
        End Get
        Set(ByVal value As String)
            _MESSAGE_V2 = value
        End Set
    End Property
    Private _MESSAGE_V3 As String
    Public Property MESSAGE_V3() As String
        Get
            Return _MESSAGE_V3
        End Get
        Set(ByVal value As String)
            _MESSAGE_V3 = value
        End Set
    End Property
    Private _MESSAGE_V4 As String
    Public Property MESSAGE_V4() As String
        Get
            Return _MESSAGE_V4
        End Get
        Set(ByVal value As String)
            _MESSAGE_V4 = value
        End Set
    End Property
    Private _INET_FOCO As String
    Public Property INET_FOCO() As String
        Get
            Return _INET_FOCO
        End Get
        Set(ByVal value As String)
            _INET_FOCO = value
        End Set
    End Property

End Class
End Namespace
