' Typed clients for remote WCF services. Each class inherits ClientBase over one contract
' interface, implements that same interface, and passes every method call unchanged to
' MyBase.Channel, returning the service's reply as its own result. A caller picks an endpoint
' through one of the five constructors and then calls methods. The first access to Channel opens
' the underlying channel, so no explicit Open is needed before the first request. ByRef arguments
' are sent with the request and overwritten from the reply, which is how these methods hand back
' lists, messages and codes besides the return value. Option Strict forbids implicit narrowing
' conversions and late binding throughout.
Option Strict On
Option Explicit On


Namespace ServRefActualizarOferta
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over every member of this class, so stepping
    ''' into a call returns to the caller with the result or exception instead of stopping inside
    ''' these one-line forwards.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfActualizarOfertaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefActualizarOferta.IwcfActualizarOferta)
        Implements Cylarel.Midetec.Aplicacion.ServRefActualizarOferta.IwcfActualizarOferta
        
        ''' <summary>
        ''' Reads the endpoint for this contract from the application configuration; ClientBase
        ''' throws at construction if no endpoint, or more than one, is configured for the contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the configuration endpoint element with this name; an unknown name makes
        ''' construction fail, so the name must match the configuration file exactly.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes binding and behaviours from the named endpoint but sends requests to remoteAddress
        ''' instead of the configured address; the string is parsed as an absolute URI, so a
        ''' malformed value throws here rather than at call time.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but an EndpointAddress can also carry identity and headers
        ''' that a plain string cannot express.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the endpoint without reading configuration at all, so binding and address alone
        ''' must match what the service exposes or the first call fails.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Both the header object and the error string are ByRef, so after the reply the caller's
        ''' variables refer to values rebuilt from the response, not the instances passed in.
        ''' Callers that omit sIdioma send the declared default; VB compiles that default into the
        ''' calling code.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOfertaCabecera, ByRef MensajeErrorSAP As String, Optional ByVal sIdioma As String = "") As Integer Implements Cylarel.Midetec.Aplicacion.ServRefActualizarOferta.IwcfActualizarOferta.Execute
            ' The first access to Channel opens the client. A communication failure throws here
            ' and leaves the client faulted, after which this instance can only be aborted and
            ' replaced.
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP, sIdioma)
        End Function
        
        ''' <summary>
        ''' The list is the return value, and Resultado is ByRef and receives the integer the
        ''' service sends alongside it. Check Resultado after the call, since the value passed in is
        ''' replaced.
        ''' </summary>
        Public Function getlistOFT_LENTES(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENTES) Implements Cylarel.Midetec.Aplicacion.ServRefActualizarOferta.IwcfActualizarOferta.getlistOFT_LENTES
            Return MyBase.Channel.getlistOFT_LENTES(Resultado)
        End Function
        
        ''' <summary>
        ''' Same shape as getlistOFT_LENTES, differing only in the element type of the returned
        ''' list, so each list kind needs its own call and round trip.
        ''' </summary>
        Public Function getlistOFT_LENGRA(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENGRA) Implements Cylarel.Midetec.Aplicacion.ServRefActualizarOferta.IwcfActualizarOferta.getlistOFT_LENGRA
            Return MyBase.Channel.getlistOFT_LENGRA(Resultado)
        End Function
        
        ''' <summary>
        ''' Resultado is overwritten from the reply; if the call throws, it keeps whatever value the
        ''' caller passed in.
        ''' </summary>
        Public Function getlistOFT_LENDIA(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENDIA) Implements Cylarel.Midetec.Aplicacion.ServRefActualizarOferta.IwcfActualizarOferta.getlistOFT_LENDIA
            Return MyBase.Channel.getlistOFT_LENDIA(Resultado)
        End Function
        
        ''' <summary>
        ''' One request per call with no caching on this side, so repeated calls each go to the
        ''' service again.
        ''' </summary>
        Public Function getlistOFT_CLAVES(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_CLAVES) Implements Cylarel.Midetec.Aplicacion.ServRefActualizarOferta.IwcfActualizarOferta.getlistOFT_CLAVES
            Return MyBase.Channel.getlistOFT_CLAVES(Resultado)
        End Function
        
        ''' <summary>
        ''' The returned list comes from deserializing the reply; changing it locally has no effect
        ''' on the service.
        ''' </summary>
        Public Function getlistOFT_LENTRA(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENTRA) Implements Cylarel.Midetec.Aplicacion.ServRefActualizarOferta.IwcfActualizarOferta.getlistOFT_LENTRA
            Return MyBase.Channel.getlistOFT_LENTRA(Resultado)
        End Function
        
        ''' <summary>
        ''' Resultado plays the same ByRef role as in the other getlist methods; only the element
        ''' type of the list differs.
        ''' </summary>
        Public Function getlistOFT_LENSUP(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENSUP) Implements Cylarel.Midetec.Aplicacion.ServRefActualizarOferta.IwcfActualizarOferta.getlistOFT_LENSUP
            Return MyBase.Channel.getlistOFT_LENSUP(Resultado)
        End Function
        
        ''' <summary>
        ''' The returned list is whatever the reply carried, including null if the service returns
        ''' none, so callers should check before iterating.
        ''' </summary>
        Public Function getlistOFT_LENDAT(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENDAT) Implements Cylarel.Midetec.Aplicacion.ServRefActualizarOferta.IwcfActualizarOferta.getlistOFT_LENDAT
            Return MyBase.Channel.getlistOFT_LENDAT(Resultado)
        End Function
        
        ''' <summary>
        ''' A failure on any of these getlist calls faults the shared channel of this instance, so
        ''' later getlist calls on the same client fail too.
        ''' </summary>
        Public Function getlistOFT_TRACAB(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_TRACAB) Implements Cylarel.Midetec.Aplicacion.ServRefActualizarOferta.IwcfActualizarOferta.getlistOFT_TRACAB
            Return MyBase.Channel.getlistOFT_TRACAB(Resultado)
        End Function
        
        ''' <summary>
        ''' The element type decides which list the service returns; the request carries no
        ''' arguments other than Resultado's current value.
        ''' </summary>
        Public Function getlistOFT_SPLCAB(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_SPLCAB) Implements Cylarel.Midetec.Aplicacion.ServRefActualizarOferta.IwcfActualizarOferta.getlistOFT_SPLCAB
            Return MyBase.Channel.getlistOFT_SPLCAB(Resultado)
        End Function
        
        ''' <summary>
        ''' The list comes back as the return value and the status comes back in Resultado, so both
        ''' must be read to interpret the result.
        ''' </summary>
        Public Function getlistOFT_SPLDAT(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_SPLDAT) Implements Cylarel.Midetec.Aplicacion.ServRefActualizarOferta.IwcfActualizarOferta.getlistOFT_SPLDAT
            Return MyBase.Channel.getlistOFT_SPLDAT(Resultado)
        End Function
        
        ''' <summary>
        ''' Last of the eleven list calls on this client; all share its endpoint and channel.
        ''' </summary>
        Public Function getlistOFT_VALFIJ(ByRef Resultado As Integer) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZOFT_INET_VALFIJ) Implements Cylarel.Midetec.Aplicacion.ServRefActualizarOferta.IwcfActualizarOferta.getlistOFT_VALFIJ
            Return MyBase.Channel.getlistOFT_VALFIJ(Resultado)
        End Function
    End Class
End Namespace

Namespace ServRefActualizarPedido
    
    ''' <summary>
    ''' Forwarding-only client for a second contract; like the others, it keeps no state apart from
    ''' the channel owned by ClientBase.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfActualizarPedidoClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefActualizarPedido.IwcfActualizarPedido)
        Implements Cylarel.Midetec.Aplicacion.ServRefActualizarPedido.IwcfActualizarPedido
        
        ''' <summary>
        ''' Fails at construction unless exactly one endpoint for this contract is present in
        ''' configuration.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The name must match an endpoint element configured for this contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Overrides only the address of the named endpoint; binding settings still come from
        ''' configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The EndpointAddress instance is handed to ClientBase as given.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Fully programmatic endpoint that needs no configuration file.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' bObtenerBase is ByVal and is only sent. The entity object and the error string are ByRef
        ''' and come back replaced from the reply together with the integer result.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByVal bObtenerBase As Boolean, ByRef MensajeErrorSAP As String, Optional ByVal sIdioma As String = "") As Integer Implements Cylarel.Midetec.Aplicacion.ServRefActualizarPedido.IwcfActualizarPedido.Execute
            ' Arguments go to the channel in declaration order, which must match the contract's
            ' parameter order.
            Return MyBase.Channel.Execute(oClaseBAPI, bObtenerBase, MensajeErrorSAP, sIdioma)
        End Function
        
        ''' <summary>
        ''' oClaseBAPI and oClaseAComparar are ByVal and only sent, while copyPedido and the error
        ''' string are ByRef and receive the reply's values. Omitting precalibrado sends False.
        ''' </summary>
        Public Function Comparar(ByVal oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByRef copyPedido As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByVal oClaseAComparar As Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_OJO_INPUT, ByRef MensajeErrorSAP As String, Optional ByVal precalibrado As Boolean = False, Optional ByVal sIdioma As String = "") As Integer Implements Cylarel.Midetec.Aplicacion.ServRefActualizarPedido.IwcfActualizarPedido.Comparar
            ' A caller that reads copyPedido after a failed call still sees the object it passed
            ' in, because nothing is written back when the call throws.
            Return MyBase.Channel.Comparar(oClaseBAPI, copyPedido, oClaseAComparar, MensajeErrorSAP, precalibrado, sIdioma)
        End Function
    End Class
End Namespace

Namespace ServRefAgenteTrazador
    
    ''' <summary>
    ''' Client whose methods mix parameterless queries, id lookups and writes; every call is a
    ''' separate round trip over one channel.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ServicioAgenteTrazadorClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefAgenteTrazador.IServicioAgenteTrazador)
        Implements Cylarel.Midetec.Aplicacion.ServRefAgenteTrazador.IServicioAgenteTrazador
        
        ''' <summary>
        ''' Uses the single configured endpoint for this contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Named endpoint settings with a replacement address string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Named endpoint settings with a replacement EndpointAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Binding and address supplied in code; configuration is not consulted.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Returns the Boolean from the reply. If the service is unreachable, the call throws
        ''' instead of returning False, so callers that probe with it must also catch communication
        ''' exceptions.
        ''' </summary>
        Public Function Conexion() As Boolean Implements Cylarel.Midetec.Aplicacion.ServRefAgenteTrazador.IServicioAgenteTrazador.Conexion
            ' No arguments, so the request carries only the operation.
            Return MyBase.Channel.Conexion
        End Function
        
        ''' <summary>
        ''' Takes no filter arguments; the returned list is whatever the service sends back, and a
        ''' null reply must be checked for.
        ''' </summary>
        Public Function getlistLECTURAS() As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador) Implements Cylarel.Midetec.Aplicacion.ServRefAgenteTrazador.IServicioAgenteTrazador.getlistLECTURAS
            Return MyBase.Channel.getlistLECTURAS
        End Function
        
        ''' <summary>
        ''' idjob is sent as a string without checks on this side; any validation happens in the
        ''' service.
        ''' </summary>
        Public Function ObtenerLectura(ByVal idjob As String) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador) Implements Cylarel.Midetec.Aplicacion.ServRefAgenteTrazador.IServicioAgenteTrazador.ObtenerLectura
            Return MyBase.Channel.ObtenerLectura(idjob)
        End Function
        
        ''' <summary>
        ''' Returns a list type even though the name suggests a single reading, so callers should
        ''' handle zero or several elements.
        ''' </summary>
        Public Function ObtenerUltimaLectura() As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador) Implements Cylarel.Midetec.Aplicacion.ServRefAgenteTrazador.IServicioAgenteTrazador.ObtenerUltimaLectura
            Return MyBase.Channel.ObtenerUltimaLectura
        End Function
        
        ''' <summary>
        ''' oLectura is ByVal and only sent; changes the service makes to it are not visible to the
        ''' caller, only the Boolean result is.
        ''' </summary>
        Public Function GuardarLectura(ByVal oLectura As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador) As Boolean Implements Cylarel.Midetec.Aplicacion.ServRefAgenteTrazador.IServicioAgenteTrazador.GuardarLectura
            Return MyBase.Channel.GuardarLectura(oLectura)
        End Function
        
        ''' <summary>
        ''' The readings list and sMensaje are ByRef and are replaced from the reply;
        ''' bMostrarMensajes, sFolder, sFichero and sOMA are only sent. The folder and file strings
        ''' are sent as text and are not checked for existence on this side.
        ''' </summary>
        Public Function IniciarImportacionFichero(ByRef oLecturasTrazador As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador), ByRef sMensaje As String, ByVal bMostrarMensajes As Boolean, ByVal sFolder As String, ByVal sFichero As String, ByVal sOMA As String) As Boolean Implements Cylarel.Midetec.Aplicacion.ServRefAgenteTrazador.IServicioAgenteTrazador.IniciarImportacionFichero
            ' All six arguments go out in one request; the method returns only after the reply
            ' arrives.
            Return MyBase.Channel.IniciarImportacionFichero(oLecturasTrazador, sMensaje, bMostrarMensajes, sFolder, sFichero, sOMA)
        End Function
        
        ''' <summary>
        ''' The string list is ByVal and only sent; the reply is a single string returned to the
        ''' caller.
        ''' </summary>
        Public Function GuardarDatosJalmeNia(ByVal Identificador As String, ByVal TipoAparato As String, ByVal OMADatos As System.Collections.Generic.List(Of String)) As String Implements Cylarel.Midetec.Aplicacion.ServRefAgenteTrazador.IServicioAgenteTrazador.GuardarDatosJalmeNia
            Return MyBase.Channel.GuardarDatosJalmeNia(Identificador, TipoAparato, OMADatos)
        End Function
        
        ''' <summary>
        ''' TipoAparato is the only argument sent; the returned list holds a different element type
        ''' from the other reading methods on this client.
        ''' </summary>
        Public Function GetListDatosJalmeNia(ByVal TipoAparato As String) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLecturaJalmeNia) Implements Cylarel.Midetec.Aplicacion.ServRefAgenteTrazador.IServicioAgenteTrazador.GetListDatosJalmeNia
            Return MyBase.Channel.GetListDatosJalmeNia(TipoAparato)
        End Function
        
        ''' <summary>
        ''' Same argument as ObtenerLectura but returns the other reading type, so the two calls are
        ''' not interchangeable.
        ''' </summary>
        Public Function ObtenerLecturaJalmeNia(ByVal idjob As String) As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsLecturaJalmeNia) Implements Cylarel.Midetec.Aplicacion.ServRefAgenteTrazador.IServicioAgenteTrazador.ObtenerLecturaJalmeNia
            Return MyBase.Channel.ObtenerLecturaJalmeNia(idjob)
        End Function
    End Class
End Namespace

Namespace ServRefAreaVenta
    
    ''' <summary>
    ''' Client with a single operation, wrapping one entity object and an error string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfRecuperarAreaVentaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefAreaVenta.IwcfRecuperarAreaVenta)
        Implements Cylarel.Midetec.Aplicacion.ServRefAreaVenta.IwcfRecuperarAreaVenta
        
        ''' <summary>
        ''' Requires exactly one configured endpoint for this contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Named endpoint from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Named endpoint settings with a new address string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Named endpoint settings with a new EndpointAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Endpoint built entirely in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The entity and error string are ByRef and come back replaced; the integer result is the
        ''' service's own return code. The same signature appears on the destinations client at the
        ''' end, but the two target different contracts and endpoints.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteAreaVenta, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefAreaVenta.IwcfRecuperarAreaVenta.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP)
        End Function
    End Class
End Namespace

Namespace ServRefAutenticacion
    
    ''' <summary>
    ''' Client for credential-related operations; passwords and identifiers travel as plain String
    ''' arguments in the request, so the binding configured for the endpoint decides how they are
    ''' protected in transit.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfAutenticacionClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefAutenticacion.IwcfAutenticacion)
        Implements Cylarel.Midetec.Aplicacion.ServRefAutenticacion.IwcfAutenticacion
        
        ''' <summary>
        ''' Single configured endpoint for this contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Named endpoint from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement address string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement EndpointAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Binding and address given in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Three outputs come back: tipo and CodigoRetorno as ByRef integers, plus the error
        ''' string, in addition to the integer result. Callers must read the right one, since the
        ''' return value and CodigoRetorno are separate values.
        ''' </summary>
        Public Function Execute(ByVal sClienteSAP As String, ByVal sPasswordSAP As String, ByRef tipo As Integer, ByRef CodigoRetorno As Integer, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefAutenticacion.IwcfAutenticacion.Execute
            Return MyBase.Channel.Execute(sClienteSAP, sPasswordSAP, tipo, CodigoRetorno, MensajeErrorSAP, sIdioma)
        End Function
        
        ''' <summary>
        ''' Sends the user, password, client, IP, language and application strings, and receives
        ''' CodigoRetorno, the error string and emailCliente back ByRef.
        ''' </summary>
        Public Function ExecuteCreaPwdTemporal(ByVal sUsuario As String, ByVal sPwd As String, ByVal sClienteSAP As String, ByVal sIP As String, ByRef CodigoRetorno As Integer, ByRef MensajeErrorSAP As String, ByVal sIdioma As String, ByRef emailCliente As String, ByVal sAplicacion As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefAutenticacion.IwcfAutenticacion.ExecuteCreaPwdTemporal
            ' The nine arguments are forwarded positionally; reordering the parameters here
            ' without matching the contract would send values to the wrong fields.
            Return MyBase.Channel.ExecuteCreaPwdTemporal(sUsuario, sPwd, sClienteSAP, sIP, CodigoRetorno, MensajeErrorSAP, sIdioma, emailCliente, sAplicacion)
        End Function
        
        ''' <summary>
        ''' ExportReturnMessage and oDatosCliente are ByRef and replaced from the reply. The IP,
        ''' mail, both password strings and sTipo are only sent; any comparison of the two passwords
        ''' happens in the service, not here.
        ''' </summary>
        Public Function executeChequeaPasswordIM(ByRef ExportReturnMessage As String, ByRef oDatosCliente As Cylarel.Midetec.ClassLibraryAlroza.clsDatosCliente, ByVal sIP As String, ByVal sMail As String, ByVal sNuevoPassword As String, ByVal sVerifyPassword As String, ByVal sTipo As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefAutenticacion.IwcfAutenticacion.executeChequeaPasswordIM
            Return MyBase.Channel.executeChequeaPasswordIM(ExportReturnMessage, oDatosCliente, sIP, sMail, sNuevoPassword, sVerifyPassword, sTipo)
        End Function
        
        ''' <summary>
        ''' The list of usage records is ByVal and sent whole in one request; only the message
        ''' string and the integer come back.
        ''' </summary>
        Public Function executeGuardaRegistroUsos(ByRef ExportReturnMessage As String, ByVal oListaRegistros As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsRegistroUsos)) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefAutenticacion.IwcfAutenticacion.executeGuardaRegistroUsos
            Return MyBase.Channel.executeGuardaRegistroUsos(ExportReturnMessage, oListaRegistros)
        End Function
    End Class
End Namespace

Namespace ServRefBorrarForma
    
    ''' <summary>
    ''' Single-operation client over its own contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfBorrarFormaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefBorrarForma.IwcfBorrarForma)
        Implements Cylarel.Midetec.Aplicacion.ServRefBorrarForma.IwcfBorrarForma
        
        ''' <summary>
        ''' Single configured endpoint for this contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Named endpoint from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement address string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement EndpointAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Endpoint built in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The entity object is ByRef, so the caller's reference is replaced by the object rebuilt
        ''' from the reply even when the operation's purpose is removal.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsForma, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefBorrarForma.IwcfBorrarForma.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP)
        End Function
    End Class
End Namespace

Namespace ServRefBorrarPedido
    
    ''' <summary>
    ''' Single-operation client taking an entity and a list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfBorrarPedidoClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefBorrarPedido.IwcfBorrarPedido)
        Implements Cylarel.Midetec.Aplicacion.ServRefBorrarPedido.IwcfBorrarPedido
        
        ''' <summary>
        ''' Single configured endpoint for this contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Named endpoint from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement address string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement EndpointAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Endpoint built in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' oLista is ByVal and only sent; the entity and error string are ByRef and returned.
        ''' sIdioma is required here, unlike the Optional language parameter on the offer and order
        ''' update clients.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByVal oLista As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZLISTPEDIDOS), ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefBorrarPedido.IwcfBorrarPedido.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, oLista, MensajeErrorSAP, sIdioma)
        End Function
    End Class
End Namespace

Namespace ServRefBorrarRecetas
    
    ''' <summary>
    ''' Single-operation client over its own contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfBorrarRecetasClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefBorrarRecetas.IwcfBorrarRecetas)
        Implements Cylarel.Midetec.Aplicacion.ServRefBorrarRecetas.IwcfBorrarRecetas
        
        ''' <summary>
        ''' Single configured endpoint for this contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Named endpoint from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement address string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement EndpointAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Endpoint built in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same parameter shape as the recipe search client's Execute, but it is bound to a
        ''' different contract and endpoint, so swapping one client for the other changes which
        ''' service is called.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsRecetasLista, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefBorrarRecetas.IwcfBorrarRecetas.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP)
        End Function
    End Class
End Namespace

Namespace ServRefBuscarAnulPedido
    
    ''' <summary>
    ''' Single-operation client over its own contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfBuscarAnulPedidoClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefBuscarAnulPedido.IwcfBuscarAnulPedido)
        Implements Cylarel.Midetec.Aplicacion.ServRefBuscarAnulPedido.IwcfBuscarAnulPedido
        
        ''' <summary>
        ''' Single configured endpoint for this contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Named endpoint from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement address string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement EndpointAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Endpoint built in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Both the order and the list object are ByRef, so both may come back changed from the
        ''' reply. The signature matches ExecuteBuscarAnulabilidad on the order search client, but
        ''' the two calls go to different contracts.
        ''' </summary>
        Public Function Execute(ByRef oPedido As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedidosLista, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefBuscarAnulPedido.IwcfBuscarAnulPedido.Execute
            Return MyBase.Channel.Execute(oPedido, oClaseBAPI, MensajeErrorSAP, sIdioma)
        End Function
    End Class
End Namespace

Namespace ServRefBuscarFormas
    
    ''' <summary>
    ''' Single-operation client over its own contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfBuscarFormasClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefBuscarFormas.IwcfBuscarFormas)
        Implements Cylarel.Midetec.Aplicacion.ServRefBuscarFormas.IwcfBuscarFormas
        
        ''' <summary>
        ''' Single configured endpoint for this contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Named endpoint from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement address string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement EndpointAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Endpoint built in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The list object goes out ByRef and is replaced from the reply, so the caller's reference
        ''' afterwards points to the returned instance.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsFormasLista, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefBuscarFormas.IwcfBuscarFormas.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP)
        End Function
    End Class
End Namespace

Namespace ServRefBuscarPedido
    
    ''' <summary>
    ''' Client with the widest set of operations here; all share one channel, so a fault in any call
    ''' stops the others on the same instance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfBuscarPedidoClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefBuscarPedido.IwcfBuscarPedido)
        Implements Cylarel.Midetec.Aplicacion.ServRefBuscarPedido.IwcfBuscarPedido
        
        ''' <summary>
        ''' Single configured endpoint for this contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Named endpoint from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement address string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement EndpointAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Endpoint built in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The list object and error string are ByRef; sIdioma is required and only sent.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedidosLista, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefBuscarPedido.IwcfBuscarPedido.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP, sIdioma)
        End Function
        
        ''' <summary>
        ''' oPedido and the list object are both ByRef and returned alongside the integer result and
        ''' the error string.
        ''' </summary>
        Public Function ExecuteBuscarAnulabilidad(ByRef oPedido As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedidosLista, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefBuscarPedido.IwcfBuscarPedido.ExecuteBuscarAnulabilidad
            Return MyBase.Channel.ExecuteBuscarAnulabilidad(oPedido, oClaseBAPI, MensajeErrorSAP, sIdioma)
        End Function
        
        ''' <summary>
        ''' Only ofertaDevolucion, ExportReturnMessage and mensajeError come back; all the others
        ''' are sent as given. fechaCliente is a Date, so its time part and kind are serialized
        ''' along with the day.
        ''' </summary>
        Public Function executeCrearDevolucion(ByVal cliente As String, ByVal numPedido As String, ByVal lentes As String, ByVal motivo As String, ByVal observaciones As String, ByVal pedirRecogida As Boolean, ByVal fechaCliente As Date, ByRef ofertaDevolucion As String, ByRef ExportReturnMessage As String, ByRef mensajeError As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefBuscarPedido.IwcfBuscarPedido.executeCrearDevolucion
            Return MyBase.Channel.executeCrearDevolucion(cliente, numPedido, lentes, motivo, observaciones, pedirRecogida, fechaCliente, ofertaDevolucion, ExportReturnMessage, mensajeError)
        End Function
        
        ''' <summary>
        ''' The returns list object is ByRef and replaced from the reply together with the error
        ''' string.
        ''' </summary>
        Public Function ExecuteBuscarDevoluciones(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsDevolucionesLista, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefBuscarPedido.IwcfBuscarPedido.ExecuteBuscarDevoluciones
            Return MyBase.Channel.ExecuteBuscarDevoluciones(oClaseBAPI, MensajeErrorSAP, sIdioma)
        End Function
        
        ''' <summary>
        ''' cliente and numOferta are only sent; the two message strings receive the reply's text.
        ''' </summary>
        Public Function executeBorrarDevolucion(ByVal cliente As String, ByVal numOferta As String, ByRef ExportReturnMessage As String, ByRef mensajeError As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefBuscarPedido.IwcfBuscarPedido.executeBorrarDevolucion
            Return MyBase.Channel.executeBorrarDevolucion(cliente, numOferta, ExportReturnMessage, mensajeError)
        End Function
        
        ''' <summary>
        ''' vkorg, vtweg and spras are sent as given. The three lists are ByRef and are each
        ''' replaced from the reply, so caller-side lists passed in are not filled in place but
        ''' swapped for new instances.
        ''' </summary>
        Public Function executeBuscarMotivosDevoluciones(ByVal vkorg As String, ByVal vtweg As String, ByVal spras As String, ByRef ListaMotivos As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_IT_MOT_DEVOL), ByRef ListaClasificacion As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZUNL_INET_CLSDEV), ByRef ListaGarantias As System.Collections.Generic.List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZUNL_INET_GARANT), ByRef ExportReturnMessage As String, ByRef mensajeError As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefBuscarPedido.IwcfBuscarPedido.executeBuscarMotivosDevoluciones
            Return MyBase.Channel.executeBuscarMotivosDevoluciones(vkorg, vtweg, spras, ListaMotivos, ListaClasificacion, ListaGarantias, ExportReturnMessage, mensajeError)
        End Function
        
        ''' <summary>
        ''' Returns all reasons through one ByRef list object instead of the three separate lists
        ''' used by executeBuscarMotivosDevoluciones.
        ''' </summary>
        Public Function executeBuscarTodosMotivosDevoluciones(ByVal vkorg As String, ByVal vtweg As String, ByVal spras As String, ByRef Motivos As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsMotivosLista, ByRef ExportReturnMessage As String, ByRef mensajeError As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefBuscarPedido.IwcfBuscarPedido.executeBuscarTodosMotivosDevoluciones
            Return MyBase.Channel.executeBuscarTodosMotivosDevoluciones(vkorg, vtweg, spras, Motivos, ExportReturnMessage, mensajeError)
        End Function
    End Class
End Namespace

Namespace ServRefBuscarRecetas
    
    ''' <summary>
    ''' Single-operation client over its own contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfBuscarRecetasClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefBuscarRecetas.IwcfBuscarRecetas)
        Implements Cylarel.Midetec.Aplicacion.ServRefBuscarRecetas.IwcfBuscarRecetas
        
        ''' <summary>
        ''' Single configured endpoint for this contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Named endpoint from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement address string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement EndpointAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Endpoint built in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The list object is ByRef and replaced from the reply.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsRecetasLista, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefBuscarRecetas.IwcfBuscarRecetas.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP)
        End Function
    End Class
End Namespace

Namespace ServRefCambiarPassword
    
    ''' <summary>
    ''' Single-operation client over its own contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfCambiarPasswordClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefCambiarPassword.IwcfCambiarPassword)
        Implements Cylarel.Midetec.Aplicacion.ServRefCambiarPassword.IwcfCambiarPassword
        
        ''' <summary>
        ''' Single configured endpoint for this contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Named endpoint from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement address string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement EndpointAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Endpoint built in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The current and new password strings are only sent; CodigoRetorno and the error string
        ''' come back ByRef, separate from the integer result.
        ''' </summary>
        Public Function Execute(ByVal sClienteSAP As String, ByVal sPasswordSAP As String, ByVal sNuevaPasswordSAP As String, ByRef CodigoRetorno As Integer, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefCambiarPassword.IwcfCambiarPassword.Execute
            Return MyBase.Channel.Execute(sClienteSAP, sPasswordSAP, sNuevaPasswordSAP, CodigoRetorno, MensajeErrorSAP)
        End Function
    End Class
End Namespace

Namespace ServRefComprobarDispSegundaGafa
    
    ''' <summary>
    ''' Single-operation client over its own contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfComprobarDispSegundaGafaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefComprobarDispSegundaGafa.IwcfComprobarDispSegundaGafa)
        Implements Cylarel.Midetec.Aplicacion.ServRefComprobarDispSegundaGafa.IwcfComprobarDispSegundaGafa
        
        ''' <summary>
        ''' Single configured endpoint for this contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Named endpoint from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement address string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement EndpointAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Endpoint built in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' sExistencia is the first parameter and is ByRef, so the answer arrives there, while
        ''' sEAN11 and the client object are only sent.
        ''' </summary>
        Public Function Execute(ByRef sExistencia As String, ByVal sEAN11 As String, ByVal oCliente As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsCliente, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefComprobarDispSegundaGafa.IwcfComprobarDispSegundaGafa.Execute
            Return MyBase.Channel.Execute(sExistencia, sEAN11, oCliente, MensajeErrorSAP)
        End Function
    End Class
End Namespace

Namespace ServRefDestinosMerc
    
    ''' <summary>
    ''' Single-operation client over its own contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfDestinosMercClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefDestinosMerc.IwcfDestinosMerc)
        Implements Cylarel.Midetec.Aplicacion.ServRefDestinosMerc.IwcfDestinosMerc
        
        ''' <summary>
        ''' Single configured endpoint for this contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Named endpoint from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement address string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Named endpoint with a replacement EndpointAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Endpoint built in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Takes the same entity type as the sales area client, and it is ByRef here too, so the
        ''' caller's object is replaced by the one in this service's reply.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteAreaVenta, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefDestinosMerc.IwcfDestinosMerc.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP)
        End Function
    End Class
End Namespace
