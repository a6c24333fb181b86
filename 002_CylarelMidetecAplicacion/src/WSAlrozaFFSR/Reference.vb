Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSAlrozaFFSR
    
    ''' <summary>
    ''' This is the client proxy for the service's SOAP endpoint. Every operation comes in three
    ''' parts: a blocking method built on Invoke, two Async overloads built on InvokeAsync, and a
    ''' private callback that turns the raw result into a typed Completed event. The string given to
    ''' Invoke and InvokeAsync must be the name of a method of this class that carries
    ''' SoapDocumentMethodAttribute. The base class reads the SOAP action, namespaces and parameter
    ''' layout from that method, so renaming one side without the other fails at run time. The
    ''' XmlInclude for Bindable lets instances of that type be written where a parameter is declared
    ''' As Object.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceAlrozaFFSSoap", [Namespace]:="http://services.example/WSFF/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Bindable))>  _
    Public Class ServiceAlrozaFFS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these fields caches the callback delegate for one operation. The field is filled
        ''' on the first Async call of that operation and reused for the life of the instance.
        ''' Nothing ever clears it.
        ''' </summary>
        Private getPublicKeyOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Only the TestConexionAsync overload that takes userState writes this field, and only
        ''' while it is still Nothing. After that it refers to OnTestConexionOperationCompleted.
        ''' </summary>
        Private TestConexionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound to OnTestDataFeedOperationCompleted by the one-argument TestDataFeedAsync. The
        ''' parameterless overload reaches it only through that overload.
        ''' </summary>
        Private TestDataFeedOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The seven-argument AutenticaAsync is the only writer. Its target,
        ''' OnAutenticaOperationCompleted, hands the profile to handlers only inside the raw
        ''' results.
        ''' </summary>
        Private AutenticaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by the CambiaPwdAsync overload that ends in userState. It points at
        ''' OnCambiaPwdOperationCompleted for every later password-change call on this instance.
        ''' </summary>
        Private CambiaPwdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds OnasignaAlPedidoOperationCompleted. That is the callback that raises a plain
        ''' AsyncCompletedEventArgs, because asignaAlPedido has no results to carry.
        ''' </summary>
        Private asignaAlPedidoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set by the four-argument devuelveElPedidoAsync. Its callback forwards a Results array
        ''' whose slot 0 is the returned string, not the code.
        ''' </summary>
        Private devuelveElPedidoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Written in the GetListaPedidosAsync overload with userState. It binds
        ''' OnGetListaPedidosOperationCompleted, which is shared by every order-list request from
        ''' this instance.
        ''' </summary>
        Private GetListaPedidosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Points at OnConsultaOfertaAlrozaOperationCompleted once the six-argument
        ''' ConsultaOfertaAlrozaAsync has run at least once.
        ''' </summary>
        Private ConsultaOfertaAlrozaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound lazily by AlrozaCalculoCurvasAsync when userState is given, directly or through
        ''' the shorter overload.
        ''' </summary>
        Private AlrozaCalculoCurvasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by the AlrozaCalculoBasesAsync overload that takes userState. Its callback passes
        ''' both returned tables through in the raw results.
        ''' </summary>
        Private AlrozaCalculoBasesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds OnConsultaAreaVentaOperationCompleted after the first ConsultaAreaVentaAsync call
        ''' on this instance.
        ''' </summary>
        Private ConsultaAreaVentaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set by the five-argument ConsultaConfigAsync. The results its callback forwards have
        ''' four slots, with the return value first.
        ''' </summary>
        Private ConsultaConfigOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound to OnConsultaCreditoOperationCompleted by the ConsultaCreditoAsync overload with
        ''' userState.
        ''' </summary>
        Private ConsultaCreditoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Written by the ConsultaOMAAsync overload that takes userState. It stays bound to
        ''' OnConsultaOMAOperationCompleted from then on.
        ''' </summary>
        Private ConsultaOMAOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Points at OnConsultaListaOmasOperationCompleted. It is kept apart from the Peticiones
        ''' field even though the two signatures match.
        ''' </summary>
        Private ConsultaListaOmasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Points at OnConsultaListaPeticionesOperationCompleted. Sharing one field with
        ''' ConsultaListaOmas would raise the wrong Completed event.
        ''' </summary>
        Private ConsultaListaPeticionesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by the four-argument ConsultaListaProductosAsync, on the first call only.
        ''' </summary>
        Private ConsultaListaProductosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound by ConsultaListaProductoFamiliasAsync with userState. Its callback hands a
        ''' DataTable, not a DataSet, to handlers.
        ''' </summary>
        Private ConsultaListaProductoFamiliasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set the first time ConsultaListaFamiliasSTAsync runs with its userState overload,
        ''' directly or through the shorter one.
        ''' </summary>
        Private ConsultaListaFamiliasSTOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds OnConsultaListaSemiterminadosOperationCompleted once the seven-argument overload
        ''' has run.
        ''' </summary>
        Private ConsultaListaSemiterminadosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Kept separate from the plain Espesores field, so each of the two look-alike queries
        ''' raises its own Completed event.
        ''' </summary>
        Private ConsultaRestriccionesEspesoresBordeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound to OnConsultaRestriccionesEspesoresOperationCompleted by the four-argument
        ''' ConsultaRestriccionesEspesoresAsync.
        ''' </summary>
        Private ConsultaRestriccionesEspesoresOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Written by ConsultaAnillasAsync with userState. It points at
        ''' OnConsultaAnillasOperationCompleted for the life of the instance.
        ''' </summary>
        Private ConsultaAnillasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by the ConsultaMacrosAsync overload that takes userState.
        ''' </summary>
        Private ConsultaMacrosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by the ConsultaMarcasLaserAsync overload that takes userState. It is distinct
        ''' from the macros field despite the matching signatures.
        ''' </summary>
        Private ConsultaMarcasLaserOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound by ActualizaListaProductosAsync. Its callback carries only the code and the
        ''' message back to handlers.
        ''' </summary>
        Private ActualizaListaProductosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Points at OnActualizaMacrosOperationCompleted after the first ActualizaMacrosAsync call
        ''' with userState.
        ''' </summary>
        Private ActualizaMacrosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set by the five-argument ActualizaMarcasLaserAsync and read there on every later call.
        ''' </summary>
        Private ActualizaMarcasLaserOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds OnActualizaEspesoresOperationCompleted, the callback for thickness-table uploads
        ''' started asynchronously.
        ''' </summary>
        Private ActualizaEspesoresOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound by ActualizaEspesoresBordeAsync with userState. It is separate from the plain
        ''' Espesores field.
        ''' </summary>
        Private ActualizaEspesoresBordeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Written in the ActualizaProductoFamiliaAsync overload with userState.
        ''' </summary>
        Private ActualizaProductoFamiliaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound to OngetIndiceNormalizadoOperationCompleted. The results it forwards start with a
        ''' Double, not with the code.
        ''' </summary>
        Private getIndiceNormalizadoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set by the two-argument PruebaGetIndiceNormalizadoAsync. Its results carry only the
        ''' returned string.
        ''' </summary>
        Private PruebaGetIndiceNormalizadoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by ActualizaFamiliaSTAsync with userState and reused afterwards.
        ''' </summary>
        Private ActualizaFamiliaSTOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Points at OnActualizaFabricanteSTOperationCompleted, although the request element it
        ''' sends is named dtSTFamilia.
        ''' </summary>
        Private ActualizaFabricanteSTOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound by the ActualizaSTAsync overload that takes userState.
        ''' </summary>
        Private ActualizaSTOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Written by the six-argument ActualizaAnillasAsync on its first call.
        ''' </summary>
        Private ActualizaAnillasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds OnActualizaOMAPersonalizadaOperationCompleted once ActualizaOMAPersonalizadaAsync
        ''' has run with userState.
        ''' </summary>
        Private ActualizaOMAPersonalizadaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set by ConsultaTablaConfiguracionPantallasAsync when userState is given, directly or
        ''' through the shorter overload.
        ''' </summary>
        Private ConsultaTablaConfiguracionPantallasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound to OnConsultaTablaDenominacionRawMaterialOperationCompleted on the first
        ''' asynchronous raw-material query.
        ''' </summary>
        Private ConsultaTablaDenominacionRawMaterialOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled by the four-argument PruebaPasoClasesAsync. Its results begin with the returned
        ''' order object instead of the code.
        ''' </summary>
        Private PruebaPasoClasesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether UseDefaultCredentials was chosen by a caller, as opposed to switched on
        ''' by the constructor for a local address. Only the Url setter reads it, to decide whether
        ''' it may turn default credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint is read from application settings once, here. Changing the setting later
        ''' does not move instances that already exist. Assigning Me.Url instead of MyBase.Url runs
        ''' the shadowed setter below while the flag still holds its default of False.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first, so MyBase.Url and MyBase.UseDefaultCredentials
            ' exist before the assignment below, and the flag field is still False.
            MyBase.New
            ' The base Url has not been set yet, so the setter's first test sees no local address
            ' and skips the credential check. This first assignment never clears anything, and the
            ' new value is not parsed inside the setter.
            Me.Url = Global.Cylarel.Midetec.Aplicacion.My.MySettings.Default.Alroza_WSAlrozaFFSR_ServiceAlrozaFFS
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' The shadowed setter also sets the explicit flag to True as a side effect. The
                ' next line has to run after this one to undo that, or later Url changes could
                ' never clear these credentials.
                Me.UseDefaultCredentials = true
                ' If this line were moved above the assignment, the flag would end up True, and
                ' the constructor's own choice would be treated as the caller's.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other starting address the flag becomes True even though nobody chose a
                ' value. From then on the Url setter never changes UseDefaultCredentials on this
                ' instance, whatever addresses follow.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Url is declared Shadows, not Overrides, so this credential logic runs only when the
        ''' caller holds a reference typed as ServiceAlrozaFFS. Setting Url through a
        ''' SoapHttpClientProtocol or WebClientProtocol reference writes the base property and skips
        ''' the check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' The getter adds no logic. Reading through a base reference gives the same value,
                ' so only the setter differs between the two views.
                Return MyBase.Url
            End Get
            Set
                ' The setter clears default credentials only when all three conditions hold. The
                ' address currently stored must be local. No caller may have set
                ' UseDefaultCredentials. The incoming address must not be local. Example: going
                ' from a localhost URL on port 8080 to a remote host clears them. Going from
                ' localhost:8080 to localhost:9090 keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly so the explicit flag stays False.
                    ' Assigning through Me.UseDefaultCredentials would mark the choice as
                    ' explicit, and later address changes would no longer be able to clear it.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored only after the check, because the check compares the
                ' old address still held in MyBase.Url with the incoming value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment here, True or False, counts as an explicit choice, and Url changes then
        ''' leave the value alone. Like Url, this property is Shadows, so setting it through a
        ''' base-class reference does not update the flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' The getter reads the base value directly, so it shows what a request will use,
                ' whichever path set it.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base value is written first. It is the one the protocol reads when it builds
                ' credentials for each request.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised by its private callback on the context captured when
        ''' InvokeAsync was called. In Windows Forms, for a call started on the UI thread, that is
        ''' the UI thread, so handlers may touch controls directly.
        ''' </summary>
        Public Event getPublicKeyCompleted As getPublicKeyCompletedEventHandler
        
        ''' <summary>
        ''' Raised only by OnTestConexionOperationCompleted. TestConexionAsync calls fire it, and
        ''' the blocking TestConexion never does.
        ''' </summary>
        Public Event TestConexionCompleted As TestConexionCompletedEventHandler
        
        ''' <summary>
        ''' Fires after TestDataFeedAsync finishes. The returned string is in slot 0 of the results
        ''' the arguments carry.
        ''' </summary>
        Public Event TestDataFeedCompleted As TestDataFeedCompletedEventHandler
        
        ''' <summary>
        ''' Raised for AutenticaAsync calls. It is the only way to see the profile the service
        ''' returned to an asynchronous login.
        ''' </summary>
        Public Event AutenticaCompleted As AutenticaCompletedEventHandler
        
        ''' <summary>
        ''' Fires for CambiaPwdAsync. The event arguments hold just the code and the message.
        ''' </summary>
        Public Event CambiaPwdCompleted As CambiaPwdCompletedEventHandler
        
        ''' <summary>
        ''' Unlike the others, handlers receive a plain
        ''' System.ComponentModel.AsyncCompletedEventArgs, with no results at all.
        ''' </summary>
        Public Event asignaAlPedidoCompleted As asignaAlPedidoCompletedEventHandler
        
        ''' <summary>
        ''' Raised for devuelveElPedidoAsync. The returned string comes first in the results, ahead
        ''' of the code.
        ''' </summary>
        Public Event devuelveElPedidoCompleted As devuelveElPedidoCompletedEventHandler
        
        ''' <summary>
        ''' Fires once per GetListaPedidosAsync call, with the serialized list in slot 2 of the
        ''' results.
        ''' </summary>
        Public Event GetListaPedidosCompleted As GetListaPedidosCompletedEventHandler
        
        ''' <summary>
        ''' Raised by OnConsultaOfertaAlrozaOperationCompleted, only for asynchronous offer queries.
        ''' </summary>
        Public Event ConsultaOfertaAlrozaCompleted As ConsultaOfertaAlrozaCompletedEventHandler
        
        ''' <summary>
        ''' Fires for AlrozaCalculoCurvasAsync. The reply string in the results replaces nothing on
        ''' the caller's side.
        ''' </summary>
        Public Event AlrozaCalculoCurvasCompleted As AlrozaCalculoCurvasCompletedEventHandler
        
        ''' <summary>
        ''' Raised for AlrozaCalculoBasesAsync. The two new tables arrive in results slots 3 and 4,
        ''' and the tables the caller sent stay as they were.
        ''' </summary>
        Public Event AlrozaCalculoBasesCompleted As AlrozaCalculoBasesCompletedEventHandler
        
        ''' <summary>
        ''' Fires after ConsultaAreaVentaAsync, with code, message and result string at 0 to 2.
        ''' </summary>
        Public Event ConsultaAreaVentaCompleted As ConsultaAreaVentaCompletedEventHandler
        
        ''' <summary>
        ''' Raised for ConsultaConfigAsync. Both returned strings, the return value and
        ''' resultSerialized, travel in its results.
        ''' </summary>
        Public Event ConsultaConfigCompleted As ConsultaConfigCompletedEventHandler
        
        ''' <summary>
        ''' Fires for ConsultaCreditoAsync. The DataSet sits at results slot 0.
        ''' </summary>
        Public Event ConsultaCreditoCompleted As ConsultaCreditoCompletedEventHandler
        
        ''' <summary>
        ''' Raised by OnConsultaOMAOperationCompleted for asynchronous ConsultaOMA calls only.
        ''' </summary>
        Public Event ConsultaOMACompleted As ConsultaOMACompletedEventHandler
        
        ''' <summary>
        ''' Fires only for ConsultaListaOmasAsync, never for the look-alike Peticiones query.
        ''' </summary>
        Public Event ConsultaListaOmasCompleted As ConsultaListaOmasCompletedEventHandler
        
        ''' <summary>
        ''' Raised only for ConsultaListaPeticionesAsync, through its own callback.
        ''' </summary>
        Public Event ConsultaListaPeticionesCompleted As ConsultaListaPeticionesCompletedEventHandler
        
        ''' <summary>
        ''' Fires after ConsultaListaProductosAsync, with the DataSet first in the results.
        ''' </summary>
        Public Event ConsultaListaProductosCompleted As ConsultaListaProductosCompletedEventHandler
        
        ''' <summary>
        ''' Raised for ConsultaListaProductoFamiliasAsync. Slot 0 holds a DataTable here.
        ''' </summary>
        Public Event ConsultaListaProductoFamiliasCompleted As ConsultaListaProductoFamiliasCompletedEventHandler
        
        ''' <summary>
        ''' Fires once per ConsultaListaFamiliasSTAsync call.
        ''' </summary>
        Public Event ConsultaListaFamiliasSTCompleted As ConsultaListaFamiliasSTCompletedEventHandler
        
        ''' <summary>
        ''' Raised for ConsultaListaSemiterminadosAsync, with the DataTable at slot 0.
        ''' </summary>
        Public Event ConsultaListaSemiterminadosCompleted As ConsultaListaSemiterminadosCompletedEventHandler
        
        ''' <summary>
        ''' Fires only for the Borde variant. ConsultaRestriccionesEspesoresCompleted is a separate
        ''' event.
        ''' </summary>
        Public Event ConsultaRestriccionesEspesoresBordeCompleted As ConsultaRestriccionesEspesoresBordeCompletedEventHandler
        
        ''' <summary>
        ''' Raised only for ConsultaRestriccionesEspesoresAsync, never for the Borde query.
        ''' </summary>
        Public Event ConsultaRestriccionesEspesoresCompleted As ConsultaRestriccionesEspesoresCompletedEventHandler
        
        ''' <summary>
        ''' Fires for ConsultaAnillasAsync through OnConsultaAnillasOperationCompleted.
        ''' </summary>
        Public Event ConsultaAnillasCompleted As ConsultaAnillasCompletedEventHandler
        
        ''' <summary>
        ''' Raised after ConsultaMacrosAsync finishes or fails.
        ''' </summary>
        Public Event ConsultaMacrosCompleted As ConsultaMacrosCompletedEventHandler
        
        ''' <summary>
        ''' Fires after ConsultaMarcasLaserAsync finishes or fails, separately from the macros
        ''' event.
        ''' </summary>
        Public Event ConsultaMarcasLaserCompleted As ConsultaMarcasLaserCompletedEventHandler
        
        ''' <summary>
        ''' Raised for ActualizaListaProductosAsync. Its results hold only the code and the message.
        ''' </summary>
        Public Event ActualizaListaProductosCompleted As ActualizaListaProductosCompletedEventHandler
        
        ''' <summary>
        ''' Fires once per ActualizaMacrosAsync call.
        ''' </summary>
        Public Event ActualizaMacrosCompleted As ActualizaMacrosCompletedEventHandler
        
        ''' <summary>
        ''' Raised for ActualizaMarcasLaserAsync through its own callback.
        ''' </summary>
        Public Event ActualizaMarcasLaserCompleted As ActualizaMarcasLaserCompletedEventHandler
        
        ''' <summary>
        ''' Fires for ActualizaEspesoresAsync, not for the Borde upload.
        ''' </summary>
        Public Event ActualizaEspesoresCompleted As ActualizaEspesoresCompletedEventHandler
        
        ''' <summary>
        ''' Raised only for ActualizaEspesoresBordeAsync.
        ''' </summary>
        Public Event ActualizaEspesoresBordeCompleted As ActualizaEspesoresBordeCompletedEventHandler
        
        ''' <summary>
        ''' Fires after ActualizaProductoFamiliaAsync completes.
        ''' </summary>
        Public Event ActualizaProductoFamiliaCompleted As ActualizaProductoFamiliaCompletedEventHandler
        
        ''' <summary>
        ''' Raised for getIndiceNormalizadoAsync, with the Double result at slot 0.
        ''' </summary>
        Public Event getIndiceNormalizadoCompleted As getIndiceNormalizadoCompletedEventHandler
        
        ''' <summary>
        ''' Fires for PruebaGetIndiceNormalizadoAsync. A failure appears only in the Error of its
        ''' arguments.
        ''' </summary>
        Public Event PruebaGetIndiceNormalizadoCompleted As PruebaGetIndiceNormalizadoCompletedEventHandler
        
        ''' <summary>
        ''' Raised once per ActualizaFamiliaSTAsync call.
        ''' </summary>
        Public Event ActualizaFamiliaSTCompleted As ActualizaFamiliaSTCompletedEventHandler
        
        ''' <summary>
        ''' Fires for ActualizaFabricanteSTAsync, separately from the FamiliaST event.
        ''' </summary>
        Public Event ActualizaFabricanteSTCompleted As ActualizaFabricanteSTCompletedEventHandler
        
        ''' <summary>
        ''' Raised for ActualizaSTAsync through OnActualizaSTOperationCompleted.
        ''' </summary>
        Public Event ActualizaSTCompleted As ActualizaSTCompletedEventHandler
        
        ''' <summary>
        ''' Fires once per ActualizaAnillasAsync call.
        ''' </summary>
        Public Event ActualizaAnillasCompleted As ActualizaAnillasCompletedEventHandler
        
        ''' <summary>
        ''' Raised for ActualizaOMAPersonalizadaAsync, with only the code and the message in its
        ''' results.
        ''' </summary>
        Public Event ActualizaOMAPersonalizadaCompleted As ActualizaOMAPersonalizadaCompletedEventHandler
        
        ''' <summary>
        ''' Fires for ConsultaTablaConfiguracionPantallasAsync, with the DataTable at slot 0.
        ''' </summary>
        Public Event ConsultaTablaConfiguracionPantallasCompleted As ConsultaTablaConfiguracionPantallasCompletedEventHandler
        
        ''' <summary>
        ''' Raised only for ConsultaTablaDenominacionRawMaterialAsync.
        ''' </summary>
        Public Event ConsultaTablaDenominacionRawMaterialCompleted As ConsultaTablaDenominacionRawMaterialCompletedEventHandler
        
        ''' <summary>
        ''' Fires for PruebaPasoClasesAsync. The returned order object is at slot 0 of its results.
        ''' </summary>
        Public Event PruebaPasoClasesCompleted As PruebaPasoClasesCompletedEventHandler
        
        ''' <summary>
        ''' The action and namespaces here must match the service. Parameters are sent as wrapped
        ''' literal elements named after the VB parameters, in declaration order, so renaming or
        ''' reordering a parameter changes the message. ByRef parameters are in/out: their current
        ''' values are sent, and the returned values are written back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/getPublicKey", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub getPublicKey(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByRef publicKey As String, ByRef sesion As Integer)
            ' The object array must list the arguments in signature order. The response holds only
            ' the out values, in the same order: results(0) the code, (1) the message, (2)
            ' publicKey and (3) sesion. userAlroza is input only and has no slot.
            Dim results() As Object = Me.Invoke("getPublicKey", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, publicKey, sesion})
            ' If Invoke throws, for a SOAP fault or a transport error, none of these assignments
            ' run. The ByRef arguments then keep the values the caller passed in. The same holds
            ' for every blocking method below.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' If results(1) is Nothing, CType leaves MENSAJE_ERROR as Nothing, not an empty
            ' string, so a check against "" alone can miss it.
            MENSAJE_ERROR = CType(results(1),String)
            publicKey = CType(results(2),String)
            ' Should results(3) be Nothing, VB converts it to 0 for an Integer, so a session of 0
            ' looks the same as one the reply left out.
            sesion = CType(results(3),Integer)
        End Sub
        
        ''' <summary>
        ''' The in/out values of the blocking form are plain ByVal inputs here. Results come back
        ''' only through getPublicKeyCompleted, and the caller's variables are never updated. This
        ''' overload passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub getPublicKeyAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal publicKey As String, ByVal sesion As Integer)
            ' Calls made through this overload carry no state object. Many can overlap without the
            ' duplicate-state ArgumentException, but a handler cannot tell their completions apart
            ' by UserState.
            Me.getPublicKeyAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, publicKey, sesion, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback delegate is created on the first call and then shared by every later
        ''' getPublicKey call on this instance.
        ''' </summary>
        Public Overloads Sub getPublicKeyAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal publicKey As String, ByVal sesion As Integer, ByVal userState As Object)
            ' If two threads pass this test together, each stores a delegate bound to the same
            ' method. Either one routes the completion the same way.
            If (Me.getPublicKeyOperationCompleted Is Nothing) Then
                Me.getPublicKeyOperationCompleted = AddressOf Me.OngetPublicKeyOperationCompleted
            End If
            ' InvokeAsync throws ArgumentException when a non-null userState is already tied to a
            ' call still in progress. Overlapping calls therefore each need their own state
            ' object, or Nothing.
            Me.InvokeAsync("getPublicKey", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, publicKey, sesion}, Me.getPublicKeyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class invokes this once per finished getPublicKeyAsync call, on the captured
        ''' context, with the arguments it built for that call.
        ''' </summary>
        Private Sub OngetPublicKeyOperationCompleted(ByVal arg As Object)
            ' getPublicKeyCompletedEvent is the backing field that VB creates for the event.
            ' Checking it first skips building event arguments when no handler is attached. If no
            ' handler is attached, the outcome of the call, including any error, is dropped
            ' without notice. The same holds for every other callback in this class.
            If (Not (Me.getPublicKeyCompletedEvent) Is Nothing) Then
                ' A direct cast of what InvokeAsync passes in. The Results inside use the same
                ' layout as the blocking form: code, message, publicKey and sesion at 0 to 3.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged. A handler
                ' has to check Error and Cancelled before it uses the results.
                RaiseEvent getPublicKeyCompleted(Me, New getPublicKeyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both parameters are in/out, so whatever the caller holds is sent. The code comes back in
        ''' results(0) and the message in results(1).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/TestConexion", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub TestConexion(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String)
            ' The calling thread blocks until the reply arrives or the protocol's Timeout expires,
            ' 100 seconds unless changed. On a UI thread the window stops responding meanwhile.
            Dim results() As Object = Me.Invoke("TestConexion", New Object() {CODIGO_RETORNO, MENSAJE_ERROR})
            ' Example: a caller passing 5 sends 5 in the request, and the value the service puts
            ' in its reply then replaces it.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' This is overwritten whatever the code says. An earlier message the caller held is
            ' lost even on success.
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Both values are sent but never written back, because this overload and the next take
        ''' them ByVal.
        ''' </summary>
        Public Overloads Sub TestConexionAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String)
            Me.TestConexionAsync(CODIGO_RETORNO, MENSAJE_ERROR, Nothing)
        End Sub
        
        ''' <summary>
        ''' The state object identifies this call to CancelAsync and comes back as UserState in
        ''' TestConexionCompleted.
        ''' </summary>
        Public Overloads Sub TestConexionAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userState As Object)
            If (Me.TestConexionOperationCompleted Is Nothing) Then
                Me.TestConexionOperationCompleted = AddressOf Me.OnTestConexionOperationCompleted
            End If
            ' Returns as soon as the request is queued. The outcome, including transport errors,
            ' arrives later through the cached callback, not as an exception here.
            Me.InvokeAsync("TestConexion", New Object() {CODIGO_RETORNO, MENSAJE_ERROR}, Me.TestConexionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Reached only through TestConexionOperationCompleted. A second TestConexionAsync
        ''' finishing later calls it again with its own arguments.
        ''' </summary>
        Private Sub OnTestConexionOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestConexionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers run in the order they were attached. An exception thrown by one of them
                ' propagates out of this callback and stops the handlers after it.
                RaiseEvent TestConexionCompleted(Me, New TestConexionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/TestDataFeed", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestDataFeed() As String
            ' New Object(-1) {} is an empty array, because the operation takes no parameters. This
            ' is a Function, so results(0) is its return value.
            Dim results() As Object = Me.Invoke("TestDataFeed", New Object(-1) {})
            ' A Nothing return stays Nothing, because CType does not turn it into an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload exists so callers need not pass Nothing themselves. It is the only
        ''' parameter this operation has besides the state.
        ''' </summary>
        Public Overloads Sub TestDataFeedAsync()
            Me.TestDataFeedAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the sole argument, so overlapping TestDataFeed calls can be told apart only
        ''' by passing different objects here.
        ''' </summary>
        Public Overloads Sub TestDataFeedAsync(ByVal userState As Object)
            If (Me.TestDataFeedOperationCompleted Is Nothing) Then
                ' The delegate is created on the first asynchronous call and kept. The
                ' parameterless overload never assigns it directly.
                Me.TestDataFeedOperationCompleted = AddressOf Me.OnTestDataFeedOperationCompleted
            End If
            ' The empty array here has to match the parameterless signature of TestDataFeed, just
            ' as in the blocking call.
            Me.InvokeAsync("TestDataFeed", New Object(-1) {}, Me.TestDataFeedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handlers get the string only after casting the raw results the typed arguments wrap, at
        ''' slot 0.
        ''' </summary>
        Private Sub OnTestDataFeedOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestDataFeedCompletedEvent) Is Nothing) Then
                ' The cast assumes the base class passed InvokeCompletedEventArgs. Any other type
                ' would throw InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestDataFeedCompleted(Me, New TestDataFeedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' passAlroza and sesion are input only. This differs from getPublicKey, where sesion
        ''' comes back. perfil is in/out, so its current value is sent along with the credentials.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/Autentica", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Autentica(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal passAlroza As String, ByVal sesion As Integer, ByRef perfil As String)
            ' The password is written as an ordinary element of the SOAP body. Whether it is
            ' encrypted in transit depends only on the scheme of Url.
            Dim results() As Object = Me.Invoke("Autentica", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, passAlroza, sesion, perfil})
            ' The response holds the code, the message and perfil at indices 0 to 2. The three
            ' input-only arguments take no slots, so perfil sits at 2 although it is the sixth
            ' parameter.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' As in every method here, the code and the message are assigned before perfil, so an
            ' exception while converting perfil still leaves both updated.
            MENSAJE_ERROR = CType(results(1),String)
            ' perfil is replaced even when CODIGO_RETORNO reports a failure. Callers should test
            ' the code before relying on the profile.
            perfil = CType(results(2),String)
        End Sub
        
        ''' <summary>
        ''' A call made here without userState cannot be cancelled on its own, because CancelAsync
        ''' matches on the state object.
        ''' </summary>
        Public Overloads Sub AutenticaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal passAlroza As String, ByVal sesion As Integer, ByVal perfil As String)
            Me.AutenticaAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, passAlroza, sesion, perfil, Nothing)
        End Sub
        
        ''' <summary>
        ''' Here perfil is only sent. The profile returned by the service is available only in the
        ''' event arguments.
        ''' </summary>
        Public Overloads Sub AutenticaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal passAlroza As String, ByVal sesion As Integer, ByVal perfil As String, ByVal userState As Object)
            ' This is the first use of the field. Later AutenticaAsync calls skip the assignment
            ' and reuse the same delegate.
            If (Me.AutenticaOperationCompleted Is Nothing) Then
                Me.AutenticaOperationCompleted = AddressOf Me.OnAutenticaOperationCompleted
            End If
            ' Six values go out in the same order as in the blocking call. Changing the order here
            ' without changing the signature would send the password under a different element.
            Me.InvokeAsync("Autentica", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, passAlroza, sesion, perfil}, Me.AutenticaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per completed asynchronous login, on the context captured when AutenticaAsync
        ''' was called.
        ''' </summary>
        Private Sub OnAutenticaOperationCompleted(ByVal arg As Object)
            If (Not (Me.AutenticaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The profile reaches handlers only through the results wrapped here, at slot 2.
                RaiseEvent AutenticaCompleted(Me, New AutenticaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both passwords and sesion are input only. Only the code and the message come back, so
        ''' the outcome can be read only from CODIGO_RETORNO.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/CambiaPwd", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub CambiaPwd(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal passAlroza As String, ByVal passNuevoAlroza As String, ByVal sesion As Integer)
            ' Six values are sent, but the reply holds only two entries, because the three
            ' passwords and sesion are input only.
            Dim results() As Object = Me.Invoke("CambiaPwd", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, passAlroza, passNuevoAlroza, sesion})
            CODIGO_RETORNO = CType(results(0),Integer)
            ' With a failing change, the message replaces whatever the caller had stored. Success
            ' and failure differ only in the code.
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' The old and new passwords are taken ByVal in both Async overloads, so nothing the caller
        ''' holds is changed.
        ''' </summary>
        Public Overloads Sub CambiaPwdAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal passAlroza As String, ByVal passNuevoAlroza As String, ByVal sesion As Integer)
            Me.CambiaPwdAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, passAlroza, passNuevoAlroza, sesion, Nothing)
        End Sub
        
        Public Overloads Sub CambiaPwdAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal passAlroza As String, ByVal passNuevoAlroza As String, ByVal sesion As Integer, ByVal userState As Object)
            ' The delegate is bound on the first asynchronous password change and reused after
            ' that.
            If (Me.CambiaPwdOperationCompleted Is Nothing) Then
                Me.CambiaPwdOperationCompleted = AddressOf Me.OnCambiaPwdOperationCompleted
            End If
            ' The argument array must keep passNuevoAlroza after passAlroza. Swapping them would
            ' send the new password as the old one.
            Me.InvokeAsync("CambiaPwd", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, passAlroza, passNuevoAlroza, sesion}, Me.CambiaPwdOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once per finished CambiaPwdAsync, with that call's state.
        ''' </summary>
        Private Sub OnCambiaPwdOperationCompleted(ByVal arg As Object)
            If (Not (Me.CambiaPwdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers must read the code from the results. This operation returns nothing
                ' else.
                RaiseEvent CambiaPwdCompleted(Me, New CambiaPwdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter is declared As Object, so XmlSerializer writes whatever runtime type
        ''' arrives. That type must be one the serializer knows for this message: a primitive, or a
        ''' type added with XmlInclude on the class, such as Bindable. Otherwise Invoke throws
        ''' InvalidOperationException. The operation returns no values and the result of Invoke is
        ''' discarded.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/asignaAlPedido", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub asignaAlPedido(ByVal unpedido As Object)
            ' The returned array would be empty, because the operation has no out values. Only an
            ' exception from Invoke tells the caller something went wrong.
            Me.Invoke("asignaAlPedido", New Object() {unpedido})
        End Sub
        
        ''' <summary>
        ''' Passes Nothing as the state. Completion then arrives with UserState Nothing.
        ''' </summary>
        Public Overloads Sub asignaAlPedidoAsync(ByVal unpedido As Object)
            Me.asignaAlPedidoAsync(unpedido, Nothing)
        End Sub
        
        ''' <summary>
        ''' unpedido faces the same serializer limits here as in the blocking call, but a failure to
        ''' serialize appears later, as the event's Error, rather than here.
        ''' </summary>
        Public Overloads Sub asignaAlPedidoAsync(ByVal unpedido As Object, ByVal userState As Object)
            If (Me.asignaAlPedidoOperationCompleted Is Nothing) Then
                ' Bound on the first asynchronous call. The callback it names raises the plain
                ' completion event.
                Me.asignaAlPedidoOperationCompleted = AddressOf Me.OnasignaAlPedidoOperationCompleted
            End If
            ' A one-element array, matching the single parameter of asignaAlPedido.
            Me.InvokeAsync("asignaAlPedido", New Object() {unpedido}, Me.asignaAlPedidoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked by the base class when an asignaAlPedidoAsync call ends, whether it succeeded,
        ''' failed or was cancelled.
        ''' </summary>
        Private Sub OnasignaAlPedidoOperationCompleted(ByVal arg As Object)
            If (Not (Me.asignaAlPedidoCompletedEvent) Is Nothing) Then
                ' The Results of these arguments are never read, because there is nothing to
                ' return.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The operation has no results, so the plain AsyncCompletedEventArgs is raised. It
                ' carries only the error, the cancellation flag and the user state.
                RaiseEvent asignaAlPedidoCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is a Function, so results(0) holds the returned string and the out parameters start
        ''' at index 1. jobReference is input only.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/devuelveElPedido", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function devuelveElPedido(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal jobReference As String) As String
            ' The three values sent are the two in/out values and jobReference. The reply holds
            ' three entries as well: the string plus code and message.
            Dim results() As Object = Me.Invoke("devuelveElPedido", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, jobReference})
            ' In a Function the return value takes results(0) and every out parameter moves up one
            ' slot. Code and message are therefore read from 1 and 2. Using the Sub layout here
            ' would read the returned string as the code and misplace everything after it.
            CODIGO_RETORNO = CType(results(1),Integer)
            ' MENSAJE_ERROR is read from slot 2, one past its position in the Sub methods.
            MENSAJE_ERROR = CType(results(2),String)
            ' This runs after both ByRef writes, so the caller's code and message are already set
            ' when the string arrives.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the state overload with Nothing. The caller's code and message variables are
        ''' not touched.
        ''' </summary>
        Public Overloads Sub devuelveElPedidoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal jobReference As String)
            Me.devuelveElPedidoAsync(CODIGO_RETORNO, MENSAJE_ERROR, jobReference, Nothing)
        End Sub
        
        Public Overloads Sub devuelveElPedidoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal jobReference As String, ByVal userState As Object)
            ' The same lazy binding as elsewhere, using devuelveElPedido's own field.
            If (Me.devuelveElPedidoOperationCompleted Is Nothing) Then
                Me.devuelveElPedidoOperationCompleted = AddressOf Me.OndevuelveElPedidoOperationCompleted
            End If
            ' The array order must match the blocking call, so jobReference stays third.
            Me.InvokeAsync("devuelveElPedido", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, jobReference}, Me.devuelveElPedidoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the captured context once the asynchronous devuelveElPedido finishes.
        ''' </summary>
        Private Sub OndevuelveElPedidoOperationCompleted(ByVal arg As Object)
            If (Not (Me.devuelveElPedidoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results handed on start with the string. Handlers reading the code must use
                ' slot 1.
                RaiseEvent devuelveElPedidoCompleted(Me, New devuelveElPedidoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both date bounds and both filters are sent as plain strings. Nothing here checks their
        ''' format. resultSerialized is in/out: its current value is sent, and the reply in
        ''' results(2) replaces it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/GetListaPedidos", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub GetListaPedidos(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal usuarioAlroza As String, ByVal fechaIni As String, ByVal fechaFin As String, ByVal referenciaFiltro As String, ByVal productoFiltro As String, ByRef resultSerialized As String)
            ' Eight values are sent, including the caller's current resultSerialized. A large
            ' earlier reply passed back in makes this request large too.
            Dim results() As Object = Me.Invoke("GetListaPedidos", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, usuarioAlroza, fechaIni, fechaFin, referenciaFiltro, productoFiltro, resultSerialized})
            ' The filters do not change the reply layout: code, message and the serialized list at
            ' 0 to 2.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
            ' This replaces the caller's string with the service's reply even when the code
            ' reports an error.
            resultSerialized = CType(results(2),String)
        End Sub
        
        ''' <summary>
        ''' The ByVal resultSerialized is still sent as part of the request, so it need not be
        ''' cleared first only if its size does not matter.
        ''' </summary>
        Public Overloads Sub GetListaPedidosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal usuarioAlroza As String, ByVal fechaIni As String, ByVal fechaFin As String, ByVal referenciaFiltro As String, ByVal productoFiltro As String, ByVal resultSerialized As String)
            Me.GetListaPedidosAsync(CODIGO_RETORNO, MENSAJE_ERROR, usuarioAlroza, fechaIni, fechaFin, referenciaFiltro, productoFiltro, resultSerialized, Nothing)
        End Sub
        
        Public Overloads Sub GetListaPedidosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal usuarioAlroza As String, ByVal fechaIni As String, ByVal fechaFin As String, ByVal referenciaFiltro As String, ByVal productoFiltro As String, ByVal resultSerialized As String, ByVal userState As Object)
            ' This field binds the order-list callback the first time it is needed.
            If (Me.GetListaPedidosOperationCompleted Is Nothing) Then
                Me.GetListaPedidosOperationCompleted = AddressOf Me.OnGetListaPedidosOperationCompleted
            End If
            ' The argument order mirrors the blocking form. The dates stay in positions 3 and 4.
            Me.InvokeAsync("GetListaPedidos", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, usuarioAlroza, fechaIni, fechaFin, referenciaFiltro, productoFiltro, resultSerialized}, Me.GetListaPedidosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished GetListaPedidosAsync, with that call's state.
        ''' </summary>
        Private Sub OnGetListaPedidosOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListaPedidosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The serialized list reaches handlers only inside these results, at slot 2.
                RaiseEvent GetListaPedidosCompleted(Me, New GetListaPedidosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' fecha_oft is also a string. The out values are the code, the message and
        ''' resultSerialized at indices 0 to 2.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaOfertaAlroza", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ConsultaOfertaAlroza(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal fecha_oft As String, ByVal userAlroza As String, ByRef resultSerialized As String)
            ' fecha_oft goes before userAlroza here, unlike the other queries, which put the user
            ' first. The order must match the service's element order.
            Dim results() As Object = Me.Invoke("ConsultaOfertaAlroza", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, fecha_oft, userAlroza, resultSerialized})
            ' The reply carries no return value, so the code is read from slot 0, as in other
            ' Subs.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
            ' Replaced with the service's reply whatever the code, as with every in/out string
            ' here.
            resultSerialized = CType(results(2),String)
        End Sub
        
        ''' <summary>
        ''' resultSerialized is sent but never updated, because it is taken ByVal.
        ''' </summary>
        Public Overloads Sub ConsultaOfertaAlrozaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal fecha_oft As String, ByVal userAlroza As String, ByVal resultSerialized As String)
            Me.ConsultaOfertaAlrozaAsync(CODIGO_RETORNO, MENSAJE_ERROR, fecha_oft, userAlroza, resultSerialized, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaOfertaAlrozaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal fecha_oft As String, ByVal userAlroza As String, ByVal resultSerialized As String, ByVal userState As Object)
            ' Lazy binding for the offer query. The delegate is reused after the first call.
            If (Me.ConsultaOfertaAlrozaOperationCompleted Is Nothing) Then
                Me.ConsultaOfertaAlrozaOperationCompleted = AddressOf Me.OnConsultaOfertaAlrozaOperationCompleted
            End If
            ' The array keeps fecha_oft in third place, matching the blocking call.
            Me.InvokeAsync("ConsultaOfertaAlroza", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, fecha_oft, userAlroza, resultSerialized}, Me.ConsultaOfertaAlrozaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked by the base class at the end of each asynchronous offer query.
        ''' </summary>
        Private Sub OnConsultaOfertaAlrozaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaOfertaAlrozaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers find the serialized offer at slot 2 of the wrapped results.
                RaiseEvent ConsultaOfertaAlrozaCompleted(Me, New ConsultaOfertaAlrozaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' resultSerialized is in/out. The string passed in is sent, and the service's reply in
        ''' results(2) then overwrites it. grabarPedido is input only.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/AlrozaCalculoCurvas", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaCalculoCurvas(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByRef resultSerialized As String, ByVal grabarPedido As Boolean)
            ' grabarPedido is written as true or false in the request. It has no slot in the
            ' reply, which holds three entries.
            Dim results() As Object = Me.Invoke("AlrozaCalculoCurvas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, resultSerialized, grabarPedido})
            ' This is read from slot 0 because the operation is a Sub with no return value.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
            ' The caller's input string is gone after this line. Keep a copy first if it is still
            ' needed.
            resultSerialized = CType(results(2),String)
        End Sub
        
        ''' <summary>
        ''' The caller's string is sent but never overwritten here, because both Async overloads
        ''' take it ByVal.
        ''' </summary>
        Public Overloads Sub AlrozaCalculoCurvasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal resultSerialized As String, ByVal grabarPedido As Boolean)
            Me.AlrozaCalculoCurvasAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, resultSerialized, grabarPedido, Nothing)
        End Sub
        
        Public Overloads Sub AlrozaCalculoCurvasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal resultSerialized As String, ByVal grabarPedido As Boolean, ByVal userState As Object)
            ' The callback field is created on the first asynchronous curve calculation.
            If (Me.AlrozaCalculoCurvasOperationCompleted Is Nothing) Then
                Me.AlrozaCalculoCurvasOperationCompleted = AddressOf Me.OnAlrozaCalculoCurvasOperationCompleted
            End If
            ' grabarPedido stays last before the state, matching its position in the signature.
            Me.InvokeAsync("AlrozaCalculoCurvas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, resultSerialized, grabarPedido}, Me.AlrozaCalculoCurvasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the captured context once an AlrozaCalculoCurvasAsync call ends.
        ''' </summary>
        Private Sub OnAlrozaCalculoCurvasOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaCalculoCurvasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The reply string is available to handlers only through these results.
                RaiseEvent AlrozaCalculoCurvasCompleted(Me, New AlrozaCalculoCurvasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both DataTables are in/out. The caller's tables are written into the request, and the
        ''' ByRef variables then point at new tables read from the response, not at the objects
        ''' passed in. A DataTable written by XmlSerializer needs a TableName, or serialization
        ''' throws InvalidOperationException.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/AlrozaCalculoBases", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaCalculoBases(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByRef resultSerialized As String, ByRef dtBases As System.Data.DataTable, ByRef dtDatosBlankRange As System.Data.DataTable)
            ' Six values go out, including both tables. The reply holds five entries, because
            ' userAlroza is input only.
            Dim results() As Object = Me.Invoke("AlrozaCalculoBases", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, resultSerialized, dtBases, dtDatosBlankRange})
            ' Slot order in the reply follows the out parameters: code, message, string, then the
            ' two tables.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
            ' The caller's string is replaced before the tables are, so a failing table conversion
            ' still leaves it updated.
            resultSerialized = CType(results(2),String)
            ' This replaces the caller's reference. Code that kept another reference to the old
            ' table still sees the old rows.
            dtBases = CType(results(3),System.Data.DataTable)
            ' If the reply carries no second table, CType gives Nothing, and the caller's variable
            ' becomes Nothing rather than keeping the old table.
            dtDatosBlankRange = CType(results(4),System.Data.DataTable)
        End Sub
        
        ''' <summary>
        ''' Both tables are sent as they are. The caller's variables keep pointing at the originals
        ''' whatever the service returns.
        ''' </summary>
        Public Overloads Sub AlrozaCalculoBasesAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal resultSerialized As String, ByVal dtBases As System.Data.DataTable, ByVal dtDatosBlankRange As System.Data.DataTable)
            Me.AlrozaCalculoBasesAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, resultSerialized, dtBases, dtDatosBlankRange, Nothing)
        End Sub
        
        Public Overloads Sub AlrozaCalculoBasesAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal resultSerialized As String, ByVal dtBases As System.Data.DataTable, ByVal dtDatosBlankRange As System.Data.DataTable, ByVal userState As Object)
            ' The delegate is bound on the first asynchronous call and reused.
            If (Me.AlrozaCalculoBasesOperationCompleted Is Nothing) Then
                Me.AlrozaCalculoBasesOperationCompleted = AddressOf Me.OnAlrozaCalculoBasesOperationCompleted
            End If
            ' The tables are serialized when the request is sent. Rows changed meanwhile by the
            ' caller may or may not be included.
            Me.InvokeAsync("AlrozaCalculoBases", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, resultSerialized, dtBases, dtDatosBlankRange}, Me.AlrozaCalculoBasesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked once per finished AlrozaCalculoBasesAsync call.
        ''' </summary>
        Private Sub OnAlrozaCalculoBasesOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaCalculoBasesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The returned tables travel to handlers only inside these results, at slots 3 and
                ' 4.
                RaiseEvent AlrozaCalculoBasesCompleted(Me, New AlrozaCalculoBasesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The out values are the code, the message and resultSerialized at 0 to 2. userAlroza
        ''' takes no slot.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaAreaVenta", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ConsultaAreaVenta(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByRef resultSerialized As String)
            ' Four values go out, and the reply has three entries.
            Dim results() As Object = Me.Invoke("ConsultaAreaVenta", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, resultSerialized})
            ' A Sub with no return value, so the code comes first in the reply.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
            ' Overwritten with the reply whatever the code reports.
            resultSerialized = CType(results(2),String)
        End Sub
        
        ''' <summary>
        ''' The in/out values become plain inputs here and are never written back.
        ''' </summary>
        Public Overloads Sub ConsultaAreaVentaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal resultSerialized As String)
            Me.ConsultaAreaVentaAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, resultSerialized, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaAreaVentaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal resultSerialized As String, ByVal userState As Object)
            ' The callback field is bound the first time an area query runs asynchronously.
            If (Me.ConsultaAreaVentaOperationCompleted Is Nothing) Then
                Me.ConsultaAreaVentaOperationCompleted = AddressOf Me.OnConsultaAreaVentaOperationCompleted
            End If
            ' The argument order must match the blocking call exactly.
            Me.InvokeAsync("ConsultaAreaVenta", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, resultSerialized}, Me.ConsultaAreaVentaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the captured context after each asynchronous area query.
        ''' </summary>
        Private Sub OnConsultaAreaVentaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaAreaVentaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The result string reaches handlers at slot 2 of the wrapped results.
                RaiseEvent ConsultaAreaVentaCompleted(Me, New ConsultaAreaVentaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Function that also writes resultSerialized, so one reply gives the caller two strings:
        ''' the return value and the ByRef parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaConfig", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaConfig(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByRef resultSerialized As String) As String
            ' Four values are sent, and four come back, because the return value adds a slot at
            ' the front.
            Dim results() As Object = Me.Invoke("ConsultaConfig", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, resultSerialized})
            ' This Function also has an in/out resultSerialized, so the response holds four slots.
            ' These are the return value at 0, the code at 1, the message at 2 and
            ' resultSerialized at 3.
            CODIGO_RETORNO = CType(results(1),Integer)
            ' The message is at slot 2 because slot 0 holds the returned string.
            MENSAJE_ERROR = CType(results(2),String)
            ' This runs before the Return, so the caller sees both strings from the same reply.
            resultSerialized = CType(results(3),String)
            ' A Nothing return value stays Nothing here.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Both strings from the reply reach the caller only through ConsultaConfigCompleted.
        ''' </summary>
        Public Overloads Sub ConsultaConfigAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal resultSerialized As String)
            Me.ConsultaConfigAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, resultSerialized, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaConfigAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal resultSerialized As String, ByVal userState As Object)
            ' Lazy binding of the configuration callback.
            If (Me.ConsultaConfigOperationCompleted Is Nothing) Then
                Me.ConsultaConfigOperationCompleted = AddressOf Me.OnConsultaConfigOperationCompleted
            End If
            ' The array mirrors the blocking call. resultSerialized is sent as the caller passed
            ' it.
            Me.InvokeAsync("ConsultaConfig", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, resultSerialized}, Me.ConsultaConfigOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called by the base class once per finished ConsultaConfigAsync call.
        ''' </summary>
        Private Sub OnConsultaConfigOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaConfigCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the return value at slot 0 and resultSerialized at slot 3.
                RaiseEvent ConsultaConfigCompleted(Me, New ConsultaConfigCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The DataSet is the return value at results(0). conHistorico is input only and is always
        ''' sent, False included.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaCredito", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaCredito(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal conHistorico As Boolean) As System.Data.DataSet
            ' conHistorico is written as true or false and takes no slot in the reply.
            Dim results() As Object = Me.Invoke("ConsultaCredito", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, conHistorico})
            ' The code is read from slot 1 because the DataSet occupies slot 0.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' If the reply carries no DataSet, the method returns Nothing, and callers must check
            ' before using it.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ConsultaCreditoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal conHistorico As Boolean)
            Me.ConsultaCreditoAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, conHistorico, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaCreditoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal conHistorico As Boolean, ByVal userState As Object)
            ' The delegate is bound on the first asynchronous credit query.
            If (Me.ConsultaCreditoOperationCompleted Is Nothing) Then
                Me.ConsultaCreditoOperationCompleted = AddressOf Me.OnConsultaCreditoOperationCompleted
            End If
            ' The arguments are the same four values as the blocking form, in the same order.
            Me.InvokeAsync("ConsultaCredito", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, conHistorico}, Me.ConsultaCreditoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished ConsultaCreditoAsync call.
        ''' </summary>
        Private Sub OnConsultaCreditoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaCreditoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet is delivered to handlers at results slot 0.
                RaiseEvent ConsultaCreditoCompleted(Me, New ConsultaCreditoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' id_oma is an Integer, so it is always sent, and 0 goes on the wire as 0, not as a
        ''' missing element. The returned string is at results(0).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaOMA", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaOMA(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal id_oma As Integer, ByVal job As String, ByVal pideOmain As Boolean) As String
            ' Six values are sent. Only code, message and the returned string come back, three
            ' entries in all.
            Dim results() As Object = Me.Invoke("ConsultaOMA", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, id_oma, job, pideOmain})
            ' The code sits at slot 1 because this is a Function.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The returned OMA text arrives as a single string, possibly Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' All six inputs are sent ByVal. The caller's code and message stay as they were.
        ''' </summary>
        Public Overloads Sub ConsultaOMAAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal id_oma As Integer, ByVal job As String, ByVal pideOmain As Boolean)
            Me.ConsultaOMAAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, id_oma, job, pideOmain, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaOMAAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal id_oma As Integer, ByVal job As String, ByVal pideOmain As Boolean, ByVal userState As Object)
            ' The callback is bound on the first asynchronous OMA query.
            If (Me.ConsultaOMAOperationCompleted Is Nothing) Then
                Me.ConsultaOMAOperationCompleted = AddressOf Me.OnConsultaOMAOperationCompleted
            End If
            ' pideOmain stays last before the state, as in the signature.
            Me.InvokeAsync("ConsultaOMA", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, id_oma, job, pideOmain}, Me.ConsultaOMAOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class calls this when a ConsultaOMAAsync call ends.
        ''' </summary>
        Private Sub OnConsultaOMAOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaOMACompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers find the OMA string at slot 0 of the results.
                RaiseEvent ConsultaOMACompleted(Me, New ConsultaOMACompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same signature as ConsultaListaPeticiones. Only the operation name tells
        ''' them apart, so exchanging the two strings would call the other operation without any
        ''' compile error.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaListaOmas", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaListaOmas(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal fechadesde As String, ByVal fechahasta As String, ByVal job As String, ByVal id_producto As String) As System.Data.DataSet
            ' The string dates are sent exactly as given, so their format is whatever the caller
            ' supplies.
            Dim results() As Object = Me.Invoke("ConsultaListaOmas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, fechadesde, fechahasta, job, id_producto})
            ' The code is at slot 1 because the DataSet occupies slot 0.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The returned DataSet is a new object read from the reply. It is Nothing if the reply
            ' has none.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards to the state overload with Nothing.
        ''' </summary>
        Public Overloads Sub ConsultaListaOmasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal fechadesde As String, ByVal fechahasta As String, ByVal job As String, ByVal id_producto As String)
            Me.ConsultaListaOmasAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, fechadesde, fechahasta, job, id_producto, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaListaOmasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal fechadesde As String, ByVal fechahasta As String, ByVal job As String, ByVal id_producto As String, ByVal userState As Object)
            ' This is ConsultaListaOmas' own field, separate from the Peticiones one.
            If (Me.ConsultaListaOmasOperationCompleted Is Nothing) Then
                Me.ConsultaListaOmasOperationCompleted = AddressOf Me.OnConsultaListaOmasOperationCompleted
            End If
            ' The operation name is the only thing that separates this request from the Peticiones
            ' one.
            Me.InvokeAsync("ConsultaListaOmas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, fechadesde, fechahasta, job, id_producto}, Me.ConsultaListaOmasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished ConsultaListaOmasAsync call.
        ''' </summary>
        Private Sub OnConsultaListaOmasOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaListaOmasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet reaches handlers at slot 0.
                RaiseEvent ConsultaListaOmasCompleted(Me, New ConsultaListaOmasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the same layout as ConsultaListaOmas: the DataSet at 0, the code at 1 and the
        ''' message at 2.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaListaPeticiones", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaListaPeticiones(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal fechadesde As String, ByVal fechahasta As String, ByVal job As String, ByVal id_producto As String) As System.Data.DataSet
            ' The same seven values as ConsultaListaOmas, under a different operation name and
            ' SOAP action.
            Dim results() As Object = Me.Invoke("ConsultaListaPeticiones", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, fechadesde, fechahasta, job, id_producto})
            ' The code is read from slot 1, after the DataSet.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The DataSet is Nothing when the reply carries none.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the state, so the completion cannot be matched to this call by
        ''' UserState.
        ''' </summary>
        Public Overloads Sub ConsultaListaPeticionesAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal fechadesde As String, ByVal fechahasta As String, ByVal job As String, ByVal id_producto As String)
            Me.ConsultaListaPeticionesAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, fechadesde, fechahasta, job, id_producto, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaListaPeticionesAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal fechadesde As String, ByVal fechahasta As String, ByVal job As String, ByVal id_producto As String, ByVal userState As Object)
            ' The Peticiones field is bound here, independent of the Omas field.
            If (Me.ConsultaListaPeticionesOperationCompleted Is Nothing) Then
                Me.ConsultaListaPeticionesOperationCompleted = AddressOf Me.OnConsultaListaPeticionesOperationCompleted
            End If
            ' Swapping this name for ConsultaListaOmas would compile and run, but query the other
            ' operation.
            Me.InvokeAsync("ConsultaListaPeticiones", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, fechadesde, fechahasta, job, id_producto}, Me.ConsultaListaPeticionesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked once for each asynchronous Peticiones query.
        ''' </summary>
        Private Sub OnConsultaListaPeticionesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaListaPeticionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the DataSet at slot 0 of these results.
                RaiseEvent ConsultaListaPeticionesCompleted(Me, New ConsultaListaPeticionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The DataSet is returned at results(0), and the code and message follow at 1 and 2.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaListaProductos", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaListaProductos(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String) As System.Data.DataSet
            ' Only three values go out. The reply has the DataSet, the code and the message.
            Dim results() As Object = Me.Invoke("ConsultaListaProductos", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza})
            ' The code is at slot 1 because this is a Function.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The product DataSet is Nothing if the reply leaves it out.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ConsultaListaProductosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String)
            Me.ConsultaListaProductosAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaListaProductosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal userState As Object)
            ' Lazy binding of the product-list callback.
            If (Me.ConsultaListaProductosOperationCompleted Is Nothing) Then
                Me.ConsultaListaProductosOperationCompleted = AddressOf Me.OnConsultaListaProductosOperationCompleted
            End If
            ' A three-element array, matching the three parameters of the blocking form.
            Me.InvokeAsync("ConsultaListaProductos", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza}, Me.ConsultaListaProductosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished ConsultaListaProductosAsync call.
        ''' </summary>
        Private Sub OnConsultaListaProductosOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaListaProductosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers get the DataSet at slot 0.
                RaiseEvent ConsultaListaProductosCompleted(Me, New ConsultaListaProductosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' idProducto and idFamilia are Integers here. ConsultaMacros and ConsultaMarcasLaser take
        ''' id_producto as a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaListaProductoFamilias", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaListaProductoFamilias(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal idProducto As Integer, ByVal idFamilia As Integer) As System.Data.DataTable
            ' Both Integer ids are always written, and 0 is sent as 0. The reply has three
            ' entries.
            Dim results() As Object = Me.Invoke("ConsultaListaProductoFamilias", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, idProducto, idFamilia})
            ' The code is read from slot 1, after the table.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The DataTable is Nothing if the reply carries none.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Forwards to the state overload with Nothing.
        ''' </summary>
        Public Overloads Sub ConsultaListaProductoFamiliasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal idProducto As Integer, ByVal idFamilia As Integer)
            Me.ConsultaListaProductoFamiliasAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, idProducto, idFamilia, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaListaProductoFamiliasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal idProducto As Integer, ByVal idFamilia As Integer, ByVal userState As Object)
            ' The product-family callback is bound on first use.
            If (Me.ConsultaListaProductoFamiliasOperationCompleted Is Nothing) Then
                Me.ConsultaListaProductoFamiliasOperationCompleted = AddressOf Me.OnConsultaListaProductoFamiliasOperationCompleted
            End If
            ' The two ids stay in the same order as in the blocking signature.
            Me.InvokeAsync("ConsultaListaProductoFamilias", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, idProducto, idFamilia}, Me.ConsultaListaProductoFamiliasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked when a ConsultaListaProductoFamiliasAsync call ends.
        ''' </summary>
        Private Sub OnConsultaListaProductoFamiliasOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaListaProductoFamiliasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataTable reaches handlers at slot 0.
                RaiseEvent ConsultaListaProductoFamiliasCompleted(Me, New ConsultaListaProductoFamiliasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The Date parameters are value types, so they are always sent. A value the caller never
        ''' set goes out as Date.MinValue rather than being left out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaListaFamiliasST", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaListaFamiliasST(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal oFechaModificacionFamilias As Date, ByVal oFechaModificacionFabricante As Date) As System.Data.DataSet
            ' The two Date values are sent after userAlroza, families first and then manufacturer,
            ' matching the signature.
            Dim results() As Object = Me.Invoke("ConsultaListaFamiliasST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, oFechaModificacionFamilias, oFechaModificacionFabricante})
            ' The code is at slot 1 because the DataSet takes slot 0.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The DataSet is Nothing if the reply omits it.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' The Date values are copied into the request, and nothing is returned to the caller here.
        ''' </summary>
        Public Overloads Sub ConsultaListaFamiliasSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal oFechaModificacionFamilias As Date, ByVal oFechaModificacionFabricante As Date)
            Me.ConsultaListaFamiliasSTAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, oFechaModificacionFamilias, oFechaModificacionFabricante, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaListaFamiliasSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal oFechaModificacionFamilias As Date, ByVal oFechaModificacionFabricante As Date, ByVal userState As Object)
            ' Lazy binding of the FamiliasST callback.
            If (Me.ConsultaListaFamiliasSTOperationCompleted Is Nothing) Then
                Me.ConsultaListaFamiliasSTOperationCompleted = AddressOf Me.OnConsultaListaFamiliasSTOperationCompleted
            End If
            ' The date order must match the blocking form, or the service would read each date as
            ' the other.
            Me.InvokeAsync("ConsultaListaFamiliasST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, oFechaModificacionFamilias, oFechaModificacionFabricante}, Me.ConsultaListaFamiliasSTOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished ConsultaListaFamiliasSTAsync call.
        ''' </summary>
        Private Sub OnConsultaListaFamiliasSTOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaListaFamiliasSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet is delivered at results slot 0.
                RaiseEvent ConsultaListaFamiliasSTCompleted(Me, New ConsultaListaFamiliasSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' FechaModificacion is sent even when unset, as Date.MinValue. The DataTable comes back at
        ''' results(0).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaListaSemiterminados", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaListaSemiterminados(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal idFamilia As Integer, ByVal idFabricante As Integer, ByVal FechaModificacion As Date) As System.Data.DataTable
            ' Both ids and the date are always written. The reply holds the table, the code and
            ' the message.
            Dim results() As Object = Me.Invoke("ConsultaListaSemiterminados", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, idFamilia, idFabricante, FechaModificacion})
            ' The code is at slot 1 because this is a Function.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The DataTable is Nothing when the reply carries none.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ConsultaListaSemiterminadosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal idFamilia As Integer, ByVal idFabricante As Integer, ByVal FechaModificacion As Date)
            Me.ConsultaListaSemiterminadosAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, idFamilia, idFabricante, FechaModificacion, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaListaSemiterminadosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal idFamilia As Integer, ByVal idFabricante As Integer, ByVal FechaModificacion As Date, ByVal userState As Object)
            ' The callback field is bound the first time this query runs asynchronously.
            If (Me.ConsultaListaSemiterminadosOperationCompleted Is Nothing) Then
                Me.ConsultaListaSemiterminadosOperationCompleted = AddressOf Me.OnConsultaListaSemiterminadosOperationCompleted
            End If
            ' The order idFamilia, then idFabricante, must match the blocking signature.
            Me.InvokeAsync("ConsultaListaSemiterminados", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, idFamilia, idFabricante, FechaModificacion}, Me.ConsultaListaSemiterminadosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once per finished ConsultaListaSemiterminadosAsync call.
        ''' </summary>
        Private Sub OnConsultaListaSemiterminadosOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaListaSemiterminadosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the DataTable at slot 0.
                RaiseEvent ConsultaListaSemiterminadosCompleted(Me, New ConsultaListaSemiterminadosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes the same parameters as ConsultaRestriccionesEspesores and also returns a
        ''' DataTable. Only the operation name distinguishes them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaRestriccionesEspesoresBorde", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaRestriccionesEspesoresBorde(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String) As System.Data.DataTable
            ' Only three values are sent. The reply has the table plus code and message.
            Dim results() As Object = Me.Invoke("ConsultaRestriccionesEspesoresBorde", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza})
            ' The code is read from slot 1, after the table.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The DataTable is Nothing if the reply leaves it out.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ConsultaRestriccionesEspesoresBordeAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String)
            Me.ConsultaRestriccionesEspesoresBordeAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaRestriccionesEspesoresBordeAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal userState As Object)
            ' This field belongs to the Borde query alone.
            If (Me.ConsultaRestriccionesEspesoresBordeOperationCompleted Is Nothing) Then
                Me.ConsultaRestriccionesEspesoresBordeOperationCompleted = AddressOf Me.OnConsultaRestriccionesEspesoresBordeOperationCompleted
            End If
            ' Only this operation name separates the request from the plain Espesores query.
            Me.InvokeAsync("ConsultaRestriccionesEspesoresBorde", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza}, Me.ConsultaRestriccionesEspesoresBordeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished Borde query.
        ''' </summary>
        Private Sub OnConsultaRestriccionesEspesoresBordeOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaRestriccionesEspesoresBordeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The table is at slot 0 of the results handed on.
                RaiseEvent ConsultaRestriccionesEspesoresBordeCompleted(Me, New ConsultaRestriccionesEspesoresBordeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The DataTable is at results(0) and the code and message are at 1 and 2, as in the Borde
        ''' variant.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaRestriccionesEspesores", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaRestriccionesEspesores(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String) As System.Data.DataTable
            ' The same three values as the Borde query, sent under a different operation.
            Dim results() As Object = Me.Invoke("ConsultaRestriccionesEspesores", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza})
            ' The code is at slot 1 because this is a Function.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The DataTable is Nothing when none is returned.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Forwards to the state overload with Nothing.
        ''' </summary>
        Public Overloads Sub ConsultaRestriccionesEspesoresAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String)
            Me.ConsultaRestriccionesEspesoresAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaRestriccionesEspesoresAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal userState As Object)
            ' Bound independently of the Borde field.
            If (Me.ConsultaRestriccionesEspesoresOperationCompleted Is Nothing) Then
                Me.ConsultaRestriccionesEspesoresOperationCompleted = AddressOf Me.OnConsultaRestriccionesEspesoresOperationCompleted
            End If
            ' Changing this name to the Borde operation would compile, but query the other table.
            Me.InvokeAsync("ConsultaRestriccionesEspesores", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza}, Me.ConsultaRestriccionesEspesoresOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked once per finished ConsultaRestriccionesEspesoresAsync call.
        ''' </summary>
        Private Sub OnConsultaRestriccionesEspesoresOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaRestriccionesEspesoresCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the DataTable at slot 0.
                RaiseEvent ConsultaRestriccionesEspesoresCompleted(Me, New ConsultaRestriccionesEspesoresCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' conPrisma is input only and always sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaAnillas", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaAnillas(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal conPrisma As Boolean) As System.Data.DataTable
            ' conPrisma is written as true or false and takes no slot in the reply.
            Dim results() As Object = Me.Invoke("ConsultaAnillas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, conPrisma})
            ' The code comes from slot 1, after the table.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The ring table is Nothing if the reply carries none.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ConsultaAnillasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal conPrisma As Boolean)
            Me.ConsultaAnillasAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, conPrisma, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaAnillasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal conPrisma As Boolean, ByVal userState As Object)
            ' Lazy binding of the ring-query callback.
            If (Me.ConsultaAnillasOperationCompleted Is Nothing) Then
                Me.ConsultaAnillasOperationCompleted = AddressOf Me.OnConsultaAnillasOperationCompleted
            End If
            ' conPrisma stays last before the state, matching the signature.
            Me.InvokeAsync("ConsultaAnillas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, conPrisma}, Me.ConsultaAnillasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when a ConsultaAnillasAsync call ends.
        ''' </summary>
        Private Sub OnConsultaAnillasOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaAnillasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataTable reaches handlers at slot 0.
                RaiseEvent ConsultaAnillasCompleted(Me, New ConsultaAnillasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' id_producto is a String here, even though other operations take the product id as an
        ''' Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaMacros", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaMacros(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal id_producto As String) As System.Data.DataTable
            ' id_producto is sent as text exactly as given. The service receives no numeric
            ' conversion from this side.
            Dim results() As Object = Me.Invoke("ConsultaMacros", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, id_producto})
            ' The code is read from slot 1 because this is a Function.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The macros table is Nothing if none is returned.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ConsultaMacrosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal id_producto As String)
            Me.ConsultaMacrosAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, id_producto, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaMacrosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal id_producto As String, ByVal userState As Object)
            ' The macros callback is bound on first use.
            If (Me.ConsultaMacrosOperationCompleted Is Nothing) Then
                Me.ConsultaMacrosOperationCompleted = AddressOf Me.OnConsultaMacrosOperationCompleted
            End If
            ' The four values go out in the same order as in the blocking call.
            Me.InvokeAsync("ConsultaMacros", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, id_producto}, Me.ConsultaMacrosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once per finished ConsultaMacrosAsync call.
        ''' </summary>
        Private Sub OnConsultaMacrosOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaMacrosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the table at slot 0.
                RaiseEvent ConsultaMacrosCompleted(Me, New ConsultaMacrosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same signature and result layout as ConsultaMacros. Only the operation name
        ''' differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaMarcasLaser", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaMarcasLaser(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal id_producto As String) As System.Data.DataTable
            ' id_producto travels as text, as in ConsultaMacros.
            Dim results() As Object = Me.Invoke("ConsultaMarcasLaser", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, id_producto})
            ' The code is at slot 1, after the returned table.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The laser-mark table is Nothing when the reply carries none.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Forwards to the state overload with Nothing.
        ''' </summary>
        Public Overloads Sub ConsultaMarcasLaserAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal id_producto As String)
            Me.ConsultaMarcasLaserAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, id_producto, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaMarcasLaserAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal id_producto As String, ByVal userState As Object)
            ' This field is used only for the laser-mark query.
            If (Me.ConsultaMarcasLaserOperationCompleted Is Nothing) Then
                Me.ConsultaMarcasLaserOperationCompleted = AddressOf Me.OnConsultaMarcasLaserOperationCompleted
            End If
            ' Only the operation name here separates this request from ConsultaMacros.
            Me.InvokeAsync("ConsultaMarcasLaser", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, id_producto}, Me.ConsultaMarcasLaserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished ConsultaMarcasLaserAsync call.
        ''' </summary>
        Private Sub OnConsultaMarcasLaserOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaMarcasLaserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataTable is delivered at slot 0.
                RaiseEvent ConsultaMarcasLaserCompleted(Me, New ConsultaMarcasLaserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The table is input only: it is written into the request and the caller's instance is not
        ''' touched. Only the code and the message return. The table needs a TableName to be
        ''' serialized.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ActualizaListaProductos", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaListaProductos(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtListaProd As System.Data.DataTable)
            ' Four values are sent, the whole table included. The reply holds two entries, code
            ' then message.
            Dim results() As Object = Me.Invoke("ActualizaListaProductos", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtListaProd})
            ' The code is at slot 0 because the operation returns no value.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' The message replaces the caller's text whatever the outcome.
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' The table is serialized into the request, and the caller's code and message are not
        ''' updated.
        ''' </summary>
        Public Overloads Sub ActualizaListaProductosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtListaProd As System.Data.DataTable)
            Me.ActualizaListaProductosAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtListaProd, Nothing)
        End Sub
        
        Public Overloads Sub ActualizaListaProductosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtListaProd As System.Data.DataTable, ByVal userState As Object)
            ' The product-list upload callback is bound on the first asynchronous call.
            If (Me.ActualizaListaProductosOperationCompleted Is Nothing) Then
                Me.ActualizaListaProductosOperationCompleted = AddressOf Me.OnActualizaListaProductosOperationCompleted
            End If
            ' The table is read when the request is written, so changing its rows right after this
            ' call is unsafe to rely on either way.
            Me.InvokeAsync("ActualizaListaProductos", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtListaProd}, Me.ActualizaListaProductosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked once per finished ActualizaListaProductosAsync call.
        ''' </summary>
        Private Sub OnActualizaListaProductosOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaListaProductosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers find the code at slot 0 of these results.
                RaiseEvent ActualizaListaProductosCompleted(Me, New ActualizaListaProductosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' dtMacros is sent as is. Success has to be read from CODIGO_RETORNO, because no data
        ''' comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ActualizaMacros", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaMacros(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtMacros As System.Data.DataTable)
            ' The table goes out whole with the request, and only two values come back.
            Dim results() As Object = Me.Invoke("ActualizaMacros", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtMacros})
            ' The code is read from slot 0 because the operation is a Sub.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' The message is overwritten even on success.
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ActualizaMacrosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtMacros As System.Data.DataTable)
            Me.ActualizaMacrosAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtMacros, Nothing)
        End Sub
        
        Public Overloads Sub ActualizaMacrosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtMacros As System.Data.DataTable, ByVal userState As Object)
            ' Lazy binding of the macros-upload callback.
            If (Me.ActualizaMacrosOperationCompleted Is Nothing) Then
                Me.ActualizaMacrosOperationCompleted = AddressOf Me.OnActualizaMacrosOperationCompleted
            End If
            ' The argument order matches the blocking form, with the table last.
            Me.InvokeAsync("ActualizaMacros", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtMacros}, Me.ActualizaMacrosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished ActualizaMacrosAsync call.
        ''' </summary>
        Private Sub OnActualizaMacrosOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaMacrosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The code and the message are the only results handed on.
                RaiseEvent ActualizaMacrosCompleted(Me, New ActualizaMacrosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' dtMarcasLaser is input only. The response carries only the code and the message.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ActualizaMarcasLaser", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaMarcasLaser(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtMarcasLaser As System.Data.DataTable)
            ' The table is serialized into the request. The reply carries two entries.
            Dim results() As Object = Me.Invoke("ActualizaMarcasLaser", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtMarcasLaser})
            ' The code is at slot 0, as in every Sub here without other outputs.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' Replaced with the reply's message regardless of the code.
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ActualizaMarcasLaserAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtMarcasLaser As System.Data.DataTable)
            Me.ActualizaMarcasLaserAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtMarcasLaser, Nothing)
        End Sub
        
        Public Overloads Sub ActualizaMarcasLaserAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtMarcasLaser As System.Data.DataTable, ByVal userState As Object)
            ' The laser-mark upload callback is bound on first use.
            If (Me.ActualizaMarcasLaserOperationCompleted Is Nothing) Then
                Me.ActualizaMarcasLaserOperationCompleted = AddressOf Me.OnActualizaMarcasLaserOperationCompleted
            End If
            ' The table stays fourth in the array, matching the signature.
            Me.InvokeAsync("ActualizaMarcasLaser", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtMarcasLaser}, Me.ActualizaMarcasLaserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once for each finished ActualizaMarcasLaserAsync call.
        ''' </summary>
        Private Sub OnActualizaMarcasLaserOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaMarcasLaserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the code at slot 0.
                RaiseEvent ActualizaMarcasLaserCompleted(Me, New ActualizaMarcasLaserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the same pattern as ActualizaEspesoresBorde. The element name dtEspesores is
        ''' what distinguishes the two tables on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ActualizaEspesores", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaEspesores(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtEspesores As System.Data.DataTable)
            ' The table is sent whole. The two-entry reply holds only the code and the message.
            Dim results() As Object = Me.Invoke("ActualizaEspesores", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtEspesores})
            ' The code is read from slot 0 because the operation returns nothing else.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' The message is replaced whatever the code.
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ActualizaEspesoresAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtEspesores As System.Data.DataTable)
            Me.ActualizaEspesoresAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtEspesores, Nothing)
        End Sub
        
        Public Overloads Sub ActualizaEspesoresAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtEspesores As System.Data.DataTable, ByVal userState As Object)
            ' This field is separate from the Borde upload's.
            If (Me.ActualizaEspesoresOperationCompleted Is Nothing) Then
                Me.ActualizaEspesoresOperationCompleted = AddressOf Me.OnActualizaEspesoresOperationCompleted
            End If
            ' The operation name and the element name dtEspesores both separate this request from
            ' the Borde one.
            Me.InvokeAsync("ActualizaEspesores", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtEspesores}, Me.ActualizaEspesoresOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished ActualizaEspesoresAsync call.
        ''' </summary>
        Private Sub OnActualizaEspesoresOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaEspesoresCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The code reaches handlers at slot 0.
                RaiseEvent ActualizaEspesoresCompleted(Me, New ActualizaEspesoresCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' dtEspesoresBorde is input only and needs a TableName. The code and the message come back
        ''' at 0 and 1.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ActualizaEspesoresBorde", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaEspesoresBorde(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtEspesoresBorde As System.Data.DataTable)
            ' Four values are sent and two come back.
            Dim results() As Object = Me.Invoke("ActualizaEspesoresBorde", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtEspesoresBorde})
            ' The code is read from slot 0.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' The message replaces the caller's whatever the outcome.
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Forwards to the state overload with Nothing.
        ''' </summary>
        Public Overloads Sub ActualizaEspesoresBordeAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtEspesoresBorde As System.Data.DataTable)
            Me.ActualizaEspesoresBordeAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtEspesoresBorde, Nothing)
        End Sub
        
        Public Overloads Sub ActualizaEspesoresBordeAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtEspesoresBorde As System.Data.DataTable, ByVal userState As Object)
            ' The Borde upload has its own callback field.
            If (Me.ActualizaEspesoresBordeOperationCompleted Is Nothing) Then
                Me.ActualizaEspesoresBordeOperationCompleted = AddressOf Me.OnActualizaEspesoresBordeOperationCompleted
            End If
            ' The element name dtEspesoresBorde, taken from the parameter, is part of this
            ' request.
            Me.InvokeAsync("ActualizaEspesoresBorde", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtEspesoresBorde}, Me.ActualizaEspesoresBordeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked once per finished ActualizaEspesoresBordeAsync call.
        ''' </summary>
        Private Sub OnActualizaEspesoresBordeOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaEspesoresBordeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the code at slot 0 of these results.
                RaiseEvent ActualizaEspesoresBordeCompleted(Me, New ActualizaEspesoresBordeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The table is input only. Only the code and the message return.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ActualizaProductoFamilia", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaProductoFamilia(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtProductoFamilia As System.Data.DataTable)
            ' The table travels in the request, and the reply holds just code and message.
            Dim results() As Object = Me.Invoke("ActualizaProductoFamilia", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtProductoFamilia})
            ' The code is read from slot 0 because the operation is a Sub.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' The message is overwritten even on success.
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ActualizaProductoFamiliaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtProductoFamilia As System.Data.DataTable)
            Me.ActualizaProductoFamiliaAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtProductoFamilia, Nothing)
        End Sub
        
        Public Overloads Sub ActualizaProductoFamiliaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtProductoFamilia As System.Data.DataTable, ByVal userState As Object)
            ' The product-family upload callback is bound on the first asynchronous call.
            If (Me.ActualizaProductoFamiliaOperationCompleted Is Nothing) Then
                Me.ActualizaProductoFamiliaOperationCompleted = AddressOf Me.OnActualizaProductoFamiliaOperationCompleted
            End If
            ' The same four values as the blocking form, in the same order.
            Me.InvokeAsync("ActualizaProductoFamilia", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtProductoFamilia}, Me.ActualizaProductoFamiliaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished ActualizaProductoFamiliaAsync call.
        ''' </summary>
        Private Sub OnActualizaProductoFamiliaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaProductoFamiliaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The code is at slot 0 of the results handed on.
                RaiseEvent ActualizaProductoFamiliaCompleted(Me, New ActualizaProductoFamiliaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The normalized value is the return value at results(0), so the code and the message are
        ''' at 1 and 2. indice is input only.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/getIndiceNormalizado", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getIndiceNormalizado(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal indice As Double) As Double
            ' indice is written in invariant form, so 2.5 is sent as 2.5 whatever the thread
            ' culture.
            Dim results() As Object = Me.Invoke("getIndiceNormalizado", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, indice})
            ' The code is at slot 1 because the returned Double takes slot 0.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' If the reply leaves the value out, CType of Nothing gives 0.0, which cannot be told
            ' apart from a real zero.
            Return CType(results(0),Double)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub getIndiceNormalizadoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal indice As Double)
            Me.getIndiceNormalizadoAsync(CODIGO_RETORNO, MENSAJE_ERROR, indice, Nothing)
        End Sub
        
        Public Overloads Sub getIndiceNormalizadoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal indice As Double, ByVal userState As Object)
            ' The index callback is bound on first use.
            If (Me.getIndiceNormalizadoOperationCompleted Is Nothing) Then
                Me.getIndiceNormalizadoOperationCompleted = AddressOf Me.OngetIndiceNormalizadoOperationCompleted
            End If
            ' indice stays third, after the two in/out values.
            Me.InvokeAsync("getIndiceNormalizado", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, indice}, Me.getIndiceNormalizadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once per finished getIndiceNormalizadoAsync call.
        ''' </summary>
        Private Sub OngetIndiceNormalizadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.getIndiceNormalizadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the Double at slot 0 and the code at slot 1.
                RaiseEvent getIndiceNormalizadoCompleted(Me, New getIndiceNormalizadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation has neither a code nor a message, so a failure shows up only as an
        ''' exception from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/PruebaGetIndiceNormalizado", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PruebaGetIndiceNormalizado(ByVal Indice As Double) As String
            ' A one-element request whose reply holds just the returned string.
            Dim results() As Object = Me.Invoke("PruebaGetIndiceNormalizado", New Object() {Indice})
            ' A Nothing reply value is returned as Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub PruebaGetIndiceNormalizadoAsync(ByVal Indice As Double)
            Me.PruebaGetIndiceNormalizadoAsync(Indice, Nothing)
        End Sub
        
        Public Overloads Sub PruebaGetIndiceNormalizadoAsync(ByVal Indice As Double, ByVal userState As Object)
            ' This callback field is bound on the first asynchronous call.
            If (Me.PruebaGetIndiceNormalizadoOperationCompleted Is Nothing) Then
                Me.PruebaGetIndiceNormalizadoOperationCompleted = AddressOf Me.OnPruebaGetIndiceNormalizadoOperationCompleted
            End If
            ' A single-value array, matching the one parameter.
            Me.InvokeAsync("PruebaGetIndiceNormalizado", New Object() {Indice}, Me.PruebaGetIndiceNormalizadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished PruebaGetIndiceNormalizadoAsync call.
        ''' </summary>
        Private Sub OnPruebaGetIndiceNormalizadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.PruebaGetIndiceNormalizadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Any failure appears only as the Error of these arguments, because the results
                ' hold no code.
                RaiseEvent PruebaGetIndiceNormalizadoCompleted(Me, New PruebaGetIndiceNormalizadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' dtSTFamilia is input only and needs a TableName.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ActualizaFamiliaST", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaFamiliaST(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtSTFamilia As System.Data.DataTable)
            ' Four values go out and two come back: code and message.
            Dim results() As Object = Me.Invoke("ActualizaFamiliaST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtSTFamilia})
            ' The code is read from slot 0 because the operation is a Sub.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' The message is replaced whatever the code.
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Forwards to the state overload with Nothing.
        ''' </summary>
        Public Overloads Sub ActualizaFamiliaSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtSTFamilia As System.Data.DataTable)
            Me.ActualizaFamiliaSTAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtSTFamilia, Nothing)
        End Sub
        
        Public Overloads Sub ActualizaFamiliaSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtSTFamilia As System.Data.DataTable, ByVal userState As Object)
            ' The FamiliaST upload has its own callback field.
            If (Me.ActualizaFamiliaSTOperationCompleted Is Nothing) Then
                Me.ActualizaFamiliaSTOperationCompleted = AddressOf Me.OnActualizaFamiliaSTOperationCompleted
            End If
            ' The table is fourth in the array, matching the signature.
            Me.InvokeAsync("ActualizaFamiliaST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtSTFamilia}, Me.ActualizaFamiliaSTOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked once per finished ActualizaFamiliaSTAsync call.
        ''' </summary>
        Private Sub OnActualizaFamiliaSTOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaFamiliaSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The code reaches handlers at slot 0.
                RaiseEvent ActualizaFamiliaSTCompleted(Me, New ActualizaFamiliaSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The table parameter is named dtSTFamilia, the same as in ActualizaFamiliaST, and that
        ''' name is the element name sent on the wire. Renaming it changes the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ActualizaFabricanteST", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaFabricanteST(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtSTFamilia As System.Data.DataTable)
            ' The same four values as ActualizaFamiliaST, sent under a different operation and
            ' SOAP action.
            Dim results() As Object = Me.Invoke("ActualizaFabricanteST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtSTFamilia})
            ' The code is at slot 0, as in the other table uploads.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' The message is overwritten even on success.
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ActualizaFabricanteSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtSTFamilia As System.Data.DataTable)
            Me.ActualizaFabricanteSTAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtSTFamilia, Nothing)
        End Sub
        
        Public Overloads Sub ActualizaFabricanteSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtSTFamilia As System.Data.DataTable, ByVal userState As Object)
            ' Kept apart from the FamiliaST field, so each upload raises its own event.
            If (Me.ActualizaFabricanteSTOperationCompleted Is Nothing) Then
                Me.ActualizaFabricanteSTOperationCompleted = AddressOf Me.OnActualizaFabricanteSTOperationCompleted
            End If
            ' Swapping this operation name for ActualizaFamiliaST would compile, but send the
            ' table to the other operation.
            Me.InvokeAsync("ActualizaFabricanteST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtSTFamilia}, Me.ActualizaFabricanteSTOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished ActualizaFabricanteSTAsync call.
        ''' </summary>
        Private Sub OnActualizaFabricanteSTOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaFabricanteSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the code at slot 0.
                RaiseEvent ActualizaFabricanteSTCompleted(Me, New ActualizaFabricanteSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' dtSemiterminados is input only. The code and the message come back at 0 and 1.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ActualizaST", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaST(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtSemiterminados As System.Data.DataTable)
            ' The table is sent whole. The reply carries two entries.
            Dim results() As Object = Me.Invoke("ActualizaST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtSemiterminados})
            ' The code is read from slot 0 because the operation returns nothing else.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' The message replaces the caller's whatever the outcome.
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ActualizaSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtSemiterminados As System.Data.DataTable)
            Me.ActualizaSTAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtSemiterminados, Nothing)
        End Sub
        
        Public Overloads Sub ActualizaSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtSemiterminados As System.Data.DataTable, ByVal userState As Object)
            ' The ActualizaST callback field is bound on first use.
            If (Me.ActualizaSTOperationCompleted Is Nothing) Then
                Me.ActualizaSTOperationCompleted = AddressOf Me.OnActualizaSTOperationCompleted
            End If
            ' The same order as the blocking form, with the table last.
            Me.InvokeAsync("ActualizaST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtSemiterminados}, Me.ActualizaSTOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once per finished ActualizaSTAsync call.
        ''' </summary>
        Private Sub OnActualizaSTOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The code is at slot 0 of the results handed on.
                RaiseEvent ActualizaSTCompleted(Me, New ActualizaSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' conPrisma follows the table in the request, matching the signature order. Reordering the
        ''' parameters would change the message.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ActualizaAnillas", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaAnillas(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtAnillas As System.Data.DataTable, ByVal conPrisma As Boolean)
            ' Five values go out, conPrisma written as true or false, and two come back.
            Dim results() As Object = Me.Invoke("ActualizaAnillas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtAnillas, conPrisma})
            ' The code is read from slot 0.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' The message is overwritten even on success.
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ActualizaAnillasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtAnillas As System.Data.DataTable, ByVal conPrisma As Boolean)
            Me.ActualizaAnillasAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtAnillas, conPrisma, Nothing)
        End Sub
        
        Public Overloads Sub ActualizaAnillasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal dtAnillas As System.Data.DataTable, ByVal conPrisma As Boolean, ByVal userState As Object)
            ' The ring-upload callback is bound on the first asynchronous call.
            If (Me.ActualizaAnillasOperationCompleted Is Nothing) Then
                Me.ActualizaAnillasOperationCompleted = AddressOf Me.OnActualizaAnillasOperationCompleted
            End If
            ' The table comes before conPrisma here, as in the blocking call.
            Me.InvokeAsync("ActualizaAnillas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, dtAnillas, conPrisma}, Me.ActualizaAnillasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once for each finished ActualizaAnillasAsync call.
        ''' </summary>
        Private Sub OnActualizaAnillasOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaAnillasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the code at slot 0.
                RaiseEvent ActualizaAnillasCompleted(Me, New ActualizaAnillasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' sOMA is sent as a single string and is input only. The outcome is read from
        ''' CODIGO_RETORNO.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ActualizaOMAPersonalizada", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaOMAPersonalizada(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal sOMA As String)
            ' sOMA is sent as element text, and the serializer escapes any XML markup it holds.
            ' The reply has two entries.
            Dim results() As Object = Me.Invoke("ActualizaOMAPersonalizada", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, sOMA})
            ' The code is read from slot 0 because the operation is a Sub.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' The message is replaced whatever the code.
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ActualizaOMAPersonalizadaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal sOMA As String)
            Me.ActualizaOMAPersonalizadaAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, sOMA, Nothing)
        End Sub
        
        Public Overloads Sub ActualizaOMAPersonalizadaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal sOMA As String, ByVal userState As Object)
            ' This callback field is bound on first use.
            If (Me.ActualizaOMAPersonalizadaOperationCompleted Is Nothing) Then
                Me.ActualizaOMAPersonalizadaOperationCompleted = AddressOf Me.OnActualizaOMAPersonalizadaOperationCompleted
            End If
            ' sOMA stays last before the state, matching the signature.
            Me.InvokeAsync("ActualizaOMAPersonalizada", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, sOMA}, Me.ActualizaOMAPersonalizadaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked once per finished ActualizaOMAPersonalizadaAsync call.
        ''' </summary>
        Private Sub OnActualizaOMAPersonalizadaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaOMAPersonalizadaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The code reaches handlers at slot 0.
                RaiseEvent ActualizaOMAPersonalizadaCompleted(Me, New ActualizaOMAPersonalizadaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The DataTable is the return value at results(0), with the code and the message at 1 and
        ''' 2.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaTablaConfiguracionPantallas", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaTablaConfiguracionPantallas(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String) As System.Data.DataTable
            ' Three values go out. The reply holds the table, the code and the message.
            Dim results() As Object = Me.Invoke("ConsultaTablaConfiguracionPantallas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza})
            ' The code is read from slot 1 because the table takes slot 0.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The DataTable is Nothing if the reply carries none.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ConsultaTablaConfiguracionPantallasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String)
            Me.ConsultaTablaConfiguracionPantallasAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaTablaConfiguracionPantallasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal userState As Object)
            ' The screen-configuration callback is bound on the first asynchronous call.
            If (Me.ConsultaTablaConfiguracionPantallasOperationCompleted Is Nothing) Then
                Me.ConsultaTablaConfiguracionPantallasOperationCompleted = AddressOf Me.OnConsultaTablaConfiguracionPantallasOperationCompleted
            End If
            ' A three-element array, matching the blocking form.
            Me.InvokeAsync("ConsultaTablaConfiguracionPantallas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza}, Me.ConsultaTablaConfiguracionPantallasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished ConsultaTablaConfiguracionPantallasAsync call.
        ''' </summary>
        Private Sub OnConsultaTablaConfiguracionPantallasOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaTablaConfiguracionPantallasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the DataTable at slot 0.
                RaiseEvent ConsultaTablaConfiguracionPantallasCompleted(Me, New ConsultaTablaConfiguracionPantallasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the same layout as ConsultaTablaConfiguracionPantallas. Only the operation name
        ''' differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/ConsultaTablaDenominacionRawMaterial", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaTablaDenominacionRawMaterial(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String) As System.Data.DataTable
            ' The same three inputs as the screen-configuration query, sent under a different
            ' operation.
            Dim results() As Object = Me.Invoke("ConsultaTablaDenominacionRawMaterial", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza})
            ' The code is at slot 1 because this is a Function.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The table is Nothing when the reply omits it.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the state.
        ''' </summary>
        Public Overloads Sub ConsultaTablaDenominacionRawMaterialAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String)
            Me.ConsultaTablaDenominacionRawMaterialAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaTablaDenominacionRawMaterialAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal userState As Object)
            ' Bound independently of the screen-configuration field.
            If (Me.ConsultaTablaDenominacionRawMaterialOperationCompleted Is Nothing) Then
                Me.ConsultaTablaDenominacionRawMaterialOperationCompleted = AddressOf Me.OnConsultaTablaDenominacionRawMaterialOperationCompleted
            End If
            ' Changing this name to the other table query would compile, but fetch the other
            ' table.
            Me.InvokeAsync("ConsultaTablaDenominacionRawMaterial", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza}, Me.ConsultaTablaDenominacionRawMaterialOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once per finished ConsultaTablaDenominacionRawMaterialAsync call.
        ''' </summary>
        Private Sub OnConsultaTablaDenominacionRawMaterialOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaTablaDenominacionRawMaterialCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataTable reaches handlers at slot 0.
                RaiseEvent ConsultaTablaDenominacionRawMaterialCompleted(Me, New ConsultaTablaDenominacionRawMaterialCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' pedido is the only parameter here that comes before the code and the message, which sets
        ''' the slot layout read below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/WSFF/PruebaPasoClases", RequestNamespace:="http://services.example/WSFF/", ResponseNamespace:="http://services.example/WSFF/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub PruebaPasoClases(ByRef pedido As clsPedido, ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String)
            ' All three values are in/out, so the reply has three entries in the same order as the
            ' parameters.
            Dim results() As Object = Me.Invoke("PruebaPasoClases", New Object() {pedido, CODIGO_RETORNO, MENSAJE_ERROR})
            ' pedido is the first parameter, so it takes results(0), and code and message sit at 1
            ' and 2. This differs from every other Sub here. The variable receives a new instance
            ' read from the response; the object the caller passed in is not updated in place.
            pedido = CType(results(0),clsPedido)
            ' The code is at slot 1 only because pedido takes slot 0, not because of a return
            ' value.
            CODIGO_RETORNO = CType(results(1),Integer)
            ' The message is overwritten whatever the code reports.
            MENSAJE_ERROR = CType(results(2),String)
        End Sub
        
        ''' <summary>
        ''' Forwards with Nothing as the state. The pedido passed in is serialized but never
        ''' replaced.
        ''' </summary>
        Public Overloads Sub PruebaPasoClasesAsync(ByVal pedido As clsPedido, ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String)
            Me.PruebaPasoClasesAsync(pedido, CODIGO_RETORNO, MENSAJE_ERROR, Nothing)
        End Sub
        
        ''' <summary>
        ''' pedido goes first in the argument array, matching the blocking form. The returned object
        ''' is available only through the event arguments.
        ''' </summary>
        Public Overloads Sub PruebaPasoClasesAsync(ByVal pedido As clsPedido, ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userState As Object)
            ' The callback field is bound on the first asynchronous call.
            If (Me.PruebaPasoClasesOperationCompleted Is Nothing) Then
                Me.PruebaPasoClasesOperationCompleted = AddressOf Me.OnPruebaPasoClasesOperationCompleted
            End If
            ' The array must keep pedido first, or the request elements would appear in a
            ' different order.
            Me.InvokeAsync("PruebaPasoClases", New Object() {pedido, CODIGO_RETORNO, MENSAJE_ERROR}, Me.PruebaPasoClasesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished PruebaPasoClasesAsync call.
        ''' </summary>
        Private Sub OnPruebaPasoClasesOperationCompleted(ByVal arg As Object)
            If (Not (Me.PruebaPasoClasesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the returned order object at slot 0 and the code at slot 1.
                RaiseEvent PruebaPasoClasesCompleted(Me, New PruebaPasoClasesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This cancels only the pending call that was started with this same userState object.
        ''' Keep the state object you passed to an Async overload if that call may need cancelling.
        ''' Calls started through the overloads that pass Nothing carry no object of their own to
        ''' identify them.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' This body only forwards, so calling CancelAsync through a base-class reference does
            ' the same thing.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address gets default credentials by default. Nothing or the empty
        ''' string gives False before any parsing. Any other value must be an absolute URI, because
        ''' New Uri throws UriFormatException for a relative path or malformed text.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' The guard runs before parsing. New Uri would throw for Nothing, and the base Url can
            ' be unset when the constructor and setter call this.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' An unset address never counts as local. That is why the constructor's first Url
                ' assignment cannot clear credentials.
                Return false
            End If
            ' In the Url setter this parse of the incoming value happens only when both earlier
            ' conditions hold. A malformed value then throws before MyBase.Url changes, so the old
            ' address stays.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Two checks apply. The host must be spelled localhost (case ignored, ordinal
            ' comparison), so a numeric loopback address or the machine's own name does not count.
            ' Uri.Port returns the scheme default when no port is written: 80 for http and 443 for
            ' https. Both fail the 1024 test, so only an explicit high port qualifies.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
