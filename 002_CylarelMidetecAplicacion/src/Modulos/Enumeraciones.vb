' Defines shared constants and Integer-backed enumerations: language codes, result and error
' codes, service identifiers, window and tab indices, and kinds of database operation, bevel, lens
' and report. Several enums take their values from eServicios or eErrores members at compile time,
' so renumbering a member there also renumbers the members that depend on it. Some enums give two
' names the same value, and such names cannot be told apart at run time.
Namespace Modulos

Public Module Enumeraciones

    ''' <summary>
    ''' These are String constants, not enum members, so they are compared as text rather than by
    ''' number.
    ''' </summary>
    Public Const LENGUAJE_IU_CASTELLANO As String = "ES"
    Public Const LENGUAJE_IU_PORTUGUES As String = "PT"
    Public Const LENGUAJE_IU_FRANCES As String = "FR"
    Public Const LENGUAJE_IU_INGLES As String = "EN"

    ''' <summary>
    ''' Local results use zero for success and negatives for failures. 20 and the HTTP codes are
    ''' positive, so a test such as value &lt; 0 does not catch 403 or 407.
    ''' </summary>
    Public Enum eErrores As Integer
        enumOK = 0
        enumERROR = -1
        enumEXCEPCION = -2
        enumNULO = -3
        enumReinicioContrasenya = 20
        ' HTTP 407 (proxy authentication required) and 403 (forbidden, certificates) from a call.
        enumERRORPROXY = 407
        enumERRORCERTIFICADOS = 403
        enumERROR407 = 407
        enumERROR403 = 403
    End Enum

    ''' <summary>
    ''' The result of a service function as NoticiaEmergenteView reads it: NO_ERROR is enumOK.
    ''' </summary>
    Public Enum GenericError As Integer
        NO_ERROR = eErrores.enumOK
    End Enum

    ''' <summary>
    ''' Shares 0 and -1 with enumOK and enumERROR, but it is a separate type, so comparing against
    ''' eErrores needs a cast.
    ''' </summary>
    Public Enum eResultadoWCF As Integer
        rwcfOK = 0
        rwcfKO = -1
        rwcf2 = -2
        rwcNoPermitido = -3
        rwcf4 = -4
        rwcf5 = -5
    End Enum

    ''' <summary>
    ''' 0, -1 and -2 follow eErrores. The other codes run from 500 to 536 with gaps, plus 20.
    ''' </summary>
    Public Enum eRetBAPI_CUSTOMER_CHECKPASS_INET As Integer
        rBAPICheckPass_OK = 0
        rBAPICheckPass_ErrorDesconocido = -1
        rBAPICheckPass_ErrorEjecucionBAPI = -2
        rBAPICheckPass_UsuarioInternetNoExiste = 500
        rBAPICheckPass_UsuarioInternetYaExiste = 501
        rBAPICheckPass_UsuarioInternetBloqueado = 502
        ''' <summary>
        ''' Bloqueado and DeudorInexistente are both 502. A result of 502 matches both names, and a
        ''' Select Case that lists both runs only the first matching branch.
        ''' </summary>
        rBAPICheckPass_DeudorInexistente = 502
        rBAPICheckPass_ClaveAccesoIncorrecta = 503
        rBAPICheckPass_ClavesAccesoNoCoinciden = 504
        rBAPICheckPass_IntroducirNuevaClaveAcceso = 505
        rBAPICheckPass_IDAccionNoValido = 520
        rBAPICheckPass_ErrorGenerarClaveAcceso = 521
        rBAPICheckPass_UsuarioNoExisteRegistroMaestro = 522
        rBAPICheckPass_CaracteresNoPermitidosClaveAcceso = 523
        rBAPICheckPass_SignoInterrogacionNoPermitidoClaveAcceso = 524
        rBAPICheckPass_IncorrectaClaveAccesoMinimoCaracteres = 525
        rBAPICheckPass_PrimerosCaracteresDiferentesClaveAcceso = 526
        rBAPICheckPass_PrimerosCaracteresNoPermitidosClaveAcceso = 527
        rBAPICheckPass_ClaveAccesoNoPermitidas = 528
        rBAPICheckPass_UsuarioInternetNoIniciado = 529
        rBAPICheckPass_TipoUsuarioNoValido = 530
        rBAPICheckPass_PeriodoValidezExcedidoUsuarioInternet = 536
        ''' <summary>
        ''' Holds the same number, 20, as eErrores.enumReinicioContrasenya, so a value cast from one
        ''' enum compares equal to the other.
        ''' </summary>
        rBAPICheckPass_DebeReiniciarContraseña = 20
    End Enum

    ''' <summary>
    ''' Codes are grouped in ranges, for example 100 to 116 for the Descarga members and 121 to 131
    ''' for the GuardaDatos members. Because of the gaps, a loop from the lowest to the highest code
    ''' also reaches numbers that have no member, such as 25.
    ''' </summary>
    Public Enum eServicios As Integer
        eLogin = 0
        eAreaVenta = 1
        eActualizacionOferta_conServicio = 2
        eActualizacionOferta_sinServicio = 3
        eConfiguracion = 4
        eConfiguracionGuardar = 5
        eCambioPassword = 6
        eCorreo = 7
        eListaClientes = 8
        eObtenerDatosClienteIntegrados = 9
        ePedidos = 10
        ePedidosBusqueda = 11
        ePedidosActualizar = 12
        ePedidosEnviar = 13
        ePedidosRevisar = 14
        ePedidosRecuperar = 15
        ePedidosComparar = 16
        ePedidosBorrar = 17
        ePedidosConsultaAnulabilidad = 18
        ePedidosSolicitarRecogida = 19
        eRecetas = 20
        eRecetasBusqueda = 21
        eRecetasBorrado = 22
        eRecetasSalvar = 23
        eRecetasEnvio = 24
        eFormasGuardar = 30
        eFormasBorrar = 31
        eVerificaConexionTrazador = 40
        eLecturasTrazador = 41
        eObtenerJobTrazador = 42
        eObtenerUltimaLectura = 43
        eLecturasJalmeNia = 44
        eObtenerJobJalmeNia = 45
        eDestinatarios = 50
        eMonturas = 51
        eMisBiselados = 52
        eMonturasSegundaGafa = 60
        eComprobarDispSegundaGafa = 61
        eGetFormaFromImagen = 70
        ePantallaDeEspera = 80
        eDescargaTablaProductos = 100
        eDescargaTablaOMAS = 101
        eDescargaOMA = 102
        eDescargaTablaPeticiones = 103
        eDescargaTablaAnillas = 104
        eDescargaTablaMarcasLaser = 105
        eDescargaTablaMarcasLaserProducto = 106
        eDescargaTablaMacrosTalla = 107
        eDescargaTablaEspesores = 108
        eDescargaTablaEspesoresBorde = 109
        eDescargaConfiguracion = 110
        eDescargaTablaSemiterminados = 111
        eDescargaTablaSTFamilia = 112
        eDescargaTablaProductoFamilia = 113
        eDescargaTablaConfiguracionOMA = 114
        eDescargaTablaConfiguracionPantallas = 115
        edescargaTablaClienteRawMaterial = 116
        eGuardaDatosAnillas = 121
        eGuardaDatosMacros = 122
        eGuardaDatosSemiterminados = 123
        eGuardaDatosProductos = 124
        eGuardaDatosLaser = 125
        eGuardaDatosEspesores = 126
        eGuardaDatosEspesoresBorde = 127
        eGuardaDatosSTFamilia = 128
        eGuardaDatosProductoFamilia = 129
        eGuardaDatosSTFabricante = 130
        eGuardaDatosOMAPersonalizada = 131
        eConsultaBasesFFS = 140
        eConsultaMacrosTalla = 141
        eConsultaIndiceNormalizado = 142
        eConsultaCredito = 143
        eGuardaMailMiBuzon = 150
        eGuardarAceptarCondiciones = 151
        eGuardaFavoritos = 160
        eCasos = 170
        eCasosBusqueda = 171
        eCasosBorrar = 172
        eCasosBusquedaOFT = 173
        eCasoRecuperaImagenes = 174
        eLoginOFT = 180
        eGalleRenBuscarFacturas = 200
        eGalleRenCalcularConsumo = 201
        eGalleRenBuscarEstadisticas = 202
        eGalleRenBuscarEstadisticasServicio = 203
        eGalleRenBuscarEstadisticasConsumo = 204
        eGalleRenBuscarDetallesPuntosBonos = 205
        eDevolucionesCrear = 210
        eDevolucionesBuscar = 211
        eDevolucionesBorrar = 212
        eClientesCrearPwdTemporal = 220
        ePromosBuscarListaPromos = 230
        ePromosObtenerDetallePromos = 231
    End Enum

    ''' <summary>
    ''' Wait-window jobs named after their window; each is the eServicios code the wait window runs.
    ''' </summary>
    Public Enum eVentanasEspera As Integer
        ''' <summary>
        ''' frmVentanaEspera5 is 115 and frmVentanaEspera13 is 160, taken from their eServicios
        ''' members.
        ''' </summary>
        frmVentanaEspera5 = eServicios.eDescargaTablaConfiguracionPantallas
        frmVentanaEspera13 = eServicios.eGuardaFavoritos
    End Enum

    Public Enum eServiciosVentanaEspera As Integer
        ''' <summary>
        ''' enumLecturasAgenteTrazador is 41 and enumLecturasJalmeNia is 44, the same numbers as
        ''' their eServicios members, so a cast between the two enums keeps the service.
        ''' </summary>
        enumLecturasAgenteTrazador = eServicios.eLecturasTrazador
        enumLecturasJalmeNia = eServicios.eLecturasJalmeNia
    End Enum

    ''' <summary>
    ''' Main window workflows: each is the index of its tab; GESTION is the GalleRen tab.
    ''' </summary>
    Public Enum VistasWF As Integer
        ''' <summary>
        ''' No member has the value 0 or 6, so a default VistasWF (0) or a tab index of 6 has no
        ''' name here.
        ''' </summary>
        REALIZARPEDIDO = 1
        PEDIDOSREALIZADOS = 2
        DEVOLUCIONES = 3
        RECETASGUARDADAS = 4
        RECOGIDASLENTESCONTACTO = 5
        GESTION = 7
    End Enum

    Public Enum eTipoActualizacionBD As Integer
        ''' <summary>
        ''' Starts at 1, so an unset variable of this type, which holds 0, matches no member.
        ''' </summary>
        etafINSERT = 1
        etafUPDATEFecha = 2
        etafUPDATELogo = 3
    End Enum

    Public Enum eTipoBisel As Integer
        ''' <summary>
        ''' Also starts at 1, so 0 is not a bevel type.
        ''' </summary>
        eRanuraEspecial = 1
        eStepBack = 2
        eCuadrado = 3
        eBiselEspecial = 4
    End Enum

    Public Enum eTipoConsultaBD As Integer
        ''' <summary>
        ''' Starts at 1, like the update kinds, so 0 is no query kind.
        ''' </summary>
        etafSELECT_Fecha = 1
        etafSELECT_Logo = 2
        etafSELECT_All = 3
    End Enum

    Public Enum eTipoLente As Integer
        ''' <summary>
        ''' Only 1 and 2 are named, so 0 or any other number matches neither lens type.
        ''' </summary>
        eStock = 1
        eLaboratorio = 2
    End Enum

    Public Enum eTipoReport As Integer
        ''' <summary>
        ''' Starts at 0, unlike the enums above, so an unset variable reads as eListaPedidos.
        ''' </summary>
        eListaPedidos = 0
        eListaRecetas = 1
        eListaFacturas = 2
        eListaDevoluciones = 3
        eDevoluciones = 4
        eDevolucionUnica = 5
        eListaCestaDevoluciones = 6
        eDevolucionesCesta = 7
        eListaDetallePuntosBonos = 8
    End Enum

End Module

End Namespace

Namespace ViewModel
''' <summary>
''' MediCare window workflows: each is the index of its tab. STD opens Inicio; FFS opens Crear, as the
''' main window opens its order tab in ALROZAFFS mode.
''' </summary>
Public Enum WorkFlowLorsaRex As Integer
    ''' <summary>
    ''' STD is 0, so an unset variable of this type selects STD.
    ''' </summary>
    STD = 0
    FFS = 1
End Enum
End Namespace
