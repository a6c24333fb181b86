Namespace Estructuras
''' <summary>
''' Mutable holder of eight values with no constructor logic, so every property starts at its type's
''' default: False for Seleccionado, Nothing for the text properties, and Date.MinValue for
''' ZFECHA_GRA.
''' </summary>
Public Class clsZSS_RCTA_HD

    ''' <summary>
    ''' Starts False. Unlike the Bindable classes nearby, setting it raises no change notice.
    ''' </summary>
    Private _Seleccionado As Boolean
    Public Property Seleccionado() As Boolean
        Get
            Return _Seleccionado
        End Get
        Set(ByVal value As Boolean)
            _Seleccionado = value
        End Set
    End Property
    Private _KUNNR As String
    Public Property KUNNR() As String
        Get
            Return _KUNNR
        End Get
        Set(ByVal value As String)
            _KUNNR = value
        End Set
    End Property
    Private _REF_CLIENT As String
    Public Property REF_CLIENT() As String
        Get
            Return _REF_CLIENT
        End Get
        Set(ByVal value As String)
            _REF_CLIENT = value
        End Set
    End Property
    Private _PROD As String
    Public Property PROD() As String
        Get
            Return _PROD
        End Get
        Set(ByVal value As String)
            _PROD = value
        End Set
    End Property
    ''' <summary>
    ''' An unset ZFECHA_GRA is Date.MinValue, the same value Utilidades.String_a_Fecha returns for
    ''' empty text. Utilidades.Fecha_a_String turns it into "00010101" rather than "", because
    ''' IsDate is true for any Date.
    ''' </summary>
    Private _ZFECHA_GRA As Date
    Public Property ZFECHA_GRA() As Date
        Get
            Return _ZFECHA_GRA
        End Get
        Set(ByVal value As Date)
            _ZFECHA_GRA = value
        End Set
    End Property
    ''' <summary>
    ''' ZHORA_GRA is kept as text beside a Date field, so nothing here checks its format or combines
    ''' it with ZFECHA_GRA.
    ''' </summary>
    Private _ZHORA_GRA As String
    Public Property ZHORA_GRA() As String
        Get
            Return _ZHORA_GRA
        End Get
        Set(ByVal value As String)
            _ZHORA_GRA = value
        End Set
    End Property
    Private _KUNWE As String
    Public Property KUNWE() As String
        Get
            Return _KUNWE
        End Get
        Set(ByVal value As String)
            _KUNWE = value
        End Set
    End Property
    Private _OBSERV As String
    Public Property OBSERV() As String
        Get
            Return _OBSERV
        End Get
        Set(ByVal value As String)
            _OBSERV = value
        End Set
    End Property

End Class
End Namespace
