Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SpycaWS
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SpycaWSSoap", [Namespace]:="Cylarel.es/SpycaWS"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsReportBase))>  _
    Partial Public Class SpycaWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each field in this run holds the SendOrPostCallback for one remote operation, named
        ''' after the operation plus "OperationCompleted". A SendOrPostCallback takes a single
        ''' Object state. A callback handed to SoapHttpClientProtocol.InvokeAsync runs through the
        ''' SynchronizationContext captured when the asynchronous call began. In Windows Forms, a
        ''' call started on the UI thread therefore finishes on that thread and may touch controls.
        ''' A call started on a worker thread has no such guarantee. The fields are Private and
        ''' belong to each instance, so two proxy instances never share callbacks, and each field
        ''' stays Nothing until something in this class assigns it.
        ''' </summary>
        Private SpycaOMA_GetOMAFiltradoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SpycaOMA_Save, SpycaOMA_VCA_Save and SpycaOMA2Spyca_Save differ in letters, not only in
        ''' case, so each is a separate member with its own value. A text search for "SpycaOMA_Save"
        ''' finds only this one.
        ''' </summary>
        Private SpycaOMA_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaOMA_VCA_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The event that pairs with this field is
        ''' SpycaLDCS_MachyneType_TiposMaquinas_SaveCompleted, spelled with the same letters. This
        ''' field has no tie to SpycaTiposMaquina_SaveOperationCompleted further down, and the two
        ''' hold separate callbacks.
        ''' </summary>
        Private SpycaLDCS_MachyneType_TiposMaquinas_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The digit 2 is part of the identifier. SpycaOMA2Spyca_ therefore shares no prefix with
        ''' the SpycaOMA_ fields around it, and a search for SpycaOMA_ skips this field.
        ''' </summary>
        Private SpycaOMA2Spyca_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaOMA_ModifyJobOmaDataOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The Ext field on the next line begins with this whole name. A find-and-replace on
        ''' SpycaOMA_ModifyJobReceiptData changes both fields unless it matches whole words only.
        ''' </summary>
        Private SpycaOMA_ModifyJobReceiptDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaOMA_ModifyJobReceiptDataExtOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Worked pairing: remove the 18-character suffix OperationCompleted from
        ''' SpycaOMA_RecalculaOTsOperationCompleted to get SpycaOMA_RecalculaOTs, then add
        ''' Completed. The result, SpycaOMA_RecalculaOTsCompleted, is the event declared in the run
        ''' of events below.
        ''' </summary>
        Private SpycaOMA_RecalculaOTsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field and the next one are separate members. Nothing links the two operations'
        ''' callbacks, so renaming or removing one leaves the other untouched.
        ''' </summary>
        Private SpycaOMA_IntroduceOMAEnBaseDatos_TESTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaOMA_IntroduceOMAEnBaseDatosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaOferta_SAP_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SpycaOfertaRE_ has no underscore between Oferta and RE. This field and the Convert2EDI
        ''' field after it do not start with SpycaOferta_, so a search for that prefix misses both.
        ''' </summary>
        Private SpycaOfertaRE_DownloadSAPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaOfertaRE_Convert2EDIOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaOferta_SAP2STDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Identifiers ignore case, so code that writes GetTextoSobreOperationCompleted with a
        ''' capital G refers to this field. No second field with that spelling can sit beside it.
        ''' </summary>
        Private getTextoSobreOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLiteralSolapaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The mixed-case Ot is irrelevant to the compiler.
        ''' ConsultaLoteFromOTOjoOperationCompleted, typed with capitals, names this same field.
        ''' </summary>
        Private ConsultaLoteFromOtOjoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field and the four after it end their operation part in _Spyca before
        ''' OperationCompleted. The suffix belongs to the name, so the paired event is
        ''' RelacionaLoteConOperario_SpycaCompleted.
        ''' </summary>
        Private RelacionaLoteConOperario_SpycaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SalidaLoteHornoDurcap_SpycaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EntradaLoteHornoDurcap_SpycaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SalidaLoteDEMaquinaAR_Spyca and IntroduceLoteEnMaquinaAR_Spyca on the next line share no
        ''' prefix. A search for one of these machine operations does not bring up the other.
        ''' </summary>
        Private SalidaLoteDEMaquinaAR_SpycaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IntroduceLoteEnMaquinaAR_SpycaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The lower-case g does not make this a separate member.
        ''' GetLoteForChasisOperationCompleted written anywhere in the class binds to this field.
        ''' </summary>
        Private getLoteForChasisOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ExtraeLenteDeLoteTratamientos and IntroduceLenteEnLoteTratamientos differ in both the
        ''' verb and the De/En infix, so neither name contains the other.
        ''' </summary>
        Private ExtraeLenteDeLoteTratamientosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IntroduceLenteEnLoteTratamientosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AgrupaOTsTratamientosEnCajaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaOjosChasisTratamientosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' ConsultaMaquinasDurcap and EventoEntradaMaquinasDurcap, further down, both contain
        ''' MaquinasDurcap, so a text search on that fragment finds both fields.
        ''' </summary>
        Private ConsultaMaquinasDurcapOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This name uses the plural MaquinasAR, while LotesCoronaMaquinaAR and
        ''' ConsultaCoronasMaquinaAR below use the singular MaquinaAR. A text search for either
        ''' spelling misses the fields written with the other.
        ''' </summary>
        Private ConsultaMaquinasAROperationCompleted As System.Threading.SendOrPostCallback
        
        Private LotesCoronaMaquinaAROperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaCoronasMaquinaAROperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The leading Evento is part of the operation name. This is a callback field, not an
        ''' event, and the event it pairs with is EventoEntradaMaquinasDurcapCompleted.
        ''' </summary>
        Private EventoEntradaMaquinasDurcapOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaLoteTratamientosEnCajaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Unlike the two HornoDurcap fields above, this name has no _Spyca suffix, so its paired
        ''' event is simply ReprocesoOTDurcapCompleted.
        ''' </summary>
        Private ReprocesoOTDurcapOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This name has no underscore before Save, and neither has SpycaNorias_SelectPrinterSave.
        ''' A search for SpycaNorias_Save therefore matches only the field spelled
        ''' SpycaNorias_SaveOperationCompleted near the end of the run.
        ''' </summary>
        Private SpycaNorias_ImpresorasSaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SpycaNorias_ReimprimirOT, the singular name on the next line, is a prefix of this plural
        ''' one. A find on the singular stem also matches this field unless whole-word matching is
        ''' on.
        ''' </summary>
        Private SpycaNorias_ReimprimirOTsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaNorias_ReimprimirOTOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This name is the start of the ConEvento field on the next line. A plain text replacement
        ''' of this name would also rewrite that field.
        ''' </summary>
        Private SpycaNorias_ImprimirOTManualOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaNorias_ImprimirOTManualConEventoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaNorias_SelectPrinterSaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaNoriasDesvios_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SpycaNoriasClientesImpresoras_ joins Norias and Clientes with no underscore, unlike the
        ''' SpycaNorias_ fields. It places its only underscore before Save.
        ''' </summary>
        Private SpycaNoriasClientesImpresoras_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field and SpycaTackTime_FlujoEntradaOperationCompleted further down both end in
        ''' FlujoEntradaOperationCompleted. Their prefixes differ, so they are separate members with
        ''' separate events.
        ''' </summary>
        Private SpycaNorias_FlujoEntradaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaNorias_ProcesarEntradasSAPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaNorias_DownloadDUS_SAPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaNorias_EnviaDUS_KardexOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The TakTime spelling here and the TackTime spelling further down are different
        ''' identifiers, not case variants. Visual Basic keeps them as distinct members, and a
        ''' search for one spelling will not find the other.
        ''' </summary>
        Private ParaTakTimeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' A search for TakTimeOperationCompleted finds exactly three fields: ParaTakTime above,
        ''' this one and esHoraDeRearrancarTakTime below. It finds none of the TackTime fields.
        ''' </summary>
        Private EstadoTakTimeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The lower-case es at the start is not significant to the compiler.
        ''' EsHoraDeRearrancarTakTimeOperationCompleted refers to this same field.
        ''' </summary>
        Private esHoraDeRearrancarTakTimeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegulaStockNoriasManualesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Karlo here is in mixed case, while the ObtenerStockKARLO fields use capitals. The full
        ''' names differ anyway, so the casing does not change which member is meant. A
        ''' case-sensitive text search for KARLO does miss this field.
        ''' </summary>
        Private RegulaStockKarloOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field and ObtenerStockKARLOOperationCompleted two lines down differ by the _TEST
        ''' segment. Neither name is a prefix of the other, and a search for ObtenerStockKARLO finds
        ''' both.
        ''' </summary>
        Private ObtenerStockKARLO_TESTOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field uses the singular NoriaManual, while RegulaStockNoriasManuales above uses the
        ''' plural. A search for one form misses the other.
        ''' </summary>
        Private ObtenerStockNoriaManualOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ObtenerStockKARLOOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Both SpycaXMLSpooler_ fields spell Layaout with the extra a. A search for Layout finds
        ''' neither, so search with the spelling as it stands.
        ''' </summary>
        Private SpycaXMLSpooler_RellenarLayaoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaXMLSpooler_GetLayaoutOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SpycaTiposMaquina_Save separates this field from SpycaDesbloqueo_Test. Fields with no
        ''' initialiser carry no meaning in their declaration order, so this placement changes
        ''' nothing at run time.
        ''' </summary>
        Private SpycaDesbloqueo_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' In this name, Tipos runs straight into Maquina. A search for SpycaTipos_ finds only
        ''' SpycaTipos_FocosOperationCompleted further down, not this field.
        ''' </summary>
        Private SpycaTiposMaquina_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaDesbloqueo_TestOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SpycaLineaGetServerSyncPLC and SpycaLineaSetServerSyncPLC differ by one letter, G or S.
        ''' A slip between them still compiles and refers to the other operation's callback.
        ''' </summary>
        Private SpycaLineaGetServerSyncPLCOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The underscore comes straight after Spyca here. SpycaGestionControlPasoPerm_Save also
        ''' contains ControlPaso, so a search on ControlPaso reaches both fields.
        ''' </summary>
        Private Spyca_ControlPasoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaLineaSetServerSyncPLCOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This name has an underscore after Linea, unlike the two SyncPLC fields. It shares only
        ''' the Desbloque stem with the SpycaDesbloqueo_ fields.
        ''' </summary>
        Private SpycaLinea_DesbloquearOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field and the five after it share the SpycaWorkStation_ prefix, and each keeps its
        ''' own callback.
        ''' </summary>
        Private SpycaWorkStation_ActivarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaWorkStation_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' A search for SpycaWorkStation_CargarValoresPLC finds only this field. A case-insensitive
        ''' search for CargarValoresPLC alone also matches DescargarValoresPLC on the next line.
        ''' </summary>
        Private SpycaWorkStation_CargarValoresPLCOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaWorkStation_DescargarValoresPLCOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The Set and Get HorasPriorSortingBuffer fields differ only in the first letter after the
        ''' underscore, so mixing them up still compiles.
        ''' </summary>
        Private SpycaWorkStation_SetHorasPriorSortingBufferOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaWorkStation_GetHorasPriorSortingBufferOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This name uses the singular Aviso with no underscore, while the next three start with
        ''' SpycaAvisos. A search for SpycaAvisos misses this field.
        ''' </summary>
        Private SpycaModificaAvisoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaAvisosBuscaReemplazaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaAvisosTestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaAvisos_WithParamsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The CompensaTrazer fields use two styles. The GetLista pair joins words straight after
        ''' CompensaTrazer, while the last three put an underscore there. A search for
        ''' SpycaCompensaTrazer_ therefore finds three of the five.
        ''' </summary>
        Private SpycaCompensaTrazerGetListaTrazerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaCompensaTrazerGetListaMonturasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaCompensaTrazer_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaCompensaTrazer_TestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaCompensaTrazer_AnyadeCompensacionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The field on the next line begins with SpycaOPCConversion but continues with more
        ''' letters before its underscore. A search for SpycaOPCConversion_ finds only this field.
        ''' </summary>
        Private SpycaOPCConversion_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaOPCConversionHoyaStock_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This name is a prefix of SpycaOPCDeshabilitados_SaveAll on the next line. A text
        ''' replacement on the shorter name rewrites both unless it matches whole words.
        ''' </summary>
        Private SpycaOPCDeshabilitados_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaOPCDeshabilitados_SaveAllOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The SpycaProv_ fields are not contiguous. SpycaBR_Save sits between the Save and GetCode
        ''' entries, and Spyca_OTFinalizada sits between Received and TEST.
        ''' </summary>
        Private SpycaProv_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaBR_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaProv_GetCodeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaProv_ReceivedOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This name does not share the SpycaOT_ prefix of SpycaOT_EventosOperationCompleted. The
        ''' underscore comes before OT here and after it there.
        ''' </summary>
        Private Spyca_OTFinalizadaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaProv_TESTOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Six fields start with SpycaLDCS_: the five in this run, from here down, and the
        ''' MachyneType field near the top.
        ''' </summary>
        Private SpycaLDCS_GetProtocolOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaLDCS_ProcesarTrabajoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The underscore inside Get_RFID is kept in the paired event name,
        ''' SpycaLDCS_Get_RFIDCompleted.
        ''' </summary>
        Private SpycaLDCS_Get_RFIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' InventarioCubeta and InicializarCubeta share the Cubeta ending with obtenerCubetaFromOT
        ''' and SobrescribeInformacionCubetaEnPLC further down. These four names have no common
        ''' prefix.
        ''' </summary>
        Private SpycaLDCS_InventarioCubetaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaLDCS_InicializarCubetaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaOMA_TiposDatosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaOMA_TiposOjosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This name is a prefix of SpycaOMA_TiposCategoriasExclusivo on the next line. Renaming
        ''' one without the other needs a whole-word match.
        ''' </summary>
        Private SpycaOMA_TiposCategoriasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaOMA_TiposCategoriasExclusivoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field and SpycaOMA_GetOMAFiltrado at the top of the run both start with
        ''' SpycaOMA_GetOMA, so a search on that start finds the pair.
        ''' </summary>
        Private SpycaOMA_GetOMAOTOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field and the six after it have no Spyca prefix. A search on Spyca skips
        ''' GetVersion, estaAnulada, existeLente, GetLastError, HelloWorld, GetServerName and
        ''' GetServerBDName.
        ''' </summary>
        Private GetVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' estaAnulada and existeLente start with lower-case letters, but EstaAnulada or
        ''' ExisteLente written in code names the same fields.
        ''' </summary>
        Private estaAnuladaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private existeLenteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLastErrorOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetServerName is not contained in GetServerBDName. After GetServer the two names go on
        ''' with Name and BDName, so a search for GetServerName finds only this field.
        ''' </summary>
        Private GetServerNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetServerBDNameOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaGetHost_SAPOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This name is a prefix of SpycaGetDataDBServer two lines down, so a text search for it
        ''' finds both fields. The paired events overlap in the same way.
        ''' </summary>
        Private SpycaGetDataDBOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaGetStructTableDBOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaGetDataDBServerOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaGetServerActivityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaKillProcessOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This name is a prefix of SpycaUsrLoginExpireTime on the next line. The callbacks stay
        ''' separate, but a plain text replacement on the shorter name reaches both.
        ''' </summary>
        Private SpycaUsrLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaUsrLoginExpireTimeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetParam and SetParam differ in a single letter, so a mistyped name still compiles and
        ''' refers to the other field.
        ''' </summary>
        Private SpycaAdmin_GetParamOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaAdmin_SetParamOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field and SpycaPermisosFormObjects_Save further down share SpycaPermisos but not
        ''' SpycaPermisos_. A search that includes the underscore finds only this field.
        ''' </summary>
        Private SpycaPermisos_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaAdmin_SAP_RFC_DownloadsSaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaAdmin_SAP_RFC_DownloadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaAdmin_SAP_RFC_DownloadByIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaUsuarios_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaPermisosFormObjects_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SpycaAdminConfigSPT_ joins Admin and Config directly. Unlike SpycaAdmin_GetParam and its
        ''' neighbours, it does not start with SpycaAdmin_.
        ''' </summary>
        Private SpycaAdminConfigSPT_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaGestionControlPasoPerm_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Visual Basic identifiers ignore case, so the SpycaBitMaps_ prefix here and the
        ''' SpycaBitmaps_ prefix below count as one prefix. These fields differ only in the text
        ''' after it. A new field named SpycaBitmaps_SaveOperationCompleted would collide with this
        ''' one instead of adding a second member.
        ''' </summary>
        Private SpycaBitMaps_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is the same case-insensitive prefix as the field above, so a name like
        ''' SpycaBitMaps_SetBitMapOperationCompleted, typed with either casing, refers to this
        ''' field.
        ''' </summary>
        Private SpycaBitmaps_SetBitMapOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Case is ignored, so GetUrl or geturl written in code refers to this same member.
        ''' </summary>
        Private SpycaBitmaps_GetURLOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Of the seven Rutas fields in this run, only the _Save and _Test fields begin with
        ''' SpycaRutas_. A search for that prefix finds two of the seven.
        ''' </summary>
        Private SpycaRutasSubRutasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' SpycaRutasOpcionesSalvaSplit and SpycaRutasSalvaSplit_Save both contain SalvaSplit, so a
        ''' search on that stem reaches both fields.
        ''' </summary>
        Private SpycaRutasOpcionesSalvaSplitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaRutasSalvaSplit_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Workphases has a lower-case p. The compiler treats WorkPhases as the same identifier,
        ''' but a case-sensitive text search does not.
        ''' </summary>
        Private SpycaRutasWorkphases_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaRutas_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaRutasParametros_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaRutas_TestOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The lower-case o is not significant. ObtenerCubetaFromOTOperationCompleted written in
        ''' code binds to this field.
        ''' </summary>
        Private obtenerCubetaFromOTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SobrescribeInformacionCubetaEnPLCOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaTipos_FocosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This name has no underscore and no Save. SpycaMacros_Save, two lines down, is the only
        ''' field in the group that starts with SpycaMacros_.
        ''' </summary>
        Private SpycaMacrosProcesosControlOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaMacrosJergas_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaMacros_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaMacrosPasos_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field and the four after it make up the SpycaTol_ group, each ending in _Save. Only
        ''' EsfCil, Adicion, Eje, Espesor and Prisma tell them apart.
        ''' </summary>
        Private SpycaTol_EsfCil_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaTol_Adicion_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Three SpycaTol_ names begin with E: EsfCil, Eje and Espesor. A search or autocompletion
        ''' on SpycaTol_E lists all three.
        ''' </summary>
        Private SpycaTol_Eje_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaTol_Espesor_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaTol_Prisma_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Despite the Eventos in its name, this is a callback field. Its paired event is
        ''' SpycaOT_EventosCompleted.
        ''' </summary>
        Private SpycaOT_EventosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaIndiceMoldes_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field opens a run of five SpycaTackTime_ fields. Only the part after the underscore
        ''' tells them apart: Save, SubirPrioridad, ImpulsarOT, SacarOT or FlujoEntrada.
        ''' </summary>
        Private SpycaTackTime_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaTackTime_SubirPrioridadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaTackTime_ImpulsarOTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaTackTime_SacarOTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SpycaTackTime_FlujoEntradaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The TarjetasGarantia fields have no Spyca prefix. There are five in all: Textos_Save,
        ''' Asignaciones_Save and the three bitmap fields.
        ''' </summary>
        Private TarjetasGarantiaTextos_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TarjetasGarantiaAsignaciones_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The TarjetasGarantiaBitMaps_ and TarjetasGarantiaBitmaps_ prefixes compare equal in
        ''' Visual Basic. Any new member built on either prefix must not repeat a suffix already
        ''' used with the other casing.
        ''' </summary>
        Private TarjetasGarantiaBitMaps_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field and the GetURL field below share the case-insensitive prefix of the Save
        ''' field above. Only their suffixes keep the three apart.
        ''' </summary>
        Private TarjetasGarantiaBitmaps_SetBitMapOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Apart from the first letters, this name matches SpycaBitmaps_GetURLOperationCompleted.
        ''' The different prefixes keep them as distinct members.
        ''' </summary>
        Private TarjetasGarantiaBitmaps_GetURLOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetCGSs ends in a lower-case s. Because case is ignored, GetCGSS in code names the same
        ''' field.
        ''' </summary>
        Private SpycaNorias_GetCGSsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This field and SpycaNorias_GetCGSs above are the only ones that start with
        ''' SpycaNorias_Get.
        ''' </summary>
        Private SpycaNorias_GetModosNoriaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is the last callback field. Unlike the ImpresorasSave and SelectPrinterSave fields,
        ''' its underscore sits directly before Save, and its paired event is
        ''' SpycaNorias_SaveCompleted.
        ''' </summary>
        Private SpycaNorias_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This starts False for every new proxy, because Visual Basic initialises Boolean fields
        ''' to False. It is kept per instance, so setting it on one proxy has no effect on any
        ''' other.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Each event in this run reports the end of one asynchronous call and pairs by name with
        ''' the callback field above, with "Completed" in place of "OperationCompleted". RaiseEvent
        ''' on an event with no subscribers does nothing in Visual Basic. Attach the handler before
        ''' starting the call, or the outcome is dropped without notice. Handlers run in the order
        ''' they were added, and an exception thrown by one stops the rest from running.
        ''' </summary>
        Public Event SpycaOMA_GetOMAFiltradoCompleted As SpycaOMA_GetOMAFiltradoCompletedEventHandler
        
        ''' <summary>
        ''' Every event holds a reference to each subscriber it has been given. A form that
        ''' subscribes to a proxy outliving it stays reachable until it calls RemoveHandler. Adding
        ''' the same handler twice makes it run twice per completion.
        ''' </summary>
        Public Event SpycaOMA_SaveCompleted As SpycaOMA_SaveCompletedEventHandler
        
        ''' <summary>
        ''' Declaring an event makes Visual Basic add a hidden private field named after the event
        ''' plus Event, here SpycaOMA_VCA_SaveCompletedEvent. No other member of the class may take
        ''' that name, and the same applies to every event in this run.
        ''' </summary>
        Public Event SpycaOMA_VCA_SaveCompleted As SpycaOMA_VCA_SaveCompletedEventHandler
        
        ''' <summary>
        ''' RaiseEvent on this event, or on any event declared here, compiles only inside SpycaWS
        ''' itself. A derived class cannot raise it directly.
        ''' </summary>
        Public Event SpycaLDCS_MachyneType_TiposMaquinas_SaveCompleted As SpycaLDCS_MachyneType_TiposMaquinas_SaveCompletedEventHandler
        
        ''' <summary>
        ''' Outside code cannot reach the Private callback fields. It sees only these Public events.
        ''' </summary>
        Public Event SpycaOMA2Spyca_SaveCompleted As SpycaOMA2Spyca_SaveCompletedEventHandler
        
        ''' <summary>
        ''' A variable declared WithEvents with type SpycaWS can attach a handler through a Handles
        ''' clause naming this event, such as Handles proxy.SpycaOMA_ModifyJobOmaDataCompleted,
        ''' instead of calling AddHandler.
        ''' </summary>
        Public Event SpycaOMA_ModifyJobOmaDataCompleted As SpycaOMA_ModifyJobOmaDataCompletedEventHandler
        
        ''' <summary>
        ''' This event and the Ext event below are independent. A handler attached here is never
        ''' called when the Ext operation completes, and the reverse is also true.
        ''' </summary>
        Public Event SpycaOMA_ModifyJobReceiptDataCompleted As SpycaOMA_ModifyJobReceiptDataCompletedEventHandler
        
        ''' <summary>
        ''' Each event's delegate type is the event name plus EventHandler, as here. The delegate
        ''' for any event in the run can be found by adding EventHandler to the event name.
        ''' </summary>
        Public Event SpycaOMA_ModifyJobReceiptDataExtCompleted As SpycaOMA_ModifyJobReceiptDataExtCompletedEventHandler
        
        ''' <summary>
        ''' Multicast delegates are immutable. A handler removed with RemoveHandler while this event
        ''' is being raised can still run during that raise, and the removal takes effect from the
        ''' next one.
        ''' </summary>
        Public Event SpycaOMA_RecalculaOTsCompleted As SpycaOMA_RecalculaOTsCompletedEventHandler
        
        ''' <summary>
        ''' This is a separate event from IntroduceOMAEnBaseDatosCompleted below. Subscribing to one
        ''' does not deliver completions of the other.
        ''' </summary>
        Public Event SpycaOMA_IntroduceOMAEnBaseDatos_TESTCompleted As SpycaOMA_IntroduceOMAEnBaseDatos_TESTCompletedEventHandler
        
        ''' <summary>
        ''' Each RemoveHandler call removes one copy of a handler. If AddHandler ran twice with the
        ''' same method, two RemoveHandler calls are needed before it stops running.
        ''' </summary>
        Public Event SpycaOMA_IntroduceOMAEnBaseDatosCompleted As SpycaOMA_IntroduceOMAEnBaseDatosCompletedEventHandler
        
        Public Event SpycaOferta_SAP_SaveCompleted As SpycaOferta_SAP_SaveCompletedEventHandler
        
        Public Event SpycaOfertaRE_DownloadSAPCompleted As SpycaOfertaRE_DownloadSAPCompletedEventHandler
        
        Public Event SpycaOfertaRE_Convert2EDICompleted As SpycaOfertaRE_Convert2EDICompletedEventHandler
        
        ''' <summary>
        ''' RemoveHandler only matches an equal delegate. A lambda passed to AddHandler cannot be
        ''' removed later unless the same delegate instance was kept in a variable.
        ''' </summary>
        Public Event SpycaOferta_SAP2STDCompleted As SpycaOferta_SAP2STDCompletedEventHandler
        
        ''' <summary>
        ''' Event names are case-insensitive in Visual Basic, so AddHandler with
        ''' GetTextoSobreCompleted binds to this event. A second event differing only in case cannot
        ''' be declared.
        ''' </summary>
        Public Event getTextoSobreCompleted As getTextoSobreCompletedEventHandler
        
        ''' <summary>
        ''' Subscriber lists live in each instance's hidden backing field. A handler attached on one
        ''' SpycaWS instance is not called when a different instance raises this event.
        ''' </summary>
        Public Event GetLiteralSolapaCompleted As GetLiteralSolapaCompletedEventHandler
        
        ''' <summary>
        ''' ConsultaLoteFromOTOjoCompleted, written with a capital T, binds to this same event.
        ''' </summary>
        Public Event ConsultaLoteFromOtOjoCompleted As ConsultaLoteFromOtOjoCompletedEventHandler
        
        ''' <summary>
        ''' Five events in this stretch end in _SpycaCompleted: RelacionaLoteConOperario, both
        ''' HornoDurcap events and both MaquinaAR events. A search for _SpycaCompleted lists exactly
        ''' those five.
        ''' </summary>
        Public Event RelacionaLoteConOperario_SpycaCompleted As RelacionaLoteConOperario_SpycaCompletedEventHandler
        
        Public Event SalidaLoteHornoDurcap_SpycaCompleted As SalidaLoteHornoDurcap_SpycaCompletedEventHandler
        
        Public Event EntradaLoteHornoDurcap_SpycaCompleted As EntradaLoteHornoDurcap_SpycaCompletedEventHandler
        
        Public Event SalidaLoteDEMaquinaAR_SpycaCompleted As SalidaLoteDEMaquinaAR_SpycaCompletedEventHandler
        
        Public Event IntroduceLoteEnMaquinaAR_SpycaCompleted As IntroduceLoteEnMaquinaAR_SpycaCompletedEventHandler
        
        ''' <summary>
        ''' GetLoteForChasisCompleted, typed with a capital G, names this same event.
        ''' </summary>
        Public Event getLoteForChasisCompleted As getLoteForChasisCompletedEventHandler
        
        Public Event ExtraeLenteDeLoteTratamientosCompleted As ExtraeLenteDeLoteTratamientosCompletedEventHandler
        
        Public Event IntroduceLenteEnLoteTratamientosCompleted As IntroduceLenteEnLoteTratamientosCompletedEventHandler
        
        Public Event AgrupaOTsTratamientosEnCajaCompleted As AgrupaOTsTratamientosEnCajaCompletedEventHandler
        
        Public Event ConsultaOjosChasisTratamientosCompleted As ConsultaOjosChasisTratamientosCompletedEventHandler
        
        Public Event ConsultaMaquinasDurcapCompleted As ConsultaMaquinasDurcapCompletedEventHandler
        
        Public Event ConsultaMaquinasARCompleted As ConsultaMaquinasARCompletedEventHandler
        
        ''' <summary>
        ''' The event names keep the plural and singular split of the fields. MaquinasAR appears in
        ''' ConsultaMaquinasARCompleted only, and MaquinaAR appears in this event and the next.
        ''' </summary>
        Public Event LotesCoronaMaquinaARCompleted As LotesCoronaMaquinaARCompletedEventHandler
        
        Public Event ConsultaCoronasMaquinaARCompleted As ConsultaCoronasMaquinaARCompletedEventHandler
        
        ''' <summary>
        ''' The leading Evento is part of the name. The delegate type is
        ''' EventoEntradaMaquinasDurcapCompletedEventHandler.
        ''' </summary>
        Public Event EventoEntradaMaquinasDurcapCompleted As EventoEntradaMaquinasDurcapCompletedEventHandler
        
        Public Event ConsultaLoteTratamientosEnCajaCompleted As ConsultaLoteTratamientosEnCajaCompletedEventHandler
        
        Public Event ReprocesoOTDurcapCompleted As ReprocesoOTDurcapCompletedEventHandler
        
        ''' <summary>
        ''' There is no underscore before Save in this event name. A handler here is not called for
        ''' SpycaNorias_SaveCompleted or SpycaNorias_SelectPrinterSaveCompleted.
        ''' </summary>
        Public Event SpycaNorias_ImpresorasSaveCompleted As SpycaNorias_ImpresorasSaveCompletedEventHandler
        
        ''' <summary>
        ''' The plural ReimprimirOTs event and the singular ReimprimirOT event below are distinct. A
        ''' handler for one never sees completions of the other.
        ''' </summary>
        Public Event SpycaNorias_ReimprimirOTsCompleted As SpycaNorias_ReimprimirOTsCompletedEventHandler
        
        Public Event SpycaNorias_ReimprimirOTCompleted As SpycaNorias_ReimprimirOTCompletedEventHandler
        
        ''' <summary>
        ''' This event and ImprimirOTManualConEventoCompleted below are separate events. Code that
        ''' needs both completions must subscribe to both.
        ''' </summary>
        Public Event SpycaNorias_ImprimirOTManualCompleted As SpycaNorias_ImprimirOTManualCompletedEventHandler
        
        Public Event SpycaNorias_ImprimirOTManualConEventoCompleted As SpycaNorias_ImprimirOTManualConEventoCompletedEventHandler
        
        Public Event SpycaNorias_SelectPrinterSaveCompleted As SpycaNorias_SelectPrinterSaveCompletedEventHandler
        
        Public Event SpycaNoriasDesvios_SaveCompleted As SpycaNoriasDesvios_SaveCompletedEventHandler
        
        Public Event SpycaNoriasClientesImpresoras_SaveCompleted As SpycaNoriasClientesImpresoras_SaveCompletedEventHandler
        
        ''' <summary>
        ''' This event and SpycaTackTime_FlujoEntradaCompleted further down share the
        ''' FlujoEntradaCompleted ending but are distinct events with separate handler lists.
        ''' </summary>
        Public Event SpycaNorias_FlujoEntradaCompleted As SpycaNorias_FlujoEntradaCompletedEventHandler
        
        Public Event SpycaNorias_ProcesarEntradasSAPCompleted As SpycaNorias_ProcesarEntradasSAPCompletedEventHandler
        
        Public Event SpycaNorias_DownloadDUS_SAPCompleted As SpycaNorias_DownloadDUS_SAPCompletedEventHandler
        
        Public Event SpycaNorias_EnviaDUS_KardexCompleted As SpycaNorias_EnviaDUS_KardexCompletedEventHandler
        
        Public Event ParaTakTimeCompleted As ParaTakTimeCompletedEventHandler
        
        Public Event EstadoTakTimeCompleted As EstadoTakTimeCompletedEventHandler
        
        ''' <summary>
        ''' EsHoraDeRearrancarTakTimeCompleted, written with a capital E, refers to this event.
        ''' </summary>
        Public Event esHoraDeRearrancarTakTimeCompleted As esHoraDeRearrancarTakTimeCompletedEventHandler
        
        Public Event RegulaStockNoriasManualesCompleted As RegulaStockNoriasManualesCompletedEventHandler
        
        ''' <summary>
        ''' The mixed-case Karlo in this event name does not matter to the compiler. Only the
        ''' ObtenerStock events use the capital KARLO spelling.
        ''' </summary>
        Public Event RegulaStockKarloCompleted As RegulaStockKarloCompletedEventHandler
        
        ''' <summary>
        ''' This is a separate event from ObtenerStockKARLOCompleted below. Handlers on the two are
        ''' never shared.
        ''' </summary>
        Public Event ObtenerStockKARLO_TESTCompleted As ObtenerStockKARLO_TESTCompletedEventHandler
        
        ''' <summary>
        ''' NoriaManual here is singular, while RegulaStockNoriasManualesCompleted uses the plural.
        ''' A search for one form misses the other.
        ''' </summary>
        Public Event ObtenerStockNoriaManualCompleted As ObtenerStockNoriaManualCompletedEventHandler
        
        Public Event ObtenerStockKARLOCompleted As ObtenerStockKARLOCompletedEventHandler
        
        ''' <summary>
        ''' Both SpycaXMLSpooler_ events keep the Layaout spelling. A search for Layout finds
        ''' neither event.
        ''' </summary>
        Public Event SpycaXMLSpooler_RellenarLayaoutCompleted As SpycaXMLSpooler_RellenarLayaoutCompletedEventHandler
        
        Public Event SpycaXMLSpooler_GetLayaoutCompleted As SpycaXMLSpooler_GetLayaoutCompletedEventHandler
        
        Public Event SpycaDesbloqueo_SaveCompleted As SpycaDesbloqueo_SaveCompletedEventHandler
        
        Public Event SpycaTiposMaquina_SaveCompleted As SpycaTiposMaquina_SaveCompletedEventHandler
        
        ''' <summary>
        ''' SpycaDesbloqueo_TestCompleted and SpycaDesbloqueo_SaveCompleted are separated by
        ''' SpycaTiposMaquina_SaveCompleted. Event declaration order has no effect on subscription
        ''' or raising.
        ''' </summary>
        Public Event SpycaDesbloqueo_TestCompleted As SpycaDesbloqueo_TestCompletedEventHandler
        
        Public Event SpycaLineaGetServerSyncPLCCompleted As SpycaLineaGetServerSyncPLCCompletedEventHandler
        
        Public Event Spyca_ControlPasoCompleted As Spyca_ControlPasoCompletedEventHandler
        
        Public Event SpycaLineaSetServerSyncPLCCompleted As SpycaLineaSetServerSyncPLCCompletedEventHandler
        
        Public Event SpycaLinea_DesbloquearCompleted As SpycaLinea_DesbloquearCompletedEventHandler
        
        Public Event SpycaWorkStation_ActivarCompleted As SpycaWorkStation_ActivarCompletedEventHandler
        
        ''' <summary>
        ''' Six events carry the SpycaWorkStation_ prefix, one for each callback field with that
        ''' prefix.
        ''' </summary>
        Public Event SpycaWorkStation_SaveCompleted As SpycaWorkStation_SaveCompletedEventHandler
        
        Public Event SpycaWorkStation_CargarValoresPLCCompleted As SpycaWorkStation_CargarValoresPLCCompletedEventHandler
        
        ''' <summary>
        ''' A case-insensitive search for CargarValoresPLCCompleted matches this event as well as
        ''' the Cargar one above, because Descargar contains cargar.
        ''' </summary>
        Public Event SpycaWorkStation_DescargarValoresPLCCompleted As SpycaWorkStation_DescargarValoresPLCCompletedEventHandler
        
        Public Event SpycaWorkStation_SetHorasPriorSortingBufferCompleted As SpycaWorkStation_SetHorasPriorSortingBufferCompletedEventHandler
        
        ''' <summary>
        ''' The Set and Get HorasPriorSortingBuffer events differ in one letter. Attaching to the
        ''' wrong one still compiles and never reports the intended operation.
        ''' </summary>
        Public Event SpycaWorkStation_GetHorasPriorSortingBufferCompleted As SpycaWorkStation_GetHorasPriorSortingBufferCompletedEventHandler
        
        Public Event SpycaModificaAvisoCompleted As SpycaModificaAvisoCompletedEventHandler
        
        Public Event SpycaAvisosBuscaReemplazaCompleted As SpycaAvisosBuscaReemplazaCompletedEventHandler
        
        Public Event SpycaAvisosTestCompleted As SpycaAvisosTestCompletedEventHandler
        
        Public Event SpycaAvisos_WithParamsCompleted As SpycaAvisos_WithParamsCompletedEventHandler
        
        Public Event SpycaCompensaTrazerGetListaTrazerCompleted As SpycaCompensaTrazerGetListaTrazerCompletedEventHandler
        
        Public Event SpycaCompensaTrazerGetListaMonturasCompleted As SpycaCompensaTrazerGetListaMonturasCompletedEventHandler
        
        ''' <summary>
        ''' Three CompensaTrazer events have an underscore after CompensaTrazer: _Save, _Test and
        ''' _AnyadeCompensacion. The two GetLista events do not.
        ''' </summary>
        Public Event SpycaCompensaTrazer_SaveCompleted As SpycaCompensaTrazer_SaveCompletedEventHandler
        
        Public Event SpycaCompensaTrazer_TestCompleted As SpycaCompensaTrazer_TestCompletedEventHandler
        
        Public Event SpycaCompensaTrazer_AnyadeCompensacionCompleted As SpycaCompensaTrazer_AnyadeCompensacionCompletedEventHandler
        
        Public Event SpycaOPCConversion_SaveCompleted As SpycaOPCConversion_SaveCompletedEventHandler
        
        Public Event SpycaOPCConversionHoyaStock_SaveCompleted As SpycaOPCConversionHoyaStock_SaveCompletedEventHandler
        
        Public Event SpycaOPCDeshabilitados_SaveCompleted As SpycaOPCDeshabilitados_SaveCompletedEventHandler
        
        ''' <summary>
        ''' SpycaOPCDeshabilitados_SaveCompleted is not a prefix of this name because Completed
        ''' follows Save directly there. The two events are fully separate.
        ''' </summary>
        Public Event SpycaOPCDeshabilitados_SaveAllCompleted As SpycaOPCDeshabilitados_SaveAllCompletedEventHandler
        
        Public Event SpycaProv_SaveCompleted As SpycaProv_SaveCompletedEventHandler
        
        Public Event SpycaBR_SaveCompleted As SpycaBR_SaveCompletedEventHandler
        
        Public Event SpycaProv_GetCodeCompleted As SpycaProv_GetCodeCompletedEventHandler
        
        Public Event SpycaProv_ReceivedCompleted As SpycaProv_ReceivedCompletedEventHandler
        
        ''' <summary>
        ''' This event sits among the SpycaProv_ events but does not share their prefix. A search
        ''' for SpycaProv_ skips it.
        ''' </summary>
        Public Event Spyca_OTFinalizadaCompleted As Spyca_OTFinalizadaCompletedEventHandler
        
        Public Event SpycaProv_TESTCompleted As SpycaProv_TESTCompletedEventHandler
        
        Public Event SpycaLDCS_GetProtocolCompleted As SpycaLDCS_GetProtocolCompletedEventHandler
        
        Public Event SpycaLDCS_ProcesarTrabajoCompleted As SpycaLDCS_ProcesarTrabajoCompletedEventHandler
        
        ''' <summary>
        ''' The inner underscore in Get_RFID is part of the event name and of its delegate type
        ''' name.
        ''' </summary>
        Public Event SpycaLDCS_Get_RFIDCompleted As SpycaLDCS_Get_RFIDCompletedEventHandler
        
        Public Event SpycaLDCS_InventarioCubetaCompleted As SpycaLDCS_InventarioCubetaCompletedEventHandler
        
        Public Event SpycaLDCS_InicializarCubetaCompleted As SpycaLDCS_InicializarCubetaCompletedEventHandler
        
        Public Event SpycaOMA_TiposDatosCompleted As SpycaOMA_TiposDatosCompletedEventHandler
        
        Public Event SpycaOMA_TiposOjosCompleted As SpycaOMA_TiposOjosCompletedEventHandler
        
        Public Event SpycaOMA_TiposCategoriasCompleted As SpycaOMA_TiposCategoriasCompletedEventHandler
        
        ''' <summary>
        ''' SpycaOMA_TiposCategoriasCompleted is not contained in this name, because Exclusivo comes
        ''' before Completed. The two events do not overlap in text searches for their full names.
        ''' </summary>
        Public Event SpycaOMA_TiposCategoriasExclusivoCompleted As SpycaOMA_TiposCategoriasExclusivoCompletedEventHandler
        
        Public Event SpycaOMA_GetOMAOTCompleted As SpycaOMA_GetOMAOTCompletedEventHandler
        
        Public Event GetVersionCompleted As GetVersionCompletedEventHandler
        
        Public Event estaAnuladaCompleted As estaAnuladaCompletedEventHandler
        
        Public Event existeLenteCompleted As existeLenteCompletedEventHandler
        
        Public Event GetLastErrorCompleted As GetLastErrorCompletedEventHandler
        
        ''' <summary>
        ''' HelloWorldCompleted follows the same naming pattern as every other event here: its
        ''' delegate is HelloWorldCompletedEventHandler and its field is
        ''' HelloWorldOperationCompleted.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        Public Event GetServerNameCompleted As GetServerNameCompletedEventHandler
        
        Public Event GetServerBDNameCompleted As GetServerBDNameCompletedEventHandler
        
        Public Event SpycaGetHost_SAPCompleted As SpycaGetHost_SAPCompletedEventHandler
        
        ''' <summary>
        ''' This event and SpycaGetDataDBServerCompleted below are independent events with their own
        ''' handler lists.
        ''' </summary>
        Public Event SpycaGetDataDBCompleted As SpycaGetDataDBCompletedEventHandler
        
        ''' <summary>
        ''' SpycaGetStructTableDBCompleted sits between the two GetDataDB events, and its name does
        ''' not start with SpycaGetDataDB.
        ''' </summary>
        Public Event SpycaGetStructTableDBCompleted As SpycaGetStructTableDBCompletedEventHandler
        
        Public Event SpycaGetDataDBServerCompleted As SpycaGetDataDBServerCompletedEventHandler
        
        Public Event SpycaGetServerActivityCompleted As SpycaGetServerActivityCompletedEventHandler
        
        Public Event SpycaKillProcessCompleted As SpycaKillProcessCompletedEventHandler
        
        Public Event SpycaUsrLoginCompleted As SpycaUsrLoginCompletedEventHandler
        
        ''' <summary>
        ''' SpycaUsrLoginCompleted is not contained in this name, because ExpireTime comes before
        ''' Completed. A search for the full name of either event finds only that event.
        ''' </summary>
        Public Event SpycaUsrLoginExpireTimeCompleted As SpycaUsrLoginExpireTimeCompletedEventHandler
        
        Public Event SpycaAdmin_GetParamCompleted As SpycaAdmin_GetParamCompletedEventHandler
        
        Public Event SpycaAdmin_SetParamCompleted As SpycaAdmin_SetParamCompletedEventHandler
        
        Public Event SpycaPermisos_SaveCompleted As SpycaPermisos_SaveCompletedEventHandler
        
        Public Event SpycaAdmin_SAP_RFC_DownloadsSaveCompleted As SpycaAdmin_SAP_RFC_DownloadsSaveCompletedEventHandler
        
        Public Event SpycaAdmin_SAP_RFC_DownloadCompleted As SpycaAdmin_SAP_RFC_DownloadCompletedEventHandler
        
        Public Event SpycaAdmin_SAP_RFC_DownloadByIDCompleted As SpycaAdmin_SAP_RFC_DownloadByIDCompletedEventHandler
        
        Public Event SpycaUsuarios_SaveCompleted As SpycaUsuarios_SaveCompletedEventHandler
        
        ''' <summary>
        ''' SpycaPermisosFormObjects_SaveCompleted and SpycaPermisos_SaveCompleted differ in text
        ''' after SpycaPermisos. A search for SpycaPermisos_ matches only the shorter one.
        ''' </summary>
        Public Event SpycaPermisosFormObjects_SaveCompleted As SpycaPermisosFormObjects_SaveCompletedEventHandler
        
        Public Event SpycaAdminConfigSPT_SaveCompleted As SpycaAdminConfigSPT_SaveCompletedEventHandler
        
        Public Event SpycaGestionControlPasoPerm_SaveCompleted As SpycaGestionControlPasoPerm_SaveCompletedEventHandler
        
        ''' <summary>
        ''' Because Visual Basic ignores case, SpycaBitmaps_SaveCompleted written anywhere in code
        ''' binds to this event. No second event with that spelling can be added beside it.
        ''' </summary>
        Public Event SpycaBitMaps_SaveCompleted As SpycaBitMaps_SaveCompletedEventHandler
        
        ''' <summary>
        ''' This shares the case-insensitive SpycaBitmaps_ prefix with the Save event above. Only
        ''' the suffix separates their handlers.
        ''' </summary>
        Public Event SpycaBitmaps_SetBitMapCompleted As SpycaBitmaps_SetBitMapCompletedEventHandler
        
        ''' <summary>
        ''' GetURL in this event name is case-insensitive to the compiler, so
        ''' SpycaBitmaps_GetUrlCompleted binds here.
        ''' </summary>
        Public Event SpycaBitmaps_GetURLCompleted As SpycaBitmaps_GetURLCompletedEventHandler
        
        Public Event SpycaRutasSubRutasCompleted As SpycaRutasSubRutasCompletedEventHandler
        
        Public Event SpycaRutasOpcionesSalvaSplitCompleted As SpycaRutasOpcionesSalvaSplitCompletedEventHandler
        
        Public Event SpycaRutasSalvaSplit_SaveCompleted As SpycaRutasSalvaSplit_SaveCompletedEventHandler
        
        Public Event SpycaRutasWorkphases_SaveCompleted As SpycaRutasWorkphases_SaveCompletedEventHandler
        
        Public Event SpycaRutas_SaveCompleted As SpycaRutas_SaveCompletedEventHandler
        
        Public Event SpycaRutasParametros_SaveCompleted As SpycaRutasParametros_SaveCompletedEventHandler
        
        ''' <summary>
        ''' SpycaRutas_TestCompleted and SpycaRutas_SaveCompleted are the only Rutas events that
        ''' start with SpycaRutas_.
        ''' </summary>
        Public Event SpycaRutas_TestCompleted As SpycaRutas_TestCompletedEventHandler
        
        ''' <summary>
        ''' ObtenerCubetaFromOTCompleted, typed with a capital O, refers to this event.
        ''' </summary>
        Public Event obtenerCubetaFromOTCompleted As obtenerCubetaFromOTCompletedEventHandler
        
        Public Event SobrescribeInformacionCubetaEnPLCCompleted As SobrescribeInformacionCubetaEnPLCCompletedEventHandler
        
        ''' <summary>
        ''' This event starts with SpycaTipos_, which SpycaTiposMaquina_SaveCompleted does not.
        ''' </summary>
        Public Event SpycaTipos_FocosCompleted As SpycaTipos_FocosCompletedEventHandler
        
        Public Event SpycaMacrosProcesosControlCompleted As SpycaMacrosProcesosControlCompletedEventHandler
        
        Public Event SpycaMacrosJergas_SaveCompleted As SpycaMacrosJergas_SaveCompletedEventHandler
        
        Public Event SpycaMacros_SaveCompleted As SpycaMacros_SaveCompletedEventHandler
        
        Public Event SpycaMacrosPasos_SaveCompleted As SpycaMacrosPasos_SaveCompletedEventHandler
        
        Public Event SpycaTol_EsfCil_SaveCompleted As SpycaTol_EsfCil_SaveCompletedEventHandler
        
        Public Event SpycaTol_Adicion_SaveCompleted As SpycaTol_Adicion_SaveCompletedEventHandler
        
        Public Event SpycaTol_Eje_SaveCompleted As SpycaTol_Eje_SaveCompletedEventHandler
        
        Public Event SpycaTol_Espesor_SaveCompleted As SpycaTol_Espesor_SaveCompletedEventHandler
        
        ''' <summary>
        ''' This is the last of the five SpycaTol_ events. Each one pairs with a SpycaTol_ callback
        ''' field of the same stem.
        ''' </summary>
        Public Event SpycaTol_Prisma_SaveCompleted As SpycaTol_Prisma_SaveCompletedEventHandler
        
        ''' <summary>
        ''' The Eventos in this name belongs to the operation. This is the completion event, whose
        ''' delegate is SpycaOT_EventosCompletedEventHandler.
        ''' </summary>
        Public Event SpycaOT_EventosCompleted As SpycaOT_EventosCompletedEventHandler
        
        Public Event SpycaIndiceMoldes_SaveCompleted As SpycaIndiceMoldes_SaveCompletedEventHandler
        
        Public Event SpycaTackTime_SaveCompleted As SpycaTackTime_SaveCompletedEventHandler
        
        Public Event SpycaTackTime_SubirPrioridadCompleted As SpycaTackTime_SubirPrioridadCompletedEventHandler
        
        Public Event SpycaTackTime_ImpulsarOTCompleted As SpycaTackTime_ImpulsarOTCompletedEventHandler
        
        Public Event SpycaTackTime_SacarOTCompleted As SpycaTackTime_SacarOTCompletedEventHandler
        
        ''' <summary>
        ''' The five SpycaTackTime_ events end here. Each pairs with a SpycaTackTime_ field that has
        ''' the same part after the underscore.
        ''' </summary>
        Public Event SpycaTackTime_FlujoEntradaCompleted As SpycaTackTime_FlujoEntradaCompletedEventHandler
        
        Public Event TarjetasGarantiaTextos_SaveCompleted As TarjetasGarantiaTextos_SaveCompletedEventHandler
        
        Public Event TarjetasGarantiaAsignaciones_SaveCompleted As TarjetasGarantiaAsignaciones_SaveCompletedEventHandler
        
        ''' <summary>
        ''' TarjetasGarantiaBitMaps_ and TarjetasGarantiaBitmaps_ name the same prefix in Visual
        ''' Basic. A new event reusing a suffix from either casing would clash here.
        ''' </summary>
        Public Event TarjetasGarantiaBitMaps_SaveCompleted As TarjetasGarantiaBitMaps_SaveCompletedEventHandler
        
        Public Event TarjetasGarantiaBitmaps_SetBitMapCompleted As TarjetasGarantiaBitmaps_SetBitMapCompletedEventHandler
        
        ''' <summary>
        ''' This event and SpycaBitmaps_GetURLCompleted differ only in prefix. Handlers attached to
        ''' one are never called for the other.
        ''' </summary>
        Public Event TarjetasGarantiaBitmaps_GetURLCompleted As TarjetasGarantiaBitmaps_GetURLCompletedEventHandler
        
        Public Event SpycaNorias_GetCGSsCompleted As SpycaNorias_GetCGSsCompletedEventHandler
        
        ''' <summary>
        ''' SpycaNorias_GetModosNoriaCompleted and SpycaNorias_GetCGSsCompleted above are the only
        ''' events that start with SpycaNorias_Get.
        ''' </summary>
        Public Event SpycaNorias_GetModosNoriaCompleted As SpycaNorias_GetModosNoriaCompletedEventHandler
        
        ''' <summary>
        ''' Each event's handler must match the signature of its delegate type exactly for
        ''' AddHandler or Handles to compile. Changing a delegate's parameters breaks every
        ''' subscriber to the matching event.
        ''' </summary>
        Public Event SpycaNorias_SaveCompleted As SpycaNorias_SaveCompletedEventHandler
        
    End Class
    
End Namespace
