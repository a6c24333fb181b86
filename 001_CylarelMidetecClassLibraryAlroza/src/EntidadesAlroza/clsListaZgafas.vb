' Groups a client's organisation, channel and sector codes, an OFERTA_MB value and a list of
' clsZGAFAS items. It also exposes the client number in zero-padded form through CLIENTESAP. All
' other properties are plain pass-throughs without change notification.
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
Public Class clsListaZGAFAS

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


    Private _OFERTA_MB As String
    Public Property OFERTA_MB() As String
        Get
            Return _OFERTA_MB
        End Get
        Set(ByVal value As String)
            _OFERTA_MB = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as an empty list, so Add works on a new instance; the setter stores the given
    ''' reference, including Nothing.
    ''' </summary>
    Private _listaZGAFAS As New List(Of clsZGAFAS)
    Public Property listaZGAFAS() As List(Of clsZGAFAS)
        Get
            Return _listaZGAFAS
        End Get
        Set(ByVal value As List(Of clsZGAFAS))
            _listaZGAFAS = value
        End Set
    End Property

    Public ReadOnly Property CLIENTESAP() As String
        Get
            ' Val reads leading digits, so "12345" pads to "0000012345" and "12AB" to
            ' "00000012AB". A value longer than 10 characters keeps only its last 10. A value that
            ' Val reads as 0 or less, such as "ABC" or "-5", is returned unchanged.
            If Val(_CLIENTE) > 0 Then
                Return Right(StrDup(10, "0") & _CLIENTE, 10)
            Else
                Return _CLIENTE
            End If
        End Get
    End Property

End Class
End Namespace
