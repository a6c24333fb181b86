Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
''' <summary>
''' CLIENTESAP is derived from CLIENTE on each read and has no field of its own. Because the CLIENTE
''' setter notifies only "CLIENTE", a binding to CLIENTESAP is not refreshed when CLIENTE changes.
''' </summary>
Public Class clsCliente
    Inherits Bindable

    Private _CLIENTE As String
    Public Property CLIENTE() As String
        Get
            Return _CLIENTE
        End Get
        Set(ByVal value As String)
            _CLIENTE = value
            OnPropertyChanged("CLIENTE")
        End Set
    End Property
    Private _TIPO As String
    Public Property TIPO() As String
        Get
            Return _TIPO
        End Get
        Set(ByVal value As String)
            _TIPO = value
            OnPropertyChanged("TIPO")
        End Set
    End Property
    Private _CODIGO_CLIENTE_FFS As String
    Public Property CODIGO_CLIENTE_FFS() As String
        Get
            Return _CODIGO_CLIENTE_FFS
        End Get
        Set(ByVal value As String)
            _CODIGO_CLIENTE_FFS = value
            OnPropertyChanged("CODIGO_CLIENTE_FFS")
        End Set
    End Property
    Private _EsVALTELOR As String
    Public Property EsVALTELOR() As String
        Get
            Return _EsVALTELOR
        End Get
        Set(ByVal value As String)
            _EsVALTELOR = value
            OnPropertyChanged("EsVALTELOR")
        End Set
    End Property
    Private _PASSWORD As String
    Public Property PASSWORD() As String
        Get
            Return _PASSWORD
        End Get
        Set(ByVal value As String)
            _PASSWORD = value
            OnPropertyChanged("PASSWORD")
        End Set
    End Property
    ''' <summary>
    ''' LISTA starts as an empty list, so LISTA.Count works on a new instance. Adding items raises
    ''' no event; only assigning a new list does.
    ''' </summary>
    Private _LISTA As New List(Of clsZES_DEST_MCIA)
    Public Property LISTA() As List(Of clsZES_DEST_MCIA)
        Get
            Return _LISTA
        End Get
        Set(ByVal value As List(Of clsZES_DEST_MCIA))
            _LISTA = value
            OnPropertyChanged("LISTA")
        End Set
    End Property
    ''' <summary>
    ''' Same ten-digit padding as clsOferta.CLIENTESAP; keep them in step.
    ''' </summary>
    Public ReadOnly Property CLIENTESAP() As String
        Get
            ' Val reads leading digits, so "4711" gives 4711 and is padded to "0000004711". "ABC"
            ' and "-5" give values not above 0 and come back unchanged.
            If Val(_CLIENTE) > 0 Then
                ' Right keeps the last ten characters, so an eleven-digit "12345678901" becomes
                ' "2345678901", and "123AB" (Val 123) becomes "00000123AB".
                Return Right(StrDup(10, "0") & _CLIENTE, 10)
            Else
                Return _CLIENTE
            End If
        End Get
    End Property

End Class
End Namespace
