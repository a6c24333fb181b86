Namespace Estructuras
''' <summary>
''' Plain holder of two text values and one number; nothing is checked or notified when a property
''' is set.
''' </summary>
Public Class clsZTEXTONOTICIAS

    Private _TEXTO_NEWS As String
    Public Property TEXTO_NEWS() As String
        Get
            Return _TEXTO_NEWS
        End Get
        Set(ByVal value As String)
            _TEXTO_NEWS = value
        End Set
    End Property
    ''' <summary>
    ''' NUMNOTICIA is an Integer, so an unset instance reads 0 rather than Nothing, and 0 can't be
    ''' told apart from a value set explicitly.
    ''' </summary>
    Private _NUMNOTICIA As Integer
    Public Property NUMNOTICIA() As Integer
        Get
            Return _NUMNOTICIA
        End Get
        Set(ByVal value As Integer)
            _NUMNOTICIA = value
        End Set
    End Property
    Private _TDLINE As String
    Public Property TDLINE() As String
        Get
            Return _TDLINE
        End Get
        Set(ByVal value As String)
            _TDLINE = value
        End Set
    End Property

End Class
End Namespace
