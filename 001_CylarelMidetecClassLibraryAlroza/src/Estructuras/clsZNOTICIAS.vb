Namespace Estructuras
''' <summary>
''' Plain holder with no base class and no change notification. NUMNOTICIA and ORDEN are Integers
''' that start at 0, and the three strings start as Nothing.
''' </summary>
Public Class clsZNOTICIAS

    Private _TEXTO_NEWS As String
    Public Property TEXTO_NEWS() As String
        Get
            Return _TEXTO_NEWS
        End Get
        Set(ByVal value As String)
            _TEXTO_NEWS = value
        End Set
    End Property
    Private _NUMNOTICIA As Integer
    Public Property NUMNOTICIA() As Integer
        Get
            Return _NUMNOTICIA
        End Get
        Set(ByVal value As Integer)
            _NUMNOTICIA = value
        End Set
    End Property
    Private _NOM_NEWS As String
    Public Property NOM_NEWS() As String
        Get
            Return _NOM_NEWS
        End Get
        Set(ByVal value As String)
            _NOM_NEWS = value
        End Set
    End Property
    Private _EMERGENTE As String
    Public Property EMERGENTE() As String
        Get
            Return _EMERGENTE
        End Get
        Set(ByVal value As String)
            _EMERGENTE = value
        End Set
    End Property
    ''' <summary>
    ''' ORDEN is only stored; this class does no sorting. Duplicate, zero or negative values are all
    ''' accepted, so any ordering by it happens in the code that reads a set of these objects.
    ''' </summary>
    Private _ORDEN As Integer
    Public Property ORDEN() As Integer
        Get
            Return _ORDEN
        End Get
        Set(ByVal value As Integer)
            _ORDEN = value
        End Set
    End Property

End Class
End Namespace
