Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
''' <summary>
''' Collects what is loaded for one customer in one sales area: area keys, a return record,
''' promotion links, news, recipients, banners and the nested datosCliente. Each collection and
''' nested object except noticiaEmergente is created with the instance, so a new object exposes no
''' Nothing for them until a setter assigns one.
''' </summary>
Public Class clsClienteAreaVenta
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
    Private _OPCION As String
    Public Property OPCION() As String
        Get
            Return _OPCION
        End Get
        Set(ByVal value As String)
            _OPCION = value
            OnPropertyChanged("OPCION")
        End Set
    End Property
    ''' <summary>
    ''' oRETURN starts as a fresh clsBAPIRET1 rather than Nothing, so code can dereference it before
    ''' anything fills it.
    ''' </summary>
    Private _oRETURN As New clsBAPIRET1
    Public Property oRETURN() As clsBAPIRET1
        Get
            Return _oRETURN
        End Get
        Set(ByVal value As clsBAPIRET1)
            _oRETURN = value
            OnPropertyChanged("oRETURN")
        End Set
    End Property
    ''' <summary>
    ''' ORG_VENTA, CANAL_DIST and SECTOR are three independent strings; no member here checks that
    ''' they form a valid combination.
    ''' </summary>
    Private _ORG_VENTA As String
    Public Property ORG_VENTA() As String
        Get
            Return _ORG_VENTA
        End Get
        Set(ByVal value As String)
            _ORG_VENTA = value
            OnPropertyChanged("ORG_VENTA")
        End Set
    End Property
    Private _CANAL_DIST As String
    Public Property CANAL_DIST() As String
        Get
            Return _CANAL_DIST
        End Get
        Set(ByVal value As String)
            _CANAL_DIST = value
            OnPropertyChanged("CANAL_DIST")
        End Set
    End Property
    Private _SECTOR As String
    Public Property SECTOR() As String
        Get
            Return _SECTOR
        End Get
        Set(ByVal value As String)
            _SECTOR = value
            OnPropertyChanged("SECTOR")
        End Set
    End Property
    Private _LINKPROMO As String
    Public Property LINKPROMO() As String
        Get
            Return _LINKPROMO
        End Get
        Set(ByVal value As String)
            _LINKPROMO = value
            OnPropertyChanged("LINKPROMO")
        End Set
    End Property
    ''' <summary>
    ''' LINKPROMO, LINKPROMO2 to LINKPROMO4 and LINKPROMO_1 are five separate fields. LINKPROMO_1 is
    ''' not the same value as LINKPROMO, and neither setter touches the other.
    ''' </summary>
    Private _LINKPROMO2 As String
    Public Property LINKPROMO2() As String
        Get
            Return _LINKPROMO2
        End Get
        Set(ByVal value As String)
            _LINKPROMO2 = value
            OnPropertyChanged("LINKPROMO2")
        End Set
    End Property
    Private _LINKPROMO3 As String
    Public Property LINKPROMO3() As String
        Get
            Return _LINKPROMO3
        End Get
        Set(ByVal value As String)
            _LINKPROMO3 = value
            OnPropertyChanged("LINKPROMO3")
        End Set
    End Property
    Private _LINKPROMO4 As String
    Public Property LINKPROMO4() As String
        Get
            Return _LINKPROMO4
        End Get
        Set(ByVal value As String)
            _LINKPROMO4 = value
            OnPropertyChanged("LINKPROMO4")
        End Set
    End Property
    Private _LINKPROMO_1 As String
    Public Property LINKPROMO_1() As String
        Get
            Return _LINKPROMO_1
        End Get
        Set(ByVal value As String)
            _LINKPROMO_1 = value
            OnPropertyChanged("LINKPROMO_1")
        End Set
    End Property
    ''' <summary>
    ''' Changing any of these lists with Add or Clear raises no PropertyChanged, because List(Of T)
    ''' has no change events and only the setters call OnPropertyChanged. To refresh a binding,
    ''' assign a new list.
    ''' </summary>
    Private _listTEXTONOTICIAS As New List(Of clsZTEXTONOTICIAS)
    Public Property listTEXTONOTICIAS() As List(Of clsZTEXTONOTICIAS)
        Get
            Return _listTEXTONOTICIAS
        End Get
        Set(ByVal value As List(Of clsZTEXTONOTICIAS))
            _listTEXTONOTICIAS = value
            OnPropertyChanged("listTEXTONOTICIAS")
        End Set
    End Property
    Private _listNOTICIAS As New List(Of clsZNOTICIAS)
    Public Property listNOTICIAS() As List(Of clsZNOTICIAS)
        Get
            Return _listNOTICIAS
        End Get
        Set(ByVal value As List(Of clsZNOTICIAS))
            _listNOTICIAS = value
            OnPropertyChanged("listNOTICIAS")
        End Set
    End Property
    Private _datosCliente As New clsDatosCliente
    Public Property datosCliente() As clsDatosCliente
        Get
            Return _datosCliente
        End Get
        Set(ByVal value As clsDatosCliente)
            _datosCliente = value
            OnPropertyChanged("datosCliente")
        End Set
    End Property
    ''' <summary>
    ''' Because ValuePair.Equals looks only at id, Contains, IndexOf and Remove on this list match
    ''' entries by id alone. Two entries with the same id and different names count as the same for
    ''' those calls.
    ''' </summary>
    Private _noticias As New List(Of ValuePair)
    Public Property noticias() As List(Of ValuePair)
        Get
            Return _noticias
        End Get
        Set(ByVal value As List(Of ValuePair))
            _noticias = value
            OnPropertyChanged("noticias")
        End Set
    End Property
    Private _listDESTINATARIOS As New List(Of clsZES_DEST_MCIA)
    Public Property listDESTINATARIOS() As List(Of clsZES_DEST_MCIA)
        Get
            Return _listDESTINATARIOS
        End Get
        Set(ByVal value As List(Of clsZES_DEST_MCIA))
            _listDESTINATARIOS = value
            OnPropertyChanged("listDESTINATARIOS")
        End Set
    End Property
    Private _listBANNERS As New List(Of clsBanner)
    Public Property listBANNERS() As List(Of clsBanner)
        Get
            Return _listBANNERS
        End Get
        Set(ByVal value As List(Of clsBanner))
            _listBANNERS = value
            OnPropertyChanged("listBANNERS")
        End Set
    End Property
    ''' <summary>
    ''' TIPO_CLIENTE is stored as given; nothing in this class relates it to clsCliente.TIPO.
    ''' </summary>
    Private _TIPO_CLIENTE As String
    Public Property TIPO_CLIENTE() As String
        Get
            Return _TIPO_CLIENTE
        End Get
        Set(ByVal value As String)
            _TIPO_CLIENTE = value
            OnPropertyChanged("TIPO_CLIENTE")
        End Set
    End Property
    ''' <summary>
    ''' Unlike the lists, noticiaEmergente has no initializer and stays Nothing until set, so
    ''' callers must test for Nothing before reading its id or name.
    ''' </summary>
    Private _noticiaEmergente As ValuePair
    Public Property noticiaEmergente() As ValuePair
        Get
            Return _noticiaEmergente
        End Get
        Set(ByVal value As ValuePair)
            _noticiaEmergente = value
            OnPropertyChanged("noticiaEmergente")
        End Set
    End Property
    ''' <summary>
    ''' Same ten-digit padding as clsOferta.CLIENTESAP; keep them in step.
    ''' </summary>
    Public ReadOnly Property CLIENTESAP() As String
        Get
            ' Val of "9001" is 9001, so the result is "0000009001". Val of "" is 0, so an empty
            ' CLIENTE is returned as "" without padding.
            If Val(_CLIENTE) > 0 Then
                Return Right(StrDup(10, "0") & _CLIENTE, 10)
            Else
                Return _CLIENTE
            End If
        End Get
    End Property

End Class
End Namespace
