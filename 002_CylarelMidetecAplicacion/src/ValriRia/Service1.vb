' Client-side SOAP proxy in which each remote operation is offered as a blocking function, and
' also as a pair of Async subs with a private completion callback that raises a Completed event.
' The blocking form packs its arguments into an Object array, hands it to the inherited Invoke,
' and unpacks the reply array, where element 0 is the return value and any later elements are
' ByRef outputs in parameter order. The Async form caches a delegate to its
' On...OperationCompleted callback in a per-operation field on first use, then calls InvokeAsync.
' When the call ends, that callback wraps the InvokeCompletedEventArgs in an operation-specific
' args object and raises the event only if a handler is attached. The userState object travels
' unchanged from the Async call into the event args, so callers can match replies to requests.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValriRia
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Handlers are attached with AddHandler, and the sender they receive is this proxy. Until
        ''' a handler is attached, an event's backing delegate stays Nothing, which is the state the
        ''' completion callbacks test before raising.
        ''' </summary>
        Public Event CambioPasswordIMCompleted As CambioPasswordIMCompletedEventHandler
        
        Public Event CambioEmailIMCompleted As CambioEmailIMCompletedEventHandler
        
        Public Event BuscarListaBonosCompleted As BuscarListaBonosCompletedEventHandler
        
        Public Event BuscarListaBonosCliDesdeIMCompleted As BuscarListaBonosCliDesdeIMCompletedEventHandler
        
        Public Event BuscarListaBonosCliCompleted As BuscarListaBonosCliCompletedEventHandler
        
        Public Event RenovarBonoClienteCompleted As RenovarBonoClienteCompletedEventHandler
        
        Public Event RenovarBonoCompleted As RenovarBonoCompletedEventHandler
        
        Public Event condicionesComercialesCompleted As condicionesComercialesCompletedEventHandler
        
        Public Event Recibir_mailings_renovacion_bonoCompleted As Recibir_mailings_renovacion_bonoCompletedEventHandler
        
        Public Event BuscarEstadisticasObjetivosCompleted As BuscarEstadisticasObjetivosCompletedEventHandler
        
        Public Event GuardarEstadisticasObjetivosCompleted As GuardarEstadisticasObjetivosCompletedEventHandler
        
        Public Event BuscarEstadisticasConsumosCompleted As BuscarEstadisticasConsumosCompletedEventHandler
        
        Public Event BuscarEstadisticasServicioCompleted As BuscarEstadisticasServicioCompletedEventHandler
        
        Public Event CrearCasoLorsaRexCompleted As CrearCasoLorsaRexCompletedEventHandler
        
        Public Event CrearNuevoCasoLorsaRexCompleted As CrearNuevoCasoLorsaRexCompletedEventHandler
        
        Public Event RecuperaCasoCompleted As RecuperaCasoCompletedEventHandler
        
        Public Event RecuperaLogoOpticoCompleted As RecuperaLogoOpticoCompletedEventHandler
        
        Public Event RecuperaAvatarCompleted As RecuperaAvatarCompletedEventHandler
        
        Public Event ModificaCasoLorsaRexCompleted As ModificaCasoLorsaRexCompletedEventHandler
        
        Public Event ListaCasosLorsaRexCompleted As ListaCasosLorsaRexCompletedEventHandler
        
        Public Event SubirFicheroLorsaRexCompleted As SubirFicheroLorsaRexCompletedEventHandler
        
        Public Event SubeDiagnosticoDesdeOftalmCompleted As SubeDiagnosticoDesdeOftalmCompletedEventHandler
        
        Public Event RechazarDiagnosticoCompleted As RechazarDiagnosticoCompletedEventHandler
        
        Public Event SubeValoracionCompleted As SubeValoracionCompletedEventHandler
        
        Public Event RecuperaValoracionCompleted As RecuperaValoracionCompletedEventHandler
        
        Public Event EnviaMensajeLorsaRexCompleted As EnviaMensajeLorsaRexCompletedEventHandler
        
        Public Event LogoBuscadorWebCompleted As LogoBuscadorWebCompletedEventHandler
        
        Public Event EnviaMensajesOptOftCompleted As EnviaMensajesOptOftCompletedEventHandler
        
        Public Event ObtieneCasoLorsaRexCompleted As ObtieneCasoLorsaRexCompletedEventHandler
        
        Public Event ObtienePlantillaLorsaRexCompleted As ObtienePlantillaLorsaRexCompletedEventHandler
        
        Public Event ObtieneDiagnosticoLorsaRexCompleted As ObtieneDiagnosticoLorsaRexCompletedEventHandler
        
        Public Event autenticar_OFTALMOLOGOCompleted As autenticar_OFTALMOLOGOCompletedEventHandler
        
        Public Event UploadDatosJalmeNiaCompleted As UploadDatosJalmeNiaCompletedEventHandler
        
        Public Event DescargaLecturasDatosJalmeNiaCompleted As DescargaLecturasDatosJalmeNiaCompletedEventHandler
        
        Public Event RenovarPasswordAlrozaCompleted As RenovarPasswordAlrozaCompletedEventHandler
        
        Public Event BuscarListaDetallePuntosBonosCompleted As BuscarListaDetallePuntosBonosCompletedEventHandler
        
        Public Event BuscarImagenesCasoCompleted As BuscarImagenesCasoCompletedEventHandler
        
        ''' <summary>
        ''' The SOAPAction URI and the request and response namespaces must match the service
        ''' contract exactly. Literal use with Wrapped style puts the parameters as child elements
        ''' of one element named after the operation, and the reply is unwrapped the same way.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://wsbox.example/DatosBuscadorWeb", RequestNamespace:="http://wsbox.example/", ResponseNamespace:="http://wsbox.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DatosBuscadorWeb(ByVal user As String, ByVal pwd As String, ByVal texto As String, ByRef respuesta() As clsRespuesta) As Boolean
            ' Invoke blocks until the reply arrives and throws on a SOAP fault or transport
            ' failure rather than returning False. respuesta is sent as well, because a ByRef
            ' parameter travels both in and out.
            Dim results() As Object = Me.Invoke("DatosBuscadorWeb", New Object() {user, pwd, texto, respuesta})
            ' results(1) is the ByRef respuesta as the service returned it, and it replaces the
            ' caller's array; without this line the caller would keep the array it passed in.
            respuesta = CType(results(1),clsRespuesta())
            ' results(0) is always the function's own return value; ByRef outputs follow it in
            ' parameter order.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts the call with a Nothing userState, so the Completed handler cannot use state to
        ''' tell concurrent DatosBuscadorWeb replies apart.
        ''' </summary>
        Public Overloads Sub DatosBuscadorWebAsync(ByVal user As String, ByVal pwd As String, ByVal texto As String, ByVal respuesta() As clsRespuesta)
            Me.DatosBuscadorWebAsync(user, pwd, texto, respuesta, Nothing)
        End Sub
        
        ''' <summary>
        ''' respuesta is ByVal here, so the service's replacement array is never written back to the
        ''' caller; it arrives only through the Completed event args, which use the same Results
        ''' layout as the blocking call.
        ''' </summary>
        Public Overloads Sub DatosBuscadorWebAsync(ByVal user As String, ByVal pwd As String, ByVal texto As String, ByVal respuesta() As clsRespuesta, ByVal userState As Object)
            ' The callback delegate is created once and kept in this field, so later async calls
            ' reuse it instead of allocating a new one each time.
            If (Me.DatosBuscadorWebOperationCompleted Is Nothing) Then
                Me.DatosBuscadorWebOperationCompleted = AddressOf Me.OnDatosBuscadorWebOperationCompleted
            End If
            ' InvokeAsync returns at once, and the callback runs later through the synchronization
            ' context captured at the call, which is the UI thread in a forms app. userState comes
            ' back unchanged in the event args and can be passed to CancelAsync to cancel this
            ' call.
            Me.InvokeAsync("DatosBuscadorWeb", New Object() {user, pwd, texto, respuesta}, Me.DatosBuscadorWebOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is typed Object only to fit the callback delegate signature; it always carries the
        ''' InvokeCompletedEventArgs built by InvokeAsync.
        ''' </summary>
        Private Sub OnDatosBuscadorWebOperationCompleted(ByVal arg As Object)
            ' DatosBuscadorWebCompletedEvent is the hidden backing delegate VB creates for the
            ' DatosBuscadorWebCompleted event. When no handler is attached it is Nothing, and the
            ' outcome, including any error, is dropped.
            If (Not (Me.DatosBuscadorWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied across as they are; when
                ' Error is set or Cancelled is True, the Results array holds no usable reply.
                RaiseEvent DatosBuscadorWebCompleted(Me, New DatosBuscadorWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same argument list and reply shape as DatosBuscadorWeb, a Boolean plus a clsRespuesta
        ''' array, differing only in the SOAP action and operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://wsbox.example/BuscaGraduaciones", RequestNamespace:="http://wsbox.example/", ResponseNamespace:="http://wsbox.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscaGraduaciones(ByVal user As String, ByVal pwd As String, ByVal texto As String, ByRef respuesta() As clsRespuesta) As Boolean
            ' The string passed to Invoke must equal the name of the method carrying the
            ' SoapDocumentMethod attribute, because the proxy looks up serialization metadata by
            ' that name.
            Dim results() As Object = Me.Invoke("BuscaGraduaciones", New Object() {user, pwd, texto, respuesta})
            ' For example, if the service answers True with two clsRespuesta items, results is
            ' {True, two-item array}; respuesta now points to that array and the function returns
            ' True.
            respuesta = CType(results(1),clsRespuesta())
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub BuscaGraduacionesAsync(ByVal user As String, ByVal pwd As String, ByVal texto As String, ByVal respuesta() As clsRespuesta)
            Me.BuscaGraduacionesAsync(user, pwd, texto, respuesta, Nothing)
        End Sub
        
        ''' <summary>
        ''' Like the other Async entry points, this returns before the service replies, so the
        ''' respuesta passed here is not updated; read the reply from the BuscaGraduacionesCompleted
        ''' event args.
        ''' </summary>
        Public Overloads Sub BuscaGraduacionesAsync(ByVal user As String, ByVal pwd As String, ByVal texto As String, ByVal respuesta() As clsRespuesta, ByVal userState As Object)
            If (Me.BuscaGraduacionesOperationCompleted Is Nothing) Then
                Me.BuscaGraduacionesOperationCompleted = AddressOf Me.OnBuscaGraduacionesOperationCompleted
            End If
            Me.InvokeAsync("BuscaGraduaciones", New Object() {user, pwd, texto, respuesta}, Me.BuscaGraduacionesOperationCompleted, userState)
        End Sub
        
        Private Sub OnBuscaGraduacionesOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler exists, so a call started with nobody
            ' subscribed completes with no visible result.
            If (Not (Me.BuscaGraduacionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BuscaGraduacionesCompleted(Me, New BuscaGraduacionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' There are no ByRef parameters, so the reply array carries only the return value. The
        ''' four strings are sent by position in the order sSQL, organizacion, canal, sector.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://wsbox.example/getDatosOfertaList", RequestNamespace:="http://wsbox.example/", ResponseNamespace:="http://wsbox.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDatosOfertaList(ByVal sSQL As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String) As ValuePair()
            Dim results() As Object = Me.Invoke("getDatosOfertaList", New Object() {sSQL, organizacion, canal, sector})
            ' If the reply element is absent, CType of Nothing yields Nothing rather than an empty
            ' array, so callers should test for Nothing before iterating.
            Return CType(results(0),ValuePair())
        End Function
        
        Public Overloads Sub getDatosOfertaListAsync(ByVal sSQL As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String)
            Me.getDatosOfertaListAsync(sSQL, organizacion, canal, sector, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument array must list the parameters in the same order as the blocking
        ''' getDatosOfertaList, or the values land in the wrong request elements.
        ''' </summary>
        Public Overloads Sub getDatosOfertaListAsync(ByVal sSQL As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String, ByVal userState As Object)
            If (Me.getDatosOfertaListOperationCompleted Is Nothing) Then
                Me.getDatosOfertaListOperationCompleted = AddressOf Me.OngetDatosOfertaListOperationCompleted
            End If
            Me.InvokeAsync("getDatosOfertaList", New Object() {sSQL, organizacion, canal, sector}, Me.getDatosOfertaListOperationCompleted, userState)
        End Sub
        
        Private Sub OngetDatosOfertaListOperationCompleted(ByVal arg As Object)
            ' Skipping the raise when there are no subscribers avoids building args that no one
            ' would read.
            If (Not (Me.getDatosOfertaListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getDatosOfertaListCompleted(Me, New getDatosOfertaListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shares the getDatosOfertaList signature pattern, with adicion in the first position, and
        ''' also returns a ValuePair array from results(0).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://wsbox.example/getFocoMaterialesList", RequestNamespace:="http://wsbox.example/", ResponseNamespace:="http://wsbox.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getFocoMaterialesList(ByVal adicion As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String) As ValuePair()
            Dim results() As Object = Me.Invoke("getFocoMaterialesList", New Object() {adicion, organizacion, canal, sector})
            Return CType(results(0),ValuePair())
        End Function
        
        Public Overloads Sub getFocoMaterialesListAsync(ByVal adicion As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String)
            Me.getFocoMaterialesListAsync(adicion, organizacion, canal, sector, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the only way to match a reply to its request when several
        ''' getFocoMaterialesList calls are outstanding at once.
        ''' </summary>
        Public Overloads Sub getFocoMaterialesListAsync(ByVal adicion As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String, ByVal userState As Object)
            If (Me.getFocoMaterialesListOperationCompleted Is Nothing) Then
                Me.getFocoMaterialesListOperationCompleted = AddressOf Me.OngetFocoMaterialesListOperationCompleted
            End If
            Me.InvokeAsync("getFocoMaterialesList", New Object() {adicion, organizacion, canal, sector}, Me.getFocoMaterialesListOperationCompleted, userState)
        End Sub
        
        Private Sub OngetFocoMaterialesListOperationCompleted(ByVal arg As Object)
            ' getFocoMaterialesListCompletedEvent is the backing delegate of the
            ' getFocoMaterialesListCompleted event, and it is Nothing while no handler is
            ' attached.
            If (Not (Me.getFocoMaterialesListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getFocoMaterialesListCompleted(Me, New getFocoMaterialesListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a DataSet, which the XML serializer rebuilds from the schema and rows the
        ''' service sends in the response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://wsbox.example/getTodaOfertaList", RequestNamespace:="http://wsbox.example/", ResponseNamespace:="http://wsbox.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTodaOfertaList(ByVal cliente As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("getTodaOfertaList", New Object() {cliente, organizacion, canal, sector})
            ' The cast succeeds for a Nothing reply as well, returning Nothing, so a missing
            ' DataSet shows up as a null reference rather than an exception here.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub getTodaOfertaListAsync(ByVal cliente As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String)
            Me.getTodaOfertaListAsync(cliente, organizacion, canal, sector, Nothing)
        End Sub
        
        ''' <summary>
        ''' Here, as in every Async sub in this class, the callback field is assigned on the first
        ''' call, and later calls reuse the stored delegate.
        ''' </summary>
        Public Overloads Sub getTodaOfertaListAsync(ByVal cliente As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String, ByVal userState As Object)
            If (Me.getTodaOfertaListOperationCompleted Is Nothing) Then
                Me.getTodaOfertaListOperationCompleted = AddressOf Me.OngetTodaOfertaListOperationCompleted
            End If
            Me.InvokeAsync("getTodaOfertaList", New Object() {cliente, organizacion, canal, sector}, Me.getTodaOfertaListOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTodaOfertaListOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTodaOfertaListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler reads the DataSet through the args built from invokeArgs.Results,
                ' whose element 0 holds the same value the blocking getTodaOfertaList would have
                ' returned.
                RaiseEvent getTodaOfertaListCompleted(Me, New getTodaOfertaListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
