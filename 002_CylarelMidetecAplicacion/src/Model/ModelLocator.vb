Imports System.Configuration
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace Model
''' <summary>
''' The session: who is signed in, what the lab sent for them, the order in hand and the flags the
''' screens share. GetInstance gives the one instance every screen and module reads; views that
''' create it in XAML get an instance of their own. It holds no WPF type: styles and view-model
''' references are kept As Object, so the service layer loads without WPF.
''' </summary>
Public Class ModelLocator
    Inherits Bindable

    Private Shared ReadOnly _instance As New ModelLocator()

    Public Shared Function GetInstance() As ModelLocator
        Return _instance
    End Function

    ''' <summary>The session instance, for XAML that binds to it through x:Static.</summary>
    Public Shared ReadOnly Property Instance As ModelLocator
        Get
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' Mode (ALROZA, SOLNELOR, ALROZAFFS, COTSA) comes from the appSettings key "Mode". The offer
    ''' timer runs the offer download and the promotions timer reloads the promotions.
    ''' </summary>
    Public Sub New()
        Mode = ConfigurationManager.AppSettings("Mode")
        AddHandler tTimer.Elapsed, Sub(sender, e) descargarOferta()
        AddHandler tTimerPromos.Elapsed, Sub(sender, e) Modulos.Utilidades.DescarregaLlistaPromos()
    End Sub

#Region "Sesión"
    Public Property Mode As String

    Public ReadOnly Property bEsAlrozaFFS As Boolean
        Get
            Return Mode = "ALROZAFFS"
        End Get
    End Property
    Public Property Lenguaje As String = ""
    Public Property ci As Globalization.CultureInfo
    Public Property Cliente As New clsCliente
    Public Property AreaVenta As New clsClienteAreaVenta
    Public Property DatosConfig As New clsClienteDatos
    Public Property LOGOTIPO As String = ""
    Public Property VersionTrabajo As String = ""
    Public Property version_aplicacion_No_network As String = ""
    Public Property FechaOferta As String = ""
    Public Property OfertaEnCloud As Boolean
    Public Property bParamEsCylarelMediCare As Boolean
    Public Property bParamEsCylarelMediCareOFT As Boolean
    Public Property bTieneQueCambiarContrasenya As Boolean
    Public Property VerPedidoRapido As Boolean
    Public Property TRAZADORES As New List(Of INFO_AGENTESTRAZADOR)
    Public Property TablaConfiguracionPantallasFFS As DataTable
    Public Property sConPrisma As String = ""
    Public Property sRutaPrintingOT As String = ""
    Public Property oList As New List(Of String)
    Public Property dFecInicial As String = ""
    Public Property dFecFinal As String = ""
    Public Property dFecHasta As String = ""
#End Region

#Region "Proxy"
    Public Property sDireccionProxy As String = ""
    Public Property sUsuarioProxy As String = ""
    Public Property sPasswordProxy As String = ""
    Public Property bGuardarCredenciales As Boolean
#End Region

#Region "Oferta"
    Public Property tTimer As New Timers.Timer(900000)
    Public Property estaDescargandoOferta As Boolean
    ''' <summary>True until this session has saved a downloaded offer to a file of its own.</summary>
    Public Property bInstalaNuevaOferta As Boolean = True
    ''' <summary>False forces the next download whatever the offer date.</summary>
    Public Property bEnableBotonForzarDescarga As Boolean = True
    Public Property bMuestraAvisoCargandoOferta As Boolean
    Public Property sMuestraAvisoCargandoOferta As String = ""
    Public Property listaFormas As New List(Of clsZFORMAS)
    Public Property listaMarcaMonturas As New List(Of clsZES_INET_MARCAS)
    Public Property listaMarcaMonturasSegundaGafa As New List(Of clsZGAFAS)
    Public Property listaMarcaMonturasCLIPS As New List(Of clsZGAFAS)
    Public Property listaMisBiselados As New clsFormasLista
    Public Property bVerDisponibilidad As Boolean
#End Region

#Region "Pedido"
    Public Property pedido As New clsPedido
    Public Property pedidoAComparar As clsPedido
    Private _listaPedidosCesta As New List(Of clsPedidoEnCesta)
    ''' <summary>
    ''' The basket. Its code replaces the list rather than changing it, so the basket grid
    ''' (dtgCestaPedidos) follows each new list.
    ''' </summary>
    Public Property listaPedidosCesta As List(Of clsPedidoEnCesta)
        Get
            Return _listaPedidosCesta
        End Get
        Set(ByVal value As List(Of clsPedidoEnCesta))
            _listaPedidosCesta = value
            OnPropertyChanged("listaPedidosCesta")
        End Set
    End Property
    Public Property listaHilosPedidosCesta As New List(Of ValuePair)
    Public Property listaLentesStock As New List(Of clsLenteStock)
    Public Property oTablaFormatoErrores As DataTable
    Public Property iContadorEnvios As Integer
    Public Property iNumeroPedidoSecuencial As Integer
    Public Property PasoSegundaReceta As String = ""
    Public Property Ref_Original As String = ""
    Public Property Esf_Original_OD As String = ""
    Public Property Esf_Original_OI As String = ""
    Public Property Cil_Original_OD As String = ""
    Public Property Cil_Original_OI As String = ""
    Public Property Eje_Original_OD As String = ""
    Public Property Eje_Original_OI As String = ""
    Public Property Adicion_Original_OD As String = ""
    Public Property Adicion_Original_OI As String = ""
    Public Property sPuenteOriginal As String = ""
    Public Property sTituloPuenteOriginal As String = ""
    Public Property sTituloPuenteModificado As String = ""
    Public Property sMensajeAMostrar As String = ""
    Public Property bBorrarPedido As Boolean
    Public Property bMuestraMensaje As Boolean
    Public Property bVieneDeComparar As Boolean
    Public Property VieneDeDuplicar As Boolean
    Public Property HayMontajeEnCesta As Boolean
    Public Property AlertIsExpanded As Boolean
    Public Property CestaIsExpanded As Boolean
    Public Property bMonTyBiselAbierto As Boolean
    Public Property bDatosPosicionUsoEnComparar As Boolean
    Public Property bDatosPosicionUsoEnPrincipal As Boolean
    Public Property bEnableValoresPorDefecto As Boolean
    Public Property bMuestraValoresPorDefecto As Boolean
    Public Property bHiHaValorsPerDefecte As Boolean
    Public Property bMuestraCBXPosicionUso As Boolean
    Public Property bMuestraGraduacionResultante As Boolean
#End Region

#Region "Listas de pedidos, recetas y devoluciones"
    Public Property PedidosListaInicio As New clsPedidosLista
    Public Property PedidosListaBusqueda As New clsPedidosLista
    Public Property RecetasListaBusqueda As New clsRecetasLista
    Public Property DevolucionesListaBusqueda As New clsDevolucionesLista
    Public Property MotivosLista As New clsMotivosLista
    Public Property DevolucionesListaMotivos As New List(Of clsZES_IT_MOT_DEVOL)
    Public Property listaDevolucionesCesta As New List(Of clsZES_IT_LIST_DEVOL)
    Public Property PedidoRecogida As String = ""
#End Region

#Region "Promociones y bonos"
    Public Property tTimerPromos As New Timers.Timer(3600000)
    Public Property ListaTodasLasPromos As New List(Of clsZUNL_PROM_PROMO)
    Public Property ListaPromos As New List(Of clsZUNL_PROM_PROMO)
    Public Property DetallePromo As New clsZUNL_PROM_PROMO
    Public Property ListaPromosPremios As New List(Of clsZES_PROM_PREMIOS)
    Public Property datosGeneradores As New List(Of clsZES_PROM_PROD)
    Public Property datosPremios As New List(Of clsZES_PROM_PROD)
    Public Property datosGeneradoresFiltrados As New List(Of clsZES_PROM_PROD)
    Public Property datosPremiosFiltrados As New List(Of clsZES_PROM_PROD)
    Public Property PREMIO_ESCOGIDO As clsZES_PROM_PREMIOS
    Public Property TIENE_PROMOCIONES_ACTIVAS As String = ""
    Public Property TIENE_PROMOS_CON_PREMIOS As Boolean
    Public Property SOLO_PREMIOS As Boolean
    Public Property SOLO_PROMOCIONES_ACTIVAS As Boolean
    Public Property SOLO_PROMO_ESCOGIDA As String = ""
    Public Property PrimerPedidoParaPremio_jerga_OD As String = ""
    Public Property PrimerPedidoParaPremio_jerga_OI As String = ""
    Public Property PrimerPedidoParaPremio_Fotocromico As String = ""
    Public Property PrimerPedidoParaPremio_Coloracion As String = ""
    Public Property PrimerPedidoParaPremio_Color As String = ""
    Public Property PrimerPedidoParaPremio_Tono As String = ""
    Public Property VerGuiaPromociones As Boolean
    Public Property EsPrimeraVezGuiaPromociones As Boolean
    Public Property bEstaPendienteGrabarFavoritos As Boolean
    Public Property ListaBonos As ValriRia.clsBono()
    Public Property ListaBonosCli As ValriRia.clsBonoCli()
    Public Property ListaBonosIM As ValriRia.clsBono()
    Public Property ListaBonosCliIM As ValriRia.clsBonoCli()
    Public Property BanerARenovar As Integer
    Public Property VieneDeRenovarBono As Boolean
    Public Property BanerMostradoInicio As Integer
    Public Property BanerMostradoConfiguracion As Integer
    Public Property BanerMostradodatosbasicos1 As Integer
    Public Property BanerMostradodatosbasicos2 As Integer
    Public Property BanerMostradodatosbasicos3 As Integer
    Public Property BanerMostradoPaso2 As Integer
    Public Property CondicionParaMostrarBannerInicio As String = ""
    Public Property CondicionParaMostrarBannerdatosbasicos1 As String = ""
    Public Property CondicionParaMostrarBannerdatosbasicos2 As String = ""
    Public Property CondicionParaMostrarBannerdatosbasicos3 As String = ""
    Public Property TextoAMostrar_dias_BannerInicio As String = ""
    Public Property TextoAMostrar_Puntos_BannerInicio As String = ""
    Public Property TextoAMostrar_dias_Bannerdatosbasicos1 As String = ""
    Public Property TextoAMostrar_dias_Bannerdatosbasicos2 As String = ""
    Public Property TextoAMostrar_dias_Bannerdatosbasicos3 As String = ""
    Public Property TextoAMostrar_Puntos_MostrarBannerdatosbasicos1 As String = ""
    Public Property TextoAMostrar_Puntos_MostrarBannerdatosbasicos2 As String = ""
    Public Property TextoAMostrar_Puntos_MostrarBannerdatosbasicos3 As String = ""
#End Region

#Region "GalleRen"
    Public Property CodigoIM As String = ""
    Public Property organizacionIM As String = ""
    Public Property canalIM As String = ""
    Public Property sectorIM As String = ""
    Public Property MailingIM As String = ""
    Public Property OldWorkflow As Integer
    Private _mensaje_ayuda_gestora As String = ""
    ''' <summary>
    ''' The help line under the main window (txtSoporte), set by each tab as it takes focus.
    ''' </summary>
    Public Property mensaje_ayuda_gestora As String
        Get
            Return _mensaje_ayuda_gestora
        End Get
        Set(ByVal value As String)
            _mensaje_ayuda_gestora = value
            OnPropertyChanged("mensaje_ayuda_gestora")
        End Set
    End Property
    Public Property mensaje_ayuda_gestora_galleren As String = ""
    Public Property mensaje_ayuda_gestora_galleren_parte1 As String = ""
    Public Property mensaje_ayuda_gestora_galleren_parte2 As String = ""
    Public Property mensaje_ayuda_gestora_galleren_parte3 As String = ""
    Public Property mensaje_ayuda_gestora_galleren_parte4 As String = ""
    Public Property mensaje_ayuda_gestora_galleren_parte5 As String = ""
    Public Property mensaje_ayuda_gestora_galleren_parte6 As String = ""
#End Region

#Region "Vistas"
    ' View models the screens hand to each other; callers call them late-bound.
    Public Property DataContextMainView As Object
    Public Property DataContextMisPedidos As Object
    Public Property DataContextDevolucionesView As Object
    Public Property DataContextGalleRen As Object
    ' Styles copied from template controls, put back on controls to mark or clear an error.
    Public Property oStyle_txtCylarel As Object
    Public Property oStyle_txtCylarel_Error As Object
    Public Property oStyle_ComboBox As Object
    Public Property oStyle_ComboBox_Error As Object
    Public Property oStyle_AutoComboBox As Object
    Public Property oStyle_AutoComboBox_Error As Object
    Public Property oStyle_numStepper As Object
    Public Property oStyle_numStepper_Error As Object
#End Region

    ''' <summary>
    ''' Starts the offer download in the background unless one is already running. The download
    ''' clears estaDescargandoOferta and restarts tTimer when it ends.
    ''' </summary>
    Public Sub descargarOferta()
        SyncLock Me
            If estaDescargandoOferta Then Return
            estaDescargandoOferta = True
        End SyncLock
        Dim hilo As New Threading.Thread(AddressOf Modulos.Utilidades.ActualizarOfertaOFFLine)
        hilo.SetApartmentState(Threading.ApartmentState.STA)
        hilo.IsBackground = True
        hilo.Start()
    End Sub

    ''' <summary>
    ''' Applies TablaConfiguracionPantallasFFS to a screen: every row whose PANTALLA is the screen's
    ''' class name or "*" and whose VISIBLE is "N" collapses the element named NOMBRE_CONTROL inside
    ''' contenedor. Names the screen does not hold are skipped.
    ''' </summary>
    Public Sub fVisible(ByVal pantalla As Object, ByVal contenedor As Object)
        If TablaConfiguracionPantallasFFS Is Nothing Then Return
        Dim sPantalla As String = pantalla.GetType().Name.ToUpper()
        For Each fila As DataRow In TablaConfiguracionPantallasFFS.Rows
            Dim sFila As String = ("" & fila("PANTALLA").ToString()).Trim().ToUpper()
            If (sFila = sPantalla OrElse sFila = "*") AndAlso ("" & fila("VISIBLE").ToString()).Trim().ToUpper() = "N" Then
                Dim elemento As System.Windows.UIElement = TryCast(contenedor.FindName(fila("NOMBRE_CONTROL").ToString().Trim()), System.Windows.UIElement)
                If elemento IsNot Nothing Then elemento.Visibility = System.Windows.Visibility.Collapsed
            End If
        Next
    End Sub

End Class
End Namespace
