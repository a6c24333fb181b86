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
        ''' Proxies the remote lens service's SOAP document-literal operations: option lists for
        ''' colouring, index and treatment, favourite lenses, offer data fetched by a passed query
        ''' string, lens type lookup, a test call, login, logout and session keep-alive. Each
        ''' operation has a blocking function that packs its arguments into an object array in
        ''' declaration order, calls the base Invoke and casts element zero of the reply. Each also
        ''' has two async overloads that send the same array through InvokeAsync. On the first async
        ''' call a completion delegate is stored in a per-operation field, and later calls reuse it.
        ''' When the call finishes, the matching private handler wraps the base result data into a
        ''' typed event args object and raises that operation's Completed event, but only if a
        ''' handler is attached.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensservice.example/getColoracionList", RequestNamespace:="http://lensservice.example/", ResponseNamespace:="http://lensservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getColoracionList(ByVal focoMaterialOD As String, ByVal focoMaterialOI As String, ByVal fotocromatico As String, ByVal soloStock As String, ByVal cliente As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String) As ValuePair()
            ' The string must equal this function's own name, because the base class finds the
            ' method by that name to read its SOAP attribute and parameter list. The array is
            ' matched to those parameters by position, so focoMaterialOD goes first and sector
            ' last, and reordering either side changes what the server receives.
            Dim results() As Object = Me.Invoke("getColoracionList", New Object() {focoMaterialOD, focoMaterialOI, fotocromatico, soloStock, cliente, organizacion, canal, sector})
            ' Invoke returns the reply's values with the return value at index zero. If the reply
            ' holds no list, the cast yields Nothing rather than an empty array, so callers must
            ' test for Nothing. A SOAP fault from the server surfaces as an exception thrown by
            ' Invoke, before this line runs.
            Return CType(results(0),ValuePair())
        End Function
        
        ''' <summary>
        ''' Shortcut overload that passes Nothing as the user state, so the completion event reports
        ''' UserState as Nothing and cannot use it to tell concurrent calls apart.
        ''' </summary>
        Public Overloads Sub getColoracionListAsync(ByVal focoMaterialOD As String, ByVal focoMaterialOI As String, ByVal fotocromatico As String, ByVal soloStock As String, ByVal cliente As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String)
            Me.getColoracionListAsync(focoMaterialOD, focoMaterialOI, fotocromatico, soloStock, cliente, organizacion, canal, sector, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request and returns at once; the reply arrives later through
        ''' getColoracionListCompleted. userState travels with the call unchanged and comes back in
        ''' the event args, and it is the key the base class's CancelAsync uses to cancel this
        ''' particular call.
        ''' </summary>
        Public Overloads Sub getColoracionListAsync(ByVal focoMaterialOD As String, ByVal focoMaterialOI As String, ByVal fotocromatico As String, ByVal soloStock As String, ByVal cliente As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String, ByVal userState As Object)
            ' The delegate is built only on the first async call and reused afterwards, so the
            ' handler wiring happens once per proxy instance.
            If (Me.getColoracionListOperationCompleted Is Nothing) Then
                Me.getColoracionListOperationCompleted = AddressOf Me.OngetColoracionListOperationCompleted
            End If
            ' Uses the same operation name and argument order as the blocking getColoracionList,
            ' so both paths send an identical request. The base class invokes the stored delegate
            ' once the exchange ends, whether it succeeded, failed or was cancelled.
            Me.InvokeAsync("getColoracionList", New Object() {focoMaterialOD, focoMaterialOI, fotocromatico, soloStock, cliente, organizacion, canal, sector}, Me.getColoracionListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the async call; arg arrives typed as Object, so it is cast to
        ''' InvokeCompletedEventArgs before its fields can be read.
        ''' </summary>
        Private Sub OngetColoracionListOperationCompleted(ByVal arg As Object)
            ' getColoracionListCompletedEvent is the backing field the language generates for the
            ' getColoracionListCompleted event. It is Nothing while no handler is attached, and in
            ' that case the result is discarded without raising anything.
            If (Not (Me.getColoracionListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on exactly as the base class
                ' reported them. A failed call still raises the event with Error set, so handlers
                ' should check Error and Cancelled before reading the result.
                RaiseEvent getColoracionListCompleted(Me, New getColoracionListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAP action and the two namespaces bind this method to the getIndicesList operation
        ''' in wrapped literal style. The request body is therefore one element named after the
        ''' operation, with one child element per parameter, named after that parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensservice.example/getIndicesList", RequestNamespace:="http://lensservice.example/", ResponseNamespace:="http://lensservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getIndicesList(ByVal focoMaterial As String, ByVal fotocromatico As String, ByVal coloracion As String, ByVal stock As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String) As ValuePair()
            ' Seven arguments in declaration order. Unlike getColoracionList, this call takes a
            ' single material value and no cliente, and the array position alone decides which
            ' parameter, and so which element name, each value fills.
            Dim results() As Object = Me.Invoke("getIndicesList", New Object() {focoMaterial, fotocromatico, coloracion, stock, organizacion, canal, sector})
            ' Same reply handling as getColoracionList: index zero holds the list, or Nothing when
            ' the reply has none.
            Return CType(results(0),ValuePair())
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state to the full overload below.
        ''' </summary>
        Public Overloads Sub getIndicesListAsync(ByVal focoMaterial As String, ByVal fotocromatico As String, ByVal coloracion As String, ByVal stock As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String)
            Me.getIndicesListAsync(focoMaterial, fotocromatico, coloracion, stock, organizacion, canal, sector, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async request for indices; completion is reported through getIndicesListCompleted
        ''' together with the given userState.
        ''' </summary>
        Public Overloads Sub getIndicesListAsync(ByVal focoMaterial As String, ByVal fotocromatico As String, ByVal coloracion As String, ByVal stock As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String, ByVal userState As Object)
            ' Lazily creates the completion delegate for this operation. The field is shared by
            ' all getIndicesList async calls on this instance.
            If (Me.getIndicesListOperationCompleted Is Nothing) Then
                Me.getIndicesListOperationCompleted = AddressOf Me.OngetIndicesListOperationCompleted
            End If
            ' The operation name here must match the blocking getIndicesList, because the base
            ' class reads the parameter layout from that method's metadata.
            Me.InvokeAsync("getIndicesList", New Object() {focoMaterial, fotocromatico, coloracion, stock, organizacion, canal, sector}, Me.getIndicesListOperationCompleted, userState)
        End Sub
        
        Private Sub OngetIndicesListOperationCompleted(ByVal arg As Object)
            ' Skips the wrapping and the event when no subscriber is attached to
            ' getIndicesListCompleted.
            If (Not (Me.getIndicesListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the typed args from the base result; Results is the raw object array, and
                ' index zero holds the list when the call succeeded.
                RaiseEvent getIndicesListCompleted(Me, New getIndicesListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Wrapped literal binding for getTratamientosList; the SOAP action must match the one the
        ''' service publishes, or the server rejects the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensservice.example/getTratamientosList", RequestNamespace:="http://lensservice.example/", ResponseNamespace:="http://lensservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTratamientosList(ByVal fotocromatico As String, ByVal coloracion As String, ByVal focoMaterial As String, ByVal indice As String, ByVal cliente As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String) As ValuePair()
            ' The eight values start with fotocromatico and coloracion, not with the material as
            ' the other list calls do. The array must follow this function's own parameter order,
            ' or values land in the wrong elements.
            Dim results() As Object = Me.Invoke("getTratamientosList", New Object() {fotocromatico, coloracion, focoMaterial, indice, cliente, organizacion, canal, sector})
            ' Returns the treatment list from index zero, or Nothing if the reply carries no list.
            Return CType(results(0),ValuePair())
        End Function
        
        ''' <summary>
        ''' Convenience overload with no user state.
        ''' </summary>
        Public Overloads Sub getTratamientosListAsync(ByVal fotocromatico As String, ByVal coloracion As String, ByVal focoMaterial As String, ByVal indice As String, ByVal cliente As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String)
            Me.getTratamientosListAsync(fotocromatico, coloracion, focoMaterial, indice, cliente, organizacion, canal, sector, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async form of getTratamientosList; the result comes back through
        ''' getTratamientosListCompleted.
        ''' </summary>
        Public Overloads Sub getTratamientosListAsync(ByVal fotocromatico As String, ByVal coloracion As String, ByVal focoMaterial As String, ByVal indice As String, ByVal cliente As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String, ByVal userState As Object)
            ' The completion delegate is created once and reused by later calls.
            If (Me.getTratamientosListOperationCompleted Is Nothing) Then
                Me.getTratamientosListOperationCompleted = AddressOf Me.OngetTratamientosListOperationCompleted
            End If
            ' Sends the same eight-value array as the blocking form, in the same order.
            Me.InvokeAsync("getTratamientosList", New Object() {fotocromatico, coloracion, focoMaterial, indice, cliente, organizacion, canal, sector}, Me.getTratamientosListOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTratamientosListOperationCompleted(ByVal arg As Object)
            ' Does nothing if no handler is attached to getTratamientosListCompleted.
            If (Not (Me.getTratamientosListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded alongside Results, so a failure reaches the
                ' handler instead of being thrown on this callback.
                RaiseEvent getTratamientosListCompleted(Me, New getTratamientosListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binds getLentesSoloFavoritosList, the call with the most parameters in this class, to
        ''' its SOAP action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensservice.example/getLentesSoloFavoritosList", RequestNamespace:="http://lensservice.example/", ResponseNamespace:="http://lensservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getLentesSoloFavoritosList(ByVal sFocoMaterial As String, ByVal sFotocromatico As String, ByVal sColoracion As String, ByVal sColor As String, ByVal sTono As String, ByVal sIndice As String, ByVal sTratamiento As String, ByVal sTratamiento2 As String, ByVal sSoloStock As String, ByVal cp As String, ByVal ep As String, ByVal cliente As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String) As ValuePair()
            ' Fifteen values in order. For example, index 0 is sFocoMaterial, index 6 is
            ' sTratamiento, index 7 is sTratamiento2, indexes 9 and 10 are cp and ep, and index 14
            ' is sector. Adding a parameter means inserting it at the same position here, in both
            ' async overloads and in the array below.
            Dim results() As Object = Me.Invoke("getLentesSoloFavoritosList", New Object() {sFocoMaterial, sFotocromatico, sColoracion, sColor, sTono, sIndice, sTratamiento, sTratamiento2, sSoloStock, cp, ep, cliente, organizacion, canal, sector})
            ' The lens list is read from index zero; a reply with no list gives Nothing.
            Return CType(results(0),ValuePair())
        End Function
        
        ''' <summary>
        ''' Passes all fifteen values through unchanged and appends Nothing as the user state.
        ''' </summary>
        Public Overloads Sub getLentesSoloFavoritosListAsync(ByVal sFocoMaterial As String, ByVal sFotocromatico As String, ByVal sColoracion As String, ByVal sColor As String, ByVal sTono As String, ByVal sIndice As String, ByVal sTratamiento As String, ByVal sTratamiento2 As String, ByVal sSoloStock As String, ByVal cp As String, ByVal ep As String, ByVal cliente As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String)
            Me.getLentesSoloFavoritosListAsync(sFocoMaterial, sFotocromatico, sColoracion, sColor, sTono, sIndice, sTratamiento, sTratamiento2, sSoloStock, cp, ep, cliente, organizacion, canal, sector, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async form; the list arrives later through getLentesSoloFavoritosListCompleted.
        ''' </summary>
        Public Overloads Sub getLentesSoloFavoritosListAsync(ByVal sFocoMaterial As String, ByVal sFotocromatico As String, ByVal sColoracion As String, ByVal sColor As String, ByVal sTono As String, ByVal sIndice As String, ByVal sTratamiento As String, ByVal sTratamiento2 As String, ByVal sSoloStock As String, ByVal cp As String, ByVal ep As String, ByVal cliente As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String, ByVal userState As Object)
            ' Creates the completion delegate on first use only.
            If (Me.getLentesSoloFavoritosListOperationCompleted Is Nothing) Then
                Me.getLentesSoloFavoritosListOperationCompleted = AddressOf Me.OngetLentesSoloFavoritosListOperationCompleted
            End If
            ' This array duplicates the one in the blocking function and must be kept in the same
            ' order as it.
            Me.InvokeAsync("getLentesSoloFavoritosList", New Object() {sFocoMaterial, sFotocromatico, sColoracion, sColor, sTono, sIndice, sTratamiento, sTratamiento2, sSoloStock, cp, ep, cliente, organizacion, canal, sector}, Me.getLentesSoloFavoritosListOperationCompleted, userState)
        End Sub
        
        Private Sub OngetLentesSoloFavoritosListOperationCompleted(ByVal arg As Object)
            ' No event is raised while getLentesSoloFavoritosListCompleted has no subscribers.
            If (Not (Me.getLentesSoloFavoritosListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the base result data, including UserState, so the caller can match the
                ' reply to its request.
                RaiseEvent getLentesSoloFavoritosListCompleted(Me, New getLentesSoloFavoritosListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binds getDatosOfertaString. Unlike the list calls, the reply is a single string rather
        ''' than an array of ValuePair.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensservice.example/getDatosOfertaString", RequestNamespace:="http://lensservice.example/", ResponseNamespace:="http://lensservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDatosOfertaString(ByVal sSQL As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String) As String
            ' sSQL is sent as an ordinary string parameter, ahead of the three organisation
            ' values; the proxy does not inspect or alter it.
            Dim results() As Object = Me.Invoke("getDatosOfertaString", New Object() {sSQL, organizacion, canal, sector})
            ' Index zero is cast to String; a reply with no value gives Nothing, not an empty
            ' string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Overload without a user state.
        ''' </summary>
        Public Overloads Sub getDatosOfertaStringAsync(ByVal sSQL As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String)
            Me.getDatosOfertaStringAsync(sSQL, organizacion, canal, sector, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async form of getDatosOfertaString; the string is delivered through
        ''' getDatosOfertaStringCompleted.
        ''' </summary>
        Public Overloads Sub getDatosOfertaStringAsync(ByVal sSQL As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String, ByVal userState As Object)
            ' The delegate is set up once per instance.
            If (Me.getDatosOfertaStringOperationCompleted Is Nothing) Then
                Me.getDatosOfertaStringOperationCompleted = AddressOf Me.OngetDatosOfertaStringOperationCompleted
            End If
            ' Same four-value array as the blocking call.
            Me.InvokeAsync("getDatosOfertaString", New Object() {sSQL, organizacion, canal, sector}, Me.getDatosOfertaStringOperationCompleted, userState)
        End Sub
        
        Private Sub OngetDatosOfertaStringOperationCompleted(ByVal arg As Object)
            ' Skips raising the event when nobody is subscribed.
            If (Not (Me.getDatosOfertaStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands over the raw results; index zero of Results is the returned string when
                ' there is no error.
                RaiseEvent getDatosOfertaStringCompleted(Me, New getDatosOfertaStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return attributes shape the reply as a jagged array. Each row is read from an
        ''' element named ArrayOfString, and the strings inside a row use the default item name, as
        ''' the second attribute sets only the nesting level.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensservice.example/getDatosOfertaDataArray", RequestNamespace:="http://lensservice.example/", ResponseNamespace:="http://lensservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDatosOfertaDataArray(ByVal sSQL As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String) As <System.Xml.Serialization.XmlArrayItemAttribute("ArrayOfString"), System.Xml.Serialization.XmlArrayItemAttribute(NestingLevel:=1)> String()()
            ' Takes the same four inputs as getDatosOfertaString; only the shape of the reply
            ' differs.
            Dim results() As Object = Me.Invoke("getDatosOfertaDataArray", New Object() {sSQL, organizacion, canal, sector})
            ' The result is rows of strings. For example, two rows of three values arrive as a
            ' String()() of length 2, each item a String() of length 3. Rows need not share a
            ' length, and the result is Nothing if the reply has no array.
            Return CType(results(0),String()())
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub getDatosOfertaDataArrayAsync(ByVal sSQL As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String)
            Me.getDatosOfertaDataArrayAsync(sSQL, organizacion, canal, sector, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async form; the jagged array comes back through getDatosOfertaDataArrayCompleted.
        ''' </summary>
        Public Overloads Sub getDatosOfertaDataArrayAsync(ByVal sSQL As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String, ByVal userState As Object)
            ' The completion delegate is assigned lazily and then kept.
            If (Me.getDatosOfertaDataArrayOperationCompleted Is Nothing) Then
                Me.getDatosOfertaDataArrayOperationCompleted = AddressOf Me.OngetDatosOfertaDataArrayOperationCompleted
            End If
            ' The name passed here must match the blocking method, because that method's return
            ' attributes are what tell the base class how to read the rows.
            Me.InvokeAsync("getDatosOfertaDataArray", New Object() {sSQL, organizacion, canal, sector}, Me.getDatosOfertaDataArrayOperationCompleted, userState)
        End Sub
        
        Private Sub OngetDatosOfertaDataArrayOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the reply is dropped.
            If (Not (Me.getDatosOfertaDataArrayCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards Results, Error, Cancelled and UserState unchanged.
                RaiseEvent getDatosOfertaDataArrayCompleted(Me, New getDatosOfertaDataArrayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binds getTipoLente, which returns one string for the given jerga value within the client
        ''' and organisation context.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensservice.example/getTipoLente", RequestNamespace:="http://lensservice.example/", ResponseNamespace:="http://lensservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTipoLente(ByVal jerga As String, ByVal cliente As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String) As String
            ' Five values, with jerga first and sector last.
            Dim results() As Object = Me.Invoke("getTipoLente", New Object() {jerga, cliente, organizacion, canal, sector})
            ' A missing value in the reply gives Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Overload with no user state.
        ''' </summary>
        Public Overloads Sub getTipoLenteAsync(ByVal jerga As String, ByVal cliente As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String)
            Me.getTipoLenteAsync(jerga, cliente, organizacion, canal, sector, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async form of getTipoLente, reported through getTipoLenteCompleted.
        ''' </summary>
        Public Overloads Sub getTipoLenteAsync(ByVal jerga As String, ByVal cliente As String, ByVal organizacion As String, ByVal canal As String, ByVal sector As String, ByVal userState As Object)
            ' The delegate is built on the first async call.
            If (Me.getTipoLenteOperationCompleted Is Nothing) Then
                Me.getTipoLenteOperationCompleted = AddressOf Me.OngetTipoLenteOperationCompleted
            End If
            ' Same five-value array and order as the blocking function.
            Me.InvokeAsync("getTipoLente", New Object() {jerga, cliente, organizacion, canal, sector}, Me.getTipoLenteOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTipoLenteOperationCompleted(ByVal arg As Object)
            ' Raises nothing when the event has no handlers.
            If (Not (Me.getTipoLenteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base completion data into the typed args for this operation.
                RaiseEvent getTipoLenteCompleted(Me, New getTipoLenteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensservice.example/HelloWorld", RequestNamespace:="http://lensservice.example/", ResponseNamespace:="http://lensservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} is a zero-length array, because VB array bounds are upper bounds,
            ' so the request body carries the operation element with no children.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' Returns the string at index zero.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the parameterless call; its result comes back through HelloWorldCompleted.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' The delegate is created once and reused.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' Sends an empty argument array, matching the blocking form.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' Does nothing if no one handles HelloWorldCompleted.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the base result fields through to the typed args.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binds autenticar, whose reply is deserialised into a clsDatosCliente object instead of a
        ''' string or a list.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensservice.example/autenticar", RequestNamespace:="http://lensservice.example/", ResponseNamespace:="http://lensservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function autenticar(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String) As clsDatosCliente
            ' Cliente, password and sIdioma are sent as ordinary body elements, in that order.
            Dim results() As Object = Me.Invoke("autenticar", New Object() {Cliente, password, sIdioma})
            ' Gives Nothing if the reply has no client data element. A server fault is thrown by
            ' Invoke instead of returning here.
            Return CType(results(0),clsDatosCliente)
        End Function
        
        ''' <summary>
        ''' Overload with a Nothing user state.
        ''' </summary>
        Public Overloads Sub autenticarAsync(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String)
            Me.autenticarAsync(Cliente, password, sIdioma, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async login; the clsDatosCliente result arrives through autenticarCompleted.
        ''' </summary>
        Public Overloads Sub autenticarAsync(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByVal userState As Object)
            ' Sets up the completion delegate on first use.
            If (Me.autenticarOperationCompleted Is Nothing) Then
                Me.autenticarOperationCompleted = AddressOf Me.OnautenticarOperationCompleted
            End If
            ' Same three values as the blocking call.
            Me.InvokeAsync("autenticar", New Object() {Cliente, password, sIdioma}, Me.autenticarOperationCompleted, userState)
        End Sub
        
        Private Sub OnautenticarOperationCompleted(ByVal arg As Object)
            ' Skips the event when no handler is attached.
            If (Not (Me.autenticarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed login call is reported through Error rather than thrown here, because
                ' this runs on the completion callback.
                RaiseEvent autenticarCompleted(Me, New autenticarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binds LogoutIM, which takes the client, an IP value and a language code and returns a
        ''' string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensservice.example/LogoutIM", RequestNamespace:="http://lensservice.example/", ResponseNamespace:="http://lensservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LogoutIM(ByVal Cliente As String, ByVal IP As String, ByVal sIdioma As String) As String
            ' The order is Cliente, IP, sIdioma. This differs from autenticar, where the second
            ' position holds the password.
            Dim results() As Object = Me.Invoke("LogoutIM", New Object() {Cliente, IP, sIdioma})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing user state.
        ''' </summary>
        Public Overloads Sub LogoutIMAsync(ByVal Cliente As String, ByVal IP As String, ByVal sIdioma As String)
            Me.LogoutIMAsync(Cliente, IP, sIdioma, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async logout, reported through LogoutIMCompleted.
        ''' </summary>
        Public Overloads Sub LogoutIMAsync(ByVal Cliente As String, ByVal IP As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.LogoutIMOperationCompleted Is Nothing) Then
                Me.LogoutIMOperationCompleted = AddressOf Me.OnLogoutIMOperationCompleted
            End If
            ' Same three-value array as the blocking LogoutIM.
            Me.InvokeAsync("LogoutIM", New Object() {Cliente, IP, sIdioma}, Me.LogoutIMOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogoutIMOperationCompleted(ByVal arg As Object)
            ' Nothing is raised while LogoutIMCompleted has no subscribers.
            If (Not (Me.LogoutIMCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LogoutIMCompleted(Me, New LogoutIMCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Binds autenticar_IP, the variant of autenticar that also sends an IP value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensservice.example/autenticar_IP", RequestNamespace:="http://lensservice.example/", ResponseNamespace:="http://lensservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function autenticar_IP(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByVal sIP As String) As clsDatosCliente
            ' Same first three values as autenticar, with sIP appended as the fourth.
            Dim results() As Object = Me.Invoke("autenticar_IP", New Object() {Cliente, password, sIdioma, sIP})
            ' The reply is cast to clsDatosCliente, exactly as in autenticar.
            Return CType(results(0),clsDatosCliente)
        End Function
        
        Public Overloads Sub autenticar_IPAsync(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByVal sIP As String)
            Me.autenticar_IPAsync(Cliente, password, sIdioma, sIP, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async form; the result comes back through autenticar_IPCompleted.
        ''' </summary>
        Public Overloads Sub autenticar_IPAsync(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByVal sIP As String, ByVal userState As Object)
            If (Me.autenticar_IPOperationCompleted Is Nothing) Then
                Me.autenticar_IPOperationCompleted = AddressOf Me.Onautenticar_IPOperationCompleted
            End If
            ' The operation name keeps its underscore so that it matches the blocking method's
            ' name.
            Me.InvokeAsync("autenticar_IP", New Object() {Cliente, password, sIdioma, sIP}, Me.autenticar_IPOperationCompleted, userState)
        End Sub
        
        Private Sub Onautenticar_IPOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached.
            If (Not (Me.autenticar_IPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent autenticar_IPCompleted(Me, New autenticar_IPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensservice.example/MantenerSesionActiva", RequestNamespace:="http://lensservice.example/", ResponseNamespace:="http://lensservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MantenerSesionActiva(ByVal cliente As String) As String
            ' A one-element array holding only cliente.
            Dim results() As Object = Me.Invoke("MantenerSesionActiva", New Object() {cliente})
            ' The reply string is returned as is, or Nothing if absent.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MantenerSesionActivaAsync(ByVal cliente As String)
            Me.MantenerSesionActivaAsync(cliente, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async keep-alive, reported through MantenerSesionActivaCompleted.
        ''' </summary>
        Public Overloads Sub MantenerSesionActivaAsync(ByVal cliente As String, ByVal userState As Object)
            If (Me.MantenerSesionActivaOperationCompleted Is Nothing) Then
                Me.MantenerSesionActivaOperationCompleted = AddressOf Me.OnMantenerSesionActivaOperationCompleted
            End If
            ' Sends the single cliente value.
            Me.InvokeAsync("MantenerSesionActiva", New Object() {cliente}, Me.MantenerSesionActivaOperationCompleted, userState)
        End Sub
        
        Private Sub OnMantenerSesionActivaOperationCompleted(ByVal arg As Object)
            ' The reply is dropped if no handler is attached.
            If (Not (Me.MantenerSesionActivaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MantenerSesionActivaCompleted(Me, New MantenerSesionActivaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensservice.example/MantenerSesionActiva_IP", RequestNamespace:="http://lensservice.example/", ResponseNamespace:="http://lensservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MantenerSesionActiva_IP(ByVal cliente As String, ByVal sIP As String) As String
            ' Two values: cliente first, then sIP.
            Dim results() As Object = Me.Invoke("MantenerSesionActiva_IP", New Object() {cliente, sIP})
            ' Returns the reply string, or Nothing if absent.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MantenerSesionActiva_IPAsync(ByVal cliente As String, ByVal sIP As String)
            Me.MantenerSesionActiva_IPAsync(cliente, sIP, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async form of the IP keep-alive, reported through MantenerSesionActiva_IPCompleted.
        ''' </summary>
        Public Overloads Sub MantenerSesionActiva_IPAsync(ByVal cliente As String, ByVal sIP As String, ByVal userState As Object)
            If (Me.MantenerSesionActiva_IPOperationCompleted Is Nothing) Then
                Me.MantenerSesionActiva_IPOperationCompleted = AddressOf Me.OnMantenerSesionActiva_IPOperationCompleted
            End If
            ' Same two-value array and order as the blocking call.
            Me.InvokeAsync("MantenerSesionActiva_IP", New Object() {cliente, sIP}, Me.MantenerSesionActiva_IPOperationCompleted, userState)
        End Sub
        
        Private Sub OnMantenerSesionActiva_IPOperationCompleted(ByVal arg As Object)
            ' No event is raised without a subscriber.
            If (Not (Me.MantenerSesionActiva_IPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the base result fields unchanged to the handler.
                RaiseEvent MantenerSesionActiva_IPCompleted(Me, New MantenerSesionActiva_IPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
