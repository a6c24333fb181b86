' Two WPF view models. The first builds a shape record from a bound order header, brand, model and
' the first tracer reading. It hands that record to Utilidades.AbrirVentanaEspera, reports the
' resulting code and message, and closes its window. The second keeps a web-service client,
' created only when an app setting holds its URL, together with the caller's IM codes, which the
' logout and client-loading calls send with each request. Its remaining members are bindable lists
' and filters for charts, invoices and bono points, plus commands that open modal report previews
' bound back to the same view model.
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports System.Data.SqlClient
Imports Cylarel.Midetec.ClassLibraryAlroza.Varios
Imports System.ComponentModel
Imports System.Configuration
Imports Cylarel.Midetec.ClassLibraryAlroza.GestorDocumental
Imports Cylarel.Midetec.Aplicacion.Commands
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports System.Windows.Input
Imports System.Windows

Namespace ViewModel
    ''' <summary>
    ''' Saves the shape of an order as a bevel: the window sets selfView, pedido, MARCA, MODELO and
    ''' lecturasTrazador before running aceptarFormaCommand.
    ''' </summary>
    Public Class ViewModelGuardarBiselado
        Inherits ViewModelBase

        ''' <summary>
        ''' Must be assigned before AceptarForma runs, because that method always ends by closing
        ''' this window through it.
        ''' </summary>
        Public selfView As Cylarel.Midetec.Aplicacion.View.Pedido.FormasEspesores.Formas.GuardarBiseladoView

        Private _marca As String
        Private _modelo As String
        ''' <summary>
        ''' Starts as an empty order, so reading pedido never returns Nothing. AceptarForma still
        ''' reads pedido.CABFRM, which has to be filled for its fields to carry values.
        ''' </summary>
        Private _pedido As New clsPedido
        ''' <summary>
        ''' Starts empty. AceptarForma reads element 0, so at least one reading must be present or
        ''' the indexer throws ArgumentOutOfRangeException.
        ''' </summary>
        Private _lecturasTrazador As New List(Of clsLecturasTrazador)
        Private _aceptarFormaCommand As RelayCommand

        Public Sub New()

        End Sub
        Public Property MARCA() As String
            Get
                Return _marca
            End Get
            Set(ByVal value As String)
                _marca = value

            End Set
        End Property
        Public Property MODELO() As String
            Get
                Return _modelo
            End Get
            Set(ByVal value As String)
                _modelo = value

            End Set
        End Property
        Public Property pedido() As clsPedido
            Get
                Return _pedido
            End Get
            Set(ByVal value As clsPedido)
                _pedido = value

            End Set
        End Property
        Public Property lecturasTrazador() As List(Of clsLecturasTrazador)
            Get
                Return _lecturasTrazador
            End Get
            Set(ByVal value As List(Of clsLecturasTrazador))
                _lecturasTrazador = value

            End Set
        End Property
        Public ReadOnly Property aceptarFormaCommand() As ICommand
            Get
                If _aceptarFormaCommand Is Nothing Then
                    ' Created on first read and then reused. The can-execute function returns
                    ' True, so the button stays enabled whatever the state of the order.
                    _aceptarFormaCommand = New RelayCommand(AddressOf AceptarForma, Function(param) True)
                End If
                Return _aceptarFormaCommand
            End Get
        End Property

        ''' <summary>
        ''' Copies the header values, the shape list, brand, model and tracer type into a new
        ''' clsForma. It passes that record through the wait-window helper, then shows a message
        ''' whose icon depends on the returned code, and closes the window in every case.
        ''' </summary>
        Private Sub AceptarForma()
            Dim MensajeValidaciones As String
            Dim CodigoValidaciones As Integer
            Dim formaSeleccionada As New clsForma
            With formaSeleccionada
                .ALTURABOX = pedido.CABFRM.ALT_BOX
                .BISEL = pedido.CABFRM.BISEL
                .CALIBRE = pedido.CABFRM.CALIBRE
                ' Assigns the order's shape list itself, not a copy, so later changes made through
                ' either object are seen by both.
                .listFORMAS = pedido.listFORMAS
                .MARCA = MARCA
                .MONTURA = MODELO
                .PUENTE = pedido.CABFRM.PUENTE
                .TIPO_MONTURA = pedido.CABFRM.TIPO_MONTURA
                ' Only the first reading's tracer is used. Any further readings in the list do not
                ' affect the saved shape.
                .TIPO_TRZDR = lecturasTrazador(0).TRAZADOR
            End With
            ' The message starts empty and the code starts at Integer's default of 0, so unless
            ' the call below writes them, the 0 branch runs and shows an empty message.
            MensajeValidaciones = ""
            ' The 30 and the resource text go to the wait window. The shape record is the only
            ' other non-empty argument here; every other slot is Nothing, "" or False.
            Utilidades.AbrirVentanaEspera _
                (30, Resources.Strings.ventana_espera_busqueda_recetas, CodigoValidaciones, MensajeValidaciones, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", formaSeleccionada, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

            ' Code 0 shows an exclamation box and then refreshes through obtenerMisBiselados. Any
            ' other code only shows an information box, with no refresh.
            If CodigoValidaciones = 0 Then
                MsgBox(MensajeValidaciones, vbExclamation, Resources.Strings.alroza)
                obtenerMisBiselados()
            Else
                MsgBox(MensajeValidaciones, vbInformation, Resources.Strings.alroza)
            End If

            ' Closes the window in both branches, so the user has no chance to retry from this
            ' view after a failed save.
            selfView.Close()
        End Sub

    End Class

    Partial Public Class ViewModelGalleRen
        Inherits ViewModelBase


        ''' <summary>
        ''' The tab window this view model drives. ChangeWorkFlow and ChangeWorkFlowLogin write its
        ''' MainTab directly, so it must be set before either is called.
        ''' </summary>
        Public view As View.GalleRen.GalleRenView
        ''' <summary>
        ''' Set to False at construction and by a logout that returns "OK". No code shown here sets
        ''' it to True.
        ''' </summary>
        Public ConectadoIM As Boolean

        Private _workFlow As Integer
        ''' <summary>
        ''' Holds the service URL from configuration. It stays "" when the setting is absent or
        ''' reading it fails.
        ''' </summary>
        Private sURLVALRIRIA As String = ""
        ''' <summary>
        ''' Created only by the constructor and only when a URL was found. Otherwise it stays
        ''' Nothing, and LogOutDesdeFuera and CargaClientes would fail on their first call to it.
        ''' </summary>
        Private oWS As Cylarel.Midetec.Aplicacion.ValriRia.Service1
        Private _AbiertoLogin As Boolean
        ''' <summary>
        ''' True until the first successful CargaClientes. Together with an empty client list, it
        ''' decides whether the clients are fetched again.
        ''' </summary>
        Private _PrimeraVez As Boolean
        Private _destinatario As String
        Private _oListaFacturas As Cylarel.Midetec.Aplicacion.ValriRia.clsFactura()
        Private _oListaFacturasIM As New List(Of clsFacturaIM)
        Private _oListaClientesIM As New List(Of Cylarel.Midetec.Aplicacion.ValriRia.clsSolicitante)

        Private _oListaAlbaranes As Cylarel.Midetec.Aplicacion.ValriRia.clsFactura()
        Private _FECHA_REC2_LOW As DateTime
        Private _FECHA_REC2_HI As DateTime
        Private _CodigoIM As String
        Private _organizacionIM As String
        Private _canalIM As String
        Private _sectorIM As String
        Private _MailingIM As String

        Private _bonoRenovado As Cylarel.Midetec.Aplicacion.ValriRia.clsBonoRenovado
        Private _PuntosBonosExpandido As Boolean
        Private _ListaPuntosBonos As New List(Of clsDetallePuntosBonoIM)
        Private _FiltroProductoPuntos As String
        Private _FiltroDescripcionPuntos As String
        Private _LogoutCommand As RelayCommand

        ''' <summary>
        ''' Reads the service URL, creates the client if a URL was found, and starts the object
        ''' disconnected with the first client load still pending.
        ''' </summary>
        Public Sub New()

            Try
                ' Any exception from reading the configuration is swallowed, leaving the URL
                ' empty, so the service client is simply not created.
                sURLVALRIRIA = ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
            Catch ex As Exception
            End Try
            ' A missing setting gives Nothing and an empty value gives "". Both skip client
            ' creation.
            If Not String.IsNullOrEmpty(sURLVALRIRIA) Then
                oWS = New Cylarel.Midetec.Aplicacion.ValriRia.Service1
                oWS.Url = sURLVALRIRIA
            End If
            ConectadoIM = False
            _PrimeraVez = True
        End Sub

        Private Function canLogout() As Boolean
            Return True
        End Function
        ''' <summary>
        ''' Runs behind LogoutCommand. On success it returns the tab view to the GalleRen module and
        ''' shows the service's reply. Any other reply only shows a fixed error text.
        ''' </summary>
        Private Sub logout()
            Dim retorno As String = ""
            retorno = LogOutDesdeFuera()
            ' Only the exact reply "OK" counts as success. Any other text, including a differently
            ' cased "ok", takes the error branch.
            If retorno = "OK" Then
                ChangeWorkFlow(Constantes.Modulos.GalleRen)
                MsgBox(retorno)
            Else
                MsgBox("Error en la desconexión")
            End If
        End Sub
        ''' <summary>
        ''' Also callable from outside the view model. It sends the IM code, the address from
        ''' comprobarip() and the language "ES" to the service, and returns the service's reply
        ''' unchanged.
        ''' </summary>
        Public Function LogOutDesdeFuera() As String
            Dim retorno As String = ""
            retorno = oWS.LogoutIM(CodigoIM, comprobarip(), "ES")
            ' The connected flag is cleared only on an exact "OK". After a failed logout the flag
            ' keeps its previous value.
            If retorno = "OK" Then
                ConectadoIM = False
            End If
            Return retorno
        End Function

        Public Property workFlow() As Integer
            Get
                Return Me._workFlow
            End Get
            Set(ByVal value As Integer)
                Me._workFlow = value
                ' Raising the notification lets bindings on workFlow update whenever the workflow
                ' changes.
                Me.OnPropertyChanged("workFlow")
            End Set
        End Property

        ''' <summary>
        ''' The workflow number doubles as the tab index. For example, passing 2 selects the third
        ''' tab of view.MainTab.
        ''' </summary>
        Public Sub ChangeWorkFlow(ByVal pWorkFlow As Integer)
            workFlow = pWorkFlow
            view.MainTab.SelectedIndex = pWorkFlow
        End Sub
        Public Sub ChangeWorkFlowLogin(ByVal pWorkFlow As Integer, ByVal OldWorkflow As Integer)
            workFlow = pWorkFlow
            view.MainTab.SelectedIndex = pWorkFlow
            ' Also records the workflow being left in Model.OldWorkflow.
            Me.Model.OldWorkflow = OldWorkflow
        End Sub

        Public Property AbiertoLogin() As Boolean
            Get
                Return Me._AbiertoLogin
            End Get
            Set(ByVal value As Boolean)
                Me._AbiertoLogin = value
            End Set
        End Property

        ''' <summary>
        ''' Loads the client list for the combos from the service once, using the IM code,
        ''' organisation, channel and sector, which must already be set. Later calls do nothing
        ''' unless the list has been left empty.
        ''' </summary>
        Public Sub CargaClientes()

            ' Or evaluates both sides, so the list is read even on the first call; it starts as an
            ' empty list, not Nothing. If a load returned no clients, Count stays 0 and the next
            ' call asks the service again.
            If _PrimeraVez Or oListaClientesIM.Count = 0 Then

                Dim bEsta As Boolean = True
                If bEsta Then
                    Dim bOutput As Cylarel.Midetec.Aplicacion.ValriRia.respuestaListaSolicitantes
                    Dim oSolicitante As Cylarel.Midetec.Aplicacion.ValriRia.clsSolicitante
                    bOutput = oWS.BuscarListaClientes(CodigoIM, organizacionIM, canalIM, sectorIM, comprobarip, "ES")

                    ' Setting the property to Nothing raises a change notification, so bound
                    ' combos are cleared before the new list arrives.
                    oListaClientesIM = Nothing
                    Dim ListaNueva As New List(Of Cylarel.Midetec.Aplicacion.ValriRia.clsSolicitante)


                    ' Enumerates the service's array directly, so the reply must carry a
                    ' listaSolicitantes array, even an empty one.
                    For Each oSolicitante In bOutput.listaSolicitantes
                        ListaNueva.Add(oSolicitante)
                    Next
                    ' The placeholder entry is added only when real clients exist, so an empty
                    ' reply leaves the combo with no entries at all.
                    If ListaNueva.Count > 0 Then
                        Dim osol As New Cylarel.Midetec.Aplicacion.ValriRia.clsSolicitante
                        osol.CLIENTE = ""
                        osol.NOMBRE = Resources.Strings.selecciona

                        ListaNueva.Add(osol)
                    End If
                    oListaClientesIM = ListaNueva
                    ' Sorts in place by CLIENTE. The placeholder's "" sorts before every non-empty
                    ' code, so for example the codes B01 and A07 end up as "", A07, B01, with the
                    ' placeholder on top.
                    oListaClientesIM.Sort(Function(x, y) (x.CLIENTE).CompareTo(y.CLIENTE))
                    _PrimeraVez = False
                End If
            End If


        End Sub


#Region "Grafico Valores por Línea"
        ''' <summary>
        ''' Chart points as label and Int16 value pairs. Values are limited to the range -32768 to
        ''' 32767.
        ''' </summary>
        Private _ListaValoresLinea As List(Of KeyValuePair(Of String, Int16))

        Public Property ListaValoresLinea() As List(Of KeyValuePair(Of String, Int16))
            Get
                Return Me._ListaValoresLinea
            End Get
            Set(ByVal value As List(Of KeyValuePair(Of String, Int16)))
                Me._ListaValoresLinea = value
                Me.OnPropertyChanged("ListaValoresLinea")
            End Set
        End Property

#End Region

#Region "Graficos de Evolución por Producto"
        ''' <summary>
        ''' One inner list of label and value pairs for each progressive-product chart. The
        ''' monofocal and supplement lists below hold their own charts in the same form.
        ''' </summary>
        Private _ListaListasGraficosProgresivos As List(Of List(Of KeyValuePair(Of String, Int16)))

        Public Property ListaListasGraficosProgresivos() As List(Of List(Of KeyValuePair(Of String, Int16)))
            Get
                Return Me._ListaListasGraficosProgresivos
            End Get
            Set(ByVal value As List(Of List(Of KeyValuePair(Of String, Int16))))
                Me._ListaListasGraficosProgresivos = value
                Me.OnPropertyChanged("ListaListasGraficosProgresivos")
            End Set
        End Property

        Private _titulosProgresivos As List(Of String)
        Public Property titulosProgresivos() As List(Of String)
            Get
                Return Me._titulosProgresivos
            End Get
            Set(ByVal value As List(Of String))
                Me._titulosProgresivos = value
                Me.OnPropertyChanged("titulosProgresivos")
            End Set
        End Property


        Private _ListaListasGraficosMonofocales As List(Of List(Of KeyValuePair(Of String, Int16)))

        Public Property ListaListasGraficosMonofocales() As List(Of List(Of KeyValuePair(Of String, Int16)))
            Get
                Return Me._ListaListasGraficosMonofocales
            End Get
            Set(ByVal value As List(Of List(Of KeyValuePair(Of String, Int16))))
                Me._ListaListasGraficosMonofocales = value
                Me.OnPropertyChanged("ListaListasGraficosMonofocales")
            End Set
        End Property

        Private _titulosMonofocales As List(Of String)
        Public Property titulosMonofocales() As List(Of String)
            Get
                Return Me._titulosMonofocales
            End Get
            Set(ByVal value As List(Of String))
                Me._titulosMonofocales = value
                Me.OnPropertyChanged("titulosMonofocales")
            End Set
        End Property

        Private _ListaListasGraficosSuplementos As List(Of List(Of KeyValuePair(Of String, Int16)))

        Public Property ListaListasGraficosSuplementos() As List(Of List(Of KeyValuePair(Of String, Int16)))
            Get
                Return Me._ListaListasGraficosSuplementos
            End Get
            Set(ByVal value As List(Of List(Of KeyValuePair(Of String, Int16))))
                Me._ListaListasGraficosSuplementos = value
                Me.OnPropertyChanged("ListaListasGraficosSuplementos")
            End Set
        End Property

        Private _titulosSuplementos As List(Of String)
        Public Property titulosSuplementos() As List(Of String)
            Get
                Return Me._titulosSuplementos
            End Get
            Set(ByVal value As List(Of String))
                Me._titulosSuplementos = value
                Me.OnPropertyChanged("titulosSuplementos")
            End Set
        End Property

#End Region

#Region "Detalle Facturación"
        'Destinatario
        Public Property Destinatario() As String
            Get
                Return _destinatario
            End Get
            Set(ByVal value As String)
                _destinatario = value
                Me.OnPropertyChanged("Destinatario")
            End Set
        End Property
        ''' <summary>
        ''' Builds a new list on every read. Its three entries always come in the order all, credit,
        ''' charge, so index 0 is the no-filter choice.
        ''' </summary>
        Public ReadOnly Property TipologiaFacturas() As List(Of String)
            Get
                Dim l As New List(Of String)
                l.Add(Resources.Strings.todo)
                l.Add(Resources.Strings.abono)
                l.Add(Resources.Strings.cargo)
                Return l
            End Get
        End Property

        Public Property oListaFacturas() As Cylarel.Midetec.Aplicacion.ValriRia.clsFactura()
            Get
                Return Me._oListaFacturas
            End Get
            Set(ByVal value As Cylarel.Midetec.Aplicacion.ValriRia.clsFactura())
                Me._oListaFacturas = value
                Me.OnPropertyChanged("oListaFacturas")
            End Set
        End Property

        Public Property oListaFacturasIM() As List(Of clsFacturaIM)
            Get
                Return Me._oListaFacturasIM
            End Get
            Set(ByVal value As List(Of clsFacturaIM))
                Me._oListaFacturasIM = value
                Me.OnPropertyChanged("oListaFacturasIM")
            End Set
        End Property

        Public Property oListaClientesIM() As List(Of Cylarel.Midetec.Aplicacion.ValriRia.clsSolicitante)
            Get
                Return Me._oListaClientesIM
            End Get
            Set(ByVal value As List(Of Cylarel.Midetec.Aplicacion.ValriRia.clsSolicitante))
                Me._oListaClientesIM = value
                Me.OnPropertyChanged("oListaClientesIM")
            End Set
        End Property

        Public Property oListaAlbaranes() As Cylarel.Midetec.Aplicacion.ValriRia.clsFactura()
            Get
                Return Me._oListaAlbaranes
            End Get
            Set(ByVal value As Cylarel.Midetec.Aplicacion.ValriRia.clsFactura())
                Me._oListaAlbaranes = value
                Me.OnPropertyChanged("oListaAlbaranes")
            End Set
        End Property



        Public Property FECHA_REC2_LOW() As DateTime
            Get
                Return Me._FECHA_REC2_LOW
            End Get
            Set(ByVal value As DateTime)
                Me._FECHA_REC2_LOW = value
                Me.OnPropertyChanged("FECHA_REC2_LOW")
            End Set
        End Property

        Public Property FECHA_REC2_HI() As DateTime
            Get
                Return Me._FECHA_REC2_HI
            End Get
            Set(ByVal value As DateTime)
                Me._FECHA_REC2_HI = value
                Me.OnPropertyChanged("FECHA_REC2_HI")
            End Set
        End Property

        ''' <summary>
        ''' Concatenating with "" turns a Nothing code into "", so the service calls always get a
        ''' string. This setter, like the organisation, channel and sector setters, raises no change
        ''' notification.
        ''' </summary>
        Public Property CodigoIM() As String
            Get
                Return "" & Me._CodigoIM
            End Get
            Set(ByVal value As String)
                Me._CodigoIM = value
            End Set
        End Property

        Public Property organizacionIM() As String
            Get
                Return Me._organizacionIM
            End Get
            Set(ByVal value As String)
                Me._organizacionIM = value
            End Set
        End Property
        Public Property canalIM() As String
            Get
                Return Me._canalIM
            End Get
            Set(ByVal value As String)
                Me._canalIM = value
            End Set
        End Property

        Public Property sectorIM() As String
            Get
                Return Me._sectorIM
            End Get
            Set(ByVal value As String)
                Me._sectorIM = value
            End Set
        End Property

        Public Property MailingIM() As String
            Get
                Return Me._MailingIM
            End Get
            Set(ByVal value As String)
                Me._MailingIM = value
                Me.OnPropertyChanged("MailingIM")
            End Set
        End Property

        Public Property bonoRenovado() As Cylarel.Midetec.Aplicacion.ValriRia.clsBonoRenovado
            Get
                Return Me._bonoRenovado
            End Get
            Set(ByVal value As Cylarel.Midetec.Aplicacion.ValriRia.clsBonoRenovado)
                Me._bonoRenovado = value
                Me.OnPropertyChanged("bonoRenovado")
            End Set
        End Property

#End Region

#Region "Detalle Puntos de Bono"
        ''' <summary>
        ''' Raises a change notification so the bound points panel can follow this flag.
        ''' </summary>
        Public Property PuntosBonosExpandido() As Boolean
            Get
                Return Me._PuntosBonosExpandido
            End Get
            Set(ByVal value As Boolean)
                Me._PuntosBonosExpandido = value
                Me.OnPropertyChanged("PuntosBonosExpandido")
            End Set
        End Property

        ''' <summary>
        ''' Holds the points detail shown on screen. The print command checks
        ''' ListaPuntosBonosParaImprimir instead, so only that list decides whether printing is
        ''' enabled.
        ''' </summary>
        Public Property ListaPuntosBonos() As List(Of clsDetallePuntosBonoIM)
            Get
                Return Me._ListaPuntosBonos
            End Get
            Set(ByVal value As List(Of clsDetallePuntosBonoIM))
                Me._ListaPuntosBonos = value
                Me.OnPropertyChanged("ListaPuntosBonos")
            End Set
        End Property


        Public Property FiltroProductoPuntos() As String
            Get
                Return Me._FiltroProductoPuntos
            End Get
            Set(ByVal value As String)

                Me._FiltroProductoPuntos = value
                Me.OnPropertyChanged("FiltroProductoPuntos")
            End Set
        End Property

        Public Property FiltroDescripcionPuntos() As String
            Get
                Return Me._FiltroDescripcionPuntos
            End Get
            Set(ByVal value As String)
                Me._FiltroDescripcionPuntos = value
                Me.OnPropertyChanged("FiltroDescripcionPuntos")
            End Set
        End Property

        ''' <summary>
        ''' The client chosen in the Bonos screen: the chart's and the points' client combos both
        ''' bind to it, so the points are looked up for the client the chart shows.
        ''' </summary>
        Private _ClienteSeleccionado As Cylarel.Midetec.Aplicacion.ValriRia.clsSolicitante
        Public Property ClienteSeleccionado() As Cylarel.Midetec.Aplicacion.ValriRia.clsSolicitante
            Get
                Return Me._ClienteSeleccionado
            End Get
            Set(ByVal value As Cylarel.Midetec.Aplicacion.ValriRia.clsSolicitante)
                Me._ClienteSeleccionado = value
                Me.OnPropertyChanged("ClienteSeleccionado")
            End Set
        End Property

        Private _BonoSeleccionado As Cylarel.Midetec.Aplicacion.ValriRia.clsBonoCli
        Public Property BonoSeleccionado() As Cylarel.Midetec.Aplicacion.ValriRia.clsBonoCli
            Get
                Return Me._BonoSeleccionado
            End Get
            Set(ByVal value As Cylarel.Midetec.Aplicacion.ValriRia.clsBonoCli)
                Me._BonoSeleccionado = value
                Me.OnPropertyChanged("BonoSeleccionado")
            End Set
        End Property

#End Region

#Region "Commands"
        Public ReadOnly Property LogoutCommand() As ICommand
            Get
                If _LogoutCommand Is Nothing Then
                    ' Lazily created. canLogout always returns True, so logout is always enabled,
                    ' even when the service client was never created.
                    _LogoutCommand = New RelayCommand(AddressOf logout, Function(param) canLogout())
                End If
                Return _LogoutCommand
            End Get
        End Property
        ''' <summary>
        ''' True only when the invoice list exists and holds at least one entry. Nothing or an empty
        ''' list disables printing.
        ''' </summary>
        Private Function canPrintList() As Boolean
            If Not oListaFacturasIM Is Nothing Then
                ' Select with an identity function returns the same items, so this count equals
                ' the list's Count.
                If oListaFacturasIM.Select(Function(p) p).Count > 0 Then
                    Return True
                End If
            End If
            Return False
        End Function
#End Region

        Private _imprimirListadoFacturasCommand As RelayCommand

        ''' <summary>
        ''' Opens the invoice list report as a modal dialog, with this view model as its
        ''' DataContext, so the report binds to the same invoice properties the screen uses.
        ''' </summary>
        Private Sub ImprimirListadoFacturas()
            Dim PrevisualizacionFacturas As Reporting.PrevisualizacionFacturas
            PrevisualizacionFacturas = New Reporting.PrevisualizacionFacturas(Enumeraciones.eTipoReport.eListaFacturas)
            PrevisualizacionFacturas.DataContext = Me
            PrevisualizacionFacturas.ShowDialog()
        End Sub

        Public ReadOnly Property ImprimirListadoFacturasCommand() As ICommand
            Get
                If _imprimirListadoFacturasCommand Is Nothing Then
                    _imprimirListadoFacturasCommand = New RelayCommand(AddressOf ImprimirListadoFacturas, Function(param) canPrintList())
                End If
                Return _imprimirListadoFacturasCommand
            End Get
        End Property


        Private _imprimirListadoPuntosBonosCommand As RelayCommand

        ''' <summary>
        ''' Same rule as canPrintList, applied to the list prepared for printing: it must be
        ''' non-Nothing and non-empty.
        ''' </summary>
        Private Function canPrintListaPuntosBonos() As Boolean
            If Not ListaPuntosBonosParaImprimir Is Nothing Then
                If ListaPuntosBonosParaImprimir.Select(Function(p) p).Count > 0 Then
                    Return True
                End If
            End If
            Return False
        End Function

        Public ReadOnly Property ImprimirListadoPuntosBonosCommand() As ICommand
            Get
                If _imprimirListadoPuntosBonosCommand Is Nothing Then
                    _imprimirListadoPuntosBonosCommand = New RelayCommand(AddressOf ImprimirListadoPuntosBonos, Function(param) canPrintListaPuntosBonos())
                End If
                Return _imprimirListadoPuntosBonosCommand
            End Get
        End Property

        ''' <summary>
        ''' Opens the bono points report modally, passing the client and bono strings from
        ''' ClienteDetallePuntos and BonoDetallePuntos. These must be set beforehand, because the
        ''' report receives whatever they hold at this moment.
        ''' </summary>
        Public Sub ImprimirListadoPuntosBonos()
            Dim Producto As String = ""
            Dim Bono As String = ""
            Dim PrevisualizacionPuntosBonos As Reporting.PrevisualizacionPuntosBonos

            PrevisualizacionPuntosBonos = New Reporting.PrevisualizacionPuntosBonos(Enumeraciones.eTipoReport.eListaDetallePuntosBonos, ClienteDetallePuntos, BonoDetallePuntos)
            ' The report also gets this view model as its DataContext, so it can bind to
            ' ListaPuntosBonosParaImprimir and the other properties.
            PrevisualizacionPuntosBonos.DataContext = Me
            PrevisualizacionPuntosBonos.ShowDialog()
        End Sub

        ''' <summary>
        ''' Starts as an empty list, so the print check never meets Nothing before something assigns
        ''' this property.
        ''' </summary>
        Private _ListaPuntosBonosParaImprimir As New List(Of clsDetallePuntosBonoIM)

        Public Property ListaPuntosBonosParaImprimir() As List(Of clsDetallePuntosBonoIM)
            Get
                Return Me._ListaPuntosBonosParaImprimir
            End Get
            Set(ByVal value As List(Of clsDetallePuntosBonoIM))
                Me._ListaPuntosBonosParaImprimir = value
                Me.OnPropertyChanged("ListaPuntosBonosParaImprimir")
            End Set
        End Property


        ''' <summary>
        ''' The client and bono strings used only as arguments to the points report. Their setters
        ''' raise no change notification, so bindings are not told when these values change.
        ''' </summary>
        Private _ClienteDetallePuntos As String
        Public Property ClienteDetallePuntos() As String
            Get
                Return Me._ClienteDetallePuntos
            End Get
            Set(ByVal value As String)
                Me._ClienteDetallePuntos = value
            End Set
        End Property

        Private _BonoDetallePuntos As String
        Public Property BonoDetallePuntos() As String
            Get
                Return Me._BonoDetallePuntos
            End Get
            Set(ByVal value As String)
                Me._BonoDetallePuntos = value
            End Set
        End Property

    End Class
End Namespace
