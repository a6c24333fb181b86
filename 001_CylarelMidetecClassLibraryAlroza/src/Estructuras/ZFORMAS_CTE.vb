' Defines two plain data holders for ZFORMAS_CTE records. clsZFORMAS_CTE carries the full field
' set: mostly strings, two Int32 members and one property typed Object. clsZFORMAS_CTE_LIST
' carries only three of those fields. Neither class has methods or validation, so values pass
' through the property accessors unchanged, except for one Object-to-String conversion. The
' classes share no state and need no order of calls.
Namespace Estructuras
''' <summary>
''' Each property reads and writes its own private field with no checks, so String members stay
''' Nothing until assigned and the two Int32 members start at 0.
''' </summary>
Public Class clsZFORMAS_CTE

    Private _MANDT As String
    Public Property MANDT() As String
        Get
            Return _MANDT
        End Get
        Set(ByVal value As String)
            _MANDT = value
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
    Private _MARCA As String
    Public Property MARCA() As String
        Get
            Return _MARCA
        End Get
        Set(ByVal value As String)
            _MARCA = value
        End Set
    End Property
    Private _ZMONTURA_T As String
    Public Property ZMONTURA_T() As String
        Get
            Return _ZMONTURA_T
        End Get
        Set(ByVal value As String)
            _ZMONTURA_T = value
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
    Private _TIPOPUNTOS As String
    Public Property TIPOPUNTOS() As String
        Get
            Return _TIPOPUNTOS
        End Get
        Set(ByVal value As String)
            _TIPOPUNTOS = value
        End Set
    End Property
    ''' <summary>
    ''' ERDAT is kept as plain text; no date parsing or format check happens here, so a caller gets
    ''' back exactly the string that was set.
    ''' </summary>
    Private _ERDAT As String
    Public Property ERDAT() As String
        Get
            Return _ERDAT
        End Get
        Set(ByVal value As String)
            _ERDAT = value
        End Set
    End Property
    Private _TIPO_TRZDR As String
    Public Property TIPO_TRZDR() As String
        Get
            Return _TIPO_TRZDR
        End Get
        Set(ByVal value As String)
            _TIPO_TRZDR = value
        End Set
    End Property
    Private _PUENTE As String
    Public Property PUENTE() As String
        Get
            Return _PUENTE
        End Get
        Set(ByVal value As String)
            _PUENTE = value
        End Set
    End Property
    Private _ALTURABOX As String
    ''' <summary>
    ''' The property is typed Object but its backing field is String, so the setter converts any
    ''' assigned value to text (assigning the integer 35 stores "35") and the getter returns that
    ''' String boxed as Object; a value with no String conversion raises InvalidCastException at
    ''' assignment.
    ''' </summary>
    Public Property ALTURABOX() As Object
        Get
            Return _ALTURABOX
        End Get
        Set(ByVal value As Object)
            _ALTURABOX = value
        End Set
    End Property
    Private _ANCHURABOX As String
    Public Property ANCHURABOX() As String
        Get
            Return _ANCHURABOX
        End Get
        Set(ByVal value As String)
            _ANCHURABOX = value
        End Set
    End Property
    Private _TIPO_MONTU As String
    Public Property TIPO_MONTU() As String
        Get
            Return _TIPO_MONTU
        End Get
        Set(ByVal value As String)
            _TIPO_MONTU = value
        End Set
    End Property
    Private _ZTIPOBISEL As String
    Public Property ZTIPOBISEL() As String
        Get
            Return _ZTIPOBISEL
        End Get
        Set(ByVal value As String)
            _ZTIPOBISEL = value
        End Set
    End Property
    ''' <summary>
    ''' No code here links NUMPUNTOS to the content of PUNTOS; each is stored exactly as given, so a
    ''' count of 3 with an empty PUNTOS is accepted.
    ''' </summary>
    Private _NUMPUNTOS As Int32
    Public Property NUMPUNTOS() As Int32
        Get
            Return _NUMPUNTOS
        End Get
        Set(ByVal value As Int32)
            _NUMPUNTOS = value
        End Set
    End Property
    Private _ORIGEN As String
    Public Property ORIGEN() As String
        Get
            Return _ORIGEN
        End Get
        Set(ByVal value As String)
            _ORIGEN = value
        End Set
    End Property
    ''' <summary>
    ''' Any Int32 is accepted, including zero and negative values, since there is no range check.
    ''' </summary>
    Private _LONGITUD As Int32
    Public Property LONGITUD() As Int32
        Get
            Return _LONGITUD
        End Get
        Set(ByVal value As Int32)
            _LONGITUD = value
        End Set
    End Property
    Private _PUNTOS As String
    Public Property PUNTOS() As String
        Get
            Return _PUNTOS
        End Get
        Set(ByVal value As String)
            _PUNTOS = value
        End Set
    End Property
End Class

''' <summary>
''' Holds only MARCA, ZMONTURA_T and ERDAT, with the same names and types as in clsZFORMAS_CTE;
''' nothing here copies values between the two classes, so callers fill each one themselves.
''' </summary>
Public Class clsZFORMAS_CTE_LIST

    Private _MARCA As String
    Public Property MARCA() As String
        Get
            Return _MARCA
        End Get
        Set(ByVal value As String)
            _MARCA = value
        End Set
    End Property
    Private _ZMONTURA_T As String
    Public Property ZMONTURA_T() As String
        Get
            Return _ZMONTURA_T
        End Get
        Set(ByVal value As String)
            _ZMONTURA_T = value
        End Set
    End Property
    Private _ERDAT As String
    Public Property ERDAT() As String
        Get
            Return _ERDAT
        End Get
        Set(ByVal value As String)
            _ERDAT = value
        End Set
    End Property

End Class
End Namespace
