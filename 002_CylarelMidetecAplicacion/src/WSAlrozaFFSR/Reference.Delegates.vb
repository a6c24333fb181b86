Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSAlrozaFFSR
    
    #Region "Delegates"
    
    ''' <summary>
    ''' Each Actualiza operation here has a Consulta counterpart further down, with a different
    ''' handler. A query started before the update handler fires may return the data as it was
    ''' before the update.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ActualizaAnillasCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaAnillasCompletedEventArgs)
    
    ''' <summary>
    ''' ActualizaEspesoresBorde and ActualizaEspesores on the next declaration each have their own
    ''' delegate and argument type, so subscribing to one never reports the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ActualizaEspesoresBordeCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaEspesoresBordeCompletedEventArgs)
    
    ''' <summary>
    ''' The sender arrives typed as Object, so a handler that needs the calling proxy's members must
    ''' cast it first, for example with DirectCast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ActualizaEspesoresCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaEspesoresCompletedEventArgs)
    
    ''' <summary>
    ''' Delegates here are multicast, so several handlers can be attached. They run in the order
    ''' they were added, and each gets the same sender and argument instance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ActualizaFabricanteSTCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaFabricanteSTCompletedEventArgs)
    
    ''' <summary>
    ''' If one attached handler throws, the handlers after it in the invocation list do not run for
    ''' that completion. A handler that may fail should catch its own exceptions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ActualizaFamiliaSTCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaFamiliaSTCompletedEventArgs)
    
    ''' <summary>
    ''' ActualizaListaProductos and ConsultaListaProductos are separate delegate types. A variable
    ''' of one cannot hold the other unless a new delegate is built from the same method.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ActualizaListaProductosCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaListaProductosCompletedEventArgs)
    
    ''' <summary>
    ''' The delegate is a Sub, so a handler cannot return a value to the code that raises the event.
    ''' Outcome data travels only in e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ActualizaMacrosCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaMacrosCompletedEventArgs)
    
    ''' <summary>
    ''' Both parameters are ByVal, so assigning a new object to e inside one handler does not change
    ''' what later handlers receive.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ActualizaMarcasLaserCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaMarcasLaserCompletedEventArgs)
    
    ''' <summary>
    ''' The signature allows e to be Nothing, so a handler that is also called directly, not only
    ''' through the event, should guard against a null argument.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ActualizaOMAPersonalizadaCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaOMAPersonalizadaCompletedEventArgs)
    
    ''' <summary>
    ''' These delegates sit in the WSAlrozaFFSR namespace, not inside a class, so other code either
    ''' imports that namespace or qualifies the names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ActualizaProductoFamiliaCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaProductoFamiliaCompletedEventArgs)
    
    ''' <summary>
    ''' ActualizaST, ActualizaFamiliaST and ActualizaFabricanteST each have a separate delegate. A
    ''' reaction to all three must be attached once for each event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ActualizaSTCompletedEventHandler(ByVal sender As Object, ByVal e As ActualizaSTCompletedEventArgs)
    
    ''' <summary>
    ''' Authentication and password change complete independently. Code that changes the password
    ''' right after logging in has to wait for AutenticaCompletedEventHandler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub AutenticaCompletedEventHandler(ByVal sender As Object, ByVal e As AutenticaCompletedEventArgs)
    
    ''' <summary>
    ''' RemoveHandler finds the handler to detach by matching both the target object and the method.
    ''' Detaching a CambiaPwd handler therefore needs that same pair.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub CambiaPwdCompletedEventHandler(ByVal sender As Object, ByVal e As CambiaPwdCompletedEventArgs)
    
    ''' <summary>
    ''' Each lambda expression creates a distinct delegate, so RemoveHandler given a rewritten
    ''' lambda detaches nothing. Keep a reference to the ConsultaAnillas handler if it must be
    ''' removed later.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaAnillasCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaAnillasCompletedEventArgs)
    
    ''' <summary>
    ''' The delegate is Public, so code in other assemblies that reference this one can subscribe to
    ''' ConsultaAreaVenta completions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaAreaVentaCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaAreaVentaCompletedEventArgs)
    
    ''' <summary>
    ''' System.Delegate.Combine on two ConsultaConfig handlers returns another delegate of this
    ''' type, and its invocation list contains both handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaConfigCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaConfigCompletedEventArgs)
    
    ''' <summary>
    ''' ConsultaCredito here and pruebaAlrozaConsultaCredito in WSDataFeedLocal are unrelated
    ''' delegate types. Their arguments types cannot be swapped.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaCreditoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaCreditoCompletedEventArgs)
    
    ''' <summary>
    ''' ConsultaListaFamiliasST and ConsultaListaProductoFamilias use different argument types. A
    ''' handler whose e is typed for one does not match the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaListaFamiliasSTCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaListaFamiliasSTCompletedEventArgs)
    
    ''' <summary>
    ''' Visual Basic ignores case, so Omas and OMA count as the same text. The full names
    ''' ConsultaListaOmas and ConsultaOMA still differ, so they do not clash.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaListaOmasCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaListaOmasCompletedEventArgs)
    
    ''' <summary>
    ''' A handler can use a Handles clause only when the raising object is held in a WithEvents
    ''' field. Otherwise it is attached with AddHandler and AddressOf.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaListaPeticionesCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaListaPeticionesCompletedEventArgs)
    
    ''' <summary>
    ''' Relaxed delegate conversion lets a method with no parameters be attached here. That suits a
    ''' handler that only needs to know the call finished.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaListaProductoFamiliasCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaListaProductoFamiliasCompletedEventArgs)
    
    ''' <summary>
    ''' Handler parameter names need not be sender and e. Binding depends only on the number of
    ''' parameters, how they are passed, and their types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaListaProductosCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaListaProductosCompletedEventArgs)
    
    ''' <summary>
    ''' A Shared method can also be a handler. The delegate then has no target object and keeps no
    ''' instance alive.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaListaSemiterminadosCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaListaSemiterminadosCompletedEventArgs)
    
    ''' <summary>
    ''' An event with no subscribers has a backing field of Nothing. RaiseEvent checks for that, but
    ''' calling Invoke directly on a Nothing variable throws NullReferenceException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaMacrosCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaMacrosCompletedEventArgs)
    
    ''' <summary>
    ''' ConsultaMarcasLaser and ActualizaMarcasLaser are separate types, so a query handler is not
    ''' called when an update finishes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaMarcasLaserCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaMarcasLaserCompletedEventArgs)
    
    ''' <summary>
    ''' When a method name has overloads, AddressOf picks the overload whose parameters fit this
    ''' delegate's signature.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaOMACompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaOMACompletedEventArgs)
    
    ''' <summary>
    ''' The publisher holds a reference to each attached handler's target object. A subscriber stays
    ''' reachable until it detaches or the publisher itself becomes unreachable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaOfertaAlrozaCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaOfertaAlrozaCompletedEventArgs)
    
    ''' <summary>
    ''' ConsultaRestriccionesEspesoresBorde and ConsultaRestriccionesEspesores below are distinct,
    ''' with different argument types and separate subscriptions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaRestriccionesEspesoresBordeCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaRestriccionesEspesoresBordeCompletedEventArgs)
    
    ''' <summary>
    ''' A handler for this query does not match ConsultaRestriccionesEspesoresBorde, even though the
    ''' two names differ only by the Borde suffix.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaRestriccionesEspesoresCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaRestriccionesEspesoresCompletedEventArgs)
    
    ''' <summary>
    ''' In Windows Forms, controls may only be changed on the UI thread. If this completion is
    ''' raised on another thread, the handler must marshal through Control.Invoke.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaTablaConfiguracionPantallasCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaTablaConfiguracionPantallasCompletedEventArgs)
    
    ''' <summary>
    ''' The argument type name is used exactly as written here, so a handler must declare e with
    ''' this same type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub ConsultaTablaDenominacionRawMaterialCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaTablaDenominacionRawMaterialCompletedEventArgs)
    
    ''' <summary>
    ''' GetListaPedidos here and obtenerListaPedidos in WSAlrozaSOAP are separate operations on
    ''' separate services. Each needs its own subscription.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub GetListaPedidosCompletedEventHandler(ByVal sender As Object, ByVal e As GetListaPedidosCompletedEventArgs)
    
    ''' <summary>
    ''' Base and curve calculations report through separate handlers. When both are requested,
    ''' either result may arrive first.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub AlrozaCalculoBasesCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaCalculoBasesCompletedEventArgs)
    
    ''' <summary>
    ''' When both calculations are requested, shared flags or a counter updated by both handlers can
    ''' delay acting until the second result arrives.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub AlrozaCalculoCurvasCompletedEventHandler(ByVal sender As Object, ByVal e As AlrozaCalculoCurvasCompletedEventArgs)
    
    ''' <summary>
    ''' PruebaGetIndiceNormalizado and getIndiceNormalizado are distinct operations. A handler for
    ''' one does not receive the other's result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub PruebaGetIndiceNormalizadoCompletedEventHandler(ByVal sender As Object, ByVal e As PruebaGetIndiceNormalizadoCompletedEventArgs)
    
    ''' <summary>
    ''' PruebaPasoClases has its own argument type. Its results never reach a handler attached to
    ''' one of the other Prueba delegates.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub PruebaPasoClasesCompletedEventHandler(ByVal sender As Object, ByVal e As PruebaPasoClasesCompletedEventArgs)
    
    ''' <summary>
    ''' TestConexion, asignaAlPedido, devuelveElPedido and getIndiceNormalizado are declared here
    ''' and also in WSDataFeedLocal. The two sets are separate types, so a file importing both
    ''' namespaces must qualify these names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub TestConexionCompletedEventHandler(ByVal sender As Object, ByVal e As TestConexionCompletedEventArgs)
    
    ''' <summary>
    ''' TestDataFeed and TestConexion above each complete through their own delegate, so checking
    ''' one says nothing about the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub TestDataFeedCompletedEventHandler(ByVal sender As Object, ByVal e As TestDataFeedCompletedEventArgs)
    
    ''' <summary>
    ''' asignaAlPedido reports only through AsyncCompletedEventArgs, so there is no result value.
    ''' Success shows up only as Error being Nothing and Cancelled being False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub asignaAlPedidoCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' asignaAlPedido above uses the plain System.ComponentModel class, but devuelveElPedido has
    ''' its own argument type, so its handler receives e typed as
    ''' devuelveElPedidoCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub devuelveElPedidoCompletedEventHandler(ByVal sender As Object, ByVal e As devuelveElPedidoCompletedEventArgs)
    
    ''' <summary>
    ''' Names in Visual Basic ignore case, so a type named GetIndiceNormalizadoCompletedEventHandler
    ''' in this same namespace would clash with this declaration.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub getIndiceNormalizadoCompletedEventHandler(ByVal sender As Object, ByVal e As getIndiceNormalizadoCompletedEventArgs)
    
    ''' <summary>
    ''' Visual Basic ignores case, so this name collides with getPublickeyCompletedEventHandler in
    ''' WSDataFeedLocal when both namespaces are imported.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub getPublicKeyCompletedEventHandler(ByVal sender As Object, ByVal e As getPublicKeyCompletedEventArgs)
    
    #End Region
    
End Namespace
