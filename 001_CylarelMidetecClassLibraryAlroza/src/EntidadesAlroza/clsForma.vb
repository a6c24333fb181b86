Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
''' <summary>
''' Holds a client's frame data as text, plus a list of clsZFORMAS rows. It inherits Bindable but
''' its setters raise no notification, and each stores the value exactly as given.
''' </summary>
Public Class clsForma
    Inherits Bindable

    Private _CLIENTE As String
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal value As String)
            _CLIENTE = value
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
    Private _MONTURA As String
    Public Property MONTURA() As String
        Get
            Return _MONTURA
        End Get
        Set(ByVal value As String)
            _MONTURA = value
        End Set
    End Property
    ''' <summary>
    ''' TIPO_MONTURA and TIPO_TRZDR are free text; nothing ties them to MARCA, to MONTURA or to each
    ''' other.
    ''' </summary>
    Private _TIPO_MONTURA As String
    Public Property TIPO_MONTURA() As String
        Get
            Return _TIPO_MONTURA
        End Get
        Set(ByVal value As String)
            _TIPO_MONTURA = value
        End Set
    End Property
    Private _BISEL As String
    Public Property BISEL() As String
        Get
            Return _BISEL
        End Get
        Set(ByVal value As String)
            _BISEL = value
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
    ''' <summary>
    ''' CALIBRE, PUENTE and ALTURABOX are Strings: the class does no numeric parsing or range check,
    ''' so empty or non-numeric text passes through unchanged.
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
    Private _ALTURABOX As String
    Public Property ALTURABOX() As String
        Get
            Return _ALTURABOX
        End Get
        Set(ByVal value As String)
            _ALTURABOX = value
        End Set
    End Property
    ''' <summary>
    ''' Created empty with each instance, so a fresh object never returns Nothing here until a
    ''' caller sets it so. The setter keeps the given list itself, not a copy, so outside changes to
    ''' it show through.
    ''' </summary>
    Private _listFORMAS As New List(Of clsZFORMAS)
    Public Property listFORMAS() As List(Of clsZFORMAS)
        Get
            Return _listFORMAS
        End Get
        Set(ByVal value As List(Of clsZFORMAS))
            _listFORMAS = value
        End Set
    End Property

End Class
End Namespace
