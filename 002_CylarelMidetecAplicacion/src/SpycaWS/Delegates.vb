Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SpycaWS
    
    #Region "Delegates"
    
    ''' <summary>
    ''' Each handler type is tied by name to exactly one argument type: the handler is the shared
    ''' stem plus CompletedEventHandler and its e parameter is the same stem plus
    ''' CompletedEventArgs, so renaming a stem means renaming both in step. Being a Delegate Sub, a
    ''' handler returns nothing and receives only sender and e. The entries run in ordinal order of
    ''' the stem, so upper-case letters sort before the underscore and stems that begin in lower
    ''' case come last.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AgrupaOTsTratamientosEnCajaCompletedEventHandler(ByVal sender As Object, ByVal e As AgrupaOTsTratamientosEnCajaCompletedEventArgs)
    
    ''' <summary>
    ''' A delegate is multicast. When several methods are added to one event of this type, they run
    ''' in the order they were added, and each one gets the same sender and e arguments. If one of
    ''' them throws, the methods after it in the list are not called.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaCoronasMaquinaARCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaCoronasMaquinaARCompletedEventArgs)
    
    ''' <summary>
    ''' The e parameter is typed for its own stem, so a handler declared with that parameter type
    ''' can use the members of ConsultaLoteFromOtOjoCompletedEventArgs without a cast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaLoteFromOtOjoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaLoteFromOtOjoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaLoteTratamientosEnCajaCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaLoteTratamientosEnCajaCompletedEventArgs)
    
    ''' <summary>
    ''' ConsultaMaquinasAR and ConsultaMaquinasDurcap have the same parameter shape but are two
    ''' distinct delegate types. An instance of one cannot be assigned to a variable of the other; a
    ''' new delegate has to be built over the same method.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaMaquinasARCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaMaquinasARCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaMaquinasDurcapCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaMaquinasDurcapCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaOjosChasisTratamientosCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaOjosChasisTratamientosCompletedEventArgs)
    
    ''' <summary>
    ''' The Entrada and Salida entries for the same oven stem sit under E and S, far apart, because
    ''' ordering goes by the full stem. EntradaLoteHornoDurcap_Spyca pairs by name with
    ''' SalidaLoteHornoDurcap_Spyca.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub EntradaLoteHornoDurcap_SpycaCompletedEventHandler(ByVal sender As Object, ByVal e As EntradaLoteHornoDurcap_SpycaCompletedEventArgs)
    
    ''' <summary>
    ''' EstadoTakTime, ParaTakTime and esHoraDeRearrancarTakTime spell the stem part Tak, while the
    ''' SpycaTackTime_ group spells it Tack. A text search for one spelling does not find the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub EstadoTakTimeCompletedEventHandler(ByVal sender As Object, ByVal e As EstadoTakTimeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub EventoEntradaMaquinasDurcapCompletedEventHandler(ByVal sender As Object, ByVal e As EventoEntradaMaquinasDurcapCompletedEventArgs)
    
    ''' <summary>
    ''' ExtraeLenteDeLoteTratamientos and IntroduceLenteEnLoteTratamientos appear under E and I, so
    ''' entries that work on the same lot stem are not next to each other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ExtraeLenteDeLoteTratamientosCompletedEventHandler(ByVal sender As Object, ByVal e As ExtraeLenteDeLoteTratamientosCompletedEventArgs)
    
    ''' <summary>
    ''' The five stems from GetLastError to GetVersion start with an upper-case Get. The lower-case
    ''' getLoteForChasis and getTextoSobre sort after every upper-case name, so they sit at the end.
    ''' GetServerBDName comes before GetServerName because B precedes N.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub GetLastErrorCompletedEventHandler(ByVal sender As Object, ByVal e As GetLastErrorCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub GetLiteralSolapaCompletedEventHandler(ByVal sender As Object, ByVal e As GetLiteralSolapaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub GetServerBDNameCompletedEventHandler(ByVal sender As Object, ByVal e As GetServerBDNameCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub GetServerNameCompletedEventHandler(ByVal sender As Object, ByVal e As GetServerNameCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub GetVersionCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionCompletedEventArgs)
    
    ''' <summary>
    ''' HelloWorld has the same sender/e shape as every other entry, and its own argument type keeps
    ''' it apart from the rest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub IntroduceLenteEnLoteTratamientosCompletedEventHandler(ByVal sender As Object, ByVal e As IntroduceLenteEnLoteTratamientosCompletedEventArgs)
    
    ''' <summary>
    ''' Five stems end in _Spyca: EntradaLoteHornoDurcap, IntroduceLoteEnMaquinaAR,
    ''' RelacionaLoteConOperario, SalidaLoteDEMaquinaAR and SalidaLoteHornoDurcap. The suffix is
    ''' part of both the handler and the argument names, so it cannot be dropped from only one side.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub IntroduceLoteEnMaquinaAR_SpycaCompletedEventHandler(ByVal sender As Object, ByVal e As IntroduceLoteEnMaquinaAR_SpycaCompletedEventArgs)
    
    ''' <summary>
    ''' LotesCoronaMaquinaAR and ConsultaCoronasMaquinaAR both mention coronas but fall under L and
    ''' C. Any search for related handlers has to cover both letters.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub LotesCoronaMaquinaARCompletedEventHandler(ByVal sender As Object, ByVal e As LotesCoronaMaquinaARCompletedEventArgs)
    
    ''' <summary>
    ''' ObtenerStockKARLO sorts before ObtenerStockKARLO_TEST because a stem that is a prefix of
    ''' another comes first. Each has its own argument type, so a handler is written against one of
    ''' them, not both.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ObtenerStockKARLOCompletedEventHandler(ByVal sender As Object, ByVal e As ObtenerStockKARLOCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ObtenerStockKARLO_TESTCompletedEventHandler(ByVal sender As Object, ByVal e As ObtenerStockKARLO_TESTCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ObtenerStockNoriaManualCompletedEventHandler(ByVal sender As Object, ByVal e As ObtenerStockNoriaManualCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ParaTakTimeCompletedEventHandler(ByVal sender As Object, ByVal e As ParaTakTimeCompletedEventArgs)
    
    ''' <summary>
    ''' RegulaStockKarlo and ObtenerStockKARLO use different letter case for the same word. Visual
    ''' Basic ignores case in identifiers, so either spelling in calling code resolves to the
    ''' declared name. A new delegate whose name differs from an existing one only in case would
    ''' clash in this namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub RegulaStockKarloCompletedEventHandler(ByVal sender As Object, ByVal e As RegulaStockKarloCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub RegulaStockNoriasManualesCompletedEventHandler(ByVal sender As Object, ByVal e As RegulaStockNoriasManualesCompletedEventArgs)
    
    ''' <summary>
    ''' RelacionaLoteConOperario_Spyca sorts between RegulaStockNoriasManuales and ReprocesoOTDurcap
    ''' because of the ordinal order of g, l and p.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub RelacionaLoteConOperario_SpycaCompletedEventHandler(ByVal sender As Object, ByVal e As RelacionaLoteConOperario_SpycaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ReprocesoOTDurcapCompletedEventHandler(ByVal sender As Object, ByVal e As ReprocesoOTDurcapCompletedEventArgs)
    
    ''' <summary>
    ''' SalidaLoteDEMaquinaAR_Spyca comes before SalidaLoteHornoDurcap_Spyca because D precedes H.
    ''' The upper-case DE is part of the name as it stands.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SalidaLoteDEMaquinaAR_SpycaCompletedEventHandler(ByVal sender As Object, ByVal e As SalidaLoteDEMaquinaAR_SpycaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SalidaLoteHornoDurcap_SpycaCompletedEventHandler(ByVal sender As Object, ByVal e As SalidaLoteHornoDurcap_SpycaCompletedEventArgs)
    
    ''' <summary>
    ''' SobrescribeInformacionCubetaEnPLC is the last stem before the Spyca-prefixed block, because
    ''' So sorts before Sp.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SobrescribeInformacionCubetaEnPLCCompletedEventHandler(ByVal sender As Object, ByVal e As SobrescribeInformacionCubetaEnPLCCompletedEventArgs)
    
    ''' <summary>
    ''' Six stems begin with SpycaAdmin. SpycaAdminConfigSPT_Save comes first because C sorts before
    ''' the underscore that opens the other five.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaAdminConfigSPT_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaAdminConfigSPT_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaAdmin_GetParamCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaAdmin_GetParamCompletedEventArgs)
    
    ''' <summary>
    ''' The three SpycaAdmin_SAP_RFC entries are ordered Download, DownloadByID, DownloadsSave. The
    ''' bare stem is a prefix of the other two and sorts first, and upper-case B precedes lower-case
    ''' s.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaAdmin_SAP_RFC_DownloadCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaAdmin_SAP_RFC_DownloadCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaAdmin_SAP_RFC_DownloadByIDCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaAdmin_SAP_RFC_DownloadByIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaAdmin_SAP_RFC_DownloadsSaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaAdmin_SAP_RFC_DownloadsSaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaAdmin_SetParamCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaAdmin_SetParamCompletedEventArgs)
    
    ''' <summary>
    ''' The SpycaAvisos group has three entries and ends with SpycaAvisos_WithParams because of the
    ''' underscore. SpycaModificaAviso sits under M, outside this group.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaAvisosBuscaReemplazaCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaAvisosBuscaReemplazaCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaAvisosTest is a separate entry with its own argument type. The same holds for every
    ''' name carrying Test or TEST: ObtenerStockKARLO_TEST, SpycaCompensaTrazer_Test,
    ''' SpycaDesbloqueo_Test, SpycaOMA_IntroduceOMAEnBaseDatos_TEST, SpycaProv_TEST and
    ''' SpycaRutas_Test.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaAvisosTestCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaAvisosTestCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaAvisos_WithParamsCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaAvisos_WithParamsCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaBR_Save comes before SpycaBitMaps_Save because ordinal comparison puts upper-case R
    ''' ahead of lower-case i. A case-blind sort would reverse these two.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaBR_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaBR_SaveCompletedEventArgs)
    
    ''' <summary>
    ''' The save entry spells BitMaps, while GetURL and SetBitMap spell Bitmaps. Ordinal order puts
    ''' the capital M first. Because Visual Basic ignores case, callers may write either form for
    ''' any of the three.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaBitMaps_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaBitMaps_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaBitmaps_GetURLCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaBitmaps_GetURLCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaBitmaps_SetBitMapCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaBitmaps_SetBitMapCompletedEventArgs)
    
    ''' <summary>
    ''' Five stems share SpycaCompensaTrazer. The two GetLista entries join their suffix directly,
    ''' and the other three use an underscore, so those three follow the two.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaCompensaTrazerGetListaMonturasCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaCompensaTrazerGetListaMonturasCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaCompensaTrazerGetListaTrazerCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaCompensaTrazerGetListaTrazerCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaCompensaTrazer_AnyadeCompensacionCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaCompensaTrazer_AnyadeCompensacionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaCompensaTrazer_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaCompensaTrazer_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaCompensaTrazer_TestCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaCompensaTrazer_TestCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaDesbloqueo_Save and SpycaDesbloqueo_Test form one pair. SpycaLinea_Desbloquear is a
    ''' separate stem under the SpycaLinea group.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaDesbloqueo_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaDesbloqueo_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaDesbloqueo_TestCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaDesbloqueo_TestCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaGestionControlPasoPerm_Save and Spyca_ControlPaso share ControlPaso in their names. The
    ''' underscore right after Spyca pushes the second one past all the SpycaX names, near the end
    ''' of the file.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaGestionControlPasoPerm_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaGestionControlPasoPerm_SaveCompletedEventArgs)
    
    ''' <summary>
    ''' Five stems start with SpycaGet, from SpycaGetDataDB to SpycaGetStructTableDB. They are
    ''' distinct from the unprefixed GetServerName and GetServerBDName higher up. SpycaGetDataDB
    ''' precedes SpycaGetDataDBServer because it is a prefix of it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaGetDataDBCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaGetDataDBCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaGetDataDBServerCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaGetDataDBServerCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaGetHost_SAPCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaGetHost_SAPCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaGetServerActivityCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaGetServerActivityCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaGetStructTableDBCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaGetStructTableDBCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaIndiceMoldes_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaIndiceMoldes_SaveCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaKillProcess sits between SpycaIndiceMoldes_Save and the SpycaLDCS group, following I,
    ''' K, L order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaKillProcessCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaKillProcessCompletedEventArgs)
    
    ''' <summary>
    ''' Six stems begin with SpycaLDCS_. SpycaLDCS_GetProtocol precedes SpycaLDCS_Get_RFID because P
    ''' sorts before the underscore. The whole group precedes SpycaLinea because upper-case D sorts
    ''' before lower-case i.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaLDCS_GetProtocolCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaLDCS_GetProtocolCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaLDCS_Get_RFIDCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaLDCS_Get_RFIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaLDCS_InicializarCubetaCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaLDCS_InicializarCubetaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaLDCS_InventarioCubetaCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaLDCS_InventarioCubetaCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaLDCS_MachyneType_TiposMaquinas_Save and SpycaTiposMaquina_Save are different stems with
    ''' separate argument types, even though both names mention machine types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaLDCS_MachyneType_TiposMaquinas_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaLDCS_MachyneType_TiposMaquinas_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaLDCS_ProcesarTrabajoCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaLDCS_ProcesarTrabajoCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaLineaGetServerSyncPLC and SpycaLineaSetServerSyncPLC each have their own argument type,
    ''' so the reading and the writing results arrive in differently typed e values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaLineaGetServerSyncPLCCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaLineaGetServerSyncPLCCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaLineaSetServerSyncPLCCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaLineaSetServerSyncPLCCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaLinea_DesbloquearCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaLinea_DesbloquearCompletedEventArgs)
    
    ''' <summary>
    ''' Four stems start with SpycaMacros. Jergas_Save, Pasos_Save and ProcesosControl come first,
    ''' and SpycaMacros_Save comes last because its underscore sorts after the letters.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaMacrosJergas_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaMacrosJergas_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaMacrosPasos_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaMacrosPasos_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaMacrosProcesosControlCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaMacrosProcesosControlCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaMacros_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaMacros_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaModificaAvisoCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaModificaAvisoCompletedEventArgs)
    
    ''' <summary>
    ''' Fifteen stems start with SpycaNorias. SpycaNoriasClientesImpresoras and SpycaNoriasDesvios
    ''' come first, and the thirteen SpycaNorias_ entries follow through
    ''' SpycaNorias_SelectPrinterSave.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaNoriasClientesImpresoras_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaNoriasClientesImpresoras_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaNoriasDesvios_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaNoriasDesvios_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaNorias_DownloadDUS_SAPCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaNorias_DownloadDUS_SAPCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaNorias_EnviaDUS_KardexCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaNorias_EnviaDUS_KardexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaNorias_FlujoEntradaCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaNorias_FlujoEntradaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaNorias_GetCGSsCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaNorias_GetCGSsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaNorias_GetModosNoriaCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaNorias_GetModosNoriaCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaNorias_ImpresorasSave precedes SpycaNorias_ImprimirOTManual because, after Impr, e
    ''' sorts before i.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaNorias_ImpresorasSaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaNorias_ImpresorasSaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaNorias_ImprimirOTManualCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaNorias_ImprimirOTManualCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaNorias_ImprimirOTManualConEvento is its own type and does not share the argument type
    ''' of SpycaNorias_ImprimirOTManual.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaNorias_ImprimirOTManualConEventoCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaNorias_ImprimirOTManualConEventoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaNorias_ProcesarEntradasSAPCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaNorias_ProcesarEntradasSAPCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaNorias_ReimprimirOT and SpycaNorias_ReimprimirOTs differ only by the final s. A handler
    ''' attached to the wrong event gets the other argument type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaNorias_ReimprimirOTCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaNorias_ReimprimirOTCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaNorias_ReimprimirOTsCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaNorias_ReimprimirOTsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaNorias_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaNorias_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaNorias_SelectPrinterSaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaNorias_SelectPrinterSaveCompletedEventArgs)
    
    ''' <summary>
    ''' Fifteen stems start with SpycaOMA. SpycaOMA2Spyca_Save sorts first because the digit 2
    ''' precedes the underscore, and the fourteen SpycaOMA_ entries follow.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOMA2Spyca_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOMA2Spyca_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOMA_GetOMAFiltradoCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOMA_GetOMAFiltradoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOMA_GetOMAOTCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOMA_GetOMAOTCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOMA_IntroduceOMAEnBaseDatosCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOMA_IntroduceOMAEnBaseDatosCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaOMA_IntroduceOMAEnBaseDatos_TEST sits directly after the stem it extends, following the
    ''' prefix rule.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOMA_IntroduceOMAEnBaseDatos_TESTCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOMA_IntroduceOMAEnBaseDatos_TESTCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOMA_ModifyJobOmaDataCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOMA_ModifyJobOmaDataCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOMA_ModifyJobReceiptDataCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOMA_ModifyJobReceiptDataCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaOMA_ModifyJobReceiptDataExt has its own argument type, separate from
    ''' SpycaOMA_ModifyJobReceiptData just above it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOMA_ModifyJobReceiptDataExtCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOMA_ModifyJobReceiptDataExtCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOMA_RecalculaOTsCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOMA_RecalculaOTsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOMA_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOMA_SaveCompletedEventArgs)
    
    ''' <summary>
    ''' The four SpycaOMA_Tipos entries run Categorias, CategoriasExclusivo, Datos, Ojos.
    ''' SpycaOMA_VCA_Save closes the OMA group.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOMA_TiposCategoriasCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOMA_TiposCategoriasCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOMA_TiposCategoriasExclusivoCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOMA_TiposCategoriasExclusivoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOMA_TiposDatosCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOMA_TiposDatosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOMA_TiposOjosCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOMA_TiposOjosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOMA_VCA_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOMA_VCA_SaveCompletedEventArgs)
    
    ''' <summary>
    ''' Four stems start with SpycaOPC. SpycaOPCConversionHoyaStock_Save precedes
    ''' SpycaOPCConversion_Save because H sorts before the underscore.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOPCConversionHoyaStock_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOPCConversionHoyaStock_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOPCConversion_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOPCConversion_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOPCDeshabilitados_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOPCDeshabilitados_SaveCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaOPCDeshabilitados_SaveAll is separate from SpycaOPCDeshabilitados_Save, so a handler
    ''' for the single save does not receive the SaveAll result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOPCDeshabilitados_SaveAllCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOPCDeshabilitados_SaveAllCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaOT_Eventos sorts before the SpycaOferta group because upper-case T precedes lower-case
    ''' f.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOT_EventosCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOT_EventosCompletedEventArgs)
    
    ''' <summary>
    ''' Four stems start with SpycaOferta. The two SpycaOfertaRE_ entries come before the two
    ''' SpycaOferta_ entries because R sorts before the underscore.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOfertaRE_Convert2EDICompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOfertaRE_Convert2EDICompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOfertaRE_DownloadSAPCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOfertaRE_DownloadSAPCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOferta_SAP2STDCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOferta_SAP2STDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaOferta_SAP_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaOferta_SAP_SaveCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaPermisosFormObjects_Save precedes SpycaPermisos_Save because F sorts before the
    ''' underscore.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaPermisosFormObjects_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaPermisosFormObjects_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaPermisos_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaPermisos_SaveCompletedEventArgs)
    
    ''' <summary>
    ''' Four stems start with SpycaProv_ and run GetCode, Received, Save, TEST, with upper-case S
    ''' before T.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaProv_GetCodeCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaProv_GetCodeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaProv_ReceivedCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaProv_ReceivedCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaProv_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaProv_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaProv_TESTCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaProv_TESTCompletedEventArgs)
    
    ''' <summary>
    ''' Seven stems start with SpycaRutas. Five join their suffix directly, and SpycaRutas_Save and
    ''' SpycaRutas_Test close the group.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaRutasOpcionesSalvaSplitCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaRutasOpcionesSalvaSplitCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaRutasParametros_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaRutasParametros_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaRutasSalvaSplit_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaRutasSalvaSplit_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaRutasSubRutasCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaRutasSubRutasCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaRutasWorkphases_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaRutasWorkphases_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaRutas_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaRutas_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaRutas_TestCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaRutas_TestCompletedEventArgs)
    
    ''' <summary>
    ''' The five SpycaTackTime_ stems end with SubirPrioridad. SacarOT precedes Save because c sorts
    ''' before v.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaTackTime_FlujoEntradaCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaTackTime_FlujoEntradaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaTackTime_ImpulsarOTCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaTackTime_ImpulsarOTCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaTackTime_SacarOTCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaTackTime_SacarOTCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaTackTime_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaTackTime_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaTackTime_SubirPrioridadCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaTackTime_SubirPrioridadCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaTiposMaquina_Save precedes SpycaTipos_Focos because M sorts before the underscore.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaTiposMaquina_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaTiposMaquina_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaTipos_FocosCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaTipos_FocosCompletedEventArgs)
    
    ''' <summary>
    ''' Five stems start with SpycaTol_, and each ends in _Save. They run Adicion, Eje, EsfCil,
    ''' Espesor, Prisma.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaTol_Adicion_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaTol_Adicion_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaTol_Eje_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaTol_Eje_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaTol_EsfCil_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaTol_EsfCil_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaTol_Espesor_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaTol_Espesor_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaTol_Prisma_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaTol_Prisma_SaveCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaUsrLogin and SpycaUsrLoginExpireTime have separate argument types. SpycaUsuarios_Save
    ''' follows because r sorts before u.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaUsrLoginCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaUsrLoginCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaUsrLoginExpireTimeCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaUsrLoginExpireTimeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaUsuarios_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaUsuarios_SaveCompletedEventArgs)
    
    ''' <summary>
    ''' Six stems start with SpycaWorkStation_. CargarValoresPLC and DescargarValoresPLC form one
    ''' pair, and GetHorasPriorSortingBuffer and SetHorasPriorSortingBuffer form another, with
    ''' SpycaWorkStation_Save between them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaWorkStation_ActivarCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaWorkStation_ActivarCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaWorkStation_CargarValoresPLCCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaWorkStation_CargarValoresPLCCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaWorkStation_DescargarValoresPLCCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaWorkStation_DescargarValoresPLCCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaWorkStation_GetHorasPriorSortingBufferCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaWorkStation_GetHorasPriorSortingBufferCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaWorkStation_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaWorkStation_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaWorkStation_SetHorasPriorSortingBufferCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaWorkStation_SetHorasPriorSortingBufferCompletedEventArgs)
    
    ''' <summary>
    ''' SpycaXMLSpooler_GetLayaout and SpycaXMLSpooler_RellenarLayaout spell Layaout as it stands. A
    ''' search for Layout finds neither.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaXMLSpooler_GetLayaoutCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaXMLSpooler_GetLayaoutCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub SpycaXMLSpooler_RellenarLayaoutCompletedEventHandler(ByVal sender As Object, ByVal e As SpycaXMLSpooler_RellenarLayaoutCompletedEventArgs)
    
    ''' <summary>
    ''' Spyca_ControlPaso and Spyca_OTFinalizada follow every SpycaX stem because the underscore
    ''' sorts after all upper-case letters.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub Spyca_ControlPasoCompletedEventHandler(ByVal sender As Object, ByVal e As Spyca_ControlPasoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub Spyca_OTFinalizadaCompletedEventHandler(ByVal sender As Object, ByVal e As Spyca_OTFinalizadaCompletedEventArgs)
    
    ''' <summary>
    ''' Five stems start with TarjetasGarantia. They repeat the BitMaps save entry and the Bitmaps
    ''' GetURL and SetBitMap entries, with the same letter-case split as the Spyca bitmap stems.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub TarjetasGarantiaAsignaciones_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As TarjetasGarantiaAsignaciones_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub TarjetasGarantiaBitMaps_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As TarjetasGarantiaBitMaps_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub TarjetasGarantiaBitmaps_GetURLCompletedEventHandler(ByVal sender As Object, ByVal e As TarjetasGarantiaBitmaps_GetURLCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub TarjetasGarantiaBitmaps_SetBitMapCompletedEventHandler(ByVal sender As Object, ByVal e As TarjetasGarantiaBitmaps_SetBitMapCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub TarjetasGarantiaTextos_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As TarjetasGarantiaTextos_SaveCompletedEventArgs)
    
    ''' <summary>
    ''' The last six stems begin with a lower-case letter, so ordinal order puts them after every
    ''' upper-case name. Because Visual Basic ignores case, callers may still write
    ''' EsHoraDeRearrancarTakTimeCompletedEventHandler or any other casing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub esHoraDeRearrancarTakTimeCompletedEventHandler(ByVal sender As Object, ByVal e As esHoraDeRearrancarTakTimeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub estaAnuladaCompletedEventHandler(ByVal sender As Object, ByVal e As estaAnuladaCompletedEventArgs)
    
    ''' <summary>
    ''' existeLente sorts after estaAnulada, and estaAnulada after esHoraDeRearrancarTakTime,
    ''' because H precedes t and s precedes x.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub existeLenteCompletedEventHandler(ByVal sender As Object, ByVal e As existeLenteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub getLoteForChasisCompletedEventHandler(ByVal sender As Object, ByVal e As getLoteForChasisCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub getTextoSobreCompletedEventHandler(ByVal sender As Object, ByVal e As getTextoSobreCompletedEventArgs)
    
    ''' <summary>
    ''' obtenerCubetaFromOT is the last stem in ordinal order. A new stem starting with a lower-case
    ''' letter after o would go below it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub obtenerCubetaFromOTCompletedEventHandler(ByVal sender As Object, ByVal e As obtenerCubetaFromOTCompletedEventArgs)
    
    #End Region
    
End Namespace
