Namespace Estructuras
''' <summary>
''' Plain record of strings with no notification, so even numeric-looking values stay as text.
''' </summary>
Public Class clsZES_BASENOM

    Private _OJO As String
    Public Property OJO() As String
        Get
            Return _OJO
        End Get
        Set(ByVal value As String)
            _OJO = value
        End Set
    End Property
    ''' <summary>
    ''' Sign and value are separate fields that this class never combines; "-" in SIGNO_BASE and
    ''' "2.00" in VALOR_BASE stay two strings.
    ''' </summary>
    Private _SIGNO_BASE As String
    Public Property SIGNO_BASE() As String
        Get
            Return _SIGNO_BASE
        End Get
        Set(ByVal value As String)
            _SIGNO_BASE = value
        End Set
    End Property
    Private _VALOR_BASE As String
    Public Property VALOR_BASE() As String
        Get
            Return _VALOR_BASE
        End Get
        Set(ByVal value As String)
            _VALOR_BASE = value
        End Set
    End Property
    Private _DIAMETRO As String
    Public Property DIAMETRO() As String
        Get
            Return _DIAMETRO
        End Get
        Set(ByVal value As String)
            _DIAMETRO = value
        End Set
    End Property
    Private _ADICION As String
    Public Property ADICION() As String
        Get
            Return _ADICION
        End Get
        Set(ByVal value As String)
            _ADICION = value
        End Set
    End Property
    Private _BASE As String
    Public Property BASE() As String
        Get
            Return _BASE
        End Get
        Set(ByVal value As String)
            _BASE = value
        End Set
    End Property
    ''' <summary>
    ''' A String rather than a Boolean, so any text is accepted and its only default is Nothing.
    ''' </summary>
    Private _ACEPTADA As String
    Public Property ACEPTADA() As String
        Get
            Return _ACEPTADA
        End Get
        Set(ByVal value As String)
            _ACEPTADA = value
        End Set
    End Property

End Class
End Namespace
