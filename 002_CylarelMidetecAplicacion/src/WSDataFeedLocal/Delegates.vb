Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSDataFeedLocal
    
    #Region "Delegates"
    
    ''' <summary>
    ''' Each delegate in this region is the signature a handler must have to attach to the
    ''' completion event of the service operation with the same name. The sender parameter is typed
    ''' Object, so a handler that needs the raising object must cast it. The e parameter is the args
    ''' class named after that same operation. The GeneratedCodeAttribute above each delegate only
    ''' marks the declaration for code tools and does not change how the delegate behaves at run
    ''' time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ActualizaCorreccionsAdicioCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaCorreccionsAdicioCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate and the ConsultaCorreccionsEsfera delegate further down take different args
    ''' classes. One handler Sub therefore fits both events only if it declares a parameter type
    ''' that both args classes convert to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ActualizaCorreccionsEsferaCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaCorreccionsEsferaCompletedEventArgs)
    
    ''' <summary>
    ''' ActualizaOferta, ConsultaOferta and AlrozaConsultaOfertaAlroza are three separate delegates
    ''' with three separate args types. A subscriber must use the one that matches the event it
    ''' attaches to, because the names are close enough to mix up.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ActualizaOfertaCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaOfertaCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate pairs by name with ConsultaPermisosAplicacion below. The two share no type, so
    ''' a handler for one cannot be reused for the other without a looser parameter type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ActualizaPermisosAplicacionCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaPermisosAplicacionCompletedEventArgs)
    
    ''' <summary>
    ''' ActualizaProducto, ActualizaProductoCategoria and ActualizaProductoParametros share a prefix
    ''' but are distinct delegates. ConsultaProducto and its two Consulta counterparts follow the
    ''' same split.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ActualizaProductoCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaProductoCompletedEventArgs)
    
    ''' <summary>
    ''' The Categoria suffix is part of both the delegate name and its args class name. Leaving it
    ''' out when writing a handler would bind the handler to ActualizaProducto's args type instead,
    ''' and the event hookup would not compile.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ActualizaProductoCategoriaCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaProductoCategoriaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ActualizaProductoParametrosCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaProductoParametrosCompletedEventArgs)
    
    ''' <summary>
    ''' ActualizaRestricciones and ActualizaRestriccionesAltura are kept apart by the Altura suffix
    ''' alone, and the Consulta pair further down is split the same way.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ActualizaRestriccionesCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaRestriccionesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ActualizaRestriccionesAlturaCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaRestriccionesAlturaCompletedEventArgs)
    
    ''' <summary>
    ''' From here the operation names carry the Alroza prefix. The prefix is part of every
    ''' identifier involved, both the delegate and its args class, so handler declarations must keep
    ''' it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaActualizaAnillasCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaActualizaAnillasCompletedEventArgs)
    
    ''' <summary>
    ''' AlrozaActualizaEspesores and AlrozaActualizaEspesoresBorde have separate args classes. The
    ''' same Borde split appears again in the AlrozaConsultaRestriccionesEspesores pair.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaActualizaEspesoresCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaActualizaEspesoresCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaActualizaEspesoresBordeCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaActualizaEspesoresBordeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaActualizaFabricanteSTCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaActualizaFabricanteSTCompletedEventArgs)
    
    ''' <summary>
    ''' AlrozaActualizaFamiliaST and AlrozaActualizaProductoFamilia are distinct operations despite
    ''' the shared Familia in their names. Each needs its own handler type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaActualizaFamiliaSTCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaActualizaFamiliaSTCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaActualizaListaProductosCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaActualizaListaProductosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaActualizaMacrosTallaCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaActualizaMacrosTallaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaActualizaMarcasLaserCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaActualizaMarcasLaserCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaActualizaProductoFamiliaCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaActualizaProductoFamiliaCompletedEventArgs)
    
    ''' <summary>
    ''' AlrozaActualizaST comes after AlrozaActualizaProductoFamilia because the delegates are
    ''' listed in ordinal order of operation name, and P sorts before S.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaActualizaSTCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaActualizaSTCompletedEventArgs)
    
    ''' <summary>
    ''' AlrozaBorraConfig, AlrozaConsultaConfig and AlrozaInsertaConfig each have their own
    ''' delegate. Code that handles all three has to subscribe three times, once with each
    ''' signature.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaBorraConfigCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaBorraConfigCompletedEventArgs)
    
    ''' <summary>
    ''' AlrozaCalculoBases and AlrozaCalculoCurvas are the only two names here with the Calculo
    ''' stem, and they differ only in the args type they pass.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaCalculoBasesCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaCalculoBasesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaCalculoCurvasCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaCalculoCurvasCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaAnillasCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaAnillasCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaAreaVentaCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaAreaVentaCompletedEventArgs)
    
    ''' <summary>
    ''' AlrozaConsultaConfig sits before AlrozaConsultaConfiguracionPantallas because the shorter
    ''' name is a prefix of the longer one. These are still unrelated delegates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaConfigCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaConfigCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaConfiguracionPantallasCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaConfiguracionPantallasCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaCreditoCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaCreditoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaDenominacionRawMaterialCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaDenominacionRawMaterialCompletedEventArgs)
    
    ''' <summary>
    ''' The four AlrozaConsultaLista delegates, for FamiliasST, ProductoFamilias, Productos and ST,
    ''' are listed by ordinal comparison of the text after Lista. For example, ProductoFamilias
    ''' comes before Productos because F, code 70, is less than s, code 115.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaListaFamiliasSTCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaListaFamiliasSTCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaListaProductoFamiliasCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaListaProductoFamiliasCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaListaProductosCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaListaProductosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaListaSTCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaListaSTCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaMacrosCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaMacrosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaMarcasLaserCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaMarcasLaserCompletedEventArgs)
    
    ''' <summary>
    ''' AlrozaConsultaOMA, AlrozaConsultaOMAFecha, AlrozaGuardaOMAPersonalizada and
    ''' ConsultaOMACliente are four separate delegates. The OMA stem alone does not tell which event
    ''' a handler belongs to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaOMACompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaOMACompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaOMAFechaCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaOMAFechaCompletedEventArgs)
    
    ''' <summary>
    ''' AlrozaConsultaOfertaAlroza follows the OMA pair because ordinal order puts uppercase M, code
    ''' 77, before lowercase f, code 102. A new delegate kept in this order must be placed by the
    ''' same rule.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaOfertaAlrozaCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaOfertaAlrozaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaPeticionFechaCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaPeticionFechaCompletedEventArgs)
    
    ''' <summary>
    ''' AlrozaConsultaRestriccionesEspesores and its Borde variant mirror the Espesores pair near
    ''' the top of the Alroza group, each with its own args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaRestriccionesEspesoresCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaRestriccionesEspesoresCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaConsultaRestriccionesEspesoresBordeCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaConsultaRestriccionesEspesoresBordeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaGuardaOMAPersonalizadaCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaGuardaOMAPersonalizadaCompletedEventArgs)
    
    ''' <summary>
    ''' AlrozaInsertaConfig closes the Alroza group. Names after it no longer carry that prefix, and
    ''' the ordinal order restarts with AutenticaCliente.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AlrozaInsertaConfigCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaInsertaConfigCompletedEventArgs)
    
    ''' <summary>
    ''' AutenticaCliente and CambiaPwdCliente are the only delegates here whose names start with
    ''' those stems. Each has its own args type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub AutenticaClienteCompletedEventHandler(ByVal sender As Object, ByVal e As AutenticaClienteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub CambiaPwdClienteCompletedEventHandler(ByVal sender As Object, ByVal e As CambiaPwdClienteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaBonusClienteCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaBonusClienteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaConexionCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaConexionCompletedEventArgs)
    
    ''' <summary>
    ''' ConsultaCorreccionsAdicio and ConsultaCorreccionsEsfera match by name the two Actualiza
    ''' delegates at the top of the region. Only their args types tell them apart.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaCorreccionsAdicioCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaCorreccionsAdicioCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaCorreccionsEsferaCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaCorreccionsEsferaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaDissenyCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaDissenyCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaJerarquiaCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaJerarquiaCompletedEventArgs)
    
    ''' <summary>
    ''' ConsultaListaClientes and ConsultaListaErrores share the ConsultaLista stem but do not share
    ''' a signature.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaListaClientesCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaListaClientesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaListaErroresCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaListaErroresCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaOMAClienteCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaOMAClienteCompletedEventArgs)
    
    ''' <summary>
    ''' ConsultaOferta comes after ConsultaOMACliente by the same uppercase-before-lowercase ordinal
    ''' rule that orders the Alroza OMA and Oferta delegates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaOfertaCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaOfertaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaPermisosAplicacionCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaPermisosAplicacionCompletedEventArgs)
    
    ''' <summary>
    ''' ConsultaPeticionesCliente and AlrozaConsultaPeticionFecha are separate delegates even though
    ''' both names contain Peticion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaPeticionesClienteCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaPeticionesClienteCompletedEventArgs)
    
    ''' <summary>
    ''' ConsultaProducto, ConsultaProductoCategoria and ConsultaProductoParametros correspond by
    ''' name to the three ActualizaProducto delegates. A handler must take the args class with the
    ''' exact same suffix.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaProductoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaProductoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaProductoCategoriaCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaProductoCategoriaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaProductoParametrosCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaProductoParametrosCompletedEventArgs)
    
    ''' <summary>
    ''' ConsultaRestricciones and ConsultaRestriccionesAltura match by name the Actualiza pair near
    ''' the top. The Altura suffix is again the only difference.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaRestriccionesCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaRestriccionesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ConsultaRestriccionesAlturaCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaRestriccionesAlturaCompletedEventArgs)
    
    ''' <summary>
    ''' GetListaPedidos is the only operation name in this region that begins with Get. Its delegate
    ''' follows the same sender and args pattern as all the others.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub GetListaPedidosCompletedEventHandler(ByVal sender As Object, ByVal e As GetListaPedidosCompletedEventArgs)
    
    ''' <summary>
    ''' This last delegate's name contains an underscore. The underscore appears in both the
    ''' delegate and its args class name, so handler declarations must copy it exactly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
    Public Delegate Sub ProdCategoria_UploadSAPCompletedEventHandler(ByVal sender As Object, ByVal e As ProdCategoria_UploadSAPCompletedEventArgs)
    
    #End Region
    
End Namespace
