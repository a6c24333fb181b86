Namespace Estructuras
''' <summary>
''' Plain holder of eight string values with no base class and no change notification. Each getter
''' returns its field unchanged, and each setter overwrites it without checks, so Nothing, empty and
''' repeated values are all accepted.
''' </summary>
Public Class clsZGAFAS

    Private _COLECCION As String
    Public Property COLECCION() As String
        Get
            Return _COLECCION
        End Get
        Set(ByVal value As String)
            _COLECCION = value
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
    Private _MODELO As String
    Public Property MODELO() As String
        Get
            Return _MODELO
        End Get
        Set(ByVal value As String)
            _MODELO = value
        End Set
    End Property
    Private _COLOR As String
    Public Property COLOR() As String
        Get
            Return _COLOR
        End Get
        Set(ByVal value As String)
            _COLOR = value
        End Set
    End Property
    ''' <summary>
    ''' CALIBRE and PUENTE are strings, so comparing them as numbers needs the caller to parse them
    ''' first. Compared as text, "9" sorts after "10".
    ''' </summary>
    Private _CALIBRE As String
    Public Property CALIBRE() As String
        Get
            Return _CALIBRE
        End Get
        Set(ByVal value As String)
            _CALIBRE = value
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
    Private _TIPO_MONTU As String
    Public Property TIPO_MONTU() As String
        Get
            Return _TIPO_MONTU
        End Get
        Set(ByVal value As String)
            _TIPO_MONTU = value
        End Set
    End Property

    ''' <summary>
    ''' EAN11 is a String, so text such as "0012" keeps its leading zeros. No length or check-digit
    ''' validation is done on set.
    ''' </summary>
    Private _EAN11 As String
    Public Property EAN11() As String
        Get
            Return _EAN11
        End Get
        Set(ByVal value As String)
            _EAN11 = value
        End Set
    End Property
End Class
End Namespace
