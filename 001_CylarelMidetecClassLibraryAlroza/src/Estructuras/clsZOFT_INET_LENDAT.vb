Namespace Estructuras
''' <summary>
''' Plain holder of twenty-one values with no change notification. Each setter stores whatever it
''' receives, so limits, defaults and ranges described by these fields are only carried, never
''' applied, by this class.
''' </summary>
Public Class clsZOFT_INET_LENDAT

    Private _MANDT As String
    Public Property MANDT() As String
        Get
            Return _MANDT
        End Get
        Set(ByVal value As String)
            _MANDT = value
        End Set
    End Property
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
    Private _PERSONAL As String
    Public Property PERSONAL() As String
        Get
            Return _PERSONAL
        End Get
        Set(ByVal value As String)
            _PERSONAL = value
        End Set
    End Property
    Private _PARAM As String
    Public Property PARAM() As String
        Get
            Return _PARAM
        End Get
        Set(ByVal value As String)
            _PARAM = value
        End Set
    End Property
    Private _NIVEL_PARAM As String
    Public Property NIVEL_PARAM() As String
        Get
            Return _NIVEL_PARAM
        End Get
        Set(ByVal value As String)
            _NIVEL_PARAM = value
        End Set
    End Property
    ''' <summary>
    ''' ORDEN_PARAM and LONG_CAMPO are the only Long properties in this class. Both start at 0, so
    ''' an unset value reads the same as a real zero.
    ''' </summary>
    Private _ORDEN_PARAM As Long
    Public Property ORDEN_PARAM() As Long
        Get
            Return _ORDEN_PARAM
        End Get
        Set(ByVal value As Long)
            _ORDEN_PARAM = value
        End Set
    End Property
    Private _NOM_PARAM As String
    Public Property NOM_PARAM() As String
        Get
            Return _NOM_PARAM
        End Get
        Set(ByVal value As String)
            _NOM_PARAM = value
        End Set
    End Property
    Private _TIPO_CAMPO As String
    Public Property TIPO_CAMPO() As String
        Get
            Return _TIPO_CAMPO
        End Get
        Set(ByVal value As String)
            _TIPO_CAMPO = value
        End Set
    End Property
    ''' <summary>
    ''' LONG_CAMPO is only stored. With LONG_CAMPO set to 3, a VALOR_DEFECTO of "1234" is still
    ''' accepted, because nothing here compares the two.
    ''' </summary>
    Private _LONG_CAMPO As Long
    Public Property LONG_CAMPO() As Long
        Get
            Return _LONG_CAMPO
        End Get
        Set(ByVal value As Long)
            _LONG_CAMPO = value
        End Set
    End Property
    ''' <summary>
    ''' OBLIGATORIO is a String rather than a Boolean. Checking it requires matching its exact text,
    ''' and Nothing is also possible.
    ''' </summary>
    Private _OBLIGATORIO As String
    Public Property OBLIGATORIO() As String
        Get
            Return _OBLIGATORIO
        End Get
        Set(ByVal value As String)
            _OBLIGATORIO = value
        End Set
    End Property
    Private _VALOR_DEFECTO As String
    Public Property VALOR_DEFECTO() As String
        Get
            Return _VALOR_DEFECTO
        End Get
        Set(ByVal value As String)
            _VALOR_DEFECTO = value
        End Set
    End Property
    ''' <summary>
    ''' VALOR_DESDE and VALOR_HASTA are strings with no ordering check between them. A pair such as
    ''' "10" and "9" is accepted, and compared as text "10" sorts first.
    ''' </summary>
    Private _VALOR_DESDE As String
    Public Property VALOR_DESDE() As String
        Get
            Return _VALOR_DESDE
        End Get
        Set(ByVal value As String)
            _VALOR_DESDE = value
        End Set
    End Property
    Private _VALOR_HASTA As String
    Public Property VALOR_HASTA() As String
        Get
            Return _VALOR_HASTA
        End Get
        Set(ByVal value As String)
            _VALOR_HASTA = value
        End Set
    End Property
    ''' <summary>
    ''' The brackets let the declaration use the reserved word Step as a name. The backing field
    ''' _STEP needs none because the leading underscore makes it an ordinary identifier.
    ''' </summary>
    Private _STEP As String
    Public Property [STEP]() As String
        Get
            Return _STEP
        End Get
        Set(ByVal value As String)
            _STEP = value
        End Set
    End Property
    ''' <summary>
    ''' VALORES_FIJOS is one string. Any list it carries is not split or validated here.
    ''' </summary>
    Private _VALORES_FIJOS As String
    Public Property VALORES_FIJOS() As String
        Get
            Return _VALORES_FIJOS
        End Get
        Set(ByVal value As String)
            _VALORES_FIJOS = value
        End Set
    End Property
    Private _UNIDAD_MEDIDA As String
    Public Property UNIDAD_MEDIDA() As String
        Get
            Return _UNIDAD_MEDIDA
        End Get
        Set(ByVal value As String)
            _UNIDAD_MEDIDA = value
        End Set
    End Property
    ''' <summary>
    ''' BAPI_PARAM, BAPI_STRUCT and BAPI_CAMPO are three independent strings. Nothing in this class
    ''' checks that they agree with each other or with the other properties.
    ''' </summary>
    Private _BAPI_PARAM As String
    Public Property BAPI_PARAM() As String
        Get
            Return _BAPI_PARAM
        End Get
        Set(ByVal value As String)
            _BAPI_PARAM = value
        End Set
    End Property
    Private _BAPI_STRUCT As String
    Public Property BAPI_STRUCT() As String
        Get
            Return _BAPI_STRUCT
        End Get
        Set(ByVal value As String)
            _BAPI_STRUCT = value
        End Set
    End Property
    Private _BAPI_CAMPO As String
    Public Property BAPI_CAMPO() As String
        Get
            Return _BAPI_CAMPO
        End Get
        Set(ByVal value As String)
            _BAPI_CAMPO = value
        End Set
    End Property
    Private _POSICION_USO As String
    Public Property POSICION_USO() As String
        Get
            Return _POSICION_USO
        End Get
        Set(ByVal value As String)
            _POSICION_USO = value
        End Set
    End Property

End Class
End Namespace
