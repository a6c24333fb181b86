Namespace Estructuras
''' <summary>
''' Unlike the input header, this class does not inherit Bindable and its setters only store the
''' value, so nothing in it signals a change when a property is reassigned.
''' </summary>
Public Class clsZES_CAB_OUTPUT

    Private _VKORG As String
    Public Property VKORG() As String
        Get
            Return _VKORG
        End Get
        Set(ByVal value As String)
            _VKORG = value
        End Set
    End Property
    Private _VTWEG As String
    Public Property VTWEG() As String
        Get
            Return _VTWEG
        End Get
        Set(ByVal value As String)
            _VTWEG = value
        End Set
    End Property
    Private _SPART As String
    Public Property SPART() As String
        Get
            Return _SPART
        End Get
        Set(ByVal value As String)
            _SPART = value
        End Set
    End Property
    Private _CENTRO_PED As String
    Public Property CENTRO_PED() As String
        Get
            Return _CENTRO_PED
        End Get
        Set(ByVal value As String)
            _CENTRO_PED = value
        End Set
    End Property
    Private _VBELN As String
    Public Property VBELN() As String
        Get
            Return _VBELN
        End Get
        Set(ByVal value As String)
            _VBELN = value
        End Set
    End Property
    ''' <summary>
    ''' Dates and their times are kept in separate members, ZFECHA_GRA as Date and ZHORA_GRA as
    ''' String, so rebuilding a full moment means combining both and parsing the time text.
    ''' </summary>
    Private _ZFECHA_GRA As Date
    ''' <summary>
    ''' A Date property that is never set keeps the Date type's default of midnight on 1 January of
    ''' year 1, so callers that need to know whether a date arrived should compare against that
    ''' default rather than expect Nothing.
    ''' </summary>
    Public Property ZFECHA_GRA() As Date
        Get
            Return _ZFECHA_GRA
        End Get
        Set(ByVal value As Date)
            _ZFECHA_GRA = value
        End Set
    End Property
    Private _ZHORA_GRA As String
    Public Property ZHORA_GRA() As String
        Get
            Return _ZHORA_GRA
        End Get
        Set(ByVal value As String)
            _ZHORA_GRA = value
        End Set
    End Property
    ''' <summary>
    ''' FECHA_SAL with HORA_SAL and FP_LLEGADA_CTE with HP_LLEGADA_CTE follow the same split into a
    ''' Date and a String time, and the same default applies to each Date left unset.
    ''' </summary>
    Private _FECHA_SAL As Date
    Public Property FECHA_SAL() As Date
        Get
            Return _FECHA_SAL
        End Get
        Set(ByVal value As Date)
            _FECHA_SAL = value
        End Set
    End Property
    Private _HORA_SAL As String
    Public Property HORA_SAL() As String
        Get
            Return _HORA_SAL
        End Get
        Set(ByVal value As String)
            _HORA_SAL = value
        End Set
    End Property
    Private _MON_REC As String
    Public Property MON_REC() As String
        Get
            Return _MON_REC
        End Get
        Set(ByVal value As String)
            _MON_REC = value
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
    Private _FP_LLEGADA_CTE As Date
    Public Property FP_LLEGADA_CTE() As Date
        Get
            Return _FP_LLEGADA_CTE
        End Get
        Set(ByVal value As Date)
            _FP_LLEGADA_CTE = value
        End Set
    End Property
    Private _HP_LLEGADA_CTE As String
    Public Property HP_LLEGADA_CTE() As String
        Get
            Return _HP_LLEGADA_CTE
        End Get
        Set(ByVal value As String)
            _HP_LLEGADA_CTE = value
        End Set
    End Property

End Class
End Namespace
