Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValriRia
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The first string is sent as the SOAPAction header. With the Wrapped style and no
        ''' RequestElementName set, the request body is one element named after this method, in the
        ''' namespace given here. Inside it there is one child per parameter, named after that
        ''' parameter. Renaming the method or any parameter therefore changes what the server
        ''' receives, and the reply is expected as the method name followed by Response. Literal use
        ''' writes the values as plain XML, without SOAP encoding type data.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/autenticar_GALLEREN_IP", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function autenticar_GALLEREN_IP(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByVal sIP As String) As clsDatosCliente
            ' Invoke looks this method up by the name given, to read its SOAP attributes, so the
            ' string must equal the method name. The array must list the arguments in the declared
            ' parameter order. A SOAP fault from the server is thrown here as an exception rather
            ' than returned.
            Dim results() As Object = Me.Invoke("autenticar_GALLEREN_IP", New Object() {Cliente, password, sIdioma, sIP})
            ' Element 0 of the results holds the return value. Any ByRef values follow from
            ' element 1, in declaration order.
            Return CType(results(0),clsDatosCliente)
        End Function
        
        ''' <summary>
        ''' Concurrent calls on one instance are told apart by their userState. If Nothing is passed
        ''' for every call, a second call started while one is still pending is refused.
        ''' </summary>
        Public Overloads Sub autenticar_GALLEREN_IPAsync(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByVal sIP As String)
            ' Forwards with userState set to Nothing, so the completed event carries Nothing in
            ' UserState and a handler cannot tell this call's outcome apart from another one
            ' started the same way.
            Me.autenticar_GALLEREN_IPAsync(Cliente, password, sIdioma, sIP, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sends the same request as the blocking version, but the result arrives through
        ''' autenticar_GALLEREN_IPCompleted instead of a return value. userState is handed
        ''' back unchanged in the event arguments, and it is also the key CancelAsync uses.
        ''' </summary>
        Public Overloads Sub autenticar_GALLEREN_IPAsync(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByVal sIP As String, ByVal userState As Object)
            ' The callback delegate is created once, on first use, and reused for every later call
            ' of this operation.
            If (Me.autenticar_GALLEREN_IPOperationCompleted Is Nothing) Then
                ' AddressOf binds to this instance, so each completion is handled by the same
                ' proxy object that started the call, and that object raises its own event.
                Me.autenticar_GALLEREN_IPOperationCompleted = AddressOf Me.Onautenticar_GALLEREN_IPOperationCompleted
            End If
            ' Returns at once. The completion callback is posted through the synchronization
            ' context captured at this point. In a Windows Forms app, calls started from the UI
            ' thread therefore raise their events on that thread.
            Me.InvokeAsync("autenticar_GALLEREN_IP", New Object() {Cliente, password, sIdioma, sIP}, Me.autenticar_GALLEREN_IPOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the call finishes, whether it succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub Onautenticar_GALLEREN_IPOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the outcome is dropped without notice, including any
            ' error.
            If (Not (Me.autenticar_GALLEREN_IPCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs, so this cast matches
                ' what the delegate registered above receives. Its Results array has the same
                ' layout as the one returned by Invoke, with the clsDatosCliente value at element
                ' 0.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error and the cancelled flag travel in the event arguments instead of being
                ' thrown. Handlers should check them before reading the result.
                RaiseEvent autenticar_GALLEREN_IPCompleted(Me, New autenticar_GALLEREN_IPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches one invoice file. Here sIP comes before sIdioma, the reverse of the login call,
        ''' so argument lists cannot be copied between calls by position.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/RecuperarFactura", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecuperarFactura(ByVal pagador As String, ByVal sNumero As String, ByVal sIP As String, ByVal sIdioma As String) As clsFicheroFactura
            ' Four values in the order pagador, sNumero, sIP, sIdioma. Each is written under its
            ' own parameter's element name, so a value put in the wrong slot reaches the server
            ' under another element name and this side raises no error.
            Dim results() As Object = Me.Invoke("RecuperarFactura", New Object() {pagador, sNumero, sIP, sIdioma})
            ' If results(0) is Nothing, the cast returns Nothing instead of throwing. Callers
            ' should therefore test the clsFicheroFactura before reading its members.
            Return CType(results(0),clsFicheroFactura)
        End Function
        
        Public Overloads Sub RecuperarFacturaAsync(ByVal pagador As String, ByVal sNumero As String, ByVal sIP As String, ByVal sIdioma As String)
            ' userState is Nothing here, so a RecuperarFacturaCompleted handler cannot match the
            ' fetched file to a particular sNumero through UserState. Passing the number as
            ' userState in the other overload makes that possible.
            Me.RecuperarFacturaAsync(pagador, sNumero, sIP, sIdioma, Nothing)
        End Sub
        
        ''' <summary>
        ''' The blocking call's flow is split in two here. This method registers the callback and
        ''' starts the request, then returns. The clsFicheroFactura arrives later, through
        ''' RecuperarFacturaCompleted.
        ''' </summary>
        Public Overloads Sub RecuperarFacturaAsync(ByVal pagador As String, ByVal sNumero As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.RecuperarFacturaOperationCompleted Is Nothing) Then
                Me.RecuperarFacturaOperationCompleted = AddressOf Me.OnRecuperarFacturaOperationCompleted
            End If
            ' The array keeps RecuperarFactura's own order, with sIP before sIdioma. Reusing the
            ' login call's order here would send the language and the IP under each other's
            ' element names.
            Me.InvokeAsync("RecuperarFactura", New Object() {pagador, sNumero, sIP, sIdioma}, Me.RecuperarFacturaOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecuperarFacturaOperationCompleted(ByVal arg As Object)
            ' RecuperarFacturaCompletedEvent is the hidden backing field that Visual Basic creates
            ' for the RecuperarFacturaCompleted event. It stays Nothing until a handler is
            ' attached, and that is what this test reads.
            If (Not (Me.RecuperarFacturaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on without change. How the
                ' file is then exposed to the handler is up to RecuperarFacturaCompletedEventArgs.
                RaiseEvent RecuperarFacturaCompleted(Me, New RecuperarFacturaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches a delivery note. sSolicitante works both ways: its current value is sent, and
        ''' the server's value is written back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/RecuperarAlbaran", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecuperarAlbaran(ByVal pedido As String, ByVal sCliente As String, ByRef sSolicitante As String, ByVal usuario As String, ByVal pwd As String, ByVal sIP As String, ByVal sIdioma As String) As clsFicheroFactura
            ' Seven values, with sSolicitante third, holding the value it has on entry. The array
            ' keeps its own reference to that string, so the reassignment below does not alter
            ' what was sent. usuario and pwd go in the same request as the order data, at elements
            ' 3 and 4.
            Dim results() As Object = Me.Invoke("RecuperarAlbaran", New Object() {pedido, sCliente, sSolicitante, usuario, pwd, sIP, sIdioma})
            ' The server's value replaces the caller's. A variable passed in is overwritten even
            ' if the caller only meant to supply it.
            sSolicitante = CType(results(1),String)
            ' Element 0 is still the return value even though a ByRef result is present, and the
            ' ByRef result was taken from element 1. The return type is clsFicheroFactura, the
            ' same one RecuperarFactura returns.
            Return CType(results(0),clsFicheroFactura)
        End Function
        
        ''' <summary>
        ''' The async overloads take sSolicitante by value, so whatever the server sends back for it
        ''' cannot reach the caller's variable through this parameter.
        ''' </summary>
        Public Overloads Sub RecuperarAlbaranAsync(ByVal pedido As String, ByVal sCliente As String, ByVal sSolicitante As String, ByVal usuario As String, ByVal pwd As String, ByVal sIP As String, ByVal sIdioma As String)
            ' Forwards with userState Nothing. The caller's sSolicitante is read once, to build
            ' the request, and is never assigned afterwards.
            Me.RecuperarAlbaranAsync(pedido, sCliente, sSolicitante, usuario, pwd, sIP, sIdioma, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same seven values as the blocking call. pwd sits at element 4 of the array built below,
        ''' exactly as in RecuperarAlbaran.
        ''' </summary>
        Public Overloads Sub RecuperarAlbaranAsync(ByVal pedido As String, ByVal sCliente As String, ByVal sSolicitante As String, ByVal usuario As String, ByVal pwd As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.RecuperarAlbaranOperationCompleted Is Nothing) Then
                Me.RecuperarAlbaranOperationCompleted = AddressOf Me.OnRecuperarAlbaranOperationCompleted
            End If
            ' sSolicitante sits third in the array, matching its place in the declared parameters.
            Me.InvokeAsync("RecuperarAlbaran", New Object() {pedido, sCliente, sSolicitante, usuario, pwd, sIP, sIdioma}, Me.RecuperarAlbaranOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecuperarAlbaranOperationCompleted(ByVal arg As Object)
            ' Tests the backing field of RecuperarAlbaranCompleted. With no handler attached, the
            ' delivery note and the returned sSolicitante are both discarded.
            If (Not (Me.RecuperarAlbaranCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' invokeArgs.Results is passed on whole. As in the blocking call, element 0 holds
                ' the clsFicheroFactura and element 1 holds the sSolicitante value that came back.
                RaiseEvent RecuperarAlbaranCompleted(Me, New RecuperarAlbaranCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' sMensaje works both ways: the caller's text is sent, and on return it is replaced by the
        ''' text in the reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/NuevaVersionNoCO", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function NuevaVersionNoCO(ByVal ListaClientes As String, ByRef sMensaje As String) As Boolean
            ' Sends two elements, ListaClientes and then the caller's current sMensaje.
            ' ListaClientes is a single String, so any list of customers has to be carried inside
            ' that one value.
            Dim results() As Object = Me.Invoke("NuevaVersionNoCO", New Object() {ListaClientes, sMensaje})
            ' The reply text is read first and replaces the caller's text. If results(1) is
            ' Nothing, sMensaje becomes Nothing, and the text passed in is gone.
            sMensaje = CType(results(1),String)
            ' Converting Nothing to Boolean with CType gives False. If results(0) were Nothing,
            ' this line would therefore return False rather than throw an error.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' sMensaje is taken by value here, so the reply text cannot come back through this
        ''' parameter.
        ''' </summary>
        Public Overloads Sub NuevaVersionNoCOAsync(ByVal ListaClientes As String, ByVal sMensaje As String)
            ' Forwards with userState Nothing. Neither the Boolean nor the reply text comes back
            ' from this Sub; both arrive only in NuevaVersionNoCOCompleted.
            Me.NuevaVersionNoCOAsync(ListaClientes, sMensaje, Nothing)
        End Sub
        
        Public Overloads Sub NuevaVersionNoCOAsync(ByVal ListaClientes As String, ByVal sMensaje As String, ByVal userState As Object)
            If (Me.NuevaVersionNoCOOperationCompleted Is Nothing) Then
                Me.NuevaVersionNoCOOperationCompleted = AddressOf Me.OnNuevaVersionNoCOOperationCompleted
            End If
            ' Two-element array in the same order as the blocking call. The sMensaje sent is the
            ' value held by this method's own parameter copy.
            Me.InvokeAsync("NuevaVersionNoCO", New Object() {ListaClientes, sMensaje}, Me.NuevaVersionNoCOOperationCompleted, userState)
        End Sub
        
        Private Sub OnNuevaVersionNoCOOperationCompleted(ByVal arg As Object)
            ' Tests the backing field of NuevaVersionNoCOCompleted. Without a handler, the Boolean
            ' and the server's reply text are both dropped.
            If (Not (Me.NuevaVersionNoCOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is handed over unchanged. Element 0 holds the Boolean and element 1 the
                ' reply text, the same layout the blocking call reads from.
                RaiseEvent NuevaVersionNoCOCompleted(Me, New NuevaVersionNoCOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' NewPassword and VerifyPassword are sent as separate elements. This proxy never compares
        ''' them, so any check that they match happens at the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/CambioPasswordIM", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CambioPasswordIM(ByVal Cliente As String, ByVal password As String, ByVal NewPassword As String, ByVal VerifyPassword As String, ByVal sIdioma As String, ByVal sIP As String) As clsRespuesta
            ' Six values. NewPassword and VerifyPassword sit at elements 2 and 3, after the
            ' current password. Unlike RecuperarFactura, sIdioma comes before sIP here.
            Dim results() As Object = Me.Invoke("CambioPasswordIM", New Object() {Cliente, password, NewPassword, VerifyPassword, sIdioma, sIP})
            ' A SOAP fault has already been thrown by Invoke before this line runs. Otherwise the
            ' server's answer is whatever clsRespuesta holds, and it is Nothing when results(0) is
            ' Nothing.
            Return CType(results(0),clsRespuesta)
        End Function
        
        Public Overloads Sub CambioPasswordIMAsync(ByVal Cliente As String, ByVal password As String, ByVal NewPassword As String, ByVal VerifyPassword As String, ByVal sIdioma As String, ByVal sIP As String)
            ' With userState Nothing, a CambioPasswordIMCompleted handler has no key for telling
            ' which Cliente's change finished when several have been started.
            Me.CambioPasswordIMAsync(Cliente, password, NewPassword, VerifyPassword, sIdioma, sIP, Nothing)
        End Sub
        
        ''' <summary>
        ''' The request has the same six values as CambioPasswordIM. The clsRespuesta arrives in
        ''' CambioPasswordIMCompleted rather than as a return value.
        ''' </summary>
        Public Overloads Sub CambioPasswordIMAsync(ByVal Cliente As String, ByVal password As String, ByVal NewPassword As String, ByVal VerifyPassword As String, ByVal sIdioma As String, ByVal sIP As String, ByVal userState As Object)
            If (Me.CambioPasswordIMOperationCompleted Is Nothing) Then
                Me.CambioPasswordIMOperationCompleted = AddressOf Me.OnCambioPasswordIMOperationCompleted
            End If
            ' The three password strings are put into the array exactly as given. Nothing in this
            ' method trims, checks or compares them before the request starts.
            Me.InvokeAsync("CambioPasswordIM", New Object() {Cliente, password, NewPassword, VerifyPassword, sIdioma, sIP}, Me.CambioPasswordIMOperationCompleted, userState)
        End Sub
        
        Private Sub OnCambioPasswordIMOperationCompleted(ByVal arg As Object)
            ' Tests the backing field of CambioPasswordIMCompleted. A caller that starts a change
            ' without subscribing gets no sign of whether the server accepted it or raised an
            ' error.
            If (Not (Me.CambioPasswordIMCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error carries any SOAP fault, or any failure in the transfer. In that case the
                ' clsRespuesta at element 0 of Results should not be relied on.
                RaiseEvent CambioPasswordIMCompleted(Me, New CambioPasswordIMCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Changes the stored e-mail. The current password is sent in the same request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/CambioEmailIM", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CambioEmailIM(ByVal Cliente As String, ByVal mail As String, ByVal password As String, ByVal sIdioma As String, ByVal sIP As String) As clsRespuesta
            ' Five values: Cliente, mail, password, sIdioma, sIP. The new address comes second and
            ' the current password third. In CambioPasswordIM the current password comes second
            ' and the new value third, so the two arrays cannot be built the same way.
            Dim results() As Object = Me.Invoke("CambioEmailIM", New Object() {Cliente, mail, password, sIdioma, sIP})
            ' Returns the same clsRespuesta type as CambioPasswordIM. If results(0) is Nothing,
            ' Nothing comes back.
            Return CType(results(0),clsRespuesta)
        End Function
        
        Public Overloads Sub CambioEmailIMAsync(ByVal Cliente As String, ByVal mail As String, ByVal password As String, ByVal sIdioma As String, ByVal sIP As String)
            ' Forwards with userState Nothing, so the completed event cannot say which address
            ' change it belongs to.
            Me.CambioEmailIMAsync(Cliente, mail, password, sIdioma, sIP, Nothing)
        End Sub
        
        Public Overloads Sub CambioEmailIMAsync(ByVal Cliente As String, ByVal mail As String, ByVal password As String, ByVal sIdioma As String, ByVal sIP As String, ByVal userState As Object)
            If (Me.CambioEmailIMOperationCompleted Is Nothing) Then
                Me.CambioEmailIMOperationCompleted = AddressOf Me.OnCambioEmailIMOperationCompleted
            End If
            ' Same five values, same order as the blocking call. The password at element 2 is sent
            ' exactly as received.
            Me.InvokeAsync("CambioEmailIM", New Object() {Cliente, mail, password, sIdioma, sIP}, Me.CambioEmailIMOperationCompleted, userState)
        End Sub
        
        Private Sub OnCambioEmailIMOperationCompleted(ByVal arg As Object)
            ' Tests the backing field of CambioEmailIMCompleted. Without a handler, the reply and
            ' any error are dropped.
            If (Not (Me.CambioEmailIMCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CambioEmailIMCompleted(Me, New CambioEmailIMCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The voucher operations take org_ventas, canal and sector as separate values, in that
        ''' order, right after cliente_manager.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/BuscarListaBonos", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarListaBonos(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String) As respuestaListaBonos
            ' Six values. org_ventas, canal and sector occupy elements 1 to 3, and sIP comes
            ' before sIdioma, as in RecuperarFactura.
            Dim results() As Object = Me.Invoke("BuscarListaBonos", New Object() {cliente_manager, org_ventas, canal, sector, sIP, sIdioma})
            ' The result is a respuestaListaBonos, a different type from the
            ' respuestaListaBonosCli returned by the two client variants below.
            Return CType(results(0),respuestaListaBonos)
        End Function
        
        Public Overloads Sub BuscarListaBonosAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String)
            ' Forwards with userState Nothing. Two pending searches started this way cannot be
            ' told apart in BuscarListaBonosCompleted.
            Me.BuscarListaBonosAsync(cliente_manager, org_ventas, canal, sector, sIP, sIdioma, Nothing)
        End Sub
        
        Public Overloads Sub BuscarListaBonosAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.BuscarListaBonosOperationCompleted Is Nothing) Then
                Me.BuscarListaBonosOperationCompleted = AddressOf Me.OnBuscarListaBonosOperationCompleted
            End If
            ' The array order matches the blocking call, element for element.
            Me.InvokeAsync("BuscarListaBonos", New Object() {cliente_manager, org_ventas, canal, sector, sIP, sIdioma}, Me.BuscarListaBonosOperationCompleted, userState)
        End Sub
        
        Private Sub OnBuscarListaBonosOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscarListaBonosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is forwarded as received, with the respuestaListaBonos at element 0.
                RaiseEvent BuscarListaBonosCompleted(Me, New BuscarListaBonosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike BuscarListaBonosCli, this takes a second customer value, cliente, right after
        ''' cliente_manager.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/BuscarListaBonosCliDesdeIM", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarListaBonosCliDesdeIM(ByVal cliente_manager As String, ByVal cliente As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String) As respuestaListaBonosCli
            ' Seven values. Putting cliente at element 1 moves org_ventas, canal and sector to
            ' elements 2 to 4 and sIP to element 5. An array copied from BuscarListaBonos would
            ' therefore be off by one from element 1 onward.
            Dim results() As Object = Me.Invoke("BuscarListaBonosCliDesdeIM", New Object() {cliente_manager, cliente, org_ventas, canal, sector, sIP, sIdioma})
            ' Returns respuestaListaBonosCli, the same type as BuscarListaBonosCli. If results(0)
            ' is Nothing, Nothing comes back.
            Return CType(results(0),respuestaListaBonosCli)
        End Function
        
        Public Overloads Sub BuscarListaBonosCliDesdeIMAsync(ByVal cliente_manager As String, ByVal cliente As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String)
            ' Forwards with userState Nothing, so handlers cannot match the list to the cliente
            ' that was asked for.
            Me.BuscarListaBonosCliDesdeIMAsync(cliente_manager, cliente, org_ventas, canal, sector, sIP, sIdioma, Nothing)
        End Sub
        
        Public Overloads Sub BuscarListaBonosCliDesdeIMAsync(ByVal cliente_manager As String, ByVal cliente As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.BuscarListaBonosCliDesdeIMOperationCompleted Is Nothing) Then
                Me.BuscarListaBonosCliDesdeIMOperationCompleted = AddressOf Me.OnBuscarListaBonosCliDesdeIMOperationCompleted
            End If
            ' Same seven values and order as the blocking call, with cliente second.
            Me.InvokeAsync("BuscarListaBonosCliDesdeIM", New Object() {cliente_manager, cliente, org_ventas, canal, sector, sIP, sIdioma}, Me.BuscarListaBonosCliDesdeIMOperationCompleted, userState)
        End Sub
        
        Private Sub OnBuscarListaBonosCliDesdeIMOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscarListaBonosCliDesdeIMCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is forwarded whole. Element 0 holds the respuestaListaBonosCli.
                RaiseEvent BuscarListaBonosCliDesdeIMCompleted(Me, New BuscarListaBonosCliDesdeIMCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same arguments as BuscarListaBonos but returns respuestaListaBonosCli instead
        ''' of respuestaListaBonos.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/BuscarListaBonosCli", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarListaBonosCli(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String) As respuestaListaBonosCli
            ' The same six-element array as BuscarListaBonos. Only the SOAPAction, the request
            ' element name and the result type differ.
            Dim results() As Object = Me.Invoke("BuscarListaBonosCli", New Object() {cliente_manager, org_ventas, canal, sector, sIP, sIdioma})
            ' Cast to respuestaListaBonosCli. If results(0) is Nothing, the cast gives Nothing.
            Return CType(results(0),respuestaListaBonosCli)
        End Function
        
        Public Overloads Sub BuscarListaBonosCliAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String)
            Me.BuscarListaBonosCliAsync(cliente_manager, org_ventas, canal, sector, sIP, sIdioma, Nothing)
        End Sub
        
        Public Overloads Sub BuscarListaBonosCliAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.BuscarListaBonosCliOperationCompleted Is Nothing) Then
                Me.BuscarListaBonosCliOperationCompleted = AddressOf Me.OnBuscarListaBonosCliOperationCompleted
            End If
            ' The array order is the same as in BuscarListaBonosAsync, so the two can share the
            ' code that builds their arguments.
            Me.InvokeAsync("BuscarListaBonosCli", New Object() {cliente_manager, org_ventas, canal, sector, sIP, sIdioma}, Me.BuscarListaBonosCliOperationCompleted, userState)
        End Sub
        
        Private Sub OnBuscarListaBonosCliOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscarListaBonosCliCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Element 0 of Results holds the respuestaListaBonosCli when the call succeeded.
                RaiseEvent BuscarListaBonosCliCompleted(Me, New BuscarListaBonosCliCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' cliente comes last here, after sIdioma, while BuscarListaBonosCliDesdeIM takes it
        ''' second. Keep each array in its own method's declared order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/RenovarBonoCliente", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RenovarBonoCliente(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal bono As String, ByVal sIP As String, ByVal sIdioma As String, ByVal cliente As String) As clsRespuestaBonoRenovado
            ' Eight values: for example, bono is at element 4, sIP at 5, sIdioma at 6 and cliente
            ' at 7. The first seven match RenovarBono element for element.
            Dim results() As Object = Me.Invoke("RenovarBonoCliente", New Object() {cliente_manager, org_ventas, canal, sector, bono, sIP, sIdioma, cliente})
            ' Returns clsRespuestaBonoRenovado, the same type as RenovarBono. If results(0) is
            ' Nothing, Nothing comes back.
            Return CType(results(0),clsRespuestaBonoRenovado)
        End Function
        
        Public Overloads Sub RenovarBonoClienteAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal bono As String, ByVal sIP As String, ByVal sIdioma As String, ByVal cliente As String)
            ' Forwards with userState Nothing, so renewals of several bono values cannot be told
            ' apart in the completed event.
            Me.RenovarBonoClienteAsync(cliente_manager, org_ventas, canal, sector, bono, sIP, sIdioma, cliente, Nothing)
        End Sub
        
        Public Overloads Sub RenovarBonoClienteAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal bono As String, ByVal sIP As String, ByVal sIdioma As String, ByVal cliente As String, ByVal userState As Object)
            If (Me.RenovarBonoClienteOperationCompleted Is Nothing) Then
                Me.RenovarBonoClienteOperationCompleted = AddressOf Me.OnRenovarBonoClienteOperationCompleted
            End If
            ' Same eight values as the blocking call, with cliente last.
            Me.InvokeAsync("RenovarBonoCliente", New Object() {cliente_manager, org_ventas, canal, sector, bono, sIP, sIdioma, cliente}, Me.RenovarBonoClienteOperationCompleted, userState)
        End Sub
        
        Private Sub OnRenovarBonoClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.RenovarBonoClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is forwarded as received, with the clsRespuestaBonoRenovado at element
                ' 0.
                RaiseEvent RenovarBonoClienteCompleted(Me, New RenovarBonoClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same arguments as RenovarBonoCliente without the trailing cliente. Both return
        ''' clsRespuestaBonoRenovado.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/RenovarBono", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RenovarBono(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal bono As String, ByVal sIP As String, ByVal sIdioma As String) As clsRespuestaBonoRenovado
            ' Seven values. Adding cliente at the end turns this array into RenovarBonoCliente's,
            ' while the other positions stay where they are.
            Dim results() As Object = Me.Invoke("RenovarBono", New Object() {cliente_manager, org_ventas, canal, sector, bono, sIP, sIdioma})
            ' If results(0) is Nothing, the cast returns Nothing rather than throwing.
            Return CType(results(0),clsRespuestaBonoRenovado)
        End Function
        
        Public Overloads Sub RenovarBonoAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal bono As String, ByVal sIP As String, ByVal sIdioma As String)
            ' Forwards with userState Nothing, so the handler gets no key that names the renewed
            ' bono.
            Me.RenovarBonoAsync(cliente_manager, org_ventas, canal, sector, bono, sIP, sIdioma, Nothing)
        End Sub
        
        Public Overloads Sub RenovarBonoAsync(ByVal cliente_manager As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal bono As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.RenovarBonoOperationCompleted Is Nothing) Then
                Me.RenovarBonoOperationCompleted = AddressOf Me.OnRenovarBonoOperationCompleted
            End If
            ' Same seven values and order as the blocking call.
            Me.InvokeAsync("RenovarBono", New Object() {cliente_manager, org_ventas, canal, sector, bono, sIP, sIdioma}, Me.RenovarBonoOperationCompleted, userState)
        End Sub
        
        Private Sub OnRenovarBonoOperationCompleted(ByVal arg As Object)
            If (Not (Me.RenovarBonoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Element 0 of Results holds the clsRespuestaBonoRenovado when there is no Error.
                RaiseEvent RenovarBonoCompleted(Me, New RenovarBonoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four e-mail values go as separate elements, mail1 to mail4, between sector and sIP.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/condicionesComerciales", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function condicionesComerciales(ByVal cliente As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal mail1 As String, ByVal mail2 As String, ByVal mail3 As String, ByVal mail4 As String, ByVal sIP As String, ByVal sIdioma As String) As clsRespuestaCondiciones
            ' Ten arguments in declared order. Swapping any two sends each value under the other's
            ' element name without any error on this side.
            Dim results() As Object = Me.Invoke("condicionesComerciales", New Object() {cliente, org_ventas, canal, sector, mail1, mail2, mail3, mail4, sIP, sIdioma})
            ' The clsRespuestaCondiciones is taken from element 0. If that element is Nothing, the
            ' result is Nothing.
            Return CType(results(0),clsRespuestaCondiciones)
        End Function
        
        Public Overloads Sub condicionesComercialesAsync(ByVal cliente As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal mail1 As String, ByVal mail2 As String, ByVal mail3 As String, ByVal mail4 As String, ByVal sIP As String, ByVal sIdioma As String)
            ' Forwards all ten values with userState Nothing.
            Me.condicionesComercialesAsync(cliente, org_ventas, canal, sector, mail1, mail2, mail3, mail4, sIP, sIdioma, Nothing)
        End Sub
        
        Public Overloads Sub condicionesComercialesAsync(ByVal cliente As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal mail1 As String, ByVal mail2 As String, ByVal mail3 As String, ByVal mail4 As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.condicionesComercialesOperationCompleted Is Nothing) Then
                Me.condicionesComercialesOperationCompleted = AddressOf Me.OncondicionesComercialesOperationCompleted
            End If
            ' Same ten values in the same order as the blocking call, with mail1 to mail4 at
            ' elements 4 to 7.
            Me.InvokeAsync("condicionesComerciales", New Object() {cliente, org_ventas, canal, sector, mail1, mail2, mail3, mail4, sIP, sIdioma}, Me.condicionesComercialesOperationCompleted, userState)
        End Sub
        
        Private Sub OncondicionesComercialesOperationCompleted(ByVal arg As Object)
            ' Tests the backing field of condicionesComercialesCompleted. With no handler, the
            ' reply is dropped.
            If (Not (Me.condicionesComercialesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into
                ' condicionesComercialesCompletedEventArgs unchanged.
                RaiseEvent condicionesComercialesCompleted(Me, New condicionesComercialesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
