' Calls a remote SOAP web service for bono renewal mailings, objective and consumption statistics,
' LorsaRex cases, optician logos and avatars. Each operation has a blocking form and an
' event-based asynchronous form. Each blocking function packs its arguments into an object array,
' sends it through the inherited Invoke, casts element 0 to the return type, and copies any later
' elements back into ByRef parameters. Each asynchronous pair forwards to a worker overload that
' binds a per-operation completion delegate once, hands it to InvokeAsync, and re-raises the
' outcome as a typed Completed event. The action URI, the namespaces and the operation name string
' together pick the remote operation.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValriRia
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Sends the call as document/literal wrapped: the SOAPAction header carries the URI shown,
        ''' and both request and response are wrapped in an element in the given namespace. Editing
        ''' any of these strings changes the message the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/Recibir_mailings_renovacion_bono", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Recibir_mailings_renovacion_bono(ByVal Cliente As String, ByVal Mailing As String, ByVal sIP As String, ByVal sIdioma As String) As clsRespuesta
            ' Invoke finds this method by the name string and serializes the array elements
            ' against its parameters by position. The array must therefore list every parameter in
            ' signature order, and the string must match the function name exactly. A SOAP fault
            ' surfaces as an exception thrown from this call.
            Dim results() As Object = Me.Invoke("Recibir_mailings_renovacion_bono", New Object() {Cliente, Mailing, sIP, sIdioma})
            ' There are no ByRef parameters, so the result array carries only the return value, at
            ' index 0.
            Return CType(results(0),clsRespuesta)
        End Function
        
        ''' <summary>
        ''' With no user state, a Completed handler cannot tell this call apart from other pending
        ''' calls by UserState.
        ''' </summary>
        Public Overloads Sub Recibir_mailings_renovacion_bonoAsync(ByVal Cliente As String, ByVal Mailing As String, ByVal sIP As String, ByVal sIdioma As String)
            Me.Recibir_mailings_renovacion_bonoAsync(Cliente, Mailing, sIP, sIdioma, Nothing)
        End Sub
        
        Public Overloads Sub Recibir_mailings_renovacion_bonoAsync(ByVal Cliente As String, ByVal Mailing As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            ' The delegate is created on first use and kept in the member, so later calls reuse
            ' the same callback instead of building a new one each time.
            If (Me.Recibir_mailings_renovacion_bonoOperationCompleted Is Nothing) Then
                Me.Recibir_mailings_renovacion_bonoOperationCompleted = AddressOf Me.OnRecibir_mailings_renovacion_bonoOperationCompleted
            End If
            ' InvokeAsync returns at once. When the response or an error arrives, it calls the
            ' delegate with an InvokeCompletedEventArgs holding the result array, any exception,
            ' the cancel flag and the userState given here.
            Me.InvokeAsync("Recibir_mailings_renovacion_bono", New Object() {Cliente, Mailing, sIP, sIdioma}, Me.Recibir_mailings_renovacion_bonoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback that turns the generic completion arguments into this operation's
        ''' own event arguments.
        ''' </summary>
        Private Sub OnRecibir_mailings_renovacion_bonoOperationCompleted(ByVal arg As Object)
            ' RecibirÔÇªCompletedEvent is the backing field that VB generates for the event.
            ' Testing it for Nothing skips the work when no handler is attached, so a result with
            ' no listener is dropped silently.
            If (Not (Me.Recibir_mailings_renovacion_bonoCompletedEvent) Is Nothing) Then
                ' The cast relies on the argument coming from InvokeAsync. Any other object type
                ' would throw InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged. A handler
                ' should check Error and Cancelled before reading the result, because a failed
                ' call carries no usable result.
                RaiseEvent Recibir_mailings_renovacion_bonoCompleted(Me, New Recibir_mailings_renovacion_bonoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same wrapped document/literal binding as the mailing call; only the action URI
        ''' and the operation differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/BuscarEstadisticasObjetivos", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarEstadisticasObjetivos(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sIP As String, ByVal sIdioma As String) As clsRespuestaEstadisticas
            ' The five strings go out in this order. Swapping two of them still compiles but sends
            ' the values under the wrong element names.
            Dim results() As Object = Me.Invoke("BuscarEstadisticasObjetivos", New Object() {cliente_manager, org_ventas, canal, sIP, sIdioma})
            ' The same response type clsRespuestaEstadisticas comes back from this search, from
            ' the save of objectives and from the consumption search.
            Return CType(results(0),clsRespuestaEstadisticas)
        End Function
        
        ''' <summary>
        ''' Forwards to the userState overload with Nothing, so concurrent searches share the same
        ''' empty user state.
        ''' </summary>
        Public Overloads Sub BuscarEstadisticasObjetivosAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sIP As String, ByVal sIdioma As String)
            Me.BuscarEstadisticasObjetivosAsync(cliente_manager, org_ventas, canal, sIP, sIdioma, Nothing)
        End Sub
        
        Public Overloads Sub BuscarEstadisticasObjetivosAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            ' Lazy binding as in the mailing operation. Each operation keeps its own delegate, so
            ' completions never cross between operations.
            If (Me.BuscarEstadisticasObjetivosOperationCompleted Is Nothing) Then
                Me.BuscarEstadisticasObjetivosOperationCompleted = AddressOf Me.OnBuscarEstadisticasObjetivosOperationCompleted
            End If
            ' The request array matches the blocking call element for element. A change to one
            ' must be made in both.
            Me.InvokeAsync("BuscarEstadisticasObjetivos", New Object() {cliente_manager, org_ventas, canal, sIP, sIdioma}, Me.BuscarEstadisticasObjetivosOperationCompleted, userState)
        End Sub
        
        Private Sub OnBuscarEstadisticasObjetivosOperationCompleted(ByVal arg As Object)
            ' No event is raised when no handler is subscribed, even if the call failed, so errors
            ' from unobserved calls go unnoticed.
            If (Not (Me.BuscarEstadisticasObjetivosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event arguments receive the full result array; the statistics response
                ' sits at its index 0.
                RaiseEvent BuscarEstadisticasObjetivosCompleted(Me, New BuscarEstadisticasObjetivosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes an array of cls_ZUNL_INET_EST2 records between canal and sIP. Each
        ''' record is serialized into the request body, so the message size grows with the array
        ''' length.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/GuardarEstadisticasObjetivos", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GuardarEstadisticasObjetivos(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal Estadisticas() As cls_ZUNL_INET_EST2, ByVal sIP As String, ByVal sIdioma As String) As clsRespuestaEstadisticas
            ' Estadisticas sits at position 3 of the array, matching its place in the signature;
            ' moving it would misalign every later parameter.
            Dim results() As Object = Me.Invoke("GuardarEstadisticasObjetivos", New Object() {cliente_manager, org_ventas, canal, Estadisticas, sIP, sIdioma})
            ' Saving returns the same response type as searching, so callers read the outcome
            ' through clsRespuestaEstadisticas as well.
            Return CType(results(0),clsRespuestaEstadisticas)
        End Function
        
        Public Overloads Sub GuardarEstadisticasObjetivosAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal Estadisticas() As cls_ZUNL_INET_EST2, ByVal sIP As String, ByVal sIdioma As String)
            Me.GuardarEstadisticasObjetivosAsync(cliente_manager, org_ventas, canal, Estadisticas, sIP, sIdioma, Nothing)
        End Sub
        
        ''' <summary>
        ''' The array reference is passed to InvokeAsync, which serializes it when the request is
        ''' written, so the caller should not modify the array while the call is pending.
        ''' </summary>
        Public Overloads Sub GuardarEstadisticasObjetivosAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal Estadisticas() As cls_ZUNL_INET_EST2, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.GuardarEstadisticasObjetivosOperationCompleted Is Nothing) Then
                Me.GuardarEstadisticasObjetivosOperationCompleted = AddressOf Me.OnGuardarEstadisticasObjetivosOperationCompleted
            End If
            ' The async request carries the same six elements in the same order as the blocking
            ' save.
            Me.InvokeAsync("GuardarEstadisticasObjetivos", New Object() {cliente_manager, org_ventas, canal, Estadisticas, sIP, sIdioma}, Me.GuardarEstadisticasObjetivosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGuardarEstadisticasObjetivosOperationCompleted(ByVal arg As Object)
            If (Not (Me.GuardarEstadisticasObjetivosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GuardarEstadisticasObjetivosCompleted(Me, New GuardarEstadisticasObjetivosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The period is given as separate month and year strings, first the start pair and then
        ''' the end pair, all as text. For example, March 2020 to June 2020 is sent as "3", "2020",
        ''' "6", "2020" in that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/BuscarEstadisticasConsumos", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarEstadisticasConsumos(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal mes_inicial As String, ByVal anyo_inicial As String, ByVal mes_final As String, ByVal anyo_final As String, ByVal sIP As String, ByVal sIdioma As String) As clsRespuestaEstadisticas
            ' Four same-typed strings in a row mean that a slip such as putting anyo_inicial
            ' before mes_inicial compiles without warning but sends a different period.
            Dim results() As Object = Me.Invoke("BuscarEstadisticasConsumos", New Object() {cliente_manager, org_ventas, mes_inicial, anyo_inicial, mes_final, anyo_final, sIP, sIdioma})
            Return CType(results(0),clsRespuestaEstadisticas)
        End Function
        
        Public Overloads Sub BuscarEstadisticasConsumosAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal mes_inicial As String, ByVal anyo_inicial As String, ByVal mes_final As String, ByVal anyo_final As String, ByVal sIP As String, ByVal sIdioma As String)
            Me.BuscarEstadisticasConsumosAsync(cliente_manager, org_ventas, mes_inicial, anyo_inicial, mes_final, anyo_final, sIP, sIdioma, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same parameter list as the blocking call plus userState, which is handed back untouched
        ''' in the Completed event.
        ''' </summary>
        Public Overloads Sub BuscarEstadisticasConsumosAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal mes_inicial As String, ByVal anyo_inicial As String, ByVal mes_final As String, ByVal anyo_final As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.BuscarEstadisticasConsumosOperationCompleted Is Nothing) Then
                Me.BuscarEstadisticasConsumosOperationCompleted = AddressOf Me.OnBuscarEstadisticasConsumosOperationCompleted
            End If
            Me.InvokeAsync("BuscarEstadisticasConsumos", New Object() {cliente_manager, org_ventas, mes_inicial, anyo_inicial, mes_final, anyo_final, sIP, sIdioma}, Me.BuscarEstadisticasConsumosOperationCompleted, userState)
        End Sub
        
        Private Sub OnBuscarEstadisticasConsumosOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscarEstadisticasConsumosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The result array is handed to BuscarEstadisticasConsumosCompletedEventArgs,
                ' whose index 0 holds the clsRespuestaEstadisticas.
                RaiseEvent BuscarEstadisticasConsumosCompleted(Me, New BuscarEstadisticasConsumosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same parameters as the consumption search but targets a different operation
        ''' and returns a different type, clsRespuestaEstadisticaServicio.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/BuscarEstadisticasServicio", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarEstadisticasServicio(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal mes_inicial As String, ByVal anyo_inicial As String, ByVal mes_final As String, ByVal anyo_final As String, ByVal sIP As String, ByVal sIdioma As String) As clsRespuestaEstadisticaServicio
            Dim results() As Object = Me.Invoke("BuscarEstadisticasServicio", New Object() {cliente_manager, org_ventas, mes_inicial, anyo_inicial, mes_final, anyo_final, sIP, sIdioma})
            ' The cast must target clsRespuestaEstadisticaServicio. Reusing
            ' clsRespuestaEstadisticas here would fail, because the serializer builds the declared
            ' return type.
            Return CType(results(0),clsRespuestaEstadisticaServicio)
        End Function
        
        Public Overloads Sub BuscarEstadisticasServicioAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal mes_inicial As String, ByVal anyo_inicial As String, ByVal mes_final As String, ByVal anyo_final As String, ByVal sIP As String, ByVal sIdioma As String)
            ' Forwards with a Nothing user state, like the other short overloads.
            Me.BuscarEstadisticasServicioAsync(cliente_manager, org_ventas, mes_inicial, anyo_inicial, mes_final, anyo_final, sIP, sIdioma, Nothing)
        End Sub
        
        Public Overloads Sub BuscarEstadisticasServicioAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal mes_inicial As String, ByVal anyo_inicial As String, ByVal mes_final As String, ByVal anyo_final As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.BuscarEstadisticasServicioOperationCompleted Is Nothing) Then
                Me.BuscarEstadisticasServicioOperationCompleted = AddressOf Me.OnBuscarEstadisticasServicioOperationCompleted
            End If
            ' The eight strings go in the same order as in the blocking service-statistics call.
            Me.InvokeAsync("BuscarEstadisticasServicio", New Object() {cliente_manager, org_ventas, mes_inicial, anyo_inicial, mes_final, anyo_final, sIP, sIdioma}, Me.BuscarEstadisticasServicioOperationCompleted, userState)
        End Sub
        
        Private Sub OnBuscarEstadisticasServicioOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscarEstadisticasServicioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BuscarEstadisticasServicioCompleted(Me, New BuscarEstadisticasServicioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The file bytes are sent as base64Binary text, so the payload grows by about a third; for
        ''' example, 3 bytes become 4 characters and 300 KB become about 400 KB. oCasoOUT is ByRef,
        ''' so whatever it holds on entry is also sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/CrearCasoLorsaRex", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CrearCasoLorsaRex(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sIP As String, ByVal sIdioma As String, ByRef oCasoOUT As cls_ZES_FO_EXPED, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal oFichero() As Byte, ByVal sEsquema As String) As String
            ' oCasoOUT is included in the request array because ByRef parameters travel both ways
            ' under wrapped document/literal.
            Dim results() As Object = Me.Invoke("CrearCasoLorsaRex", New Object() {cliente, oCasoIN, sIP, sIdioma, oCasoOUT, oFichero, sEsquema})
            ' Index 1 is the first ByRef parameter in signature order. The returned case replaces
            ' the caller's variable even when the caller passed Nothing.
            oCasoOUT = CType(results(1),cls_ZES_FO_EXPED)
            ' The string result sits at index 0, ahead of all out values.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' In the async form oCasoOUT is ByVal: its value is only sent. The returned case must be
        ''' read from the Completed event's results, not from the variable.
        ''' </summary>
        Public Overloads Sub CrearCasoLorsaRexAsync(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sIP As String, ByVal sIdioma As String, ByVal oCasoOUT As cls_ZES_FO_EXPED, ByVal oFichero() As Byte, ByVal sEsquema As String)
            Me.CrearCasoLorsaRexAsync(cliente, oCasoIN, sIP, sIdioma, oCasoOUT, oFichero, sEsquema, Nothing)
        End Sub
        
        Public Overloads Sub CrearCasoLorsaRexAsync(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sIP As String, ByVal sIdioma As String, ByVal oCasoOUT As cls_ZES_FO_EXPED, ByVal oFichero() As Byte, ByVal sEsquema As String, ByVal userState As Object)
            If (Me.CrearCasoLorsaRexOperationCompleted Is Nothing) Then
                Me.CrearCasoLorsaRexOperationCompleted = AddressOf Me.OnCrearCasoLorsaRexOperationCompleted
            End If
            ' Both byte arrays and the schema string are sent in the same positions as in the
            ' blocking call.
            Me.InvokeAsync("CrearCasoLorsaRex", New Object() {cliente, oCasoIN, sIP, sIdioma, oCasoOUT, oFichero, sEsquema}, Me.CrearCasoLorsaRexOperationCompleted, userState)
        End Sub
        
        Private Sub OnCrearCasoLorsaRexOperationCompleted(ByVal arg As Object)
            If (Not (Me.CrearCasoLorsaRexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments carry the whole result array, so both the string result and
                ' the returned case reach the handler.
                RaiseEvent CrearCasoLorsaRexCompleted(Me, New CrearCasoLorsaRexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes two base64Binary arrays, the file and a logo. Each one adds about a third to its
        ''' raw size in the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/CrearNuevoCasoLorsaRex", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CrearNuevoCasoLorsaRex(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sIP As String, ByVal sIdioma As String, ByRef oCasoOUT As cls_ZES_FO_EXPED, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal oFichero() As Byte, ByVal sEsquema As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal oLogo() As Byte) As String
            ' oLogo is appended last, at position 7, after sEsquema, matching the signature.
            Dim results() As Object = Me.Invoke("CrearNuevoCasoLorsaRex", New Object() {cliente, oCasoIN, sIP, sIdioma, oCasoOUT, oFichero, sEsquema, oLogo})
            ' As in CrearCasoLorsaRex, index 1 holds the returned case. oLogo is ByVal, so no logo
            ' comes back from this call.
            oCasoOUT = CType(results(1),cls_ZES_FO_EXPED)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' As with the older case call, oCasoOUT is ByVal in the async forms, and the returned case
        ''' comes back only through the event.
        ''' </summary>
        Public Overloads Sub CrearNuevoCasoLorsaRexAsync(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sIP As String, ByVal sIdioma As String, ByVal oCasoOUT As cls_ZES_FO_EXPED, ByVal oFichero() As Byte, ByVal sEsquema As String, ByVal oLogo() As Byte)
            Me.CrearNuevoCasoLorsaRexAsync(cliente, oCasoIN, sIP, sIdioma, oCasoOUT, oFichero, sEsquema, oLogo, Nothing)
        End Sub
        
        Public Overloads Sub CrearNuevoCasoLorsaRexAsync(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sIP As String, ByVal sIdioma As String, ByVal oCasoOUT As cls_ZES_FO_EXPED, ByVal oFichero() As Byte, ByVal sEsquema As String, ByVal oLogo() As Byte, ByVal userState As Object)
            If (Me.CrearNuevoCasoLorsaRexOperationCompleted Is Nothing) Then
                Me.CrearNuevoCasoLorsaRexOperationCompleted = AddressOf Me.OnCrearNuevoCasoLorsaRexOperationCompleted
            End If
            ' The logo follows the schema string here as well, keeping the array aligned with the
            ' blocking call.
            Me.InvokeAsync("CrearNuevoCasoLorsaRex", New Object() {cliente, oCasoIN, sIP, sIdioma, oCasoOUT, oFichero, sEsquema, oLogo}, Me.CrearNuevoCasoLorsaRexOperationCompleted, userState)
        End Sub
        
        Private Sub OnCrearNuevoCasoLorsaRexOperationCompleted(ByVal arg As Object)
            If (Not (Me.CrearNuevoCasoLorsaRexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CrearNuevoCasoLorsaRexCompleted(Me, New CrearNuevoCasoLorsaRexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both the file and the schema are ByRef, so their incoming values are sent and then
        ''' overwritten with what the service returns.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/RecuperaCaso", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecuperaCaso(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sIP As String, ByVal sIdioma As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByRef oFichero() As Byte, ByRef sEsquema As String) As String
            ' oFichero and sEsquema sit at positions 4 and 5 of the request, after the case and
            ' the two request strings.
            Dim results() As Object = Me.Invoke("RecuperaCaso", New Object() {cliente, oCasoIN, sIP, sIdioma, oFichero, sEsquema})
            ' ByRef results follow the return value in signature order: index 1 is the file bytes
            ' and index 2 is the schema.
            oFichero = CType(results(1),Byte())
            sEsquema = CType(results(2),String)
            ' The string result at index 0 is returned only after both ByRef parameters have been
            ' assigned.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' In the async form the file and schema are plain inputs; the retrieved values arrive only
        ''' in the Completed event's result array.
        ''' </summary>
        Public Overloads Sub RecuperaCasoAsync(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sIP As String, ByVal sIdioma As String, ByVal oFichero() As Byte, ByVal sEsquema As String)
            Me.RecuperaCasoAsync(cliente, oCasoIN, sIP, sIdioma, oFichero, sEsquema, Nothing)
        End Sub
        
        Public Overloads Sub RecuperaCasoAsync(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sIP As String, ByVal sIdioma As String, ByVal oFichero() As Byte, ByVal sEsquema As String, ByVal userState As Object)
            If (Me.RecuperaCasoOperationCompleted Is Nothing) Then
                Me.RecuperaCasoOperationCompleted = AddressOf Me.OnRecuperaCasoOperationCompleted
            End If
            Me.InvokeAsync("RecuperaCaso", New Object() {cliente, oCasoIN, sIP, sIdioma, oFichero, sEsquema}, Me.RecuperaCasoOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecuperaCasoOperationCompleted(ByVal arg As Object)
            If (Not (Me.RecuperaCasoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The three values, string result, file and schema, reach the handler together
                ' inside RecuperaCasoCompletedEventArgs.
                RaiseEvent RecuperaCasoCompleted(Me, New RecuperaCasoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as RecuperaCaso but with a single ByRef base64Binary array and no schema.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/RecuperaLogoOptico", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecuperaLogoOptico(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sIP As String, ByVal sIdioma As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByRef oFichero() As Byte) As String
            Dim results() As Object = Me.Invoke("RecuperaLogoOptico", New Object() {cliente, oCasoIN, sIP, sIdioma, oFichero})
            ' Index 1 is the only out value, the logo bytes; the caller's array is replaced by the
            ' service's array.
            oFichero = CType(results(1),Byte())
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub RecuperaLogoOpticoAsync(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sIP As String, ByVal sIdioma As String, ByVal oFichero() As Byte)
            ' Forwards to the full overload with a Nothing user state.
            Me.RecuperaLogoOpticoAsync(cliente, oCasoIN, sIP, sIdioma, oFichero, Nothing)
        End Sub
        
        Public Overloads Sub RecuperaLogoOpticoAsync(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sIP As String, ByVal sIdioma As String, ByVal oFichero() As Byte, ByVal userState As Object)
            If (Me.RecuperaLogoOpticoOperationCompleted Is Nothing) Then
                Me.RecuperaLogoOpticoOperationCompleted = AddressOf Me.OnRecuperaLogoOpticoOperationCompleted
            End If
            ' The byte array passed here is only sent; the returned logo must be read from the
            ' Completed event.
            Me.InvokeAsync("RecuperaLogoOptico", New Object() {cliente, oCasoIN, sIP, sIdioma, oFichero}, Me.RecuperaLogoOpticoOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecuperaLogoOpticoOperationCompleted(ByVal arg As Object)
            If (Not (Me.RecuperaLogoOpticoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecuperaLogoOpticoCompleted(Me, New RecuperaLogoOpticoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the case calls, this one carries no sIP or sIdioma; it identifies the request by
        ''' nombre plus the user and pwd strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/RecuperaAvatar", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecuperaAvatar(ByVal nombre As String, ByVal user As String, ByVal pwd As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByRef oFichero() As Byte) As String
            ' user and pwd travel as ordinary string elements of the request body, in the order
            ' shown.
            Dim results() As Object = Me.Invoke("RecuperaAvatar", New Object() {nombre, user, pwd, oFichero})
            ' As in the logo call, index 1 holds the avatar bytes returned into the ByRef array.
            oFichero = CType(results(1),Byte())
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub RecuperaAvatarAsync(ByVal nombre As String, ByVal user As String, ByVal pwd As String, ByVal oFichero() As Byte)
            Me.RecuperaAvatarAsync(nombre, user, pwd, oFichero, Nothing)
        End Sub
        
        Public Overloads Sub RecuperaAvatarAsync(ByVal nombre As String, ByVal user As String, ByVal pwd As String, ByVal oFichero() As Byte, ByVal userState As Object)
            If (Me.RecuperaAvatarOperationCompleted Is Nothing) Then
                Me.RecuperaAvatarOperationCompleted = AddressOf Me.OnRecuperaAvatarOperationCompleted
            End If
            ' The async request has the same four elements as the blocking call.
            Me.InvokeAsync("RecuperaAvatar", New Object() {nombre, user, pwd, oFichero}, Me.RecuperaAvatarOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecuperaAvatarOperationCompleted(ByVal arg As Object)
            If (Not (Me.RecuperaAvatarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecuperaAvatarCompleted(Me, New RecuperaAvatarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has no ByRef parameters, so the case object passed in is only sent and is not updated
        ''' from the response. sTipoTratamiento and sTipoPeticion sit between the case and sIP.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/ModificaCasoLorsaRex", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ModificaCasoLorsaRex(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sTipoTratamiento As String, ByVal sTipoPeticion As String, ByVal sIP As String, ByVal sIdioma As String) As String
            ' Both type strings go at positions 2 and 3; exchanging them compiles but sends each
            ' value under the other element's name.
            Dim results() As Object = Me.Invoke("ModificaCasoLorsaRex", New Object() {cliente, oCasoIN, sTipoTratamiento, sTipoPeticion, sIP, sIdioma})
            ' Only the string result at index 0 comes back.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ModificaCasoLorsaRexAsync(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sTipoTratamiento As String, ByVal sTipoPeticion As String, ByVal sIP As String, ByVal sIdioma As String)
            ' Forwards to the overload that takes userState, passing Nothing.
            Me.ModificaCasoLorsaRexAsync(cliente, oCasoIN, sTipoTratamiento, sTipoPeticion, sIP, sIdioma, Nothing)
        End Sub
        
    End Class
    
End Namespace
