' Declares the callback signatures through which ValriRia web service operations report
' completion. Each delegate takes the sender as Object and an arguments object whose type belongs
' to exactly one operation, so a handler method must be written for the operation it serves.
' Related operations, such as the session keep-alive, bono renewal or LorsaRex case calls, still
' get unrelated delegate types. None of them shares state or imposes a call order on another. With
' Option Strict Off, a handler may make late-bound calls on sender without casting it, and any
' mistake in those calls shows up only at run time.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValriRia
    
    #Region "Delegates"
    
    ''' <summary>
    ''' The 4 is part of the operation name, and no other delegate in this namespace accepts
    ''' ActualizarPedido4CompletedEventArgs, so this order-update handler cannot be reused for other
    ''' calls.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub ActualizarPedido4CompletedEventHandler(ByVal sender As Object, ByVal e As ActualizarPedido4CompletedEventArgs)
    
    ''' <summary>
    ''' Adding a distributor client and deleting distributor clients (BorrarClientesDistribuidor
    ''' below) finish through separate types, so a view that reloads after either change needs a
    ''' handler for each.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub AltaClienteDistribuidorCompletedEventHandler(ByVal sender As Object, ByVal e As AltaClienteDistribuidorCompletedEventArgs)
    
    ''' <summary>
    ''' Clientes is plural here, unlike in AltaClienteDistribuidor. The arguments type name follows
    ''' the delegate name exactly, so spell it the same way when declaring the handler parameter.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub BorrarClientesDistribuidorCompletedEventHandler(ByVal sender As Object, ByVal e As BorrarClientesDistribuidorCompletedEventArgs)
    
    ''' <summary>
    ''' The name starts with Busca, not Buscar as the neighbouring searches do. Write it as it
    ''' stands, or the arguments type will not resolve.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub BuscaGraduacionesCompletedEventHandler(ByVal sender As Object, ByVal e As BuscaGraduacionesCompletedEventArgs)
    
    ''' <summary>
    ''' The Consumos, Objetivos and Servicio statistics searches each complete through their own
    ''' delegate, so a screen showing all three must wait for three separate callbacks that may
    ''' arrive in any order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub BuscarEstadisticasConsumosCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarEstadisticasConsumosCompletedEventArgs)
    
    ''' <summary>
    ''' GuardarEstadisticasObjetivos further down completes through a different type. A search
    ''' started before that save's handler fires may not reflect the saved data.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub BuscarEstadisticasObjetivosCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarEstadisticasObjetivosCompletedEventArgs)
    
    ''' <summary>
    ''' Its arguments type is distinct from those of the other two statistics searches, so a handler
    ''' method declared for Consumos or Objetivos cannot be bound here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub BuscarEstadisticasServicioCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarEstadisticasServicioCompletedEventArgs)
    
    ''' <summary>
    ''' Case images complete separately from RecuperaCaso further down, so loading a case together
    ''' with its images means joining two independent callbacks.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub BuscarImagenesCasoCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarImagenesCasoCompletedEventArgs)
    
    ''' <summary>
    ''' There are three bono list searches: this one, the DesdeIM variant next, and
    ''' BuscarListaBonos. Each has its own arguments type, so a handler for one never receives the
    ''' results of another.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub BuscarListaBonosCliCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarListaBonosCliCompletedEventArgs)
    
    ''' <summary>
    ''' It differs from BuscarListaBonosCli only by the DesdeIM suffix. Because the argument types
    ''' differ, a handler for the plain Cli search does not cover calls made through this variant.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub BuscarListaBonosCliDesdeIMCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarListaBonosCliDesdeIMCompletedEventArgs)
    
    ''' <summary>
    ''' The point details for bonos come back separately, through BuscarListaDetallePuntosBonos.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub BuscarListaBonosCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarListaBonosCompletedEventArgs)
    
    ''' <summary>
    ''' Distributor client changes made through AltaClienteDistribuidor or
    ''' BorrarClientesDistribuidor finish through other types, so a list fetched before their
    ''' handlers run can be stale.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub BuscarListaClientesCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarListaClientesCompletedEventArgs)
    
    ''' <summary>
    ''' Point details arrive apart from the bono list itself. Combining the two requires both this
    ''' handler and a BuscarListaBonos handler to have run.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub BuscarListaDetallePuntosBonosCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarListaDetallePuntosBonosCompletedEventArgs)
    
    ''' <summary>
    ''' Fetching a single invoice goes through RecuperarFacturaCompletedEventHandler, whose
    ''' arguments type is unrelated to this one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub BuscarListaFacturasCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarListaFacturasCompletedEventArgs)
    
    ''' <summary>
    ''' It is separate from BuscarListaFacturas. The two searches report through different callbacks
    ''' and may complete in either order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub BuscarPendienteFacturarCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarPendienteFacturarCompletedEventArgs)
    
    ''' <summary>
    ''' The email change and the two password changes below each complete through their own type. A
    ''' form that changes both email and password gets two independent callbacks.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub CambioEmailIMCompletedEventHandler(ByVal sender As Object, ByVal e As CambioEmailIMCompletedEventArgs)
    
    ''' <summary>
    ''' The distributor and IM password changes are distinct operations with unrelated argument
    ''' types, so a handler for one cannot be attached to the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub CambioPasswordDistribuidorCompletedEventHandler(ByVal sender As Object, ByVal e As CambioPasswordDistribuidorCompletedEventArgs)
    
    ''' <summary>
    ''' The IM suffix also appears on CambioEmailIM, LogoutIM and MantenerSesionActiva_IP_IM, and
    ''' each of those has its own arguments type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub CambioPasswordIMCompletedEventHandler(ByVal sender As Object, ByVal e As CambioPasswordIMCompletedEventArgs)
    
    ''' <summary>
    ''' CrearCasoLorsaRex and CrearNuevoCasoLorsaRex are separate operations. Their
    ''' arguments types are not interchangeable, so a handler for one does not cover the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub CrearCasoLorsaRexCompletedEventHandler(ByVal sender As Object, ByVal e As CrearCasoLorsaRexCompletedEventArgs)
    
    ''' <summary>
    ''' Case creation, modification, retrieval and listing for LorsaRex each finish through their
    ''' own type. Code that needs a newly created case to appear in ListaCasosLorsaRex should start
    ''' the listing from this handler, not alongside the creation call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub CrearNuevoCasoLorsaRexCompletedEventHandler(ByVal sender As Object, ByVal e As CrearNuevoCasoLorsaRexCompletedEventArgs)
    
    ''' <summary>
    ''' DatosBuscadorWeb and LogoBuscadorWeb complete through separate types, so a page needing both
    ''' must wait for two callbacks.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub DatosBuscadorWebCompletedEventHandler(ByVal sender As Object, ByVal e As DatosBuscadorWebCompletedEventArgs)
    
    ''' <summary>
    ''' This download and UploadDatosJalmeNia finish independently. A download started before the
    ''' upload's handler fires may not include the uploaded data.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub DescargaLecturasDatosJalmeNiaCompletedEventHandler(ByVal sender As Object, ByVal e As DescargaLecturasDatosJalmeNiaCompletedEventArgs)
    
    ''' <summary>
    ''' Mensaje is singular here and Mensajes is plural in EnviaMensajesOptOft next. The two send
    ''' operations have unrelated arguments types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub EnviaMensajeLorsaRexCompletedEventHandler(ByVal sender As Object, ByVal e As EnviaMensajeLorsaRexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub EnviaMensajesOptOftCompletedEventHandler(ByVal sender As Object, ByVal e As EnviaMensajesOptOftCompletedEventArgs)
    
    ''' <summary>
    ''' The 2 is part of the operation name. The arguments type is not shared with the
    ''' message-sending delegates above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub EnviarMail2SRICompletedEventHandler(ByVal sender As Object, ByVal e As EnviarMail2SRICompletedEventArgs)
    
    ''' <summary>
    ''' Start any BuscarEstadisticasObjetivos reload from inside this handler when the reload must
    ''' include what was just saved.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub GuardarEstadisticasObjetivosCompletedEventHandler(ByVal sender As Object, ByVal e As GuardarEstadisticasObjetivosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub GuardarRecetaCompletedEventHandler(ByVal sender As Object, ByVal e As GuardarRecetaCompletedEventArgs)
    
    ''' <summary>
    ''' HelloWorldCompletedEventHandler is declared again in WSZaldaNix and WSAlrozaSOAP as
    ''' separate types. Qualify it wherever more than one of those namespaces is imported.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    ''' <summary>
    ''' Listing completes independently of case creation and modification, so a list started before
    ''' their handlers run can miss those changes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub ListaCasosLorsaRexCompletedEventHandler(ByVal sender As Object, ByVal e As ListaCasosLorsaRexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub LogoBuscadorWebCompletedEventHandler(ByVal sender As Object, ByVal e As LogoBuscadorWebCompletedEventArgs)
    
    ''' <summary>
    ''' Logout completes asynchronously. Callbacks from keep-alive calls already in flight (the
    ''' MantenerSesionActiva variants below) are not ordered relative to this one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub LogoutIMCompletedEventHandler(ByVal sender As Object, ByVal e As LogoutIMCompletedEventArgs)
    
    ''' <summary>
    ''' There are three keep-alive variants: plain, _IP and _IP_IM. Each has its own arguments type,
    ''' so code that starts one variant must handle that variant's delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub MantenerSesionActivaCompletedEventHandler(ByVal sender As Object, ByVal e As MantenerSesionActivaCompletedEventArgs)
    
    ''' <summary>
    ''' The underscores are part of the name and also appear in the arguments type name, so keep
    ''' them when referring to either.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub MantenerSesionActiva_IPCompletedEventHandler(ByVal sender As Object, ByVal e As MantenerSesionActiva_IPCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub MantenerSesionActiva_IP_IMCompletedEventHandler(ByVal sender As Object, ByVal e As MantenerSesionActiva_IP_IMCompletedEventArgs)
    
    ''' <summary>
    ''' Modification completes separately from ObtieneCasoLorsaRex. A case read started before this
    ''' handler runs may return the case without the modification.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub ModificaCasoLorsaRexCompletedEventHandler(ByVal sender As Object, ByVal e As ModificaCasoLorsaRexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub NuevaVersionNoCOCompletedEventHandler(ByVal sender As Object, ByVal e As NuevaVersionNoCOCompletedEventArgs)
    
    ''' <summary>
    ''' Retrievals of the case, the diagnosis and the template for LorsaRex each have their own
    ''' completion type, so showing a case with its diagnosis needs both callbacks.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub ObtieneCasoLorsaRexCompletedEventHandler(ByVal sender As Object, ByVal e As ObtieneCasoLorsaRexCompletedEventArgs)
    
    ''' <summary>
    ''' RechazarDiagnostico and SubeDiagnosticoDesdeOftalm complete through different types. A
    ''' diagnosis read started before either of their handlers fires may not show that change.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub ObtieneDiagnosticoLorsaRexCompletedEventHandler(ByVal sender As Object, ByVal e As ObtieneDiagnosticoLorsaRexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub ObtienePlantillaLorsaRexCompletedEventHandler(ByVal sender As Object, ByVal e As ObtienePlantillaLorsaRexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub RechazarDiagnosticoCompletedEventHandler(ByVal sender As Object, ByVal e As RechazarDiagnosticoCompletedEventArgs)
    
    ''' <summary>
    ''' The underscores are part of the name. Only letter case may differ when referring to it,
    ''' because Visual Basic ignores case in names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub Recibir_mailings_renovacion_bonoCompletedEventHandler(ByVal sender As Object, ByVal e As Recibir_mailings_renovacion_bonoCompletedEventArgs)
    
    ''' <summary>
    ''' The delegates from here through RecuperarFactura mix the Recupera and Recuperar spellings,
    ''' so use each name as it stands.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub RecuperaAvatarCompletedEventHandler(ByVal sender As Object, ByVal e As RecuperaAvatarCompletedEventArgs)
    
    ''' <summary>
    ''' RecuperaCaso is a different operation from ObtieneCasoLorsaRex above, with an unrelated
    ''' arguments type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub RecuperaCasoCompletedEventHandler(ByVal sender As Object, ByVal e As RecuperaCasoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub RecuperaLogoOpticoCompletedEventHandler(ByVal sender As Object, ByVal e As RecuperaLogoOpticoCompletedEventArgs)
    
    ''' <summary>
    ''' It pairs with SubeValoracion below. A read started before the upload's handler fires may not
    ''' include the uploaded valoracion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub RecuperaValoracionCompletedEventHandler(ByVal sender As Object, ByVal e As RecuperaValoracionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub RecuperarAlbaranCompletedEventHandler(ByVal sender As Object, ByVal e As RecuperarAlbaranCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub RecuperarFacturaCompletedEventHandler(ByVal sender As Object, ByVal e As RecuperarFacturaCompletedEventArgs)
    
    ''' <summary>
    ''' RenovarBonoCliente and RenovarBono (next) are separate operations, so a handler for one does
    ''' not observe renewals made through the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub RenovarBonoClienteCompletedEventHandler(ByVal sender As Object, ByVal e As RenovarBonoClienteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub RenovarBonoCompletedEventHandler(ByVal sender As Object, ByVal e As RenovarBonoCompletedEventArgs)
    
    ''' <summary>
    ''' This password renewal is distinct from both CambioPassword operations above and completes
    ''' through its own type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub RenovarPasswordAlrozaCompletedEventHandler(ByVal sender As Object, ByVal e As RenovarPasswordAlrozaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub SubeDiagnosticoDesdeOftalmCompletedEventHandler(ByVal sender As Object, ByVal e As SubeDiagnosticoDesdeOftalmCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub SubeValoracionCompletedEventHandler(ByVal sender As Object, ByVal e As SubeValoracionCompletedEventArgs)
    
    ''' <summary>
    ''' The upload's completion arrives independently of the LorsaRex case operations above, and the
    ''' order of their callbacks is not fixed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub SubirFicheroLorsaRexCompletedEventHandler(ByVal sender As Object, ByVal e As SubirFicheroLorsaRexCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub UploadDatosJalmeNiaCompletedEventHandler(ByVal sender As Object, ByVal e As UploadDatosJalmeNiaCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub ValidarFormularioCompletedEventHandler(ByVal sender As Object, ByVal e As ValidarFormularioCompletedEventArgs)
    
    ''' <summary>
    ''' The four autenticar variants are distinct operations. A login screen listening for
    ''' autenticarCompletedEventHandler is not notified when autenticar_IP,
    ''' autenticar_GALLEREN_IP or autenticar_OFTALMOLOGO finishes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub autenticarCompletedEventHandler(ByVal sender As Object, ByVal e As autenticarCompletedEventArgs)
    
    ''' <summary>
    ''' As with autenticar, the lowercase initial need not match when the name is referenced,
    ''' because Visual Basic ignores case in names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub autenticar_GALLEREN_IPCompletedEventHandler(ByVal sender As Object, ByVal e As autenticar_GALLEREN_IPCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub autenticar_IPCompletedEventHandler(ByVal sender As Object, ByVal e As autenticar_IPCompletedEventArgs)
    
    ''' <summary>
    ''' autenticarAlroza in WSAlrozaSOAP is yet another separate type, so a handler for any of the
    ''' four variants here does not receive its completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub autenticar_OFTALMOLOGOCompletedEventHandler(ByVal sender As Object, ByVal e As autenticar_OFTALMOLOGOCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub condicionesComercialesCompletedEventHandler(ByVal sender As Object, ByVal e As condicionesComercialesCompletedEventArgs)
    
    ''' <summary>
    ''' The get*List operations from here down each report through their own type. A form that fills
    ''' several lists from them receives one callback per list, in no set order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub getColoracionListCompletedEventHandler(ByVal sender As Object, ByVal e As getColoracionListCompletedEventArgs)
    
    ''' <summary>
    ''' getDatosOferta has DataArray, List and String variants, each a separate operation. The
    ''' handler that fires is the one for the variant that was called; no handler is shared among
    ''' them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub getDatosOfertaDataArrayCompletedEventHandler(ByVal sender As Object, ByVal e As getDatosOfertaDataArrayCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub getDatosOfertaListCompletedEventHandler(ByVal sender As Object, ByVal e As getDatosOfertaListCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub getDatosOfertaStringCompletedEventHandler(ByVal sender As Object, ByVal e As getDatosOfertaStringCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub getFocoMaterialesListCompletedEventHandler(ByVal sender As Object, ByVal e As getFocoMaterialesListCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub getIndicesListCompletedEventHandler(ByVal sender As Object, ByVal e As getIndicesListCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub getLentesSoloFavoritosListCompletedEventHandler(ByVal sender As Object, ByVal e As getLentesSoloFavoritosListCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub getTipoLenteCompletedEventHandler(ByVal sender As Object, ByVal e As getTipoLenteCompletedEventArgs)
    
    ''' <summary>
    ''' This delegate is unrelated by type to the three getDatosOferta variants above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub getTodaOfertaListCompletedEventHandler(ByVal sender As Object, ByVal e As getTodaOfertaListCompletedEventArgs)
    
    ''' <summary>
    ''' Each entry in this region pairs one delegate with one arguments type. A new operation
    ''' therefore needs both its own delegate and its own arguments type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136")>  _
    Public Delegate Sub getTratamientosListCompletedEventHandler(ByVal sender As Object, ByVal e As getTratamientosListCompletedEventArgs)
    
    #End Region
    
End Namespace
