Imports System.Windows.Input
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Commands
Imports Cylarel.Midetec.Aplicacion.Reporting
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras


Namespace ViewModel
    ''' <summary>
    ''' Screen model of my orders (MisPedidosView). It searches the orders by the filters held in
    ''' Model.PedidosListaBusqueda (code 11) or loads the initial list (code 10), filters the list by
    ''' recipient, prints it and hands an order to the order tab.
    ''' </summary>
    Public Class ViewModelPedidos
        Inherits ViewModelBase

        Private _destinatario As String
        Private _listaCompleta As New List(Of clsZLISTPEDIDOS)

        Public Property Destinatario As String
            Get
                Return _destinatario
            End Get
            Set(ByVal value As String)
                _destinatario = value
                filterLista()
                OnPropertyChanged("Destinatario")
            End Set
        End Property

        ''' <summary>
        ''' Clients of TIPO "2" match the recipient against KUNNR, all others against DESTMERC. An
        ''' empty recipient shows the whole list.
        ''' </summary>
        Private Sub filterLista()
            If String.IsNullOrEmpty(Destinatario) Then
                Model.PedidosListaBusqueda.listLISTAPEDIDOS = _listaCompleta
            ElseIf Model.Cliente.TIPO <> "2" Then
                Model.PedidosListaBusqueda.listLISTAPEDIDOS = (From p In _listaCompleta Where p.DESTMERC = Destinatario Select p).ToList()
            Else
                Model.PedidosListaBusqueda.listLISTAPEDIDOS = (From p In _listaCompleta Where p.KUNNR = Destinatario Select p).ToList()
            End If
        End Sub

        Public ReadOnly Property Destinatarios As List(Of clsZES_DEST_MCIA)
            Get
                Return Model.AreaVenta.listDESTINATARIOS
            End Get
        End Property

        Public ReadOnly Property Lentes As List(Of ValuePair)
            Get
                Dim lista As List(Of ValuePair) = DAO.OfertaDAO.getLentes()
                If lista.Count > 0 Then
                    Utilidades.SetValorPrompt(lista, Strings.selecciona)
                End If
                Return lista
            End Get
        End Property

        ''' <summary>
        ''' The states the search filters by (GRABADO): "T" every order, "S" the placed ones (with an
        ''' order number), "N" those sent to the lab for review.
        ''' </summary>
        Public ReadOnly Property Estados As List(Of ValuePair)
            Get
                Return New List(Of ValuePair) From {New ValuePair("T", Strings.todo), New ValuePair("S", Strings.grabado), New ValuePair("N", Strings.pendiente_revision)}
            End Get
        End Property

        Private _imprimirListadoPedidosCommand As RelayCommand

        Public ReadOnly Property ImprimirListadoPedidosCommand As ICommand
            Get
                If _imprimirListadoPedidosCommand Is Nothing Then
                    _imprimirListadoPedidosCommand = New RelayCommand(AddressOf ImprimirListadoPedidos, Function(param) canPrintList())
                End If
                Return _imprimirListadoPedidosCommand
            End Get
        End Property

        Private Function canPrintList() As Boolean
            Return Model.PedidosListaBusqueda IsNot Nothing AndAlso Model.PedidosListaBusqueda.listLISTAPEDIDOS IsNot Nothing _
                AndAlso Model.PedidosListaBusqueda.listLISTAPEDIDOS.Count > 0
        End Function

        Private Sub ImprimirListadoPedidos()
            Dim oVista As New Previsualizacion(Enumeraciones.eTipoReport.eListaPedidos)
            oVista.ShowDialog()
        End Sub

        Private _ListaPedidosCommand As RelayCommand

        Public ReadOnly Property ListaPedidosCommand As ICommand
            Get
                If _ListaPedidosCommand Is Nothing Then
                    _ListaPedidosCommand = New RelayCommand(AddressOf BuscarPedidos, Function(param) True)
                End If
                Return _ListaPedidosCommand
            End Get
        End Property

        Private Sub BuscarPedidos()
            Try
                Dim lNumRegistros As Integer
                If Not FijarFechasBusqueda() Then Return

                Utilidades.AbrirVentanaEspera(Enumeraciones.eServicios.ePedidosBusqueda, Strings.ventana_espera_busqueda_pedidos, lNumRegistros)
                If lNumRegistros <> 0 Then
                    MsgBox(Strings.error_busqueda_pedidos, MsgBoxStyle.Exclamation)
                End If
                MostrarLista(Model.PedidosListaBusqueda)
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString, "ViewModelPedidos.BuscarPedidos")
            End Try
        End Sub

        ''' <summary>
        ''' Works out the range the search sends (FECHA_REC_LOW..FECHA_REC_HI) from the screen's dates,
        ''' with the same rules as the case search: a single date searches the seven days up to it,
        ''' else both ends of the range are needed and it may not pass 60 days. False, with the
        ''' reason shown, when there is nothing to search.
        ''' </summary>
        Public Function FijarFechasBusqueda() As Boolean
            Dim bActualizar As Boolean = False
            With Model.PedidosListaBusqueda
                If String.IsNullOrEmpty(.FECHA_REC1_HI) Then
                    If String.IsNullOrEmpty(.FECHA_REC2_LOW) Then
                        MsgBox(Strings.fecha_low_nula, MsgBoxStyle.Exclamation)
                    ElseIf String.IsNullOrEmpty(.FECHA_REC2_HI) Then
                        MsgBox(Strings.fecha_hi_nula, MsgBoxStyle.Exclamation)
                    ElseIf Date.Parse(.FECHA_REC2_HI) < Date.Parse(.FECHA_REC2_LOW) Then
                        MsgBox(Strings.fecha_hi_menor_low, MsgBoxStyle.Exclamation)
                    Else
                        bActualizar = True
                        .FECHA_REC_HI = .FECHA_REC2_HI
                        .FECHA_REC_LOW = .FECHA_REC2_LOW
                    End If
                Else
                    bActualizar = True
                    .FECHA_REC_HI = .FECHA_REC1_HI
                    .FECHA_REC_LOW = FormatDateTime(Date.Parse(.FECHA_REC_HI).AddDays(-7), DateFormat.ShortDate)
                End If
                If Not bActualizar Then Return False

                Dim d1 As Date = Date.Parse(.FECHA_REC_HI)
                Dim d2 As Date = Date.Parse(.FECHA_REC_LOW)
                .FECHA_REC_HI = Format(d1, "dd/MM/yyyy")
                .FECHA_REC_LOW = Format(d2, "dd/MM/yyyy")
                If DateDiff(DateInterval.Day, d2, d1) > 60 Then
                    MsgBox(Strings.aviso_mas_30_dias)
                    Return False
                End If
                ' Order numbers are padded to 10 digits with leading zeros.
                If Not String.IsNullOrEmpty(.VBELN) Then .VBELN = .VBELN.PadLeft(10, "0"c)
            End With
            Return True
        End Function

        ''' <summary>
        ''' Loads the initial list (code 10, on Model.PedidosListaInicio) with the search filters
        ''' reset, and shows it in the grid with its routes.
        ''' </summary>
        Public Sub BuscarPedidosInicial()
            Dim iRetorno As Integer
            Utilidades.IniciamosPedidosListaBusqueda(True)
            Utilidades.AbrirVentanaEspera(Enumeraciones.eServicios.ePedidos, Strings.ventana_espera_carga_pedidos_inicial, iRetorno)
            If iRetorno <> 0 Then
                MsgBox(Strings.error_busqueda_inicial_pedidos, MsgBoxStyle.Exclamation, Strings.alroza)
            End If
            Model.PedidosListaBusqueda.listLISTARUTAPEDIDOS = Model.PedidosListaInicio.listLISTARUTAPEDIDOS
            MostrarLista(Model.PedidosListaInicio)
        End Sub

        ''' <summary>
        ''' The service hands back a new list object, so the grid, bound through Model, is told to
        ''' read it again.
        ''' </summary>
        Private Sub MostrarLista(ByVal oLista As clsPedidosLista)
            _listaCompleta = New List(Of clsZLISTPEDIDOS)(oLista.listLISTAPEDIDOS)
            filterLista()
            OnPropertyChanged("Model")
        End Sub

        Public Sub MostrarPedido(ByVal pedido As clsPedido)
            ' Shown read-only in the order tab.
            pedido.EDITABLE = False
            pedido.FORMAS_EDITABLE = False
            ViewModelBase.Mediator.NotifyColleagues(Of clsPedido)("GetPedido", pedido)
        End Sub

    End Class
End Namespace
