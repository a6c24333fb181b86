' Groups a client with organisation, channel and sector codes, a TIPO_MONTURA code and a list of
' clsZES_INET_MARCAS entries. It exposes the client number zero-padded through CLIENTESAP.
' Properties store values as given, with no change notification.
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.ClassLibraryAlroza.Modulos

Namespace EntidadesAlroza
Public Class clsMonturasLista

    Private _CLIENTE As String
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal value As String)
            _CLIENTE = value
        End Set
    End Property

    Private _ORG_VENTA As String
    Public Property ORG_VENTA() As String
        Get
            Return _ORG_VENTA
        End Get
        Set(ByVal value As String)
            _ORG_VENTA = value
        End Set
    End Property

    Private _CANAL_DIST As String
    Public Property CANAL_DIST() As String
        Get
            Return _CANAL_DIST
        End Get
        Set(ByVal value As String)
            _CANAL_DIST = value
        End Set
    End Property

    Private _SECTOR As String
    Public Property SECTOR() As String
        Get
            Return _SECTOR
        End Get
        Set(ByVal value As String)
            _SECTOR = value
        End Set
    End Property

    Private _TIPO_MONTURA As String
    Public Property TIPO_MONTURA() As String
        Get
            Return _TIPO_MONTURA
        End Get
        Set(ByVal value As String)
            _TIPO_MONTURA = value
        End Set
    End Property

    ''' <summary>
    ''' Initialised to an empty list so entries can be added without creating it first; assigning
    ''' the property replaces the reference.
    ''' </summary>
    Private _listMARCAS As New List(Of clsZES_INET_MARCAS)
    Public Property listMARCAS() As List(Of clsZES_INET_MARCAS)
        Get
            Return _listMARCAS
        End Get
        Set(ByVal value As List(Of clsZES_INET_MARCAS))
            _listMARCAS = value
        End Set
    End Property

    Public ReadOnly Property CLIENTESAP() As String
        Get
            ' When Val finds a positive number, the text is prefixed with ten zeros and cut to its
            ' rightmost 10 characters, so "987" becomes "0000000987". Non-numeric or negative text
            ' passes through unchanged.
            If Val(_CLIENTE) > 0 Then
                Return Right(StrDup(10, "0") & _CLIENTE, 10)
            Else
                Return _CLIENTE
            End If
        End Get
    End Property

End Class
End Namespace
