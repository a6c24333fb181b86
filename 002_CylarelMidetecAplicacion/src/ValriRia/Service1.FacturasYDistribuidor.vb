Option Strict On
Option Explicit On

Namespace ValriRia
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' In wrapped literal style the arguments go out as child elements of an element named
        ''' after the operation, and each element takes its parameter's name. Renaming a parameter
        ''' of the function below changes the message the server receives, even though the Visual
        ''' Basic callers still compile.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws-service.example/BuscarListaFacturas", RequestNamespace:="http://ws-service.example/", ResponseNamespace:="http://ws-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarListaFacturas(ByVal cliente_manager As String, ByVal solicitante As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal fecha_inicio As Date, ByVal fecha_fin As Date, ByVal tipo_factura As String, ByVal albaran As String, ByVal pedido As String, ByVal referencia As String, ByVal factura As String, ByVal sIP As String, ByVal sIdioma As String) As clsFactura()
            ' Invoke finds the method by the name in this string and reads the attribute above it.
            ' The string must stay equal to the function's own name, and the array must list the
            ' arguments in parameter order. The call blocks until the response arrives, so calling
            ' it from the UI thread freezes the form until the server answers. A server fault
            ' surfaces as SoapException and a transport failure as WebException.
            Dim results() As Object = Me.Invoke("BuscarListaFacturas", New Object() {cliente_manager, solicitante, org_ventas, canal, sector, fecha_inicio, fecha_fin, tipo_factura, albaran, pedido, referencia, factura, sIP, sIdioma})
            ' Index 0 of the results holds the return value. A missing or nil element in the
            ' response casts to Nothing, not to an empty array.
            Return CType(results(0),clsFactura())
        End Function
        
        ''' <summary>
        ''' Convenience overload that forwards every argument unchanged to the overload below and
        ''' adds Nothing as userState. It has no logic of its own, so a change to the argument list
        ''' must be made here, in the overload below and in BuscarListaFacturas together.
        ''' </summary>
        Public Overloads Sub BuscarListaFacturasAsync(ByVal cliente_manager As String, ByVal solicitante As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal fecha_inicio As Date, ByVal fecha_fin As Date, ByVal tipo_factura As String, ByVal albaran As String, ByVal pedido As String, ByVal referencia As String, ByVal factura As String, ByVal sIP As String, ByVal sIdioma As String)
            ' With Nothing as userState the call cannot be singled out with CancelAsync. The
            ' completion handler also cannot tell it apart from other calls started the same way.
            Me.BuscarListaFacturasAsync(cliente_manager, solicitante, org_ventas, canal, sector, fecha_inicio, fecha_fin, tipo_factura, albaran, pedido, referencia, factura, sIP, sIdioma, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back unchanged in the completion event. Starting a call with a
        ''' non-Nothing userState that a pending call already uses throws ArgumentException. Nothing
        ''' is exempt from that check.
        ''' </summary>
        Public Overloads Sub BuscarListaFacturasAsync(ByVal cliente_manager As String, ByVal solicitante As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal fecha_inicio As Date, ByVal fecha_fin As Date, ByVal tipo_factura As String, ByVal albaran As String, ByVal pedido As String, ByVal referencia As String, ByVal factura As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            ' The check only avoids building a new delegate on every call; the target method never
            ' changes.
            If (Me.BuscarListaFacturasOperationCompleted Is Nothing) Then
                ' One delegate per proxy instance serves every pending BuscarListaFacturas call.
                ' What tells the calls apart is the InvokeCompletedEventArgs that InvokeAsync
                ' hands to the handler, not the delegate itself.
                Me.BuscarListaFacturasOperationCompleted = AddressOf Me.OnBuscarListaFacturasOperationCompleted
            End If
            ' InvokeAsync returns at once. The outcome, including any exception, reaches the
            ' caller only through the BuscarListaFacturasCompleted event.
            Me.InvokeAsync("BuscarListaFacturas", New Object() {cliente_manager, solicitante, org_ventas, canal, sector, fecha_inicio, fecha_fin, tipo_factura, albaran, pedido, referencia, factura, sIP, sIdioma}, Me.BuscarListaFacturasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync calls this through the SynchronizationContext captured when the call
        ''' started. With a Windows Forms context it therefore runs back on the thread that started
        ''' the call.
        ''' </summary>
        Private Sub OnBuscarListaFacturasOperationCompleted(ByVal arg As Object)
            ' The hidden backing field of the event is Nothing while no handler is attached. The
            ' response, including any error, is then dropped without notice, so attach the handler
            ' before starting the call.
            If (Not (Me.BuscarListaFacturasCompletedEvent) Is Nothing) Then
                ' The argument is the InvokeCompletedEventArgs that InvokeAsync built for this
                ' call. Results stays unset when Error is set.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is passed on unread, with the clsFactura array at index
                ' 0 as in the synchronous call. Error, Cancelled and UserState are copied across
                ' so a handler can check for failure or cancellation before it reads the result.
                RaiseEvent BuscarListaFacturasCompleted(Me, New BuscarListaFacturasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped literal contract as BuscarListaFacturas, but with six parameters. The
        ''' result is one respuestaListaSolicitantes object, not an array. A response without that
        ''' element yields Nothing, which callers must test before they read its members.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws-service.example/BuscarListaClientes", RequestNamespace:="http://ws-service.example/", ResponseNamespace:="http://ws-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarListaClientes(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String) As respuestaListaSolicitantes
            ' Entries follow the parameter order, cliente_manager first and sIdioma last. If two
            ' strings were swapped here, for example canal and sector, the server would receive
            ' each value under the other's element name, with no compile or run-time error.
            Dim results() As Object = Me.Invoke("BuscarListaClientes", New Object() {cliente_manager, org_ventas, canal, sector, sIP, sIdioma})
            ' This operation has no ByRef parameters, so results(0) is the only value read.
            Return CType(results(0),respuestaListaSolicitantes)
        End Function
        
        ''' <summary>
        ''' Every call started through this overload carries Nothing as its state. Concurrent calls
        ''' started this way can be told apart only by their results.
        ''' </summary>
        Public Overloads Sub BuscarListaClientesAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String)
            Me.BuscarListaClientesAsync(cliente_manager, org_ventas, canal, sector, sIP, sIdioma, Nothing)
        End Sub
        
        ''' <summary>
        ''' Main asynchronous entry for BuscarListaClientes. The array built below must match the
        ''' one in BuscarListaClientes element for element, because both go out under the same SOAP
        ''' action and wrapper element.
        ''' </summary>
        Public Overloads Sub BuscarListaClientesAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            ' The delegate field is created on the first asynchronous call and then kept for the
            ' life of this proxy instance.
            If (Me.BuscarListaClientesOperationCompleted Is Nothing) Then
                Me.BuscarListaClientesOperationCompleted = AddressOf Me.OnBuscarListaClientesOperationCompleted
            End If
            ' Only the start of the request happens here. The respuestaListaSolicitantes result,
            ' or any failure, arrives later through BuscarListaClientesCompleted.
            Me.InvokeAsync("BuscarListaClientes", New Object() {cliente_manager, org_ventas, canal, sector, sIP, sIdioma}, Me.BuscarListaClientesOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives Object because SendOrPostCallback takes Object. The cast below relies on
        ''' InvokeAsync passing its InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnBuscarListaClientesOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscarListaClientesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with Me as sender, so a handler attached to several proxies can tell
                ' which instance finished. Index 0 of the Results handed on holds the
                ' respuestaListaSolicitantes.
                RaiseEvent BuscarListaClientesCompleted(Me, New BuscarListaClientesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Here solicitante comes before cliente_manager, the reverse of BuscarListaFacturas, and
        ''' there are no dates or document filters. The element order on the wire follows this
        ''' signature and its argument arrays.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws-service.example/BuscarPendienteFacturar", RequestNamespace:="http://ws-service.example/", ResponseNamespace:="http://ws-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarPendienteFacturar(ByVal solicitante As String, ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String) As respuestaListaFacturas
            ' Example: BuscarPendienteFacturar("S1", "M1", ...) sends S1 as solicitante and M1 as
            ' cliente_manager. A caller that passes them in BuscarListaFacturas order swaps the
            ' two roles without any error.
            Dim results() As Object = Me.Invoke("BuscarPendienteFacturar", New Object() {solicitante, cliente_manager, org_ventas, canal, sector, sIP, sIdioma})
            ' The result is one respuestaListaFacturas object rather than the clsFactura array
            ' that BuscarListaFacturas returns, so the two results are not interchangeable.
            Return CType(results(0),respuestaListaFacturas)
        End Function
        
        Public Overloads Sub BuscarPendienteFacturarAsync(ByVal solicitante As String, ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String)
            ' Forwards all seven arguments in the same reversed solicitante-first order as the
            ' synchronous method.
            Me.BuscarPendienteFacturarAsync(solicitante, cliente_manager, org_ventas, canal, sector, sIP, sIdioma, Nothing)
        End Sub
        
        Public Overloads Sub BuscarPendienteFacturarAsync(ByVal solicitante As String, ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.BuscarPendienteFacturarOperationCompleted Is Nothing) Then
                Me.BuscarPendienteFacturarOperationCompleted = AddressOf Me.OnBuscarPendienteFacturarOperationCompleted
            End If
            ' The request goes out with the same seven values in the same order. The
            ' respuestaListaFacturas comes back at index 0 of the Results in
            ' BuscarPendienteFacturarCompleted.
            Me.InvokeAsync("BuscarPendienteFacturar", New Object() {solicitante, cliente_manager, org_ventas, canal, sector, sIP, sIdioma}, Me.BuscarPendienteFacturarOperationCompleted, userState)
        End Sub
        
        Private Sub OnBuscarPendienteFacturarOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscarPendienteFacturarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Each operation has its own event and EventArgs type, so a handler of this event
                ' never receives the arguments of another operation, even though every handler
                ' here starts from an InvokeCompletedEventArgs.
                RaiseEvent BuscarPendienteFacturarCompleted(Me, New BuscarPendienteFacturarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The server answers with a plain String. This proxy gives it no further meaning, so any
        ''' status it carries is interpreted by the callers.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws-service.example/MantenerSesionActiva_IP_IM", RequestNamespace:="http://ws-service.example/", ResponseNamespace:="http://ws-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MantenerSesionActiva_IP_IM(ByVal cliente As String, ByVal sIP As String) As String
            ' Two elements, cliente then sIP, go inside the MantenerSesionActiva_IP_IM wrapper
            ' element.
            Dim results() As Object = Me.Invoke("MantenerSesionActiva_IP_IM", New Object() {cliente, sIP})
            ' A plain reference cast. A missing element gives Nothing, so test for Nothing before
            ' calling String members on the result.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MantenerSesionActiva_IP_IMAsync(ByVal cliente As String, ByVal sIP As String)
            ' Forwards with Nothing as userState, so repeated starts through this overload never
            ' clash over their state.
            Me.MantenerSesionActiva_IP_IMAsync(cliente, sIP, Nothing)
        End Sub
        
        Public Overloads Sub MantenerSesionActiva_IP_IMAsync(ByVal cliente As String, ByVal sIP As String, ByVal userState As Object)
            If (Me.MantenerSesionActiva_IP_IMOperationCompleted Is Nothing) Then
                Me.MantenerSesionActiva_IP_IMOperationCompleted = AddressOf Me.OnMantenerSesionActiva_IP_IMOperationCompleted
            End If
            ' The array holds the String references taken at this moment. Because String is
            ' immutable, reassigning the caller's variables afterwards does not change the
            ' request.
            Me.InvokeAsync("MantenerSesionActiva_IP_IM", New Object() {cliente, sIP}, Me.MantenerSesionActiva_IP_IMOperationCompleted, userState)
        End Sub
        
        Private Sub OnMantenerSesionActiva_IP_IMOperationCompleted(ByVal arg As Object)
            ' As in every handler here, the test reads the compiler-generated backing field of the
            ' event, whose name is the event name with Event appended. Renaming the event means
            ' renaming this reference too.
            If (Not (Me.MantenerSesionActiva_IP_IMCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MantenerSesionActiva_IP_IMCompleted(Me, New MantenerSesionActiva_IP_IMCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' oFormulario goes out as a nested element that XmlSerializer builds from the public
        ''' members of clsFormIncidencia. Adding or renaming such members changes the request, and
        ''' the change must agree with what the server expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws-service.example/EnviarMail2SRI", RequestNamespace:="http://ws-service.example/", ResponseNamespace:="http://ws-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviarMail2SRI(ByVal MensajeErrorWS As String, ByVal oFormulario As clsFormIncidencia, ByVal sCliente As String, ByVal bForzarEnvio As Boolean, ByVal sIdioma As String) As clsRespuesta
            ' bForzarEnvio is a Boolean value type, so it is always written, as true or false. It
            ' cannot be left out of the message.
            Dim results() As Object = Me.Invoke("EnviarMail2SRI", New Object() {MensajeErrorWS, oFormulario, sCliente, bForzarEnvio, sIdioma})
            ' clsRespuesta is also the return type of AltaClienteDistribuidor,
            ' BorrarClientesDistribuidor and CambioPasswordDistribuidor, so a change to that class
            ' affects all four operations.
            Return CType(results(0),clsRespuesta)
        End Function
        
        Public Overloads Sub EnviarMail2SRIAsync(ByVal MensajeErrorWS As String, ByVal oFormulario As clsFormIncidencia, ByVal sCliente As String, ByVal bForzarEnvio As Boolean, ByVal sIdioma As String)
            ' Forwards the five arguments, including the clsFormIncidencia object, with Nothing as
            ' userState.
            Me.EnviarMail2SRIAsync(MensajeErrorWS, oFormulario, sCliente, bForzarEnvio, sIdioma, Nothing)
        End Sub
        
        Public Overloads Sub EnviarMail2SRIAsync(ByVal MensajeErrorWS As String, ByVal oFormulario As clsFormIncidencia, ByVal sCliente As String, ByVal bForzarEnvio As Boolean, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.EnviarMail2SRIOperationCompleted Is Nothing) Then
                Me.EnviarMail2SRIOperationCompleted = AddressOf Me.OnEnviarMail2SRIOperationCompleted
            End If
            ' Returns before the clsRespuesta arrives. EnviarMail2SRICompleted delivers it, or the
            ' error.
            Me.InvokeAsync("EnviarMail2SRI", New Object() {MensajeErrorWS, oFormulario, sCliente, bForzarEnvio, sIdioma}, Me.EnviarMail2SRIOperationCompleted, userState)
        End Sub
        
        Private Sub OnEnviarMail2SRIOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviarMail2SRICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EnviarMail2SRICompleted(Me, New EnviarMail2SRICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The smallest operation here: one string element in, one string out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws-service.example/ValidarFormulario", RequestNamespace:="http://ws-service.example/", ResponseNamespace:="http://ws-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidarFormulario(ByVal cliente As String) As String
            Dim results() As Object = Me.Invoke("ValidarFormulario", New Object() {cliente})
            ' Same rule as the other String results: a missing element gives Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ValidarFormularioAsync(ByVal cliente As String)
            ' Forwards cliente with Nothing as userState.
            Me.ValidarFormularioAsync(cliente, Nothing)
        End Sub
        
        Public Overloads Sub ValidarFormularioAsync(ByVal cliente As String, ByVal userState As Object)
            If (Me.ValidarFormularioOperationCompleted Is Nothing) Then
                Me.ValidarFormularioOperationCompleted = AddressOf Me.OnValidarFormularioOperationCompleted
            End If
            Me.InvokeAsync("ValidarFormulario", New Object() {cliente}, Me.ValidarFormularioOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidarFormularioOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidarFormularioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ValidarFormularioCompleted(Me, New ValidarFormularioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One call yields three results: the String return value, plus new values of sMensajeError
        ''' and iRetorno written into the caller's variables.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws-service.example/GuardarReceta", RequestNamespace:="http://ws-service.example/", ResponseNamespace:="http://ws-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GuardarReceta(ByVal oReceta As clsReceta, ByRef sMensajeError As String, ByRef iRetorno As Integer) As String
            ' ByRef parameters map to in-out message parts. The current values of sMensajeError
            ' and iRetorno are therefore sent to the server as well as read back.
            Dim results() As Object = Me.Invoke("GuardarReceta", New Object() {oReceta, sMensajeError, iRetorno})
            ' After the return value, the out values follow in the order of the ByRef parameters:
            ' 1 is sMensajeError and 2 is iRetorno. If the parameters are reordered without
            ' changing these indexes, values land in the wrong variables. Where the types differ,
            ' the casts then fail at run time.
            sMensajeError = CType(results(1),String)
            ' If results(2) held Nothing, this Visual Basic conversion would give 0 rather than
            ' throw.
            iRetorno = CType(results(2),Integer)
            ' The return value is cast after both ByRef variables are assigned. If this cast
            ' throws, the caller's sMensajeError and iRetorno already hold the new values.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The asynchronous form takes the ByRef values ByVal, so the caller's variables are never
        ''' updated. The returned sMensajeError and iRetorno are reachable only through the
        ''' completion event arguments.
        ''' </summary>
        Public Overloads Sub GuardarRecetaAsync(ByVal oReceta As clsReceta, ByVal sMensajeError As String, ByVal iRetorno As Integer)
            ' The values given here still reach the server as the in part of the in-out elements.
            ' For example, a caller passing iRetorno 0 sends an iRetorno element holding 0.
            Me.GuardarRecetaAsync(oReceta, sMensajeError, iRetorno, Nothing)
        End Sub
        
        Public Overloads Sub GuardarRecetaAsync(ByVal oReceta As clsReceta, ByVal sMensajeError As String, ByVal iRetorno As Integer, ByVal userState As Object)
            If (Me.GuardarRecetaOperationCompleted Is Nothing) Then
                Me.GuardarRecetaOperationCompleted = AddressOf Me.OnGuardarRecetaOperationCompleted
            End If
            ' The array order is oReceta, sMensajeError, iRetorno, as in GuardarReceta. This keeps
            ' the out values at indexes 1 and 2 of the completion Results.
            Me.InvokeAsync("GuardarReceta", New Object() {oReceta, sMensajeError, iRetorno}, Me.GuardarRecetaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGuardarRecetaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GuardarRecetaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GuardarRecetaCompletedEventArgs receives the whole Results array: the String at
                ' 0, sMensajeError at 1 and iRetorno at 2, the same layout the synchronous method
                ' reads.
                RaiseEvent GuardarRecetaCompleted(Me, New GuardarRecetaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends an initial receta and returns a new clsReceta. Four ByRef values, including an
        ''' array of clsFormaSimplificada, are both sent and overwritten, so their current values at
        ''' the call matter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws-service.example/ActualizarPedido4", RequestNamespace:="http://ws-service.example/", ResponseNamespace:="http://ws-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActualizarPedido4(ByVal oRecetaInicial As clsReceta, ByRef sMensajeError As String, ByRef bBuscaBases As Boolean, ByRef iRetorno As Integer, ByRef NuevasFormas() As clsFormaSimplificada) As clsReceta
            ' Five values go out and five come back. Index 0 is the updated receta, then 1 is
            ' sMensajeError, 2 is bBuscaBases, 3 is iRetorno and 4 is NuevasFormas.
            Dim results() As Object = Me.Invoke("ActualizarPedido4", New Object() {oRecetaInicial, sMensajeError, bBuscaBases, iRetorno, NuevasFormas})
            ' Each ByRef variable is overwritten with whatever the server returns. A caller that
            ' still needs its previous value must copy it before the call.
            sMensajeError = CType(results(1),String)
            ' A Nothing in results(2) would convert to False here rather than throw.
            bBuscaBases = CType(results(2),Boolean)
            ' Likewise, a Nothing in results(3) would convert to 0.
            iRetorno = CType(results(3),Integer)
            ' The caller's NuevasFormas array is replaced by the deserialized one, not filled in
            ' place. It becomes Nothing when the response carries no such element.
            NuevasFormas = CType(results(4),clsFormaSimplificada())
            ' As in GuardarReceta, the return value is cast last, after all four ByRef variables
            ' have been replaced. An exception here leaves them updated but returns no receta.
            Return CType(results(0),clsReceta)
        End Function
        
        ''' <summary>
        ''' As with GuardarRecetaAsync, the ByRef values are sent, but their updated values come
        ''' back only in the event arguments.
        ''' </summary>
        Public Overloads Sub ActualizarPedido4Async(ByVal oRecetaInicial As clsReceta, ByVal sMensajeError As String, ByVal bBuscaBases As Boolean, ByVal iRetorno As Integer, ByVal NuevasFormas() As clsFormaSimplificada)
            ' Because NuevasFormas is ByVal here, the caller's array is only sent. The new array
            ' from the server arrives at index 4 of the completion Results.
            Me.ActualizarPedido4Async(oRecetaInicial, sMensajeError, bBuscaBases, iRetorno, NuevasFormas, Nothing)
        End Sub
        
        Public Overloads Sub ActualizarPedido4Async(ByVal oRecetaInicial As clsReceta, ByVal sMensajeError As String, ByVal bBuscaBases As Boolean, ByVal iRetorno As Integer, ByVal NuevasFormas() As clsFormaSimplificada, ByVal userState As Object)
            If (Me.ActualizarPedido4OperationCompleted Is Nothing) Then
                Me.ActualizarPedido4OperationCompleted = AddressOf Me.OnActualizarPedido4OperationCompleted
            End If
            ' The five values keep the positions they have in ActualizarPedido4. The completion
            ' event arguments depend on those positions to find each out value.
            Me.InvokeAsync("ActualizarPedido4", New Object() {oRecetaInicial, sMensajeError, bBuscaBases, iRetorno, NuevasFormas}, Me.ActualizarPedido4OperationCompleted, userState)
        End Sub
        
        Private Sub OnActualizarPedido4OperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizarPedido4CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' ActualizarPedido4CompletedEventArgs gets the five-element Results array: index 0
                ' is the receta and 1 to 4 are the out values in parameter order.
                RaiseEvent ActualizarPedido4Completed(Me, New ActualizarPedido4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fourteen parameters, all ByVal and in this exact order. The two Date values,
        ''' Fecha_nivel_actual and Fecha_nivel_anterior, are ninth and eleventh, with the string
        ''' Nivel_anterior between them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws-service.example/AltaClienteDistribuidor", RequestNamespace:="http://ws-service.example/", ResponseNamespace:="http://ws-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AltaClienteDistribuidor(ByVal Usuario As String, ByVal sIP As String, ByVal sCliente As String, ByVal Nombre As String, ByVal Jerarquia_superior As String, ByVal Jerarquia_l As String, ByVal Organizacion_ventas As String, ByVal Nivel_actual As String, ByVal Fecha_nivel_actual As Date, ByVal Nivel_anterior As String, ByVal Fecha_nivel_anterior As Date, ByVal Password As String, ByVal sIdioma As String, ByVal sCP As String) As clsRespuesta
            ' Both dates are serialized as xs:dateTime with their time part, and their Kind
            ' decides whether an offset is written. A Date can never be Nothing, so an unset date
            ' goes out as Date.MinValue rather than being left out.
            Dim results() As Object = Me.Invoke("AltaClienteDistribuidor", New Object() {Usuario, sIP, sCliente, Nombre, Jerarquia_superior, Jerarquia_l, Organizacion_ventas, Nivel_actual, Fecha_nivel_actual, Nivel_anterior, Fecha_nivel_anterior, Password, sIdioma, sCP})
            ' Same clsRespuesta type as EnviarMail2SRI and the other distributor operations.
            Return CType(results(0),clsRespuesta)
        End Function
        
        Public Overloads Sub AltaClienteDistribuidorAsync(ByVal Usuario As String, ByVal sIP As String, ByVal sCliente As String, ByVal Nombre As String, ByVal Jerarquia_superior As String, ByVal Jerarquia_l As String, ByVal Organizacion_ventas As String, ByVal Nivel_actual As String, ByVal Fecha_nivel_actual As Date, ByVal Nivel_anterior As String, ByVal Fecha_nivel_anterior As Date, ByVal Password As String, ByVal sIdioma As String, ByVal sCP As String)
            ' Twelve of the fourteen arguments are Strings. Swapping two of them here would
            ' compile and silently send wrong values.
            Me.AltaClienteDistribuidorAsync(Usuario, sIP, sCliente, Nombre, Jerarquia_superior, Jerarquia_l, Organizacion_ventas, Nivel_actual, Fecha_nivel_actual, Nivel_anterior, Fecha_nivel_anterior, Password, sIdioma, sCP, Nothing)
        End Sub
        
        Public Overloads Sub AltaClienteDistribuidorAsync(ByVal Usuario As String, ByVal sIP As String, ByVal sCliente As String, ByVal Nombre As String, ByVal Jerarquia_superior As String, ByVal Jerarquia_l As String, ByVal Organizacion_ventas As String, ByVal Nivel_actual As String, ByVal Fecha_nivel_actual As Date, ByVal Nivel_anterior As String, ByVal Fecha_nivel_anterior As Date, ByVal Password As String, ByVal sIdioma As String, ByVal sCP As String, ByVal userState As Object)
            If (Me.AltaClienteDistribuidorOperationCompleted Is Nothing) Then
                Me.AltaClienteDistribuidorOperationCompleted = AddressOf Me.OnAltaClienteDistribuidorOperationCompleted
            End If
            ' This array must mirror the synchronous one entry for entry, because both requests go
            ' out under the same wrapper element.
            Me.InvokeAsync("AltaClienteDistribuidor", New Object() {Usuario, sIP, sCliente, Nombre, Jerarquia_superior, Jerarquia_l, Organizacion_ventas, Nivel_actual, Fecha_nivel_actual, Nivel_anterior, Fecha_nivel_anterior, Password, sIdioma, sCP}, Me.AltaClienteDistribuidorOperationCompleted, userState)
        End Sub
        
        Private Sub OnAltaClienteDistribuidorOperationCompleted(ByVal arg As Object)
            If (Not (Me.AltaClienteDistribuidorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments carry the clsRespuesta at index 0 of Results.
                RaiseEvent AltaClienteDistribuidorCompleted(Me, New AltaClienteDistribuidorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The user element here is named User, while AltaClienteDistribuidor uses Usuario. Wrapped
        ''' literal names elements after parameters, so each name must stay exactly as it is.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws-service.example/BorrarClientesDistribuidor", RequestNamespace:="http://ws-service.example/", ResponseNamespace:="http://ws-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BorrarClientesDistribuidor(ByVal User As String, ByVal sIP As String, ByVal Cliente As String, ByVal sIdioma As String) As clsRespuesta
            ' Four strings go out in the order User, sIP, Cliente, sIdioma.
            Dim results() As Object = Me.Invoke("BorrarClientesDistribuidor", New Object() {User, sIP, Cliente, sIdioma})
            Return CType(results(0),clsRespuesta)
        End Function
        
        Public Overloads Sub BorrarClientesDistribuidorAsync(ByVal User As String, ByVal sIP As String, ByVal Cliente As String, ByVal sIdioma As String)
            ' Forwards the four strings with Nothing as userState.
            Me.BorrarClientesDistribuidorAsync(User, sIP, Cliente, sIdioma, Nothing)
        End Sub
        
        Public Overloads Sub BorrarClientesDistribuidorAsync(ByVal User As String, ByVal sIP As String, ByVal Cliente As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.BorrarClientesDistribuidorOperationCompleted Is Nothing) Then
                Me.BorrarClientesDistribuidorOperationCompleted = AddressOf Me.OnBorrarClientesDistribuidorOperationCompleted
            End If
            ' Returns at once. The clsRespuesta arrives through
            ' BorrarClientesDistribuidorCompleted.
            Me.InvokeAsync("BorrarClientesDistribuidor", New Object() {User, sIP, Cliente, sIdioma}, Me.BorrarClientesDistribuidorOperationCompleted, userState)
        End Sub
        
        Private Sub OnBorrarClientesDistribuidorOperationCompleted(ByVal arg As Object)
            If (Not (Me.BorrarClientesDistribuidorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BorrarClientesDistribuidorCompleted(Me, New BorrarClientesDistribuidorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other distributor operations, this takes no sIP. The four elements are User,
        ''' OldPwd, NewPwd and sIdioma, and both passwords go out as ordinary string elements in the
        ''' body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://ws-service.example/CambioPasswordDistribuidor", RequestNamespace:="http://ws-service.example/", ResponseNamespace:="http://ws-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CambioPasswordDistribuidor(ByVal User As String, ByVal OldPwd As String, ByVal NewPwd As String, ByVal sIdioma As String) As clsRespuesta
            ' Swapping OldPwd and NewPwd in this array would still compile, since both are
            ' Strings, and would send each value under the other's element name.
            Dim results() As Object = Me.Invoke("CambioPasswordDistribuidor", New Object() {User, OldPwd, NewPwd, sIdioma})
            Return CType(results(0),clsRespuesta)
        End Function
        
        Public Overloads Sub CambioPasswordDistribuidorAsync(ByVal User As String, ByVal OldPwd As String, ByVal NewPwd As String, ByVal sIdioma As String)
            ' Forwards the four strings with Nothing as userState.
            Me.CambioPasswordDistribuidorAsync(User, OldPwd, NewPwd, sIdioma, Nothing)
        End Sub
        
        Public Overloads Sub CambioPasswordDistribuidorAsync(ByVal User As String, ByVal OldPwd As String, ByVal NewPwd As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.CambioPasswordDistribuidorOperationCompleted Is Nothing) Then
                Me.CambioPasswordDistribuidorOperationCompleted = AddressOf Me.OnCambioPasswordDistribuidorOperationCompleted
            End If
            ' Sends the same four values as the synchronous form. The clsRespuesta comes back only
            ' through CambioPasswordDistribuidorCompleted.
            Me.InvokeAsync("CambioPasswordDistribuidor", New Object() {User, OldPwd, NewPwd, sIdioma}, Me.CambioPasswordDistribuidorOperationCompleted, userState)
        End Sub
        
        Private Sub OnCambioPasswordDistribuidorOperationCompleted(ByVal arg As Object)
            If (Not (Me.CambioPasswordDistribuidorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' As with the other operations, the clsRespuesta sits at index 0 of the Results
                ' handed to the event.
                RaiseEvent CambioPasswordDistribuidorCompleted(Me, New CambioPasswordDistribuidorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
