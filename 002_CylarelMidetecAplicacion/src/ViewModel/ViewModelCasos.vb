' This is the view model for the case and order search screen. Search criteria live in
' Model.PedidosListaBusqueda. BuscarPedidos validates the date range and copies the criteria into
' oListaCasos. It then runs the search through a wait window and fills readable priority and state
' text into each returned case. Commands for printing, searching and bulk selection are created on
' first access and reused after that. Other view models are reached only through the shared
' mediator, by message name ("GetPedido", "RecargarCaso", "ChangeWorkFlow").
Imports System.ServiceModel
Imports System.ComponentModel
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports System
Imports Cylarel.Midetec.Aplicacion.Excepciones
Imports System.Windows.Input
Imports Cylarel.Midetec.Aplicacion.Commands
Imports Cylarel.Midetec.Aplicacion.Reporting
Imports Cylarel.Midetec.Aplicacion.Vistas
Imports Cylarel.Midetec.Aplicacion.MediadorComponentes
Imports Cylarel.Midetec.Aplicacion.ValriRia
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports ValuePair = Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.ValuePair


Namespace ViewModel
    ''' <summary>
    ''' Uses the Model and Mediator members it inherits from ViewModelBase for all shared state and
    ''' messaging.
    ''' </summary>
    Public Class ViewModelCasos
        Inherits ViewModelBase

        ''' <summary>
        ''' The setter below raises no PropertyChanged, so a bound view does not refresh when code
        ''' replaces the selected case.
        ''' </summary>
        Private _CasoSeleccionado As clsCASOMedCare

        ''' <summary>
        ''' Carries the search parameters into the wait window call and holds the returned cases in
        ''' listaCasos. The same instance is reused across searches.
        ''' </summary>
        Private _oListaCasos As New clsListaCasos

        Private _destinatario As String
        Private _pedido As clsPedido


        Public Property CasoSeleccionado As clsCASOMedCare
            Get
                Return _CasoSeleccionado
            End Get
            Set(ByVal value As clsCASOMedCare)
                _CasoSeleccionado = value
            End Set
        End Property

        Public Property oListaCasos As clsListaCasos
            Get
                Return _oListaCasos
            End Get
            Set(ByVal value As clsListaCasos)
                _oListaCasos = value
                OnPropertyChanged("oListaCasos")

            End Set
        End Property
        ''' <summary>
        ''' Source list for filterLista. It starts empty and nothing in this class adds to it.
        ''' </summary>
        Private _listaCompleta As New List(Of clsZLISTPEDIDOS)

        Public Property Destinatario As String
            Get
                Return _destinatario
            End Get
            Set(ByVal value As String)

                ' The value is stored before filtering because filterLista reads it back through
                ' the Destinatario property.
                _destinatario = value


                filterLista()
                OnPropertyChanged("Destinatario")
            End Set
        End Property

        ''' <summary>
        ''' Rebuilds the visible order list from _listaCompleta using the current Destinatario, and
        ''' writes the result into the search model.
        ''' </summary>
        Private Sub filterLista()
            Dim listafiltrada As New List(Of clsZLISTPEDIDOS)
            If String.IsNullOrEmpty(Destinatario) Then
                ' An empty or null destination assigns the full list instance itself, not a
                ' filtered copy.
                listafiltrada = _listaCompleta
            Else
                ' The cliente TIPO code picks the field to match: with "2" the order's KUNNR must
                ' equal Destinatario, with any other code its DESTMERC must. Matching is exact
                ' string equality.
                If Model.Cliente.TIPO <> "2" Then

                    listafiltrada = (From p In _listaCompleta
                                          Where p.DESTMERC = Destinatario
                                          Select p).ToList()
                ElseIf Model.Cliente.TIPO = "2" Then
                    listafiltrada = (From p In _listaCompleta
                                         Where p.KUNNR = Destinatario
                                         Select p).ToList()
                End If

            End If
            Model.PedidosListaBusqueda.listLISTAPEDIDOS = listafiltrada

        End Sub

        Public Property pedido As clsPedido
            Get
                Return _pedido
            End Get
            Set(ByVal value As clsPedido)
                _pedido = value
                OnPropertyChanged("pedido")
            End Set
        End Property

        ''' <summary>
        ''' Calls OfertaDAO.getLentes on every read and returns a new list each time. The prompt
        ''' entry is added only when the DAO returned at least one item.
        ''' </summary>
        Public ReadOnly Property Lentes As List(Of ValuePair)
            Get
                Dim lista As New List(Of ValuePair)
                lista = DAO.OfertaDAO.getLentes()
                If lista.Count > 0 Then

                    Modulos.Utilidades.SetValorPrompt(lista, Strings.selecciona)
                End If
                Return lista
            End Get
        End Property

        ''' <summary>
        ''' Builds a new list on every read, so bindings never share or mutate a cached instance.
        ''' </summary>
        Public ReadOnly Property Estados As List(Of ValuePair)
            Get
                Dim lista As New List(Of ValuePair)
                InformarEstados(lista)
                Return lista
            End Get
        End Property

        ''' <summary>
        ''' Appends five entries to the list the caller passes in. The codes "1" to "4" match the
        ''' ESTADO_EXP values that BuscarPedidos turns into the same texts.
        ''' </summary>
        Public Sub InformarEstados(ByRef lista As List(Of ValuePair))
            ' The first entry has an empty key and serves as the "select" prompt.
            Dim val As ValuePair = New ValuePair("", Strings.selecciona)
            lista.Add(val)
            val = New ValuePair("1", Strings.pendiente_diagnostico)
            lista.Add(val)
            val = New ValuePair("2", Strings.diagnosticado)
            lista.Add(val)
            val = New ValuePair("3", Strings.rechazado)
            lista.Add(val)
            val = New ValuePair("4", Strings.enviado_a_optico)
            lista.Add(val)

        End Sub

        'comandos para las acciones

        Private _imprimirListadoPedidosCommand As RelayCommand

        Public ReadOnly Property ImprimirListadoPedidosCommand As ICommand
            Get

                ' Created once on first read and cached, so every binding gets the same command
                ' instance.
                If _imprimirListadoPedidosCommand Is Nothing Then

                    _imprimirListadoPedidosCommand = New RelayCommand(AddressOf ImprimirListadoPedidos, Function(param) canPrintList())
                End If

                Return _imprimirListadoPedidosCommand
            End Get
        End Property

        ''' <summary>
        ''' True only when the search model and its order list both exist and the list has at least
        ''' one row.
        ''' </summary>
        Private Function canPrintList() As Boolean
            If Model.PedidosListaBusqueda IsNot Nothing Then
                If Model.PedidosListaBusqueda.listLISTAPEDIDOS IsNot Nothing Then
                    If (From exp In Model.PedidosListaBusqueda.listLISTAPEDIDOS
                          Select exp).Count > 0 Then

                        Return True
                    End If
                End If

            End If
            Return False
        End Function

        Private Sub ImprimirListadoPedidos()
            ' Opens the preview modally for the order-list report, and blocks until it is closed.
            Dim oVista As New Previsualizacion(Enumeraciones.eTipoReport.eListaPedidos)

            oVista.ShowDialog()
        End Sub


        ''' <summary>
        ''' Like canPrintList, but counts only rows whose SELECCION is True.
        ''' </summary>
        Private Function canPrintOrders() As Boolean
            'comprobamos que tiene expedientes con select en true
            If Model.PedidosListaBusqueda IsNot Nothing Then
                If Model.PedidosListaBusqueda.listLISTAPEDIDOS IsNot Nothing Then
                    If (From exp In Model.PedidosListaBusqueda.listLISTAPEDIDOS
                          Where exp.SELECCION = True
                          Select exp).Count > 0 Then

                        Return True
                    End If
                End If

            End If
            Return False
        End Function

        Private Sub ImprimirPedido(ByVal oCaso As clsCASOMedCare)

        End Sub

        Private _ListaPedidosCommand As RelayCommand

        Public ReadOnly Property ListaPedidosCommand As ICommand
            Get

                If _ListaPedidosCommand Is Nothing Then

                    ' Search is always enabled; BuscarPedidos validates the criteria itself.
                    _ListaPedidosCommand = New RelayCommand(AddressOf BuscarPedidos, Function(param) True)
                End If

                Return _ListaPedidosCommand
            End Get
        End Property

        ''' <summary>
        ''' Validates and normalizes the date range, runs the search through a wait window, then
        ''' translates numeric codes to text. Any exception, including a parse failure or the one
        ''' thrown on a failed search, is caught and logged, so nothing reaches the caller.
        ''' </summary>
        Private Sub BuscarPedidos()
            Try
                Dim lNumRegistros As Integer
                Dim bActualizar As Boolean = False
                ' With no REC1_HI, the explicit range REC2_LOW to REC2_HI is required. Each
                ' missing or inverted bound shows a warning and leaves bActualizar False, so no
                ' search runs.
                If Model.PedidosListaBusqueda.FECHA_REC1_HI Is Nothing Then
                    If Model.PedidosListaBusqueda.FECHA_REC2_LOW Is Nothing Then
                        MsgBox(Strings.fecha_low_nula, MsgBoxStyle.Exclamation)
                    ElseIf Model.PedidosListaBusqueda.FECHA_REC2_HI Is Nothing Then
                        MsgBox(Strings.fecha_hi_nula, MsgBoxStyle.Exclamation)
                    Else
                        If Date.Parse(Model.PedidosListaBusqueda.FECHA_REC2_HI) < Date.Parse(Model.PedidosListaBusqueda.FECHA_REC2_LOW) Then
                            MsgBox(Strings.fecha_hi_menor_low, MsgBoxStyle.Exclamation)
                        Else
                            bActualizar = True
                            Model.PedidosListaBusqueda.FECHA_REC_HI = Model.PedidosListaBusqueda.FECHA_REC2_HI
                            Model.PedidosListaBusqueda.FECHA_REC_LOW = Model.PedidosListaBusqueda.FECHA_REC2_LOW
                        End If
                    End If
                Else
                    bActualizar = True
                    Model.PedidosListaBusqueda.FECHA_REC_HI = Model.PedidosListaBusqueda.FECHA_REC1_HI
                    ' With REC1_HI set, the low date is derived as seven days earlier. The span is
                    ' then 7 days, well under the 60-day limit below.
                    Model.PedidosListaBusqueda.FECHA_REC_LOW = FormatDateTime(Date.Parse(Model.PedidosListaBusqueda.FECHA_REC_HI).AddDays(-7), DateFormat.ShortDate)

                End If

                If bActualizar Then

                    ' The string dates convert implicitly to Date and are rewritten as dd/MM/yyyy.
                    ' The converted values drive the span check.
                    Dim d1 As Date = Model.PedidosListaBusqueda.FECHA_REC_HI
                    Model.PedidosListaBusqueda.FECHA_REC_HI = Format(d1, "dd/MM/yyyy")
                    Dim d2 As Date = Model.PedidosListaBusqueda.FECHA_REC_LOW
                    Model.PedidosListaBusqueda.FECHA_REC_LOW = Format(d2, "dd/MM/yyyy")
                    ' A span over 60 days, for example LOW 61 days before HI, skips the search.
                    ' Both dates are reset to two days from now.
                    If DateDiff(DateInterval.Day, d2, d1) > 60 Then
                        MsgBox(Strings.aviso_mas_30_dias)

                        Model.PedidosListaBusqueda.FECHA_REC_HI = FormatDateTime(Now.AddDays(2), DateFormat.ShortDate)
                        Model.PedidosListaBusqueda.FECHA_REC_LOW = FormatDateTime(Now.AddDays(2), DateFormat.ShortDate)
                        lNumRegistros = 0
                    Else
                        oListaCasos.dFEC_DES = Model.PedidosListaBusqueda.FECHA_REC_LOW
                        oListaCasos.dFEC_HAS = Model.PedidosListaBusqueda.FECHA_REC_HI
                        oListaCasos.sReferencia = Model.PedidosListaBusqueda.REFCLI
                        oListaCasos.sEstado = Model.PedidosListaBusqueda.GRABADO

                        If String.IsNullOrEmpty(Model.PedidosListaBusqueda.VBELN) Then
                            oListaCasos.sNumExp = ""
                        Else
                            ' Order numbers are left-padded with zeros to 10 characters. For
                            ' example, "123" becomes "0000000123".
                            oListaCasos.sNumExp = Model.PedidosListaBusqueda.VBELN.PadLeft(10, "0"c)
                        End If


                        ' The flags choose between two search services. If neither flag is set, no
                        ' search runs and lNumRegistros stays 0.
                        If Model.bParamEsCylarelMediCare Then

                            Modulos.Utilidades.AbrirVentanaEspera(eServicios.eCasosBusqueda,
                                      Strings.ventana_espera_busqueda_pedidos, lNumRegistros, "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False,
                                      Nothing, "", "", "", "", "", Nothing, Nothing, oListaCasos, Nothing)
                        ElseIf Model.bParamEsCylarelMediCareOFT Then

                            Modulos.Utilidades.AbrirVentanaEspera(eServicios.eCasosBusquedaOFT,
                                      Strings.ventana_espera_busqueda_pedidos, lNumRegistros, "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False,
                                      Nothing, "", "", "", "", "", Nothing, Nothing, oListaCasos, Nothing)
                        End If


                    End If

                    ' A zero lNumRegistros is treated as success. The loop then labels whatever
                    ' oListaCasos.listaCasos currently holds, including after the over-60-day
                    ' reset.
                    If lNumRegistros = 0 Then
                        For Each expediente As cls_ZES_FO_EXPED In oListaCasos.listaCasos
                            ' Priority 1 maps to normal and 2 to urgent. Any other value leaves
                            ' DESCPRIORIDAD unchanged.
                            Select Case expediente.PRIORIDAD
                                Case 1
                                    expediente.DESCPRIORIDAD = Strings.normal

                                Case 2
                                    expediente.DESCPRIORIDAD = Strings.urgente

                            End Select
                            Select Case expediente.ESTADO_EXP
                                Case 1
                                    expediente.DESCESTADO_EXP = Strings.pendiente_diagnostico
                                Case 2
                                    expediente.DESCESTADO_EXP = Strings.diagnosticado
                                Case 3
                                    expediente.DESCESTADO_EXP = Strings.rechazado
                                Case 4
                                    expediente.DESCESTADO_EXP = Strings.enviado_a_optico

                            End Select

                        Next
                    Else
                        ' The user is warned first. The exception that follows is caught by this
                        ' method's own handler and logged.
                        MsgBox(Strings.error_busqueda_expedientes, MsgBoxStyle.Exclamation)
                        Throw New ExcepcionListaPedidos

                    End If

                End If
            Catch ex As Exception
                ' The log source label is passed as written here.
                LogAlroza.EscribirEventLog(ex.ToString, "ViewModelPedidos.BuscarPedidos")
            End Try

        End Sub

        Public Sub MostrarPedido(ByVal pedido As clsPedido)
            ' Both editing flags are cleared on the passed order before it is broadcast, so
            ' receivers get it in read-only form.
            pedido.EDITABLE = False
            pedido.FORMAS_EDITABLE = False
            ViewModelBase.Mediator.NotifyColleagues(Of clsPedido)("GetPedido", pedido)
        End Sub


        Private _masiveSelectCommand As RelayCommand

        Public ReadOnly Property MasiveSelectCommand As ICommand
            Get

                If _masiveSelectCommand Is Nothing Then
                    ' Shares canPrintList, so bulk select is enabled only when there are rows to
                    ' change.
                    _masiveSelectCommand = New RelayCommand(AddressOf MasiveSelect, Function(param) canPrintList())
                End If

                Return _masiveSelectCommand
            End Get
        End Property

        ''' <summary>
        ''' Sets SELECCION on every order in the list to the command parameter. It does nothing when
        ''' the search model or its list is null.
        ''' </summary>
        Private Sub MasiveSelect(ByVal o As Boolean)
            'recorremos la lista y actualizamos select al valor de o
            If Model.PedidosListaBusqueda IsNot Nothing Then
                If Model.PedidosListaBusqueda.listLISTAPEDIDOS IsNot Nothing Then
                    For Each p As clsZLISTPEDIDOS In Model.PedidosListaBusqueda.listLISTAPEDIDOS


                        p.SELECCION = o


                    Next
                End If


            End If
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub RecargaCasoDesdeCasos(ByVal oCaso As clsCASOMedCare)
            ' Hands the case to whichever colleagues are registered for "RecargarCaso". This class
            ' does not reload it.
            ViewModelBase.Mediator.NotifyColleagues(Of clsCASOMedCare)("RecargarCaso", oCaso)
        End Sub

        Public Sub CambiaPestanya(ByVal i As Integer)
            ' Broadcasts the tab index under "ChangeWorkFlow". The receivers decide what each
            ' index means.
            ViewModelBase.Mediator.NotifyColleagues(Of Integer)("ChangeWorkFlow", i)
        End Sub

    End Class
End Namespace
