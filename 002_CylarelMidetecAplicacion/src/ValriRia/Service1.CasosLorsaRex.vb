' Client calls to a remote case service over SOAP, built on SoapHttpClientProtocol. Each operation
' has a blocking function, two background overloads and a private completion handler. A blocking
' function packs its arguments into an Object array, calls Invoke and unpacks the reply array:
' element 0 is the return value, and the next elements refill the ByRef parameters in signature
' order. The short background overload passes Nothing as userState to the full one. The full
' overload caches a completion delegate in a per-operation field and calls InvokeAsync with the
' same array. When the call ends, the private handler wraps the base class's
' InvokeCompletedEventArgs in an operation-specific type and raises the matching Completed event.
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
        
        '''<remarks/>
        Public Overloads Sub ModificaCasoLorsaRexAsync(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sTipoTratamiento As String, ByVal sTipoPeticion As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            ' The delegate is created on the first background call and then reused, so every
            ' ModificaCasoLorsaRex call on this proxy shares one completion handler. Only
            ' userState tells those calls apart.
            If (Me.ModificaCasoLorsaRexOperationCompleted Is Nothing) Then
                Me.ModificaCasoLorsaRexOperationCompleted = AddressOf Me.OnModificaCasoLorsaRexOperationCompleted
            End If
            ' InvokeAsync returns at once, and the outcome comes back through the cached delegate.
            ' Two calls pending at the same time on one proxy need distinct userState objects,
            ' because the base class keeps pending calls by that object and rejects a duplicate.
            Me.InvokeAsync("ModificaCasoLorsaRex", New Object() {cliente, oCasoIN, sTipoTratamiento, sTipoPeticion, sIP, sIdioma}, Me.ModificaCasoLorsaRexOperationCompleted, userState)
        End Sub
        
        Private Sub OnModificaCasoLorsaRexOperationCompleted(ByVal arg As Object)
            ' If nothing handles ModificaCasoLorsaRexCompleted, the results are dropped here,
            ' including any Error, so a failed background call with no subscriber goes unnoticed.
            ' ModificaCasoLorsaRexCompletedEvent is the hidden field Visual Basic creates for the
            ' event, and it stays Nothing while no handler is attached.
            If (Not (Me.ModificaCasoLorsaRexCompletedEvent) Is Nothing) Then
                ' The base class always passes InvokeCompletedEventArgs to this callback, so the
                ' cast holds. Its Results array has the same layout the blocking forms read.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' RaiseEvent runs each attached handler in turn. An exception thrown by a handler
                ' escapes this callback and is not turned into the Error value.
                RaiseEvent ModificaCasoLorsaRexCompleted(Me, New ModificaCasoLorsaRexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://wscasos.example/ListaCasosLorsaRex", RequestNamespace:="http://wscasos.example/", ResponseNamespace:="http://wscasos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ListaCasosLorsaRex(ByVal cliente As String, ByVal sTipoPet As String, ByVal sInicio As String, ByVal sIP As String, ByVal sIdioma As String, ByRef oListaCasos As clsListaCasos) As String
            ' Invoke blocks until the reply arrives. A SOAP fault is thrown here as a
            ' SoapException, so the assignment below never runs and oListaCasos keeps the value
            ' the caller passed in.
            Dim results() As Object = Me.Invoke("ListaCasosLorsaRex", New Object() {cliente, sTipoPet, sInicio, sIP, sIdioma, oListaCasos})
            ' The reply array is {status string, list}. Index 1 goes back into the caller's
            ' variable before the status at index 0 is returned.
            oListaCasos = CType(results(1),clsListaCasos)
            ' A reply element that is Nothing converts to a Nothing String, so callers need to
            ' test the status for Nothing as well as for its text.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ListaCasosLorsaRexAsync(ByVal cliente As String, ByVal sTipoPet As String, ByVal sInicio As String, ByVal sIP As String, ByVal sIdioma As String, ByVal oListaCasos As clsListaCasos)
            ' With Nothing as userState, this call can't be cancelled by CancelAsync or told apart
            ' from another pending ListaCasosLorsaRex call in the Completed handler.
            Me.ListaCasosLorsaRexAsync(cliente, sTipoPet, sInicio, sIP, sIdioma, oListaCasos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ListaCasosLorsaRexAsync(ByVal cliente As String, ByVal sTipoPet As String, ByVal sInicio As String, ByVal sIP As String, ByVal sIdioma As String, ByVal oListaCasos As clsListaCasos, ByVal userState As Object)
            ' Same lazy setup as ModificaCasoLorsaRexAsync: one delegate per operation, stored on
            ' the first background call.
            If (Me.ListaCasosLorsaRexOperationCompleted Is Nothing) Then
                Me.ListaCasosLorsaRexOperationCompleted = AddressOf Me.OnListaCasosLorsaRexOperationCompleted
            End If
            ' The background form takes oListaCasos ByVal. The list the server returns appears
            ' only in ListaCasosLorsaRexCompletedEventArgs and never in the caller's variable.
            Me.InvokeAsync("ListaCasosLorsaRex", New Object() {cliente, sTipoPet, sInicio, sIP, sIdioma, oListaCasos}, Me.ListaCasosLorsaRexOperationCompleted, userState)
        End Sub
        
        Private Sub OnListaCasosLorsaRexOperationCompleted(ByVal arg As Object)
            ' Nothing is raised unless a subscriber is attached when the reply arrives. A handler
            ' added after that misses the result.
            If (Not (Me.ListaCasosLorsaRexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive the whole reply array {status, list}, together with the
                ' error, cancel flag and userState.
                RaiseEvent ListaCasosLorsaRexCompleted(Me, New ListaCasosLorsaRexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://wscasos.example/SubirFicheroLorsaRex", RequestNamespace:="http://wscasos.example/", ResponseNamespace:="http://wscasos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SubirFicheroLorsaRex(ByVal cliente As String, ByVal oCaso As clsCasoBririNor, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal oFichero() As Byte, ByVal sEsquema As String, ByVal sIP As String, ByVal sIdioma As String) As String
            ' The byte array is written into the SOAP body as base64 text, which is about four
            ' characters for every three bytes. For example, a 3,000,000-byte file becomes
            ' 4,000,000 characters of request body.
            Dim results() As Object = Me.Invoke("SubirFicheroLorsaRex", New Object() {cliente, oCaso, oFichero, sEsquema, sIP, sIdioma})
            ' With no ByRef parameters, only index 0 of the reply is read.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SubirFicheroLorsaRexAsync(ByVal cliente As String, ByVal oCaso As clsCasoBririNor, ByVal oFichero() As Byte, ByVal sEsquema As String, ByVal sIP As String, ByVal sIdioma As String)
            ' Nothing as userState leaves this upload anonymous to CancelAsync and to the
            ' Completed handler.
            Me.SubirFicheroLorsaRexAsync(cliente, oCaso, oFichero, sEsquema, sIP, sIdioma, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SubirFicheroLorsaRexAsync(ByVal cliente As String, ByVal oCaso As clsCasoBririNor, ByVal oFichero() As Byte, ByVal sEsquema As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.SubirFicheroLorsaRexOperationCompleted Is Nothing) Then
                Me.SubirFicheroLorsaRexOperationCompleted = AddressOf Me.OnSubirFicheroLorsaRexOperationCompleted
            End If
            ' InvokeAsync finds the SOAP layout by this name string, reading it from the blocking
            ' SubirFicheroLorsaRex function. The string and the six-element array must therefore
            ' match that function's signature and parameter order.
            Me.InvokeAsync("SubirFicheroLorsaRex", New Object() {cliente, oCaso, oFichero, sEsquema, sIP, sIdioma}, Me.SubirFicheroLorsaRexOperationCompleted, userState)
        End Sub
        
        Private Sub OnSubirFicheroLorsaRexOperationCompleted(ByVal arg As Object)
            If (Not (Me.SubirFicheroLorsaRexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' When there are several uploads in flight, only the userState in the event args
                ' ties a result to the file that produced it.
                RaiseEvent SubirFicheroLorsaRexCompleted(Me, New SubirFicheroLorsaRexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://wscasos.example/SubeDiagnosticoDesdeOftalm", RequestNamespace:="http://wscasos.example/", ResponseNamespace:="http://wscasos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SubeDiagnosticoDesdeOftalm(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal oCasoCare As clsCasoBririNor, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal oFichero() As Byte, ByVal sIP As String, ByVal sIdioma As String, ByRef oRespuesta As clsRespuesta) As String
            ' oFichero is base64-encoded like the upload in SubirFicheroLorsaRex. oRespuesta is
            ' sent with the request and its reply value comes back at results(1), behind the
            ' status string at results(0).
            Dim results() As Object = Me.Invoke("SubeDiagnosticoDesdeOftalm", New Object() {cliente, oCasoIN, oCasoCare, oFichero, sIP, sIdioma, oRespuesta})
            oRespuesta = CType(results(1),clsRespuesta)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SubeDiagnosticoDesdeOftalmAsync(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal oCasoCare As clsCasoBririNor, ByVal oFichero() As Byte, ByVal sIP As String, ByVal sIdioma As String, ByVal oRespuesta As clsRespuesta)
            ' oRespuesta is still sent in the request even though this form takes it ByVal.
            Me.SubeDiagnosticoDesdeOftalmAsync(cliente, oCasoIN, oCasoCare, oFichero, sIP, sIdioma, oRespuesta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SubeDiagnosticoDesdeOftalmAsync(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal oCasoCare As clsCasoBririNor, ByVal oFichero() As Byte, ByVal sIP As String, ByVal sIdioma As String, ByVal oRespuesta As clsRespuesta, ByVal userState As Object)
            If (Me.SubeDiagnosticoDesdeOftalmOperationCompleted Is Nothing) Then
                Me.SubeDiagnosticoDesdeOftalmOperationCompleted = AddressOf Me.OnSubeDiagnosticoDesdeOftalmOperationCompleted
            End If
            ' Seven arguments go out in the same order as the blocking form, with oRespuesta last.
            ' Because oRespuesta is ByVal here, the server's reply value reaches the caller only
            ' through SubeDiagnosticoDesdeOftalmCompletedEventArgs.
            Me.InvokeAsync("SubeDiagnosticoDesdeOftalm", New Object() {cliente, oCasoIN, oCasoCare, oFichero, sIP, sIdioma, oRespuesta}, Me.SubeDiagnosticoDesdeOftalmOperationCompleted, userState)
        End Sub
        
        Private Sub OnSubeDiagnosticoDesdeOftalmOperationCompleted(ByVal arg As Object)
            If (Not (Me.SubeDiagnosticoDesdeOftalmCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap a reply array of {status, clsRespuesta}, which matches the
                ' blocking form.
                RaiseEvent SubeDiagnosticoDesdeOftalmCompleted(Me, New SubeDiagnosticoDesdeOftalmCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://wscasos.example/RechazarDiagnostico", RequestNamespace:="http://wscasos.example/", ResponseNamespace:="http://wscasos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RechazarDiagnostico(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sIP As String, ByVal sIdioma As String, ByRef oRespuesta As clsRespuesta) As String
            ' The reply layout matches SubeDiagnosticoDesdeOftalm, {status, clsRespuesta}, but the
            ' request carries neither a file nor a second case object.
            Dim results() As Object = Me.Invoke("RechazarDiagnostico", New Object() {cliente, oCasoIN, sIP, sIdioma, oRespuesta})
            oRespuesta = CType(results(1),clsRespuesta)
            ' If the call throws, oRespuesta is not updated, because the exception leaves before
            ' either cast runs.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RechazarDiagnosticoAsync(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sIP As String, ByVal sIdioma As String, ByVal oRespuesta As clsRespuesta)
            ' The caller's oRespuesta is sent but never replaced by this form.
            Me.RechazarDiagnosticoAsync(cliente, oCasoIN, sIP, sIdioma, oRespuesta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RechazarDiagnosticoAsync(ByVal cliente As String, ByVal oCasoIN As cls_ZES_FO_EXPED, ByVal sIP As String, ByVal sIdioma As String, ByVal oRespuesta As clsRespuesta, ByVal userState As Object)
            If (Me.RechazarDiagnosticoOperationCompleted Is Nothing) Then
                Me.RechazarDiagnosticoOperationCompleted = AddressOf Me.OnRechazarDiagnosticoOperationCompleted
            End If
            ' The five-element array mirrors the blocking RechazarDiagnostico, and the name string
            ' selects that function's SOAP layout.
            Me.InvokeAsync("RechazarDiagnostico", New Object() {cliente, oCasoIN, sIP, sIdioma, oRespuesta}, Me.RechazarDiagnosticoOperationCompleted, userState)
        End Sub
        
        Private Sub OnRechazarDiagnosticoOperationCompleted(ByVal arg As Object)
            If (Not (Me.RechazarDiagnosticoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The reply is reached only through the event args, which hold {status,
                ' clsRespuesta}.
                RaiseEvent RechazarDiagnosticoCompleted(Me, New RechazarDiagnosticoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://wscasos.example/SubeValoracion", RequestNamespace:="http://wscasos.example/", ResponseNamespace:="http://wscasos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SubeValoracion(ByVal cliente As String, ByVal oFichero As clsFicheroFactura, ByVal sIP As String, ByVal sIdioma As String, ByRef oRespuesta As clsRespuesta) As String
            ' The file travels as a clsFicheroFactura object rather than raw bytes, so its wire
            ' form depends on that type's XML serialization.
            Dim results() As Object = Me.Invoke("SubeValoracion", New Object() {cliente, oFichero, sIP, sIdioma, oRespuesta})
            oRespuesta = CType(results(1),clsRespuesta)
            ' The status string at index 0 comes back alongside oRespuesta at index 1.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SubeValoracionAsync(ByVal cliente As String, ByVal oFichero As clsFicheroFactura, ByVal sIP As String, ByVal sIdioma As String, ByVal oRespuesta As clsRespuesta)
            Me.SubeValoracionAsync(cliente, oFichero, sIP, sIdioma, oRespuesta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SubeValoracionAsync(ByVal cliente As String, ByVal oFichero As clsFicheroFactura, ByVal sIP As String, ByVal sIdioma As String, ByVal oRespuesta As clsRespuesta, ByVal userState As Object)
            ' The cached delegate is shared by every SubeValoracion call on this proxy, so
            ' distinct userState values are needed to run several at once.
            If (Me.SubeValoracionOperationCompleted Is Nothing) Then
                Me.SubeValoracionOperationCompleted = AddressOf Me.OnSubeValoracionOperationCompleted
            End If
            Me.InvokeAsync("SubeValoracion", New Object() {cliente, oFichero, sIP, sIdioma, oRespuesta}, Me.SubeValoracionOperationCompleted, userState)
        End Sub
        
        Private Sub OnSubeValoracionOperationCompleted(ByVal arg As Object)
            If (Not (Me.SubeValoracionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied as they are into the typed
                ' args.
                RaiseEvent SubeValoracionCompleted(Me, New SubeValoracionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://wscasos.example/RecuperaValoracion", RequestNamespace:="http://wscasos.example/", ResponseNamespace:="http://wscasos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecuperaValoracion(ByVal cliente As String, ByVal sNumero As String, ByVal sIP As String, ByVal sIdioma As String, ByRef oListaFicheros() As clsFicheroFactura) As String
            ' The current contents of oListaFicheros are sent with the request, even though the
            ' reply replaces them.
            Dim results() As Object = Me.Invoke("RecuperaValoracion", New Object() {cliente, sNumero, sIP, sIdioma, oListaFicheros})
            ' The reply element is converted to an array of clsFicheroFactura. A Nothing element
            ' stays Nothing, so callers need to check for it before looping over the files.
            oListaFicheros = CType(results(1),clsFicheroFactura())
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RecuperaValoracionAsync(ByVal cliente As String, ByVal sNumero As String, ByVal sIP As String, ByVal sIdioma As String, ByVal oListaFicheros() As clsFicheroFactura)
            ' The array given here is sent only. The returned file list appears in
            ' RecuperaValoracionCompletedEventArgs.
            Me.RecuperaValoracionAsync(cliente, sNumero, sIP, sIdioma, oListaFicheros, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RecuperaValoracionAsync(ByVal cliente As String, ByVal sNumero As String, ByVal sIP As String, ByVal sIdioma As String, ByVal oListaFicheros() As clsFicheroFactura, ByVal userState As Object)
            If (Me.RecuperaValoracionOperationCompleted Is Nothing) Then
                Me.RecuperaValoracionOperationCompleted = AddressOf Me.OnRecuperaValoracionOperationCompleted
            End If
            ' The five arguments go out in the order of the blocking RecuperaValoracion
            ' parameters.
            Me.InvokeAsync("RecuperaValoracion", New Object() {cliente, sNumero, sIP, sIdioma, oListaFicheros}, Me.RecuperaValoracionOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecuperaValoracionOperationCompleted(ByVal arg As Object)
            If (Not (Me.RecuperaValoracionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecuperaValoracionCompleted(Me, New RecuperaValoracionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://wscasos.example/EnviaMensajeLorsaRex", RequestNamespace:="http://wscasos.example/", ResponseNamespace:="http://wscasos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaMensajeLorsaRex(ByVal cliente As String, ByVal sTexto As String, ByVal sIP As String, ByVal sIdioma As String, ByRef sTextoTodo As String, ByRef sMensajeError As String, ByVal sCodDestMensaje As String) As clsRespuesta
            ' The request goes out as {cliente, sTexto, sIP, sIdioma, sTextoTodo, sMensajeError,
            ' sCodDestMensaje}. The reply is {clsRespuesta, sTextoTodo, sMensajeError}, because
            ' sCodDestMensaje is ByVal and has no slot in the reply, so the indices below count
            ' only the return value and the ByRef strings.
            Dim results() As Object = Me.Invoke("EnviaMensajeLorsaRex", New Object() {cliente, sTexto, sIP, sIdioma, sTextoTodo, sMensajeError, sCodDestMensaje})
            sTextoTodo = CType(results(1),String)
            sMensajeError = CType(results(2),String)
            ' Unlike the case operations that return a status string, this one returns a
            ' clsRespuesta object. A Nothing reply element comes back as Nothing.
            Return CType(results(0),clsRespuesta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EnviaMensajeLorsaRexAsync(ByVal cliente As String, ByVal sTexto As String, ByVal sIP As String, ByVal sIdioma As String, ByVal sTextoTodo As String, ByVal sMensajeError As String, ByVal sCodDestMensaje As String)
            ' sTextoTodo and sMensajeError keep their request values in the caller's variables.
            Me.EnviaMensajeLorsaRexAsync(cliente, sTexto, sIP, sIdioma, sTextoTodo, sMensajeError, sCodDestMensaje, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EnviaMensajeLorsaRexAsync(ByVal cliente As String, ByVal sTexto As String, ByVal sIP As String, ByVal sIdioma As String, ByVal sTextoTodo As String, ByVal sMensajeError As String, ByVal sCodDestMensaje As String, ByVal userState As Object)
            If (Me.EnviaMensajeLorsaRexOperationCompleted Is Nothing) Then
                ' Same one-time delegate setup as the other operations.
                Me.EnviaMensajeLorsaRexOperationCompleted = AddressOf Me.OnEnviaMensajeLorsaRexOperationCompleted
            End If
            ' sTextoTodo and sMensajeError travel only as request data here. Their returned values
            ' appear only in EnviaMensajeLorsaRexCompletedEventArgs.
            Me.InvokeAsync("EnviaMensajeLorsaRex", New Object() {cliente, sTexto, sIP, sIdioma, sTextoTodo, sMensajeError, sCodDestMensaje}, Me.EnviaMensajeLorsaRexOperationCompleted, userState)
        End Sub
        
        Private Sub OnEnviaMensajeLorsaRexOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaMensajeLorsaRexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Event handlers read the reply from these args as {clsRespuesta, sTextoTodo,
                ' sMensajeError}.
                RaiseEvent EnviaMensajeLorsaRexCompleted(Me, New EnviaMensajeLorsaRexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://wscasos.example/LogoBuscadorWeb", RequestNamespace:="http://wscasos.example/", ResponseNamespace:="http://wscasos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LogoBuscadorWeb(ByVal Codigo As String, ByVal Logo As String, ByVal tipo As String, ByRef Ruta As String) As Boolean
            ' Ruta travels both ways: its current value is sent, and then it is replaced from
            ' results(1).
            Dim results() As Object = Me.Invoke("LogoBuscadorWeb", New Object() {Codigo, Logo, tipo, Ruta})
            Ruta = CType(results(1),String)
            ' In Visual Basic, converting Nothing to Boolean gives False. An empty return element
            ' therefore reads as False instead of throwing.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LogoBuscadorWebAsync(ByVal Codigo As String, ByVal Logo As String, ByVal tipo As String, ByVal Ruta As String)
            ' Ruta is passed ByVal, so the caller's path variable is not updated by the background
            ' form.
            Me.LogoBuscadorWebAsync(Codigo, Logo, tipo, Ruta, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LogoBuscadorWebAsync(ByVal Codigo As String, ByVal Logo As String, ByVal tipo As String, ByVal Ruta As String, ByVal userState As Object)
            If (Me.LogoBuscadorWebOperationCompleted Is Nothing) Then
                Me.LogoBuscadorWebOperationCompleted = AddressOf Me.OnLogoBuscadorWebOperationCompleted
            End If
            ' The four-element array must keep the order of the blocking LogoBuscadorWeb
            ' parameters, because the name string selects that function's layout.
            Me.InvokeAsync("LogoBuscadorWeb", New Object() {Codigo, Logo, tipo, Ruta}, Me.LogoBuscadorWebOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogoBuscadorWebOperationCompleted(ByVal arg As Object)
            If (Not (Me.LogoBuscadorWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args hold {Boolean result, Ruta}, taken from the reply.
                RaiseEvent LogoBuscadorWebCompleted(Me, New LogoBuscadorWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://wscasos.example/EnviaMensajesOptOft", RequestNamespace:="http://wscasos.example/", ResponseNamespace:="http://wscasos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaMensajesOptOft(ByVal caso As String, ByVal carpetaFicheros As String, ByVal sTexto As String, ByVal sMensajea As String, ByVal sIP As String, ByVal sIdioma As String, ByRef sTextoTodo As String, ByRef sMensajeError As String) As clsRespuesta
            ' This method is keyed by caso rather than cliente. As in EnviaMensajeLorsaRex, the two
            ' ByRef strings come back at results(1) and results(2), and the return is a
            ' clsRespuesta.
            Dim results() As Object = Me.Invoke("EnviaMensajesOptOft", New Object() {caso, carpetaFicheros, sTexto, sMensajea, sIP, sIdioma, sTextoTodo, sMensajeError})
            sTextoTodo = CType(results(1),String)
            sMensajeError = CType(results(2),String)
            Return CType(results(0),clsRespuesta)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EnviaMensajesOptOftAsync(ByVal caso As String, ByVal carpetaFicheros As String, ByVal sTexto As String, ByVal sMensajea As String, ByVal sIP As String, ByVal sIdioma As String, ByVal sTextoTodo As String, ByVal sMensajeError As String)
            ' With Nothing as userState, this call can't be singled out by CancelAsync.
            Me.EnviaMensajesOptOftAsync(caso, carpetaFicheros, sTexto, sMensajea, sIP, sIdioma, sTextoTodo, sMensajeError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EnviaMensajesOptOftAsync(ByVal caso As String, ByVal carpetaFicheros As String, ByVal sTexto As String, ByVal sMensajea As String, ByVal sIP As String, ByVal sIdioma As String, ByVal sTextoTodo As String, ByVal sMensajeError As String, ByVal userState As Object)
            If (Me.EnviaMensajesOptOftOperationCompleted Is Nothing) Then
                Me.EnviaMensajesOptOftOperationCompleted = AddressOf Me.OnEnviaMensajesOptOftOperationCompleted
            End If
            ' Eight arguments go out in the order of the blocking EnviaMensajesOptOft, and
            ' carpetaFicheros and sMensajea are request data only.
            Me.InvokeAsync("EnviaMensajesOptOft", New Object() {caso, carpetaFicheros, sTexto, sMensajea, sIP, sIdioma, sTextoTodo, sMensajeError}, Me.EnviaMensajesOptOftOperationCompleted, userState)
        End Sub
        
        Private Sub OnEnviaMensajesOptOftOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaMensajesOptOftCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The reply array passed on here is {clsRespuesta, sTextoTodo, sMensajeError}, the
                ' same as the blocking form.
                RaiseEvent EnviaMensajesOptOftCompleted(Me, New EnviaMensajesOptOftCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://wscasos.example/ObtieneCasoLorsaRex", RequestNamespace:="http://wscasos.example/", ResponseNamespace:="http://wscasos.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtieneCasoLorsaRex(ByVal cliente As String, ByVal sIP As String, ByVal sIdioma As String, ByRef oListaFicheros() As clsFicheroFactura, ByRef oCaso As cls_ZES_FO_EXPED) As String
            ' The request carries five values. The reply has three elements, {status, file list,
            ' case}, so indices 1 and 2 follow the order of the ByRef parameters in the signature.
            Dim results() As Object = Me.Invoke("ObtieneCasoLorsaRex", New Object() {cliente, sIP, sIdioma, oListaFicheros, oCaso})
            oListaFicheros = CType(results(1),clsFicheroFactura())
            ' Both ByRef outputs are overwritten even when the server sends Nothing for them, so a
            ' case object the caller passed in is replaced by Nothing on an empty reply.
            oCaso = CType(results(2),cls_ZES_FO_EXPED)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ObtieneCasoLorsaRexAsync(ByVal cliente As String, ByVal sIP As String, ByVal sIdioma As String, ByVal oListaFicheros() As clsFicheroFactura, ByVal oCaso As cls_ZES_FO_EXPED)
            ' The file list and case passed here are sent as they are. This overload leaves the
            ' caller's variables untouched.
            Me.ObtieneCasoLorsaRexAsync(cliente, sIP, sIdioma, oListaFicheros, oCaso, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ObtieneCasoLorsaRexAsync(ByVal cliente As String, ByVal sIP As String, ByVal sIdioma As String, ByVal oListaFicheros() As clsFicheroFactura, ByVal oCaso As cls_ZES_FO_EXPED, ByVal userState As Object)
            If (Me.ObtieneCasoLorsaRexOperationCompleted Is Nothing) Then
                Me.ObtieneCasoLorsaRexOperationCompleted = AddressOf Me.OnObtieneCasoLorsaRexOperationCompleted
            End If
            ' The file list and case given here are sent only. The server's replacements arrive in
            ' ObtieneCasoLorsaRexCompletedEventArgs.
            Me.InvokeAsync("ObtieneCasoLorsaRex", New Object() {cliente, sIP, sIdioma, oListaFicheros, oCaso}, Me.ObtieneCasoLorsaRexOperationCompleted, userState)
        End Sub
        
        Private Sub OnObtieneCasoLorsaRexOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtieneCasoLorsaRexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the reply array {status, file list, case} in the event args, in
                ' the same order the blocking form unpacks.
                RaiseEvent ObtieneCasoLorsaRexCompleted(Me, New ObtieneCasoLorsaRexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
